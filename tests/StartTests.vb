Imports System.IO

''' <summary>Start, start with the OS, window, help.</summary>
Public Class StartTests
    Inherits AppTest

    ''' <summary>
    ''' Without a settings file, the start proposes the Setting folder in frmSetting, and answering
    ''' with CmdUpDate saves it.
    ''' </summary>
    <Test> Public Sub FirstStartMovesDatabaseIntoSettingsFolderAndOpensSettings()
        Dim proposed As String = Nothing
        OnDialog(Sub(d)
                     Dim s = DirectCast(d, frmSetting)
                     proposed = s.TxtPath.Text
                     s.CmdUpDate.PerformClick()
                 End Sub)

        Dim f = StartMain()

        Assert.That(proposed, [Is].EqualTo(SettingDir))
        Assert.That(File.Exists(DbFile), [Is].True)
        ' The shipped database is moved, not copied. Reset restores it from pristine.mdb before
        ' the next test.
        Assert.That(File.Exists(ShippedDb), [Is].False)
        Assert.That(f.CmbGroup.Items.Cast(Of String), [Is].EqualTo({"個人順", "会社順", "全て", "非表示"}))
        Assert.That(f.lstName.Items.Count, [Is].EqualTo(0))
        Assert.That(File.ReadAllText(IniFile), Does.Contain("DataBasePath:" & SettingDir))
        Assert.That(Messages, [Is].Empty)
    End Sub

    <Test> Public Sub StartOnSettingsLoadsGroupsAndListAndUpgradesSchemaOnce()
        ' Here the database is copied without pChkTableField and the rows go in before the start.
        ' Any schema upgrade asserted below is therefore done by the start itself.
        Directory.CreateDirectory(SettingDir)
        File.Copy(ShippedDb, DbFile)
        File.WriteAllText(IniFile, "DataBasePath:" & SettingDir)
        Sql("Insert Into M_USER (氏, 名, かな検索氏, かな検索キー, 会社名略名, かな検索会社キー, グループA, 表示フラグ) Values ('佐藤', '一郎', 'さとう', 'さ', 'アルファ', 'あ', '取引先', 0)")
        Sql("Insert Into M_GROUP (グループ名) Values ('取引先')")

        Dim f = StartMain()

        Assert.That(f.CmbGroup.Items.Cast(Of String), [Is].EqualTo({"個人順", "会社順", "全て", "非表示", "取引先"}))
        Assert.That(Surnames(f), [Is].EqualTo({"佐藤"}))
        Dim schema = String.Join(vbLf, Column("Select sql From sqlite_master Order By name"))
        Assert.That(schema, Does.Contain("CREATE TABLE M_PASSWORD"))
        Assert.That(Column("Select name From pragma_table_info('M_USER')"), Does.Contain("COMP_FLG"))
        Assert.That(Column("Select name From pragma_table_info('M_COMPANY')"), Does.Contain("COMP_FLG").And.Contain("COMP_MAIL_ADDR"))
        Assert.That(Column("Select name From pragma_table_info('M_PASSWORD')"), Does.Contain("remarks"))

        ' A second start after closing must find nothing more to upgrade: the schema text is
        ' unchanged and pChkTableField reports ok.
        CloseMain(f)
        StartMain()
        Assert.That(String.Join(vbLf, Column("Select sql From sqlite_master Order By name")), [Is].EqualTo(schema))
        Assert.That(pChkTableField(), [Is].EqualTo(eRetCode.ok))
        ' The only message is the close confirmation, which CloseMain answers Yes.
        Assert.That(Messages, [Is].EqualTo({"アドレスブックを終了します."}))
    End Sub

    <Test> Public Sub SettingsNamingAFolderWithoutDatabaseShowNoDataRow()
        File.WriteAllText(IniFile, "DataBasePath:" & Path.Combine(AppDir, "nowhere"))
        ' StartMain is not used because its wait needs groups in CmbGroup. Here the wait is for
        ' the single row shown in place of data, and the error message is OKd by the dialog timer
        ' because no answer is queued.
        Dim f As New frmMain
        f.Show()
        Pump(Function() f.CmdAdd.Enabled AndAlso f.lstName.Items.Count > 0)
        Assert.That(Messages, [Is].EqualTo({"指定のファイルが存在していません." & vbCrLf & "管理者に連絡してください."}))
        Assert.That(f.lstName.Items.Cast(Of String), [Is].EqualTo({"データファイルが存在しません."}))
    End Sub

    <Test> Public Sub StartWithTheOsSetsAndRemovesTheRunValue()
        UseDatabase()
        Dim f = StartMain()
        Assert.That(f.CmdStartUp.Text, [Is].EqualTo("SetStartUp"))

        ' Setting the Run value asks nothing, so no answer is queued. Only removal asks for
        ' confirmation, and answering No keeps the value.
        f.CmdStartUp.PerformClick()
        Assert.That(pChkRegKey2AutoStart(), [Is].EqualTo(eRetCode.ok))
        Assert.That(f.CmdStartUp.Text, [Is].EqualTo("UnStartUp"))

        AnswerMessage(DialogResult.No)
        f.CmdStartUp.PerformClick()
        Assert.That(pChkRegKey2AutoStart(), [Is].EqualTo(eRetCode.ok))

        AnswerMessage(DialogResult.Yes)
        f.CmdStartUp.PerformClick()
        Assert.That(pChkRegKey2AutoStart(), [Is].EqualTo(eRetCode.failed))
        Assert.That(f.CmdStartUp.Text, [Is].EqualTo("SetStartUp"))
        ' The confirmation appears twice, once for the No and once for the Yes.
        Assert.That(Messages, [Is].EqualTo({"自動起動を解除します." & vbCrLf & "よろしいですか?", "自動起動を解除します." & vbCrLf & "よろしいですか?"}))
    End Sub

    <Test> Public Sub CloseAfterConfirmationSavesPositionAndGroupForNextStart()
        UseDatabase()
        Sql("Insert Into M_GROUP (グループ名) Values ('取引先')")
        Dim f = StartMain()
        f.CmdLow.PerformClick()
        Assert.That(f.Visible, [Is].True)
        f.Location = New Point(30, 30)
        ' Dragging the picture moves the form by the mouse's offset from the press. (15,25) minus
        ' (5,5) is (10,20), so (30,30) becomes (40,50).
        Raise(f.picAldafen, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
        Raise(f.picAldafen, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, 15, 25, 0))
        Assert.That(f.Location, [Is].EqualTo(New Point(40, 50)))
        f.CmbGroup.Text = "取引先"

        ' Answering No to the close confirmation keeps the form open.
        AnswerMessage(DialogResult.No)
        f.CmdClose.PerformClick()
        Assert.That(f.Visible, [Is].True)

        CloseMain(f)
        f = StartMain()
        Assert.That(f.Location, [Is].EqualTo(New Point(40, 50)))
        Assert.That(f.CmbGroup.Text, [Is].EqualTo("取引先"))
    End Sub

    <Test> Public Sub FirstStartWithoutSavedPositionIsCentred()
        UseDatabase()
        Dim f = StartMain()
        ' Centred means Left equals half the spare working-area width. For example, a 1920-wide
        ' area and a 400-pixel form give 760; one pixel of rounding is allowed.
        Assert.That(f.Left, [Is].EqualTo((Screen.PrimaryScreen.WorkingArea.Width - f.Width) \ 2).Within(1))
    End Sub

    <Test> Public Sub HelpThatCannotOpenShowsMessage()
        UseDatabase()
        Dim f = StartMain()
        f.CmdHelp.PerformClick()
        ' Pump lets the dialog timer record the error message before it is read.
        Pump(Function() Messages.Count > 0)
        Assert.That(Messages(0), Does.StartWith("CmdHelp_Click.で処理エラーがありました."))
    End Sub
End Class
