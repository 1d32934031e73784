Namespace LibraryApp
''' <summary>
''' Chooses the favourites list that the current paragraph is added to; a new list can be made
''' here. After OK the caller reads FavoritesID.
''' </summary>
Public Class frmDlgFavoritesAdd
    Private m_nFavoritesID As Integer

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_nFavoritesID = -1

        ' Bound to the table's view, not to the favourites pane's binding source, so that choosing
        ' here does not move the pane.
        lstFavorites.DataSource = Program.LibraryFacade.Favorites.FavoritesDataView
        lstFavorites.DisplayMember = Library.Favorites.ColumnsFavorites.Name.ToString()
        lstFavorites.ValueMember = Library.Favorites.ColumnsFavorites.ID.ToString()
        btnOk.Enabled = lstFavorites.Items.Count <> 0
    End Sub

    ''' <summary>
    ''' The ID of the chosen list, -1 when none was chosen.
    ''' </summary>
    Public ReadOnly Property FavoritesID() As Integer
        Get
            Return m_nFavoritesID
        End Get
    End Property

    Protected Overrides Sub OnVisibleChanged(ByVal e As EventArgs)
        MyBase.OnVisibleChanged(e)
        If Me.Visible Then frmMain.skinFramework.ApplyWindow(Me.Handle.ToInt32())
    End Sub

    Private Sub frmDlgFavoritesAdd_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        If lstFavorites.SelectedIndex <> -1 Then m_nFavoritesID = CInt(lstFavorites.SelectedValue)
        ' The list lets go of the shared view, which outlives this dialog.
        lstFavorites.DataSource = Nothing
    End Sub

    Private Sub lstFavorites_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lstFavorites.SelectedIndexChanged
        btnOk.Enabled = lstFavorites.SelectedIndex <> -1
    End Sub

    Private Sub lstFavorites_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles lstFavorites.DoubleClick
        If lstFavorites.SelectedIndex = -1 Then Return
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub btnFavoritesAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnFavoritesAdd.Click
        Dim frmDlg As New General.frmDlgInputText()
        frmDlg.Text = "أدخل عنوان المفضلة الجديدة"

        If frmDlg.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            lstFavorites.SelectedValue = Program.LibraryFacade.Favorites.FavoritesAdd(frmDlg.InputText)
        End If
    End Sub

End Class
End Namespace
