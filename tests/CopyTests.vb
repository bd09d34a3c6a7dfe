''' <summary>The four copies to the clipboard, each with two selected rows.</summary>
Public Class CopyTests
    Inherits AppTest

    ''' <summary>
    ''' A 25-character ruler that opens each mail and address block when it is included.
    ''' </summary>
    Private Const MARK As String = "----+----*----+----*----+"

    ''' <summary>佐藤 (アルファ商事), 田中 (in-house) and 山田 (ベータ), listed in that order.</summary>
    Private Function StartWithContacts(ParamArray settings() As String) As frmMain
        ' Each setting is a "name:value" string, such as "LayOutPattern:2".
        UseDatabase(settings)
        AddUser("佐藤", "さとう", "アルファ商事", "あるふぁ")
        AddUser("田中", "たなか", "自社", "じしゃ", inHouse:=1)
        AddUser("山田", "やまだ", "ベータ", "べーた")
        Return StartMain()
    End Function

    ''' <summary>
    ''' LayOutPattern 0 gives the company, department, section, title and name one line each. The
    ''' in-house 田中 loses the company line and gets "お疲れさまです。" in place of "お世話になっています。".
    ''' </summary>
    <Test> Public Sub CompanyNameAndMailWithMarkLineAndInHouseGreeting()
        Dim f = StartWithContacts("bolMark:True", "LayOutPattern:0")
        Dim sato = MARK & vbCrLf & "宛先(会社):" & vbCrLf & "さとう@pc.example" & vbCrLf & "宛先(携帯):" & vbCrLf & "さとう@mobile.example" & vbCrLf & vbCrLf &
                   "アルファ商事" & vbCrLf & "営業部" & vbCrLf & "一課" & vbCrLf & "課長" & vbCrLf & "佐藤 様" & vbCrLf & vbCrLf & "お世話になっています。" & vbCrLf
        Dim tanaka = MARK & vbCrLf & "宛先(会社):" & vbCrLf & "たなか@pc.example" & vbCrLf & "宛先(携帯):" & vbCrLf & "たなか@mobile.example" & vbCrLf & vbCrLf &
                     "営業部" & vbCrLf & "一課" & vbCrLf & "課長" & vbCrLf & "田中 様" & vbCrLf & vbCrLf & "お疲れさまです。" & vbCrLf

        SelectRows(f, 0, 1)
        f.objMenuCopyEmail.PerformClick()
        ' Each block ends in CRLF, and a blank CRLF pair separates two blocks.
        Assert.That(Clipboard.GetText, [Is].EqualTo(sato & vbCrLf & vbCrLf & tanaka & vbCrLf))

        SelectRows(f, 0)
        ' Ctrl+C through OnKeyDown yields the same text as the mail-copy menu for one row.
        Raise(f, "OnKeyDown", New KeyEventArgs(Keys.Control Or Keys.C))
        Assert.That(Clipboard.GetText, [Is].EqualTo(sato & vbCrLf))
    End Sub

    ''' <summary>
    ''' Pattern 2 puts the department, section, title and full name on one line; bolChkName adds the
    ''' given name 太郎. Rows 0 and 2 are 佐藤 and 山田, skipping 田中.
    ''' </summary>
    <Test> Public Sub CompanyNameInPatternCWithGivenNameAndOwnGreeting()
        Dim f = StartWithContacts("bolChkName:True", "LayOutPattern:2", "GreetingComment:いつもありがとうございます。")
        SelectRows(f, 0, 2)
        f.objMenuCopyCompName.PerformClick()
        Assert.That(Clipboard.GetText, [Is].EqualTo(
            "アルファ商事" & vbCrLf & "営業部 一課 課長 佐藤 太郎 様" & vbCrLf & vbCrLf & "いつもありがとうございます。" & vbCrLf & vbCrLf & vbCrLf &
            "ベータ" & vbCrLf & "営業部 一課 課長 山田 太郎 様" & vbCrLf & vbCrLf & "いつもありがとうございます。" & vbCrLf & vbCrLf))
    End Sub

    <Test> Public Sub MailAddressesEachAfterTheSeparator()
        ' With mobile mail turned off, each contact gives one line: the separator "," and then its
        ' pc address.
        Dim f = StartWithContacts("SEPARATOR:,", "bolChkMailMobile:False")
        SelectRows(f, 0, 2)
        f.objMenuCopyEmailAddr.PerformClick()
        Assert.That(Clipboard.GetText, [Is].EqualTo(",さとう@pc.example" & vbCrLf & ",やまだ@pc.example" & vbCrLf))
    End Sub

    <Test> Public Sub AddressBlock()
        Dim f = StartWithContacts()
        SelectRows(f, 0, 2)
        f.objMenuCopyAddress.PerformClick()
        ' Blocks hold the postcode, both phones, the address, company, department, section, title
        ' and full name, then "Mail:;" and the pc address, with no CRLF at the end.
        Dim block = Function(sei As String, kana As String, comp As String)
                        Return MARK & vbCrLf & "〒100-0001" & vbCrLf & "電    話:03-1111-2222" & vbCrLf & "携帯電話:090-3333-4444" & vbCrLf & "東京都千代田区" & vbCrLf &
                               comp & vbCrLf & "営業部" & vbCrLf & "一課" & vbCrLf & "課長" & vbCrLf & sei & " 太郎" & vbCrLf & vbCrLf & vbCrLf & "Mail:;" & kana & "@pc.example"
                    End Function
        Assert.That(Clipboard.GetText, [Is].EqualTo(block("佐藤", "さとう", "アルファ商事") & vbCrLf & vbCrLf & block("山田", "やまだ", "ベータ") & vbCrLf))
    End Sub
End Class
