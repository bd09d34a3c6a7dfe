' Runs the main address-book window: it reads contact rows from an OLE DB database into an
' owner-drawn list, filters them by a kana row and a group, and copies or exports the selected
' contacts. On first display it prepares the database file, checks the tables, connects, fills the
' group combo and loads the list; later reloads go through MDBGetData. Each list row is one
' tab-joined string whose last field is the record key, and every action splits the row again to
' recover it. Actions connect on demand and disconnect afterwards unless the always-connect
' setting is on, using the shared connection and flag in pMDBConn and pbolOLEDBConnect.
Imports System.Security.Cryptography
Imports Microsoft.Win32
Imports System.ServiceProcess
Imports System.Management
Imports System.Data.OleDb

Public Class frmMain
    ''' <summary>
    ''' Set True only after the first Shown pass has loaded data; until then CmbGroup changes do not
    ''' query the database.
    ''' </summary>
    Private mbolShown As Boolean = False
    ''' <summary>
    ''' Re-entry guard for LstKana: SetComboBox raises it while refilling so that setting
    ''' SelectedIndex does not start a query, and the LstKana handler raises it while loading.
    ''' </summary>
    Private mReadData As Boolean = False
    ''' <summary>
    ''' Mouse position inside picAldafen at the left-button press, used as the anchor for dragging
    ''' the borderless window.
    ''' </summary>
    Private mMousePoint As Point
    ''' <summary>
    ''' Re-entry guard for the export menu so a second click during a long export is ignored.
    ''' </summary>
    Private mbolEvents As Boolean = False
    ''' <summary>
    ''' Highest index after splitting a list row on tabs. Rows from MDBGetData have six fields: 0
    ''' display text, 1 phone, 2 mobile, 3 post and section, 4 in-house marker, 5 AUTO_NO key. Rows
    ''' that split into any other count, such as the no-data message, are skipped by every handler.
    ''' </summary>
    Private mListRowTabCount As Integer = 5

    Private Const mHEIGHT_MIN As Integer = 180
    Private Const mHEIGHT_MAX As Integer = mHEIGHT_MIN + 37
    ''' <summary>
    ''' The startup button's caption doubles as its state: it holds mMSG_SETSTARTUP while autorun is
    ''' not registered and mMSG_UNSTARTUP while it is.
    ''' </summary>
    Private Const mMSG_SETSTARTUP As String = "SetStartUp"
    Private Const mMSG_UNSTARTUP As String = "UnStartUp"
    Private Const mMOJI_その他 As String = "他"
    Private Const mMSG_NODATA_FILE As String = "データファイルが存在しません."
    ''' <summary>
    ''' Appended as field 4 of a row whose COMP_FLG is nonzero; lstName_DrawItem looks for it in the
    ''' row text to color that row.
    ''' </summary>
    Private Const mMSG_社内キー As String = "@@@社内@@@@"

    Private Sub aldafenYellowPage_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed


        ' Window position is saved first, and the connection is closed before the address-book
        ' settings are written.
        pRetVal = pGetSaveFormSetting(eGetSave.eSave, Me, False, False, True, False, False, False, False, False)
        If pMDBConn IsNot Nothing Then
            pMDBConn.Close()
            pMDBConn = Nothing
        End If
        ' The group shown now is stored so that Appini can select it again on the next start.
        pinfYp.strGroupNameSelect = pIn2String(CmbGroup.Text, False, "", False)

        pRetVal = pGetSaveAddressBookSetting(eGetSave.eSave, pinfYp)

    End Sub

    Private Sub aldafenYellowPage_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Another process with the same name means a second copy is running, so this one quits
        ' before reading any settings.
        If Process.GetProcessesByName(Process.GetCurrentProcess().ProcessName).Length > 1 Then
            MessageBox.Show("複数の起動はできません。")
            Application.Exit()
            Exit Sub
        End If

        objToolTip.SetToolTip(picAldafen, "ver : " & pGetAppVersion(True))

        Dim FormSize As System.Drawing.Rectangle = System.Windows.Forms.Screen.PrimaryScreen.WorkingArea

        ' Restores the saved window position; the branches below repair a missing or off-screen
        ' result.
        pRetVal = pGetSaveFormSetting(eGetSave.eGet, Me, False, False, True, False, False, False, False, False)

        If pRetVal = eRetCode.failed Then
            Me.Top = mHEIGHT_MIN
            ' With no saved position the form is centred across the working area, e.g. width 1920
            ' and form width 400 give Left = 760.
            Me.Left = (FormSize.Width - Me.Width) / 2
        Else
            ' A saved Left that would push the right edge past the screen is pulled back so the
            ' form's right edge meets the working area's right edge.
            If Me.Left > pGetScreenWidth() - Me.Width Then
                Me.Left = FormSize.Width - Me.Width
            End If
            If Me.Top < 0 Then Me.Top = mHEIGHT_MIN
        End If

        ' LstKana is filled here, before the settings load, and refilled later by Appini.
        SetComboBox()

        pGetSaveAddressBookSetting(eGetSave.eGet, pinfYp)

        ' The startup button text is set from the registry check so that CmdStartUp_Click starts
        ' in the right state.
        pRetVal = pChkRegKey2AutoStart()
        If pRetVal = eRetCode.failed Then
            CmdStartUp.Text = mMSG_SETSTARTUP
        Else
            CmdStartUp.Text = mMSG_UNSTARTUP
        End If

        txtTelNo.Text = ""
        txtTelNoMobile.Text = ""
        txtMemo.Text = ""
        ' KeyPreview lets the form's KeyDown see Ctrl+C before the focused control does.
        Me.KeyPreview = True
        ' Owner drawing sends every row through lstName_DrawItem, which colors in-house rows.
        lstName.DrawMode = DrawMode.OwnerDrawFixed
    End Sub

    Private Sub aldafenYellowPage_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        ' A True result ends the application before any database work.
        Dim bolNG = pNGDomainTOA(False)

        If bolNG Then
            Application.Exit()
        Else
            pSetWindowPos2Low(Me.Handle, True)

            ' The setup below runs once; Shown can fire again, and later passes only re-enable the
            ' buttons and clear the message.
            If mbolShown = False Then
                Application.DoEvents()
                ' Buttons stay disabled while the database is prepared so that no handler runs
                ' against a missing connection.
                pEnabledCommandBoutton(Me, False, False, True)
                pShowMessageLabel(Me, lblMessage, True, "準備中です...", 3)

                ' With no database path, the bundled braneRix.mdb is moved into the settings
                ' folder and the settings dialog is opened before connecting.
                If pinfYp.strPathDb.Length = 0 Then
                    pShowMessageLabel(Me, lblMessage, False, "", 3)
                    AppFirstMoveMDB()
                    CmdSetting_Click(sender, e)
                End If

                pShowMessageLabel(Me, lblMessage, True, "準備中です...", 3)

                ' Order matters: table fields are checked first, then Appini connects and fills
                ' the group combo, then MDBGetData fills the list using the selected group.
                ' mbolShown is set only after this, so the group combo changes made by Appini do
                ' not trigger extra loads.
                pChkTableField()
                Appini()
                MDBGetData()
                mbolShown = True
                Application.DoEvents()
            End If
        End If

        pEnabledCommandBoutton(Me, True, False, True)
        pShowMessageLabel(Me, lblMessage, False, "準備中です...", 3)

    End Sub



    ''' <summary>
    ''' Ctrl+C copies the selected contacts' email and company name, the same as the context-menu
    ''' item.
    ''' </summary>
    Private Sub aldafenYellowPage_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.C
                If e.Control Then
                    objMenuCopyEmail_Click(sender, e)
                End If
        End Select
    End Sub


    Private Sub CmdClose_Click(sender As Object, e As EventArgs) Handles CmdClose.Click
        Dim yesno = MsgBoxResult.No

        Dim msg = "アドレスブックを終了します."

        ' MessageBox.Show returns a DialogResult; DialogResult.No and MsgBoxResult.No share the
        ' value 7, so the comparison below matches.
        yesno = MessageBox.Show(Me, msg, "確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        If yesno = MsgBoxResult.No Then
            Exit Sub
        Else

        End If
        Me.Close()
    End Sub

    Private Sub CmdSetting_Click(sender As Object, e As EventArgs) Handles CmdSetting.Click


        Dim objFor = New frmSetting

        ' Cleared before the dialog; when it is True after the dialog closes, the settings are
        ' reread and Appini reconnects.
        pbolGetSetting = False

        If pinfYp.strPathDb.Length > 0 Then

        Else
            ' With no database path yet, the dialog is prefilled with the settings folder.
            pinfYp.strPathDb = basYellowPage.pGetPathSettingApp()
        End If

        objFor.TxtPath.Text = pinfYp.strPathDb
        ' The separator defaults to ";" when none is stored.
        If pinfYp.strSeparator.Length = 0 Then pinfYp.strSeparator = ";"
        objFor.txtSeparator.Text = pinfYp.strSeparator
        objFor.ChkMailPC.Checked = pinfYp.bolChkMailPC
        objFor.ChkMailMobile.Checked = pinfYp.bolChkMailMobile
        objFor.ChkCompanyName.Checked = pinfYp.bolChkCompanyName
        objFor.ChkSectionName1.Checked = pinfYp.bolChkSelctionName1
        objFor.ChkSectionName2.Checked = pinfYp.bolChkSelctionName2
        objFor.ChkNamePost.Checked = pinfYp.bolChkPostName
        objFor.ChkFamilyName.Checked = pinfYp.bolChkFamilyName
        objFor.ChkName.Checked = pinfYp.bolChkName
        objFor.ChkAlwaysConnect.Checked = pinfYp.bolAlwaysConnect
        objFor.ChkMark.Checked = pinfYp.bolPutMark
        objFor.TxtGreetingComment.Text = pinfYp.strGreetingComment
        objFor.TxtGreetingCommentComp.Text = pinfYp.strGreetingCommentCompany
        ' intPattern maps 0 to OptA and 2 to OptC; any other value, including 1, selects OptB.
        If pinfYp.intPattern = 0 Then
            objFor.OptA.Checked = True
        ElseIf pinfYp.intPattern = 2 Then
            objFor.OptC.Checked = True
        Else
            objFor.OptB.Checked = True
        End If
        objFor.ShowDialog()
        objFor = Nothing

        If pbolGetSetting Then
            pGetSaveAddressBookSetting(eGetSave.eGet, pinfYp)
            Appini()
        End If

        lstName.Focus()
    End Sub

    ''' <summary>
    ''' Opens the password form without a dialog, so the main window stays usable.
    ''' </summary>
    Private Sub cmdPassword_Click(sender As Object, e As EventArgs) Handles cmdPassword.Click
        Dim objFor = New frmPasswod

        objFor.Show()
    End Sub


    Private Sub Pic_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picAldafen.MouseDown
        If (e.Button And MouseButtons.Left) = MouseButtons.Left Then
            mMousePoint = New Point(e.X, e.Y)
        End If
    End Sub

    ''' <summary>
    ''' Moves the form by the distance from the press anchor, e.g. pressed at (10,5) and now at
    ''' (25,5) moves it 15 pixels right.
    ''' </summary>
    Private Sub Pic_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles picAldafen.MouseMove
        If (e.Button And MouseButtons.Left) = MouseButtons.Left Then
            Me.Left = Me.Left + (e.X - mMousePoint.X)
            Me.Top = Me.Top + (e.Y - mMousePoint.Y)
            ' The window position call is made again after each move step.
            pSetWindowPos2Low(Me.Handle, True)
        End If
    End Sub

    Private Sub CmdAdd_Click(sender As Object, e As EventArgs) Handles CmdAdd.Click
        Dim objFor = New frmEdit

        Dim strTel As String

        ' pClearForm opens the edit form empty for a new contact.
        objFor.pClearForm = True
        ' Reset here; a True value after the dialog closes means data changed and the list and
        ' group combo are reloaded.
        pbolRedraw = False

        If pbolOLEDBConnect = False Then
            strTel = txtTelNo.Text.Trim()
            ' The phone box shows a connecting notice while connecting and then gets its text
            ' back.
            txtTelNo.Text = "接続中..."

            pRetVal = pOLEDBConnectDB(pinfYp.strFileDbFull, pMDBConn, "", "", True, "")
            If pRetVal = eRetCode.failed Then
                MessageBox.Show(Me, "データベースに接続できませんでした.", "確認",
            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
            txtTelNo.Text = strTel
        End If

        ' All three group combos of the edit form get the same list: A is filled from the database
        ' and copied into B and C.
        pOLEDBGetGroupList2ComboBox(objFor.CmbGroupA, False, False)
        pComboBox2ComboBox(objFor.CmbGroupA, objFor.CmbGroupB)
        pComboBox2ComboBox(objFor.CmbGroupA, objFor.CmbGroupC)

        objFor.ShowDialog()
        objFor = Nothing

        If pbolRedraw = True Then
            MDBGetData()
            pOLEDBGetGroupList2ComboBox(CmbGroup, True, False)
        End If

        lstName.Focus()
    End Sub

    Private Sub CmdEdit_Click(sender As Object, e As EventArgs) Handles CmdEdit.Click
        Dim objFor = New frmEdit

        Dim vInfo As String() = New String(0) {}
        Dim msg As String = "データベースに接続できませんでした."
        Dim strTel As String

        pbolRedraw = False


        ' Editing needs a selected row that splits into the expected six fields.
        If lstName.SelectedIndex = -1 Then
            msg = "選択されていません."
            MessageBox.Show(Me, msg, "確認",
            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            vInfo = Split(lstName.SelectedItem.ToString(), vbTab)

            If UBound(vInfo) = mListRowTabCount Then

                If pbolOLEDBConnect = False Then
                    strTel = txtTelNo.Text.Trim()
                    txtTelNo.Text = "接続中..."

                    pRetVal = pOLEDBConnectDB(pinfYp.strFileDbFull, pMDBConn, "", "", True, "")
                    If pRetVal = eRetCode.failed Then
                        msg = "データベースに接続できませんでした."
                        MessageBox.Show(Me, msg, "確認",
                    MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End If
                    txtTelNo.Text = strTel
                End If

                ' If the first connect attempt failed, a second attempt is made before the edit
                ' form loads groups.
                If pbolOLEDBConnect Then
                Else
                    pRetVal = pOLEDBConnectDB(pinfYp.strFileDbFull, pMDBConn, "", "", True, "")
                End If

                pOLEDBGetGroupList2ComboBox(objFor.CmbGroupA, False, False)
                pComboBox2ComboBox(objFor.CmbGroupA, objFor.CmbGroupB)
                pComboBox2ComboBox(objFor.CmbGroupA, objFor.CmbGroupC)

                ' The AUTO_NO key from the last tab field tells the edit form which record to
                ' load.
                objFor.pCurrNo = Trim(vInfo(mListRowTabCount))
                objFor.ShowDialog()
                objFor = Nothing
                ' The edit path disconnects here itself when always-connect is off, before any
                ' reload.
                If pinfYp.bolAlwaysConnect = False Then
                    pOLEDBDisConnectDB(pMDBConn)
                End If
            End If
        End If

        If pbolRedraw = True Then
            ' bolAlwaysConnect is saved and put back around the reload.
            Dim curr As Boolean
            curr = pinfYp.bolAlwaysConnect
            MDBGetData()
            pOLEDBGetGroupList2ComboBox(CmbGroup, True, False)
            pinfYp.bolAlwaysConnect = curr
        End If

        lstName.Focus()
    End Sub


    Private Sub CmdHelp_Click(sender As Object, e As EventArgs) Handles CmdHelp.Click
        Try
            System.Diagnostics.Process.Start("http://help.example/files/ADDRESSBOOK.pdf")
        Catch ex As Exception
            Dim strMsg As String = ""
            strMsg = "CmdHelp_Click.で処理エラーがありました."
            strMsg = strMsg & vbCrLf & " " & Err.Description
            strMsg = strMsg & "のエラーがありまたし."
            MessageBox.Show(Me, strMsg, "確認",
            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        Finally
        End Try
    End Sub


    Private Sub objMenuCopyCompName_Click(sender As Object, e As EventArgs) Handles objMenuCopyCompName.Click
        ' Only rows that split into six fields are copied; others, such as the no-data message,
        ' are skipped.
        If lstName.SelectedIndex = -1 Then Exit Sub

        If pbolOLEDBConnect = False Then
            Dim strTel As String = txtTelNo.Text.Trim()
            txtTelNo.Text = "接続中..."
            ' DoEvents lets the connecting notice paint before the blocking connect.
            Application.DoEvents()
            pRetVal = pOLEDBConnectDB(pinfYp.strFileDbFull, pMDBConn, "", "", True, "")
            If pRetVal = eRetCode.failed Then
                pAddListBoxItem(mMSG_NODATA_FILE, lstName, True, False, True, False, False, False, True)
            End If

            txtTelNo.Text = strTel
        End If

        If pbolOLEDBConnect Then
            Dim vInfo As String()
            Dim i As Integer = 0
            Dim bolClear As Boolean = False

            ' With several rows the clipboard is cleared once here and each row is passed bolClear
            ' = False; with one row the clear is left to the copy helper through bolClear = True.
            If lstName.SelectedIndices.Count > 1 Then
                bolClear = False
                Clipboard.Clear()
            Else
                bolClear = True
            End If

            Dim infPara As New pinfPara

            ' Company name only: no email and no company phone.
            infPara.bolEmail = False
            infPara.bolCompName = True
            infPara.bolCompTel = False

            For i = 0 To lstName.SelectedIndices.Count - 1
                vInfo = Split(lstName.SelectedItems(i).ToString(), vbTab)
                If UBound(vInfo) <> mListRowTabCount Then
                    Continue For
                End If
                ' The record is looked up by the AUTO_NO key from field 5, not by the display
                ' text.
                pOLEDBCopyEmailInfo2ClipBoard(vInfo(mListRowTabCount), pinfYp, infPara, bolClear)
            Next

            ' The connection opened for the copy is released unless always-connect is set.
            If pinfYp.bolAlwaysConnect = False Then
                pOLEDBDisConnectDB(pMDBConn)
            End If

        End If

        pSetWindowPos2Low(Me.Handle, True)
    End Sub

    Private Sub objMenuEDIT_Click(sender As Object, e As EventArgs) Handles objMenuEDIT.Click
        CmdEdit_Click(sender, e)
    End Sub

    Private Sub objMenuCopyEmail_Click(sender As Object, e As EventArgs) Handles objMenuCopyEmail.Click
        If lstName.SelectedIndex = -1 Then Exit Sub

        If pbolOLEDBConnect = False Then
            Dim strTel As String = txtTelNo.Text.Trim()
            txtTelNo.Text = "接続中..."
            Application.DoEvents()
            pRetVal = pOLEDBConnectDB(pinfYp.strFileDbFull, pMDBConn, "", "", True, "")
            If pRetVal = eRetCode.failed Then
                pAddListBoxItem(mMSG_NODATA_FILE, lstName, True, False, True, False, False, False, True)
            End If

            txtTelNo.Text = strTel
        End If

        If pbolOLEDBConnect Then
            Dim vInfo As String()
            Dim i As Integer = 0
            Dim bolClear As Boolean = False

            If lstName.SelectedIndices.Count > 1 Then
                bolClear = False
                Clipboard.Clear()
            Else
                bolClear = True
            End If

            Dim infPara As New pinfPara

            ' Copies email together with company name; Ctrl+C also reaches this handler.
            infPara.bolEmail = True
            infPara.bolCompName = True
            infPara.bolCompTel = False

            For i = 0 To lstName.SelectedIndices.Count - 1
                vInfo = Split(lstName.SelectedItems(i).ToString(), vbTab)
                If UBound(vInfo) <> mListRowTabCount Then
                    Continue For
                End If
                pOLEDBCopyEmailInfo2ClipBoard(vInfo(mListRowTabCount), pinfYp, infPara, bolClear)
            Next

            If pinfYp.bolAlwaysConnect = False Then
                pOLEDBDisConnectDB(pMDBConn)
            End If

        End If

        pSetWindowPos2Low(Me.Handle, True)

    End Sub

    Private Sub objMenuCopyEmailAddr_Click(sender As Object, e As EventArgs) Handles objMenuCopyEmailAddr.Click
        If lstName.SelectedIndex = -1 Then Exit Sub

        If pbolOLEDBConnect = False Then
            Dim strTel As String = txtTelNo.Text.Trim()
            txtTelNo.Text = "接続中..."
            Application.DoEvents()
            pRetVal = pOLEDBConnectDB(pinfYp.strFileDbFull, pMDBConn, "", "", True, "")
            If pRetVal = eRetCode.failed Then
                pAddListBoxItem(mMSG_NODATA_FILE, lstName, True, False, True, False, False, False, True)
            End If

            txtTelNo.Text = strTel
            Application.DoEvents()
        End If

        If pbolOLEDBConnect Then
            Dim vInfo As String()
            Dim i As Integer = 0
            Dim bolClear As Boolean = False

            If lstName.SelectedIndices.Count > 1 Then
                bolClear = False
                Clipboard.Clear()
            Else
                bolClear = True
            End If

            Dim infPara As New pinfPara

            ' Copies email addresses alone, without company name.
            infPara.bolEmail = True
            infPara.bolCompName = False
            infPara.bolCompTel = False

            For i = 0 To lstName.SelectedIndices.Count - 1
                vInfo = Split(lstName.SelectedItems(i).ToString(), vbTab)
                If UBound(vInfo) <> mListRowTabCount Then
                    Continue For
                End If
                pOLEDBCopyEmailInfo2ClipBoard(vInfo(mListRowTabCount), pinfYp, infPara, bolClear)
            Next

            If pinfYp.bolAlwaysConnect = False Then
                pOLEDBDisConnectDB(pMDBConn)
            End If

        End If

        pSetWindowPos2Low(Me.Handle, True)
    End Sub

    Private Sub CmdTest_Click_1(sender As Object, e As EventArgs) Handles CmdTest.Click
        ' Reloads the list with the current kana and group filters.
        MDBGetData()
    End Sub


    Private Sub CmbGroup_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbGroup.SelectedIndexChanged

        ' Ignored before the first load completes, so Appini's combo setup does not query early.
        If mbolShown = False Then
        Else
            MDBGetData()
        End If

        lstName.Focus()

    End Sub

    Private Sub lstName_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstName.SelectedIndexChanged

        ' SelectedIndex is -1 when nothing is selected, so the detail boxes keep their text.
        If lstName.SelectedIndex = -1 Then Exit Sub

        txtTelNo.Text = ""
        txtTelNoMobile.Text = ""

        Dim vInfo As String() = New String(0) {}

        vInfo = Split(lstName.SelectedItem.ToString(), vbTab)

        ' Rows that do not split into six fields, such as the no-data message, leave the boxes
        ' empty.
        If UBound(vInfo) <> mListRowTabCount Then
            Exit Sub
        End If
        txtTelNo.Text = vInfo(1)
        txtTelNoMobile.Text = vInfo(2)
        ' Field 3 holds the combined post and section text built by MDBGetData.
        txtMemo.Text = vInfo(3)

        ' The tooltip shows field 0, the padded display text, with its trailing padding trimmed.
        objToolTip.SetToolTip(lstName, vInfo(0).Trim)

    End Sub


    Private Sub lstName_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles lstName.DrawItem

        ' Index -1 arrives when the list is empty; there is no row to draw.
        If e.Index = -1 Then Exit Sub

        Try
            Dim objBrush As New SolidBrush(lstName.ForeColor)
            Dim foreBrush As Brush = objBrush
            Dim strTmp As String = lstName.Items(e.Index)
            e.DrawBackground()
            ' Selected rows and rows without the in-house marker keep the normal colors;
            ' unselected in-house rows are drawn in blue text on a light-blue background.
            If strTmp.IndexOf(mMSG_社内キー) = -1 Or (e.State And DrawItemState.Selected) <> 0 Then
            Else
                foreBrush = Brushes.Blue
                e.Graphics.FillRectangle(Brushes.LightBlue, _
                    New RectangleF(e.Bounds.X, e.Bounds.Y, _
                    e.Bounds.Width, e.Bounds.Height))
            End If
            e.Graphics.DrawString(CStr(lstName.Items.Item(e.Index)), _
                    e.Font, foreBrush, _
                    New RectangleF(e.Bounds.X, e.Bounds.Y, _
                    e.Bounds.Width, e.Bounds.Height))
            e.DrawFocusRectangle()
            ' Only the brush created here is disposed; Brushes.Blue belongs to the shared system
            ' set.
            objBrush.Dispose()
        Catch ex As Exception

        End Try


    End Sub

    Private Sub LstKana_SelectedIndexChanged(sender As Object, e As EventArgs) Handles LstKana.SelectedIndexChanged
        ' Blocks the query while SetComboBox refills the list, and blocks a nested reload.
        If mReadData Then
            Exit Sub
        End If

        pShowMessageLabel(Me, lblMessage, True, "読込中です...", 3)
        mReadData = True
        MDBGetData()
        mReadData = False

        pShowMessageLabel(Me, lblMessage, False, "読込中です...", 3)

    End Sub

    'ログオン時起動する設定・変更する
    Private Sub CmdStartUp_Click(sender As Object, e As EventArgs) Handles CmdStartUp.Click
        Dim msg = "レジストリ登録に失敗しました."

        ' The caption decides the action: register autorun, or ask for confirmation and then
        ' remove it. The caption changes only when the registry call returns ok.
        If CmdStartUp.Text = mMSG_SETSTARTUP Then
            pRetVal = pREGSet2AutoRun()
            If pRetVal = eRetCode.ok Then
                CmdStartUp.Text = mMSG_UNSTARTUP
            Else
                MsgBox(msg, MsgBoxStyle.Critical, "確認")
            End If
        Else
            msg = "自動起動を解除します."
            msg = msg & vbCrLf & "よろしいですか?"
            Dim yesno As MsgBoxResult = MsgBox(msg, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "確認")
            If yesno = MsgBoxResult.No Then Exit Sub

            pRetVal = pREGDel2AutoRun()
            If pRetVal = eRetCode.ok Then
                CmdStartUp.Text = mMSG_SETSTARTUP
            Else
                msg = "レジストリ登録削除に失敗しました."
                MessageBox.Show(Me, msg, "確認",
             MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        End If

        pSetWindowPos2Low(Me.Handle, True)

    End Sub

    Private Sub CmdLow_Click(sender As Object, e As EventArgs) Handles CmdLow.Click

        pSetWindowPos2Low(Me.Handle, True)
        lstName.Focus()

    End Sub

    ''' <summary>
    ''' Selects the rows one after another by index; each assignment raises SelectedIndexChanged, so
    ''' the detail boxes end up showing the last row.
    ''' </summary>
    Private Sub objMenuCheckAll_Click(sender As Object, e As EventArgs) Handles objMenuCheckAll.Click
        Dim i As Integer = 0

        If lstName.Items.Count = 0 Then Exit Sub
        For i = 0 To lstName.Items.Count - 1
            lstName.SelectedIndex = i
        Next

    End Sub

    Private Sub objMenuUnCheckALL_Click(sender As Object, e As EventArgs) Handles objMenuUnCheckALL.Click

        If lstName.Items.Count = 0 Then Exit Sub
        lstName.ClearSelected()

    End Sub

    Private Sub objMenuCopyAddress_Click(sender As Object, e As EventArgs) Handles objMenuCopyAddress.Click

        If lstName.SelectedIndex = -1 Then Exit Sub

        If pbolOLEDBConnect = False Then
            Dim strTel As String = txtTelNo.Text.Trim()
            txtTelNo.Text = "接続中..."
            Application.DoEvents()
            pRetVal = pOLEDBConnectDB(pinfYp.strFileDbFull, pMDBConn, "", "", True, "")
            If pRetVal = eRetCode.failed Then
                pAddListBoxItem(mMSG_NODATA_FILE, lstName, True, False, True, False, False, False, True)
            End If

            txtTelNo.Text = strTel
        End If


        If pbolOLEDBConnect Then
            Dim vInfo As String()
            Dim i As Integer = 0
            Dim bolClear As Boolean = False

            ' Unlike the other copy handlers, the clipboard is cleared in both branches before any
            ' address is copied.
            If lstName.SelectedIndices.Count > 1 Then
                bolClear = False
                Clipboard.Clear()
            Else
                bolClear = True
                Clipboard.Clear()
            End If

            For i = 0 To lstName.SelectedIndices.Count - 1
                vInfo = Split(lstName.SelectedItems(i).ToString(), vbTab)
                If UBound(vInfo) <> mListRowTabCount Then
                    Continue For
                End If
                ' Copies the address of the record whose AUTO_NO is in field 5.
                pOLEDBCopyAddressInfo2ClipBoard(vInfo(mListRowTabCount), pinfYp, bolClear)
            Next

            If pinfYp.bolAlwaysConnect = False Then
                pOLEDBDisConnectDB(pMDBConn)
            End If

        End If

        pSetWindowPos2Low(Me.Handle, True)

    End Sub

    Private Sub objNotifyIcon_Click(sender As Object, e As EventArgs) Handles objNotifyIcon.Click
        ' Clicking the tray icon brings back a hidden form and gives it focus.
        If Me.Visible = False Then
            Me.Visible = True
        End If

        Me.Activate()

    End Sub


    Private Sub objMenuPutListExcel_Click(sender As Object, e As EventArgs) Handles objMenuPutListExcel.Click
        ' mbolEvents is cleared at the end of the handler on every path, so the menu works again
        ' afterwards.
        If mbolEvents Then Exit Sub
        mbolEvents = True
        Dim msg As String = ""

        If lstName.SelectedIndex = -1 Then
            msg = "選択後再度処理してください."
            MsgBox(msg, MsgBoxStyle.Critical, "確認")
        Else

            pShowMessageLabel(Me, lblMessage, True, "接続中です...", 3)

            If pbolOLEDBConnect = False Then
                Dim strTel As String = txtTelNo.Text.Trim()
                txtTelNo.Text = "接続中..."

                Application.DoEvents()
                pRetVal = pOLEDBConnectDB(pinfYp.strFileDbFull, pMDBConn, "", "", True, "")
                If pRetVal = eRetCode.failed Then
                    pAddListBoxItem(mMSG_NODATA_FILE, lstName, True, False, True, False, False, False, True)
                End If
                txtTelNo.Text = strTel

            End If

            If pbolOLEDBConnect Then
                pShowMessageLabel(Me, lblMessage, True, "Excel出力中です...", 3)
                Dim lngMemberAutoNo() As Long
                Dim i As Integer = 0
                Dim intRowCnt As Integer = -1
                Dim vInfo As String()
                Dim strGroupNameSelect As String = ""

                ' The group name shown now is passed along with the keys.
                strGroupNameSelect = pIn2String(CmbGroup.Text, False, "", False)
                ' intRowCnt starts at -1, so the first valid row overwrites slot 0; three valid
                ' rows give slots 0 to 2. If no row is valid, the array keeps the single 0.
                ReDim lngMemberAutoNo(0)
                ReDim vInfo(0)
                lngMemberAutoNo(0) = 0
                For i = 0 To lstName.SelectedIndices.Count - 1
                    vInfo = Split(lstName.SelectedItems(i).ToString(), vbTab)
                    If UBound(vInfo) <> mListRowTabCount Then
                        Continue For
                    End If

                    intRowCnt = intRowCnt + 1
                    ReDim Preserve lngMemberAutoNo(intRowCnt)
                    ' The AUTO_NO text from field 5 is turned into a number for the export.
                    lngMemberAutoNo(intRowCnt) = pIn2Number(vInfo(mListRowTabCount))


                Next

                pOLEDBPutExcel2MemberList(lngMemberAutoNo, strGroupNameSelect)

                msg = "出力が終了しました."
                MessageBox.Show(Me, msg, "確認",
       MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If

            If pinfYp.bolAlwaysConnect = False Then
                pOLEDBDisConnectDB(pMDBConn)
            End If
        End If

        pShowMessageLabel(Me, lblMessage, False, "接続中です...", 3)
        mbolEvents = False
    End Sub


    ''' <summary>
    ''' Rebuilds connection state and filters: refills LstKana, empties the list, replaces any open
    ''' connection with a fresh one, and fills the group combo when the connection succeeds. Errors
    ''' in that part are caught and ignored, and the group selection below still runs.
    ''' </summary>
    Private Sub Appini()

        Dim strMsg = ""
        SetComboBox()
        lstName.Items.Clear()

        Try
            pShowMessageLabel(Me, lblMessage, True, "接続中です...", 3)

            ' With an empty path nothing is connected and the list stays empty.
            If pinfYp.strPathDb <> "" Then

                ' The old connection is closed and released before DBConnect reconnects.
                If pMDBConn IsNot Nothing Then
                    pMDBConn.Close()
                    pMDBConn = Nothing
                End If

                pRetVal = DBConnect(strMsg)
                If pRetVal = eRetCode.failed Then
                    ' A failed connect leaves the no-data message as the only list row instead of
                    ' filling the group combo.
                    pAddListBoxItem(mMSG_NODATA_FILE, lstName, True, False, True, False, False, False, True)
                Else
                    pOLEDBGetGroupList2ComboBox(CmbGroup, True, False)
                End If
            End If

        Catch ex As Exception

        End Try

        ' The stored group is selected again; with none stored the combo falls back to pMOJI_会社.
        If pIn2String(pinfYp.strGroupNameSelect, False, "", False) <> "" Then
            pComboBox2SelectIndex(CmbGroup, pinfYp.strGroupNameSelect)
        Else
            CmbGroup.Text = pMOJI_会社
        End If

        pShowMessageLabel(Me, lblMessage, False, "接続中です...", 3)

    End Sub

    ''' <summary>
    ''' Moves the database file that ships in the application folder into the settings folder on
    ''' first use. Nothing is done if the target already exists or the source is missing; otherwise
    ''' the folder is created, the file is moved, and the move is checked by looking for the target.
    ''' </summary>
    Private Sub AppFirstMoveMDB()
        Dim strBaseFolder As String = pGetAppPath()
        Dim strFromFileFull = pAdd_PathFileNet(strBaseFolder, pFILE_MDB)
        Dim strTo As String = pGetPathSettingApp()
        Dim strMsg As String = ""

        Dim strTo_FileFull = pAdd_PathFileNet(strTo, pFILE_MDB)
        pRetVal = pChk_File(strTo_FileFull)
        If pRetVal = eRetCode.ok Then
        Else
            pRetVal = pChk_File(strFromFileFull)
            If pRetVal = eRetCode.failed Then

            Else
                pCreateFolder(strTo)
                pFileMove(strFromFileFull, strTo_FileFull)

                pRetVal = pChk_File(strTo_FileFull)
                If pRetVal = eRetCode.ok Then
                Else
                    strMsg = "指定のファイルが存在していません."
                    strMsg = strMsg & vbCrLf & "管理者に連絡してください."
                    MessageBox.Show(Me, strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        End If

    End Sub


    ''' <summary>
    ''' Returns ok only when the configured file exists and the connection opens. On either failure
    ''' the message is shown and also returned through rMsg.
    ''' </summary>
    Private Function DBConnect(ByRef rMsg As String) As eRetCode

        DBConnect = eRetCode.failed

        Dim strFileFull As String = pinfYp.strFileDbFull

        pRetVal = pChk_File(strFileFull)
        If pRetVal = eRetCode.failed Then
            rMsg = "指定のファイルが存在していません."
            rMsg = rMsg & vbCrLf & "管理者に連絡してください."
            MessageBox.Show(Me, rMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            pRetVal = pOLEDBConnectDB(strFileFull, pMDBConn, "", "", False, "")
            If pRetVal = eRetCode.failed Then
                rMsg = "データベースに接続できませんでした."
                rMsg = rMsg & vbCrLf & "管理者に連絡してください."
                MessageBox.Show(Me, rMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                DBConnect = eRetCode.ok
            End If
        End If

    End Function

    ''' <summary>
    ''' Fills LstKana with a blank first entry, ten kana row heads and the catch-all entry. The
    ''' blank entry is selected, and mReadData is held True so the change does not start a query.
    ''' </summary>
    Private Sub SetComboBox()

        mReadData = True

        LstKana.Items.Clear()

        LstKana.Items.Add("  ")
        LstKana.Items.Add("あ")
        LstKana.Items.Add("か")
        LstKana.Items.Add("さ")
        LstKana.Items.Add("た")
        LstKana.Items.Add("な")
        LstKana.Items.Add("は")
        LstKana.Items.Add("ま")
        LstKana.Items.Add("や")
        LstKana.Items.Add("ら")
        LstKana.Items.Add("わ")
        LstKana.Items.Add(mMOJI_その他)
        LstKana.SelectedIndex = 0


        mReadData = False
    End Sub


    ''' <summary>
    ''' Rebuilds lstName from M_USER using the kana and group filters. It connects if needed, builds
    ''' SQL with positional parameters, formats each record into a six-field tab row, and
    ''' disconnects afterwards unless always-connect is set.
    ''' </summary>
    Private Function MDBGetData() As eRetCode
        MDBGetData = eRetCode.failed

        Dim strSQL As String = ""
        Dim intCnt As Integer = 0
        Dim strKana As String = ""
        Dim objCmd As New OleDbCommand
        Dim objDr As OleDbDataReader = Nothing
        Dim strNameFind As String = "m.かな検索キー"
        Dim strMsg As String = ""
        Dim i As Integer = 0
        Dim iMax As Integer = 0
        Dim strParam As String = ""
        Dim strInfoName As String = ""
        ' strAutoNo goes into the last tab field, and every handler finds the record through that
        ' field.
        Dim strAutoNo As String = ""
        Dim strCompName As String = ""
        Dim strName As String = ""
        Dim bolPersonFirst As Boolean = False
        ' 100 spaces follow the visible text so the tab-separated fields sit far to the right of
        ' what the list shows.
        Dim strPadding As String = Space(100)
        Dim strBlank As String = ""
        Dim intNameLen As Integer = 0
        Dim strTelNo As String = ""
        Dim strTelNoMobile As String = ""
        Dim strKanaSei As String = ""
        Dim strPostName As String = ""
        Dim strSecName As String = ""
        Dim strGroupNameSelect As String = ""
        Dim bolWhere As Boolean = False
        Dim strOrder As String = ""
        Dim strDispNo As String = "9"
        Dim bolDispALL As Boolean = False
        Dim bolDispHide As Boolean = False
        Dim strInHouseMark As String = ""


        ' Redraw is suspended while the list is cleared and refilled; pControlRedrawOn at the end
        ' turns it back on.
        pControlRedrawOff(lstName)

        If pbolOLEDBConnect = False Then
            txtTelNo.Text = "接続中..."
            Application.DoEvents()
            pRetVal = pOLEDBConnectDB(pinfYp.strFileDbFull, pMDBConn, "", "", False, "")
            ' A failed connect leaves the no-data message in the list and returns failed without
            ' querying.
            If pRetVal = eRetCode.failed Then
                pAddListBoxItem(mMSG_NODATA_FILE, lstName, True, False, True, False, False, False, True)
                txtTelNo.Text = ""
                Return eRetCode.failed
            End If
            txtTelNo.Text = ""
        End If

        lstName.Items.Clear()
        strParam = pIn2String(LstKana.Text, False, "", False)

        'グループ指定は会社キーでの検索とする
        If pIn2String(CmbGroup.Text, False, "", False) = pMOJI_個人 Then
            strNameFind = "m.かな検索キー"
            strOrder = "m.かな検索キー,m.かな検索氏,m.かな検索会社キー,m.かな検索会社名"
            bolPersonFirst = True
        ElseIf pIn2String(CmbGroup.Text, False, "", False) = pMOJI_全て Then
            strNameFind = "m.かな検索会社キー"
            strOrder = "m.かな検索会社キー,m.かな検索会社名,m.かな検索キー,m.かな検索氏"
            ' The all view hides only flag 99, so flag-9 rows also appear and get a "*" mark
            ' below.
            strDispNo = "99"
            bolDispALL = True
        ElseIf pIn2String(CmbGroup.Text, False, "", False) = pMOJI_非表示 Then
            strNameFind = "m.かな検索会社キー"
            strOrder = "m.かな検索会社キー,m.かな検索会社名,m.かな検索キー,m.かな検索氏"
            strDispNo = "9"
            bolDispALL = True
            ' The hidden view shows flag 9 rows alone, through the separate Where branch.
            bolDispHide = True
        Else
            strNameFind = "m.かな検索会社キー"
            strOrder = "m.かな検索会社キー,m.かな検索会社名,m.かな検索キー,m.かな検索氏"

            ' pMOJI_会社 adds no group condition; any other combo text filters on the three group
            ' columns.
            If pIn2String(CmbGroup.Text, False, "", False) = pMOJI_会社 Then
            Else
                strGroupNameSelect = CmbGroup.Text
            End If
        End If


        strSQL = "Select "
        strSQL = strSQL & " m.* "
        strSQL = strSQL & " From M_USER as m"
        If bolDispHide = True Then
            strSQL = strSQL & " Where 表示フラグ = 9 "
        Else
            strSQL = strSQL & " Where 表示フラグ <> " & strDispNo
        End If

        If strParam = "" Then
        Else
            ' The "other" entry builds one "<> ?" condition for every LstKana item except itself,
            ' including the blank first item.
            If strParam = mMOJI_その他 Then
                bolWhere = True
                iMax = LstKana.Items.Count - 1
                For i = 0 To iMax
                    strKana = LstKana.Items(i).ToString
                    If strKana = mMOJI_その他 Then
                        Continue For
                    End If
                    intCnt = intCnt + 1
                    If intCnt = 1 Then
                        strSQL = strSQL & " And " & strNameFind & " <> ? "
                    Else
                        strSQL = strSQL & " And " & strNameFind & " <> ? "
                    End If
                    ' OLE DB matches parameters by position, not by name, so they are added in the
                    ' same order as the "?" marks in the SQL.
                    objCmd.Parameters.AddWithValue("@Kana" & i, strKana)
                Next
            Else
                bolWhere = True
                ' A single kana row, e.g. "か", gives "And m.かな検索会社キー = ?" with one parameter, or
                ' the personal key in the person view.
                strSQL = strSQL & " And " & strNameFind & " = ? "
                objCmd.Parameters.AddWithValue("@Kana", strParam)
            End If
        End If

        If strGroupNameSelect <> "" Then
            If bolWhere = True Then
                strSQL = strSQL & " AND "
            Else
                strSQL = strSQL & " And "
            End If
            ' A contact matches when any of its three group columns equals the chosen group. With
            ' a kana and a group chosen there are four parameters: the kana first, then three
            ' copies of the group name.
            strSQL = strSQL & " ("

            strSQL = strSQL & "   グループA = ? "
            objCmd.Parameters.AddWithValue("@GroupA", strGroupNameSelect)
            strSQL = strSQL & " Or "
            strSQL = strSQL & "   グループB = ? "
            objCmd.Parameters.AddWithValue("@GroupB", strGroupNameSelect)
            strSQL = strSQL & " Or "
            strSQL = strSQL & "   グループC = ? "
            objCmd.Parameters.AddWithValue("@GroupC", strGroupNameSelect)
            strSQL = strSQL & " )"

        End If

        strSQL = strSQL & " Order By " & strOrder

        Try
            objCmd.Connection = pMDBConn
            objCmd.CommandText = strSQL
            objDr = objCmd.ExecuteReader()
            If objDr.HasRows Then
                Do While objDr.Read
                    strCompName = pIn2String(objDr.Item("会社名略名").ToString, False, "", False)
                    strAutoNo = pIn2String(objDr.Item("AUTO_NO").ToString, False, "", False)
                    strTelNo = pIn2String(objDr.Item("電話番号").ToString, False, "", False)
                    strTelNoMobile = pIn2String(objDr.Item("携帯電話番号").ToString, False, "", False)
                    ' The personal kana reading is appended in brackets after the name text.
                    strKanaSei = " (" & pIn2String(objDr.Item("かな検索氏").ToString, False, "", False) & ")"
                    strPostName = pIn2String(objDr.Item("役職名").ToString, False, "", False)
                    strSecName = pIn2String(objDr.Item("部署名1").ToString, False, "", False)
                    ' Section names combine as "[A B]" from 部署名1 "A" and 部署名2 "B", or "[B]" if
                    ' only the second is set. A post "P" then becomes "P [A B]", and with no post
                    ' the section text alone is used.
                    If strSecName = "" Then
                        strSecName = pIn2String(objDr.Item("部署名2").ToString, False, "", False)
                    Else
                        strSecName = strSecName & " " & pIn2String(objDr.Item("部署名2").ToString, False, "", False)
                    End If
                    If strSecName <> "" Then
                        strSecName = "[" & strSecName & "]"
                    End If
                    If strPostName <> "" Then
                        If strSecName <> "" Then
                            strPostName = strPostName & " " & strSecName
                        End If
                    Else
                        strPostName = strSecName
                    End If
                    ' Person view: the name first, then the company short name. Otherwise: the
                    ' company short name, or "?" when it is empty, then the person's name.
                    If bolPersonFirst = True Then
                        strName = pIn2String(objDr.Item("氏").ToString, False, "", False) & " " & pIn2String(objDr.Item("名").ToString, False, "", False)
                        If strCompName <> "" Then
                            strInfoName = strCompName
                        Else
                            strInfoName = ""
                        End If
                    Else
                        If strCompName <> "" Then
                            strName = strCompName
                        Else
                            strName = "?"
                        End If
                        strInfoName = pIn2String(objDr.Item("氏").ToString, False, "", False) & " " & pIn2String(objDr.Item("名").ToString, False, "", False)
                    End If
                    ' The first part is padded to 20 units as counted by pLenByte, e.g. a count of
                    ' 12 adds 8 spaces; at 20 or more no space is added.
                    intNameLen = pLenByte(strName)
                    If intNameLen < 20 Then
                        strBlank = Space(20 - intNameLen)
                    Else
                        strBlank = ""
                    End If

                    ' A nonzero COMP_FLG puts the in-house marker in field 4, which
                    ' lstName_DrawItem uses for coloring.
                    If pIn2Number(objDr.Item("COMP_FLG")) = 0 Then
                        strInHouseMark = ""
                    Else
                        strInHouseMark = mMSG_社内キー
                    End If

                    ' Field order must match mListRowTabCount and the indexes read in
                    ' lstName_SelectedIndexChanged: display text, phone, mobile, post and section,
                    ' marker, AUTO_NO.
                    strName = strName & strBlank & strInfoName & strKanaSei & strPadding & vbTab & strTelNo & vbTab & strTelNoMobile & vbTab & strPostName & vbTab & strInHouseMark & vbTab & strAutoNo
                    If bolDispALL Then
                        ' In the all and hidden views, rows with flag 9 start with "*".
                        If pIn2Number(objDr.Item("表示フラグ").ToString) = 9 Then
                            strName = "*" & strName
                        End If
                    End If
                    lstName.Items.Add(strName)
                Loop
            End If

            ' Re-asserts that a row's last tab field, index 5, is AUTO_NO.
            mListRowTabCount = 5

        Catch ex As Exception
            strMsg = "MDBGetData.で処理エラーがありました."
            strMsg = strMsg & vbCrLf & " " & ex.Message
            strMsg = strMsg & vbCrLf & "のエラーがありまたし."
            MessageBox.Show(Me, strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            ' The reader is closed even when the read fails, so the connection can be reused or
            ' closed below.
            If objDr IsNot Nothing Then objDr.Close()
            objDr = Nothing

        End Try

        ' The detail boxes are cleared because the new list has no selection.
        txtTelNo.Text = ""
        txtTelNoMobile.Text = ""
        txtMemo.Text = ""

        If pinfYp.bolAlwaysConnect = False Then
            pOLEDBDisConnectDB(pMDBConn)
        End If

        pControlRedrawOn(lstName)


    End Function


End Class
