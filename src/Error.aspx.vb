''' <summary>
''' Error.aspx: shows the message it is sent as ?id=, with a way back to the help desk.
''' </summary>
Public Class ErrorPage
    Inherits System.Web.UI.Page

    Protected Overrides Sub FrameworkInitialize()
        MyBase.FrameworkInitialize()
        Controls.Add(New LiteralControl("<!DOCTYPE html>" & vbCrLf & "<html><head><title>Error</title><link href=""App_Themes/bank_theme1/NewCSS/css/style_IBL.css"" rel=""stylesheet"" type=""text/css"" /></head><body>" & vbCrLf & "<div class=""main-form""><h3>Error</h3>" & vbCrLf & "<p id=""uxErrorMessage"">"))
        Controls.Add(New LiteralControl(HttpUtility.HtmlEncode(Request.QueryString("id"))))
        Controls.Add(New LiteralControl("</p>" & vbCrLf & "<p><a href=""AdminDetails.aspx"">Back to the help desk</a></p></div>" & vbCrLf & "</body></html>" & vbCrLf))
    End Sub

End Class
