' Stand-in for the bank's sign-in page (Login.aspx), a sign-in service that is not rebuilt here:
' it shows the erStr message it is sent, signs an administrator in under the user id typed,
' with no password, sets the session values AdminDetails.aspx reads and opens that page.
Public Class Login
    Inherits Page
    Implements SessionState.IRequiresSessionState

    Private ReadOnly _message As New Label With {.ID = "uxMessage", .ForeColor = Drawing.Color.DarkRed}
    Private ReadOnly _userId As New TextBox With {.ID = "uxUserId"}

    Protected Overrides Sub FrameworkInitialize()
        MyBase.FrameworkInitialize()
        Dim form As New HtmlControls.HtmlForm With {.ID = "form1"}
        Dim signIn As New Button With {.ID = "uxSignIn", .Text = "Sign in"}
        AddHandler signIn.Click, AddressOf SignIn_Click
        Controls.Add(New LiteralControl("<!DOCTYPE html>" & vbCrLf & "<html><head><title>Sign in</title></head><body>" & vbCrLf))
        Controls.Add(form)
        form.Controls.Add(New LiteralControl("<h3>Internet Banking Help Desk: sign in</h3>" & vbCrLf & "<p>"))
        form.Controls.Add(_message)
        form.Controls.Add(New LiteralControl("</p>" & vbCrLf & "<p>Administrator user id "))
        form.Controls.Add(_userId)
        form.Controls.Add(New LiteralControl(" "))
        form.Controls.Add(signIn)
        form.Controls.Add(New LiteralControl("</p>" & vbCrLf))
        Controls.Add(New LiteralControl("</body></html>" & vbCrLf))
    End Sub

    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        MyBase.OnLoad(e)
        If Not IsPostBack Then _message.Text = HttpUtility.HtmlEncode(Request.QueryString("erStr"))
    End Sub

    Private Sub SignIn_Click(ByVal sender As Object, ByVal e As EventArgs)
        If _userId.Text.Trim() = "" Then
            _message.Text = "Enter your user id."
            Return
        End If
        Session("Admin_UserId") = _userId.Text.Trim()
        Session("ParentLoginId") = _userId.Text.Trim()
        Response.Redirect("AdminDetails.aspx")
    End Sub
End Class
