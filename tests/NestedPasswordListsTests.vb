''' <summary>
''' These tests exercise the nested password-list page over HTTP against a running site. Each test
''' signs in as a fresh user through /signin.axd with a list open, follows redirects to the end, and
''' checks either the final HTML or the final URL. The expected names, images and redirects depend
''' on the site's data: users admin and bob, and lists 3, 7, 8 and 9.
''' </summary>
Public Class NestedPasswordListsTests

    Private Shared ReadOnly Site As String = If(Environment.GetEnvironmentVariable("SITE_URL"), "http://127.0.0.1:8080")

    ' A new user's request, following redirects with its own cookies.
    Private Shared Function Open(path As String) As HttpResponseMessage
        ' Each call gets a new cookie container, so it starts a new session. Redirects are
        ' followed by default, so the session cookie set at sign-in is sent on to the page.
        Dim client As New HttpClient(New HttpClientHandler With {.CookieContainer = New CookieContainer()})
        Return client.GetAsync(Site & path).Result
    End Function

    ' Signs in with a list open, which lands on the page.
    Private Shared Function OpenPage(userID As String, passwordListID As Integer) As HttpResponseMessage
        ' No ReturnUrl is passed, so sign-in falls back to /NestedPasswordLists.aspx.
        Return Open($"/signin.axd?UserID={userID}&PasswordListID={passwordListID}")
    End Function

    <Fact>
    Public Sub ShowsTheBranchOfAListTwoLevelsDeep()
        Dim html = OpenPage("admin", 3).Content.ReadAsStringAsync().Result

        Assert.Contains("<img src=""/images/nav-osc.png"" /><span>Passwords Home</span>", html)
        Assert.Contains("<img src=""/images/folder_i.png"" /><span>Infra</span>", html)
        Assert.Contains("<img src=""/images/folder_i.png"" /><span>Servers/VMs</span>", html)
        ' The tree writes Text without encoding, so the encoded name here shows that the page
        ' encodes the list name before binding.
        Assert.Contains("<li class=""selected"" title=""Root accounts""><img src=""/images/LookupImages/server.png"" /><span>Linux &lt;b&gt;root&lt;/b&gt;</span>", html)
        Assert.Contains("<img src=""/images/bullet_key.png"" /><span>Switches</span>", html)
        ' Splitting on the marker and dropping the first piece leaves one piece per occurrence, so
        ' exactly one node may be selected.
        Assert.Single(html.Split("class=""selected""").Skip(1))
        ' Lists outside the path from Passwords Home to the open list are left out, and that
        ' includes other top-level lists such as Loose.
        Assert.DoesNotContain("Finance", html)
        Assert.DoesNotContain("Loose", html)
    End Sub

    <Theory>
    <InlineData(7, "Wifi")>
    <InlineData(9, "Loose")>
    <InlineData(8, "Orphan")>
    Public Sub ShowsATopLevelListBesidePasswordsHome(passwordListID As Integer, name As String)
        Dim html = OpenPage("admin", passwordListID).Content.ReadAsStringAsync().Result

        ' A top-level open list is a selected sibling right after Passwords Home and is the last
        ' item of the outer list.
        Assert.Contains("<span>Passwords Home</span></li><li class=""selected""", html)
        Assert.Contains($"<span>{name}</span></li></ul>", html)
        Assert.DoesNotContain("Infra", html)
        Assert.DoesNotContain("Finance", html)
    End Sub

    <Fact>
    Public Sub SendsAUserWithoutTheRoleToTheErrorPage()
        ' Bob lacks the role, so the redirect chain ends on the error page.
        Assert.Equal("/error/nonsecurityadmin.aspx", OpenPage("bob", 3).RequestMessage.RequestUri.AbsolutePath)
    End Sub

    <Fact>
    Public Sub SendsARequestWithNoSessionToTheSignIn()
        Dim uri = Open("/NestedPasswordLists.aspx").RequestMessage.RequestUri

        ' HttpUtility.UrlEncode writes lowercase hex, so the slash becomes %2f. Sign-in without a
        ' UserID only prints usage, so the redirect chain stops there.
        Assert.Equal("/signin.axd?ReturnUrl=%2fNestedPasswordLists.aspx", uri.PathAndQuery)
    End Sub

End Class
