' Stand-in for Jam.Shell (ShellBrowser shell controls): a folder tree over the real file system.
Imports System.IO

Namespace Jam.Shell
    Public Enum ShellFolder
        Desktop
    End Enum

    Public Class ShellItem
        Public ReadOnly FullPath As String
        Public ReadOnly IsFolder As Boolean
        Public Sub New(ByVal path As String, ByVal folder As Boolean)
            FullPath = path : IsFolder = folder
        End Sub
    End Class

    Public Class AddItemEventArgs
        Inherits EventArgs
        Public ReadOnly Item As ShellItem
        Public CanAdd As Boolean = True
        Public Sub New(ByVal item As ShellItem)
            Me.Item = item
        End Sub
    End Class

    Public Class OperationEventArgs
        Inherits EventArgs
    End Class

    Public Class ShellTreeView
        Inherits TreeView
        Private _root As ShellFolder
        Public Event AddItem(ByVal sender As Object, ByVal e As AddItemEventArgs)
        Public Event FileOperationCompleted(ByVal sender As Object, ByVal e As OperationEventArgs)

        Public Sub New()
            HideSelection = False
            RootedAt = ShellFolder.Desktop
        End Sub

        ' Desktop is the file system's root (the root of the user's home folder).
        Public Property RootedAt() As ShellFolder
            Get
                Return _root
            End Get
            Set(ByVal value As ShellFolder)
                _root = value
                Nodes.Clear()
                Dim r As String = Path.GetPathRoot(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile))
                Nodes.Add(NewNode(r, r))
            End Set
        End Property

        Public Property SelectedPath() As String
            Get
                If SelectedNode Is Nothing Then Return ""
                Return CStr(SelectedNode.Tag)
            End Get
            Set(ByVal value As String)
                If String.IsNullOrEmpty(value) Then Exit Property
                If Path.DirectorySeparatorChar = "/"c Then value = value.Replace("\"c, "/"c)
                Dim node As TreeNode = Nodes(0)
                Dim p As String = CStr(node.Tag)
                If Not value.StartsWith(p) Then Exit Property
                For Each part As String In value.Substring(p.Length).Split(New Char() {Path.DirectorySeparatorChar}, StringSplitOptions.RemoveEmptyEntries)
                    LoadChildren(node)
                    Dim found As TreeNode = Nothing
                    For Each c As TreeNode In node.Nodes
                        If c.Text = part Then found = c
                    Next
                    If found Is Nothing Then Exit For
                    node.Expand()
                    node = found
                Next
                SelectedNode = node
                node.EnsureVisible()
            End Set
        End Property

        ' Creates a folder under the selected one; with editName the user then names it in place.
        Public Sub CreateDir(ByVal name As String, ByVal editName As Boolean)
            Dim parent As TreeNode = If(SelectedNode, Nodes(0))
            LoadChildren(parent)
            Dim p As String = Path.Combine(CStr(parent.Tag), name)
            Dim n As Integer = 1
            While Directory.Exists(p)
                n += 1
                p = Path.Combine(CStr(parent.Tag), name & " (" & n & ")")
            End While
            Directory.CreateDirectory(p)
            parent.Expand()
            Dim node As TreeNode = AddChild(parent, p)
            If node Is Nothing Then Exit Sub
            SelectedNode = node
            RaiseEvent FileOperationCompleted(Me, New OperationEventArgs())
            If editName Then
                LabelEdit = True
                node.BeginEdit()
            End If
        End Sub

        Protected Overrides Sub OnAfterLabelEdit(ByVal e As NodeLabelEditEventArgs)
            MyBase.OnAfterLabelEdit(e)
            LabelEdit = False
            If e.CancelEdit OrElse String.IsNullOrEmpty(e.Label) OrElse e.Label = e.Node.Text Then Exit Sub
            Dim p As String = Path.Combine(Path.GetDirectoryName(CStr(e.Node.Tag)), e.Label)
            Try
                Directory.Move(CStr(e.Node.Tag), p)
            Catch ex As Exception
                e.CancelEdit = True
                MessageBox.Show(ex.Message)
                Exit Sub
            End Try
            e.Node.Tag = p
            e.Node.Nodes.Clear()
            If HasSubfolders(p) Then e.Node.Nodes.Add(New TreeNode())
            If e.Node Is SelectedNode Then OnAfterSelect(New TreeViewEventArgs(e.Node, TreeViewAction.Unknown))
        End Sub

        Protected Overrides Sub OnBeforeExpand(ByVal e As TreeViewCancelEventArgs)
            LoadChildren(e.Node)
            MyBase.OnBeforeExpand(e)
        End Sub

        ' Children are read once, on first need; a node not yet read holds one empty placeholder.
        Private Sub LoadChildren(ByVal node As TreeNode)
            If node.Nodes.Count <> 1 OrElse node.Nodes(0).Tag IsNot Nothing Then Exit Sub
            node.Nodes.Clear()
            Dim dirs As String() = {}
            Try
                dirs = Directory.GetDirectories(CStr(node.Tag))
            Catch ex As Exception
            End Try
            Array.Sort(dirs, StringComparer.OrdinalIgnoreCase)
            For Each d As String In dirs
                Try
                    If (File.GetAttributes(d) And FileAttributes.Hidden) = 0 Then AddChild(node, d)
                Catch ex As Exception
                End Try
            Next
        End Sub

        Private Function AddChild(ByVal parent As TreeNode, ByVal p As String) As TreeNode
            Dim e As New AddItemEventArgs(New ShellItem(p, True))
            RaiseEvent AddItem(Me, e)
            If Not e.CanAdd Then Return Nothing
            Dim node As TreeNode = NewNode(Path.GetFileName(p), p)
            Dim i As Integer = 0
            While i < parent.Nodes.Count AndAlso String.Compare(parent.Nodes(i).Text, node.Text, StringComparison.OrdinalIgnoreCase) < 0
                i += 1
            End While
            parent.Nodes.Insert(i, node)
            Return node
        End Function

        Private Function NewNode(ByVal text As String, ByVal p As String) As TreeNode
            Dim node As New TreeNode(text)
            node.Tag = p
            If HasSubfolders(p) Then node.Nodes.Add(New TreeNode())
            Return node
        End Function

        Private Shared Function HasSubfolders(ByVal p As String) As Boolean
            Try
                Return Directory.EnumerateDirectories(p).Any()
            Catch ex As Exception
                Return False
            End Try
        End Function
    End Class

    Public Class ShellControlConnector
        Inherits System.ComponentModel.Component
        Public ShowParentfolderItem As Boolean
    End Class

    Public Class ShellHistoryToolStrip
        Inherits ToolStrip
        Public Sub New()
            MyBase.New()
        End Sub
    End Class
End Namespace
