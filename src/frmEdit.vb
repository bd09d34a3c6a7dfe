''' <summary>
''' Edits one address-book entry in M_USER of the shared Access database; before showing the form
''' the caller sets pClearForm for a new entry, or pCurrNo to the AUTO_NO of an existing row. Load
''' fills the company list and clears the inputs, and for an update it reads the row and the
''' company's mail address into the controls. The update button runs SaveData, which validates the
''' input, builds a pinfRec from the controls, asks about a duplicate name on new entries, then
''' writes M_USER and refreshes the company and group data. Both database methods open the shared
''' pMDBConn when needed and close it afterwards unless pinfYp.bolAlwaysConnect is set. A successful
''' save sets pbolRedraw and closes the form.
''' </summary>
Public Class frmEdit

    ''' <summary>
    ''' True:新規登録(空のフォーム) False:pCurrNoのM_USERを更新
    ''' </summary>
    Public pClearForm As Boolean = False
    ''' <summary>
    ''' 更新するM_USERのAUTO_NO(文字列)
    ''' </summary>
    Public pCurrNo As String = ""

    'イベント停止フラグ(登録処理中)
    Private mbolEvents As Boolean = False

    Private Sub frmEdit_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        '会社一覧
        pRetVal = pOLEDBGetMCompany2ListBox(lstCompany)

        'フォーム内をクリア
        Call ClearText()

        ' ClearText has already run, after the company list is filled and before MDBGetM_USER, so
        ' the loaded values are not wiped.
        If pClearForm = True Then
            Me.Text = "住所録登録(新規)"
        Else
            Me.Text = "住所録登録(更新)"
            'データベース読込
            pRetVal = MDBGetM_USER()
        End If

    End Sub

#Region "キーイベント/クリックイベント"
    Private Sub CmdClose_Click(sender As Object, e As EventArgs) Handles CmdClose.Click
        Me.Close()
    End Sub

    Private Sub CmdUpdate_Click(sender As Object, e As EventArgs) Handles CmdUpdate.Click
        '処理中は受け付けない
        If mbolEvents Then
            Exit Sub
        End If
        mbolEvents = True

        pRetVal = SaveData()

        ' Cleared before the result is checked, so a failed save leaves the form open and ready
        ' for another attempt.
        mbolEvents = False
        If pRetVal = eRetCode.ok Then
            '一覧とグループを読み直させる
            pbolRedraw = True
            Me.Close()
        End If

    End Sub

    Private Sub lstCompany_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstCompany.SelectedIndexChanged
        Dim strAry() As String

        If lstCompany.SelectedIndex = -1 Then
            Exit Sub
        End If

        '会社名略名 + 空白 + <TAB> + 会社名 (Trimはタブも消すので分割後に行う)
        strAry = Split(lstCompany.SelectedItem.ToString, vbTab)
        ' With no tab in the item, the whole text becomes the short name and TxtCompName keeps its
        ' previous value.
        TxtCompNameRyaku.Text = strAry(0).Trim
        If UBound(strAry) > 0 Then
            TxtCompName.Text = strAry(1).Trim
        End If

    End Sub
#End Region

#Region "内部関数"
    '入力フォームのチェック
    Private Function ChkForm() As eRetCode
        ' The checks stop at the first problem, so only one message is shown and focus moves to
        ' that field.
        ChkForm = eRetCode.ok
        Dim strErrMsg As String = ""

        'pConvKana2Hiraganaは空文字でエラーになるため、かなは必須
        If TxtSei.Text.Trim.Length = 0 Then
            strErrMsg = "氏が未設定です."
            TxtSei.Focus()
        ElseIf TxtKanaSei.Text.Trim.Length = 0 Then
            strErrMsg = "かな検索氏が未設定です."
            TxtKanaSei.Focus()
        ElseIf TxtCompName.Text.Trim.Length > 0 And TxtKanaCompName.Text.Trim.Length = 0 Then
            strErrMsg = "かな検索会社名が未設定です."
            TxtKanaCompName.Focus()
        End If

        If strErrMsg.Length > 0 Then
            MessageBox.Show(Me, strErrMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ChkForm = eRetCode.failed
        End If

    End Function

    Private Sub ClearText()
        '入力項目クリア
        TxtSei.Text = ""
        TxtMei.Text = ""
        TxtKanaSei.Text = ""
        TxtCompName.Text = ""
        TxtCompNameRyaku.Text = ""
        TxtKanaCompName.Text = ""
        TxtSection1.Text = ""
        TxtSection2.Text = ""
        TxtPost.Text = ""
        TxtTel.Text = ""
        TxtMobileTel.Text = ""
        TxtFax.Text = ""
        TxtMailPC.Text = ""
        TxtMailMobile.Text = ""
        TxtCompURL.Text = ""
        TxtZipCode.Text = ""
        TxtAddress1.Text = ""
        TxtAddress2.Text = ""
        TxtBuilding.Text = ""
        TxtCompMailAddr.Text = ""
        ' Each group combo is cleared through both SelectedIndex and Text, since a group name can
        ' be typed in as text.
        CmbGroupA.SelectedIndex = -1
        CmbGroupA.Text = ""
        CmbGroupB.SelectedIndex = -1
        CmbGroupB.Text = ""
        CmbGroupC.SelectedIndex = -1
        CmbGroupC.Text = ""
        ChkHide.Checked = False
        ChkInHouse.Checked = False

    End Sub

    'フォームの内容をpinfRecへ
    Private Function GetFormRec() As pinfRec
        ' Every text field is trimmed, and the kana search keys are derived here so they always
        ' match the kana being saved.
        Dim infRec As New pinfRec

        infRec.str氏 = TxtSei.Text.Trim
        infRec.str名 = TxtMei.Text.Trim
        infRec.strかな検索氏 = TxtKanaSei.Text.Trim
        ' Called without a check because ChkForm has already rejected an empty surname kana.
        infRec.strかな検索キー = pConvKana2Hiragana(infRec.strかな検索氏)
        infRec.str会社名 = TxtCompName.Text.Trim
        infRec.str会社名略 = TxtCompNameRyaku.Text.Trim
        infRec.strかな検索会社名 = TxtKanaCompName.Text.Trim
        ' An empty company kana gets an empty key without calling the converter, which is why the
        ' kana is only required when a company name exists.
        If infRec.strかな検索会社名.Length = 0 Then
            infRec.strかな検索会社キー = ""
        Else
            infRec.strかな検索会社キー = pConvKana2Hiragana(infRec.strかな検索会社名)
        End If
        infRec.str部署名1 = TxtSection1.Text.Trim
        infRec.str部署名2 = TxtSection2.Text.Trim
        infRec.str役職名 = TxtPost.Text.Trim
        infRec.str電話番号 = TxtTel.Text.Trim
        infRec.str携帯電話番号 = TxtMobileTel.Text.Trim
        infRec.strFAX番号 = TxtFax.Text.Trim
        infRec.strメールアドレスPC = TxtMailPC.Text.Trim
        infRec.strメールアドレス携帯 = TxtMailMobile.Text.Trim
        infRec.str会社URL = TxtCompURL.Text.Trim
        infRec.str郵便番号 = TxtZipCode.Text.Trim
        infRec.str住所1 = TxtAddress1.Text.Trim
        infRec.str住所2 = TxtAddress2.Text.Trim
        infRec.strビル名 = TxtBuilding.Text.Trim
        infRec.strGroupA = CmbGroupA.Text.Trim
        infRec.strGroupB = CmbGroupB.Text.Trim
        infRec.strGroupC = CmbGroupC.Text.Trim
        '表示フラグ 9:非表示 0:表示
        If ChkHide.Checked = True Then
            ' MDBGetM_USER treats only 9 as hidden when reading the flag back.
            infRec.int表示 = 9
        Else
            infRec.int表示 = 0
        End If
        infRec.bol社内 = ChkInHouse.Checked
        infRec.strCompMailAddr = TxtCompMailAddr.Text.Trim
        '作成端末/更新端末
        infRec.strCompName = pGetComputerName()

        Return infRec
    End Function

    '登録処理
    Private Function SaveData() As eRetCode
        Dim infRec As pinfRec
        Dim strMsg As String = ""
        Dim objCmb As ComboBox

        ' Starts as failed, so every early exit (validation, a declined duplicate, a write error)
        ' reports failed and keeps the form open.
        SaveData = eRetCode.failed

        'データ確認
        If ChkForm() = eRetCode.failed Then
            Exit Function
        End If

        infRec = GetFormRec()

        '同姓同名チェック(新規のみ)
        If pClearForm = True Then
            ' ok from pOLEDBChkName means the name already exists; answering No abandons the save
            ' before anything is written.
            If pOLEDBChkName(infRec.str氏, infRec.str名) = eRetCode.ok Then
                strMsg = "同姓同名が登録されています." & vbCrLf & "登録しますか?"
                If MessageBox.Show(Me, strMsg, "確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.No Then
                    Exit Function
                End If
            End If
        End If

        'M_USER
        If MDBWriteM_USER(infRec) = eRetCode.failed Then
            Exit Function
        End If

        'M_COMPANY
        If infRec.str会社名.Length > 0 Then
            ' Company and group updates run only after M_USER is written; their results go to
            ' pRetVal and do not change what SaveData returns.
            pRetVal = pOLEDBAddCompanyInfo(infRec)
        End If

        'M_GROUP (pinfGroupListを読み直してから使用中のグループに合わせる、画面のコンボは消さない)
        objCmb = New ComboBox
        pRetVal = pOLEDBGetGroupList2ComboBox(objCmb, False, False)
        pRetVal = pOLEDBInSertGroupList()
        ' The temporary combo is never shown and is disposed once the group list has been rebuilt.
        objCmb.Dispose()

        SaveData = eRetCode.ok
    End Function

    'M_USER読込 (pCurrNo)
    Private Function MDBGetM_USER() As eRetCode
        Dim strSQL As String = ""
        Dim objCom As New OleDb.OleDbCommand
        Dim objRecordSet As OleDb.OleDbDataReader = Nothing
        Dim strMsg As String = ""

        MDBGetM_USER = eRetCode.failed

        If pbolOLEDBConnect = False Then
            ' DoEvents lets pending UI messages such as repaints run before the shared connection
            ' is opened on demand.
            System.Windows.Forms.Application.DoEvents()
            pRetVal = pOLEDBConnectDB(pinfYp.strFileDbFull, pMDBConn, "", "", False, "")
            If pRetVal = eRetCode.failed Then Return eRetCode.failed
        End If

        Try
            objCom.Connection = pMDBConn
            strSQL = "Select "
            strSQL = strSQL & " * "
            strSQL = strSQL & " From M_USER "
            strSQL = strSQL & " Where AUTO_NO = ? "
            objCom.CommandText = strSQL
            ' Jet binds ? placeholders by position, so the name is only a label; a non-numeric
            ' pCurrNo makes CLng throw, and the Catch reports it.
            objCom.Parameters.AddWithValue("@AUTO_NO", CLng(pCurrNo))
            objRecordSet = objCom.ExecuteReader
            ' A missing row leaves the cleared form as it is and still returns ok.
            If objRecordSet.HasRows = False Then
                '無
            Else
                objRecordSet.Read()
                ' ToString turns DBNull into "", which pIn2String then trims.
                TxtSei.Text = pIn2String(objRecordSet.Item("氏").ToString, False, "", False)
                TxtMei.Text = pIn2String(objRecordSet.Item("名").ToString, False, "", False)
                TxtKanaSei.Text = pIn2String(objRecordSet.Item("かな検索氏").ToString, False, "", False)
                TxtCompName.Text = pIn2String(objRecordSet.Item("会社名").ToString, False, "", False)
                TxtCompNameRyaku.Text = pIn2String(objRecordSet.Item("会社名略名").ToString, False, "", False)
                TxtKanaCompName.Text = pIn2String(objRecordSet.Item("かな検索会社名").ToString, False, "", False)
                TxtSection1.Text = pIn2String(objRecordSet.Item("部署名1").ToString, False, "", False)
                TxtSection2.Text = pIn2String(objRecordSet.Item("部署名2").ToString, False, "", False)
                TxtPost.Text = pIn2String(objRecordSet.Item("役職名").ToString, False, "", False)
                TxtTel.Text = pIn2String(objRecordSet.Item("電話番号").ToString, False, "", False)
                TxtMobileTel.Text = pIn2String(objRecordSet.Item("携帯電話番号").ToString, False, "", False)
                TxtFax.Text = pIn2String(objRecordSet.Item("FAX番号").ToString, False, "", False)
                TxtMailPC.Text = pIn2String(objRecordSet.Item("メールアドレスPC").ToString, False, "", False)
                TxtMailMobile.Text = pIn2String(objRecordSet.Item("メールアドレス携帯").ToString, False, "", False)
                TxtCompURL.Text = pIn2String(objRecordSet.Item("会社URL").ToString, False, "", False)
                TxtZipCode.Text = pIn2String(objRecordSet.Item("郵便番号").ToString, False, "", False)
                TxtAddress1.Text = pIn2String(objRecordSet.Item("住所1").ToString, False, "", False)
                TxtAddress2.Text = pIn2String(objRecordSet.Item("住所2").ToString, False, "", False)
                TxtBuilding.Text = pIn2String(objRecordSet.Item("ビル名").ToString, False, "", False)
                CmbGroupA.Text = pIn2String(objRecordSet.Item("グループA").ToString, False, "", False)
                CmbGroupB.Text = pIn2String(objRecordSet.Item("グループB").ToString, False, "", False)
                CmbGroupC.Text = pIn2String(objRecordSet.Item("グループC").ToString, False, "", False)
                '表示フラグ 9:非表示
                ChkHide.Checked = (pIn2Number(objRecordSet.Item("表示フラグ")) = 9)
                'COMP_FLG 1:社内
                ChkInHouse.Checked = (pIn2Number(objRecordSet.Item("COMP_FLG")) = 1)
            End If
            objRecordSet.Close()

            '会社メールアドレス
            If TxtCompName.Text.Length > 0 Then
                strSQL = "Select "
                strSQL = strSQL & " COMP_MAIL_ADDR "
                strSQL = strSQL & " From M_COMPANY "
                strSQL = strSQL & " Where 会社名 = ? "
                objCom.CommandText = strSQL
                ' Drops the AUTO_NO parameter so the single ? in the company query binds to the
                ' company name.
                objCom.Parameters.Clear()
                objCom.Parameters.AddWithValue("@会社名", TxtCompName.Text)
                objRecordSet = objCom.ExecuteReader
                If objRecordSet.HasRows = False Then
                    '無
                Else
                    objRecordSet.Read()
                    TxtCompMailAddr.Text = pIn2String(objRecordSet.Item("COMP_MAIL_ADDR").ToString, False, "", False)
                End If
                objRecordSet.Close()
            End If

            MDBGetM_USER = eRetCode.ok
        Catch ex As Exception
            strMsg = "MDBGetM_USER.で処理エラーがありました."
            strMsg = strMsg & vbCrLf & " " & ex.Message
            strMsg = strMsg & vbCrLf & "のエラーがありました."
            MessageBox.Show(Me, strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            '開いたままの読込は閉じる(共有の接続で次のコマンドが使えなくなるため)
            If objRecordSet IsNot Nothing Then objRecordSet.Close()
            objRecordSet = Nothing
        End Try

        ' Runs after both success and error, closing the shared connection unless it is configured
        ' to stay open across calls.
        If pinfYp.bolAlwaysConnect = False Then
            Call pOLEDBDisConnectDB(pMDBConn)
        End If
    End Function

    'M_USER書込 (新規:InSert 更新:UpDate)
    Private Function MDBWriteM_USER(ByVal infRec As pinfRec) As eRetCode
        Dim strSQL As String = ""
        Dim objCom As New OleDb.OleDbCommand
        Dim strMsg As String = ""
        ' One timestamp serves 更新日 and, on insert, 作成日, so a new row has equal create and update
        ' times.
        Dim strNow As String = Now.ToString(pFORMAT_DATE_YMDTIME)
        Dim strCol() As String
        Dim objVal() As Object
        Dim i As Integer = 0

        MDBWriteM_USER = eRetCode.failed

        '列と値(同じ順). 空のグループはNULL (pOLEDBInSertGroupListが is not null で集めるため)
        strCol = New String() {"氏", "名", "かな検索氏", "かな検索キー",
            "会社名", "会社名略名", "かな検索会社名", "かな検索会社キー",
            "部署名1", "部署名2", "役職名", "電話番号", "携帯電話番号", "FAX番号",
            "メールアドレスPC", "メールアドレス携帯", "会社URL", "郵便番号", "住所1", "住所2", "ビル名",
            "グループA", "グループB", "グループC", "表示フラグ", "COMP_FLG", "更新日", "更新端末"}
        ' E.g. index 24 pairs 表示フラグ with int表示, and index 25 pairs COMP_FLG with 1 for in-house or
        ' 0 otherwise.
        objVal = New Object() {infRec.str氏, infRec.str名, infRec.strかな検索氏, infRec.strかな検索キー,
            infRec.str会社名, infRec.str会社名略, infRec.strかな検索会社名, infRec.strかな検索会社キー,
            infRec.str部署名1, infRec.str部署名2, infRec.str役職名, infRec.str電話番号, infRec.str携帯電話番号, infRec.strFAX番号,
            infRec.strメールアドレスPC, infRec.strメールアドレス携帯, infRec.str会社URL, infRec.str郵便番号, infRec.str住所1, infRec.str住所2, infRec.strビル名,
            Group2DB(infRec.strGroupA), Group2DB(infRec.strGroupB), Group2DB(infRec.strGroupC),
            infRec.int表示, If(infRec.bol社内, 1, 0), strNow, infRec.strCompName}

        If pbolOLEDBConnect = False Then
            System.Windows.Forms.Application.DoEvents()
            pRetVal = pOLEDBConnectDB(pinfYp.strFileDbFull, pMDBConn, "", "", False, "")
            If pRetVal = eRetCode.failed Then Return eRetCode.failed
        End If

        Try
            objCom.Connection = pMDBConn
            ' ? はパラメータの追加順で結び付くため、列の順に追加する
            If pClearForm = True Then
                ' The insert names the 28 shared columns plus 作成日 and 作成端末, 30 placeholders in
                ' all; the two extras come last in both the column list and the parameters.
                strSQL = " InSert Into M_USER ( "
                For i = 0 To UBound(strCol)
                    ' Brackets make each name, Japanese or with digits, read as one identifier.
                    strSQL = strSQL & "[" & strCol(i) & "], "
                Next
                strSQL = strSQL & "[作成日], [作成端末] ) Values ( "
                For i = 0 To UBound(strCol)
                    strSQL = strSQL & "?, "
                    objCom.Parameters.AddWithValue("@" & strCol(i), objVal(i))
                Next
                strSQL = strSQL & "?, ? ) "
                objCom.Parameters.AddWithValue("@作成日", strNow)
                objCom.Parameters.AddWithValue("@作成端末", infRec.strCompName)
            Else
                ' The update sets the same 28 columns, leaves 作成日 and 作成端末 untouched, and binds
                ' AUTO_NO last to match the final ? in the Where clause.
                strSQL = " UpDate M_USER Set "
                For i = 0 To UBound(strCol)
                    If i > 0 Then strSQL = strSQL & ", "
                    strSQL = strSQL & "[" & strCol(i) & "] = ?"
                    objCom.Parameters.AddWithValue("@" & strCol(i), objVal(i))
                Next
                strSQL = strSQL & " Where AUTO_NO = ? "
                objCom.Parameters.AddWithValue("@AUTO_NO", CLng(pCurrNo))
            End If
            objCom.CommandText = strSQL
            ' An update whose Where clause matches no row changes nothing and still reports ok.
            objCom.ExecuteNonQuery()

            MDBWriteM_USER = eRetCode.ok
        Catch ex As Exception
            strMsg = "MDBWriteM_USER.で処理エラーがありました."
            strMsg = strMsg & vbCrLf & " " & ex.Message
            strMsg = strMsg & vbCrLf & "のエラーがありました."
            MessageBox.Show(Me, strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            objCom = Nothing
        End Try

        If pinfYp.bolAlwaysConnect = False Then
            Call pOLEDBDisConnectDB(pMDBConn)
        End If
    End Function

    '空のグループ名はNULL
    Private Function Group2DB(ByVal strGroup As String) As Object
        ' An empty name becomes DBNull so unused group slots are stored as NULL; GetFormRec has
        ' trimmed already, so whitespace-only input becomes NULL too.
        If strGroup.Length = 0 Then
            Return DBNull.Value
        End If
        Return strGroup
    End Function
#End Region

End Class
