Namespace Passwordstate

    ''' <summary>
    ''' An item that a tree binds to.
    ''' </summary>
    Public Class SiteDataItem
        Public Property ID As Integer
        Public Property ParentID As Integer
        Public Property Text As String

        Public Sub New(id As Integer, parentId As Integer, text As String)
            Me.ID = id
            Me.ParentID = parentId
            Me.Text = text
        End Sub
    End Class

End Namespace
