' Shows each library index (verses, men, women) as a tab with its own grid, lets the user filter
' it by text, and searches the books of the current scope for the selected item. The constructor
' adds a tab only for each index the facade returns and stores that IIndex in the tab's Tag. Every
' handler reads the index back from SelectedTab.Tag, and the selected tab decides which text box,
' count label and unsearch button are used. Indices are loaded lazily: Load loads the requested
' one, and each other one loads the first time its tab is selected. The caller reads Title and
' SearchResult after btnDisplay_Click sets DialogResult to OK, which it does only when the search
' found rows.
Imports Library

Namespace LibraryApp
Public Class frmDlgIndices

    ''' <summary>
    ''' Stays Nothing until btnDisplay_Click builds it, and is rebuilt on every display attempt,
    ''' even one that finds no rows.
    ''' </summary>
    Private m_strTitle As String
    ''' <summary>
    ''' The index type the caller asked for; Load uses it to pick the first tab to select and load.
    ''' </summary>
    Private m_indicestypes As IndicesTypes
    ''' <summary>
    ''' Holds the result of the last display attempt, so after a failed attempt it can be Nothing or
    ''' a result with zero rows.
    ''' </summary>
    Private m_search As ISearch

    Public Sub New(ByVal indicestypes As IndicesTypes)
        MyBase.New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        tabIndices.TabPages.Clear()
        ' Because the tabs were cleared above, only the types GetIndices returns get a tab back.
        ' The Tag link lets the handlers reach the index without a lookup.
        Dim arrIndices As IIndex() = Program.LibraryFacade.GetIndices
        For i As Integer = 0 To arrIndices.Length - 1
            Select Case arrIndices(i).Type
                Case Library.IndicesTypes.Verses
                    tpIndicesVerses.Text = arrIndices(i).Name
                    tpIndicesVerses.Tag = arrIndices(i)
                    tabIndices.TabPages.Add(tpIndicesVerses)
                    ' The column names come from the enum member names so that, once the index is
                    ' loaded, each grid column matches the data column of the same name.
                    dgvcVersesID.DataPropertyName = Library.ColumnsIndexVerses.ID.ToString
                    dgvcVersesText.DataPropertyName = Library.ColumnsIndexVerses.Text.ToString
                    dgvcVersesSuraNo.DataPropertyName = Library.ColumnsIndexVerses.SuraNo.ToString
                    dgvcVersesSuraName.DataPropertyName = Library.ColumnsIndexVerses.SuraName.ToString
                    dgvcVersesAyaNo.DataPropertyName = Library.ColumnsIndexVerses.AyaNo.ToString
                    ' The grid is bound to the index's BindingSource before any data is loaded, so
                    ' Load fills the grid through that source.
                    dgvVerses.DataSource = arrIndices(i).BindingSource
                Case Library.IndicesTypes.Men
                    tpIndicesMen.Text = arrIndices(i).Name
                    tpIndicesMen.Tag = arrIndices(i)
                    tabIndices.TabPages.Add(tpIndicesMen)
                    dgvcMenID.DataPropertyName = Library.ColumnsIndexMen.ID.ToString
                    dgvcMenText.DataPropertyName = Library.ColumnsIndexMen.Text.ToString
                    dgvMen.DataSource = arrIndices(i).BindingSource
                Case Library.IndicesTypes.Women
                    tpIndicesWomen.Text = arrIndices(i).Name
                    tpIndicesWomen.Tag = arrIndices(i)
                    tabIndices.TabPages.Add(tpIndicesWomen)
                    dgvcWomenID.DataPropertyName = Library.ColumnsIndexWomen.ID.ToString
                    dgvcWomenText.DataPropertyName = Library.ColumnsIndexWomen.Text.ToString
                    dgvWomen.DataSource = arrIndices(i).BindingSource
            End Select
        Next

        Me.m_indicestypes = indicestypes

        'connect scopes to cmbScopes
        cmbScopes.DataSource = Program.LibraryFacade.Scopes.ScopesBindingSource
        cmbScopes.DisplayMember = Library.Scopes.ColumnsScopes.Name.ToString
        cmbScopes.ValueMember = Library.Scopes.ColumnsScopes.ID.ToString
    End Sub

#Region " Property "
    ' Property "Title" returns the title of the displayed index item.
    ReadOnly Property Title() As String
        Get
            Return m_strTitle
        End Get
    End Property
    ReadOnly Property SearchResult() As ISearch
        Get
            Return m_search
        End Get
    End Property
#End Region

    ' Sub "frmDlgIndices_Load" selects and loads the index of the given type.
    Private Sub frmDlgIndices_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The scope list needs at least one item here, because setting index 0 on an empty list
        ' throws.
        cmbScopes.SelectedIndex = 0

        ' load indices of the given type
        Cursor.Current = Cursors.WaitCursor
        Select Case m_indicestypes
            ' The value returned by Load is shown as text in the tab's count label.
            Case IndicesTypes.Verses : Me.tabIndices.SelectedTab = tpIndicesVerses : Me.lblVersesCount.Text = CType(tpIndicesVerses.Tag, IIndex).Load.ToString
            Case IndicesTypes.Men : Me.tabIndices.SelectedTab = tpIndicesMen : Me.lblMenCount.Text = CType(tpIndicesMen.Tag, IIndex).Load.ToString
            Case IndicesTypes.Women : Me.tabIndices.SelectedTab = tpIndicesWomen : Me.lblWomenCount.Text = CType(tpIndicesWomen.Tag, IIndex).Load.ToString
        End Select
        ' The grids were bound before their index had columns.
        General.Functions.DataGridViewsBindColumns(tabIndices)
        Cursor.Current = Cursors.Default
    End Sub
    Protected Overrides Sub OnVisibleChanged(ByVal e As EventArgs)
        MyBase.OnVisibleChanged(e)
        ' The skin is applied on every change to visible, using the window handle narrowed to
        ' Int32.
        If (Visible) Then frmMain.skinFramework.ApplyWindow(Handle.ToInt32)
    End Sub
    Private Sub tabIndices_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabIndices.SelectedIndexChanged
        ' check if the active index already loaded
        If tabIndices.SelectedTab Is Nothing Then Exit Sub
        Dim cIndex As IIndex = tabIndices.SelectedTab.Tag
        ' The IsLoaded check keeps a revisited tab from loading again and losing any filter
        ' already applied to it.
        If cIndex.IsLoaded Then Exit Sub

        ' load the selected index
        Cursor.Current = Cursors.WaitCursor
        If tabIndices.SelectedTab Is tpIndicesVerses Then
            Me.lblVersesCount.Text = cIndex.Load.ToString
        ElseIf tabIndices.SelectedTab Is tpIndicesMen Then
            Me.lblMenCount.Text = cIndex.Load.ToString
        ElseIf tabIndices.SelectedTab Is tpIndicesWomen Then
            Me.lblWomenCount.Text = cIndex.Load.ToString
        End If
        ' The columns are bound again after each lazy load, for the same reason as in Load.
        General.Functions.DataGridViewsBindColumns(tabIndices)
        Cursor.Current = Cursors.Default
    End Sub

    ' Sub "txtSearch_KeyUp" calls Sub btnSearch_Click while pressing Enter key.
    Private Sub txtSearch_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtVersesSearch.KeyUp, txtMenSearch.KeyUp, txtWomenSearch.KeyUp
        ' Nothing is passed for both arguments because btnSearch_Click uses neither of them and
        ' picks the index from the selected tab.
        If (e.KeyCode = Keys.Enter) Then btnSearch_Click(Nothing, Nothing)
    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVersesSearch.Click, btnMenSearch.Click, btnWomenSearch.Click
        If Me.tabIndices.SelectedTab Is Nothing Then Exit Sub
        Dim cIndex As IIndex = Me.tabIndices.SelectedTab.Tag
        If Me.tabIndices.SelectedTab Is Me.tpIndicesVerses Then
            ' Filter returns a value that replaces the count label, and showing the unsearch
            ' button lets the user undo the filter.
            Me.lblVersesCount.Text = cIndex.Filter(Me.txtVersesSearch.Text).ToString
            Me.btnVersesUnsearch.Visible = True
        ElseIf Me.tabIndices.SelectedTab Is Me.tpIndicesMen Then
            Me.lblMenCount.Text = cIndex.Filter(Me.txtMenSearch.Text).ToString
            Me.btnMenUnsearch.Visible = True
        ElseIf Me.tabIndices.SelectedTab Is Me.tpIndicesWomen Then
            Me.lblWomenCount.Text = cIndex.Filter(Me.txtWomenSearch.Text).ToString
            Me.btnWomenUnsearch.Visible = True
        End If
    End Sub

    ' Sub "btnUnsearch_Click" calls cIndex.Filter with an empty text,
    ' for getting all index items.
    Private Sub btnUnsearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVersesUnsearch.Click, btnMenUnsearch.Click, btnWomenUnsearch.Click
        If Me.tabIndices.SelectedTab Is Nothing Then Exit Sub
        Dim cIndex As IIndex = Me.tabIndices.SelectedTab.Tag
        If Me.tabIndices.SelectedTab Is Me.tpIndicesVerses Then
            ' An empty filter restores the whole index; the label then shows the full count, and
            ' the unsearch button is hidden again.
            Me.lblVersesCount.Text = cIndex.Filter("").ToString
            Me.btnVersesUnsearch.Visible = False
        ElseIf Me.tabIndices.SelectedTab Is Me.tpIndicesMen Then
            Me.lblMenCount.Text = cIndex.Filter("").ToString
            Me.btnMenUnsearch.Visible = False
        ElseIf Me.tabIndices.SelectedTab Is Me.tpIndicesWomen Then
            Me.lblWomenCount.Text = cIndex.Filter("").ToString
            Me.btnWomenUnsearch.Visible = False
        End If
    End Sub

    Private Sub btnScopes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnScopes.Click
        ' The form is disposed explicitly because a form shown with ShowDialog is not disposed
        ' when it closes.
        Dim frm As New frmDlgScopes : frm.ShowDialog() : frm.Dispose()
    End Sub

    ' Sub "btnDisplay_Click" displayes the selected index as a data grid in the main frame.
    Private Sub btnDisplay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDisplay.Click
        ' get the selected indexitem id & text
        If Me.tabIndices.SelectedTab Is Nothing Then Exit Sub
        Dim cIndex As IIndex = Me.tabIndices.SelectedTab.Tag
        ' The title joins a fixed prefix, the index name and the selected item's text. It is also
        ' used as the search description.
        m_strTitle = "فهرس " & cIndex.Name & ": " & cIndex.SelectedItemGetText

        ' The search is limited to the book IDs of the facade's current scope.
        Dim arrBooksIDs() As Integer = Program.LibraryFacade.Scopes.GetCurrentScopeBooks
        ' perform the search
        Cursor.Current = Cursors.WaitCursor
        m_search = cIndex.SelectedItemSearch(arrBooksIDs)
        Cursor.Current = Cursors.Default
        ' If the search returns no result object or zero rows, a message is shown and the dialog
        ' stays open. Otherwise the search gets the title as its description, and setting
        ' DialogResult to OK closes the form.
        If (m_search Is Nothing OrElse m_search.RowsCount = 0) Then
            MessageBox.Show("معذرة، لا توجد نتائج لهذا العنصر", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
            Exit Sub
        End If

        ' setup the search description
        m_search.Description = m_strTitle

        ' save result and close the dialog
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
    End Sub
End Class
End Namespace
