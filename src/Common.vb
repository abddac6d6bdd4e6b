Namespace Passwordstate

    Public Class Common

        ''' <summary>
        ''' Sends a request whose session holds no signed-in user to the sign-in, and ends it.
        ''' </summary>
        Public Shared Sub QuerySessionStatus(url As String)
            Dim context = HttpContext.Current
            If String.IsNullOrEmpty(context.Session("UserID")) Then
                context.Response.Redirect("/signin.axd?ReturnUrl=" & HttpUtility.UrlEncode(url), True)
            End If
        End Sub

        ''' <summary>
        ''' The stylesheet link for a page's head.
        ''' </summary>
        Public Shared Function ReturnCSSStyling() As String
            Return "<link href=""/styles/site.css"" rel=""stylesheet"" type=""text/css"" />"
        End Function

    End Class

End Namespace
