Imports System.IO

''' <summary>Excel export.</summary>
Public Class ExportTests
    Inherits AppTest

    <Test> Public Sub SelectedContactsGoToMemberlistOnTheDesktop()
        UseDatabase()
        AddUser("佐藤", "さとう", "アルファ商事", "あるふぁ", address2:="1-2-3")
        AddUser("鈴木", "すずき", "ガンマ", "がんま", hide:=9, address2:="4-5-6")
        AddUser("山田", "やまだ", "ベータ", "べーた")
        Dim f = StartMain()
        ' 全て is needed so the hidden 鈴木 can be selected. Rows 0 and 1 are 佐藤 and *鈴木, in
        ' company-reading order.
        f.CmbGroup.Text = "全て"
        SelectRows(f, 0, 1)
        f.objMenuPutListExcel.PerformClick()

        Assert.That(Messages, [Is].EqualTo({"出力が終了しました."}))
        Dim lines = File.ReadAllLines(Path.Combine(pGetPath2DeskTop(), "Memberlist.xls"))
        Assert.That(lines.Length, [Is].EqualTo(3))
        Dim header = lines(0).Split(vbTab(0))
        Assert.That(header.Length, [Is].EqualTo(23))
        Assert.That({header(0), header(1), header(15), header(22)}, [Is].EqualTo({"管理No", "氏名", "住所2", "表示フラグ"}))
        Dim sato = lines(1).Split(vbTab(0))
        Dim suzuki = lines(2).Split(vbTab(0))
        Assert.That({sato(1), sato(15), sato(22)}, [Is].EqualTo({"佐藤 太郎", "1-2-3", "○"}))
        Assert.That({suzuki(1), suzuki(15), suzuki(22)}, [Is].EqualTo({"鈴木 太郎", "4-5-6", "×"}))
    End Sub
End Class
