''' <summary>
''' フォーム共通処理
''' </summary>
Module basCommForm
    ''' <summary>
    ''' フォームの位置(bolLocation)・大きさ(bolSize)・状態(bolState)を保存/読込する。読込で保存が無ければ failed
    ''' </summary>
    Public Function pGetSaveFormSetting(ByVal eGetSave As basComm.eGetSave, ByVal objForm As Form, ByVal bolSize As Boolean, ByVal bolState As Boolean, ByVal bolLocation As Boolean, ByVal ParamArray bolOption() As Boolean) As basComm.eRetCode
        ' One file per form Name in the per-app roaming folder, e.g. frmEdit_Form.ini, so forms
        ' with the same Name share a file.
        Dim strFileName As String = pAdd_PathFile(pGetPath2AppDataRoamingGalratecAppExeRoute(), objForm.Name & "_Form.ini")
        Dim strData As String
        Dim intIdx As Integer

        ' Starts as failed, so both the missing-file exit and a caught exception report failed;
        ' only finishing a branch sets ok.
        pGetSaveFormSetting = eRetCode.failed
        Try
            If eGetSave = basComm.eGetSave.eSave Then
                ' StreamWriter overwrites the whole file, so any group whose flag is False at save
                ' time disappears from it.
                Using objWriter As New System.IO.StreamWriter(strFileName)
                    If bolLocation Then objWriter.WriteLine("Left:" & objForm.Left) : objWriter.WriteLine("Top:" & objForm.Top)
                    If bolSize Then objWriter.WriteLine("Width:" & objForm.Width) : objWriter.WriteLine("Height:" & objForm.Height)
                    ' WindowState is stored as its integer value: 0 Normal, 1 Minimized, 2
                    ' Maximized.
                    If bolState Then objWriter.WriteLine("State:" & CInt(objForm.WindowState))
                End Using
            Else
                If Not System.IO.File.Exists(strFileName) Then Exit Function
                For Each strData In System.IO.File.ReadAllLines(strFileName)
                    intIdx = InStr(strData, ":")
                    If intIdx = 0 Then Continue For
                    ' Mid up to intIdx keeps the key with its colon, e.g. "Left:120" gives key
                    ' "Left:" and value "120"; unknown keys are skipped and non-numeric values
                    ' become 0.
                    Select Case Mid(strData, 1, intIdx)
                        Case "Left:" : objForm.Left = pIn2Number(Mid(strData, intIdx + 1))
                        Case "Top:" : objForm.Top = pIn2Number(Mid(strData, intIdx + 1))
                        Case "Width:" : objForm.Width = pIn2Number(Mid(strData, intIdx + 1))
                        Case "Height:" : objForm.Height = pIn2Number(Mid(strData, intIdx + 1))
                        ' Loading applies whatever keys the file holds, whatever bol flags are
                        ' passed in.
                        Case "State:" : objForm.WindowState = pIn2Number(Mid(strData, intIdx + 1))
                    End Select
                Next
            End If
            pGetSaveFormSetting = eRetCode.ok
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' メッセージラベルを中央に表示/非表示にする
    ''' </summary>
    Public Sub pShowMessageLabel(ByVal objForm As Form, ByVal objLabel As Label, ByVal bolShow As Boolean, ByVal strMsg As String, ByVal intBorder As Integer)
        objLabel.Text = strMsg
        ' Integer division centres the label in the client area, e.g. a client 400 wide and a
        ' label 100 wide give Left 150.
        objLabel.Left = (objForm.ClientSize.Width - objLabel.Width) \ 2
        objLabel.Top = (objForm.ClientSize.Height - objLabel.Height) \ 2
        objLabel.Visible = bolShow
        If bolShow Then objLabel.BringToFront()
        ' Refresh paints at once, so the message shows even when the caller then runs long work on
        ' the UI thread.
        objLabel.Refresh()
    End Sub

    ''' <summary>
    ''' フォームのボタンを有効/無効にする。bolChild でパネル等の中も、bolSelf は未使用
    ''' </summary>
    Public Sub pEnabledCommandBoutton(ByVal objParent As Control, ByVal bolEnabled As Boolean, ByVal bolSelf As Boolean, ByVal bolChild As Boolean)
        For Each objCtl As Control In objParent.Controls
            If TypeOf objCtl Is Button Then objCtl.Enabled = bolEnabled
            ' Recurses into each control that has children, so buttons inside panels or group
            ' boxes are covered only when bolChild is True.
            If bolChild AndAlso objCtl.HasChildren Then pEnabledCommandBoutton(objCtl, bolEnabled, bolSelf, bolChild)
        Next
    End Sub
End Module
