Namespace Passwordstate

    ''' <summary>
    ''' Whether the session's user holds a security-administrator role, checked by counting matching
    ''' rows.
    ''' </summary>
    Public Class SecurityAdmin

        ''' <summary>
        ''' True when the session's user holds the given security-administrator role.
        ''' </summary>
        Public Shared Function QueryIfSecurityAdminRole(role As String) As Boolean
            Using connection As New NpgsqlConnection(ConfigurationManager.ConnectionStrings("Database").ConnectionString)
                connection.Open()
                Dim command As New NpgsqlCommand("SELECT COUNT(*) FROM SecurityAdminRoles WHERE UserID = @UserID AND Role = @Role", connection)
                ' The user comes from the session, so this only means something after sign-in has
                ' stored a UserID there.
                command.Parameters.AddWithValue("UserID", HttpContext.Current.Session("UserID"))
                command.Parameters.AddWithValue("Role", role)
                ' COUNT(*) comes back boxed and is compared late-bound with 0, so one or more
                ' matching rows give True.
                Return command.ExecuteScalar() > 0
            End Using
        End Function

    End Class

End Namespace
