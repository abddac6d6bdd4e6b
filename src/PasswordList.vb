Namespace Passwordstate

    Public Class PasswordList

        ''' <summary>
        ''' Every folder and password list, for an administrator; the caller prunes the tree around the given list.
        ''' </summary>
        Public Shared Function QueryNestedPasswordLists_Admin(passwordListID As Integer) As DataTable
            Dim dt As New DataTable
            Using connection As New NpgsqlConnection(ConfigurationManager.ConnectionStrings("Database").ConnectionString)
                Dim adapter As New NpgsqlDataAdapter("SELECT PasswordListID, ParentListID, PasswordList, Description, Folder, ImageFileName FROM PasswordLists ORDER BY PasswordListID", connection)
                adapter.Fill(dt)
            End Using
            Return dt
        End Function

    End Class

End Namespace
