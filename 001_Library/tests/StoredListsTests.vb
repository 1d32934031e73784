''' <summary>Comments, scopes and favourites on copies of the shipped files.</summary>
Public Class StoredListsTests
    <Fact>
    Public Sub CommentsAreAddedChangedFilteredDeletedAndSaved()
        ' Each reload below builds a new instance from the same path, so every later assertion
        ' checks what was written to the file, not what is held in memory.
        Dim strPath As String = TestEnv.CopyOfData("Comments.xml")
        Dim comments As New Library.Comments(strPath)
        Dim nShipped As Integer = comments.CommentsDataView.Count
        comments.Add(2, 3, "نص الفقرة", "تعليق أول")
        ' A second Add for the same book and paragraph (2, 3) replaces the first comment rather
        ' than adding a row, which is why the count grows by one only.
        comments.Add(2, 3, "نص الفقرة", "تعليق معدل")
        Assert.Equal(nShipped + 1, comments.CommentsDataView.Count)

        comments = New Library.Comments(strPath)
        Assert.Equal("تعليق معدل", comments.GetComment(2, 3))
        ' Filtering by part of the comment text leaves the single edited row, and GetBookID reads
        ' it by its position in the binding source.
        comments.FilterByComment("معدل")
        Assert.Equal(1, comments.CommentsBindingSource.Count)
        Assert.Equal(2, comments.GetBookID(comments.CommentsBindingSource.Position))
        ' Update and the first Delete take positions in the binding source: 0 is the matched row
        ' while filtered, then the first row once the empty filter clears it. The two deletes take
        ' nShipped + 1 down to nShipped - 1. GetComment gives "" when the paragraph has no
        ' comment.
        comments.Update(0, "تعليق ثالث")
        comments.FilterByComment("")
        comments.Delete(0)
        comments.Delete(2, 3)

        comments = New Library.Comments(strPath)
        Assert.Equal(nShipped - 1, comments.CommentsDataView.Count)
        Assert.Equal("", comments.GetComment(2, 3))
    End Sub

    <Fact>
    Public Sub ScopesAreAddedRenamedGivenBooksAndDeleted()
        Dim strPath As String = TestEnv.CopyOfData("Scopes.xml")
        Dim scopes As New Library.Scopes(strPath)
        ' The fixed scope comes first and restricts nothing.
        Assert.True(scopes.ScopesGetIsFixed(0))
        Assert.Empty(scopes.GetCurrentScopeBooks())

        ' ScopesAdd returns the new scope's ID, while ScopesUpdate takes a row index, so the ID is
        ' turned into an index with ScopesFindByID first.
        Dim nID As Integer = scopes.ScopesAdd("مجال جديد")
        scopes.ScopesUpdate(scopes.ScopesFindByID(nID), "مجال التفسير")
        scopes.ScopesDetailsFilterByScopeID(nID)
        Dim nDetail As Integer = scopes.ScopesDetailsAdd(nID, 3)
        ' Adding book 3 again returns the detail ID it already has, so a book is listed once per
        ' scope.
        Assert.Equal(nDetail, scopes.ScopesDetailsAdd(nID, 3))
        scopes.ScopesDetailsAdd(nID, 4)

        scopes = New Library.Scopes(strPath)
        ' A wildcard in the text matches only itself.
        scopes.ScopesFilterByName("مجال*التفسير")
        Assert.Equal(0, scopes.ScopesBindingSource.Count)
        scopes.ScopesFilterByName("")
        Dim nIndex As Integer = scopes.ScopesFindByID(nID)
        Assert.Equal("مجال التفسير", scopes.ScopesGetName(nIndex))
        ' GetCurrentScopeBooks follows the binding source's Position, so moving Position selects
        ' the scope whose books are listed. Here the books come back in the order they were added,
        ' {3, 4}.
        scopes.ScopesBindingSource.Position = nIndex
        Assert.Equal(New Integer() {3, 4}, scopes.GetCurrentScopeBooks())
        scopes.ScopesDetailsDelete(scopes.ScopesDetailsFindByID(nDetail))
        Assert.Equal(New Integer() {4}, scopes.GetCurrentScopeBooks())

        ' Deleting the scope also deletes its details. After the reload, no detail rows match its
        ' ID and ScopesFindByID gives -1.
        scopes.ScopesDelete(nIndex)
        scopes = New Library.Scopes(strPath)
        Assert.Equal(-1, scopes.ScopesFindByID(nID))
        scopes.ScopesDetailsFilterByScopeID(nID)
        Assert.Equal(0, scopes.ScopesDetailsBindingSource.Count)
    End Sub

    <Fact>
    Public Sub FavoritesAreAddedRenamedGivenEntriesAndDeleted()
        Dim strPath As String = TestEnv.CopyOfData("Favorites.xml")
        Dim favorites As New Library.Favorites(strPath)
        Dim nID As Integer = favorites.FavoritesAdd("قائمة")
        favorites.FavoritesUpdate(favorites.FavoritesFindByID(nID), "قائمة الأدب")
        favorites.FavoritesDetailsFilterByFavoriteID(nID)
        favorites.FavoritesDetailsAdd(nID, 1, 6, "باب الرفق", "نص")
        ' The repeated (1, 6) entry is not stored twice, so the list holds two entries after the
        ' reload.
        favorites.FavoritesDetailsAdd(nID, 1, 6, "باب الرفق", "نص")
        favorites.FavoritesDetailsAdd(nID, 2, 4, "باب", "نص")

        favorites = New Library.Favorites(strPath)
        Dim nIndex As Integer = favorites.FavoritesFindByID(nID)
        Assert.Equal("قائمة الأدب", favorites.FavoritesGetName(nIndex))
        Assert.False(favorites.FavoritesGetIsFixed(nIndex))
        favorites.FavoritesDetailsFilterByFavoriteID(nID)
        Assert.Equal(2, favorites.FavoritesDetailsBindingSource.Count)
        Assert.Equal(6, favorites.FavoritesDetailsGetParagraphID(0))
        ' After the entry at index 0 (paragraph 6) is deleted, the book 2 entry moves up to index
        ' 0.
        favorites.FavoritesDetailsDelete(0)
        Assert.Equal(2, favorites.FavoritesDetailsGetBookID(0))

        ' As with scopes, deleting a list removes its entries along with it.
        favorites.FavoritesDelete(nIndex)
        favorites = New Library.Favorites(strPath)
        Assert.Equal(-1, favorites.FavoritesFindByID(nID))
        favorites.FavoritesDetailsFilterByFavoriteID(nID)
        Assert.Equal(0, favorites.FavoritesDetailsBindingSource.Count)
    End Sub

    <Fact>
    Public Sub AMissingFavoritesFileIsMadeWithTheGeneralList()
        ' A fresh GUID in the name ensures the file does not exist, so the constructor must make
        ' it. It starts with the fixed general list, with ID 1 at index 0.
        Dim strPath As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & "-Favorites.xml")
        Dim favorites As New Library.Favorites(strPath)
        Assert.Equal(0, favorites.FavoritesFindByID(1))
        Assert.True(favorites.FavoritesGetIsFixed(0))
        favorites.FavoritesDetailsFilterByFavoriteID(1)
        favorites.FavoritesDetailsAdd(1, 1, 6, "باب الرفق", "نص")
        Assert.Equal(1, favorites.FavoritesDetailsBindingSource.Count)

        ' Made again over the file it read, it holds the general list alone.
        favorites = New Library.Favorites(strPath)
        ' Create rewrites the file with the general list alone, so after the reload there is one
        ' list and it has no entries.
        favorites.Create()
        favorites = New Library.Favorites(strPath)
        Assert.Equal(1, favorites.FavoritesDataView.Count)
        favorites.FavoritesDetailsFilterByFavoriteID(1)
        Assert.Equal(0, favorites.FavoritesDetailsBindingSource.Count)
    End Sub

    <Fact>
    Public Sub EachListReadFromANewPathReplacesTheOldRows()
        Dim comments As New Library.Comments(TestEnv.CopyOfData("Comments.xml"))
        comments.Add(2, 3, "نص الفقرة", "تعليق")
        ' Setting the table path reads the new copy in place of the current rows, so the row added
        ' just before is gone.
        comments.CommentsTablePath = TestEnv.CopyOfData("Comments.xml")
        Assert.Equal("", comments.GetComment(2, 3))

        Dim scopes As New Library.Scopes(TestEnv.CopyOfData("Scopes.xml"))
        Dim nScope As Integer = scopes.ScopesAdd("مجال")
        scopes.ScopesTablePath = TestEnv.CopyOfData("Scopes.xml")
        Assert.Equal(-1, scopes.ScopesFindByID(nScope))

        Dim favorites As New Library.Favorites(TestEnv.CopyOfData("Favorites.xml"))
        Dim nFavorite As Integer = favorites.FavoritesAdd("قائمة")
        favorites.FavoritesTablePath = TestEnv.CopyOfData("Favorites.xml")
        Assert.Equal(-1, favorites.FavoritesFindByID(nFavorite))
    End Sub
End Class
