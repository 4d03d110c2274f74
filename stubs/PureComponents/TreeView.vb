' Stand-in for the PureComponents TreeView control (commercial, not served by any
' registry), built on the Windows Forms TreeView: only the members the forms use.
Imports System.Drawing
Imports System.Windows.Forms

Namespace PureComponents.TreeView
    ' The events carry the node they are about: the one under the mouse or drop point.
    Public Class TreeView
        Inherits System.Windows.Forms.TreeView
        Public Event AfterNodeExpand(oNode As Node)
        Public Event AfterNodeCollapse(oNode As Node)
        Public Event NodeMouseDown(e As MouseEventArgs, oNode As Node)
        Public Event NodeMouseDblClick(e As EventArgs, oNode As Node)
        Public Event NodeDragDrop(e As DragEventArgs, oNode As Node)
        Public Shadows Event AfterLabelEdit(oNode As Node)
        Friend EditOk As Boolean

        Public Shadows ReadOnly Property Nodes As NodeCollection
            Get
                Return New NodeCollection(MyBase.Nodes)
            End Get
        End Property

        Public Shadows Property SelectedNode As Node
            Get
                Return MyBase.SelectedNode
            End Get
            Set(value As Node)
                MyBase.SelectedNode = value
            End Set
        End Property

        Public Function GetNodeByKey(key As String) As Node
            If key = "" Then Return Nothing
            Dim f = MyBase.Nodes.Find(key, True)
            Return If(f.Length > 0, f(0), Nothing)
        End Function

        Protected Overrides Sub OnAfterExpand(e As TreeViewEventArgs)
            MyBase.OnAfterExpand(e)
            RaiseEvent AfterNodeExpand(e.Node)
        End Sub

        Protected Overrides Sub OnAfterCollapse(e As TreeViewEventArgs)
            MyBase.OnAfterCollapse(e)
            RaiseEvent AfterNodeCollapse(e.Node)
        End Sub

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            Dim n As Node = GetNodeAt(e.X, e.Y)
            If n IsNot Nothing Then RaiseEvent NodeMouseDown(e, n)
        End Sub

        Protected Overrides Sub OnMouseDoubleClick(e As MouseEventArgs)
            MyBase.OnMouseDoubleClick(e)
            Dim n As Node = GetNodeAt(e.X, e.Y)
            If n IsNot Nothing Then RaiseEvent NodeMouseDblClick(e, n)
        End Sub

        ' e.X, e.Y are screen coordinates, as in any drag event.
        Protected Overrides Sub OnDragDrop(e As DragEventArgs)
            MyBase.OnDragDrop(e)
            Dim n As Node = GetNodeAt(PointToClient(New Point(e.X, e.Y)))
            If n IsNot Nothing Then RaiseEvent NodeDragDrop(e, n)
        End Sub

        ' Unless AllowEditing, only Node.BeginEdit starts an edit.
        Protected Overrides Sub OnBeforeLabelEdit(e As NodeLabelEditEventArgs)
            If Not (AllowEditing Or EditOk) Then e.CancelEdit = True
            EditOk = False
            MyBase.OnBeforeLabelEdit(e)
        End Sub

        ' The node holds the new label before the event; the handler may set it back.
        Protected Overrides Sub OnAfterLabelEdit(e As NodeLabelEditEventArgs)
            MyBase.OnAfterLabelEdit(e)
            If e.CancelEdit Then Return
            If e.Label IsNot Nothing Then e.Node.Text = e.Label
            Try ' Mono's setter also ends the edit, and throws when none was begun.
                e.CancelEdit = True
            Catch ex As NullReferenceException
            End Try
            RaiseEvent AfterLabelEdit(e.Node)
        End Sub

        Public Property AllowAdding As Boolean
        Public Property AllowArranging As Boolean
        Public Property AllowDeleting As Boolean
        Public Property AllowEditing As Boolean
        Public Property AutoDragDrop As Boolean
        Public Property ContextMenuArranging As Boolean
        Public Property ContextMenuEditing As Boolean
        Public Property ContextMenuXmlOperations As Boolean
        Public Property ContextMenuStrings As ContextMenuStrings
        Public Property ExpandOnDblClick As Boolean
        Public Property Flags As Boolean
        Public Property Multiline As Boolean
        Public Property NodeAutoNumbering As Boolean
        Public Property SelectionMode As SelectionMode
        Public Property Style As TreeViewStyle
        Public Property TooltipPopDelay As Integer
    End Class

    ' Key is the TreeNode's Name; IndentLevel its Level (0 root, 1 folder, 2 document).
    Public Class Node
        Inherits TreeNode
        Public Sub New(text As String)
            MyBase.New(text)
        End Sub

        Public Property Key As String
            Get
                Return Name
            End Get
            Set(value As String)
                Name = value
            End Set
        End Property

        Public ReadOnly Property IndentLevel As Integer
            Get
                Return Level
            End Get
        End Property

        Public Shadows ReadOnly Property Parent As Node
            Get
                Return MyBase.Parent
            End Get
        End Property

        Public Shadows ReadOnly Property Nodes As NodeCollection
            Get
                Return New NodeCollection(MyBase.Nodes)
            End Get
        End Property

        ' The icon whether selected or not.
        Public Shadows Property ImageIndex As Integer
            Get
                Return MyBase.ImageIndex
            End Get
            Set(value As Integer)
                MyBase.ImageIndex = value
                SelectedImageIndex = value
            End Set
        End Property

        Public Shadows Property IsEditing As Boolean
            Get
                Return MyBase.IsEditing
            End Get
            Set(value As Boolean)
                If Not value And MyBase.IsEditing Then EndEdit(True)
            End Set
        End Property

        Public Shadows Sub BeginEdit()
            Dim t As TreeView = MyBase.TreeView
            If t IsNot Nothing Then t.EditOk = True
            MyBase.BeginEdit()
        End Sub
    End Class

    Public Class NodeCollection
        Private ReadOnly c As TreeNodeCollection
        Friend Sub New(c As TreeNodeCollection)
            Me.c = c
        End Sub

        Public Function Add(text As String, Optional key As String = "") As Node
            Dim n As New Node(text)
            n.Key = key
            c.Add(n)
            Return n
        End Function

        Default Public ReadOnly Property Item(i As Integer) As Node
            Get
                Return c(i)
            End Get
        End Property

        Public Sub Clear()
            c.Clear()
        End Sub
    End Class
End Namespace
