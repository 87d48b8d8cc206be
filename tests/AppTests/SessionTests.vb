''' <summary>
''' Tests session handling. The admin page without sign-in redirects to Login.aspx with the expired
''' message. A fresh sign-in shows the login id box with no account panel. Logging out ends the
''' session, so the admin page is refused again.
''' </summary>
Public Class SessionTests

    <Fact>
    Public Sub AdminDetailsWithoutSignInLandsOnSignInWithTheExpiredMessage()
        Dim browser As New SiteBrowser()
        browser.Get("AdminDetails.aspx")
        Assert.EndsWith("/Login.aspx", browser.Url.AbsolutePath)
        Assert.Equal("Your interactive session is expired, Re-login please.", browser.TextOf("uxMessage"))
    End Sub

    <Fact>
    Public Sub SignedInPageShowsTheCompanyAndTheLoginIdBox()
        Dim browser As SiteBrowser = SiteBrowser.SignedIn()
        Assert.EndsWith("/AdminDetails.aspx", browser.Url.AbsolutePath)
        Assert.Equal("Pelravia Bank", browser.TextOf("uxCompanyName"))
        Assert.Matches("<input type=""text""[^>]*name=""uxCustomerId""", browser.Page)
        Assert.True(browser.Has("uxGO"))
        Assert.False(browser.Has("UxAccountPanel"))
    End Sub

    <Fact>
    Public Sub LogoutEndsTheSession()
        Dim browser As SiteBrowser = SiteBrowser.SignedIn()
        ' A link button posts back with itself as __EVENTTARGET, so no other fields are needed.
        browser.PostBack("lnkLogout")
        ' The path is compared lower-cased so the check holds whatever case the logout redirect
        ' uses.
        Assert.Equal("/login.aspx", browser.Url.AbsolutePath.ToLowerInvariant())
        browser.Get("AdminDetails.aspx")
        Assert.Equal("Your interactive session is expired, Re-login please.", browser.TextOf("uxMessage"))
    End Sub

End Class
