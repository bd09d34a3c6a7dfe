''' <summary>The head kana that LstKana filters on (pConvKana2Hiragana, used by browsing and adding a contact).</summary>
Public Class KanaTests
    <Test> Public Sub HeadKanaOfHiraganaKatakanaHalfWidthVoicedAndOthers()
        Dim heads = {"あおい", "ぎん", "ガス", "ｶﾞｽ", "ぱん", "ボート", "ゆき", "ろば", "をとこ", "ン", "ABC", "漢字"}.Select(Function(s) pConvKana2Hiragana(s))
        Assert.That(heads, [Is].EqualTo({"あ", "か", "か", "か", "は", "は", "や", "ら", "わ", "わ", "ABC", "漢字"}))
        Assert.That(Sub() pConvKana2Hiragana(""), Throws.Exception)
    End Sub
End Class
