Imports Microsoft.Win32

''' <summary>
''' 共通処理 (パス・ファイル・文字列・コントロール・レジストリ・データベース接続)
''' </summary>
Module basComm
    ''' <summary>
    ''' 返り値: 0:正常終了 1:失敗 99:その他エラー
    ''' </summary>
    Public Enum eRetCode
        ''' <summary>
        ''' Return codes shared by the modules; every helper shown here reports ok or failed and
        ''' never returns other.
        ''' </summary>
        ok = 0
        failed = 1
        other = 99
    End Enum

    ''' <summary>
    ''' 設定の読込(eGet)か保存(eSave)か
    ''' </summary>
    Public Enum eGetSave
        ''' <summary>
        ''' Direction flag for pGetSaveFormSetting: eSave writes the current form geometry, and any
        ''' other value reads it back.
        ''' </summary>
        eGet = 0
        eSave = 1
    End Enum

    ''' <summary>
    ''' Shared last-result slot that callers overwrite with each helper's return value, so it only
    ''' reflects the most recent call that assigned it.
    ''' </summary>
    Public pRetVal As eRetCode = eRetCode.ok

    ''' <summary>
    ''' Every part is zero-padded and ordered from year down to second, so timestamps stored as this
    ''' text also sort correctly as plain strings.
    ''' </summary>
    Public Const pFORMAT_DATE_YMDTIME As String = "yyyy/MM/dd HH:mm:ss"

    ''' <summary>
    ''' Per-user Run key, always opened under Registry.CurrentUser; a value here named after the
    ''' assembly makes Windows start the program at sign-in.
    ''' </summary>
    Private Const mREG_KEY_RUN As String = "Software\Microsoft\Windows\CurrentVersion\Run"

#Region "値の変換"
    ''' <summary>
    ''' 前後の空白を除いた文字列。Nothing と DBNull は strDefault、bolSpaceDelete で途中の空白も除く、bolZenkaku で全角にする
    ''' </summary>
    Public Function pIn2String(ByVal vIn As Object, ByVal bolSpaceDelete As Boolean, ByVal strDefault As String, ByVal bolZenkaku As Boolean) As String
        ' Nothing and DBNull return strDefault exactly as given, so the default is never trimmed,
        ' stripped or widened.
        If vIn Is Nothing OrElse IsDBNull(vIn) Then Return strDefault
        ' CStr converts non-string values first; Trim then removes leading and trailing
        ' whitespace, including tabs.
        pIn2String = CStr(vIn).Trim
        If bolSpaceDelete Then pIn2String = pIn2String.Replace(" ", "").Replace("　", "")
        ' StrConv Wide turns half-width characters into full-width ones, e.g. "abc1" becomes
        ' "ａｂｃ１".
        If bolZenkaku Then pIn2String = StrConv(pIn2String, VbStrConv.Wide)
    End Function

    ''' <summary>
    ''' 数値でなければ 0
    ''' </summary>
    Public Function pIn2Number(ByVal vIn As Object) As Long
        ' Anything IsNumeric rejects, such as "" or "12a", yields 0, while a padded numeric string
        ' like " 42 " passes.
        If vIn Is Nothing OrElse IsDBNull(vIn) OrElse Not IsNumeric(vIn) Then Return 0
        ' CLng rounds ties to the nearest even number, so "2.5" gives 2 and "3.5" gives 4; a value
        ' outside the Long range throws OverflowException.
        Return CLng(vIn)
    End Function

    ''' <summary>
    ''' Same guard as pIn2Number, but the fraction is kept and a Double is returned.
    ''' </summary>
    Public Function pIn2Numeric(ByVal vIn As Object) As Double
        If vIn Is Nothing OrElse IsDBNull(vIn) OrElse Not IsNumeric(vIn) Then Return 0
        Return CDbl(vIn)
    End Function
#End Region

#Region "パス・ファイル"
    Public Function pAdd_PathFile(ByVal strPath As String, ByVal strFile As String) As String
        ' Path.Combine adds a separator only when strPath lacks one and returns strFile alone if
        ' it is rooted, e.g. ("C:\a", "b.ini") gives "C:\a\b.ini".
        Return System.IO.Path.Combine(strPath, strFile)
    End Function

    ''' <summary>
    ''' ネットワークパス(\\サーバー\共有)にもファイル名を付ける
    ''' </summary>
    Public Function pAdd_PathFileNet(ByVal strPath As String, ByVal strFile As String) As String
        ' Path.Combine already handles UNC roots such as \\server\share, so this passes the call
        ' straight through.
        Return pAdd_PathFile(strPath, strFile)
    End Function

    Public Function pChk_File(ByVal strFile As String) As eRetCode
        If System.IO.File.Exists(strFile) Then Return eRetCode.ok
        Return eRetCode.failed
    End Function

    Public Function pChk_Folder(ByVal strPath As String) As eRetCode
        If System.IO.Directory.Exists(strPath) Then Return eRetCode.ok
        Return eRetCode.failed
    End Function

    Public Function pCreateFolder(ByVal strPath As String) As eRetCode
        Try
            ' CreateDirectory creates every missing parent and does nothing if the folder already
            ' exists, so repeated calls return ok; a bad path or denied access returns failed.
            System.IO.Directory.CreateDirectory(strPath)
            Return eRetCode.ok
        Catch ex As Exception
            Return eRetCode.failed
        End Try
    End Function

    ''' <summary>
    ''' 途中のフォルダも含めて作成する
    ''' </summary>
    Public Function pCreatePath(ByVal strPath As String) As eRetCode
        ' Delegates because Directory.CreateDirectory already builds the intermediate folders.
        Return pCreateFolder(strPath)
    End Function

    Public Function pFileMove(ByVal strFrom As String, ByVal strTo As String) As eRetCode
        Try
            ' File.Move throws if strTo already exists or strFrom is missing, so both cases return
            ' failed and nothing is overwritten.
            System.IO.File.Move(strFrom, strTo)
            Return eRetCode.ok
        Catch ex As Exception
            Return eRetCode.failed
        End Try
    End Function

    ''' <summary>
    ''' ファイルが無ければ ok、削除できなければ strMsg を表示して failed
    ''' </summary>
    Public Function pFileDelete(ByVal strFile As String, ByVal strMsg As String) As eRetCode
        Try
            ' A missing file is not an error: the Exists check skips Delete and the function
            ' reports ok.
            If System.IO.File.Exists(strFile) Then System.IO.File.Delete(strFile)
            Return eRetCode.ok
        Catch ex As Exception
            ' An empty strMsg suppresses the dialog, so callers can fail quietly.
            If strMsg.Length > 0 Then MessageBox.Show(strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return eRetCode.failed
        End Try
    End Function

    Public Function pGetAppPath() As String
        Return My.Application.Info.DirectoryPath
    End Function

    Public Function pGetApp2RouteExecuteName() As String
        ' Assembly name without extension; it names both the per-app settings folder and the
        ' Run-key value, so renaming the assembly orphans both.
        Return My.Application.Info.AssemblyName
    End Function

    ''' <summary>
    ''' bolFull: 4 桁のバージョン、そうでなければ メジャー.マイナー
    ''' </summary>
    Public Function pGetAppVersion(ByVal bolFull As Boolean) As String
        If bolFull Then Return My.Application.Info.Version.ToString
        Return My.Application.Info.Version.ToString(2)
    End Function

    ''' <summary>
    ''' AppData\Roaming\Galratec\(実行ファイル名) 無ければ作成する
    ''' </summary>
    Public Function pGetPath2AppDataRoamingGalratecAppExeRoute() As String
        ' Roaming AppData, then the fixed subfolder named here, then the assembly name, e.g.
        ' ...\AppData\Roaming\<subfolder>\MyApp.
        pGetPath2AppDataRoamingGalratecAppExeRoute = pAdd_PathFile(pAdd_PathFile(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Galratec"), pGetApp2RouteExecuteName())
        ' The create result is ignored, so the path is returned even if creation failed, and a
        ' later file write there raises the error instead.
        pCreatePath(pGetPath2AppDataRoamingGalratecAppExeRoute)
    End Function

    ''' <summary>
    ''' デスクトップ 無ければ作成する
    ''' </summary>
    Public Function pGetPath2DeskTop() As String
        pGetPath2DeskTop = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
        ' Same create-on-demand pattern as the AppData path; the create result is likewise
        ' ignored.
        pCreatePath(pGetPath2DeskTop)
    End Function

    Public Function pGetComputerName() As String
        Return Environment.MachineName
    End Function

    Public Function pGetScreenWidth() As Integer
        Return Screen.PrimaryScreen.Bounds.Width
    End Function
#End Region

#Region "文字列"
    ''' <summary>
    ''' Shift-JIS のバイト数 (全角 2、半角 1)
    ''' </summary>
    Public Function pLenByte(ByVal strIn As String) As Integer
        ' Shift-JIS counts kana and kanji as 2 bytes and ASCII as 1, e.g. "AあB" gives 4; going
        ' through pIn2String makes Nothing count as 0 and leaves edge spaces out of the count.
        Return System.Text.Encoding.GetEncoding("Shift-JIS").GetByteCount(pIn2String(strIn, False, "", False))
    End Function

    ''' <summary>
    ''' バイト数で intLen になるまで右に空白を足す
    ''' </summary>
    Public Function pAddRightSpace(ByVal strIn As String, ByVal intLen As Integer) As String
        Dim intByte As Integer = pLenByte(strIn)
        ' Strings already at or over intLen bytes come back unchanged and are never truncated.
        If intByte >= intLen Then Return strIn
        ' Pads by the byte shortfall, e.g. "あい" (4 bytes) padded to 6 gets 2 spaces, so
        ' fixed-width columns line up with mixed-width text.
        Return strIn & Space(intLen - intByte)
    End Function

    ''' <summary>
    ''' rBuf が改行で終わっていなければ改行してから strAdd を足す
    ''' </summary>
    Public Sub pAddTextCRLF(ByRef rBuf As String, ByVal strAdd As String)
        ' Adds no break to an empty buffer, and none when rBuf already ends in CRLF, so lines
        ' never get a doubled newline.
        If rBuf.Length > 0 AndAlso Not rBuf.EndsWith(vbCrLf) Then rBuf = rBuf & vbCrLf
        rBuf = rBuf & strAdd
    End Sub

    ''' <summary>
    ''' 空でない strAdd を足す、bolCRLF なら改行を挟む
    ''' </summary>
    Public Sub pMojiAdd(ByRef rBuf As String, ByVal strAdd As String, ByVal bolCRLF As Boolean)
        ' An empty strAdd adds nothing, not even the newline.
        If strAdd.Length = 0 Then Exit Sub
        ' Unlike pAddTextCRLF, the break is added whenever requested, even to an empty buffer or
        ' one that already ends in CRLF.
        If bolCRLF Then rBuf = rBuf & vbCrLf
        rBuf = rBuf & strAdd
    End Sub

    ''' <summary>
    ''' 配列の末尾に追加する。ReDim (0) のままの空の先頭要素は埋める
    ''' </summary>
    Public Sub pAddArrange2Moji(ByVal strAdd As String, ByRef rAry() As String)
        ' A Nothing array becomes one slot, and a one-slot array whose slot is still Nothing is
        ' reused instead of grown. E.g. Nothing plus "a" gives {"a"}, then adding "b" gives
        ' {"a","b"}.
        If rAry Is Nothing Then
            ReDim rAry(0)
        ElseIf UBound(rAry) > 0 OrElse rAry(0) IsNot Nothing Then
            ' ReDim Preserve copies every element into an array one larger, so each append costs a
            ' full copy.
            ReDim Preserve rAry(UBound(rAry) + 1)
        End If
        rAry(UBound(rAry)) = strAdd
    End Sub

    Public Function pBase64Encord(ByVal strIn As String, ByVal strEncoding As String) As String
        ' strEncoding decides the bytes that get encoded, so decoding must use the same encoding
        ' or non-ASCII text comes back garbled.
        Return Convert.ToBase64String(System.Text.Encoding.GetEncoding(strEncoding).GetBytes(strIn))
    End Function

    Public Function pBase64Decord(ByVal vIn As Object, ByVal strEncoding As String) As String
        ' The input is trimmed first; invalid Base64 throws FormatException to the caller because
        ' nothing here catches it.
        Return System.Text.Encoding.GetEncoding(strEncoding).GetString(Convert.FromBase64String(pIn2String(vIn, False, "", False)))
    End Function

    ''' <summary>
    ''' 列番号 → 列名 (1:A, 26:Z, 27:AA)
    ''' </summary>
    Public Function pColNo2ColName(ByVal objSheet As Object, ByVal intCol As Integer) As String
        pColNo2ColName = ""
        ' Bijective base 26: subtracting 1 before Mod and before dividing makes 26 map to Z
        ' instead of a zero digit. For 28, 27 Mod 26 = 1 gives B, then 27\26 = 1; 0 Mod 26 = 0
        ' gives A, then 0, so the result is AB. Zero or a negative number yields "".
        Do While intCol > 0
            pColNo2ColName = Chr(Asc("A") + (intCol - 1) Mod 26) & pColNo2ColName
            intCol = (intCol - 1) \ 26
        Loop
    End Function
#End Region

#Region "コントロール"
    ''' <summary>
    ''' bolClear で一覧を消してから strItem を追加する (bolSorted, bolTop, bolUnique は未使用)
    ''' </summary>
    Public Sub pAddListBoxItem(ByVal strItem As String, ByVal objList As ListBox, ByVal bolClear As Boolean, ByVal bolSelect As Boolean, ByVal bolRedraw As Boolean, ByVal bolSorted As Boolean, ByVal bolTop As Boolean, ByVal bolUnique As Boolean, ByVal bolFocus As Boolean)
        If bolClear Then objList.Items.Clear()
        objList.Items.Add(strItem)
        ' The new item is always last, so selecting Count - 1 selects what was just added.
        If bolSelect Then objList.SelectedIndex = objList.Items.Count - 1
        ' Pairs with an earlier pControlRedrawOff by the caller.
        If bolRedraw Then pControlRedrawOn(objList)
        If bolFocus Then objList.Focus()
    End Sub

    Public Sub pComboBox2ComboBox(ByVal objFrom As ComboBox, ByVal objTo As ComboBox)
        ' The destination is emptied first, so this replaces its items rather than merging them.
        objTo.Items.Clear()
        For Each objItem As Object In objFrom.Items
            objTo.Items.Add(objItem)
        Next
    End Sub

    ''' <summary>
    ''' strText と同じ項目を選ぶ。無ければ未選択
    ''' </summary>
    Public Sub pComboBox2SelectIndex(ByVal objCmb As ComboBox, ByVal strText As String)
        ' FindStringExact ignores case and returns -1 when nothing matches, and that value clears
        ' the selection.
        objCmb.SelectedIndex = objCmb.FindStringExact(strText)
    End Sub

    Public Sub pControlRedrawOff(ByVal objList As ListBox)
        ' BeginUpdate calls nest, and painting resumes only after each one is matched by an
        ' EndUpdate through pControlRedrawOn.
        objList.BeginUpdate()
    End Sub

    Public Sub pControlRedrawOn(ByVal objList As ListBox)
        objList.EndUpdate()
    End Sub

    ''' <summary>
    ''' 選んだフォルダ、キャンセルなら ""
    ''' </summary>
    Public Function pOpenFolderDialog(ByVal strTitle As String, ByVal strPath As String, ByVal bolNewFolder As Boolean) As String
        Using objDlg As New FolderBrowserDialog
            objDlg.Description = strTitle
            ' Sets the folder that is highlighted when the dialog opens.
            objDlg.SelectedPath = strPath
            objDlg.ShowNewFolderButton = bolNewFolder
            If objDlg.ShowDialog() = DialogResult.OK Then Return objDlg.SelectedPath
        End Using
        ' Cancel or close ends up here, after the Using block has disposed the dialog.
        Return ""
    End Function

    ''' <summary>
    ''' bolLow でウィンドウを最背面に、そうでなければ最前面に
    ''' </summary>
    Public Sub pSetWindowPos2Low(ByVal hWnd As IntPtr, ByVal bolLow As Boolean)
        ' Only a handle owned by a WinForms Form in this process resolves; any other handle makes
        ' this a no-op.
        Dim objForm As Form = TryCast(Control.FromHandle(hWnd), Form)
        If objForm Is Nothing Then Exit Sub
        ' TopMost is cleared before sending the form back so it does not stay above other windows,
        ' and set when bringing it forward.
        objForm.TopMost = Not bolLow
        If bolLow Then
            objForm.SendToBack()
        Else
            objForm.BringToFront()
        End If
    End Sub
#End Region

#Region "環境・レジストリ"
    ''' <summary>
    ''' ドメイン TOA では使えない (True:NG)。bolMsg でメッセージを出す
    ''' </summary>
    Public Function pNGDomainTOA(ByVal bolMsg As Boolean) As Boolean
        ' Compares the logon domain without regard to case against one fixed name; any other
        ' domain returns False at once and shows no message.
        If UCase(Environment.UserDomainName) <> "TOA" Then Return False
        If bolMsg Then MessageBox.Show("このドメインでは使用できません.", "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Return True
    End Function

    ''' <summary>
    ''' OS 起動時の自動起動が登録されていれば ok
    ''' </summary>
    Public Function pChkRegKey2AutoStart() As eRetCode
        Using objKey As RegistryKey = Registry.CurrentUser.OpenSubKey(mREG_KEY_RUN)
            ' A missing Run key gives Nothing and counts as not registered; only the presence of
            ' the value is checked, not the path it holds.
            If objKey IsNot Nothing AndAlso objKey.GetValue(pGetApp2RouteExecuteName()) IsNot Nothing Then Return eRetCode.ok
        End Using
        Return eRetCode.failed
    End Function

    Public Function pREGSet2AutoRun() As eRetCode
        Try
            ' CreateSubKey opens the key for writing and creates it if missing; the path is quoted
            ' so an install folder with spaces still launches.
            Using objKey As RegistryKey = Registry.CurrentUser.CreateSubKey(mREG_KEY_RUN)
                objKey.SetValue(pGetApp2RouteExecuteName(), """" & Application.ExecutablePath & """")
            End Using
            Return eRetCode.ok
        Catch ex As Exception
            Return eRetCode.failed
        End Try
    End Function

    Public Function pREGDel2AutoRun() As eRetCode
        Try
            ' A missing key leaves objKey as Nothing, and that exception, like a missing value in
            ' DeleteValue, is reported as failed.
            Using objKey As RegistryKey = Registry.CurrentUser.OpenSubKey(mREG_KEY_RUN, True)
                objKey.DeleteValue(pGetApp2RouteExecuteName())
            End Using
            Return eRetCode.ok
        Catch ex As Exception
            Return eRetCode.failed
        End Try
    End Function
#End Region

#Region "データベース接続"
    ''' <summary>
    ''' Set by pOLEDBConnectDB after a successful Open and cleared by each disconnect; it is
    ''' module-wide, so it tracks whichever connection was last opened or closed.
    ''' </summary>
    Private mbolConnect As Boolean = False

    ''' <summary>
    ''' 共有の接続 pMDBConn が開いているか
    ''' </summary>
    Public ReadOnly Property pbolOLEDBConnect As Boolean
        Get
            ' Reads only the flag and a non-Nothing pMDBConn, not the connection's own State.
            Return mbolConnect AndAlso pMDBConn IsNot Nothing
        End Get
    End Property

    ''' <summary>
    ''' strFile (Access mdb) に接続する
    ''' </summary>
    Public Function pOLEDBConnectDB(ByVal strFile As String, ByRef rConn As OleDb.OleDbConnection, ByVal strUser As String, ByVal strPassword As String, ByVal bolOption As Boolean, ByVal strOption As String) As eRetCode
        ' Closes whatever rConn held before and clears the flag, so a failed open leaves the flag
        ' False.
        pOLEDBDisConnectDB(rConn)
        Try
            ' Jet 4.0 OLE DB provider with strFile as the data source.
            rConn = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & strFile & ";")
            rConn.Open()
            ' Set only after Open succeeds; an exception leaves rConn holding an unopened
            ' connection and the flag False.
            mbolConnect = True
            Return eRetCode.ok
        Catch ex As Exception
            Return eRetCode.failed
        End Try
    End Function

    Public Function pOLEDBDisConnectDB(ByRef rConn As OleDb.OleDbConnection) As eRetCode
        If rConn IsNot Nothing Then rConn.Close()
        ' Cleared even when rConn is Nothing, and the result is always ok.
        mbolConnect = False
        Return eRetCode.ok
    End Function
#End Region
End Module
