' Holds the shared state and the database, clipboard and Excel routines for an address book kept
' in an Access file reached through OLE DB. Settings are read from or written to a key:value text
' file into a pinfYpForm, and the load path also sets pinfYp.strFileDbFull, which every connect
' call below passes to pOLEDBConnectDB. Each database routine opens the shared pMDBConn only when
' pbolOLEDBConnect is False, and before a normal return it closes the connection unless
' pinfYp.bolAlwaysConnect is set. pOLEDBGetGroupList2ComboBox fills pinfGroupList, and
' pOLEDBInSertGroupList then compares that list against the groups used in M_USER, so the loader
' has to run before the sync. Other routines insert or update companies, build mail and address
' text on the clipboard, and export selected users to a workbook on the desktop.
Imports System.IO

Module basYellowPage
    ''' <summary>
    ''' Database file name that the settings loader joins onto the configured DataBasePath folder to
    ''' form pinfYp.strFileDbFull.
    ''' </summary>
    Public Const pFILE_MDB As String = "braneRix.mdb"

    ''' <summary>
    ''' Name of the subfolder under the application path that pGetPathSettingApp returns and creates
    ''' on demand.
    ''' </summary>
    Private Const mFILE_PATH_SETTING As String = "Setting"
    ''' <summary>
    ''' 設定ファイル保存先
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function pGetPathSettingApp() As String
        ' The path is assigned to the function name first, so the folder check and creation below
        ' act on the same string that is returned. A folder is created only when pChk_Folder
        ' reports failed.
        pGetPathSettingApp = pAdd_PathFile(pGetAppPath(), mFILE_PATH_SETTING)
        If pChk_Folder(pGetPathSettingApp) = eRetCode.failed Then
            pCreateFolder(pGetPathSettingApp)
        End If
    End Function

    ''' <summary>
    ''' 住所帳設定項目保存
    ''' </summary>
    ''' <param name="eGetSave"></param>
    ''' <param name="rinfYp"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function pGetSaveAddressBookSetting(ByVal eGetSave As basComm.eGetSave, ByRef rinfYp As pinfYpForm) As basComm.eRetCode
        Dim strPathUsr As String = pGetPath2AppDataRoamingGalratecAppExeRoute()
        Dim strFileName As String = "aldafenYellowPage.ini" '辞書ファイル名

        Dim intCnt As Integer = 0
        Dim strIn As String = ""
        Dim strVal As String = ""
        Dim strItem As String = ""
        Dim dblVal As Double = 0.0#
        Dim bolOK As Boolean = False

        ' The result stays failed unless the whole file is read or written without an exception. A
        ' load with no settings file present leaves the defaults in rinfYp and still returns
        ' failed.
        pGetSaveAddressBookSetting = eRetCode.failed

        Call pCreatePath(strPathUsr)
        strFileName = strPathUsr & "\" & strFileName

        ' eGet loads the settings. Any other eGetSave value takes the save branch and rewrites the
        ' file from rinfYp.
        If eGetSave = basComm.eGetSave.eGet Then
            ' Defaults are assigned before the file is read, so a key that is missing from the
            ' file keeps the value set here. strGroupNameSelect is not reset, so it keeps the
            ' caller's value unless the file contains GroupNameSelect.
            rinfYp.strPathDb = ""
            rinfYp.strSeparator = ";"
            rinfYp.bolChkMailPC = True
            rinfYp.bolChkMailMobile = True
            rinfYp.bolChkCompanyName = True
            rinfYp.bolChkSelctionName1 = True
            rinfYp.bolChkSelctionName2 = True
            rinfYp.bolChkPostName = True
            rinfYp.bolChkFamilyName = True
            rinfYp.bolChkName = False
            rinfYp.bolAlwaysConnect = True
            rinfYp.intPattern = 1
            rinfYp.strGreetingComment = "お世話になっています。"
            rinfYp.strGreetingCommentCompany = "お疲れさまです。"
            rinfYp.bolPutMark = False

            ' When the file does not exist only the defaults are applied, and the global
            ' pinfYp.strFileDbFull is left as it was.
            If System.IO.File.Exists(strFileName) Then
                Dim fl As System.IO.StreamReader = New System.IO.StreamReader(strFileName)
                Try
                    ' The exit test is at the bottom, so the last pass sees the Nothing returned
                    ' at end of file. A VB string comparison treats Nothing like "", so the check
                    ' below skips that pass as it skips blank lines.
                    Do
                        strIn = fl.ReadLine

                        If strIn <> "" Then
                            ' The line is split at the first colon, and strItem keeps the colon,
                            ' which is why every Case label ends with ':'. Later colons stay in
                            ' the value: "DataBasePath:C:\data" gives strItem "DataBasePath:" and
                            ' strVal "C:\data".
                            intCnt = InStr(strIn, ":")
                            If intCnt > 0 Then
                                strItem = Mid(strIn, 1, intCnt)
                                strVal = Mid(strIn, intCnt + 1)
                                ' Every value is parsed both as a number and as a flag, and the
                                ' matched key decides which one is used. bolOK is True only for a
                                ' case-insensitive "TRUE", which matches the "True" text that
                                ' Boolean.ToString writes in the save branch.
                                dblVal = pIn2Numeric(strVal)
                                If UCase(strVal) = "TRUE" Then
                                    bolOK = True
                                Else
                                    bolOK = False
                                End If

                                ' A key that matches no Case is ignored. When a key appears more
                                ' than once, the last occurrence wins because each match
                                ' overwrites the field.
                                Select Case strItem
                                    Case "DataBasePath:"
                                        rinfYp.strPathDb = strVal
                                    Case "SEPARATOR:"
                                        rinfYp.strSeparator = strVal
                                    Case "GroupNameSelect:"
                                        rinfYp.strGroupNameSelect = strVal
                                    Case "bolChkMailPC:"
                                        rinfYp.bolChkMailPC = bolOK
                                    Case "bolChkMailMobile:"
                                        rinfYp.bolChkMailMobile = bolOK
                                    Case "bolChkCompanyName:"
                                        rinfYp.bolChkCompanyName = bolOK
                                    Case "bolChkSelctionName1:"
                                        rinfYp.bolChkSelctionName1 = bolOK
                                    Case "bolChkSelctionName2:"
                                        rinfYp.bolChkSelctionName2 = bolOK
                                    Case "bolChkPostName:"
                                        rinfYp.bolChkPostName = bolOK
                                    Case "bolChkFamilyName:"
                                        rinfYp.bolChkFamilyName = bolOK
                                    Case "bolChkName:"
                                        rinfYp.bolChkName = bolOK
                                    Case "bolConnect:"
                                        rinfYp.bolAlwaysConnect = bolOK
                                    Case "LayOutPattern:"
                                        ' LayOutPattern picks the separator layout used by the
                                        ' copy routines: 0, 2, or any other value, which acts like
                                        ' the default 1.
                                        rinfYp.intPattern = dblVal
                                    Case "GreetingComment:"
                                        rinfYp.strGreetingComment = strVal
                                    Case "GreetingComment_COMPANY:"
                                        rinfYp.strGreetingCommentCompany = strVal
                                    Case "bolMark:"
                                        rinfYp.bolPutMark = bolOK
                                End Select
                            End If
                        End If
                    Loop Until strIn Is Nothing

                    ' Reached only when the loop finishes without an exception. A read error is
                    ' swallowed, leaves the result failed, and keeps whatever fields were parsed
                    ' before the error.
                    pGetSaveAddressBookSetting = eRetCode.ok
                Catch ex As Exception

                Finally
                    ' The reader is closed on both the success path and the error path.
                    fl.Close()
                End Try

                ' This writes the global pinfYp even when rinfYp refers to another variable. An
                ' empty DataBasePath gives an empty full path, and anything else gives the folder
                ' joined with pFILE_MDB. It runs even if the read loop failed partway.
                If rinfYp.strPathDb.Length = 0 Then
                    pinfYp.strFileDbFull = ""
                Else
                    pinfYp.strFileDbFull = pAdd_PathFileNet(rinfYp.strPathDb, pFILE_MDB)
                End If
            End If
        Else
            ' The save branch deletes the file and writes every key again in the order below. A
            ' key added to pinfYpForm needs a line here and a matching Case in the load loop, or
            ' it will not round-trip.
            If System.IO.File.Exists(strFileName) Then System.IO.File.Delete(strFileName)

            Dim fl As System.IO.StreamWriter = New System.IO.StreamWriter(strFileName)

            Try
                fl.WriteLine("DataBasePath:" & rinfYp.strPathDb)
                fl.WriteLine("SEPARATOR:" & rinfYp.strSeparator)
                fl.WriteLine("GroupNameSelect:" & rinfYp.strGroupNameSelect)
                fl.WriteLine("bolChkMailPC:" & rinfYp.bolChkMailPC.ToString())
                fl.WriteLine("bolChkMailMobile:" & rinfYp.bolChkMailMobile.ToString())
                fl.WriteLine("bolChkCompanyName:" & rinfYp.bolChkCompanyName.ToString())
                fl.WriteLine("bolChkSelctionName1:" & rinfYp.bolChkSelctionName1.ToString())
                fl.WriteLine("bolChkSelctionName2:" & rinfYp.bolChkSelctionName2.ToString())
                fl.WriteLine("bolChkPostName:" & rinfYp.bolChkPostName.ToString())
                fl.WriteLine("bolChkFamilyName:" & rinfYp.bolChkFamilyName.ToString())
                fl.WriteLine("bolChkName:" & rinfYp.bolChkName.ToString())
                fl.WriteLine("bolConnect:" & rinfYp.bolAlwaysConnect.ToString())
                ' intPattern is written as plain digits, which pIn2Numeric reads back on load.
                fl.WriteLine("LayOutPattern:" & rinfYp.intPattern)
                fl.WriteLine("GreetingComment:" & rinfYp.strGreetingComment)
                fl.WriteLine("GreetingComment_COMPANY:" & rinfYp.strGreetingCommentCompany)
                fl.WriteLine("bolMark:" & rinfYp.bolPutMark.ToString())
                pGetSaveAddressBookSetting = eRetCode.ok
            Catch ex As Exception

            Finally
                fl.Close()
            End Try
        End If
    End Function

    ''' <summary>
    ''' 同姓同名髪Check
    ''' </summary>
    ''' <param name="strSei"></param>
    ''' <param name="strMai"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function pOLEDBChkName(ByVal strSei As String, ByVal strMai As String) As eRetCode
        ' Returns ok only when M_USER has at least one row whose 氏 and 名 both equal the arguments.
        ' It returns failed when there is no match, when the connect fails, or when the query
        ' throws after its message box.
        Dim strSQL As String = ""
        Dim objCom As New OleDb.OleDbCommand
        Dim objRecordSet As OleDb.OleDbDataReader = Nothing
        Dim intCnt As Integer = 0
        Dim strMsg As String = ""

        pOLEDBChkName = eRetCode.failed

        ' Connect-on-demand pattern used by every routine here. DoEvents lets the UI repaint
        ' first, and a failed open returns at once, before the Try block and before the disconnect
        ' step.
        If pbolOLEDBConnect = False Then
            System.Windows.Forms.Application.DoEvents()
            pRetVal = pOLEDBConnectDB(pinfYp.strFileDbFull, pMDBConn, "", "", False, "")
            If pRetVal = eRetCode.failed Then Return eRetCode.failed
        End If

        Try
            objCom.Connection = pMDBConn
            strSQL = "Select "
            strSQL = strSQL & " COUNT(*) as CNT "
            strSQL = strSQL & " From M_USER "
            strSQL = strSQL & " Where 氏 = ? "
            strSQL = strSQL & " And 名 = ? "
            objCom.CommandText = strSQL
            ' OLE DB binds '?' placeholders by position, so the order of AddWithValue calls has to
            ' match the order of the placeholders. The parameter names are ignored. A Nothing
            ' argument is sent as "".
            objCom.Parameters.AddWithValue("@氏", If(strSei, ""))
            objCom.Parameters.AddWithValue("@名", If(strMai, ""))
            objRecordSet = objCom.ExecuteReader
            ' COUNT(*) with no GROUP BY returns one row, so the Else branch reads CNT. The HasRows
            ' test only guards the Read call.
            If objRecordSet.HasRows = False Then
                '無
            Else
                objRecordSet.Read()
                ' intCnt keeps its initial 0 if the query throws, so an error also ends in failed.
                intCnt = pIn2Number(objRecordSet.Item("CNT").ToString)
            End If

            '後処理
            objRecordSet.Close()
        Catch ex As Exception
            strMsg = "pOLEDBChkNameで処理エラーがありました."
            strMsg = strMsg & vbCrLf & " " & Err.Description
            strMsg = strMsg & vbCrLf & "のエラーがありまたし."
            MessageBox.Show(strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            objRecordSet = Nothing
        End Try

        ' The shared connection stays open between calls only when the user setting asks for it.
        If pinfYp.bolAlwaysConnect = False Then
            Call pOLEDBDisConnectDB(pMDBConn)
        End If

        If intCnt > 0 Then pOLEDBChkName = eRetCode.ok
    End Function

    ''' <summary>
    ''' Group names as last loaded from M_GROUP. pintinfGroupListCount is the highest index in use,
    ''' and -1 means nothing is loaded. The array keeps one slot even when empty, so the count, not
    ''' the array length, tells how many entries are valid.
    ''' </summary>
    Public pinfGroupList() As pinfGroup = Nothing
    Public pintinfGroupListCount As Integer = -1

    ''' <summary>
    ''' strName is the M_GROUP name. bolFind starts False in the loader and is set True by the sync
    ''' routine when some M_USER group column still uses that name.
    ''' </summary>
    Public Structure pinfGroup
        Public strName As String
        Public bolFind As Boolean
    End Structure

    ''' <summary>
    ''' グループリストComboBoxに設定
    ''' </summary>
    ''' <param name="objCmb"></param>
    ''' <param name="bolAll"></param>
    ''' <param name="bolSelect"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function pOLEDBGetGroupList2ComboBox(ByVal objCmb As ComboBox, Optional ByVal bolAll As Boolean = False, Optional ByVal bolSelect As Boolean = False) As eRetCode
        Dim strSQL As String = ""
        Dim objCom As New OleDb.OleDbCommand
        Dim objRecordSet As OleDb.OleDbDataReader = Nothing
        Dim strMsg As String = ""
        Dim strNameBuf As String = ""

        pOLEDBGetGroupList2ComboBox = eRetCode.failed

        If pbolOLEDBConnect = False Then
            System.Windows.Forms.Application.DoEvents()
            pRetVal = pOLEDBConnectDB(pinfYp.strFileDbFull, pMDBConn, "", "", False, "")
            If pRetVal = eRetCode.failed Then Return eRetCode.failed
        End If

        ' Sorted is switched off so items keep the order they are added in: the fixed choices
        ' first, then the names in SQL order.
        objCmb.Items.Clear()
        objCmb.Sorted = False
        If bolAll = True Then
            objCmb.Items.Add(pMOJI_個人)
            objCmb.Items.Add(pMOJI_会社)
            objCmb.Items.Add(pMOJI_全て)
            objCmb.Items.Add(pMOJI_非表示)
        End If
        ' The global list is reset before the query. If the query throws, the list stays empty
        ' with count -1 even though the combo may already hold some names.
        ReDim pinfGroupList(0)
        pintinfGroupListCount = -1

        Try
            objCom.Connection = pMDBConn
            strSQL = "Select "
            strSQL = strSQL & " グループ名 "
            strSQL = strSQL & " From M_GROUP "
            strSQL = strSQL & " Order By グループ名"
            objCom.CommandText = strSQL
            objRecordSet = objCom.ExecuteReader
            If objRecordSet.HasRows = False Then
                '無
            Else

                Do While objRecordSet.Read()
                    ' Blank names are skipped in both the combo and the list, so the two stay
                    ' aligned. With bolAll True, combo index 4 holds pinfGroupList(0); with bolAll
                    ' False, the indexes are equal.
                    If pIn2String(objRecordSet.Item("グループ名").ToString, False, "", False).Length = 0 Then Continue Do
                    pintinfGroupListCount += 1
                    strNameBuf = pIn2String(objRecordSet.Item("グループ名").ToString, False, "", False)
                    objCmb.Items.Add(strNameBuf)
                    ' The array grows by one slot per name. The first name sets the count to 0,
                    ' and ReDim Preserve to 0 keeps the single existing slot.
                    ReDim Preserve pinfGroupList(pintinfGroupListCount)

                    pinfGroupList(pintinfGroupListCount).strName = strNameBuf
                    pinfGroupList(pintinfGroupListCount).bolFind = False
                Loop
            End If

            '後処理
            objRecordSet.Close()

            pOLEDBGetGroupList2ComboBox = eRetCode.ok
        Catch ex As Exception
            strMsg = "pOLEDBGetGroupList2ComboBoxで処理エラーがありました."
            strMsg = strMsg & vbCrLf & " " & Err.Description
            strMsg = strMsg & vbCrLf & "のエラーがありまたし."
            MessageBox.Show(strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            objRecordSet = Nothing
        End Try

        ' This runs even after a failed query whenever the combo has items. With bolAll True the
        ' selected item is the first fixed choice rather than a group.
        If bolSelect = True Then
            If objCmb.Items.Count <= 0 Then
            Else
                objCmb.SelectedIndex = 0
            End If
        End If

        If pinfYp.bolAlwaysConnect = False Then
            Call pOLEDBDisConnectDB(pMDBConn)
        End If
    End Function

    ''' <summary>
    ''' グループリストM_GROUPへ設定処理
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function pOLEDBInSertGroupList() As eRetCode
        Dim strSQL As String = ""
        Dim objCom As New OleDb.OleDbCommand
        Dim objRecordSet As OleDb.OleDbDataReader = Nothing
        Dim intCnt As Integer = 0
        Dim strMsg As String = ""
        Dim strNameBuf As String() = Nothing
        Dim i As Integer = 0
        Dim j As Integer = 0
        Dim bolFind As Boolean = False
        Dim intUseCount As Integer = -1

        pOLEDBInSertGroupList = eRetCode.failed

        If pbolOLEDBConnect = False Then
            System.Windows.Forms.Application.DoEvents()
            pRetVal = pOLEDBConnectDB(pinfYp.strFileDbFull, pMDBConn, "", "", False, "")
            If pRetVal = eRetCode.failed Then Return eRetCode.failed
        End If

        ReDim strNameBuf(0)

        Try
            objCom.Connection = pMDBConn
            ' UNION keeps a name that appears in more than one of グループA, グループB and グループC once,
            ' so each name is inserted or counted in intUseCount only once.
            strSQL = " SELECT m.[グループA] as 名称"
            strSQL = strSQL & " From M_USER As m "
            strSQL = strSQL & " Where m.[グループA] is not null"
            strSQL = strSQL & " Group By m.[グループA]"
            strSQL = strSQL & " union "
            strSQL = strSQL & " SELECT m.[グループB] as 名称"
            strSQL = strSQL & " From M_USER As m "
            strSQL = strSQL & " Where m.[グループB] is not null"
            strSQL = strSQL & " Group By m.[グループB]"
            strSQL = strSQL & " union "
            strSQL = strSQL & " SELECT m.[グループC] as 名称"
            strSQL = strSQL & " From M_USER As m "
            strSQL = strSQL & " Where m.[グループC] is not null"
            strSQL = strSQL & " Group By m.[グループC]"
            objCom.CommandText = strSQL
            objRecordSet = objCom.ExecuteReader
            If objRecordSet.HasRows = True Then
                '有
                Do While objRecordSet.Read()
                    ' Null and blank names are skipped. intCnt counts only the names that are
                    ' kept, and it decides below whether M_GROUP is emptied.
                    If pIn2String(objRecordSet.Item("名称"), False, "", False).Length = 0 Then Continue Do
                    pAddArrange2Moji(pIn2String(objRecordSet.Item("名称"), False, "", False), strNameBuf)
                    intCnt += 1
                Loop
            End If
            '後処理
            objRecordSet.Close()
            ' When no user has any group name, every row in M_GROUP is deleted and the loaded list
            ' is not consulted.
            If intCnt = 0 Then
                strSQL = "Delete * "
                strSQL = strSQL & " From M_GROUP"
                objCom.CommandText = strSQL
                objCom.ExecuteNonQuery()
            Else
                ' Each collected name is searched linearly in the loaded list. A match is flagged
                ' and counted; an unmatched name is inserted. Example: list {A,B,C} (count 2) and
                ' user names {A,D}: A is flagged, D is inserted, and intUseCount ends at 0, so B
                ' and C are deleted below.
                For i = 0 To strNameBuf.Length - 1
                    bolFind = False
                    If pintinfGroupListCount = -1 Then
                        bolFind = False
                    Else
                        For j = 0 To pintinfGroupListCount
                            If strNameBuf(i) = pinfGroupList(j).strName Then
                                pinfGroupList(j).bolFind = True
                                ' intUseCount starts at -1, so after k matches it is k-1. That is
                                ' comparable to pintinfGroupListCount, which is also a last index,
                                ' and equality means every loaded name was matched once.
                                intUseCount += 1
                                bolFind = True
                                Exit For
                            End If
                        Next
                    End If
                    If bolFind = True Then Continue For

                    '一致なし
                    strSQL = " InSert Into M_GROUP ( "
                    strSQL = strSQL & " グループ名"
                    strSQL = strSQL & " ) Values ("
                    strSQL = strSQL & " ? "
                    strSQL = strSQL & " ) "
                    objCom.CommandText = strSQL
                    ' The same command object is reused, so its parameters are cleared before each
                    ' statement. Otherwise earlier values would stay in front and fill the single
                    ' '?'.
                    objCom.Parameters.Clear()
                    objCom.Parameters.AddWithValue("@グループ名", If(strNameBuf(i), ""))
                    objCom.ExecuteNonQuery()
                Next

                ' Nothing is deleted when no list was loaded or when every loaded name was
                ' matched. Otherwise each unflagged name is deleted one by one.
                If pintinfGroupListCount = -1 Then
                ElseIf pintinfGroupListCount = intUseCount Then
                Else
                    '使われていないグループを削除
                    For i = 0 To pintinfGroupListCount
                        ' Flags are reset to False only by the combo loader, so the deletions
                        ' reflect matches from every sync since the last reload.
                        If pinfGroupList(i).bolFind = False Then
                            strSQL = " Delete"
                            strSQL = strSQL & " FROM M_GROUP "
                            strSQL = strSQL & " Where グループ名 = ? "
                            objCom.CommandText = strSQL
                            objCom.Parameters.Clear()
                            objCom.Parameters.AddWithValue("@グループ名", If(pinfGroupList(i).strName, ""))
                            objCom.ExecuteNonQuery()
                        End If
                    Next
                End If
            End If

            ' ok means the statements ran without an exception. Any error shows a message box and
            ' leaves failed.
            pOLEDBInSertGroupList = eRetCode.ok
        Catch ex As Exception
            strMsg = "pOLEDBInSertGroupList.で処理エラーがありました."
            strMsg = strMsg & vbCrLf & " " & Err.Description
            strMsg = strMsg & vbCrLf & "のエラーがありまたし."
            MessageBox.Show(strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            objRecordSet = Nothing
        End Try

        If pinfYp.bolAlwaysConnect = False Then
            Call pOLEDBDisConnectDB(pMDBConn)
        End If
    End Function

    ''' <summary>
    ''' Maps the first character of strIn to the hiragana head of its kana row, for example 'ガ' to
    ''' 'か' or 'ポ' to 'は'. Voiced and semi-voiced forms fall under their base row, and katakana is
    ''' handled like hiragana. A character outside every range returns the original input unchanged.
    ''' </summary>
    Public Function pConvKana2Hiragana(ByVal strIn As String) As String
        Dim strOut As String = strIn
        Dim intCnt As Integer = 0

        ' Widening first makes half-width katakana fall inside the full-width katakana ranges. For
        ' example, 'ｻ' becomes 'サ' and maps to 'さ'. strOut already holds the unwidened input,
        ' which is what an unmatched character returns.
        strIn = StrConv(strIn, vbWide)
        ' Asc looks only at the first character and uses the system code page value that the
        ' ranges below are compared in. An empty string makes Asc raise an exception, so callers
        ' need at least one character.
        intCnt = Asc(strIn)

        Select Case intCnt
            Case Asc("あ") To Asc("お") : strOut = "あ"
            Case Asc("か") To Asc("こ"), Asc("が") To Asc("ご") : strOut = "か"
            Case Asc("さ") To Asc("そ"), Asc("ざ") To Asc("ぞ") : strOut = "さ"
            Case Asc("た") To Asc("と"), Asc("だ") To Asc("ど") : strOut = "た"
            Case Asc("な") To Asc("の") : strOut = "な"
            Case Asc("は") To Asc("ほ"), Asc("ば") To Asc("ぼ"), Asc("ぱ") To Asc("ぽ") : strOut = "は"
            Case Asc("ま") To Asc("も") : strOut = "ま"
            Case Asc("や") To Asc("よ") : strOut = "や"
            Case Asc("ら") To Asc("ろ") : strOut = "ら"
            Case Asc("わ") To Asc("ん") : strOut = "わ"

            Case Asc("ア") To Asc("オ") : strOut = "あ"
            Case Asc("カ") To Asc("コ"), Asc("ガ") To Asc("ゴ") : strOut = "か"
            Case Asc("サ") To Asc("ソ"), Asc("ザ") To Asc("ゾ") : strOut = "さ"
            Case Asc("タ") To Asc("ト"), Asc("ダ") To Asc("ド") : strOut = "た"
            Case Asc("ナ") To Asc("ノ") : strOut = "な"
            Case Asc("ハ") To Asc("ホ"), Asc("バ") To Asc("ボ"), Asc("パ") To Asc("ポ") : strOut = "は"
            Case Asc("マ") To Asc("モ") : strOut = "ま"
            Case Asc("ヤ") To Asc("ヨ") : strOut = "や"
            Case Asc("ラ") To Asc("ロ") : strOut = "ら"
            Case Asc("ワ") To Asc("ン") : strOut = "わ"
        End Select
        Return strOut
    End Function

    ''' <summary>
    ''' 会社管理情報
    ''' </summary>
    ''' <param name="infRec"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function pOLEDBAddCompanyInfo(ByVal infRec As pinfRec) As eRetCode
        Dim strSQL As String = ""
        Dim objComm As New OleDb.OleDbCommand
        Dim intRecordCount As Integer = 0
        Dim strMsg As String = ""
        Dim strComm As String = ""

        pOLEDBAddCompanyInfo = eRetCode.failed

        ' The existence check runs before the connect test because it connects by itself. When
        ' bolAlwaysConnect is False it also closes the connection, which the block below then
        ' reopens.
        pOLEDBAddCompanyInfo = pOLEDBChkCompanyName2MCOMPANY(infRec.str会社名)

        If pbolOLEDBConnect = False Then
            System.Windows.Forms.Application.DoEvents()
            pRetVal = pOLEDBConnectDB(pinfYp.strFileDbFull, pMDBConn, "", "", False, "")
            If pRetVal = eRetCode.failed Then Return eRetCode.failed
        End If

        '-----------------------------------------------------
        'メールアドレスをドメイン部分のみに加工
        If infRec.strCompMailAddr.Length = 0 Then
        Else
            strComm = infRec.strCompMailAddr
            If strComm.IndexOf("@") = -1 Then
            Else
                ' Only the part from '@' onward is stored. For example, 'abc@xyz' becomes '@xyz'.
                ' An address with no '@' is stored as given. The change is made on this routine's
                ' own copy of the record.
                infRec.strCompMailAddr = strComm.Substring(strComm.IndexOf("@"), strComm.Length - strComm.IndexOf("@"))
            End If
        End If
        '-----------------------------------------------------

        If pOLEDBAddCompanyInfo = eRetCode.other Then
        Else
            objComm.Connection = pMDBConn
            ' In both statements each AddWithValue call is placed right next to the '?' it fills,
            ' which keeps the positional binding aligned as the SQL grows.
            If pOLEDBAddCompanyInfo = eRetCode.failed Then
                'データ無しの場合
                strSQL = " InSert Into M_COMPANY ( "
                strSQL = strSQL & " 会社名"
                strSQL = strSQL & " ,会社名略名"
                strSQL = strSQL & " ,かな検索会社名"
                strSQL = strSQL & " ,かな検索会社キー"
                strSQL = strSQL & " ,電話番号"
                strSQL = strSQL & " ,FAX番号"
                strSQL = strSQL & " ,会社URL"
                strSQL = strSQL & " ,郵便番号"
                strSQL = strSQL & " ,住所1"
                strSQL = strSQL & " ,住所2"
                strSQL = strSQL & " ,ビル名"
                strSQL = strSQL & " ,グループA"
                strSQL = strSQL & " ,グループB"
                strSQL = strSQL & " ,グループC"

                strSQL = strSQL & " ,COMP_FLG"
                strSQL = strSQL & " ,COMP_MAIL_ADDR"

                strSQL = strSQL & " ,作成端末"
                strSQL = strSQL & " ,更新端末"
                strSQL = strSQL & " ) Values ("
                strSQL = strSQL & "  ? "
                objComm.Parameters.AddWithValue("@会社名", If(infRec.str会社名, ""))
                strSQL = strSQL & " ,? "
                objComm.Parameters.AddWithValue("@会社名略名", If(infRec.str会社名略, ""))
                strSQL = strSQL & " ,? "
                objComm.Parameters.AddWithValue("@かな検索会社名", If(infRec.strかな検索会社名, ""))
                strSQL = strSQL & " ,? "
                objComm.Parameters.AddWithValue("@かな検索会社キー", If(infRec.strかな検索会社キー, ""))
                strSQL = strSQL & " ,? "
                objComm.Parameters.AddWithValue("@電話番号", If(infRec.str電話番号, ""))
                strSQL = strSQL & " ,? "
                objComm.Parameters.AddWithValue("@FAX番号", If(infRec.strFAX番号, ""))
                strSQL = strSQL & " ,? "
                objComm.Parameters.AddWithValue("@会社URL", If(infRec.str会社URL, ""))
                strSQL = strSQL & " ,? "
                objComm.Parameters.AddWithValue("@郵便番号", If(infRec.str郵便番号, ""))
                strSQL = strSQL & " ,? "
                objComm.Parameters.AddWithValue("@住所1", If(infRec.str住所1, ""))
                strSQL = strSQL & " ,? "
                objComm.Parameters.AddWithValue("@住所2", If(infRec.str住所2, ""))
                strSQL = strSQL & " ,? "
                objComm.Parameters.AddWithValue("@ビル名", If(infRec.strビル名, ""))
                strSQL = strSQL & " ,? "
                objComm.Parameters.AddWithValue("@グループA", If(infRec.strGroupA, ""))
                strSQL = strSQL & " ,? "
                objComm.Parameters.AddWithValue("@グループB", If(infRec.strGroupB, ""))
                strSQL = strSQL & " ,? "
                objComm.Parameters.AddWithValue("@グループC", If(infRec.strGroupC, ""))

                ' COMP_FLG is written into the SQL as a literal 0 or 1, so it adds no placeholder
                ' and no parameter.
                If infRec.bol社内 = False Then
                    strSQL = strSQL & " , 0"
                Else
                    strSQL = strSQL & " , 1"
                End If

                '----------------------------------------
                'COMP_MAIL_ADDR
                If infRec.strCompMailAddr.Length = 0 Then
                    ' An empty company mail address is stored as NULL, not as an empty string. No
                    ' parameter is added, so the placeholders that follow still line up with their
                    ' values.
                    strSQL = strSQL & " , NULL "
                Else
                    strSQL = strSQL & " ,? "
                    objComm.Parameters.AddWithValue("@COMP_MAIL_ADDR", infRec.strCompMailAddr)
                End If
                '----------------------------------------

                strSQL = strSQL & " ,? "
                ' The same terminal name from strCompName fills both 作成端末 and 更新端末 on insert.
                objComm.Parameters.AddWithValue("@作成端末", If(infRec.strCompName, ""))
                strSQL = strSQL & " ,? "
                objComm.Parameters.AddWithValue("@更新端末", If(infRec.strCompName, ""))
                strSQL = strSQL & " ) "
            ElseIf pOLEDBAddCompanyInfo = eRetCode.ok Then
                'データ有りの場合
                strSQL = " UpDate M_COMPANY Set "
                ' 会社名 is not updated because it is the WHERE key. Its parameter is added last to
                ' match the final '?'.
                strSQL = strSQL & "  [会社名略名]       = ? "
                objComm.Parameters.AddWithValue("@会社名略名", If(infRec.str会社名略, ""))
                strSQL = strSQL & " ,[かな検索会社名]   = ? "
                objComm.Parameters.AddWithValue("@かな検索会社名", If(infRec.strかな検索会社名, ""))
                strSQL = strSQL & " ,[かな検索会社キー] = ? "
                objComm.Parameters.AddWithValue("@かな検索会社キー", If(infRec.strかな検索会社キー, ""))
                strSQL = strSQL & " ,[電話番号]         = ? "
                objComm.Parameters.AddWithValue("@電話番号", If(infRec.str電話番号, ""))
                strSQL = strSQL & " ,[FAX番号]          = ? "
                objComm.Parameters.AddWithValue("@FAX番号", If(infRec.strFAX番号, ""))
                strSQL = strSQL & " ,[会社URL]          = ? "
                objComm.Parameters.AddWithValue("@会社URL", If(infRec.str会社URL, ""))
                strSQL = strSQL & " ,[郵便番号]         = ? "
                objComm.Parameters.AddWithValue("@郵便番号", If(infRec.str郵便番号, ""))
                strSQL = strSQL & " ,[住所1]            = ? "
                objComm.Parameters.AddWithValue("@住所1", If(infRec.str住所1, ""))
                strSQL = strSQL & " ,[住所2]            = ? "
                objComm.Parameters.AddWithValue("@住所2", If(infRec.str住所2, ""))
                strSQL = strSQL & " ,[ビル名]           = ? "
                objComm.Parameters.AddWithValue("@ビル名", If(infRec.strビル名, ""))
                strSQL = strSQL & " ,[グループA]        = ? "
                objComm.Parameters.AddWithValue("@グループA", If(infRec.strGroupA, ""))
                strSQL = strSQL & " ,[グループB]        = ? "
                objComm.Parameters.AddWithValue("@グループB", If(infRec.strGroupB, ""))
                strSQL = strSQL & " ,[グループC]        = ? "
                objComm.Parameters.AddWithValue("@グループC", If(infRec.strGroupC, ""))

                If infRec.bol社内 = False Then
                    strSQL = strSQL & " ,[COMP_FLG] = 0"
                Else
                    strSQL = strSQL & " ,[COMP_FLG] = 1"
                End If

                '----------------------------------------
                'COMP_MAIL_ADDR
                If infRec.strCompMailAddr.Length = 0 Then
                    strSQL = strSQL & " , COMP_MAIL_ADDR = NULL "
                Else
                    strSQL = strSQL & " ,COMP_MAIL_ADDR  = ? "
                    objComm.Parameters.AddWithValue("@COMP_MAIL_ADDR", infRec.strCompMailAddr)
                End If
                '----------------------------------------

                strSQL = strSQL & " ,[更新日]           = '" & Now() & "'"
                strSQL = strSQL & " ,[更新端末]         = ? "
                objComm.Parameters.AddWithValue("@更新端末", If(infRec.strCompName, ""))
                strSQL = strSQL & " Where [会社名]      = ? "
                objComm.Parameters.AddWithValue("@会社名", If(infRec.str会社名, ""))
            End If

            Try
                objComm.CommandText = strSQL
                ' The result becomes ok whenever the statement runs without an exception,
                ' including an update that matched no row.
                intRecordCount = objComm.ExecuteNonQuery()
                pOLEDBAddCompanyInfo = eRetCode.ok
            Catch ex As Exception
                strMsg = "pOLEDBAddCompanyInfo.の処理でエラーが発生しました."
                strMsg = strMsg & vbCrLf & " " & ex.Message
                strMsg = strMsg & vbCrLf & "のエラーが発生しました."
                MessageBox.Show(strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Finally
                objComm = Nothing
            End Try
        End If

        If pinfYp.bolAlwaysConnect = False Then
            Call pOLEDBDisConnectDB(pMDBConn)
        End If
    End Function

    ''' <summary>
    ''' 同名会社チェック
    ''' </summary>
    ''' <param name="strName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function pOLEDBChkCompanyName2MCOMPANY(ByVal strName As String) As eRetCode
        Dim strSQL As String = ""
        Dim objCom As New OleDb.OleDbCommand
        Dim objRecordSet As OleDb.OleDbDataReader = Nothing
        Dim strMsg As String = ""

        pOLEDBChkCompanyName2MCOMPANY = eRetCode.failed

        If pbolOLEDBConnect = False Then
            System.Windows.Forms.Application.DoEvents()
            pRetVal = pOLEDBConnectDB(pinfYp.strFileDbFull, pMDBConn, "", "", False, "")
            If pRetVal = eRetCode.failed Then Return eRetCode.failed
        End If

        Try
            objCom.Connection = pMDBConn
            strSQL = "Select "
            strSQL = strSQL & " * "
            strSQL = strSQL & " From M_COMPANY "
            strSQL = strSQL & " Where 会社名 = ? "
            objCom.CommandText = strSQL
            objCom.Parameters.AddWithValue("@会社名", If(strName, ""))
            objRecordSet = objCom.ExecuteReader
            If objRecordSet.HasRows = False Then
                '無
            Else
                objRecordSet.Read()
                pOLEDBChkCompanyName2MCOMPANY = eRetCode.ok
            End If

            '後処理
            objRecordSet.Close()
            objRecordSet.Close()
        Catch ex As Exception
            strMsg = "pOLEDBChkCompanyName2MCOMPANYで処理エラーがありました."
            strMsg = strMsg & vbCrLf & " " & Err.Description
            strMsg = strMsg & vbCrLf & "のエラーがありまたし."
            MessageBox.Show(strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ' The distinct error code lets pOLEDBAddCompanyInfo skip writing instead of inserting
            ' a duplicate after a failed lookup.
            pOLEDBChkCompanyName2MCOMPANY = eRetCode.other
        Finally
            objRecordSet = Nothing
        End Try

        If pinfYp.bolAlwaysConnect = False Then
            Call pOLEDBDisConnectDB(pMDBConn)
        End If

    End Function

    ''' <summary>
    ''' コンセント会社一覧を設定
    ''' </summary>
    ''' <param name="objList"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function pOLEDBGetMCompany2ListBox(ByVal objList As ListBox) As eRetCode
        Dim strSQL As String = ""
        Dim objCom As New OleDb.OleDbCommand
        Dim objRecordSet As OleDb.OleDbDataReader = Nothing
        Dim intCnt As Integer = 0
        Dim strMsg As String = ""
        Dim str値 As String = ""
        Dim strKJCompName As String = ""
        Dim strSpaceBuf As String = ""
        Dim lngSizeBuf As Integer = 0


        pOLEDBGetMCompany2ListBox = eRetCode.failed

        If pbolOLEDBConnect = False Then
            System.Windows.Forms.Application.DoEvents()
            pRetVal = pOLEDBConnectDB(pinfYp.strFileDbFull, pMDBConn, "", "", False, "")
            If pRetVal = eRetCode.failed Then Return eRetCode.failed
        End If

        objList.Items.Clear()

        Try
            objCom.Connection = pMDBConn
            strSQL = "Select "
            strSQL = strSQL & " 会社名,会社名略名 "
            strSQL = strSQL & " From M_COMPANY "
            strSQL = strSQL & " Order By かな検索会社キー,会社名"
            objCom.CommandText = strSQL
            objRecordSet = objCom.ExecuteReader
            If objRecordSet.HasRows = False Then
                '無
            Else
                Do While objRecordSet.Read()
                    strSpaceBuf = ""
                    '会社名略名
                    strKJCompName = pIn2String(objRecordSet.Item("会社名略名").ToString, False, "", False)
                    ' The padding uses the width from pLenByte. A short name with width 12 gets 8
                    ' spaces, and a name wider than 20 gets none, which pushes its tab further
                    ' right.
                    lngSizeBuf = pLenByte(strKJCompName)
                    If lngSizeBuf > 20 Then
                        strSpaceBuf = ""
                    Else
                        strSpaceBuf = Space(20 - lngSizeBuf)
                    End If
                    str値 = strKJCompName & strSpaceBuf & vbTab & pIn2String(objRecordSet.Item("会社名").ToString, False, "", False)
                    objList.Items.Add(str値)

                    intCnt += 1
                Loop
            End If

            '後処理
            objRecordSet.Close()

            pOLEDBGetMCompany2ListBox = eRetCode.ok
        Catch ex As Exception
            strMsg = "pOLEDBGetMCompany2ListBox.で処理エラーがありました."
            strMsg = strMsg & vbCrLf & " " & Err.Description
            strMsg = strMsg & vbCrLf & "のエラーがありまたし."
            MessageBox.Show(strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            objRecordSet = Nothing
        End Try

        If pinfYp.bolAlwaysConnect = False Then
            Call pOLEDBDisConnectDB(pMDBConn)
        End If
    End Function

    ''' <summary>
    ''' ユーザーテーブルよりメールで必要な情報を取得する
    ''' </summary>
    ''' <param name="strNo"></param>
    ''' <param name="infS"></param>
    ''' <param name="infPara"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function pOLEDBCopyEmailInfo2ClipBoard(ByVal strNo As String, ByVal infS As pinfYpForm, ByVal infPara As pinfPara, Optional ByVal bolClipBoardClear As Boolean = True) As eRetCode
        Dim strSQL As String = ""
        Dim objCom As New OleDb.OleDbCommand
        Dim objRecordSet As OleDb.OleDbDataReader = Nothing
        Dim strMsg As String = ""
        Dim strCopyBuf As String = ""
        Dim strSepSection2 As String = ""
        Dim strSepSection1 As String = ""
        Dim strSepPost As String = ""
        Dim strClipBd As String = ""
        Dim bolMailOnly As Boolean = False
        Dim bolPersonName As Boolean = False
        Dim bolMail As Boolean = False
        Dim strMarkBuf As String = ""
        Dim bol社内 As Boolean = False

        pOLEDBCopyEmailInfo2ClipBoard = eRetCode.failed

        If pbolOLEDBConnect = False Then
            System.Windows.Forms.Application.DoEvents()
            pRetVal = pOLEDBConnectDB(pinfYp.strFileDbFull, pMDBConn, "", "", False, "")
            If pRetVal = eRetCode.failed Then Return eRetCode.failed
        End If

        ' Pattern 0 separates department 1, department 2 and post with line breaks, and pattern 2
        ' uses spaces. Any other value, including the default 1, uses spaces except for a line
        ' break after department 2.
        If infS.intPattern = 0 Then
            strSepSection1 = vbCrLf
            strSepSection2 = vbCrLf
            strSepPost = vbCrLf
        ElseIf infS.intPattern = 2 Then
            strSepSection1 = " "
            strSepSection2 = " "
            strSepPost = " "
        Else
            strSepSection1 = " "
            strSepSection2 = vbCrLf
            strSepPost = " "
        End If

        ' Mail-only mode applies when only bolEmail is set. The mark line is used only when both
        ' mail and company name are requested and the bolPutMark setting is on.
        If infPara.bolEmail And infPara.bolCompName = False _
        And infPara.bolCompTel = False Then
            '宛名だけ
            bolMailOnly = True
        ElseIf infPara.bolEmail And infPara.bolCompName Then
            If infS.bolPutMark = True Then strMarkBuf = pMSG_MARK
        End If

        Try
            objCom.Connection = pMDBConn

            ' Clearing happens only in replace mode. The DoEvents calls pump pending window
            ' messages after the clear, before the query runs.
            If bolClipBoardClear = True Then
                Clipboard.Clear()
                System.Windows.Forms.Application.DoEvents()
                System.Windows.Forms.Application.DoEvents()
                System.Windows.Forms.Application.DoEvents()
                System.Windows.Forms.Application.DoEvents()
                System.Windows.Forms.Application.DoEvents()
            End If


            strSQL = "Select "
            strSQL = strSQL & " * "
            strSQL = strSQL & " From M_USER "
            strSQL = strSQL & " Where AUTO_NO = ?"
            objCom.CommandText = strSQL
            ' CLng throws on text that is not a number. That happens inside Try, so it ends in the
            ' message box and a failed result.
            objCom.Parameters.AddWithValue("@AUTO_NO", CLng(strNo))
            objRecordSet = objCom.ExecuteReader
            If objRecordSet.HasRows = False Then
                '無
            Else
                objRecordSet.Read()

                ' COMP_FLG 1 marks an internal contact. That hides the company name and selects
                ' the internal greeting below.
                If pIn2Number(objRecordSet.Item("COMP_FLG")) = 1 Then
                    bol社内 = True
                Else
                    bol社内 = False
                End If

                If bolMailOnly = True Then
                    ' In mail-only mode the PC address is always included, preceded by the
                    ' configured separator; with ';' this gives ';abc@xyz'. The mobile address is
                    ' added with its heading only when bolChkMailMobile is set.
                    strCopyBuf = pinfYp.strSeparator & pIn2String(objRecordSet.Item("メールアドレスPC").ToString, False, "", False)

                    If infS.bolChkMailMobile = True Then
                        '携帯
                        pAddTextCRLF(strCopyBuf, "宛先(携帯):" & vbCrLf & pinfYp.strSeparator & pIn2String(objRecordSet.Item("メールアドレス携帯").ToString, False, "", False) & vbCrLf)
                    End If
                Else
                    ' The mark line, when present, is the first line of the block.
                    If strMarkBuf.Length = 0 Then
                    Else
                        strCopyBuf = strMarkBuf & vbCrLf
                    End If

                    If infPara.bolEmail = True Then
                        If infS.bolChkMailPC = True Then
                            'PC
                            pAddTextCRLF(strCopyBuf, "宛先(会社):" & vbCrLf & pIn2String(objRecordSet.Item("メールアドレスPC").ToString, False, "", False) & vbCrLf)
                            bolMail = True
                        End If

                        If infS.bolChkMailMobile = True Then
                            '携帯
                            pAddTextCRLF(strCopyBuf, "宛先(携帯):" & vbCrLf & pIn2String(objRecordSet.Item("メールアドレス携帯").ToString, False, "", False) & vbCrLf)
                            bolMail = True
                        End If

                        ' One blank line separates the address lines from the name block, but only
                        ' if at least one address was added.
                        If bolMail = True Then
                            strCopyBuf = strCopyBuf & vbCrLf
                        End If
                    End If

                    If infPara.bolCompName = True Then
                        '会社名
                        If infS.bolChkCompanyName = True Then
                            If bol社内 = True Then
                            Else
                                pAddTextCRLF(strCopyBuf, pIn2String(objRecordSet.Item("会社名").ToString, False, "", False) & vbCrLf)
                            End If
                        End If
                        '部署名1
                        If infS.bolChkSelctionName1 = True Then
                            ' Department 1 is added even when empty, leaving only its separator,
                            ' whereas department 2 and post are skipped when blank.
                            strCopyBuf = strCopyBuf & pIn2String(objRecordSet.Item("部署名1").ToString, False, "", False) & strSepSection1
                        End If
                        '部署名2 
                        If infS.bolChkSelctionName2 = True Then
                            If pIn2String(objRecordSet.Item("部署名2").ToString, False, "", False) = "" Then
                            Else
                                strCopyBuf = strCopyBuf & pIn2String(objRecordSet.Item("部署名2").ToString, False, "", False) & strSepSection2
                            End If
                        End If

                        '役職名
                        If infS.bolChkPostName = True Then
                            If pIn2String(objRecordSet.Item("役職名").ToString, False, "", False) = "" Then
                            Else
                                strCopyBuf = strCopyBuf & pIn2String(objRecordSet.Item("役職名").ToString, False, "", False) & strSepPost
                            End If
                        End If


                        '氏
                        If infS.bolChkFamilyName = True Then
                            bolPersonName = True
                            strCopyBuf = strCopyBuf & pIn2String(objRecordSet.Item("氏").ToString, True, "", False)
                        End If
                        '名
                        If infS.bolChkName = True Then
                            bolPersonName = True
                            strCopyBuf = strCopyBuf & " " & pIn2String(objRecordSet.Item("名").ToString, True, "", False)
                        End If
                        ' ' 様' is added once after the family name and/or given name. With both
                        ' selected the line reads family name, space, given name, ' 様'.
                        If bolPersonName = True Then
                            strCopyBuf = strCopyBuf & " 様" & vbCrLf
                        End If


                        ' The greeting is chosen by the internal flag. An empty setting falls back
                        ' to the built-in sentence for that case.
                        If bol社内 = True Then
                            If infS.strGreetingCommentCompany = "" Then
                                strCopyBuf = strCopyBuf & vbCrLf & "お疲れさまです."
                            Else
                                strCopyBuf = strCopyBuf & vbCrLf & infS.strGreetingCommentCompany
                            End If
                        Else
                            If infS.strGreetingComment = "" Then
                                strCopyBuf = strCopyBuf & vbCrLf & "お世話になっております."
                            Else
                                strCopyBuf = strCopyBuf & vbCrLf & infS.strGreetingComment
                            End If
                        End If
                    End If

                    strCopyBuf = strCopyBuf & vbCrLf
                End If
            End If

            '後処理
            objRecordSet.Close()

            ' When the AUTO_NO matches no row the buffer stays empty, the clipboard is left as it
            ' was, and the result is still ok.
            If strCopyBuf = "" Then

            Else
                ' In append mode the existing clipboard text comes first. Mail-only text is joined
                ' with no extra break, since each part already starts with the separator; other
                ' blocks get a line break between them. The combined text always ends with a line
                ' break.
                If bolClipBoardClear = False Then
                    strClipBd = Clipboard.GetText
                    If pIn2String(strClipBd, False, "", False) = "" Then
                    Else
                        If bolMailOnly = True Then
                            strCopyBuf = strClipBd & strCopyBuf
                        Else
                            strCopyBuf = strClipBd & vbCrLf & strCopyBuf
                        End If
                    End If
                    Clipboard.SetText(strCopyBuf & vbCrLf)
                Else
                    ' In replace mode the trailing line break is left off only when pIn2Number
                    ' reads the whole buffer as a positive number.
                    If pIn2Number(strCopyBuf) > 0 Then
                        Clipboard.SetText(strCopyBuf)
                    Else
                        Clipboard.SetText(strCopyBuf & vbCrLf)
                    End If
                End If
                System.Windows.Forms.Application.DoEvents()
            End If

            pOLEDBCopyEmailInfo2ClipBoard = eRetCode.ok
        Catch ex As Exception
            strMsg = "pOLEDBCopyEmailInfo2ClipBoard.で処理エラーがありました."
            strMsg = strMsg & vbCrLf & " " & ex.Message
            strMsg = strMsg & vbCrLf & "のエラーがありまたし."
            MessageBox.Show(strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            objRecordSet = Nothing
        End Try

        If pinfYp.bolAlwaysConnect = False Then
            Call pOLEDBDisConnectDB(pMDBConn)
        End If
    End Function

    ''' <summary>
    ''' ユーザーテーブルより住所録で必要な情報を取得する
    ''' </summary>
    ''' <param name="strNo"></param>
    ''' <param name="infS"></param>
    ''' <param name="bolClipBoardClear"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function pOLEDBCopyAddressInfo2ClipBoard(ByVal strNo As String, ByVal infS As pinfYpForm, Optional ByVal bolClipBoardClear As Boolean = True) As eRetCode
        Dim strSQL As String = ""
        Dim objCom As New OleDb.OleDbCommand
        Dim objRecordSet As OleDb.OleDbDataReader = Nothing
        Dim strMsg As String = ""
        Dim strCopyBuf As String = ""
        Dim strSepSection2 As String = ""
        Dim strSepSection1 As String = ""
        Dim strSepPost As String = ""
        Dim strClipBd As String = ""

        pOLEDBCopyAddressInfo2ClipBoard = eRetCode.failed

        If pbolOLEDBConnect = False Then
            System.Windows.Forms.Application.DoEvents()
            pRetVal = pOLEDBConnectDB(pinfYp.strFileDbFull, pMDBConn, "", "", False, "")
            If pRetVal = eRetCode.failed Then Return eRetCode.failed
        End If


        If infS.intPattern = 0 Then
            strSepSection1 = vbCrLf
            strSepSection2 = vbCrLf
            strSepPost = vbCrLf
        ElseIf infS.intPattern = 2 Then
            strSepSection1 = " "
            strSepSection2 = " "
            strSepPost = " "
        Else
            strSepSection1 = vbCrLf
            strSepSection2 = vbCrLf
            strSepPost = " "
        End If

        Try
            objCom.Connection = pMDBConn

            If bolClipBoardClear = True Then
                Clipboard.Clear()
                System.Windows.Forms.Application.DoEvents()
                System.Windows.Forms.Application.DoEvents()
                System.Windows.Forms.Application.DoEvents()
                System.Windows.Forms.Application.DoEvents()
            End If


            strSQL = "Select "
            strSQL = strSQL & " * "
            strSQL = strSQL & " From M_USER "
            strSQL = strSQL & " Where AUTO_NO = ?"
            objCom.CommandText = strSQL
            objCom.Parameters.AddWithValue("@AUTO_NO", CLng(strNo))
            objRecordSet = objCom.ExecuteReader
            If objRecordSet.HasRows = False Then
                '無
            Else
                objRecordSet.Read()

                ' Once a row is found the block always starts with the mark line, so the buffer is
                ' never empty. Fields follow in fixed order: postal code with '〒' when present,
                ' phone, mobile, address lines, building, company, departments, post, full name, a
                ' blank line and PC mail.
                strCopyBuf = pMSG_MARK

                '郵便番号
                If pIn2String(objRecordSet.Item("郵便番号").ToString, False, "", False) = "" Then
                Else
                    pMojiAdd(strCopyBuf, "〒" & pIn2String(objRecordSet.Item("郵便番号").ToString, False, "", False), True)
                End If
                pMojiAdd(strCopyBuf, "電    話:" & pIn2String(objRecordSet.Item("電話番号").ToString, False, "", False), True)
                pMojiAdd(strCopyBuf, "携帯電話:" & pIn2String(objRecordSet.Item("携帯電話番号").ToString, False, "", False), True)
                pMojiAdd(strCopyBuf, pIn2String(objRecordSet.Item("住所1").ToString, False, "", False), True)
                pMojiAdd(strCopyBuf, pIn2String(objRecordSet.Item("住所2").ToString, False, "", False), True)
                pMojiAdd(strCopyBuf, pIn2String(objRecordSet.Item("ビル名").ToString, False, "", False), True)
                pMojiAdd(strCopyBuf, pIn2String(objRecordSet.Item("会社名").ToString, False, "", False), True)
                pMojiAdd(strCopyBuf, pIn2String(objRecordSet.Item("部署名1").ToString, False, "", False), True)
                pMojiAdd(strCopyBuf, pIn2String(objRecordSet.Item("部署名2").ToString, False, "", False), True)
                pMojiAdd(strCopyBuf, pIn2String(objRecordSet.Item("役職名").ToString, False, "", False), True)
                pMojiAdd(strCopyBuf, pIn2String(objRecordSet.Item("氏").ToString, False, "", False) & " " & pIn2String(objRecordSet.Item("名").ToString, False, "", False), True)
                pMojiAdd(strCopyBuf, vbCrLf, True)
                ' The mail line is added only when a PC address exists, with the configured
                ' separator between 'Mail:' and the address.
                If pIn2String(objRecordSet.Item("メールアドレスPC").ToString, False, "", False).Length > 0 Then
                    pMojiAdd(strCopyBuf, "Mail:" & pinfYp.strSeparator & pIn2String(objRecordSet.Item("メールアドレスPC").ToString, False, "", False), True)
                End If

            End If

            '後処理
            objRecordSet.Close()

            If strCopyBuf = "" Then

            Else
                ' In append mode existing clipboard text is kept in front, separated by a line
                ' break. Empty or blank clipboard text is dropped.
                If bolClipBoardClear = False Then
                    strClipBd = Clipboard.GetText
                    System.Windows.Forms.Application.DoEvents()

                    If pIn2String(strClipBd, False, "", False) = "" Then
                    Else
                        strCopyBuf = strClipBd & vbCrLf & strCopyBuf
                    End If

                End If

                Clipboard.SetText(strCopyBuf & vbCrLf)
                System.Windows.Forms.Application.DoEvents()
            End If

            pOLEDBCopyAddressInfo2ClipBoard = eRetCode.ok
        Catch ex As Exception
            strMsg = "pOLEDBCopyAddressInfo2ClipBoard.で処理エラーがありました."
            ' This handler reports through the VB Err object, adding the error number to the
            ' description.
            strMsg = strMsg & vbCrLf & " " & Err.Number
            strMsg = strMsg & vbCrLf & " " & Err.Description

            strMsg = strMsg & vbCrLf & "のエラーがありまたし."
            MessageBox.Show(strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            objRecordSet = Nothing
        End Try

        If pinfYp.bolAlwaysConnect = False Then
            Call pOLEDBDisConnectDB(pMDBConn)
        End If
    End Function

    ''' <summary>
    ''' ユーザー情報をエクセルへ出力
    ''' </summary>
    ''' <param name="lngNo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function pOLEDBPutExcel2MemberList(ByVal lngNo() As Long, ByRef strSortKey As String) As eRetCode
        Dim strSQL As String = ""
        Dim objCom As New OleDb.OleDbCommand
        Dim objRecordSet As OleDb.OleDbDataReader = Nothing
        Dim frmProBar As frm_ProgressBar = Nothing
        Dim i As Integer = 0
        Dim strOrder As String = ""
        Dim strFileName As String = "Memberlist.xls"
        Dim strPath As String = pGetPath2DeskTop()
        ' Excel starts when this variable is declared, before the database connect. Every early
        ' exit below therefore quits it and releases it.
        Dim objExcel As New Microsoft.Office.Interop.Excel.Application
        Dim objWork As Microsoft.Office.Interop.Excel.Workbook = Nothing    'ワークブック
        Dim objSheet As Microsoft.Office.Interop.Excel.Worksheet = Nothing  'ワークシート
        Dim objRange As Microsoft.Office.Interop.Excel.Range = Nothing
        Dim rowNo As Integer = 0
        Dim bolObjExcel As Boolean = False
        Dim bolSuccess As Boolean = False
        Dim lngUserNoHenkan As Long = 0
        Dim bolFind As Boolean = False
        ' lngMaxRow is the last index of lngNo, and each record is matched against entries 0
        ' through lngMaxRow with a linear search.
        Dim lngMaxRow As Long = UBound(lngNo)
        Dim strColName As String = "A"
        Dim strErr As String = ""

        pOLEDBPutExcel2MemberList = eRetCode.failed

        If pbolOLEDBConnect = False Then
            System.Windows.Forms.Application.DoEvents()
            pRetVal = pOLEDBConnectDB(pinfYp.strFileDbFull, pMDBConn, "", "", False, "")
            If pRetVal = eRetCode.failed Then
                objExcel.Quit()
                Call ReleaseComObject(objExcel)
                Return eRetCode.failed
            End If
        End If

        objExcel.Visible = False
        bolObjExcel = True

        strFileName = pAdd_PathFile(strPath, strFileName)
        ' Any existing export file is deleted first. If the delete fails, the routine stops before
        ' a query is run.
        If pFileDelete(strFileName, "") = eRetCode.failed Then
            objExcel.Quit()
            Call ReleaseComObject(objExcel)
            Return eRetCode.failed
        End If

        ' pMOJI_個人 sorts by person kana keys first. Any other value sorts by company kana keys
        ' first.
        If strSortKey = pMOJI_個人 Then
            strOrder = " Order by m.かな検索キー,m.かな検索氏,m.かな検索会社キー,m.かな検索会社名"
        Else
            strOrder = " Order by m.かな検索会社キー,m.かな検索会社名,m.かな検索キー,m.かな検索氏"
        End If

        Try
            objCom.Connection = pMDBConn
            strSQL = " SELECT "
            strSQL = strSQL & "m.AUTO_NO as 管理No, TRIM(m.氏) & ' ' & TRIM(m.名) as 氏名"
            strSQL = strSQL & ", m.会社名, m.会社名略名"
            strSQL = strSQL & ", m.部署名1, m.部署名2, m.役職名, m.電話番号"
            strSQL = strSQL & ", m.FAX番号, m.携帯電話番号, m.メールアドレスPC, m.メールアドレス携帯"
            strSQL = strSQL & ", m.会社URL, m.郵便番号, m.住所1, m.住所2, m.ビル名"
            strSQL = strSQL & ", m.グループA, m.グループB, m.グループC"

            strSQL = strSQL & ", m.作成日, m.更新日"
            strSQL = strSQL & ", m.表示フラグ"

            strSQL = strSQL & " FROM "
            strSQL = strSQL & "   M_USER AS m "
            strSQL = strSQL & strOrder
            objCom.CommandText = strSQL
            objRecordSet = objCom.ExecuteReader
            ' With no rows the function exits early with failed. The Finally block still quits
            ' Excel, and the disconnect is done here because Exit Function skips the one at the
            ' end.
            If objRecordSet.HasRows = False Then
                '無
                objRecordSet.Close()
                If pinfYp.bolAlwaysConnect = False Then Call pOLEDBDisConnectDB(pMDBConn)
                Exit Function
            Else
                objExcel.Visible = False
                objExcel.Workbooks.Add()
                objWork = objExcel.ActiveWorkbook
                objSheet = objWork.ActiveSheet
                objRange = objSheet.Cells

                strColName = pColNo2ColName(objSheet, objRecordSet.FieldCount)


                Do While objRecordSet.Read()
                    bolFind = False
                    ' The header row is written when the first record is read, whether or not that
                    ' record is selected. Data rows start at row 2.
                    If rowNo = 0 Then
                        rowNo += 1
                        For i = 0 To objRecordSet.FieldCount - 1
                            objRange = objSheet.Cells(rowNo, i + 1)
                            objRange.Value = objRecordSet.GetName(i)
                        Next
                    End If
                    lngUserNoHenkan = pIn2Number(objRecordSet(0).ToString)

                    For i = 0 To lngMaxRow
                        If lngUserNoHenkan = lngNo(i) Then
                            bolFind = True
                            Exit For
                        End If
                    Next

                    If bolFind = True Then
                        rowNo += 1
                        For i = 0 To objRecordSet.FieldCount - 1
                            objRange = objSheet.Cells(rowNo, i + 1)

                            ' 表示フラグ is shown as '×' when it equals 9 and '○' otherwise. All other
                            ' fields are written as text.
                            Select Case i
                                Case 22
                                    If pIn2Number(objRecordSet(i).ToString) = 9 Then
                                        objRange.Value = "×"
                                    Else
                                        objRange.Value = "○"
                                    End If
                                Case Else
                                    objRange.Value = objRecordSet(i).ToString
                            End Select

                        Next

                    End If
                Loop

                '後処理
                objRecordSet.Close()

                ' Columns are fitted to their content, and an AutoFilter is applied to the header
                ' row selected next.
                objSheet.Cells.Select()
                objSheet.Cells.EntireColumn.AutoFit()

                objSheet.Rows("1:1").Select()

                objExcel.Selection.AutoFilter()

                objSheet.Range("A1:" & strColName & "1").Select()

                ' On the header range only the bottom edge gets a thin continuous line; every
                ' other border is cleared.
                With objExcel.Selection  '罫線
                    .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlDiagonalDown).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlLineStyleNone
                    .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlDiagonalUp).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlLineStyleNone
                    .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeLeft).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlLineStyleNone

                    .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlLineStyleNone

                    With .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom)
                        .LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                        .ColorIndex = 0
                        .TintAndShade = 0
                        .Weight = Microsoft.Office.Interop.Excel.XlBorderWeight.xlThin
                    End With

                    .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeRight).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlLineStyleNone
                    .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlInsideVertical).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlLineStyleNone
                    .Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlInsideHorizontal).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlLineStyleNone
                End With

                ' The header range gets a solid, lightly tinted theme fill.
                With objExcel.Selection.Interior
                    .Pattern = Microsoft.Office.Interop.Excel.XlPattern.xlSolid
                    .PatternColorIndex = Microsoft.Office.Interop.Excel.XlColorIndex.xlColorIndexAutomatic
                    .ThemeColor = Microsoft.Office.Interop.Excel.XlThemeColor.xlThemeColorDark1
                    .TintAndShade = -0.0499893185216834
                    .PatternTintAndShade = 0
                End With

                ' FreezePanes freezes everything above and to the left of the active cell, so
                ' selecting C2 keeps row 1 and columns A to B in view.
                objSheet.Range("C2").Select()

                objExcel.ActiveWindow.FreezePanes = True

                ' The workbook is saved in the old binary Excel 5 format that the .xls name refers
                ' to. bolSuccess then prevents the discard step in Finally.
                objWork.SaveAs(strFileName, Microsoft.Office.Interop.Excel.XlFileFormat.xlExcel5)
                bolSuccess = True

            End If
            pOLEDBPutExcel2MemberList = eRetCode.ok

        Catch ex As Exception
            strErr = "pOLEDBPutExcel2MemberList.で処理エラーがありました"
            strErr = strErr & vbCrLf & " " & ex.Message
            strErr = strErr & vbCrLf & "のエラーがありました."
            MessageBox.Show(strErr, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            ' When the save did not happen, the workbook is marked as saved so Quit does not show
            ' a save prompt. The COM objects are released from range to application.
            If bolObjExcel = True Then
                If bolSuccess = False Then
                    If objExcel.ActiveWorkbook IsNot Nothing Then objExcel.ActiveWorkbook.Saved = True
                End If
                objExcel.Quit()

                Call ReleaseComObject(objRange)

                Call ReleaseComObject(objSheet)

                Call ReleaseComObject(objWork)

                Call ReleaseComObject(objExcel)
            End If
        End Try


        If pinfYp.bolAlwaysConnect = False Then
            Call pOLEDBDisConnectDB(pMDBConn)
        End If

    End Function

    ''' <summary>
    ''' Releases one COM reference and ignores any exception from the release, for example when the
    ''' argument is Nothing. The caller's variable is then set to Nothing through ByRef.
    ''' </summary>
    Private Sub ReleaseComObject(ByRef objCom As Object)
        Try
            System.Runtime.InteropServices.Marshal.ReleaseComObject(objCom)
        Catch ex As Exception
        Finally
            objCom = Nothing
        End Try
    End Sub

#Region "構造タイプ"
    ''' <summary>
    ''' Settings record loaded and saved by pGetSaveAddressBookSetting. strFileDbFull is derived
    ''' from strPathDb when loading and is not written to the file.
    ''' </summary>
    Public Structure pinfYpForm
        Public strPathDb As String
        Public strFileDbFull As String
        Public strGroupNameSelect As String
        Public bolChkMailPC As Boolean
        Public bolChkMailMobile As Boolean
        Public bolChkCompanyName As Boolean
        Public bolChkSelctionName1 As Boolean
        Public bolChkSelctionName2 As Boolean
        Public bolChkPostName As Boolean
        Public bolChkFamilyName As Boolean
        Public bolChkName As Boolean
        Public bolAlwaysConnect As Boolean
        Public intPattern As Integer
        Public strGreetingComment As String
        Public strGreetingCommentCompany As String
        Public bolPutMark As Boolean
        Public strSeparator As String
    End Structure

    ''' <summary>
    ''' The active settings. Every database routine reads its strFileDbFull to connect and its
    ''' bolAlwaysConnect to decide whether to disconnect, and the copy routines read strSeparator
    ''' from it.
    ''' </summary>
    Public pinfYp As pinfYpForm = Nothing

    Private Structure minFTableChk
        Public bolMaddress As Boolean
        Public bolMGeoInfo As Boolean
        Public bolMNameList As Boolean
        Public bolMPrecuture As Boolean
        Public bolMTitle As Boolean
        Public bolSPhotoFrame As Boolean
        Public bolTJpgInfo As Boolean
        Public bolWkMGeoInfo As Boolean
    End Structure

    Private Structure minfTableColumns
        Public bolFind As Boolean
        Public bolPKey As Boolean       'プライマリーキーか
        Public bolNotNull As Boolean    'ヌルは空か
        Public strColumName As String
        Public enumType As ADOX.DataTypeEnum
        Public intSize As Integer
    End Structure

    ''' <summary>
    ''' Chooses what pOLEDBCopyEmailInfo2ClipBoard builds. Only bolEmail set gives mail-only mode,
    ''' and bolEmail with bolCompName allows the mark line.
    ''' </summary>
    Public Structure pinfPara
        Public bolEmail As Boolean
        Public bolCompName As Boolean
        Public bolCompTel As Boolean
    End Structure

    ''' <summary>
    ''' One contact or company record. pOLEDBAddCompanyInfo uses its company, address and group
    ''' fields, stores bol社内 as COMP_FLG, and stores strCompName as the terminal name.
    ''' </summary>
    Public Structure pinfRec
        Public auto_no As Long
        Public str氏 As String
        Public str名 As String
        Public strかな検索氏 As String
        Public strかな検索キー As String
        Public str会社名 As String
        Public str会社名略 As String
        Public strかな検索会社名 As String
        Public strかな検索会社キー As String
        Public str部署名1 As String
        Public str部署名2 As String
        Public str役職名 As String
        Public str携帯電話番号 As String
        Public str電話番号 As String
        Public strFAX番号 As String
        Public strメールアドレスPC As String
        Public strメールアドレス携帯 As String
        Public str会社URL As String
        Public str郵便番号 As String
        Public str住所1 As String
        Public str住所2 As String
        Public strビル名 As String
        Public strGroupA As String
        Public strGroupB As String
        Public strGroupC As String
        Public strCompName As String
        Public int表示 As Integer
        Public bol社内 As Boolean
        Public strCompMailAddr As String
    End Structure
#End Region

    ''' <summary>
    ''' 住所録の表示項目
    ''' </summary>
    ''' <remarks></remarks>
    Public pMOJI_個人 As String = "個人順"
    ''' <summary>
    ''' With pMOJI_個人 these are the four fixed entries added ahead of the group names when bolAll is
    ''' True. The export compares strSortKey against pMOJI_個人 to choose its sort order.
    ''' </summary>
    Public pMOJI_会社 As String = "会社順"
    Public pMOJI_全て As String = "全て"
    Public pMOJI_非表示 As String = "非表示"


    Public pbolGetSetting As Boolean = False
    Public pbolRedraw As Boolean = False

    'Accessとの接続情報
    Public pMDBConn As New OleDb.OleDbConnection()

    'Excel
    Private xlContinuous As Integer = 1
    Private xlDiagonalDown As Integer = 5
    Private xlDiagonalUp As Integer = 6
    Private xlEdgeLeft As Integer = 7
    Private xlEdgeTop As Integer = 8
    Private xlEdgeBottom As Integer = 9
    Private xlEdgeRight As Integer = 10
    Private xlInsideVertical As Integer = 11
    Private xlInsideHorizontal As Integer = 12
    Private xlNone As Integer = -4142
    Private xlSolid As Integer = 1
    Private xlAutomatic As Integer = -4105
    Private xlThemeColorDark1 As Integer = 1
    Private xlThin As Integer = 2

    ''' <summary>
    ''' Ruler-like line used as the mark line at the top of copied mail blocks and as the first line
    ''' of every copied address block.
    ''' </summary>
    Public pMSG_MARK As String = "----+----*----+----*----+"
    Public Enum eSelectMode
        eName = 0           '宛先
        eComp = 1           '会社/グループ
    End Enum
End Module
