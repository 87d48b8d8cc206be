''' <summary>
''' CrystalViewer.aspx?format=N&amp;exportOption=Export|LocalDisk: renders the report that the
''' session's report settings describe, in format N (the renderer's export format number).
''' Export sends the file to the browser as an attachment named after the report's title;
''' LocalDisk writes it to the temp folder and returns to AdminDetails.aspx?filename=.
''' </summary>
Public Class CrystalViewer
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim reportSettings As Pelravia.Bank.ReportAttributes = Pelravia.Bank.SessionHelper.ReportAttributes
        Dim format As ExportFormatType = CInt(Request("format"))
        Dim report As ReportDocument = reportSettings.ReportSource
        report.Load(reportSettings.ReportPath)
        report.SetDataSource(reportSettings.DataSet)
        report.SummaryInfo.ReportTitle = reportSettings.ReportTitle
        report.SetParameterValue("BranchName", reportSettings.ReportBranchName)
        For Each parameter In reportSettings.ReportParameter
            report.SetParameterValue(parameter.Key, parameter.Value)
        Next

        Dim extension As String = If(format = ExportFormatType.PortableDocFormat, ".pdf", ".xls")
        If Request("exportOption") = "LocalDisk" Then
            Dim fileName As String = Guid.NewGuid().ToString("N") & extension
            report.ExportToDisk(format, Path.Combine(Path.GetTempPath(), fileName))
            Response.Redirect("AdminDetails.aspx?filename=" & Server.UrlEncode(fileName))
        Else
            Response.Clear()
            Response.ContentType = If(format = ExportFormatType.PortableDocFormat, "application/pdf", "application/vnd.ms-excel")
            Response.AddHeader("Content-Disposition", "attachment; filename=""" & reportSettings.ReportTitle & extension & """")
            report.ExportToStream(format).CopyTo(Response.OutputStream)
            Response.End()
        End If
    End Sub

End Class
