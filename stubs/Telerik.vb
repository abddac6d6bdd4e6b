' Stand-in for the commercial tree and AJAX controls (namespace Telerik.Web.UI), which no registry here
' serves: plain controls that render their children, and a tree with only the members the page calls.
Namespace Telerik.Web.UI

    Public Class RadCodeBlock
        Inherits Control
    End Class

    ''' <summary>
    ''' This renders nothing of its own, unlike Telerik's RadScriptManager, which is an ASP.NET
    ''' ScriptManager that emits the page's script references.
    ''' </summary>
    Public Class RadScriptManager
        Inherits Control
    End Class

    Public Class RadAjaxManager
        Inherits Control
    End Class

    Public Class RadAjaxPanel
        Inherits WebControls.Panel
    End Class

    Public Class RadTreeView
        Inherits Control

        Public Property DataSource As IEnumerable
        Public Property DataTextField As String
        Public Property DataFieldID As String
        Public Property DataFieldParentID As String
        Public Property DataValueField As String
        Public ReadOnly Property Nodes As New List(Of RadTreeNode)
        Friend SelectedNode As RadTreeNode

        ' An item whose parent ID is null, or 0 where its ID is a number, is a top-level node.
        Public Overrides Sub DataBind()
            Nodes.Clear()
            Dim byID As New Dictionary(Of String, RadTreeNode)
            Dim parentIDs As New Dictionary(Of RadTreeNode, String)
            For Each item In DataSource
                Dim id = DataBinder.GetPropertyValue(item, DataFieldID)
                Dim parentID = DataBinder.GetPropertyValue(item, DataFieldParentID)
                Dim node As New RadTreeNode With {.Tree = Me,
                    .Text = DataBinder.GetPropertyValue(item, DataTextField),
                    .Value = DataBinder.GetPropertyValue(item, DataValueField)}
                byID(id.ToString()) = node
                parentIDs(node) = If(parentID Is Nothing OrElse (IsNumeric(id) AndAlso parentID.ToString() = "0"), Nothing, parentID.ToString())
            Next
            For Each pair In parentIDs
                pair.Key.ParentNode = If(pair.Value Is Nothing, Nothing, byID(pair.Value))
                Call If(pair.Key.ParentNode Is Nothing, Nodes, pair.Key.ParentNode.Nodes).Add(pair.Key)
            Next
        End Sub

        Public Function FindNodeByValue(value As String) As RadTreeNode
            Return FindNodeByValue(Nodes, value)
        End Function

        Private Shared Function FindNodeByValue(list As List(Of RadTreeNode), value As String) As RadTreeNode
            For Each node In list
                Dim found = If(node.Value = value, node, FindNodeByValue(node.Nodes, value))
                If found IsNot Nothing Then Return found
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' This writes bare nested ul and li markup with no script, and it writes no children for a
        ''' collapsed node. Telerik's RadTreeView renders its own styled markup and client script,
        ''' and writes collapsed children hidden.
        ''' </summary>
        Protected Overrides Sub Render(writer As HtmlTextWriter)
            RenderNodes(writer, Nodes)
        End Sub

        Private Sub RenderNodes(writer As HtmlTextWriter, list As List(Of RadTreeNode))
            writer.Write("<ul>")
            For Each node In list
                writer.Write("<li{0} title=""{1}""><img src=""{2}"" /><span>{3}</span>", If(node.Selected, " class=""selected""", ""),
                             HttpUtility.HtmlAttributeEncode(node.ToolTip), ResolveUrl(node.ImageUrl), node.Text)
                If node.Expanded AndAlso node.Nodes.Count > 0 Then RenderNodes(writer, node.Nodes)
                writer.Write("</li>")
            Next
            writer.Write("</ul>")
        End Sub
    End Class

    Public Class RadTreeNode
        Public Property Text As String
        Public Property Value As String
        Public Property ImageUrl As String = ""
        Public Property ToolTip As String
        Public Property Expanded As Boolean
        Public Property ParentNode As RadTreeNode
        Public ReadOnly Property Nodes As New List(Of RadTreeNode)
        Friend Tree As RadTreeView

        ' One node at a time is selected.
        Public Property Selected As Boolean
            Get
                Return Tree.SelectedNode Is Me
            End Get
            Set(value As Boolean)
                If value Then
                    Tree.SelectedNode = Me
                ElseIf Selected Then
                    Tree.SelectedNode = Nothing
                End If
            End Set
        End Property

        Public Sub Remove()
            Call If(ParentNode Is Nothing, Tree.Nodes, ParentNode.Nodes).Remove(Me)
        End Sub
    End Class

End Namespace
