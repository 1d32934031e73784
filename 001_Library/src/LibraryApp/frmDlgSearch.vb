Namespace LibraryApp
Public Class frmDlgSearch

    ''' <summary>
    ''' Values passed to the constructor to choose which tab is selected when the form loads.
    ''' </summary>
    Public Enum SearchTypes
        Text
        Subjects
        Various
    End Enum

    ''' <summary>
    ''' Caption for the result, set only by a successful path through btnSearch_Click: a fixed
    ''' prefix plus the query text or the selected subject's text.
    ''' </summary>
    Private m_strTitle As String = ""
    Private m_searchtypes As SearchTypes
    Private m_treedataprovider As Library.TreeDataProvider
    ''' <summary>
    ''' Holds the last search run, read by callers through SearchResult once the dialog returns OK.
    ''' </summary>
    Private m_search As Library.ISearch = Nothing

    Public Sub New(ByVal searchtypes As SearchTypes)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        btnSearchTextAddVarious.Visible = False
        ' The "add various" buttons are hidden and the Various tab page is removed, so the tab
        ' control opens with only the text and subject pages.
        btnSearchSubjectsAddVarious.Visible = False
        tabSearch.TabPages.Remove(tpSearchVarious)

        m_searchtypes = searchtypes

        ' Subjects
        m_treedataprovider = New Library.TreeDataProvider()
        ' The subjects result set is handed to the provider before TreeLoad builds the nodes from
        ' it, so this order must stay.
        m_treedataprovider.ResultSetTree = Program.LibraryFacade.SubjectsTreeLoad()
        tvSubjects.DataSource = m_treedataprovider
        tvSubjects.TreeLoad()
        ' Selecting and expanding the first root gives the Subjects tab a starting selection, so
        ' SubjectID is not -1 while the tree has nodes.
        If tvSubjects.Nodes.Count <> 0 Then
            tvSubjects.SelectedNode = tvSubjects.Nodes(0)
            tvSubjects.SelectedNode.Expand()
        End If

        ' Combobox
        cmbScopes.DataSource = Program.LibraryFacade.Scopes.ScopesBindingSource
        ' The display and value members are the enum member names turned into strings, which must
        ' match the column names of the bound scopes source.
        cmbScopes.DisplayMember = Library.Scopes.ColumnsScopes.Name.ToString()
        cmbScopes.ValueMember = Library.Scopes.ColumnsScopes.ID.ToString()

    End Sub

    Public Property SubjectID() As Integer
        Get
            ' -1 marks "no subject selected"; otherwise the ID column value of the selected node
            ' is passed through Fix, which drops any fractional part before it becomes an Integer.
            If tvSubjects.SelectedNode Is Nothing Then
                Return -1
            Else
                Return Fix(tvSubjects.TreeGetNodeData(tvSubjects.SelectedNode, _
                          Library.ColumnsSubjectsTree.ID.ToString())(0))
            End If
        End Get
        Set(ByVal value As Integer)
            ' An ID with no matching node leaves the current selection unchanged.
            Dim node As TreeNode = m_treedataprovider.FindByID(tvSubjects, value)
            If node IsNot Nothing Then
                tvSubjects.SelectedNode = node
            End If
        End Set
    End Property

    Public ReadOnly Property Title() As String
        Get
            Return m_strTitle
        End Get
    End Property

    Public ReadOnly Property SearchResult() As Library.ISearch
        Get
            Return m_search
        End Get
    End Property

    Private Sub frmDlgSearch_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load

        ' Scopes
        cmbScopes.SelectedIndex = 0
        ' Types
        Select Case m_searchtypes
            Case SearchTypes.Text
                tabSearch.SelectedTab = tpSearchText
            Case SearchTypes.Subjects
                tabSearch.SelectedTab = tpSearchSubjects
            Case SearchTypes.Various
                tabSearch.SelectedTab = tpSearchVarious
        End Select


    End Sub

    Protected Overrides Sub OnVisibleChanged(ByVal e As EventArgs)
        MyBase.OnVisibleChanged(e)
        If Me.Visible Then
            ' The skin is applied again each time the form becomes visible, using its window
            ' handle.
            frmMain.skinFramework.ApplyWindow(Me.Handle.ToInt32())
        End If
    End Sub

    Private Sub cmbSearchText_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbSearchText.KeyUp
        If e.KeyCode = Keys.Enter Then
            ' Enter in the search box runs the same path as the Search button; both arguments are
            ' Nothing because the handler does not read them.
            btnSearch_Click(Nothing, Nothing)
        End If
    End Sub

    Private Sub btnSearchSubjects_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchSubjects.Click
        ' The trimmed text is written back to the box, so the text shown is the text that is
        ' searched.
        txtSearchSubjectsText.Text = txtSearchSubjectsText.Text.Trim()
        ' Leave if Search subjects text box is empty
        If txtSearchSubjectsText.Text.Length = 0 Then
            Exit Sub
        End If
        ' Select node of subjects tree view found (if found)
        tvSubjects.SelectedNode = tvSubjects.TreeFindByText(txtSearchSubjectsText.Text)

    End Sub

    Private Sub txtSearchSubjectsText_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSearchSubjectsText.KeyUp
        If e.KeyCode = Keys.Enter Then
            btnSearchSubjects_Click(Nothing, Nothing)
        End If
    End Sub

    Private Sub btnScopes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnScopes.Click

        ' Open scopes selection
        Dim dlgScopes As New frmDlgScopes()
        dlgScopes.ShowDialog()
        ' ShowDialog does not dispose the form on close, so it is disposed here. Any scope change
        ' made in that dialog is picked up because the scope books are read only when a search
        ' runs.
        dlgScopes.Dispose()

    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click

        Dim books() As Integer


        ' Index 0 is handled as the text search and index 1 as the subject search.
        Select Case tabSearch.SelectedIndex

            Case 0

                ' Exit if empty text search
                If cmbSearchText.Text.Length = 0 Then
                    MessageBox.Show("معذرة، يجب إدخال عبارة البحث اولاً", Me.Text, _
                        MessageBoxButtons.OK, MessageBoxIcon.Information, _
                        MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                    Exit Sub
                End If
                m_strTitle = "بحث: " + cmbSearchText.Text

                ' Update combobox history
                If cmbSearchText.FindStringExact(cmbSearchText.Text) = -1 Then
                    ' FindStringExact returns -1 when no item matches, so each new query goes to
                    ' the top of the history list and a repeated query is not added twice.
                    cmbSearchText.Items.Insert(0, cmbSearchText.Text)
                End If

                ' Get search order
                Dim fSearchTextWordsOrder As Library.EngineSearchOrder = Library.EngineSearchOrder.Ordered
                ' Ordered is the default. If several options were checked, Disordered would win
                ' over Semiordered because it is tested first; the search type below follows the
                ' same rule with Exact as its default.
                If rbnSearchTextWordsDisordered.Checked Then
                    fSearchTextWordsOrder = Library.EngineSearchOrder.Disordered
                ElseIf rbnSearchTextWordsSemiordered.Checked Then
                    fSearchTextWordsOrder = Library.EngineSearchOrder.Semiordered
                End If
                ' Get search type
                Dim fSearchType As Library.EngineSearchTypes = Library.EngineSearchTypes.Exact
                If rbnSearchTextRoot.Checked Then
                    fSearchType = Library.EngineSearchTypes.Root
                ElseIf rbnSearchTextStem.Checked Then
                    fSearchType = Library.EngineSearchTypes.Stem
                ElseIf rbnSearchTextSemiexact.Checked Then
                    fSearchType = Library.EngineSearchTypes.Semiexact
                ElseIf rbnSearchTextAffix.Checked Then
                    fSearchType = Library.EngineSearchTypes.Affix
                End If

                ' Scope books array
                books = Program.LibraryFacade.Scopes.GetCurrentScopeBooks()

                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

                ' Search text
                m_search = Program.LibraryFacade.TextSearch(cmbSearchText.Text, _
                                                            fSearchTextWordsOrder, _
                                                            fSearchType, _
                                                            books)

                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default


            Case 1
                ' Exit if no selected result
                If tvSubjects.SelectedNode Is Nothing Then Exit Sub

                m_strTitle = "موضوع: " + tvSubjects.SelectedNode.Text

                ' Scope books array
                books = Program.LibraryFacade.Scopes.GetCurrentScopeBooks()

                ' The node's LeftValue and RightValue columns are read as plain objects and passed
                ' unchanged to SubjectsSearch along with the node text.
                Dim fSearchLeftValue As Object = tvSubjects.TreeGetNodeData(tvSubjects.SelectedNode, _
                                         Library.ColumnsSubjectsTree.LeftValue.ToString())(0)
                Dim fSearchRightValue As Object = tvSubjects.TreeGetNodeData(tvSubjects.SelectedNode, _
                                         Library.ColumnsSubjectsTree.RightValue.ToString())(0)
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

                m_search = Program.LibraryFacade.SubjectsSearch(tvSubjects.SelectedNode.Text, _
                                                                 fSearchLeftValue, _
                                                                 fSearchRightValue, _
                                                                 books)

                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

            Case 2

        End Select

        ' When there are no results, a message is shown and the dialog stays open so the user can
        ' change the query. Otherwise, setting DialogResult to OK closes the modal dialog, and the
        ' caller can then read Title and SearchResult.
        If m_search Is Nothing OrElse m_search.RowsCount = 0 Then
            MessageBox.Show("معذرة، لا توجد نتائج لهذا البحث", Me.Text, _
                MessageBoxButtons.OK, MessageBoxIcon.Information, _
                MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
        Else
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        End If

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

    End Sub

End Class
End Namespace
