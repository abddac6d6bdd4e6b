' Stand-in for the larger program's sign-in and password-list screen, which are not here: at /signin.axd it
' puts the UserID and the open PasswordListID from the query into the session. It checks no role or password.
Public Class SignInHandler
    Implements IHttpHandler, IRequiresSessionState

    Public ReadOnly Property IsReusable As Boolean Implements IHttpHandler.IsReusable
        Get
            Return True
        End Get
    End Property

    Public Sub ProcessRequest(context As HttpContext) Implements IHttpHandler.ProcessRequest
        Dim query = context.Request.QueryString
        If String.IsNullOrEmpty(query("UserID")) Then
            context.Response.Write("Sign in with /signin.axd?UserID=<user>&PasswordListID=<list>&ReturnUrl=<page>")
            Return
        End If
        context.Session("UserID") = query("UserID")
        context.Session("PasswordListID") = CInt(query("PasswordListID"))
        context.Response.Redirect(If(query("ReturnUrl"), "/NestedPasswordLists.aspx"))
    End Sub
End Class
