Namespace Library
''' <summary>
''' Keeps the user's favourite lists and the paragraphs saved in each, as two tables of one DataSet
''' stored in a single XML file. Every method that changes data calls Save, so the whole file is
''' rewritten after each edit.
''' </summary>
Friend Class Favorites

#Region "Public Enums"

    Public Enum ColumnsFavorites
        ID
        Name
        IsFixed
    End Enum

    Public Enum ColumnsFavoritesDetails
        ID
        FavoriteID
        BookID
        ParagraphID
        Section
        Paragraph
    End Enum

#End Region

#Region "Private Members"

    Private m_strFavoritesTablePath As String
    Private m_ds As DataSet
    Private m_dtFavorites As DataTable
    Private m_dtFavoritesDetails As DataTable
    Private m_bsFavorites As BindingSource
    Private m_bsFavoritesDetails As BindingSource

#End Region

#Region "Constructor"

    ''' <summary>
    ''' Load runs here, so the XML file at strFavoritesTablePath is read before any member is used.
    ''' A file that does not exist yet is made by Create.
    ''' </summary>
    Public Sub New(strFavoritesTablePath As String)
        m_strFavoritesTablePath = strFavoritesTablePath
        m_ds = New DataSet("FavoritesDataSet")
        m_bsFavorites = New BindingSource
        m_bsFavoritesDetails = New BindingSource

        If IO.File.Exists(m_strFavoritesTablePath) Then Load() Else Create()
    End Sub

#End Region

#Region "Properties"

    Public Property FavoritesTablePath() As String
        Get
            Return m_strFavoritesTablePath
        End Get

        Set(ByVal value As String)
            m_strFavoritesTablePath = value
            ' Changing the path reloads from the new file straight away.
            Load()
        End Set
    End Property

    Public ReadOnly Property FavoritesDataTable() As DataTable
        Get
            Return m_dtFavorites
        End Get
    End Property

    Public ReadOnly Property FavoritesDataView() As DataView
        Get
            Return m_dtFavorites.DefaultView
        End Get
    End Property

    Public ReadOnly Property FavoritesBindingSource() As BindingSource
        Get
            Return m_bsFavorites
        End Get
    End Property

    Public ReadOnly Property FavoritesDetailsDataTable() As DataTable
        Get
            Return m_dtFavoritesDetails
        End Get
    End Property

    Public ReadOnly Property FavoritesDetailsDataView() As DataView
        Get
            Return m_dtFavoritesDetails.DefaultView
        End Get
    End Property

    Public ReadOnly Property FavoritesDetailsBindingSource() As BindingSource
        Get
            Return m_bsFavoritesDetails
        End Get
    End Property

#End Region

#Region "Public Interface"

    ''' <summary>
    ''' Builds both tables from scratch, adds the one fixed general list and writes the file. IDs
    ''' start at 1 and step by 1, so the general list gets ID 1.
    ''' </summary>
    Public Sub Create()
        ' Tables read from an earlier file are dropped first.
        m_ds.Tables.Clear()

        'Create m_dtFavorites data table
        m_dtFavorites = m_ds.Tables.Add("Favorites")

        'Add m_dtFavorites columns & set m_dtFavorites primary key
        Dim col As DataColumn = m_dtFavorites.Columns.Add("ID", Type.GetType("System.Int32"))
        col.AutoIncrement = True
        col.AutoIncrementSeed = 1
        col.AutoIncrementStep = 1
        col.AllowDBNull = False
        col.Unique = True

        m_dtFavorites.PrimaryKey = New DataColumn() {col}
        m_dtFavorites.Columns.Add("Name", Type.GetType("System.String"))
        m_dtFavorites.Columns.Add("IsFixed", Type.GetType("System.Boolean"))

        'Create m_dtFavoritesDetails data table
        m_dtFavoritesDetails = m_ds.Tables.Add("FavoritesDetails")

        'Add m_dtFavoritesDetails columns & set m_dtFavoritesDetails primary key
        col = m_dtFavoritesDetails.Columns.Add("ID", Type.GetType("System.String"))
        ' The detail key is text built in FavoritesDetailsAdd from the list, book and paragraph
        ' IDs, so a paragraph can appear once in each list.
        col.AllowDBNull = False
        col.Unique = True

        m_dtFavoritesDetails.PrimaryKey = New DataColumn() {col}
        m_dtFavoritesDetails.Columns.Add("FavoriteID", Type.GetType("System.Int32"))
        m_dtFavoritesDetails.Columns.Add("BookID", Type.GetType("System.Int32"))
        m_dtFavoritesDetails.Columns.Add("ParagraphID", Type.GetType("System.Int32"))
        m_dtFavoritesDetails.Columns.Add("Section", Type.GetType("System.String"))
        m_dtFavoritesDetails.Columns.Add("Paragraph", Type.GetType("System.String"))

        'Create general favorite & save changes
        Dim row As DataRow = m_dtFavorites.NewRow
        row("Name") = "عام"
        ' Only this list is marked fixed; FavoritesAdd sets IsFixed to False for lists the user
        ' creates.
        row("IsFixed") = True
        m_dtFavorites.Rows.Add(row)

        ' Bound as Load binds them, so the filters and finds work on the new tables.
        m_bsFavorites.DataSource = m_dtFavorites
        m_bsFavoritesDetails.DataSource = m_dtFavoritesDetails

        Save()
    End Sub

    ''' <summary>
    ''' Save writes the schema inline, so ReadXml restores the column types and keys along with the
    ''' rows.
    ''' </summary>
    Public Sub Load()
        'Load dataset, in place of the rows of an earlier file
        m_ds.Clear()
        m_ds.ReadXml(m_strFavoritesTablePath)

        'Get m_dtFavorites data table and bind it
        m_dtFavorites = m_ds.Tables.Item("Favorites")
        m_bsFavorites.DataSource = m_dtFavorites

        'Get m_dtFavoritesDetails data table and bind it
        m_dtFavoritesDetails = m_ds.Tables.Item("FavoritesDetails")
        m_bsFavoritesDetails.DataSource = m_dtFavoritesDetails
    End Sub

    Public Sub Save()
        m_ds.WriteXml(m_strFavoritesTablePath, XmlWriteMode.WriteSchema)
    End Sub

    Public Function FavoritesAdd(oName As Object) As Integer
        Dim row As DataRow = m_dtFavorites.NewRow
        row.Item("Name") = oName
        row.Item("IsFixed") = False
        m_dtFavorites.Rows.Add(row)
        Save()

        ' The ID was assigned by AutoIncrement when NewRow ran, so it can be returned here.
        Return CInt(Fix(row.Item("ID")))
    End Function

    ''' <summary>
    ''' nIndex is a position in DefaultView. A BindingSource bound to a DataTable filters that same
    ''' view, so positions follow the current name filter.
    ''' </summary>
    Public Sub FavoritesUpdate(nIndex As Integer, oName As Object)
        m_dtFavorites.DefaultView.Item(nIndex).BeginEdit()
        m_dtFavorites.DefaultView.Item(nIndex).Item("Name") = oName
        m_dtFavorites.DefaultView.Item(nIndex).EndEdit()
        Save()
    End Sub

    Public Sub FavoritesDelete(nIndex As Integer)
        ' The details filter narrows the details DefaultView to this list. Each Delete drops the
        ' row from the filtered view, so item 0 is always the next one and the loop ends at zero.
        ' The list row is deleted last because its ID is read through nIndex.
        FavoritesDetailsFilterByFavoriteID(m_dtFavorites.DefaultView.Item(nIndex).Item("ID"))

        While m_dtFavoritesDetails.DefaultView.Count <> 0
            m_dtFavoritesDetails.DefaultView.Item(0).Delete()
        End While

        m_dtFavorites.DefaultView.Item(nIndex).Delete()
        Save()
    End Sub

    Public Function FavoritesGetID(nIndex As Integer) As Integer
        Return CInt(Fix(m_dtFavorites.DefaultView.Item(nIndex).Item("ID")))
    End Function

    Public Function FavoritesGetName(nIndex As Integer) As String
        Return m_dtFavorites.DefaultView.Item(nIndex).Item("Name").ToString
    End Function

    Public Function FavoritesGetIsFixed(nIndex As Integer) As Boolean
        Return CType(m_dtFavorites.DefaultView.Item(nIndex).Item("IsFixed"), Boolean)
    End Function

    Public Sub FavoritesFilterByName(strText As String)
        ' Empty text shows every list. Otherwise wildcards and brackets are put in brackets and
        ' quotes are doubled to keep the filter valid, e.g. "it's" gives "(Name LIKE '%it''s%')".
        If strText.Length = 0 Then
            m_bsFavorites.Filter = ""
        Else
            m_bsFavorites.Filter = "(Name LIKE '%" & General.Functions.LikePatternText(strText) & "%')"
        End If
    End Sub

    ''' <summary>
    ''' Returns the position in the filtered view, or -1 when the ID is not shown.
    ''' </summary>
    Public Function FavoritesFindByID(nID As Integer) As Integer
        Return m_bsFavorites.Find("ID", nID)
    End Function

    Public Sub FavoritesDetailsAdd(oFavoriteID As Object, oBookID As Object, oParagraphID As Object, oSection As Object, oParagraph As Object)
        ' Key example: list 3, book 12, paragraph 4501 gives "3,12,4501". A paragraph already in
        ' the list returns without adding or saving. All the details are searched, not only the
        ' list that the favourites pane shows.
        Dim oID As Object = oFavoriteID.ToString & "," & oBookID.ToString & "," & oParagraphID.ToString
        If m_dtFavoritesDetails.Rows.Find(oID) IsNot Nothing Then
            Return
        End If

        Dim row As DataRow = m_dtFavoritesDetails.NewRow
        row.Item("ID") = oID
        row.Item("FavoriteID") = oFavoriteID
        row.Item("BookID") = oBookID
        row.Item("ParagraphID") = oParagraphID
        row.Item("Section") = oSection
        row.Item("Paragraph") = oParagraph

        m_dtFavoritesDetails.Rows.Add(row)
        Save()
    End Sub

    Public Sub FavoritesDetailsDelete(nIndex As Integer)
        m_dtFavoritesDetails.DefaultView.Item(nIndex).Delete()
        Save()
    End Sub

    Public Function FavoritesDetailsGetBookID(nIndex As Integer) As Integer
        Return CInt(Fix(m_dtFavoritesDetails.DefaultView.Item(nIndex).Item("BookID")))
    End Function

    Public Function FavoritesDetailsGetParagraphID(nIndex As Integer) As Integer
        Return CInt(Fix(m_dtFavoritesDetails.DefaultView.Item(nIndex).Item("ParagraphID")))
    End Function

    Public Sub FavoritesDetailsFilterByFavoriteID(oFavoriteID As Object)
        ' This also narrows the details DefaultView, so the detail index methods count only this
        ' list's rows.
        m_bsFavoritesDetails.Filter = "(FavoriteID = " & oFavoriteID.ToString & ")"
    End Sub
#End Region

End Class
End Namespace
