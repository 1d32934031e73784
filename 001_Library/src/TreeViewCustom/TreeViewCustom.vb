Namespace TreeViewCustom
    ''' <summary>
    ''' Gives a TreeViewStrategy its nodes: the roots, the children of a branch when it expands,
    ''' a node's extra data, and the node that holds an ID or a text.
    ''' </summary>
    Public Interface IDataProvider
        Sub LoadRootNodes(ByVal treeview As TreeViewStrategy)
        Sub LoadNodes(ByVal treeview As TreeViewStrategy, ByVal node As TreeNodeBase, ByVal e As TreeViewCancelEventArgs)
        Function GetNodeID(ByVal node As TreeNodeBase) As Object
        Function GetNodeData(ByVal node As TreeNodeBase, ByVal ParamArray straColumnsNames As String()) As Object()
        Function FindByID(ByVal treeview As TreeViewStrategy, ByVal oID As Object) As TreeNodeBase
        Function FindByText(ByVal treeview As TreeViewStrategy, ByVal strText As String, ByVal tnbStartAfterNode As TreeNodeBase) As TreeNodeBase
    End Interface

    ''' <summary>
    ''' A node whose children are loaded on demand: a branch not yet loaded holds one dummy child,
    ''' so that it shows an expand mark.
    ''' </summary>
    Public Class TreeNodeBase
        Inherits TreeNode

        Public Sub New(ByVal strText As String)
            MyBase.New(strText)
        End Sub

        Public Sub AddDummyNode()
            Nodes.Add(New TreeNode())
        End Sub

        ' Real children are TreeNodeBase; the dummy is a plain TreeNode.
        Public ReadOnly Property HasDummyNode() As Boolean
            Get
                Return Nodes.Count = 1 AndAlso Not TypeOf Nodes(0) Is TreeNodeBase
            End Get
        End Property

        Public Sub RemoveDummyNode()
            If HasDummyNode Then Nodes.RemoveAt(0)
        End Sub
    End Class

    ''' <summary>
    ''' A TreeView filled by its DataSource; a branch loads its children the first time it expands.
    ''' </summary>
    Public Class TreeViewStrategy
        Inherits TreeView

        Private m_dataprovider As IDataProvider

        <System.ComponentModel.Browsable(False)> _
        Public Property DataSource() As IDataProvider
            Get
                Return m_dataprovider
            End Get
            Set(ByVal value As IDataProvider)
                m_dataprovider = value
            End Set
        End Property

        Public Sub TreeLoad()
            Nodes.Clear()
            If m_dataprovider IsNot Nothing Then m_dataprovider.LoadRootNodes(Me)
        End Sub

        Public Function TreeGetNodeData(ByVal node As TreeNode, ByVal ParamArray straColumnsNames As String()) As Object()
            Return m_dataprovider.GetNodeData(CType(node, TreeNodeBase), straColumnsNames)
        End Function

        ''' <summary>
        ''' The next node after the selected one whose text holds strText; past the last match the
        ''' search starts again from the top.
        ''' </summary>
        Public Function TreeFindByText(ByVal strText As String) As TreeNode
            Dim tnb As TreeNodeBase = m_dataprovider.FindByText(Me, strText, TryCast(SelectedNode, TreeNodeBase))
            If tnb Is Nothing AndAlso SelectedNode IsNot Nothing Then
                tnb = m_dataprovider.FindByText(Me, strText, Nothing)
            End If
            Return tnb
        End Function

        Protected Overrides Sub OnBeforeExpand(ByVal e As TreeViewCancelEventArgs)
            Dim tnb As TreeNodeBase = TryCast(e.Node, TreeNodeBase)
            If tnb IsNot Nothing AndAlso tnb.HasDummyNode AndAlso m_dataprovider IsNot Nothing Then
                tnb.RemoveDummyNode()
                m_dataprovider.LoadNodes(Me, tnb, e)
            End If
            MyBase.OnBeforeExpand(e)
        End Sub
    End Class
End Namespace
