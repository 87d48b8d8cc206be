''' <summary>
''' Tests the account lookup on the help-desk page through SiteBrowser. Each test signs in and looks
''' a login id up with GO, then reads what comes back: the account grid, the selected account's
''' detail labels, the info message or the error page. Later steps rely on the page and session
''' cookie that earlier steps left in the browser.
''' </summary>
Public Class AccountTests

    <Fact>
    Public Sub GoListsFiveAccountsSelectsTheFirstAndShowsItsDetails()
        Dim browser As SiteBrowser = SiteBrowser.WithCustomer("amira.haddad")
        Dim accounts As List(Of String()) = browser.GridRows("uxaccountdetailsGV")
        ' Column 1 of each grid row is the account number. Five rows here, together with a Page$2
        ' pager link, put the sixth account on page two.
        Assert.Equal({"011-0100-0001001", "011-0200-0001002", "012-0300-0001003", "011-0400-0001004", "012-0100-0001005"}, accounts.Select(Function(a) a(1)))
        Assert.Contains("Page$2", browser.Page)
        ' The grid names its first data row ctl02. That row's radio comes back checked, so the
        ' details below belong to accounts(0).
        Assert.Matches("id=""uxaccountdetailsGV_ctl02_uxselectrdo_0""[^>]*checked=""checked""", browser.Page)
        Assert.Equal("Amira Haddad", browser.TextOf("lblUseName_Val"))
        Assert.Equal("Savings Account", browser.TextOf("uxClientAccountTitle"))
        Assert.Equal("Harbour Street", browser.TextOf("uxBranchName"))
        Assert.Equal("amira.haddad@mail.example", browser.TextOf("uxClientEmail"))
        Assert.Equal("17-May-1984", browser.TextOf("uxDateOfBirth"))
        ' Column 4 is the balance, and a credit balance is labelled as that cell plus " Cr".
        Assert.Equal(accounts(0)(4) & " Cr", browser.TextOf("uxClientBalance"))
    End Sub

    <Fact>
    Public Sub UnknownLoginIdAsksForAValidOne()
        Dim browser As SiteBrowser = SiteBrowser.WithCustomer("no.such.login")
        Assert.Equal("Please enter valid Login Id.", browser.Message)
        Assert.False(browser.Has("UxAccountPanel"))
    End Sub

    <Fact>
    Public Sub AccountsPageTwoShowsTheSixthAccount()
        Dim browser As SiteBrowser = SiteBrowser.WithCustomer("amira.haddad")
        browser.PostBack("uxaccountdetailsGV", "__EVENTARGUMENT", "Page$2")
        Assert.Equal({"013-0100-0001006"}, browser.GridRows("uxaccountdetailsGV").Select(Function(a) a(1)))
        Assert.Equal("Minor Savings Account", browser.TextOf("uxClientAccountTitle"))
    End Sub

    <Fact>
    Public Sub PickingAnotherAccountShowsItsDetailsWithADebitBalance()
        Dim browser As SiteBrowser = SiteBrowser.WithCustomer("amira.haddad")
        ' Imitates clicking the second row's radio. __EVENTTARGET names it, passing Nothing drops
        ' the first row's radio from the form, and the second row's radio is posted with its
        ' value.
        browser.PostBack("uxaccountdetailsGV$ctl03$uxselectrdo", "uxaccountdetailsGV$ctl02$uxselectrdo", Nothing, "uxaccountdetailsGV$ctl03$uxselectrdo", "uxselectrdo")
        Assert.Equal("Current Account", browser.TextOf("uxClientAccountTitle"))
        Assert.Equal("-1400.00 Dr", browser.TextOf("uxClientBalance"))
        Assert.Equal("Amira Haddad", browser.TextOf("uxClientName"))
    End Sub

    <Fact>
    Public Sub AccountDetailsFailureLandsOnTheErrorPage()
        ' The test expects the account-details call to fail for this login id. The browser then
        ' lands on Error.aspx, which names the failed procedure.
        Dim browser As SiteBrowser = SiteBrowser.WithCustomer("lapsed.client")
        Assert.EndsWith("/Error.aspx", browser.Url.AbsolutePath)
        Assert.Equal("Error from -> pr_hd_getAccountDetails", browser.TextOf("uxErrorMessage"))
    End Sub

End Class
