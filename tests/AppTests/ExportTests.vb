''' <summary>
''' Downloads the statement in each export format and checks the file against the statement grid.
''' Each test first picks the format through the list's auto-postback, then builds the statement. It
''' then posts the export button, whose caption depends on the format. Only HTML replies replace
''' Page, so the grid read before the download still describes what was exported.
''' </summary>
Public Class ExportTests

    <Theory>
    <InlineData("5", "Save as PDF", "application/pdf")>
    <InlineData("4", "Save as Excel", "application/vnd.ms-excel")>
    <InlineData("8", "Save as Excel Unformatted", "application/vnd.ms-excel")>
    Public Sub ExportDownloadsTheStatement(ByVal format As String, ByVal button As String, ByVal contentType As String)
        Dim browser As SiteBrowser = SiteBrowser.WithCustomer("amira.haddad")
        ' The format list posts back on change, and its value sets the export button's caption
        ' checked below.
        browser.PostBack("uxStatementExportFormat", "uxStatementExportFormat", format)
        browser.Post("uxStatement", "Statement")
        Assert.Matches("name=""uxExport"" value=""" & button & """", browser.Page)
        Dim rows As List(Of String()) = browser.GridRows("uxStatementGrid")
        ' Post returns the decoded download, while Page and Url stay on the statement page.
        Dim file As String = browser.Post("uxExport", button)
        Assert.Equal(contentType, browser.Response.Content.Headers.ContentType.MediaType)
        Assert.StartsWith("attachment", browser.Response.Content.Headers.ContentDisposition.ToString())
        Assert.Contains(rows.Last()(4), file)
        Assert.Contains(rows.Last()(8), file)
        ' The unformatted Excel export is checked only for the last row's cells, not for the
        ' customer name or account number.
        If format = "8" Then Return
        Assert.Contains("Amira Haddad", file)
        Assert.Contains("011-0100-0001001", file)
        If format <> "5" Then Return
        Assert.StartsWith("%PDF-1.", file)
        ' The number after startxref is a byte offset into the PDF. It is checked against the raw
        ' Body bytes because decoding to a string could shift positions.
        Dim xref As Integer = Integer.Parse(Regex.Match(file, "startxref\n(\d+)\n%%EOF\n$").Groups(1).Value)
        Assert.Equal("xref", Text.Encoding.ASCII.GetString(browser.Body, xref, 4))
    End Sub

    <Fact>
    Public Sub ExportWorksWhenTheClientHasNoTelephone()
        Dim browser As SiteBrowser = SiteBrowser.WithCustomer("jonas.berg")
        browser.PostBack("uxStatementExportFormat", "uxStatementExportFormat", "5")
        browser.Post("uxStatement", "Statement")
        Dim file As String = browser.Post("uxExport", "Save as PDF")
        Assert.Equal("application/pdf", browser.Response.Content.Headers.ContentType.MediaType)
        Assert.Contains("Jonas Berg", file)
    End Sub

End Class
