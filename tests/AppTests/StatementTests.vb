''' <summary>
''' Tests the statement section of the customer page: switching period modes, building statements
''' for the default range, a month, six months or typed dates, the date-range checks, paging, the
''' print grid, and the reset by Cancel or a format change. Each test starts from a looked-up
''' customer. The helpers read statement dates and list state from the page the browser holds.
''' </summary>
Public Class StatementTests

    ''' <summary>
    ''' Date boxes take yyyy-MM-dd. Iso(5) is five days before today, and a negative count gives a
    ''' future date, which the range checks use.
    ''' </summary>
    Private Shared Function Iso(ByVal daysAgo As Integer) As String
        Return Date.Today.AddDays(-daysAgo).ToString("yyyy-MM-dd")
    End Function

    Private Shared Function StatementDates(ByVal browser As SiteBrowser) As List(Of Date)
        ' Column 0 of each row is its date in dd-MMM-yyyy. The invariant culture parses English
        ' month abbreviations whatever the machine's culture.
        Return browser.GridRows("uxStatementGrid").Select(Function(r) Date.ParseExact(r(0), "dd-MMM-yyyy", Globalization.CultureInfo.InvariantCulture)).ToList()
    End Function

    ' Mono marks a disabled list with the class aspNetDisabled, .NET with the disabled attribute.
    Private Shared Function IsDisabled(ByVal browser As SiteBrowser, ByVal list As String) As Boolean
        ' IgnoreCase lets "disabled" match both the attribute and the class aspNetDisabled. [^>]*
        ' keeps the search inside the opening tag, and name must be the first attribute.
        Return Regex.IsMatch(browser.Page, "<select name=""" & list & """[^>]*disabled", RegexOptions.IgnoreCase)
    End Function

    <Fact>
    Public Sub PeriodModesEnableAndHideTheirControls()
        Dim browser As SiteBrowser = SiteBrowser.WithCustomer("amira.haddad")
        ' Month mode is off before any period radio is picked.
        Assert.True(IsDisabled(browser, "ddlMonth"))
        ' A radio in the group named Account posts back with Account set to its value, as a
        ' browser submits a checked radio.
        browser.PostBack("rdoMonth", "Account", "rdoMonth")
        Assert.False(browser.Has("uxFromDate_uxDate"))
        Assert.False(IsDisabled(browser, "ddlMonth"))
        ' The year list offers the current year as an option.
        Assert.Matches("<option value=""" & Date.Today.Year & """>", browser.Page)
        browser.PostBack("rdoSixMonth", "Account", "rdoSixMonth")
        Assert.False(browser.Has("uxToDate_uxDate"))
        Assert.True(IsDisabled(browser, "ddlyear"))
        browser.PostBack("rdobydate", "Account", "rdobydate")
        Assert.True(browser.Has("uxFromDate_uxDate"))
        Assert.True(browser.Has("lblstartdate"))
    End Sub

    <Fact>
    Public Sub StatementOfTheLastTenDaysBringsTheBalanceForward()
        Dim browser As SiteBrowser = SiteBrowser.WithCustomer("amira.haddad")
        ' The balance of the first account, which GO selects.
        Dim balance As String = browser.GridRows("uxaccountdetailsGV")(0)(4)
        browser.Post("uxStatement", "Statement")
        Dim rows As List(Of String()) = browser.GridRows("uxStatementGrid")
        Assert.Equal("Balance Brought Forward", rows(0)(4))
        ' With no dates entered, the statement covers the last ten days, today included.
        Assert.All(StatementDates(browser), Sub(d) Assert.InRange(d, Date.Today.AddDays(-10), Date.Today))
        ' The closing balance in column 8 equals the grid balance with the Cr suffix.
        Assert.Equal(balance & " Cr", rows.Last()(8))
        Assert.True(browser.Has("uxPrint_uxPrintButton"))
    End Sub

    <Fact>
    Public Sub StatementOfLastMonthHoldsThatMonthsTransactions()
        Dim month As Date = Date.Today.AddMonths(-1)
        Dim browser As SiteBrowser = SiteBrowser.WithCustomer("amira.haddad")
        browser.PostBack("rdoMonth", "Account", "rdoMonth")
        ' Month and year go in the same post as the Statement button. For a January run,
        ' AddMonths(-1) gives December of the previous year.
        browser.Post("ddlMonth", month.Month.ToString(), "ddlyear", month.Year.ToString(), "uxStatement", "Statement")
        Assert.Equal(10, StatementDates(browser).Count)
        Assert.All(StatementDates(browser), Sub(d) Assert.Equal((month.Year, month.Month), (d.Year, d.Month)))
    End Sub

    <Fact>
    Public Sub MonthModeWithoutAYearAsksForIt()
        Dim browser As SiteBrowser = SiteBrowser.WithCustomer("amira.haddad")
        browser.PostBack("rdoMonth", "Account", "rdoMonth")
        ' No year is set explicitly; the page answers with a script alert instead of a grid.
        browser.Post("ddlMonth", "3", "uxStatement", "Statement")
        Assert.Contains("alert(""Please Select Year"");", browser.Page)
        Assert.False(browser.Has("uxStatementGrid"))
    End Sub

    <Fact>
    Public Sub StatementOfSixMonthsPagesByTen()
        Dim browser As SiteBrowser = SiteBrowser.WithCustomer("amira.haddad")
        browser.PostBack("rdoSixMonth", "Account", "rdoSixMonth")
        browser.Post("uxStatement", "Statement")
        Dim firstPage As List(Of Date) = StatementDates(browser)
        Assert.Equal(10, firstPage.Count)
        ' The first row is dated exactly six months back. AddMonths clamps to the month's end, so
        ' 31 August gives 28 or 29 February.
        Assert.Equal(Date.Today.AddMonths(-6), firstPage(0))
        ' A pager link posts back with __EVENTARGUMENT Page$n naming the page.
        browser.PostBack("uxStatementGrid", "__EVENTARGUMENT", "Page$2")
        Dim secondPage As List(Of Date) = StatementDates(browser)
        Assert.Equal(10, secondPage.Count)
        ' Rows run oldest first, so page two starts no earlier than page one ends.
        Assert.True(secondPage.First() >= firstPage.Last())
        ' The first row's column 1 value doesn't recur among the other rows of page two.
        Assert.DoesNotContain(browser.GridRows("uxStatementGrid")(0)(1), browser.GridRows("uxStatementGrid").Skip(1).Select(Function(r) r(1)))
    End Sub

    <Theory>
    <InlineData(5, -1, "From Date OR To Date can not be greater than todays date.")>
    <InlineData(400, 0, "Statement can not be issue for more than 1 year.")>
    <InlineData(5, 10, "From date can not be greater than To date.")>
    Public Sub DateRangeChecks(ByVal fromDaysAgo As Integer, ByVal toDaysAgo As Integer, ByVal message As String)
        Dim browser As SiteBrowser = SiteBrowser.WithCustomer("amira.haddad")
        browser.Post("uxFromDate$uxDate", Iso(fromDaysAgo), "uxToDate$uxDate", Iso(toDaysAgo), "uxStatement", "Statement")
        Assert.Equal(message, browser.Message)
        Assert.False(browser.Has("uxStatementGrid"))
    End Sub

    <Fact>
    Public Sub PeriodWithoutTransactionsHasNoRecord()
        Dim browser As SiteBrowser = SiteBrowser.WithCustomer("amira.haddad")
        ' From 380 to 300 days ago is in the past and within a year, so only the empty result
        ' raises the message.
        browser.Post("uxFromDate$uxDate", Iso(380), "uxToDate$uxDate", Iso(300), "uxStatement", "Statement")
        Assert.Equal("Record does not exists.", browser.Message)
        Assert.False(browser.Has("uxStatementGrid"))
    End Sub

    <Fact>
    Public Sub PrintHoldsEveryRowOfTheStatement()
        Dim browser As SiteBrowser = SiteBrowser.WithCustomer("amira.haddad")
        browser.Post("uxFromDate$uxDate", Iso(60), "uxToDate$uxDate", Iso(0), "uxStatement", "Statement")
        Dim printed As List(Of String()) = browser.GridRows("uxPrint_uxPrintGrid")
        ' The highest Page$n on the page is the statement grid's last page.
        Dim pages As Integer = Regex.Matches(browser.Page, "Page\$(\d+)").Max(Function(m) Integer.Parse(m.Groups(1).Value))
        ' With 3 pages of ten, the unpaged print grid holds 21 to 30 rows.
        Assert.InRange(printed.Count, pages * 10 - 9, pages * 10)
        ' The first ten printed rows match the statement grid's first page by column 1.
        Assert.Equal(browser.GridRows("uxStatementGrid").Select(Function(r) r(1)), printed.Take(10).Select(Function(r) r(1)))
        ' The onclick is HTML-encoded, so the quotes around the grid id appear as &#39;.
        Assert.Matches("id=""uxPrint_uxPrintButton""[^>]*value=""Print""[^>]*onclick=""printGrid\(&#39;uxPrint_uxPrintGrid&#39;\);""", browser.Page)
    End Sub

    <Fact>
    Public Sub CancelLetsTheNextCustomerBeLookedUp()
        Dim browser As SiteBrowser = SiteBrowser.WithCustomer("amira.haddad")
        ' After GO the login id box is disabled, so FormFields leaves it out of posts until
        ' Cancel.
        Assert.Matches("name=""uxCustomerId""[^>]*disabled", browser.Page)
        browser.Post("uxCancel", "Cancel")
        Assert.False(browser.Has("UxAccountPanel"))
        ' After Cancel, the box is posted again with a different login id.
        browser.Post("uxCustomerId", "jonas.berg", "uxGO", "GO")
        Assert.Equal("Jonas Berg", browser.TextOf("lblUseName_Val"))
        Assert.Equal(2, browser.GridRows("uxaccountdetailsGV").Count)
    End Sub

    <Fact>
    Public Sub ChangingTheExportFormatClearsTheStatement()
        Dim browser As SiteBrowser = SiteBrowser.WithCustomer("amira.haddad")
        browser.Post("uxStatement", "Statement")
        Assert.True(browser.Has("uxStatementGrid"))
        ' A format change clears the statement grid and the print button. An export therefore
        ' needs a fresh Statement post after the format is picked, as ExportTests does.
        browser.PostBack("uxStatementExportFormat", "uxStatementExportFormat", "5")
        Assert.False(browser.Has("uxStatementGrid"))
        Assert.False(browser.Has("uxPrint_uxPrintButton"))
    End Sub

End Class
