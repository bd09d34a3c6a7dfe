''' <summary>
''' Settings dialog that lets the user choose a data folder, by folder dialog or by dropping a
''' folder onto the path box, and confirms that the pFILE_MDB data file exists there. The save
''' button copies the folder, separator, checkbox options and greeting texts into pinfYp and
''' persists them through pGetSaveAddressBookSetting. pbolGetSetting is cleared on load and set True
''' only after a successful save, so code that shows this form can tell whether settings were saved.
''' Other buttons open the data file with its associated program or open the folder in a file
''' window.
''' </summary>
Public Class frmSetting

    ''' <summary>
    ''' Guards first-show work so it runs once even if Shown is raised again.
    ''' </summary>
    Private mbolShown As Boolean = False

    Private Sub frmSetting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) _
            Handles MyBase.Load

        ' Cleared here so that closing the form without a successful save leaves the flag False.
        pbolGetSetting = False

        '背景のフォームのドロップを可能にする
        Me.AllowDrop = True

        '以下を追加する。
        TxtPath.AllowDrop = True

    End Sub


    Private Sub frmSetting_Shown(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles MyBase.Shown
        '一度表示されたフォームはShownイベントは発生しないことが確定したため
        If mbolShown = False Then
            '初めて表示される時に行う処理はここに記述
            mbolShown = True
        End If
    End Sub


    Private Sub CmdRef_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                                        Handles CmdRef.Click
        Dim strFolder As String = ""
        Dim strPath As String = ""
        Dim strFile As String = ""
        Dim strMsg As String = ""

        ' The current path text becomes the folder dialog's starting location.
        strPath = pIn2String(Me.TxtPath.Text, False, "", False)

        '保存先を取得する.
        strFolder = pOpenFolderDialog("フォルダを選択して下さい.", strPath, False)


        'フォルダ選択のキャンセルチェック
        If strFolder = "" Then
            'キャンセルされた場合は処理を行わないで終了する.
            Exit Sub

        End If


        ' ファイルの存在チェック
        strFile = pAdd_PathFile(strFolder, pFILE_MDB)
        pRetVal = pChk_File(strFile)

        ' Only a Failed result rejects the folder; any other return code accepts it.
        If pRetVal = eRetCode.Failed Then
            strMsg = "指定のフォルダにはデータファイルが存在しません."
            Call MessageBox.Show(Me, strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If


        ' The path box is updated only after the file check passes, so a rejected folder keeps the
        ' previous path.
        Me.TxtPath.Text = strFolder

    End Sub
    Private Sub CmdUpDate_Click(ByVal sender As System.Object, _
                                    ByVal e As System.EventArgs) Handles CmdUpDate.Click

        Dim strMsg As String = ""
        Dim strFileNet As String = ""

        ' Built before the empty-path check, but an empty path exits at the next check before this
        ' value is used.
        strFileNet = pAdd_PathFileNet(pIn2String(TxtPath.Text, False, "", False), pFILE_MDB)

        If pIn2String(TxtPath.Text, False, "", False) = "" Then
            strMsg = "データフォルダが未設定です."
            Call MessageBox.Show(Me, strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' ファイルの存在チェック
        If pChk_File(strFileNet) = eRetCode.Failed Then
            strMsg = "指定のフォルダにはデータファイルが存在しません."
            Call MessageBox.Show(Me, strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        pinfYp.strPathDb = pIn2String(TxtPath.Text, False, "", False)

        pinfYp.strSeparator = txtSeparator.Text
        ' Only a zero-length entry falls back to ";", so a blank box saves ";" while a single
        ' space is kept as the separator.
        If pinfYp.strSeparator.Length = 0 Then
            pinfYp.strSeparator = ";"
        End If


        pinfYp.bolPutMark = ChkMark.Checked
        pinfYp.bolChkMailPC = ChkMailPC.Checked
        pinfYp.bolChkMailMobile = ChkMailMobile.Checked
        pinfYp.bolChkCompanyName = ChkCompanyName.Checked
        pinfYp.bolChkSelctionName1 = ChkSectionName1.Checked
        pinfYp.bolChkSelctionName2 = ChkSectionName2.Checked
        pinfYp.bolChkPostName = ChkNamePost.Checked
        pinfYp.bolChkFamilyName = ChkFamilyName.Checked
        pinfYp.bolChkName = ChkName.Checked
        pinfYp.bolAlwaysConnect = ChkAlwaysConnect.Checked

        ' Radio buttons map to the pattern number: OptA gives 0, OptC gives 2, and any other
        ' state, including none checked, gives 1.
        If OptA.Checked = True Then
            pinfYp.intPattern = 0
        ElseIf OptC.Checked = True Then
            pinfYp.intPattern = 2
        Else
            pinfYp.intPattern = 1
        End If


        pinfYp.strGreetingComment = pIn2String(TxtGreetingComment.Text, False, "", False)
        pinfYp.strGreetingCommentCompany = pIn2String(TxtGreetingCommentComp.Text, False, "", False)
        pinfYp.strPathDb = TxtPath.Text.Trim
        ' The full data-file path is stored alongside the folder.
        pinfYp.strFileDbFull = pAdd_PathFileNet(TxtPath.Text.Trim, pFILE_MDB)

        ' On Failed the form stays open and pbolGetSetting remains False.
        pRetVal = pGetSaveAddressBookSetting(eGetSave.eSave, pinfYp)
        If pRetVal = eRetCode.Failed Then
            Exit Sub
        End If

        ' Set only after the save succeeds, immediately before closing.
        pbolGetSetting = True

        Close()

    End Sub

    Private Sub CmdClose_Click(ByVal sender As System.Object, _
                                ByVal e As System.EventArgs) Handles CmdClose.Click
        Close()
    End Sub

    Private Sub CmdOpenMDB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles CmdOpenMDB.Click
        Dim strFileDb As String
        Dim strPath As String

        strFileDb = pFILE_MDB
        strPath = pIn2String(Me.TxtPath.Text, False, "", False)
        strFileDb = pAdd_PathFile(strPath, strFileDb)

        '存在チェック
        pRetVal = pChk_File(strFileDb)
        ' If the data file is missing, nothing happens and no message is shown.
        If pRetVal = eRetCode.OK Then
            System.Diagnostics.Process.Start(strFileDb)
        End If

    End Sub

    Private Sub CmdOpenExplorer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles CmdOpenExplorer.Click

        Dim strPath As String

        strPath = Me.TxtPath.Text.Trim

        Call pOpenExplorer(strPath)

    End Sub

    Private Sub TxtPath_DragDrop(sender As Object, e As DragEventArgs) _
        Handles TxtPath.DragDrop
        Dim strAry As String()
        Dim objFileAttr As System.IO.FileAttributes
        Dim strMsg = "ファイルは追加できません."
        Dim intMatch As Integer = 0

        ' FileDrop data holds the dropped paths, one entry per item.
        strAry = e.Data.GetData(DataFormats.FileDrop)

        System.Windows.Forms.Application.DoEvents()


        ' More than one item is rejected; a single item is accepted only if it is a directory,
        ' otherwise the default file message is shown.
        If strAry.Length > 1 Then
            strMsg = "複数のフォルダは追加できません."
            Call MessageBox.Show(Me, strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            objFileAttr = System.IO.File.GetAttributes(strAry(0))
            ' Masks the Directory flag out of the attribute bits to test whether the dropped path
            ' is a folder.
            If (objFileAttr And System.IO.FileAttributes.Directory) = _
                System.IO.FileAttributes.Directory Then
                '単一のフォルダ
                TxtPath.Text = strAry(0)
                intMatch = 1
            End If
            If intMatch = 0 Then
                Call MessageBox.Show(Me, strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        End If

        System.Windows.Forms.Application.DoEvents()


    End Sub

    ''' <summary>
    ''' Copy effect is set only for file drops; other data keeps the default no-drop effect, so
    ''' DragDrop is not raised for it.
    ''' </summary>
    Private Sub TxtPath_DragEnter(sender As Object, e As DragEventArgs) _
        Handles TxtPath.DragEnter
        'ドラッグされてきたものがファイルを指していれば
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            'マウスポインタをドロップを指定するアイコンに変更する
            e.Effect = DragDropEffects.Copy
        End If
    End Sub
End Class
