''' <summary>Browse, show one, select all / none.</summary>
Public Class BrowseTests
    Inherits AppTest

    ''' <summary>
    ''' Five contacts: 佐藤 in group 取引先, 鈴木 with hide 9, 田中 with inHouse 1, and Smith with Latin
    ''' names and a katakana reading. 取引先 is also put into M_GROUP, which is what lets the tests
    ''' pick it in CmbGroup.
    ''' </summary>
    Private Function StartWithContacts() As frmMain
        UseDatabase()
        AddUser("佐藤", "さとう", "アルファ商事", "あるふぁ", group:="取引先")
        AddUser("山田", "やまだ", "ベータ", "べーた")
        AddUser("鈴木", "すずき", "ガンマ", "がんま", hide:=9)
        AddUser("田中", "たなか", "自社", "じしゃ", inHouse:=1)
        AddUser("Smith", "スミス", "ABC", "ABC")
        Sql("Insert Into M_GROUP (グループ名) Values ('取引先')")
        Return StartMain()
    End Function

    ''' <summary>
    ''' The default "会社順" view leaves out the hidden 鈴木 and orders rows by company reading: ABC,
    ''' あるふぁ, じしゃ, べーた.
    ''' </summary>
    <Test> Public Sub ListsContactsOfKanaRowAndGroupInOrder()
        Dim f = StartWithContacts()
        Assert.That(f.CmbGroup.Text, [Is].EqualTo("会社順"))
        Assert.That(Surnames(f), [Is].EqualTo({"Smith", "佐藤", "田中", "山田"}))
        ' In 会社順 the kana row is matched against the company reading. "あ" keeps only あるふぁ. "か" is
        ' empty because がんま belongs to the hidden 鈴木. "他" holds the non-kana ABC.
        f.LstKana.Text = "あ"
        Assert.That(Surnames(f), [Is].EqualTo({"佐藤"}))
        f.LstKana.Text = "か"
        Assert.That(Surnames(f), [Is].Empty)
        f.LstKana.Text = "他"
        Assert.That(Surnames(f), [Is].EqualTo({"Smith"}))

        ' In 個人順 the personal reading is used instead, so さとう and the katakana スミス both fall under
        ' "さ".
        f.LstKana.Text = "さ"
        f.CmbGroup.Text = "個人順"
        Assert.That(Surnames(f), [Is].EqualTo({"佐藤", "Smith"}))
        Assert.That(f.lstName.Items(0).ToString, Does.StartWith("佐藤 太郎"))

        ' Index 0 lifts the kana filter, as the five rows under 全て show. Hidden rows carry a
        ' leading "*", and 非表示 lists only those.
        f.LstKana.SelectedIndex = 0
        f.CmbGroup.Text = "取引先"
        Assert.That(Surnames(f), [Is].EqualTo({"佐藤"}))
        f.CmbGroup.Text = "全て"
        Assert.That(Surnames(f), [Is].EqualTo({"Smith", "佐藤", "*鈴木", "田中", "山田"}))
        f.CmbGroup.Text = "非表示"
        Assert.That(Surnames(f), [Is].EqualTo({"*鈴木"}))
    End Sub

    ''' <summary>
    ''' 清水 has no company and follows 佐藤 in 個人順, so its item text must not keep アルファ商事 from the row
    ''' before.
    ''' </summary>
    <Test> Public Sub PersonalRowWithoutCompanyShowsNoCompanyOfTheRowBefore()
        UseDatabase()
        AddUser("佐藤", "さとう", "アルファ商事", "あるふぁ")
        AddUser("清水", "しみず", "", "")
        Dim f = StartMain()
        f.CmbGroup.Text = "個人順"
        Assert.That(Surnames(f), [Is].EqualTo({"佐藤", "清水"}))
        Assert.That(f.lstName.Items(1).ToString, Does.Not.Contain("アルファ商事"))
    End Sub

    ''' <summary>
    ''' Only the background is sampled, 3 pixels in from the right edge and 2 down. Row 0 (Smith)
    ''' serves as the ordinary row that must differ.
    ''' </summary>
    <Test> Public Sub InHouseRowIsDrawnBlueOnLightBlue()
        Dim f = StartWithContacts()
        Dim row = Array.IndexOf(Surnames(f), "田中")
        Using bmp As New Bitmap(f.lstName.Width, f.lstName.Height)
            f.lstName.DrawToBitmap(bmp, New Rectangle(0, 0, bmp.Width, bmp.Height))
            Dim r = f.lstName.GetItemRectangle(row)
            Dim other = f.lstName.GetItemRectangle(0)
            Assert.That(bmp.GetPixel(r.Right - 3, r.Top + 2).ToArgb, [Is].EqualTo(Color.LightBlue.ToArgb))
            Assert.That(bmp.GetPixel(other.Right - 3, other.Top + 2).ToArgb, [Is].Not.EqualTo(Color.LightBlue.ToArgb))
        End Using
    End Sub

    ''' <summary>
    ''' In 会社順, index 1 is 佐藤. The phone numbers, memo and tooltip come from the values AddUser
    ''' stores for every contact.
    ''' </summary>
    <Test> Public Sub ClickOnRowShowsPhonesPostAndTooltip()
        Dim f = StartWithContacts()
        f.lstName.SelectedIndex = 1
        Assert.That(f.txtTelNo.Text, [Is].EqualTo("03-1111-2222"))
        Assert.That(f.txtTelNoMobile.Text, [Is].EqualTo("090-3333-4444"))
        Assert.That(f.txtMemo.Text, [Is].EqualTo("課長 [営業部 一課]"))
        Assert.That(f.objToolTip.GetToolTip(f.lstName), Does.StartWith("アルファ商事").And.Contain("佐藤 太郎 (さとう)"))
    End Sub

    ''' <summary>
    ''' Select-all selects the four listed rows; the hidden 鈴木 is not among them.
    ''' </summary>
    <Test> Public Sub SelectAllAndNone()
        Dim f = StartWithContacts()
        f.objMenuCheckAll.PerformClick()
        Assert.That(f.lstName.SelectedIndices.Count, [Is].EqualTo(4))
        f.objMenuUnCheckALL.PerformClick()
        Assert.That(f.lstName.SelectedIndices.Count, [Is].EqualTo(0))
    End Sub
End Class
