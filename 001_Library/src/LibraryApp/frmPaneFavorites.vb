' This pane shows favorite titles in one grid and, in a second grid, the items of the selected
' title (book, paragraph, section). Both grids are bound to binding sources owned by
' Program.LibraryFacade.Favorites. Each position change on the favorites source refilters the
' detail source by the selected favorite's ID and recomputes which buttons are enabled. Add,
' rename and delete go through the facade, passing the binding source's Position as the row index.
' The display button opens a book window at the stored paragraph.
Imports Library


Namespace LibraryApp
Public Class frmPaneFavorites
    ''' <summary>
    ''' Both sources belong to the facade. Their Position values are handed straight to facade
    ''' methods as row indexes.
    ''' </summary>
    Private m_bsFavorites, m_bsFavoriteDetails As BindingSource


#Region "#Helper method/function#"
    Private Sub UpdateState()
        ' OrElse short-circuits, so FavoritesGetIsFixed is never asked about a row when the list
        ' is empty. Example: with Count 3 and a fixed favorite at position 0, delete and rename
        ' are disabled. Selecting a non-fixed row re-enables them.
        Me.btnFavoritesDelete.Enabled = Not (m_bsFavorites.Count = 0 OrElse Program.LibraryFacade.Favorites.FavoritesGetIsFixed(m_bsFavorites.Position))
        Me.btnFavoritesUpdate.Enabled = Me.btnFavoritesDelete.Enabled

        ' Detail delete and display need at least one detail row and do not depend on the selected
        ' favorite being fixed.
        Me.btnFavoriteDetailsDelete.Enabled = m_bsFavoriteDetails.Count <> 0
        Me.btnFavoriteDetailsDisplay.Enabled = Me.btnFavoriteDetailsDelete.Enabled

    End Sub
#End Region

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        Dim strDisplayMember, strValueMember As String
        ' Both names are passed to BooksLoadTable and then used as the book column's display and
        ' value members.
        strDisplayMember = ""
        strValueMember = ""

        ' Set column name of Favorites grid control.
        dgvcFavoritesID.DataPropertyName = Favorites.ColumnsFavorites.ID.ToString()
        ' The column names come from the enum member names through ToString, so renaming an enum
        ' member changes the bound column.
        dgvcFavoritesName.DataPropertyName = Favorites.ColumnsFavorites.Name.ToString()
        dgvcFavoritesIsFixed.DataPropertyName = Favorites.ColumnsFavorites.IsFixed.ToString()

        ' Set DataSource of Favorites grid control. The details source is taken first as well,
        ' since the position handler reads it.
        m_bsFavoriteDetails = Program.LibraryFacade.Favorites.FavoritesDetailsBindingSource
        m_bsFavorites = Program.LibraryFacade.Favorites.FavoritesBindingSource
        ' The handler is attached in code because the source comes from the facade. It also fires
        ' when a facade add or delete moves the position.
        AddHandler m_bsFavorites.PositionChanged, AddressOf Favorites_PositionChanged
        dgvFavorites.DataSource = m_bsFavorites

        ' Set column name and DataSource of the detail level of Favorites grid control.
        dgvcFavoriteDetailsID.DataPropertyName = Favorites.ColumnsFavoritesDetails.ID.ToString()
        dgvcFavoriteDetailsFavoriteID.DataPropertyName = Favorites.ColumnsFavoritesDetails.FavoriteID.ToString()
        dgvcFavoriteDetailsBookID.DataPropertyName = Favorites.ColumnsFavoritesDetails.BookID.ToString()
        ' The book column shows the books table's display member for each stored BookID rather
        ' than the raw ID.
        dgvcFavoriteDetailsBookID.DataSource = Program.LibraryFacade.BooksLoadTable(strDisplayMember, strValueMember)
        dgvcFavoriteDetailsBookID.DisplayMember = strDisplayMember
        dgvcFavoriteDetailsBookID.ValueMember = strValueMember

        dgvcFavoriteDetailsParagraphID.DataPropertyName = Favorites.ColumnsFavoritesDetails.ParagraphID.ToString()
        dgvcFavoriteDetailsSection.DataPropertyName = Favorites.ColumnsFavoritesDetails.Section.ToString()
        dgvcFavoriteDetailsParagraph.DataPropertyName = Favorites.ColumnsFavoritesDetails.Paragraph.ToString()

        ' Set DataSource of the detail level of Favorites grid control.
        dgvFavoriteDetails.DataSource = m_bsFavoriteDetails

        ' Called once with empty arguments so the details are filtered and the buttons set for the
        ' starting position. The handler does not read sender or e.
        Favorites_PositionChanged(Nothing, Nothing)
    End Sub

    Private Sub frmPaneFavorites_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

    End Sub

#Region "#Favorites Operations#"

    Private Sub Favorites_PositionChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' Clear the detail level data when no row on the parent level grid is focused.
        If m_bsFavorites.Position = -1 Then
            ' A favorite ID of -1 is used as the filter when no favorite row is selected.
            Program.LibraryFacade.Favorites.FavoritesDetailsFilterByFavoriteID(-1)
            Me.UpdateState()

            Return
        End If

        ' Reload the detail level data.
        Program.LibraryFacade.Favorites.FavoritesDetailsFilterByFavoriteID(Program.LibraryFacade.Favorites.FavoritesGetID(m_bsFavorites.Position))
        Me.UpdateState()
    End Sub

    Private Sub btnFavoritesAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnFavoritesAdd.Click
        Dim frmDlg As New General.frmDlgInputText()
        frmDlg.Text = "أدخل عنوان المفضلة الجديدة"

        If frmDlg.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            Dim id As Integer

            id = Program.LibraryFacade.Favorites.FavoritesAdd(frmDlg.InputText)
            ' FavoritesFindByID turns the new ID into a row index. Setting Position raises
            ' PositionChanged, which reloads the details for the new favorite.
            m_bsFavorites.Position = Program.LibraryFacade.Favorites.FavoritesFindByID(id)
            Me.UpdateState()
        End If
        frmDlg.Dispose()
    End Sub

    Private Sub btnFavoritesUpdate_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnFavoritesUpdate.Click
        If m_bsFavorites.Position = -1 Then
            Return
        End If

        Dim frmDlg As New General.frmDlgInputText()
        frmDlg.Text = "تعديل عنوان المفضلة الحالية"
        ' The dialog opens with the current name, so confirming without edits writes the same name
        ' back.
        frmDlg.InputText = Program.LibraryFacade.Favorites.FavoritesGetName(m_bsFavorites.Position)
        If frmDlg.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            Program.LibraryFacade.Favorites.FavoritesUpdate(m_bsFavorites.Position, frmDlg.InputText)
            Me.UpdateState()
        End If
        frmDlg.Dispose()
    End Sub

    Private Sub btnFavoritesDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnFavoritesDelete.Click
        If m_bsFavorites.Position = -1 Then
            Return
        End If

        ' Button2 makes No the default answer, and RightAlign lays out the right-to-left prompt.
        If MessageBox.Show("هل تريد حذف عنوان المفضلة الحالية ؟", Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2, MessageBoxOptions.RightAlign) = System.Windows.Forms.DialogResult.Yes Then
            Program.LibraryFacade.Favorites.FavoritesDelete(m_bsFavorites.Position)
            Me.UpdateState()
        End If
    End Sub

#End Region

    Private Sub dgvFavoriteDetails_CellFormatting(ByVal sender As Object, ByVal e As DataGridViewCellFormattingEventArgs) Handles dgvFavoriteDetails.CellFormatting
        ' The book's name in the book column, which the window's title reads.
        General.Functions.ComboColumnCellFormatting(dgvcFavoriteDetailsBookID, e)
    End Sub
    Private Sub btnFavoriteDetailsDisplay_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnFavoriteDetailsDisplay.Click
        If m_bsFavoriteDetails.Position = -1 Then
            Return
        End If

        ' The window title is the book column's formatted value, which is the book name produced
        ' by the cell formatting above, not the numeric ID.
        Dim frmBook As frmChildBook = Program.MainWindow.CreateChildBook(Me.dgvFavoriteDetails.Rows(m_bsFavoriteDetails.Position).Cells("dgvcFavoriteDetailsBookID").FormattedValue.ToString(), False)
        ' The book and paragraph IDs are read from the facade at the same position used for the
        ' title.
        frmBook.LoadByBookandParagraph(Program.LibraryFacade.Favorites.FavoritesDetailsGetBookID(m_bsFavoriteDetails.Position), Program.LibraryFacade.Favorites.FavoritesDetailsGetParagraphID(m_bsFavoriteDetails.Position))
    End Sub

    Private Sub btnFavoriteDetailsDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnFavoriteDetailsDelete.Click
        If m_bsFavoriteDetails.Position = -1 Then
            Return
        End If

        If MessageBox.Show("هل تريد حذف العنصر الحالي ؟", Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2, MessageBoxOptions.RightAlign) = System.Windows.Forms.DialogResult.Yes Then
            ' UpdateState runs afterwards, so deleting the last item disables both detail buttons.
            Program.LibraryFacade.Favorites.FavoritesDetailsDelete(m_bsFavoriteDetails.Position)
            Me.UpdateState()
        End If
    End Sub
End Class
End Namespace
