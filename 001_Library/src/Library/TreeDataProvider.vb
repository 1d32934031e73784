Imports TreeViewCustom

Namespace Library
''' <summary>
''' Summary for TreeDataProvider.
''' </summary>
Friend Class TreeDataProvider
    Implements IDataProvider

#Region "Private Members"
    ''' <summary>
    ''' ResultSetTree
    ''' </summary>
    Protected m_rst As ResultSetTree
#End Region

#Region "Constructor"
    ''' <summary>
    ''' Summary for TreeDataProvider
    ''' </summary>
    Public Sub New()
    End Sub
#End Region

#Region "Properties"
    ''' <summary>
    ''' Summary for Tree Result Set.
    ''' </summary>
    Public Property ResultSetTree() As ResultSetTree
        Get
            Return m_rst
        End Get
        Set(rst As ResultSetTree)
            ' The previous result set is cleared before it is replaced.
            If Not m_rst Is Nothing Then
                m_rst.Clear()
            End If
            m_rst = rst
        End Set
    End Property
#End Region

#Region "Public Interface"
    ''' <summary>
    ''' Summary for LoadRootNodes
    ''' </summary>
    ''' <param name="treeview">treeview</param>
    Public Sub LoadRootNodes(treeview As TreeViewStrategy) Implements IDataProvider.LoadRootNodes
        treeview.BeginUpdate()
        ' Root nodes are the rows whose parent ID equals ParentIDValue.
        Load(treeview.Nodes, m_rst.ParentIDValue)
        treeview.EndUpdate()
    End Sub

    ''' <summary>
    ''' Summary for LoadNodes
    ''' </summary>
    ''' <param name="treeview">treeview</param>
    ''' <param name="node">node</param>
    ''' <param name="e">e</param>
    Public Sub LoadNodes(treeview As TreeViewStrategy, node As TreeNodeBase, e As TreeViewCancelEventArgs) Implements IDataProvider.LoadNodes

        treeview.BeginUpdate()
        ' A node's Tag holds its ID, which is the parent ID of its children.
        Load(node.Nodes, node.Tag)
        treeview.EndUpdate()
    End Sub

    ''' <summary>
    ''' Summary for GetNodeID.
    ''' </summary>
    ''' <param name="node">node</param>
    ''' <returns>Tag</returns>
    Public Function GetNodeID(node As TreeNodeBase) As Object Implements IDataProvider.GetNodeID
        Return node.Tag
    End Function

    ''' <summary>
    ''' Summary for GetNodeData
    ''' </summary>
    ''' <param name="node">node</param>
    ''' <param name="straColumnsNames">straColumnsNames</param>
    ''' <returns>extra data associated with treenode</returns>
    Public Function GetNodeData(node As TreeNodeBase, ParamArray straColumnsNames As String()) As Object() Implements IDataProvider.GetNodeData
        'get tooltip data
        m_rst.LoadByID(node.Tag)
        ' Returns one value per requested column, in the same order, taken from the first row for
        ' the node's ID. An empty column list gives an empty array.
        Dim oaData As Object() = New Object(straColumnsNames.Length - 1) {}
        Dim i As Integer

        For i = 0 To straColumnsNames.Length - 1
            oaData(i) = m_rst.GetItem(0, straColumnsNames(i))
        Next
        m_rst.Clear()

        Return oaData
    End Function

    ''' <summary>
    ''' Find By ID
    ''' </summary>
    ''' <param name="treeview">treeview</param>
    ''' <param name="oID">ID</param>
    Public Function FindByID(treeview As TreeViewStrategy, oID As Object) As TreeNodeBase Implements IDataProvider.FindByID
        m_rst.LoadByID(oID)
        If m_rst.RowsCount = 0 Then
            Return Nothing
        End If
        Return FindByRowIndex(treeview, 0)
    End Function

    ''' <summary>
    ''' Find By Text
    ''' </summary>
    ''' <param name="treeview">treeview</param>
    ''' <param name="strText">text</param>
    ''' <param name="tnbStartAfterNode">tnbStartAfterNode</param>
    ''' <returns>node</returns>
    Public Function FindByText(treeview As TreeViewStrategy, strText As String, tnbStartAfterNode As TreeNodeBase) As TreeNodeBase Implements IDataProvider.FindByText
        If tnbStartAfterNode Is Nothing Then
            ' With no start node the search starts from the beginning; otherwise the start node's
            ' ID is passed so the search goes on after it.
            m_rst.LoadByText(strText, Nothing)
        Else
            m_rst.LoadByText(strText, tnbStartAfterNode.Tag)
        End If

        If m_rst.RowsCount = 0 Then
            Return Nothing
        End If
        Return FindByRowIndex(treeview, 0)
    End Function

    ''' <summary>
    ''' Find By ParagraphID
    ''' </summary>
    ''' <param name="treeview">treeview</param>
    ''' <param name="oParagraphID">oParagraphID</param>
    ''' <returns>node</returns>
    Public Function FindByParagraphID(treeview As TreeViewStrategy, oParagraphID As Object) As TreeNodeBase
        ' Matches nodes whose IDFrom to IDTo range holds the paragraph, e.g. 150 falls in 100 to
        ' 200. When several rows match, the last one is used.
        m_rst.LoadByCondition(False, "(" & ColumnsBookTree.IDFrom.ToString & " <= " & oParagraphID.ToString & ") AND " & "(" & ColumnsBookTree.IDTo.ToString & " >= " & oParagraphID.ToString & ")")
        If m_rst.RowsCount = 0 Then
            Return Nothing
        End If

        Return FindByRowIndex(treeview, m_rst.RowsCount - 1)
    End Function
#End Region

#Region "Private Implementation"
    ''' <summary>
    ''' Summary for Load.
    ''' </summary>
    ''' <param name="tncol">Nodes</param>
    ''' <param name="oParentID">ParentID</param>
    Private Sub Load(tncol As TreeNodeCollection, oParentID As Object)
        Dim i As Integer
        Dim node As TreeNodeBase

        m_rst.LoadByParentID(oParentID)
        For i = 0 To m_rst.RowsCount - 1
            node = New TreeNodeBase(m_rst.GetText(i))
            node.Tag = m_rst.GetID(i)
            ' Leaves use image 1. Branches get a dummy child so they show an expand mark, with
            ' image 0 and image 2 when selected.
            node.ImageIndex = 1
            node.SelectedImageIndex = 1
            tncol.Add(node)

            If m_rst.GetIsLeaf(i).ToString() <> m_rst.IsLeafValue.ToString() Then
                node.AddDummyNode()
                node.ImageIndex = 0
                node.SelectedImageIndex = 2
            End If
        Next
        ' The rows have all been copied into nodes, so the shared result set is emptied for the
        ' next query.
        m_rst.Clear()
    End Sub

    ''' <summary>
    ''' Find By NodeID
    ''' </summary>
    ''' <param name="tnc">tnc</param>
    ''' <param name="oID">ID</param>
    ''' <returns>Node</returns>
    Private Function FindByNodeID(tnc As TreeNodeCollection, oID As Object) As TreeNodeBase
        ' Searches only the direct children of tnc, comparing Tags as integers.
        For Each tnb As TreeNodeBase In tnc
            If CInt(tnb.Tag) = CInt(oID) Then
                Return tnb
            End If
        Next

        Return Nothing
    End Function

    ''' <summary>
    ''' Find By Row Index
    ''' </summary>
    ''' <param name="treeview">treeview</param>
    ''' <param name="nIndex">Index</param>
    ''' <returns>node</returns>
    Private Function FindByRowIndex(treeview As TreeViewStrategy, nIndex As Integer) As TreeNodeBase
        ' Walks up from the row at nIndex to the root, pushing each ID, then pops from the root
        ' down. Example: target 30 under 20 under root 10 pops 10, 20, 30. Each branch is loaded
        ' before its children are searched.
        Dim oID As Object = m_rst.GetID(nIndex)
        Dim tnb As TreeNodeBase
        Dim st As Stack(Of Object) = New Stack(Of Object)

        st.Push(oID)

        'get parent id
        oID = m_rst.GetParentID(nIndex)

        'get parent(s) id
        While oID.ToString() <> m_rst.ParentIDValue.ToString()
            m_rst.LoadByID(oID)
            ' Each LoadByID replaces the result set, so row 0 is the ancestor just read. A missing
            ' ID ends the search with Nothing.
            oID = m_rst.GetID(0)
            If oID Is Nothing Then
                Return Nothing
            End If

            st.Push(oID)
            oID = m_rst.GetParentID(0)
        End While

        m_rst.Clear()

        'get rootnode
        tnb = FindByNodeID(treeview.Nodes, st.Pop())


        While st.Count <> 0
            If tnb.HasDummyNode Then
                Cursor.Current = Cursors.WaitCursor
                ' The dummy is removed before loading so it does not stay among the real children.
                tnb.RemoveDummyNode()
                Load(tnb.Nodes, tnb.Tag)
                Cursor.Current = Cursors.Default
            End If
            tnb = FindByNodeID(tnb.Nodes, st.Pop())
        End While
        Return tnb
    End Function
#End Region

End Class
End Namespace
