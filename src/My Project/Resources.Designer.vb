Namespace My.Resources
    ''' <summary>
    ''' The project's images (Resources.resx).
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleName()>
    Friend Module Resources
        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("braneRix.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property MSACCESS_0() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("MSACCESS_0"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property EXPLORE2() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("EXPLORE2"), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
