' Builds an admin tree of nested password lists, shown only to users with the "PS Password
' Folders" security admin role and built only on the first load. The list ID comes from
' Session("PasswordListID"). BindTreeViewToDataSet turns the query rows into items under a fixed
' root and uses ParentNodeExists to attach orphaned lists to that root. After binding, it sets
' each node's icon and tooltip, selects the session's list, and removes the other top-level nodes.
Imports System.Data
Imports System.ComponentModel
Imports System.Web
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports System.Collections.Generic
Imports Telerik.Web.UI
Imports Passwordstate
Imports Passwordstate.Common
Imports Passwordstate.PasswordList

Partial Class admin_passwords_nestedpasswordlists
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        If Not Page.IsPostBack Then

            Common.QuerySessionStatus(Page.Request.Url.AbsolutePath)

            litHead.Text = Environment.NewLine & Common.ReturnCSSStyling()

            If SecurityAdmin.QueryIfSecurityAdminRole("PS Password Folders") = False Then
                ' Passing True ends the response here, so users without the role never reach the
                ' tree binding below.
                Response.Redirect("/error/nonsecurityadmin.aspx", True)
            End If

            ' The later lookups find the selected node by this session value, so it must match a
            ' list returned by the query.
            BindTreeViewToDataSet(RadTreeView1, Session("PasswordListID"))

        End If

    End Sub


    Public Sub BindTreeViewToDataSet(treeView As RadTreeView, intPasswordListID As Integer)

        Dim indexCount As Integer

        Dim dt As DataTable = QueryNestedPasswordLists_Admin(intPasswordListID)

        Dim dataList As New List(Of SiteDataItem)()
        ' Root item with ID 0; rows whose parent is blank, 0, or missing from the query result are
        ' all attached to ID 0.
        dataList.Add(New SiteDataItem(0, 0, "Passwords Home"))

        If dt.Rows.Count = 0 Then

            ' dont' need to do anything in here to have a blank RadTreeView

        Else

            For Each dr As DataRow In dt.Rows

                If dr("ParentListID").ToString() <> "" Then

                    ' Example: ParentListID 7 keeps parent 7 only if a row with PasswordListID 7
                    ' is present; otherwise, as with 0 or blank, the row goes under 0.
                    If CType(dr("ParentListID").ToString(), Long) = 0 Then

                        ' List names are HTML-encoded, so a name such as "A&B" is shown as text
                        ' rather than read as markup.
                        dataList.Add(New SiteDataItem(dr("PasswordListID"), 0, HttpUtility.HtmlEncode(dr("PasswordList"))))

                    Else

                        If ParentNodeExists(dt, dr("ParentListID")) Then
                            dataList.Add(New SiteDataItem(dr("PasswordListID"), dr("ParentListID"), HttpUtility.HtmlEncode(dr("PasswordList"))))
                        Else
                            dataList.Add(New SiteDataItem(dr("PasswordListID"), 0, HttpUtility.HtmlEncode(dr("PasswordList"))))
                        End If
                    End If

                Else
                    dataList.Add(New SiteDataItem(dr("PasswordListID"), 0, HttpUtility.HtmlEncode(dr("PasswordList"))))
                End If

            Next

        End If

        treeView.DataTextField = "Text"
        treeView.DataFieldID = "ID"
        treeView.DataFieldParentID = "ParentID"
        treeView.DataValueField = "ID"

        treeView.DataSource = dataList
        treeView.DataBind()


        ' Selects the top node
        Dim rootNode As RadTreeNode = treeView.FindNodeByValue("0")
        rootNode.ImageUrl = "~/images/nav-osc.png"
        rootNode.Selected = True
        rootNode.Expanded = True

        ' loop through DataTable Rows, set each node's tooltip and image, expand it and select the current list's node
        For Each dr As DataRow In dt.Rows

            Dim listNode As RadTreeNode = treeView.FindNodeByValue(dr("PasswordListID"))
            listNode.ToolTip = dr("Description").ToString()

            ' Folder rows get the folder icon; other rows use their lookup image, or the key
            ' bullet when no image file name is set.
            If dr("Folder").ToString() = "True" Then
                listNode.ImageUrl = "~/images/folder_i.png"
            Else
                If dr("ImageFileName").ToString() <> "" Then
                    listNode.ImageUrl = "~/images/LookupImages/" & dr("ImageFileName").ToString()
                Else
                    listNode.ImageUrl = "~/images/bullet_key.png"
                End If
            End If

            listNode.Expanded = True

            ' Select current Node
            If dr("PasswordListID") = Session("PasswordListID") Then
                listNode.Selected = True
            End If

        Next

        ' I need to find the parent node now and delete any other parent nodes, otherwise the tree is too big
        Dim currentSelectedNode As RadTreeNode
        currentSelectedNode = RadTreeView1.FindNodeByValue(Session("PasswordListID"))

        Dim nodeValue As String = ""

        ' Climbs parent links until a node has no parent and keeps that topmost ancestor's value
        ' in nodeValue; a node without a parent keeps its own value.
        If currentSelectedNode.ParentNode IsNot Nothing Then
            Do While currentSelectedNode.ParentNode IsNot Nothing
                currentSelectedNode = RadTreeView1.FindNodeByValue(currentSelectedNode.ParentNode.Value)
                nodeValue = currentSelectedNode.Value
            Loop
        Else
            nodeValue = currentSelectedNode.Value
        End If


        ' A VB array bound is the upper index, so this holds Count + 1 slots; the last slot stays
        ' Nothing, and the "" test below skips it.
        Dim nodeValues(RadTreeView1.Nodes.Count) As String
        indexCount = 0

        For Each objNode As RadTreeNode In RadTreeView1.Nodes
            nodeValues(indexCount) = objNode.Value
            indexCount = indexCount + 1
        Next

        If nodeValue <> "" Then
            Dim j As Integer

            For j = 0 To nodeValues.Length - 1
                ' Skips the empty slot and the root "0"; every other top-level node whose value
                ' differs from the kept ancestor is removed.
                If nodeValues(j) <> "" And nodeValues(j) <> 0 Then
                    If CInt(nodeValues(j)) <> CInt(nodeValue) Then

                        Dim node As RadTreeNode
                        node = RadTreeView1.FindNodeByValue(nodeValues(j))
                        node.Remove()

                    End If
                End If
            Next
        End If


        dt.Dispose()
    End Sub


    ''' <summary>
    ''' Scans every row and compares IDs as strings; it keeps looping after a match and returns
    ''' False for an empty table.
    ''' </summary>
    Public Function ParentNodeExists(ByVal dataTable As DataTable, ByVal ParentListID As String) As Boolean
        Dim ParentNodeFound As Boolean = False

        For Each dr As DataRow In dataTable.Rows
            If ParentListID = dr("PasswordListID").ToString() Then
                ParentNodeFound = True
            End If
        Next

        Return ParentNodeFound
    End Function

End Class
