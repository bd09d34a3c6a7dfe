''' <summary>
''' ファイル関連処理
''' </summary>
Module basFile
    ''' <summary>
    ''' フォルダ・ファイル・URL をシェル(エクスプローラー等)で開く
    ''' </summary>
    Public Function pOpenExplorer(ByVal strPath As String) As eRetCode
        Try
            ' The shell opens a folder in Explorer, a file in its associated program or a URL in
            ' the browser; on failure the path and error are shown.
            Process.Start(strPath)
            Return eRetCode.ok
        Catch ex As Exception
            MessageBox.Show("開けませんでした." & vbCrLf & strPath & vbCrLf & ex.Message, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return eRetCode.failed
        End Try
    End Function
End Module
