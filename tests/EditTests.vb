''' <summary>Add a contact, edit a contact.</summary>
Public Class EditTests
    Inherits AppTest

    <Test> Public Sub AddedContactIsListedUnderItsKanaRowWithCompanyAndGroup()
        UseDatabase()
        AddUser("佐藤", "さとう", "アルファ商事", "あるふぁ", group:="取引先")
        Sql("Insert Into M_GROUP (グループ名) Values ('取引先')")
        Dim f = StartMain()
        Dim groups As String() = Nothing
        ' The handler is set before CmdAdd is clicked because it acts on the frmEdit that the
        ' click opens. It records the group choices at that moment, which come from M_GROUP.
        OnDialog(Sub(d)
                     Dim e = DirectCast(d, frmEdit)
                     groups = e.CmbGroupB.Items.Cast(Of String).ToArray()
                     e.TxtSei.Text = "高橋"
                     e.TxtMei.Text = "花子"
                     e.TxtKanaSei.Text = "タカハシ"
                     e.TxtCompName.Text = "デルタ工業"
                     e.TxtKanaCompName.Text = "でるたこうぎょう"
                     e.TxtCompMailAddr.Text = "info@delta.example"
                     e.CmbGroupA.Text = "協力会社"
                     e.CmdUpdate.PerformClick()
                 End Sub)
        f.CmdAdd.PerformClick()

        Assert.That(groups, [Is].EqualTo({"取引先"}))
        ' Both search keys become the kana row "た": タカハシ from katakana, and でるたこうぎょう with its
        ' voiced で taken as た.
        Assert.That(Sql("Select かな検索キー, かな検索会社キー From M_USER Where 氏 = '高橋'")(0), [Is].EqualTo({"た", "た"}))
        ' Only the part of the address from "@" on is kept as the company's mail domain.
        Assert.That(Column("Select COMP_MAIL_ADDR From M_COMPANY Where 会社名 = 'デルタ工業'"), [Is].EqualTo({"@delta.example"}))
        ' A group typed in the dialog that is not yet in M_GROUP is added to it and to the main
        ' CmbGroup.
        Assert.That(Column("Select グループ名 From M_GROUP Order By グループ名"), [Is].EquivalentTo({"取引先", "協力会社"}))
        Assert.That(f.CmbGroup.Items, Does.Contain("協力会社"))
        f.LstKana.Text = "た"
        Assert.That(Surnames(f), [Is].EqualTo({"高橋"}))
        f.CmbGroup.Text = "協力会社"
        Assert.That(Surnames(f), [Is].EqualTo({"高橋"}))
    End Sub

    <Test> Public Sub SameNameAsksBeforeAddingAndEmptySurnameIsRefused()
        UseDatabase()
        AddUser("佐藤", "さとう", "", "")
        Dim f = StartMain()
        OnDialog(Sub(d)
                     Dim e = DirectCast(d, frmEdit)
                     ' The first click has no surname and is refused. The second click matches the
                     ' stored 佐藤 太郎; the No answer is queued before that click, so nothing is
                     ' added and the count stays 1.
                     e.TxtKanaSei.Text = "さとう"
                     e.CmdUpdate.PerformClick()
                     e.TxtSei.Text = "佐藤"
                     e.TxtMei.Text = "太郎"
                     AnswerMessage(DialogResult.No)
                     e.CmdUpdate.PerformClick()
                     e.CmdClose.PerformClick()
                 End Sub)
        f.CmdAdd.PerformClick()

        Assert.That(Messages, [Is].EqualTo({"氏が未設定です.", "同姓同名が登録されています." & vbCrLf & "登録しますか?"}))
        Assert.That(Column("Select count(*) From M_USER"), [Is].EqualTo({"1"}))
    End Sub

    <Test> Public Sub EditedContactIsSavedHiddenAndInHouse()
        UseDatabase()
        AddUser("佐藤", "さとう", "アルファ商事", "あるふぁ", group:="取引先")
        AddUser("山田", "やまだ", "ベータ", "べーた", group:="協力会社")
        ' 佐藤 is in 取引先 by group A and 協力会社 by group B, while 山田 uses 協力会社 as group A.
        Sql("Update M_USER Set グループB = '協力会社' Where 氏 = '佐藤'")
        Sql("Insert Into M_GROUP (グループ名) Values ('取引先'), ('協力会社')")
        Dim f = StartMain()
        Dim loaded As String = Nothing
        OnDialog(Sub(d)
                     Dim e = DirectCast(d, frmEdit)
                     loaded = e.TxtSei.Text & "/" & e.TxtKanaSei.Text & "/" & e.TxtCompName.Text & "/" & e.CmbGroupA.Text
                     e.TxtTel.Text = "03-9999-0000"
                     ' Clearing 佐藤's group A leaves 取引先 unused, so it drops out of M_GROUP. 協力会社
                     ' stays because it is still in use. The hidden 佐藤 leaves the default list and
                     ' shows as "*佐藤" under 全て.
                     e.CmbGroupA.Text = ""
                     e.ChkHide.Checked = True
                     e.CmdUpdate.PerformClick()
                 End Sub)
        f.lstName.SelectedIndex = 0
        f.CmdEdit.PerformClick()

        Assert.That(loaded, [Is].EqualTo("佐藤/さとう/アルファ商事/取引先"))
        Assert.That(Surnames(f), [Is].EqualTo({"山田"}))
        Assert.That(Column("Select グループ名 From M_GROUP"), [Is].EqualTo({"協力会社"}))
        f.CmbGroup.Text = "全て"
        Assert.That(Surnames(f), [Is].EqualTo({"*佐藤", "山田"}))
        f.CmbGroup.Text = "非表示"
        Assert.That(Surnames(f), [Is].EqualTo({"*佐藤"}))
        f.lstName.SelectedIndex = 0
        Assert.That(f.txtTelNo.Text, [Is].EqualTo("03-9999-0000"))

        ' Back in 会社順, row 0 is 山田, the only visible contact. The menu edit opens the same dialog
        ' as CmdEdit, and in-house shows as "@@@社内@@@@" in the fifth tab field and as COMP_FLG 1.
        f.CmbGroup.Text = "会社順"
        OnDialog(Sub(d)
                     Dim e = DirectCast(d, frmEdit)
                     e.ChkInHouse.Checked = True
                     e.CmdUpdate.PerformClick()
                 End Sub)
        f.lstName.SelectedIndex = 0
        f.objMenuEDIT.PerformClick()
        Assert.That(Split(f.lstName.Items(0).ToString, vbTab)(4), [Is].EqualTo("@@@社内@@@@"))
        Assert.That(Column("Select COMP_FLG From M_USER Where 氏 = '山田'"), [Is].EqualTo({"1"}))
    End Sub
End Class
