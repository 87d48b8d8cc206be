Namespace Pelravia.UserControls

    ''' <summary>
    ''' A message box from server code: the current page shows the message as a browser alert
    ''' when it loads, and the request goes on.
    ''' </summary>
    Public Class MessageBox

        Public Shared Sub Show(ByVal message As String)
            Dim page As Page = DirectCast(HttpContext.Current.Handler, Page)
            page.ClientScript.RegisterStartupScript(GetType(MessageBox), message, "alert(" & HttpUtility.JavaScriptStringEncode(message, True) & ");", True)
        End Sub

    End Class

End Namespace
