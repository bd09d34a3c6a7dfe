''' <summary>
''' Keeps a list of login entries (key name, URL or app name, user name, password, remarks and a
''' month-suffix flag) in the M_PASSWORD table through an OleDb connection. On the first Shown,
''' MDBGetM_PASSWORD fills lstPass with one tab-separated row per record whose 無効FLG is 0. Picking a
''' row copies its fields into the text boxes and switches to update mode. cmdUpdate_Click runs
''' ChkForm, then MDBWriteM_PASSWORD (INSERT or UPDATE chosen by chkNew), then clears the inputs and
''' reloads the list. Clicking a label copies the user name, the password or a non-http URL to the
''' clipboard, and the top-most choice is kept in a text file that is read on Load and written on
''' FormClosed.
''' </summary>
Public Class frmPasswod
    Inherits System.Windows.Forms.Form

    'フォームがアクティブになった時の処理 (解除 2011.10.13)
    Private mbolShown As Boolean
    'イベント停止フラグ
    Private mbolEvents As Boolean

    ''' <summary>
    ''' Field positions inside a lstPass row after splitting on tabs; they must match the order in
    ''' which MDBGetM_PASSWORD joins the fields (key name, user, URL, password, flag, remarks,
    ''' KEYNO), so KEYNO is the last field, 6.
    ''' </summary>
    Const COL_KEY_NAME As Integer = 0        'キー名(’で区切る)
    Const COL_USER_NAME As Integer = 1      'User名
    Const COL_URL As Integer = 2            'ＵＲＬ
    Const COL_PASSWORD As Integer = 3       'パスワード
    Const COL_MONTH_ADD_FLG As Integer = 4  'MONTH_ADD_FLG
    Const COL_REMARKS As Integer = 5        '備考
    Const COL_KEY_NO As Integer = 6         'キー№ （使用時）

    ''' <summary>
    ''' Both flags start False, so the first Shown performs the database load and the first save
    ''' click is accepted.
    ''' </summary>
    Sub New()

        'フォームがアクティブになった時の処理 (解除 2011.10.13)
        mbolShown = False
        '
        mbolEvents = False

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Uses the same flag arguments as the eGet call in frmPasswod_Load, so the settings written
    ''' here are the ones read back on the next open; chkTopMost is written last by
    ''' GetSaveFromControlSetting.
    ''' </summary>
    Private Sub aldafenYellowPage_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        '処理指定をセーブかゲットかを設定する
        'フォーム位置/画面解像度設定保存をする
        basComm.pRetVal = basCommForm.pGetSaveFormSetting(basComm.eGetSave.eSave, Me, False, False, True, False, False, False, False, False)
        'コントロールの設定保持
        Call GetSaveFromControlSetting(basComm.eGetSave.eSave)

    End Sub

    Private Sub frmPasswod_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        '処理指定をセーブかゲットかを設定する
        'フォーム位置/画面解像度設定読込をする
        basComm.pRetVal = basCommForm.pGetSaveFormSetting(basComm.eGetSave.eGet, Me, False, False, True, False, False, False, False, False)
        'コントロールの設定保持
        Call GetSaveFromControlSetting(basComm.eGetSave.eGet)

        lblMessage.Visible = False
        ' If the box was unchecked, this raises chkNew_CheckedChanged, which colours the mode
        ' boxes and clears every input.
        chkNew.Checked = True

        ' Lets frmPasswod_KeyDown see Enter before the focused text box does, which is what makes
        ' Enter move between fields.
        Me.KeyPreview = True


    End Sub


    ''' <summary>
    ''' mbolShown limits the mode setup and database load to the first Shown; the hide-message and
    ''' re-enable calls after the If run on every call.
    ''' </summary>
    Private Sub frmPasswod_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        'アクティブになった時に一度実行
        If Not (mbolShown) Then
            mbolShown = True
            ' chkTopMost was already restored in Load, and it is True when no settings file
            ' exists, so the window starts on top by default.
            Me.TopMost = chkTopMost.Checked

            'メッセージを出す
            basCommForm.pShowMessageLabel(Me, lblMessage, True, "準備中です...", 3)
            ' Command buttons stay disabled while the list loads and are re-enabled below, whether
            ' the load succeeded or not.
            basCommForm.pEnabledCommandBoutton(Me, False, False, True)
            'データベース読込
            Call MDBGetM_PASSWORD()
        End If
        'メッセージを消す
        basCommForm.pShowMessageLabel(Me, lblMessage, False, "保存中です...", 3)
        basCommForm.pEnabledCommandBoutton(Me, True, False, True)

    End Sub


#Region "キーイベント/クリックイベント"
    Private Sub frmPasswod_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Forward unless the modifier is exactly Shift: Shift+Enter goes back one control, but
            ' Ctrl+Shift+Enter still goes forward because Modifiers is then not equal to
            ' Keys.Shift.
            Me.SelectNextControl(Me.ActiveControl, e.Modifiers <> Keys.Shift, True, True, True)
            e.Handled = True
        End If
    End Sub
    Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
    Private Sub cmdAddNew_Click(sender As Object, e As EventArgs)
        '登録ボタンを消す
        cmdUpdate.Visible = False
        txtKeyName.Focus()

    End Sub
    ''' <summary>
    ''' mbolEvents blocks a second save while one is running; every exit path sets it back to False
    ''' and re-enables the buttons, otherwise later clicks would return at once.
    ''' </summary>
    Private Sub cmdUpdate_Click(sender As Object, e As EventArgs) Handles cmdUpdate.Click
        '処理中は受け付けない
        If mbolEvents Then
            Exit Sub
        End If
        mbolEvents = True
        'メッセージを出す
        basCommForm.pShowMessageLabel(Me, lblMessage, True, "保存中です...", 3)
        basCommForm.pEnabledCommandBoutton(Me, False, False, True)

        'データ確認
        pRetVal = ChkForm()
        ' ChkForm has already shown its own message and focused the bad field, so this path only
        ' restores the UI.
        If pRetVal = eRetCode.failed Then
            'メッセージを消す
            basCommForm.pShowMessageLabel(Me, lblMessage, False, "保存中です...", 3)
            basCommForm.pEnabledCommandBoutton(Me, True, False, True)
            mbolEvents = False
            Exit Sub
        End If
        'データベース更新
        pRetVal = MDBWriteM_PASSWORD()
        If pRetVal = eRetCode.failed Then
            'メッセージを消す
            basCommForm.pShowMessageLabel(Me, lblMessage, False, "保存中です...", 3)
            basCommForm.pEnabledCommandBoutton(Me, True, False, True)
            mbolEvents = False
            Exit Sub
        End If
        'メッセージを出す
        basCommForm.pShowMessageLabel(Me, lblMessage, False, "読込中です...", 3)
        'フォーム内をクリア
        Call ClearText()
        '新規モードに戻す
        chkNew.Checked = True
        'データベース読込
        pRetVal = MDBGetM_PASSWORD()
        'メッセージを消す
        basCommForm.pShowMessageLabel(Me, lblMessage, False, "保存中です...", 3)
        ' After a save the form is in new mode with empty inputs, and the list reflects the
        ' database again.
        basCommForm.pEnabledCommandBoutton(Me, True, False, True)
        mbolEvents = False

    End Sub
    Private Sub cmdPWView_Click(sender As Object, e As EventArgs) Handles cmdPWView.Click
        Dim strNow As String
        ' Toggles masking: a PasswordChar of Chr(0) shows the text. If it is now '*', the Else
        ' branch unmasks it; the next click finds Chr(0) (or an empty or Nothing result) and masks
        ' it again.
        strNow = pIn2String(txtPassword.PasswordChar, False, "", False)
        If strNow.Length = 0 Then
            txtPassword.PasswordChar = "*"c
        ElseIf strNow = Chr(0) Then
            txtPassword.PasswordChar = "*"c
        ElseIf strNow = Nothing Then
            txtPassword.PasswordChar = "*"c
        Else
            txtPassword.PasswordChar = Chr(0)
        End If

    End Sub
    Private Sub cmdOpenMDB_Click(sender As Object, e As EventArgs) Handles cmdOpenMDB.Click
        Dim strPath As String

        ' Opens the database file path itself through pOpenExplorer rather than a folder chosen
        ' here.
        strPath = pinfYp.strFileDbFull
        ''Windowsエクスプローラーでオープン
        Call basFile.pOpenExplorer(strPath)

    End Sub

    Private Sub lblURL_Click(sender As Object, e As EventArgs) Handles lblURL.Click
        If txtURL.Text.Trim.Length = 0 Then
            Exit Sub
        End If
        Dim strClipBoard As String = txtURL.Text.Trim
        Try
            If strClipBoard.ToLower.IndexOf("http") = -1 Then
                Clipboard.SetText(strClipBoard)
            Else
                ''Windowsエクスプローラーでオープン
                Call basFile.pOpenExplorer(strClipBoard)
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub lblUser_Click(sender As Object, e As EventArgs) Handles lblUser.Click
        If txtUserName.Text.Trim.Length = 0 Then
            Exit Sub
        End If
        Dim strClipBoard As String = txtUserName.Text.Trim
        Try
            ' Clipboard failures, such as another process holding the clipboard, are ignored and
            ' nothing is reported.
            Clipboard.SetText(strClipBoard)
        Catch ex As Exception

        End Try

    End Sub
    Private Sub lblPW_Click(sender As Object, e As EventArgs) Handles lblPW.Click
        If txtPassword.Text.Trim.Length = 0 Then
            Exit Sub
        End If
        Dim strClipBoard As String = txtPassword.Text.Trim
        Dim datNow As DateTime = Now

        ' The suffix is added only to the copied text, never to the stored password. With
        ' chkMonthAdd off the password is copied unchanged; with it on, the current year and month
        ' ("yyyyMM") are appended, or the previous month when chkMonthPrev is also on. DateAdd
        ' handles the year boundary, so in January the suffix is December of the prior year.
        If chkMonthAdd.Checked = False Then
        ElseIf chkMonthPrev.Checked = False Then
            strClipBoard = strClipBoard & datNow.ToString("yyyyMM")
        Else
            strClipBoard = strClipBoard & DateAdd(DateInterval.Month, -1, datNow).ToString("yyyyMM")
        End If

        Try
            Clipboard.SetText(strClipBoard)
        Catch ex As Exception

        End Try

    End Sub
    Private Sub lstPass_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstPass.SelectedIndexChanged
        Dim strAry() As String
        If lstPass.Items.Count = 0 Then
            Exit Sub
        End If
        If lstPass.SelectedIndex = -1 Then
            Exit Sub
        End If

        ' Switching to update mode first matters: chkUpdate_CheckedChanged unchecks chkNew, and
        ' because chkNew becomes False, ClearText is not called and the values copied below stay
        ' put. A later save then issues an UPDATE keyed on txtKeyNo.
        chkUpdate.Checked = True

        'データ移送 <TAB>で区切る
        strAry = lstPass.Text.Trim.Split(ControlChars.Tab)

        ' If the row has fewer than seven fields, the IndexOutOfRange exception is swallowed and
        ' the fields not yet reached keep their old values. chkMonthPrev is never set from the
        ' row.
        Try
            txtKeyNo.Text = strAry(COL_KEY_NO).Trim
            txtKeyName.Text = strAry(COL_KEY_NAME).Trim
            txtURL.Text = strAry(COL_URL).Trim
            txtUserName.Text = strAry(COL_USER_NAME).Trim
            txtPassword.Text = strAry(COL_PASSWORD).Trim
            txtRemarks.Text = strAry(COL_REMARKS).Trim
            ' Any non-zero flag value counts as checked, matching the 1/0 that MDBWriteM_PASSWORD
            ' stores.
            If pIn2Number(strAry(COL_MONTH_ADD_FLG)) = 0 Then
                chkMonthAdd.Checked = False
            Else
                chkMonthAdd.Checked = True
            End If

            txtKeyName.Focus()

        Catch ex As Exception
        End Try


    End Sub
    ''' <summary>
    ''' chkNew and chkUpdate behave as an exclusive pair: ControlEnabled sets chkUpdate, whose
    ''' handler sets chkNew back to the opposite value. The chain stops because assigning a checkbox
    ''' its current value raises no further CheckedChanged.
    ''' </summary>
    Private Sub chkNew_CheckedChanged(sender As Object, e As EventArgs) Handles chkNew.CheckedChanged
        'モード設定
        Call ControlEnabled(chkNew.Checked)
        If chkNew.Checked = False Then
            Exit Sub
        End If
        'フォーム内をクリア
        Call ClearText()

    End Sub
    Private Sub chkUpdate_CheckedChanged(sender As Object, e As EventArgs) Handles chkUpdate.CheckedChanged
        ' Keeps chkNew the inverse of chkUpdate; that assignment in turn runs
        ' chkNew_CheckedChanged, which clears the inputs when new mode is turned on.
        chkNew.Checked = Not (chkUpdate.Checked)
        'モード設定
        Call ControlEnabled(chkNew.Checked)

    End Sub

    Private Sub chkTopMost_CheckedChanged(sender As Object, e As EventArgs) Handles chkTopMost.CheckedChanged
        If chkTopMost.Checked = True Then
            chkTopMost.BackColor = Color.LightGreen
        Else
            chkTopMost.BackColor = Me.BackColor
        End If
        ' Applied at once and also saved on close through GetSaveFromControlSetting.
        Me.TopMost = chkTopMost.Checked
        Me.Focus()

    End Sub
    Private Sub chkMonthAdd_CheckedChanged(sender As Object, e As EventArgs) Handles chkMonthAdd.CheckedChanged
        ' Only the colour changes here; the value is read when the password is copied in
        ' lblPW_Click and stored as MONTH_ADD_FLG on save.
        If chkMonthAdd.Checked = True Then
            chkMonthAdd.BackColor = Color.LightGreen
        Else
            chkMonthAdd.BackColor = Me.BackColor
        End If

    End Sub
    Private Sub chkMonthPrev_CheckedChanged(sender As Object, e As EventArgs) Handles chkMonthPrev.CheckedChanged
        ' chkMonthPrev affects only the suffix built in lblPW_Click; it is not written to the
        ' database.
        If chkMonthPrev.Checked = True Then
            chkMonthPrev.BackColor = Color.LightGreen
        Else
            chkMonthPrev.BackColor = Me.BackColor
        End If

    End Sub

    Private Sub TextBox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles _
    txtKeyName.KeyPress, txtURL.KeyPress,
    txtUserName.KeyPress, txtPassword.KeyPress, txtRemarks.KeyPress
        ' Return and Escape are marked handled in all five boxes so they do not beep; moving to
        ' the next field on Enter comes from the form-level KeyDown.
        If e.KeyChar = ChrW(Keys.Return) OrElse e.KeyChar = ChrW(Keys.Escape) Then
            Dim strControlName As String = ActiveControl.Name.ToLower

            Select Case strControlName
                Case "txtkeyname"
                Case "txturl"
                Case "txtusername"
                Case "txtpassword"
                Case Else

            End Select
            '戻る/エスケープキーはビープ音をならさない
            e.Handled = True

        End If
    End Sub
    Private Sub TextBox_GotFocus(sender As Object, e As EventArgs) Handles _
    txtKeyName.GotFocus, txtURL.GotFocus, txtUserName.GotFocus, txtPassword.GotFocus, txtRemarks.GotFocus
        Try
            Dim wkTextBox As System.Windows.Forms.TextBox
            ' Casts ActiveControl, not sender; if the active control is not a TextBox the cast
            ' throws and the Catch leaves the caret where it was.
            wkTextBox = ActiveControl
            'カーソルを末尾に
            wkTextBox.SelectionStart = wkTextBox.Text.Length
        Catch ex As Exception

        End Try

    End Sub

#End Region


#Region "内部関数"
    '入力フォームのチェック
    Private Function ChkForm() As eRetCode
        ' Checks run in a fixed order and stop at the first problem: empty key name, URL, user
        ' name or password, then a single quote in URL, user name or password. Key name and
        ' remarks are not checked for quotes. Focus goes to the offending box.
        ChkForm = eRetCode.ok
        Dim strErrMsg As String = ""
        Dim bolErrMsgOutputOK As Boolean = False

        Try
            'コード名区分
            If txtKeyName.Text.Trim.Length = 0 Then
                strErrMsg = "登録名が未設定です."
                txtKeyName.Focus()
            ElseIf txtURL.Text.Trim.Length = 0 Then
                strErrMsg = "URLが未設定です."
                strErrMsg = strErrMsg & ControlChars.CrLf & "またはアプリ名を入力してください."
                txtURL.Focus()
            ElseIf txtUserName.Text.Trim.Length = 0 Then
                strErrMsg = "ユーザー名が未設定です."
                txtUserName.Focus()
            ElseIf txtPassword.Text.Trim.Length = 0 Then
                strErrMsg = "パスワードが未設定です."
                txtPassword.Focus()
            ElseIf txtURL.Text.Trim.IndexOf("'") > -1 Then
                strErrMsg = "URLに、'(シングルコーテーション)が含まれています."
                txtURL.Focus()
            ElseIf txtUserName.Text.Trim.IndexOf("'") > -1 Then
                strErrMsg = "ユーザー名に、'(シングルコーテーション)が含まれています."
                txtUserName.Focus()
            ElseIf txtPassword.Text.Trim.IndexOf("'") > -1 Then
                strErrMsg = "パスワードに、'(シングルコーテーション)が含まれています."
                txtPassword.Focus()
            End If


        Catch ex As Exception
            strErrMsg = "ChkForm.でエラーがありました."
            strErrMsg = strErrMsg & ControlChars.CrLf & " " & ex.Message
            MessageBox.Show(Me, strErrMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Error)
            bolErrMsgOutputOK = True
        End Try

        ' An empty message leaves the result ok. If the Catch already showed an error, the result
        ' is only set to failed so the user does not see a second dialog; otherwise the validation
        ' message is shown and the result is failed.
        If strErrMsg.Length = 0 Then
        ElseIf bolErrMsgOutputOK Then
            ChkForm = eRetCode.failed
        Else
            MessageBox.Show(Me, strErrMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ChkForm = eRetCode.failed
        End If

    End Function
    ''' <summary>
    ''' Does not change the mode checkboxes; callers set chkNew themselves. Emptying txtKeyNo means
    ''' no record key is held until a list row is selected again.
    ''' </summary>
    Private Sub ClearText()
        '入力項目クリア
        txtKeyNo.Text = ""
        txtKeyName.Text = ""
        txtURL.Text = ""
        txtUserName.Text = ""
        txtPassword.Text = ""
        txtRemarks.Text = ""
        txtPassword.PasswordChar = "*"c
        chkMonthAdd.Checked = False
        chkMonthPrev.Checked = False
        '先頭にカーソル移動
        txtKeyName.Focus()

    End Sub
    'モード設定
    Private Sub ControlEnabled(bolNew As Boolean)
        ' Setting chkUpdate here raises chkUpdate_CheckedChanged, which writes back to chkNew. It
        ' settles at once because both boxes already hold the values it would assign.
        If bolNew Then
            chkNew.BackColor = Color.LightGreen
            chkUpdate.BackColor = panMode.BackColor
            chkUpdate.Checked = False
        Else
            chkNew.BackColor = panMode.BackColor
            chkUpdate.Checked = True
            chkUpdate.BackColor = Color.LightGreen
        End If

    End Sub
    'コントロールの設定をファイルへ保存
    'ファイルから設定読込
    Private Sub GetSaveFromControlSetting(ByVal eGetOrSave As eGetSave)

        Dim strPathApp As String = pGetPathSettingApp()
        Dim strFileName As String
        Dim strData As String
        'file項目
        Dim lngIdx As Integer = 0
        Dim strItem As String
        Dim strVal As String = ""
        Dim dblVal As Double = 0
        Dim bolVal As Boolean = False

        ' The settings file is named after the running executable plus "_SQLServer.ini" in the
        ' application settings path, and is read and written as Shift-JIS.
        strFileName = pAdd_PathFile(strPathApp, pGetApp2RouteExecuteName() & "_" & "SQLServer.ini")
        ' On read, top-most defaults to True before the file check, so a missing file still leaves
        ' the window on top.
        If eGetOrSave = eGetSave.eGet Then
            'データ取得
            chkTopMost.Checked = True
            'ファイルがある時
            If System.IO.File.Exists(strFileName) = True Then

            Else
                Exit Sub
            End If

            'ファイルから読込
            Dim r As New System.IO.StreamReader(strFileName, System.Text.Encoding.GetEncoding("Shift-JIS"))
            Try
                Do
                    strData = r.ReadLine()

                    ' VB treats Nothing as equal to "", so the final ReadLine at end of file takes
                    ' this empty branch before Loop Until ends the loop.
                    If strData = "" Then
                    Else
                        ' Lines have the form NAME:value. The item keeps its colon (Mid up to
                        ' lngIdx), hence the "TOP_MOST:" case. The header line "# File Make
                        ' Date:…" also splits on its colon but matches no case, and only "TRUE" in
                        ' any letter case gives True.
                        lngIdx = InStr(strData, ":", CompareMethod.Binary)
                        If lngIdx > 0 Then
                            strItem = Mid(strData, 1, lngIdx)
                            strVal = Mid(strData, lngIdx + 1)
                            If UCase(strVal) = "TRUE" Then
                                bolVal = True
                            Else
                                bolVal = False
                            End If
                            dblVal = pIn2Number(strVal)

                            Select Case strItem

                                Case "TOP_MOST:"
                                    chkTopMost.Checked = bolVal
                            End Select

                        End If
                    End If
                Loop Until strData Is Nothing
                r.Close()
            Catch ex As Exception
            End Try

        Else
            'データセット

            'ファイルがある時は削除
            If System.IO.File.Exists(strFileName) = True Then
                ' A failed delete is ignored here, but the check below skips writing rather than
                ' appending to a stale file.
                Try
                    System.IO.File.Delete(strFileName)
                Catch ex As Exception
                End Try
                'ファイルがある時はエラー
                If System.IO.File.Exists(strFileName) = True Then
                    Exit Sub
                End If
            End If

            ' False opens the file for overwrite; the header lines are informational and skipped
            ' by the reader.
            Dim s As New System.IO.StreamWriter(strFileName, False, System.Text.Encoding.GetEncoding("Shift-JIS"))
            Try
                s.WriteLine("------------------------------------------------------")
                s.WriteLine("# File Make Date:" & Now.ToString(pFORMAT_DATE_YMDTIME))
                s.WriteLine("------------------------------------------------------")

                s.WriteLine("TOP_MOST:" & chkTopMost.Checked.ToString)

                s.Close()
            Catch ex As Exception
            End Try

        End If

    End Sub

    'データーベース処理
    Private Function MDBGetM_PASSWORD() As eRetCode
        ' Returns failed if connecting fails or any read step throws; ok only after the reader is
        ' closed. A connection failure exits before the list is cleared, so the old rows stay
        ' visible.
        MDBGetM_PASSWORD = eRetCode.failed
        Dim strErrMsg As String
        Dim strSQL As String = ""
        Dim exe As New OleDb.OleDbCommand
        Dim rs As OleDb.OleDbDataReader = Nothing
        Dim strData As String = ""

        '接続
        If pbolOLEDBConnect = False Then
            Application.DoEvents()
            'pMDBサイクル
            pRetVal = pOLEDBConnectDB(pinfYp.strFileDbFull, basYellowPage.pMDBConn, "", "", False, "")
            If pRetVal = eRetCode.failed Then
                Exit Function
            End If
        End If
        lstPass.Items.Clear()
        ' Sorted must stay False so the list keeps the query's KEY_NAME, USER_NAME order instead
        ' of sorting whole padded lines.
        lstPass.Sorted = False
        Try
            exe.Connection = basYellowPage.pMDBConn

            strSQL = "SELECT "
            strSQL = strSQL & " * "
            strSQL = strSQL & " FROM M_PASSWORD "
            ' Only rows whose 無効FLG is 0 are listed; new rows are written with 0 in
            ' MDBWriteM_PASSWORD.
            strSQL = strSQL & " WHERE 無効FLG = 0"
            strSQL = strSQL & " ORDER BY " _
                     & " KEY_NAME" _
                     & ",USER_NAME"

            exe.CommandText = strSQL
            rs = exe.ExecuteReader
            If rs.HasRows = False Then
            Else
                Do While rs.Read
                    'キー名
                    strData = pAddRightSpace(pIn2String(rs("KEY_NAME"), False, "", False), 20)
                    'User名
                    strData = strData & ControlChars.Tab & pAddRightSpace(pIn2String(rs("USER_NAME"), False, "", False), 20)
                    'ＵＲＬ
                    strData = strData & ControlChars.Tab & pAddRightSpace(pIn2String(rs("URL"), False, "", False), 100)
                    'パスワード
                    strData = strData & ControlChars.Tab & pBase64Decord(rs("PASS_WORD"), "UTF-8")
                    'MONTH_ADD_FLG
                    strData = strData & ControlChars.Tab & pIn2Number(rs("MONTH_ADD_FLG")).ToString
                    '備考
                    strData = strData & ControlChars.Tab & pIn2String(rs("REMARKS"), False, "", False)
                    'キー№(使用時)
                    strData = strData & ControlChars.Tab & pIn2Number(rs("KEYNO")).ToString("0000")

                    ' KEYNO is formatted "0000", so key 7 appears as "0007"; pIn2Number turns it
                    ' back into 7 for the UPDATE's WHERE clause.
                    lstPass.Items.Add(strData)

                Loop

            End If

            rs.Close()
            MDBGetM_PASSWORD = eRetCode.ok

        Catch ex As Exception
            strErrMsg = "MDBGetM_PASSWORD.の処理でエラーが発生しました."
            strErrMsg = strErrMsg & ControlChars.CrLf & " " & ex.Message
            strErrMsg = strErrMsg & ControlChars.CrLf & "のエラーが発生しました."
            MessageBox.Show(Me, strErrMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            exe = Nothing
        End Try

        '切断
        If pinfYp.bolAlwaysConnect = False Then
            ' The connection is closed after every load unless the always-connect setting is on;
            ' MDBWriteM_PASSWORD follows the same pattern.
            pOLEDBDisConnectDB(basYellowPage.pMDBConn)
        End If


    End Function
    'M_PASSWORD書込
    Private Function MDBWriteM_PASSWORD() As eRetCode
        ' Inserts a new row when chkNew is checked, otherwise updates the row whose KEYNO matches
        ' txtKeyNo. The password is stored through pBase64Encord with UTF-8, matching the decode
        ' on read.
        MDBWriteM_PASSWORD = eRetCode.failed
        Dim strErrMsg As String = ""
        Dim strSQL As String = ""
        Dim exe As New OleDb.OleDbCommand
        Dim lngCnt As Integer = 0
        Dim lngKeyNo As Long = pIn2Number(txtKeyNo.Text.Trim)
        Dim strKeyName As String = txtKeyName.Text.Trim
        Dim strURL As String = txtURL.Text.Trim
        Dim strUserName As String = txtUserName.Text.Trim
        Dim strPassWord As String = pBase64Encord(txtPassword.Text.Trim, "UTF-8")
        Dim strRemarks As String = txtRemarks.Text.Trim
        Dim lngMonthAddFlg As Integer = 0
        Dim datNow As DateTime = Now
        Dim strPCName As String = pGetComputerName()

        '接続
        If pbolOLEDBConnect = False Then
            Application.DoEvents()
            'pMDBサイクル
            pRetVal = pOLEDBConnectDB(pinfYp.strFileDbFull, basYellowPage.pMDBConn, "", "", False, "")
            If pRetVal = eRetCode.failed Then
                Exit Function
            End If
        End If

        ' ChkForm already rejects an empty URL, so in practice only an empty remarks field is
        ' stored as "-".
        If strURL.Length = 0 Then
            strURL = "-"
        End If
        If strRemarks.Length = 0 Then
            strRemarks = "-"
        End If

        Try
            exe.Connection = basYellowPage.pMDBConn

            If chkMonthAdd.Checked = True Then
                lngMonthAddFlg = 1
            Else
                lngMonthAddFlg = 0
            End If

            ' The month flag, 無効FLG = 0, the timestamps in pFORMAT_DATE_YMDTIME and the computer
            ' name are written into the SQL text; only the five user-typed values use ? markers.
            If chkNew.Checked = True Then
                strSQL = " InSert Into M_PASSWORD ( "
                strSQL = strSQL & " KEY_NAME"
                strSQL = strSQL & " ,URL"
                strSQL = strSQL & " ,USER_NAME"
                strSQL = strSQL & " ,[PASS_WORD]"
                strSQL = strSQL & " ,MONTH_ADD_FLG"
                strSQL = strSQL & " ,無効FLG"
                strSQL = strSQL & " ,作成日"
                strSQL = strSQL & " ,更新日"
                strSQL = strSQL & " ,作成端末"
                strSQL = strSQL & " ,更新端末"
                strSQL = strSQL & " ,REMARKS"
                strSQL = strSQL & " ) Values ("
                strSQL = strSQL & "  ?"
                strSQL = strSQL & " ,?"
                strSQL = strSQL & " ,?"
                strSQL = strSQL & " ,?"
                strSQL = strSQL & " , " & lngMonthAddFlg.ToString
                strSQL = strSQL & " , 0"
                strSQL = strSQL & " ,'" & datNow.ToString(pFORMAT_DATE_YMDTIME) & "'"
                strSQL = strSQL & " ,'" & datNow.ToString(pFORMAT_DATE_YMDTIME) & "'"
                strSQL = strSQL & " ,'" & strPCName & "'"
                strSQL = strSQL & " ,'" & strPCName & "'"
                strSQL = strSQL & " ,?"
                strSQL = strSQL & " ) "
            Else
                strSQL = "UPDATE M_PASSWORD "
                strSQL = strSQL & " SET "
                strSQL = strSQL & " KEY_NAME      = ?"
                strSQL = strSQL & ",URL           = ? "
                strSQL = strSQL & ",USER_NAME     = ? "
                strSQL = strSQL & ",PASS_WORD     = ? "
                strSQL = strSQL & ",MONTH_ADD_FLG =  " & lngMonthAddFlg.ToString
                strSQL = strSQL & ",REMARKS       = ? "
                strSQL = strSQL & ",更新日   = '" & datNow.ToString(pFORMAT_DATE_YMDTIME) & "' "
                strSQL = strSQL & ",更新端末 = '" & strPCName & "' "

                ' lngKeyNo comes from txtKeyNo; an empty box gives whatever pIn2Number returns for
                ' "".
                strSQL = strSQL & " WHERE KEYNO = " & lngKeyNo.ToString

            End If

            exe.CommandText = strSQL
            '入力値はパラメータで渡す（?の順）
            exe.Parameters.AddWithValue("?", strKeyName)
            exe.Parameters.AddWithValue("?", strURL)
            exe.Parameters.AddWithValue("?", strUserName)
            exe.Parameters.AddWithValue("?", strPassWord)
            exe.Parameters.AddWithValue("?", strRemarks)
            ' The affected-row count is not checked, so an UPDATE that matches no KEYNO still
            ' returns ok.
            lngCnt = exe.ExecuteNonQuery

            'この処理での最後の処理
            MDBWriteM_PASSWORD = eRetCode.ok

        Catch ex As Exception
            strErrMsg = "MDBWriteM_PASSWORD.の処理でエラーが発生しました."
            strErrMsg = strErrMsg & ControlChars.CrLf & " " & ex.Message
            strErrMsg = strErrMsg & ControlChars.CrLf & "のエラーが発生しました."
            MessageBox.Show(Me, strErrMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            exe = Nothing
        End Try

        '切断
        If pinfYp.bolAlwaysConnect = False Then
            ' Closed the same way as in MDBGetM_PASSWORD; cmdUpdate_Click reconnects through that
            ' method when it reloads the list straight after the save.
            pOLEDBDisConnectDB(basYellowPage.pMDBConn)
        End If

    End Function

#End Region


End Class
