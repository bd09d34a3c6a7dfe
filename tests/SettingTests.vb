Imports System.IO

''' <summary>Settings.</summary>
Public Class SettingTests
    Inherits AppTest

    ''' <summary>
    ''' Lies inside the Setting folder, which Reset deletes, so each test starts without it.
    ''' </summary>
    Private ReadOnly OtherDir As String = Path.Combine(AppDir, "Setting", "other")

    ''' <summary>
    ''' The copy in OtherDir is taken after 佐藤 is added and before 山田 is. DbFile then lists both
    ''' contacts, while OtherDir's database has only 佐藤, so a list showing just 佐藤 proves a reload
    ''' from OtherDir.
    ''' </summary>
    Private Function StartWithOtherFolder() As frmMain
        UseDatabase()
        AddUser("佐藤", "さとう", "アルファ商事", "あるふぁ")
        Directory.CreateDirectory(OtherDir)
        File.Copy(DbFile, Path.Combine(OtherDir, "braneRix.mdb"))
        AddUser("山田", "やまだ", "ベータ", "べーた")
        Return StartMain()
    End Function

    <Test> Public Sub UpdateSavesEveryOptionAndMainListReloadsFromTheNewFolder()
        Dim f = StartWithOtherFolder()
        Assert.That(Surnames(f), [Is].EqualTo({"佐藤", "山田"}))
        Dim markFirst As Boolean = True
        ' frmSetting opens modally, so its answer is queued before the click. The answer runs from
        ' the dialog timer while CmdSetting's PerformClick waits.
        OnDialog(Sub(d)
                     Dim s = DirectCast(d, frmSetting)
                     markFirst = s.ChkMark.Checked
                     s.TxtPath.Text = OtherDir
                     s.txtSeparator.Text = ","
                     s.ChkMark.Checked = True
                     s.ChkMailMobile.Checked = False
                     s.ChkName.Checked = True
                     s.ChkAlwaysConnect.Checked = False
                     s.OptA.Checked = True
                     s.TxtGreetingComment.Text = "拝啓"
                     s.CmdUpDate.PerformClick()
                 End Sub)
        f.CmdSetting.PerformClick()

        Assert.That(markFirst, [Is].False)
        ' Options not touched keep their defaults. The expected lines fix the order the settings
        ' are written in, and OptA is saved as LayOutPattern:0.
        Assert.That(File.ReadAllLines(IniFile), [Is].EqualTo({
            "DataBasePath:" & OtherDir, "SEPARATOR:,", "GroupNameSelect:", "bolChkMailPC:True", "bolChkMailMobile:False",
            "bolChkCompanyName:True", "bolChkSelctionName1:True", "bolChkSelctionName2:True", "bolChkPostName:True",
            "bolChkFamilyName:True", "bolChkName:True", "bolConnect:False", "LayOutPattern:0", "GreetingComment:拝啓",
            "GreetingComment_COMPANY:お疲れさまです。", "bolMark:True"}))
        Assert.That(Surnames(f), [Is].EqualTo({"佐藤"}))
        ' Reading the rewritten settings file back must also succeed.
        Assert.That(pGetSaveAddressBookSetting(eGetSave.eGet, New pinfYpForm), [Is].EqualTo(eRetCode.ok))

        Dim shown As String = Nothing
        ' Reopening the dialog must show the saved folder and options. CmdClose leaves it without
        ' saving.
        OnDialog(Sub(d)
                     Dim s = DirectCast(d, frmSetting)
                     shown = s.TxtPath.Text & " " & s.ChkMark.Checked & " " & s.OptA.Checked & " " & s.ChkAlwaysConnect.Checked
                     s.CmdClose.PerformClick()
                 End Sub)
        f.CmdSetting.PerformClick()
        Assert.That(shown, [Is].EqualTo(OtherDir & " True True False"))
    End Sub

    <Test> Public Sub FolderWithoutDatabaseIsRefusedAndOnlyADroppedFolderFillsThePath()
        Dim f = StartWithOtherFolder()
        Dim saved = File.ReadAllText(IniFile)
        Dim empty = Directory.CreateDirectory(Path.Combine(SettingDir, "empty")).FullName
        ' Builds a FileDrop drop that carries a single path.
        Dim drop = Function(item As String) New DragEventArgs(New DataObject(DataFormats.FileDrop, {item}), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy)
        Dim afterFolder As String = Nothing, afterFile As String = Nothing
        OnDialog(Sub(d)
                     Dim s = DirectCast(d, frmSetting)
                     ' The empty folder is refused first. Then a dropped folder fills TxtPath, and
                     ' a dropped file is refused, leaving the folder path in place.
                     s.TxtPath.Text = empty
                     s.CmdUpDate.PerformClick()
                     Raise(s.TxtPath, "OnDragDrop", drop(OtherDir))
                     afterFolder = s.TxtPath.Text
                     Raise(s.TxtPath, "OnDragDrop", drop(DbFile))
                     afterFile = s.TxtPath.Text
                     s.CmdClose.PerformClick()
                 End Sub)
        f.CmdSetting.PerformClick()

        Assert.That(Messages, [Is].EqualTo({"指定のフォルダにはデータファイルが存在しません.", "ファイルは追加できません."}))
        Assert.That(afterFolder, [Is].EqualTo(OtherDir))
        Assert.That(afterFile, [Is].EqualTo(OtherDir))
        ' Closing without a successful update leaves the settings file unchanged byte for byte and
        ' the list still on the first folder.
        Assert.That(File.ReadAllText(IniFile), [Is].EqualTo(saved))
        Assert.That(Surnames(f), [Is].EqualTo({"佐藤", "山田"}))
    End Sub
End Class
