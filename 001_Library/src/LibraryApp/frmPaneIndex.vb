Namespace LibraryApp
''' <summary>
''' The book's index tree (pane 40300). Setting BookID loads the tree; setting ParagraphID
''' selects the item that holds the paragraph; choosing an item loads its first paragraph in the
''' parent book window.
''' </summary>
Public Class frmPaneIndex
    Private m_frmParentCustom As Form
    Private m_treedataprovider As Library.TreeDataProvider
    Private m_nBookID As Integer
    Private m_nParagraphID As Integer
    ' True while the code itself selects a node, so that AfterSelect does not load it again.
    Private m_bIsSelecting As Boolean
    ' A node to select once the tree has its window (see SelectNode).
    Private m_nodePending As TreeNode

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_frmParentCustom = Nothing
        m_treedataprovider = New Library.TreeDataProvider()
        m_nBookID = -1
        m_nParagraphID = -1
        m_bIsSelecting = False
        m_nodePending = Nothing
    End Sub

    Public Property ParentCustom() As Form
        Get
            Return m_frmParentCustom
        End Get
        Set(ByVal value As Form)
            m_frmParentCustom = value
        End Set
    End Property

    ''' <summary>
    ''' A new book loads its tree, and ParagraphID then gives the book's first paragraph (that of
    ''' the first root item) until a paragraph is set or chosen.
    ''' </summary>
    Public Property BookID() As Integer
        Get
            Return m_nBookID
        End Get
        Set(ByVal value As Integer)
            If value = m_nBookID Then Return
            m_nBookID = value

            m_treedataprovider.ResultSetTree = Program.LibraryFacade.BookTreeLoad(m_nBookID)
            tvIndex.DataSource = m_treedataprovider
            m_nodePending = Nothing
            m_bIsSelecting = True
            tvIndex.SelectedNode = Nothing
            tvIndex.TreeLoad()
            m_bIsSelecting = False

            m_nParagraphID = -1
            If tvIndex.Nodes.Count <> 0 Then m_nParagraphID = GetNodeParagraphID(tvIndex.Nodes(0))
        End Set
    End Property

    ''' <summary>
    ''' Selects the deepest item whose paragraph range holds the paragraph, unless the selected
    ''' item already holds it.
    ''' </summary>
    Public Property ParagraphID() As Integer
        Get
            Return m_nParagraphID
        End Get
        Set(ByVal value As Integer)
            m_nParagraphID = value
            If CurrentNode IsNot Nothing AndAlso NodeHoldsParagraph(CurrentNode, value) Then Return

            Dim node As TreeNode = m_treedataprovider.FindByParagraphID(tvIndex, value)
            If node IsNot Nothing Then SelectNode(node)
        End Set
    End Property

    Public ReadOnly Property IndexTreeItemText() As String
        Get
            If CurrentNode Is Nothing Then Return ""
            Return CurrentNode.Text
        End Get
    End Property

    Private ReadOnly Property CurrentNode() As TreeNode
        Get
            If m_nodePending IsNot Nothing Then Return m_nodePending
            Return tvIndex.SelectedNode
        End Get
    End Property

    ''' <summary>
    ''' Mono's TreeView keeps a node selected before it has its window and selects that node again,
    ''' raising AfterSelect, whenever its window is made; so a node is selected only once the
    ''' window exists, and until then it waits in m_nodePending.
    ''' </summary>
    Private Sub SelectNode(ByVal node As TreeNode)
        If Not tvIndex.IsHandleCreated Then
            m_nodePending = node
            Return
        End If

        m_bIsSelecting = True
        tvIndex.SelectedNode = node
        node.EnsureVisible()
        m_bIsSelecting = False
    End Sub

    Private Sub tvIndex_HandleCreated(ByVal sender As Object, ByVal e As EventArgs) Handles tvIndex.HandleCreated
        If m_nodePending Is Nothing Then Return
        Dim node As TreeNode = m_nodePending
        m_nodePending = Nothing
        SelectNode(node)
    End Sub

    Private Function GetNodeParagraphID(ByVal node As TreeNode) As Integer
        Return CInt(tvIndex.TreeGetNodeData(node, Library.ColumnsBookTree.IDFrom.ToString())(0))
    End Function

    Private Function NodeHoldsParagraph(ByVal node As TreeNode, ByVal nParagraphID As Integer) As Boolean
        Dim oaData As Object() = tvIndex.TreeGetNodeData(node, Library.ColumnsBookTree.IDFrom.ToString(), Library.ColumnsBookTree.IDTo.ToString())
        Return CInt(oaData(0)) <= nParagraphID AndAlso nParagraphID <= CInt(oaData(1))
    End Function

    Private Sub tvIndex_AfterSelect(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles tvIndex.AfterSelect
        If m_bIsSelecting OrElse e.Node Is Nothing Then Return

        m_nParagraphID = GetNodeParagraphID(e.Node)
        CType(m_frmParentCustom, frmChildBook).LoadByParagraph(m_nParagraphID)
    End Sub

End Class
End Namespace
