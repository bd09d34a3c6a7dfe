''' <summary>Passwords.</summary>
Public Class PasswordTests
    Inherits AppTest

    ''' <summary>
    ''' Opens the password form on a fresh database. The form is looked up in Application.OpenForms
    ''' because no dialog answer is queued, so it must come up without blocking. Pump then waits
    ''' until the update button is enabled and the message label is hidden, the state the form's
    ''' loading leaves.
    ''' </summary>
    Private Function OpenPasswords() As frmPasswod
        UseDatabase()
        Dim f = StartMain()
        f.cmdPassword.PerformClick()
        Dim p = Application.OpenForms.OfType(Of frmPasswod).Single()
        Pump(Function() p.cmdUpdate.Enabled AndAlso Not p.lblMessage.Visible)
        Return p
    End Function

    ''' <summary>
    ''' Each Fill presses update once. A refusal arrives as a message box, which the dialog timer
    ''' records in Messages and OKs.
    ''' </summary>
    Private Sub Fill(ByVal p As frmPasswod, ByVal key As String, ByVal url As String, ByVal user As String, ByVal password As String)
        p.txtKeyName.Text = key
        p.txtURL.Text = url
        p.txtUserName.Text = user
        p.txtPassword.Text = password
        p.cmdUpdate.PerformClick()
    End Sub

    <Test> Public Sub NewEntryIsListedAndStoredAsBase64AndUpdatedInPlace()
        Dim p = OpenPasswords()
        Fill(p, "銀行", "https://bank.example", "user1", "秘密pass")
        Assert.That(p.lstPass.Items.Count, [Is].EqualTo(1))
        ' The list's fourth tab-separated field shows the plain password, while the table keeps
        ' the Base64 of its UTF-8 bytes.
        Assert.That(Split(p.lstPass.Items(0).ToString, vbTab)(3), [Is].EqualTo("秘密pass"))
        Assert.That(Column("Select PASS_WORD From M_PASSWORD"), [Is].EqualTo({Convert.ToBase64String(Text.Encoding.UTF8.GetBytes("秘密pass"))}))

        ' Selecting the row checks chkUpdate, so the next Fill with the same key overwrites that
        ' row in place and the count stays at one.
        p.lstPass.SelectedIndex = 0
        Assert.That(p.chkUpdate.Checked, [Is].True)
        Fill(p, "銀行", "https://bank.example", "user1", "newpass")
        Assert.That(p.lstPass.Items.Count, [Is].EqualTo(1))
        Assert.That(Column("Select PASS_WORD From M_PASSWORD"), [Is].EqualTo({"bmV3cGFzcw=="}))

        ' A different key adds a second row rather than replacing the first.
        Fill(p, "メール", "mail.example", "user2", "pw2")
        Assert.That(p.lstPass.Items.Count, [Is].EqualTo(2))
        Assert.That(Messages, [Is].Empty)
    End Sub

    <Test> Public Sub EmptyFieldAndQuoteAreRefused()
        Dim p = OpenPasswords()
        Fill(p, "銀行", "https://bank.example", "", "secret")
        ' The single quote is refused on its own, with every field filled.
        Fill(p, "銀行", "https://bank.example", "user1", "it's")
        Assert.That(Messages, [Is].EqualTo({"ユーザー名が未設定です.", "パスワードに、'(シングルコーテーション)が含まれています."}))
        Assert.That(Column("Select count(*) From M_PASSWORD"), [Is].EqualTo({"0"}))
    End Sub

    <Test> Public Sub LabelsCopyUserAndPasswordWithMonthAndTopMostIsKept()
        Dim p = OpenPasswords()
        Fill(p, "銀行", "https://bank.example", "user1", "secret")
        p.lstPass.SelectedIndex = 0
        Raise(p.lblUser, "OnClick", EventArgs.Empty)
        Assert.That(Clipboard.GetText, [Is].EqualTo("user1"))
        p.chkMonthAdd.Checked = True
        Raise(p.lblPW, "OnClick", EventArgs.Empty)
        Assert.That(Clipboard.GetText, [Is].EqualTo("secret" & Now.ToString("yyyyMM")))
        ' chkMonthAdd stays checked here, so with both boxes on, the copied suffix is the previous
        ' month's yyyyMM.
        p.chkMonthPrev.Checked = True
        Raise(p.lblPW, "OnClick", EventArgs.Empty)
        Assert.That(Clipboard.GetText, [Is].EqualTo("secret" & Now.AddMonths(-1).ToString("yyyyMM")))

        ' Closing the form and reopening it from frmMain must keep chkTopMost unchecked.
        p.chkTopMost.Checked = False
        p.cmdClose.PerformClick()
        Dim main = Application.OpenForms.OfType(Of frmMain).Single()
        main.cmdPassword.PerformClick()
        Assert.That(Application.OpenForms.OfType(Of frmPasswod).Single().chkTopMost.Checked, [Is].False)
    End Sub
End Class
