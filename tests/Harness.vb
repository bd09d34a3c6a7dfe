Imports System.IO

''' <summary>
''' Each test begins with the shipped database beside the exe, no settings, no Run value and no
''' open form.
''' </summary>
Public MustInherit Class AppTest
    <SetUp> Public Sub ResetProgram()
        Reset()
    End Sub

    <TearDown> Public Sub CloseForms()
        For Each f In Application.OpenForms.Cast(Of Form).ToList()
            f.Dispose()
        Next
    End Sub
End Class

''' <summary>
''' Test helpers: frmMain started the way My.Application starts it, modal dialogs answered from a
''' timer, and the database read and filled.
''' </summary>
Module Harness
    Public ReadOnly AppDir As String = pGetAppPath()
    Public ReadOnly SettingDir As String = Path.Combine(AppDir, "Setting")
    Public ReadOnly DbFile As String = Path.Combine(SettingDir, "braneRix.mdb")
    Public ReadOnly ShippedDb As String = Path.Combine(AppDir, "braneRix.mdb")
    Public ReadOnly IniFile As String = Path.Combine(pGetPath2AppDataRoamingGalratecAppExeRoute(), "aldafenYellowPage.ini")
    Private ReadOnly Pristine As String = Path.Combine(AppDir, "pristine.mdb")

    ''' <summary>Texts of the message boxes that came up.</summary>
    Public Messages As New List(Of String)
    Private ReadOnly Answers As New Queue(Of Action(Of Form))
    Private WithEvents DialogTimer As Timer
    Private ReadOnly Handled As New Dictionary(Of Form, Date)

    Public Sub Reset()
        If Not File.Exists(Pristine) Then File.Copy(ShippedDb, Pristine)
        File.Copy(Pristine, ShippedDb, True)
        If Directory.Exists(SettingDir) Then Directory.Delete(SettingDir, True)
        For Each f In Directory.GetFiles(pGetPath2AppDataRoamingGalratecAppExeRoute())
            File.Delete(f)
        Next
        If pChkRegKey2AutoStart() = eRetCode.ok Then pREGDel2AutoRun()
        Messages.Clear()
        Answers.Clear()
        pinfYp = Nothing
        pMDBConn = Nothing
        If DialogTimer IsNot Nothing Then DialogTimer.Dispose()
        DialogTimer = New Timer With {.Interval = 50}
        DialogTimer.Start()
        Handled.Clear()
    End Sub

    ''' <summary>
    ''' A settings file naming the Setting folder, which holds a copy of the shipped database brought
    ''' up to date by pChkTableField, as the first start leaves it.
    ''' </summary>
    Public Sub UseDatabase(ParamArray settings() As String)
        Directory.CreateDirectory(SettingDir)
        File.Copy(Pristine, DbFile, True)
        pChkTableField()
        File.WriteAllLines(IniFile, New String() {"DataBasePath:" & SettingDir}.Concat(settings).ToArray())
    End Sub

    ''' <summary>Starts frmMain as the program does and waits until its first Shown has loaded the list.</summary>
    Public Function StartMain() As frmMain
        Dim f As New frmMain
        f.Show()
        Pump(Function() f.CmbGroup.Items.Count > 0 AndAlso f.CmdAdd.Enabled)
        Return f
    End Function

    Public Sub Pump(ByVal done As Func(Of Boolean))
        Dim until As Date = Now.AddSeconds(20)
        Do Until done()
            If Now > until Then Assert.Fail("timed out; messages: " & String.Join(" | ", Messages))
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
    End Sub

    ''' <summary>The next modal dialog is handed to this action; a message box left over is OK'd.</summary>
    Public Sub OnDialog(ByVal action As Action(Of Form))
        Answers.Enqueue(action)
    End Sub

    Public Sub AnswerMessage(ByVal result As DialogResult)
        OnDialog(Sub(f) f.DialogResult = result)
    End Sub

    Private Sub DialogTimer_Tick(sender As Object, e As EventArgs) Handles DialogTimer.Tick
        Dim top As Form = Nothing
        For Each f As Form In Application.OpenForms
            If f.Modal AndAlso f.Visible Then top = f
        Next
        If top Is Nothing Then Exit Sub
        If Handled.ContainsKey(top) Then
            ' A dialog still open long after it was answered fails the test instead of hanging it.
            If Now > Handled(top).AddSeconds(15) Then Messages.Add("left open: " & top.Text) : top.Close()
            Exit Sub
        End If
        Handled.Add(top, Now)
        Dim isMessage As Boolean = top.GetType().Name = "MessageBoxForm"
        If isMessage Then Messages.Add(CStr(top.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(top)))
        If Answers.Count > 0 Then
            Dim action = Answers.Dequeue()
            top.BeginInvoke(Sub()
                                Try
                                    action(top)
                                Catch ex As Exception
                                    Messages.Add("error: " & ex.ToString)
                                    top.Close()
                                End Try
                            End Sub)
        ElseIf isMessage Then
            top.DialogResult = DialogResult.OK
        End If
    End Sub

    ''' <summary>Raises a protected On... method of a control, as a click, a key or a drop does.</summary>
    Public Sub Raise(ByVal ctl As Control, ByVal name As String, ByVal e As EventArgs)
        GetType(Control).GetMethod(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(ctl, {e})
    End Sub

    ''' <summary>Runs SQL on the test's database and returns the rows.</summary>
    Public Function Sql(ByVal text As String, ParamArray values() As Object) As List(Of Object())
        Dim rows As New List(Of Object())
        Dim conn As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbFile & ";")
        conn.Open()
        Try
            Dim cmd As New OleDb.OleDbCommand With {.Connection = conn, .CommandText = text}
            For Each v In values
                cmd.Parameters.AddWithValue("?", v)
            Next
            Dim rs = cmd.ExecuteReader()
            Do While rs.Read()
                Dim row(rs.FieldCount - 1) As Object
                For i = 0 To rs.FieldCount - 1
                    row(i) = rs(i)
                Next
                rows.Add(row)
            Loop
            rs.Close()
        Finally
            conn.Close()
        End Try
        Return rows
    End Function

    ''' <summary>The first column of each row.</summary>
    Public Function Column(ByVal text As String, ParamArray values() As Object) As String()
        Return Sql(text, values).Select(Function(r) r(0).ToString).ToArray()
    End Function

    ''' <summary>Puts a contact into M_USER with the kana keys pConvKana2Hiragana gives.</summary>
    Public Sub AddUser(ByVal sei As String, ByVal kanaSei As String, ByVal comp As String, ByVal kanaComp As String,
                       Optional ByVal group As Object = Nothing, Optional ByVal hide As Integer = 0, Optional ByVal inHouse As Integer = 0,
                       Optional ByVal address2 As String = "")
        Sql("Insert Into M_USER (氏, 名, かな検索氏, かな検索キー, 会社名, 会社名略名, かな検索会社名, かな検索会社キー, 部署名1, 部署名2, 役職名, 電話番号, 携帯電話番号, " &
            "メールアドレスPC, メールアドレス携帯, 郵便番号, 住所1, 住所2, ビル名, グループA, 表示フラグ, COMP_FLG) Values (?, '太郎', ?, ?, ?, ?, ?, ?, '営業部', '一課', '課長', " &
            "'03-1111-2222', '090-3333-4444', ?, ?, '100-0001', '東京都千代田区', ?, '', ?, ?, ?)",
            sei, kanaSei, pConvKana2Hiragana(kanaSei), comp, comp, kanaComp, If(kanaComp = "", "", pConvKana2Hiragana(kanaComp)),
            kanaSei & "@pc.example", kanaSei & "@mobile.example", address2, group, hide, inHouse)
    End Sub

    ''' <summary>The 氏 of each list row by its AUTO_NO, with the * of a hidden row.</summary>
    Public Function Surnames(ByVal f As frmMain) As String()
        Return f.lstName.Items.Cast(Of Object).Select(Function(o) Surname(o.ToString)).ToArray()
    End Function

    Private Function Surname(ByVal row As String) As String
        Dim v = Split(row, vbTab)
        Return If(v(0).StartsWith("*"), "*", "") & Column("Select 氏 From M_USER Where AUTO_NO = ?", CLng(v(5)))(0)
    End Function

    Public Sub SelectRows(ByVal f As frmMain, ParamArray indexes() As Integer)
        f.lstName.ClearSelected()
        For Each i In indexes
            f.lstName.SetSelected(i, True)
        Next
    End Sub

    ''' <summary>Closes frmMain through 終了 and its confirmation.</summary>
    Public Sub CloseMain(ByVal f As frmMain)
        AnswerMessage(DialogResult.Yes)
        f.CmdClose.PerformClick()
        Pump(Function() Not f.Visible)
        f.Dispose()
    End Sub
End Module
