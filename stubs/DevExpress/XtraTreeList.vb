' Stand-in for the commercial UI library's tree list, built on the Windows Forms TreeView.
Imports DevExpress.XtraTreeList.Columns
Imports DevExpress.XtraTreeList.Nodes

Namespace DevExpress.XtraTreeList

    Public Enum HitInfoType
        None
        Cell
        Button
        SelectImage
        StateImage
    End Enum

    Public Class TreeListHitInfo
        Friend Sub New(node As TreeListNode, type As HitInfoType)
            Me.Node = node
            HitInfoType = type
        End Sub
        Public ReadOnly Property Node As TreeListNode
        Public ReadOnly Property HitInfoType As HitInfoType
    End Class

    Public Class NodeEventArgs
        Inherits EventArgs
        Public Sub New(node As TreeListNode)
            Me.Node = node
        End Sub
        Public ReadOnly Property Node As TreeListNode
    End Class

    Public Class BeforeExpandEventArgs
        Inherits NodeEventArgs
        Public Sub New(node As TreeListNode)
            MyBase.New(node)
        End Sub
    End Class

    Public Class FocusedNodeChangedEventArgs
        Inherits NodeEventArgs
        Public Sub New(node As TreeListNode)
            MyBase.New(node)
        End Sub
    End Class

    Public Class GetSelectImageEventArgs
        Inherits NodeEventArgs
        Public Sub New(node As TreeListNode)
            MyBase.New(node)
        End Sub
        Public Property NodeImageIndex As Integer = -1
    End Class

    Public Class GetStateImageEventArgs
        Inherits GetSelectImageEventArgs
        Public Sub New(node As TreeListNode)
            MyBase.New(node)
        End Sub
    End Class

    Public Class GetPreviewTextEventArgs
        Inherits NodeEventArgs
        Public Sub New(node As TreeListNode)
            MyBase.New(node)
        End Sub
        Public Property PreviewText As String = ""
    End Class

    Public Class CompareNodeValuesEventArgs
        Inherits EventArgs
        Private _result As Integer
        Friend HasResult As Boolean
        Public Sub New(node1 As TreeListNode, node2 As TreeListNode, sortOrder As SortOrder)
            Me.Node1 = node1
            Me.Node2 = node2
            Me.SortOrder = sortOrder
        End Sub
        Public ReadOnly Property Node1 As TreeListNode
        Public ReadOnly Property Node2 As TreeListNode
        Public ReadOnly Property SortOrder As SortOrder
        Public Property Result As Integer
            Get
                Return _result
            End Get
            Set(value As Integer)
                _result = value
                HasResult = True
            End Set
        End Property
    End Class

    ''' <summary>Designer-only settings: they change nothing here.</summary>
    Public Class TreeListOptions
        Public Property AutoChangeParent As Boolean
        Public Property AutoNodeHeight As Boolean
        Public Property AutoSelectAllInEditor As Boolean
        Public Property CloseEditorOnLostFocus As Boolean
        Public Property Editable As Boolean
        Public Property KeepSelectedOnClick As Boolean
        Public Property ResizeNodes As Boolean
        Public Property SmartMouseHover As Boolean
        Public Property ExpandNodeOnDrag As Boolean
        Public Property EnableFooterMenu As Boolean
        Public Property AutoCalcPreviewLineCount As Boolean
        Public Property ShowVertLines As Boolean
    End Class

    ''' <summary>
    ''' A tree of nodes that hold one value per column; a node shows its visible columns' values,
    ''' the select image and check-state image its events choose, and its preview text as tool tip.
    ''' Nodes appended between BeginUnboundLoad and EndUnboundLoad are sorted by CompareNodeValues.
    ''' </summary>
    Public Class TreeList
        Inherits TreeView
        Implements ISupportInitialize
        Private _selectImageList As Object
        Private loading As Integer
        Private ReadOnly pending As New Dictionary(Of TreeNodeCollection, List(Of TreeListNode))

        Public Shadows Event BeforeExpand(sender As Object, e As BeforeExpandEventArgs)
        Public Event FocusedNodeChanged(sender As Object, e As FocusedNodeChangedEventArgs)
        Public Event CompareNodeValues(sender As Object, e As CompareNodeValuesEventArgs)
        Public Event GetSelectImage(sender As Object, e As GetSelectImageEventArgs)
        Public Event GetStateImage(sender As Object, e As GetStateImageEventArgs)
        Public Event GetPreviewText(sender As Object, e As GetPreviewTextEventArgs)

        Public Sub New()
            ShowNodeToolTips = True
            HideSelection = False
            StateImageList = New ImageList
            ' Unchecked, Checked, and Indeterminate as a filled square.
            For Each state In {ButtonState.Normal, ButtonState.Checked, ButtonState.Normal Or ButtonState.Pushed}
                Dim box As New Bitmap(16, 16)
                Using g = Graphics.FromImage(box)
                    ControlPaint.DrawCheckBox(g, 2, 2, 12, 12, (state And Not ButtonState.Pushed) Or ButtonState.Flat)
                    If state.HasFlag(ButtonState.Pushed) Then g.FillRectangle(Brushes.DimGray, 5, 5, 6, 6)
                End Using
                StateImageList.Images.Add(box)
            Next
        End Sub

        Public ReadOnly Property Columns As New TreeListColumnCollection
        Public ReadOnly Property LookAndFeel As New LookAndFeel.UserLookAndFeel
        Public ReadOnly Property OptionsBehavior As New TreeListOptions
        Public ReadOnly Property OptionsDragAndDrop As New TreeListOptions
        Public ReadOnly Property OptionsMenu As New TreeListOptions
        Public ReadOnly Property OptionsView As New TreeListOptions

        Public Shadows ReadOnly Property Nodes As TreeListNodes
            Get
                Return New TreeListNodes(MyBase.Nodes)
            End Get
        End Property

        Public Property SelectImageList As Object
            Get
                Return _selectImageList
            End Get
            Set(value As Object)
                _selectImageList = value
                ' Only a DevExpress ImageCollection gives the TreeView images in this stub. A
                ' Windows Forms ImageList, which DevExpress's TreeList also accepts as
                ' SelectImageList, leaves ImageList set to Nothing here.
                ImageList = TryCast(value, Utils.ImageCollection)?.List
            End Set
        End Property

        Public Property FocusedNode As TreeListNode
            Get
                Return TryCast(SelectedNode, TreeListNode)
            End Get
            Set(value As TreeListNode)
                SelectedNode = value
            End Set
        End Property

        Public Function AppendNode(nodeData As Object(), parentNode As TreeListNode) As TreeListNode
            Dim node As New TreeListNode(Me, nodeData)
            Dim siblings = If(parentNode Is Nothing, MyBase.Nodes, DirectCast(parentNode, TreeNode).Nodes)
            If Not pending.ContainsKey(siblings) Then pending(siblings) = New List(Of TreeListNode)
            pending(siblings).Add(node)
            If loading = 0 Then Flush()
            Return node
        End Function

        Public Sub BeginUnboundLoad()
            loading += 1
            BeginUpdate()
        End Sub

        Public Sub EndUnboundLoad()
            loading = Math.Max(0, loading - 1)
            If loading > 0 Then Return
            Flush()
            EndUpdate()
        End Sub

        Private Sub Flush()
            Dim field = VisibleColumns().Select(Function(c) c.FieldName).FirstOrDefault()
            For Each entry In pending
                entry.Value.Sort(Function(node1, node2) Compare(node1, node2, field))
                ' A node whose children were not loaded yet holds only a placeholder.
                If entry.Key.Count = 1 AndAlso Not TypeOf entry.Key(0) Is TreeListNode Then entry.Key.Clear()
                entry.Key.AddRange(entry.Value.ToArray())
                For Each node In entry.Value
                    node.Refresh()
                Next
            Next
            pending.Clear()
        End Sub

        Private Function VisibleColumns() As IEnumerable(Of TreeListColumn)
            Return Columns.Where(Function(c) c.Visible).OrderBy(Function(c) c.VisibleIndex)
        End Function

        ''' <summary>CompareNodeValues decides; else the first visible column's text does.</summary>
        Private Function Compare(node1 As TreeListNode, node2 As TreeListNode, field As String) As Integer
            ' This stub sorts appended nodes in every flush, whether or not any column has a sort
            ' order, and always passes SortOrder.Ascending. DevExpress's TreeList sorts only by
            ' columns whose SortOrder is set, and it passes that column's order.
            Dim e As New CompareNodeValuesEventArgs(node1, node2, SortOrder.Ascending)
            RaiseEvent CompareNodeValues(Me, e)
            If e.HasResult Then Return e.Result
            Return String.Compare(node1.GetDisplayText(field), node2.GetDisplayText(field), StringComparison.CurrentCultureIgnoreCase)
        End Function

        Public Function CalcHitInfo(pt As Point) As TreeListHitInfo
            Dim hit = HitTest(pt)
            Dim type = HitInfoType.None
            Select Case hit.Location
                Case TreeViewHitTestLocations.StateImage
                    type = HitInfoType.StateImage
                Case TreeViewHitTestLocations.Image
                    type = HitInfoType.SelectImage
                Case TreeViewHitTestLocations.PlusMinus
                    type = HitInfoType.Button
                Case TreeViewHitTestLocations.Label
                    type = HitInfoType.Cell
            End Select
            Return New TreeListHitInfo(TryCast(hit.Node, TreeListNode), type)
        End Function

        ''' <summary>Text, images and tool tip of a node, from its values and the events.</summary>
        Friend Sub ShowNode(node As TreeListNode)
            node.Text = String.Join("    ", VisibleColumns().
                Select(Function(c) node.GetDisplayText(c.FieldName)).Where(Function(s) s <> ""))
            Dim image As New GetSelectImageEventArgs(node)
            RaiseEvent GetSelectImage(Me, image)
            node.ImageIndex = image.NodeImageIndex
            node.SelectedImageIndex = image.NodeImageIndex
            Dim state As New GetStateImageEventArgs(node)
            RaiseEvent GetStateImage(Me, state)
            node.StateImageIndex = state.NodeImageIndex
            Dim preview As New GetPreviewTextEventArgs(node)
            RaiseEvent GetPreviewText(Me, preview)
            node.ToolTipText = preview.PreviewText
        End Sub

        Protected Overrides Sub OnBeforeExpand(e As TreeViewCancelEventArgs)
            Dim node = TryCast(e.Node, TreeListNode)
            If node IsNot Nothing Then
                RaiseEvent BeforeExpand(Me, New BeforeExpandEventArgs(node))
            End If
            MyBase.OnBeforeExpand(e)
        End Sub

        Protected Overrides Sub OnAfterExpand(e As TreeViewEventArgs)
            MyBase.OnAfterExpand(e)
            TryCast(e.Node, TreeListNode)?.Refresh()
        End Sub

        Protected Overrides Sub OnAfterCollapse(e As TreeViewEventArgs)
            MyBase.OnAfterCollapse(e)
            TryCast(e.Node, TreeListNode)?.Refresh()
        End Sub

        Protected Overrides Sub OnAfterSelect(e As TreeViewEventArgs)
            MyBase.OnAfterSelect(e)
            RaiseEvent FocusedNodeChanged(Me, New FocusedNodeChangedEventArgs(TryCast(e.Node, TreeListNode)))
        End Sub

        ''' <summary>
        ''' BeginInit and EndInit do nothing in this stub, unlike DevExpress's TreeList, which holds
        ''' back its layout until EndInit.
        ''' </summary>
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace

Namespace DevExpress.XtraTreeList.Columns
    Public Class TreeListColumn
        Inherits Component
        Public Property Name As String
        Public Property FieldName As String
        Public Property Caption As String
        Public Property Visible As Boolean
        Public Property VisibleIndex As Integer = -1
        Public Property Width As Integer = 75
        Public Property MinWidth As Integer
    End Class

    Public Class TreeListColumnCollection
        Inherits List(Of TreeListColumn)
        Public Overloads Function IndexOf(fieldName As String) As Integer
            Return FindIndex(Function(c) c.FieldName = fieldName)
        End Function
    End Class
End Namespace

Namespace DevExpress.XtraTreeList.Nodes
    ''' <summary>A tree node holding one value per column of its tree.</summary>
    Public Class TreeListNode
        Inherits TreeNode
        Private ReadOnly tree As TreeList
        Private values As Object()

        Friend Sub New(tree As TreeList, values As Object())
            Me.tree = tree
            Me.values = values
        End Sub

        Public Function GetValue(fieldName As String) As Object
            Dim index = tree.Columns.IndexOf(fieldName)
            Return If(index >= 0 AndAlso index < values.Length, values(index), Nothing)
        End Function

        Public Function GetDisplayText(fieldName As String) As String
            Return If(GetValue(fieldName)?.ToString(), "")
        End Function

        Default Public Property Item(fieldName As String) As Object
            Get
                Return GetValue(fieldName)
            End Get
            Set(value As Object)
                Dim index = tree.Columns.IndexOf(fieldName)
                If index < 0 Then Return
                If index >= values.Length Then ReDim Preserve values(index)
                values(index) = value
                Refresh()
            End Set
        End Property

        ''' <summary>A node that has children not loaded yet holds a placeholder, so it shows an expander.</summary>
        Public Property HasChildren As Boolean
            Get
                Return MyBase.Nodes.Count > 0
            End Get
            Set(value As Boolean)
                If value AndAlso MyBase.Nodes.Count = 0 Then
                    MyBase.Nodes.Add(New TreeNode())
                ElseIf Not value AndAlso Nodes.Count = 0 Then
                    MyBase.Nodes.Clear()
                End If
            End Set
        End Property

        Public Shadows ReadOnly Property Nodes As TreeListNodes
            Get
                Return New TreeListNodes(MyBase.Nodes)
            End Get
        End Property

        Public ReadOnly Property ParentNode As TreeListNode
            Get
                Return TryCast(Parent, TreeListNode)
            End Get
        End Property

        Public Property Expanded As Boolean
            Get
                Return IsExpanded
            End Get
            Set(value As Boolean)
                If value Then Expand() Else Collapse()
            End Set
        End Property

        Friend Sub Refresh()
            tree.ShowNode(Me)
        End Sub
    End Class

    Public Class TreeListNodes
        Implements IEnumerable(Of TreeListNode)
        Private ReadOnly nodes As TreeNodeCollection
        Friend Sub New(nodes As TreeNodeCollection)
            Me.nodes = nodes
        End Sub
        Public ReadOnly Property Count As Integer
            Get
                Return nodes.OfType(Of TreeListNode).Count()
            End Get
        End Property
        Default Public ReadOnly Property Item(index As Integer) As TreeListNode
            Get
                Return CType(nodes(index), TreeListNode)
            End Get
        End Property
        Public Function GetEnumerator() As IEnumerator(Of TreeListNode) Implements IEnumerable(Of TreeListNode).GetEnumerator
            Return nodes.OfType(Of TreeListNode).GetEnumerator()
        End Function
        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class
End Namespace
