' Makes sure the per-user Access database file exists and that its tables hold the columns the
' program needs, adding the M_PASSWORD table and any listed column that is missing. pChkTableField
' finds the file, placing the copy from the application folder into the settings folder when only
' that copy exists. It then opens one ADO connection and binds an ADOX catalog to it. The catalog
' goes to each schema step in turn: M_PASSWORD is created by a DDL statement if absent, then
' M_USER, M_COMPANY and M_PASSWORD are each compared with a column list built by a Set...Columns
' routine, and missing columns are appended. Each step catches its own errors and shows them in a
' message box.
Option Strict Off
Option Explicit On
Module basFileCheckDB
    ''' <summary>
    ''' One entry of a wanted-column list: the Set...Columns routines fill in the name, type and
    ''' size, and the matching loop sets bolFind when the table already has a column of that name.
    ''' </summary>
    Private Structure minfTableColumns
        ''' <summary>
        ''' False in every freshly built list; set True by the name-matching loop so that the append
        ''' loop skips this entry.
        ''' </summary>
        Dim bolFind As Boolean
        Dim bolPKey As Boolean
        ''' <summary>
        ''' False, the value the column lists leave it at, gives a nullable column; True gives
        ''' adColFixed instead.
        ''' </summary>
        Dim bolNotNull As Boolean
        ''' <summary>
        ''' Compared with existing column names using =, which is case-sensitive under the default
        ''' binary comparison, so a column differing only in letter case counts as missing.
        ''' </summary>
        Dim strColumName As String
        ''' <summary>
        ''' enumType and intSize are copied onto the new ADOX column's Type and DefinedSize when it
        ''' is appended.
        ''' </summary>
        Dim enumType As ADOX.DataTypeEnum
        Dim intSize As Integer
    End Structure
    '-------------------------------------------------------------------------------
    '   機能:       必要なテーブル・フィールドが存在するかをチェックする
    '               無かったら作成する
    '   返り値:     0:正常終了  
    '               1:パスの取得に失敗した
    '               99:その他エラー
    '-------------------------------------------------------------------------------
    Function pChkTableField() As eRetCode
        '------------------------------------------------------------
        'ローカル変数公開
        '------------------------------------------------------------
        Dim strPath As String           'ファイルパス
        Dim strMsg As String            'メッセージ
        Dim strConection As String
        Dim strDBFileName_IN_APP As String  'Appフォルダのデータベースファイル名
        Dim intGuideStep As Integer     '案内ステップ数
        Dim conChkADOX As ADOX.Catalog  'チェック用objADOX
        Dim conChkADO As ADODB.Connection 'チェック用objADO
        Dim conTable As ADOX.Table
        Dim strPathApp As String
        Dim strAppFullPath As String
        Dim strUserAppFullPath As String
        Dim bolBackFileMoveFlg As Boolean    '初めてのセットアップか？フラグ

        ' Stays failed when neither folder holds the database, when the file cannot be confirmed
        ' in the settings folder after placing it, or when opening or closing the connection
        ' throws; the schema helpers catch their own errors, so their failures do not change this
        ' result.
        pChkTableField = eRetCode.failed       'とりあえず失敗で初期化

        strMsg = ""
        strUserAppFullPath = ""
        strConection = ""
        intGuideStep = 0
        ' strPath is the settings folder that receives the database; strAppFullPath, built below,
        ' is the copy beside the executable.
        strPath = pGetPathSettingApp()

        '初期設定（アプリケーション直下にデータベースファイルがある想定）
        conChkADO = New ADODB.Connection
        conChkADOX = New ADOX.Catalog
        conTable = New ADOX.Table
        'バージョンアップの際
        strPathApp = pGetAppPath()
        strAppFullPath = pAdd_PathFileNet(strPathApp, pFILE_MDB)
        strDBFileName_IN_APP = pFILE_MDB  'Appフォルダ直下に置いてあるmdbファイル名

        '定数のユーザーアプリデータファイルフルパスファイル生成
        strUserAppFullPath = pAdd_PathFileNet(strPath, strDBFileName_IN_APP)

        bolBackFileMoveFlg = False
        ' The settings-folder copy takes precedence: the application-folder copy is only
        ' consulted, and only placed, when the settings-folder file is absent, so this routine
        ' does not overwrite an existing user database.
        pRetVal = pChk_File(strUserAppFullPath)
        If pRetVal = eRetCode.failed Then
            pRetVal = pChk_File(strAppFullPath)
            If pRetVal = eRetCode.failed Then
                ' ユーザーアプリデータとAppフォルダの両方にデータベースが無ければ
                ' エラー終了とする
            Else
                'Appフォルダ直下にファイルを準備して後、
                'Documentsフォルダにコピーする
                pCreateFolder(strPath)
                ' pCreateFolder runs first so the destination folder exists; the user path is then
                ' checked again, and only a successful recheck lets the schema checks run.
                pFileMove(strAppFullPath, strUserAppFullPath)
                pRetVal = pChk_File(strUserAppFullPath)
                If pRetVal = eRetCode.failed Then
                    strMsg = "指定のファイルが存在していません."
                    strMsg = strMsg & vbCrLf & "管理者に連絡してください."
                    MessageBox.Show(strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Else
                    bolBackFileMoveFlg = True
                End If
            End If
        Else
            bolBackFileMoveFlg = True
        End If

        ' The flag is False when neither folder holds the file (no message is shown in that case)
        ' or when the recheck failed; the function then returns failed without opening any
        ' connection.
        If bolBackFileMoveFlg = False Then Exit Function

        'AccessDBに接続
        strConection = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & strUserAppFullPath & ";"

        'テーブル一覧を取得.
        Try
            conChkADO.Open(strConection)
            ' The catalog shares this one open connection, so DDL run through conChkADO and column
            ' appends made through conChkADOX act on the same database.
            conChkADOX.ActiveConnection = conChkADO

            'M_PASSWORDテーブル存在チェックとSQLの発行
            pRetVal = AddTableToM_PASSWORD(conChkADO, conChkADOX)

            'フィールドが存在しているか？
            pRetVal = AppendField2M_USER(conChkADOX)
            'フィールドが存在しているか？
            pRetVal = AppendField2M_COMPANY(conChkADOX)
            ''フィールドが存在しているか？
            pRetVal = AppendField2M_PASSWORD(conChkADOX)

            ' The catalog reference is dropped before the connection it is bound to is closed.
            conChkADOX = Nothing
            conChkADO.Close()
            pChkTableField = eRetCode.ok
        Catch ex As Exception
            strMsg = "pChkTableField.でエラーがありました."
            strMsg = strMsg & vbCrLf & " " & ex.Message
            MessageBox.Show(strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try

        conChkADO = Nothing

    End Function

    '-------------------------------------------------------------------------------
    '   機能:       自動ログイン用の登録パスワード管理テーブルを追加する
    '   返り値:     0:正常終了  
    '               1:パスの取得に失敗した
    '               99:その他エラー
    '-------------------------------------------------------------------------------
    Private Function AddTableToM_PASSWORD(ByVal objDBADO As ADODB.Connection, ByVal objCat As ADOX.Catalog) As eRetCode
        '------------------------------------------------------------
        'ローカル変数公開
        '------------------------------------------------------------
        Dim strMsg As String            'メッセージ
        Dim rsADODB As ADODB.Recordset  ' ADO オブジェクト変数
        Dim tblADOX As ADOX.Table
        Dim bolFindTable As Boolean     'テーブル名称
        Dim bolReturn As Boolean
        Dim strSQL As String                'SQL発行文字列
        Dim strErrMsg As String

        ' Returns ok both when M_PASSWORD already exists and when the CREATE TABLE succeeds; only
        ' a failing DDL statement leaves it failed, after a message box.
        AddTableToM_PASSWORD = eRetCode.failed         'とりあえず失敗で初期化

        strMsg = ""
        bolFindTable = False
        bolReturn = False
        rsADODB = Nothing
        strErrMsg = ""
        strSQL = ""

        Try
            tblADOX = New ADOX.Table      'Tableオブジェクトでのテーブルの存在確認
            ' Indexing the Tables collection with a name it does not hold throws, so reaching the
            ' next line means the table exists, and the Catch treats any error as absence.
            tblADOX = objCat.Tables("M_PASSWORD")
            bolFindTable = True
            bolReturn = True
        Catch ex As Exception
            bolFindTable = False
        Finally
            tblADOX = Nothing
        End Try

        ' An existing table is left as it is even if its columns differ; missing columns are added
        ' later by AppendField2M_PASSWORD.
        If bolFindTable = True Then
            'すでに、テーブルが存在している場合

            '片付けて、正常終了
            AddTableToM_PASSWORD = eRetCode.ok
            Exit Function
        End If

        '---------------------------
        ' テーブルの追加処理
        '---------------------------
        Try

            'テーブルが存在しない場合
            '------------------------------------
            ' テーブルのDDL文
            ' テーブル名   「M_PASSWORD」
            '------------------------------------
            strSQL = " CREATE TABLE M_PASSWORD ("
            ' In Jet SQL, AUTOINCREMENT makes KeyNo a counter column and TEXT(n) a text column of
            ' at most n characters; the brackets allow the Japanese column names.
            strSQL = strSQL & "   [KeyNo]           AUTOINCREMENT PRIMARY KEY"
            strSQL = strSQL & "  ,[KEY_NAME]        TEXT(50)"
            strSQL = strSQL & "  ,[URL]             TEXT(250)"
            strSQL = strSQL & "  ,[USER_NAME]       TEXT(50)"
            strSQL = strSQL & "  ,[PASS_WORD]       TEXT(100)"
            strSQL = strSQL & "  ,[MONTH_ADD_FLG]   INTEGER"
            strSQL = strSQL & "  ,[無効FLG]         INTEGER"
            strSQL = strSQL & "  ,[作成日]          DATETIME"
            strSQL = strSQL & "  ,[更新日]          DATETIME"
            strSQL = strSQL & "  ,[作成端末]        TEXT(50)"
            strSQL = strSQL & "  ,[更新端末]        TEXT(50)"
            ' The statement has no remarks column; AppendField2M_PASSWORD adds it right after, so
            ' a newly created table and an older one end up with the same columns.
            strSQL = strSQL & ")"

            ' Run as plain SQL on the shared connection; if Jet rejects it, the exception goes to
            ' the Catch below and the result stays failed.
            objDBADO.Execute(strSQL)
            ' The catalog read its table list before the CREATE, so it is refreshed for the
            ' column check of M_PASSWORD that follows.
            objCat.Tables.Refresh()

            bolReturn = True
            AddTableToM_PASSWORD = eRetCode.ok
        Catch ex As Exception
            strErrMsg = "AddTableToM_PASSWORD.でエラーがありました."
            strErrMsg = strErrMsg & vbCrLf & " " & ex.Message
            MessageBox.Show(strErrMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try

    End Function
    '-------------------------------------------------------------------------------
    '   機能:       フィールドを追加する.
    '   返り値:     0:正常終了  
    '               1:パスの取得に失敗した
    '               99:その他エラー
    '-------------------------------------------------------------------------------
    Private Function AppendField(ByVal objCat As ADOX.Catalog, _
                                 ByVal strTableName As String, _
                                 ByVal infCol() As minfTableColumns) As eRetCode
        '------------------------------------------------------------
        'ローカル変数公開
        '------------------------------------------------------------
        Dim objtbl As ADOX.Table
        Dim objclm As ADOX.Column
        Dim strMsg As String            'メッセージ
        Dim ii As Integer
        Dim jj As Integer
        Dim intEndIdx As Integer
        Dim intIdxFindColCount As Integer

        ' Same matching and appending as the per-table routines below, for any table and list;
        ' infCol is passed ByVal, but the array object itself is shared, so the bolFind flags set
        ' here are visible in the caller's array.
        AppendField = eRetCode.failed       'とりあえず失敗で初期化

        strMsg = ""
        ii = 0
        jj = 0
        intEndIdx = 0
        ' Starts at -1 and rises by one per matched entry, so after the scan it equals matches
        ' minus one, the same scale as intEndIdx (entries minus one).
        intIdxFindColCount = -1
        intEndIdx = UBound(infCol)

        Try
            'テーブル定義追加用の検索対象とするADOXテーブルのオブジェクトをインスタンス化のために参照を追加する

            'テーブルオブジェクトに検索対象のデータベースのテーブルを設定する。イメージとしてはキャッシュ予定
            objtbl = New ADOX.Table
            objtbl = objCat.Tables(strTableName)
            'テーブル追加処理
            For Each objclm In objtbl.Columns
                ' The inner loop stops at the first list entry with the same name, so one table
                ' column marks at most one entry.
                For ii = 0 To intEndIdx
                    '名称一致検索
                    '一致した場合は
                    If objclm.Name = infCol(ii).strColumName Then
                        'フラグをセット.
                        infCol(ii).bolFind = True
                        intIdxFindColCount = intIdxFindColCount + 1
                        Exit For
                    End If
                Next ii
            Next

            ' Example: a two-entry list gives intEndIdx 1; if both names exist the count reaches 1
            ' and nothing is appended, if only one exists it stays 0 and 1 > 0 starts the append
            ' loop, which adds only entries whose bolFind is still False.
            If intEndIdx > intIdxFindColCount Then
                'フィールドが足りていない場合
                '追加を行う.
                For ii = 0 To intEndIdx
                    '名称一致検索で見つかっていなかった場合
                    If infCol(ii).bolFind = False Then
                        'フィールド追加処理を行う.
                        objclm = New ADOX.Column
                        With objclm
                            ' The Column object carries the name, type, size and nullability from
                            ' the list entry before it is handed to the table.
                            .Name = infCol(ii).strColumName
                            .Type = infCol(ii).enumType
                            .DefinedSize = infCol(ii).intSize
                            ''Null可
                            If infCol(ii).bolNotNull = False Then
                                .Attributes = ADOX.ColumnAttributesEnum.adColNullable
                            Else  '必須
                                .Attributes = ADOX.ColumnAttributesEnum.adColFixed
                            End If
                        End With

                        ' A failure jumps to the Catch, so entries after the failing one are not
                        ' tried, while columns appended before it remain.
                        objtbl.Columns.Append(objclm, ADOX.DataTypeEnum.adVarWChar)
                    End If
                Next ii
            End If
            ' ok means every listed column was found or appended without an error.
            AppendField = eRetCode.ok
        Catch ex As Exception
            strMsg = "エラーがありました." & ex.Message
            MsgBox(strMsg)
        End Try

        objtbl = Nothing

    End Function
    '-------------------------------------------------------------------------------
    '   機能:       フィールドを追加する.M_USER
    '   返り値:     0:正常終了  
    '               1:パスの取得に失敗した
    '               99:その他エラー
    '-------------------------------------------------------------------------------
    Private Function AppendField2M_USER(ByVal objCat As ADOX.Catalog) As eRetCode
        '------------------------------------------------------------
        'ローカル変数公開
        '------------------------------------------------------------
        Dim objtbl As ADOX.Table
        Dim objclm As ADOX.Column
        Dim strMsg As String            'メッセージ
        Dim infTableColumns() As minfTableColumns
        Dim ii As Integer
        Dim jj As Integer
        Dim intEndIdx As Integer
        Dim intIdxFindColCount As Integer

        ' Same steps as AppendField with the table fixed to M_USER and the list built here by
        ' SetM_USERColumns.
        AppendField2M_USER = eRetCode.failed       'とりあえず失敗で初期化

        strMsg = ""
        ii = 0
        jj = 0
        intEndIdx = 0
        intIdxFindColCount = -1
        ' A fresh list is built on every call, so every bolFind starts False.
        Call SetM_USERColumns(infTableColumns)
        intEndIdx = UBound(infTableColumns)

        Try
            'テーブルオブジェクトに検索対象のデータベースのテーブルを設定する。イメージとしてはキャッシュ予定
            objtbl = New ADOX.Table
            ' If M_USER does not exist the lookup throws, and the Catch shows the message and
            ' returns failed without adding anything.
            objtbl = objCat.Tables("M_USER")
            'テーブル追加処理
            For Each objclm In objtbl.Columns
                For ii = 0 To intEndIdx
                    '名称一致検索
                    '一致した場合は
                    If objclm.Name = infTableColumns(ii).strColumName Then
                        'フラグをセット.
                        infTableColumns(ii).bolFind = True
                        ' The M_USER list has one entry, so intEndIdx is 0: finding COMP_FLG
                        ' brings the count to 0 and the test below is false, while not finding it
                        ' leaves -1 and 0 > -1 adds it.
                        intIdxFindColCount = intIdxFindColCount + 1
                        Exit For
                    End If
                Next ii
            Next

            If intEndIdx > intIdxFindColCount Then
                'フィールドが足りていない場合
                '追加を行う.
                For ii = 0 To intEndIdx
                    '名称一致検索で見つかっていなかった場合
                    If infTableColumns(ii).bolFind = False Then
                        'フィールド追加処理を行う.
                        objclm = New ADOX.Column
                        With objclm
                            .Name = infTableColumns(ii).strColumName
                            .Type = infTableColumns(ii).enumType
                            .DefinedSize = infTableColumns(ii).intSize
                            ''Null可
                            If infTableColumns(ii).bolNotNull = False Then
                                .Attributes = ADOX.ColumnAttributesEnum.adColNullable
                            Else  '必須
                                .Attributes = ADOX.ColumnAttributesEnum.adColFixed
                            End If
                        End With

                        ' COMP_FLG is appended as nullable, since the list does not set
                        ' bolNotNull.
                        objtbl.Columns.Append(objclm, ADOX.DataTypeEnum.adVarWChar)
                    End If
                Next ii
            End If
            AppendField2M_USER = eRetCode.ok
        Catch ex As Exception
            strMsg = "エラーがありました." & ex.Message
            MsgBox(strMsg)
        End Try

        objtbl = Nothing

    End Function
    '-------------------------------------------------------------------------------
    '   機能:       M_USERテーブルのフィールド情報を保持.
    '-------------------------------------------------------------------------------
    Private Sub SetM_USERColumns(ByRef rInf() As minfTableColumns)

        ' i starts at -1 so the first increment gives index 0; each entry adds one, so UBound of
        ' the result is the entry count minus one.
        Dim i As Integer = -1

        ' A new one-slot array replaces whatever the caller passed, discarding any earlier flags;
        ' ReDim Preserve below grows it one slot per entry while keeping filled entries.
        ReDim rInf(0)

        '-----------------------
        'M_USERカラムの設定
        '-----------------------
        '無効FLC
        i = i + 1
        ReDim Preserve rInf(i)
        rInf(i).bolPKey = True
        rInf(i).strColumName = "COMP_FLG"
        rInf(i).enumType = ADOX.DataTypeEnum.adInteger
        rInf(i).intSize = 20

    End Sub

    '-------------------------------------------------------------------------------
    '   機能:       フィールドを追加する.M_COMPANY
    '   返り値:     0:正常終了  
    '               1:パスの取得に失敗した
    '               99:その他エラー
    '-------------------------------------------------------------------------------
    Private Function AppendField2M_COMPANY(ByVal objCat As ADOX.Catalog) As eRetCode
        '------------------------------------------------------------
        'ローカル変数公開
        '------------------------------------------------------------
        Dim objtbl As ADOX.Table
        Dim objclm As ADOX.Column
        Dim strMsg As String            'メッセージ
        Dim infTableColumns() As minfTableColumns
        Dim ii As Integer
        Dim jj As Integer
        Dim intEndIdx As Integer
        Dim intIdxFindColCount As Integer

        ' Same steps as AppendField2M_USER for M_COMPANY, with its list from SetM_COMPANYColumns.
        AppendField2M_COMPANY = eRetCode.failed       'とりあえず失敗で初期化

        strMsg = ""
        ii = 0
        jj = 0
        intEndIdx = 0
        intIdxFindColCount = -1
        Call SetM_COMPANYColumns(infTableColumns)
        intEndIdx = UBound(infTableColumns)

        Try
            'テーブルオブジェクトに検索対象のデータベースのテーブルを設定する。イメージとしてはキャッシュ予定
            objtbl = New ADOX.Table
            ' A missing M_COMPANY table makes this lookup throw, so the routine reports the error
            ' and returns failed.
            objtbl = objCat.Tables("M_COMPANY")
            'テーブル追加処理
            For Each objclm In objtbl.Columns
                For ii = 0 To intEndIdx
                    '名称一致検索
                    '一致した場合は
                    If objclm.Name = infTableColumns(ii).strColumName Then
                        'フラグをセット.
                        infTableColumns(ii).bolFind = True
                        intIdxFindColCount = intIdxFindColCount + 1
                        Exit For
                    End If
                Next ii
            Next

            ' With two entries intEndIdx is 1: both found gives a count of 1 and no append; only
            ' COMP_FLG found gives 0, so COMP_MAIL_ADDR alone is appended.
            If intEndIdx > intIdxFindColCount Then
                'フィールドが足りていない場合
                '追加を行う.
                For ii = 0 To intEndIdx
                    '名称一致検索で見つかっていなかった場合
                    If infTableColumns(ii).bolFind = False Then
                        'フィールド追加処理を行う.
                        objclm = New ADOX.Column
                        With objclm
                            .Name = infTableColumns(ii).strColumName
                            .Type = infTableColumns(ii).enumType
                            .DefinedSize = infTableColumns(ii).intSize
                            ''Null可
                            If infTableColumns(ii).bolNotNull = False Then
                                .Attributes = ADOX.ColumnAttributesEnum.adColNullable
                            Else  '必須
                                .Attributes = ADOX.ColumnAttributesEnum.adColFixed
                            End If
                        End With

                        ' Appends go through the catalog's connection to the same database file
                        ' that pChkTableField opened.
                        objtbl.Columns.Append(objclm, ADOX.DataTypeEnum.adVarWChar)
                    End If
                Next ii
            End If
            AppendField2M_COMPANY = eRetCode.ok
        Catch ex As Exception
            strMsg = "エラーがありました." & ex.Message
            MsgBox(strMsg)
        End Try

        objtbl = Nothing

    End Function
    '-------------------------------------------------------------------------------
    '   機能:       M_COMPANYテーブルのフィールド情報を保持.
    '-------------------------------------------------------------------------------
    Private Sub SetM_COMPANYColumns(ByRef rInf() As minfTableColumns)

        Dim i As Integer = -1

        ReDim rInf(0)

        '-----------------------
        'M_COMPANYカラムの設定
        '-----------------------
        '無効FLC
        i = i + 1
        ReDim Preserve rInf(i)
        rInf(i).bolPKey = True
        rInf(i).strColumName = "COMP_FLG"
        rInf(i).enumType = ADOX.DataTypeEnum.adInteger
        rInf(i).intSize = 20

        '会社メールアドレス
        i = i + 1
        ' Second entry: ReDim Preserve extends the array to two slots and keeps COMP_FLG at index
        ' 0.
        ReDim Preserve rInf(i)
        rInf(i).bolPKey = True
        rInf(i).strColumName = "COMP_MAIL_ADDR"
        rInf(i).enumType = ADOX.DataTypeEnum.adWChar
        ' 200 characters stays within Jet's 255-character limit for a text column.
        rInf(i).intSize = 200

    End Sub
    '-------------------------------------------------------------------------------
    '   機能:       フィールドを追加する.M_PASSWORD
    '   返り値:     0:正常終了  
    '               1:パスの取得に失敗した
    '               99:その他エラー
    '-------------------------------------------------------------------------------
    Private Function AppendField2M_PASSWORD(ByVal objCat As ADOX.Catalog) As eRetCode
        '------------------------------------------------------------
        'ローカル変数公開
        '------------------------------------------------------------
        Dim objtbl As ADOX.Table
        Dim objclm As ADOX.Column
        Dim strMsg As String            'メッセージ
        Dim infTableColumns() As minfTableColumns
        Dim ii As Integer
        Dim jj As Integer
        Dim intEndIdx As Integer
        Dim intIdxFindColCount As Integer

        ' Called after AddTableToM_PASSWORD, so M_PASSWORD exists here unless its creation failed,
        ' in which case the lookup below throws and this returns failed.
        AppendField2M_PASSWORD = eRetCode.failed       'とりあえず失敗で初期化

        strMsg = ""
        ii = 0
        jj = 0
        intEndIdx = 0
        intIdxFindColCount = -1
        Call SetM_PASSWORDColumns(infTableColumns)
        intEndIdx = UBound(infTableColumns)

        Try
            'テーブルオブジェクトに検索対象のデータベースのテーブルを設定する。イメージとしてはキャッシュ予定
            objtbl = New ADOX.Table
            objtbl = objCat.Tables("M_PASSWORD")
            'テーブル追加処理
            For Each objclm In objtbl.Columns
                For ii = 0 To intEndIdx
                    '名称一致検索
                    '一致した場合は
                    If objclm.Name = infTableColumns(ii).strColumName Then
                        'フラグをセット.
                        infTableColumns(ii).bolFind = True
                        intIdxFindColCount = intIdxFindColCount + 1
                        Exit For
                    End If
                Next ii
            Next

            ' The list holds only remarks, so intEndIdx is 0; a table made by the CREATE TABLE
            ' statement lacks it, the count stays -1, and remarks is appended as a nullable
            ' 100-character text column.
            If intEndIdx > intIdxFindColCount Then
                'フィールドが足りていない場合
                '追加を行う.
                For ii = 0 To intEndIdx
                    '名称一致検索で見つかっていなかった場合
                    If infTableColumns(ii).bolFind = False Then
                        'フィールド追加処理を行う.
                        objclm = New ADOX.Column
                        With objclm
                            .Name = infTableColumns(ii).strColumName
                            .Type = infTableColumns(ii).enumType
                            .DefinedSize = infTableColumns(ii).intSize
                            ''Null可
                            If infTableColumns(ii).bolNotNull = False Then
                                .Attributes = ADOX.ColumnAttributesEnum.adColNullable
                            Else  '必須
                                .Attributes = ADOX.ColumnAttributesEnum.adColFixed
                            End If
                        End With

                        ' On a table that already has remarks this line is not reached, so
                        ' repeated runs leave the table unchanged.
                        objtbl.Columns.Append(objclm, ADOX.DataTypeEnum.adVarWChar)
                    End If
                Next ii
            End If
            AppendField2M_PASSWORD = eRetCode.ok
        Catch ex As Exception
            strMsg = "エラーがありました." & ex.Message
            MsgBox(strMsg)
        End Try

        objtbl = Nothing

    End Function
    '-------------------------------------------------------------------------------
    '   機能:       M_PASSWORDテーブルのフィールド情報を保持.
    '-------------------------------------------------------------------------------
    Private Sub SetM_PASSWORDColumns(ByRef rInf() As minfTableColumns)

        ' Same indexing scheme as the other column lists: one entry, so UBound is 0.
        Dim i As Integer = -1

        ReDim rInf(0)

        '-----------------------
        'M_PASSWORDカラムの設定
        '-----------------------
        '備考
        i = i + 1
        ReDim Preserve rInf(i)
        rInf(i).bolPKey = True
        rInf(i).strColumName = "remarks"
        rInf(i).enumType = ADOX.DataTypeEnum.adWChar
        rInf(i).intSize = 100

    End Sub

End Module
