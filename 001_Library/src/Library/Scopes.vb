' Keeps user-defined book scopes in an XML file: a Scopes table of named scopes and a
' ScopesDetails table linking scope IDs to book IDs, both in one DataSet. Load reads the file and
' points two BindingSources at the tables. Every add, update or delete then writes the whole
' DataSet back with Save, so the file follows the tables. Index arguments are positions in each
' table's DefaultView, which the BindingSource filters narrow, so the matching filter has to be
' set before an index is used. Create builds both tables and a fixed default scope, then saves.
Namespace Library
Friend Class Scopes
    ''' <summary>
    ''' Path of the XML file that Load reads and Save overwrites.
    ''' </summary>
    Private m_strScopesTablePath As String
    ''' <summary>
    ''' Holds both tables, so one ReadXml or WriteXml call covers them together.
    ''' </summary>
    Private m_ds As DataSet
    Private m_dtScopes As DataTable
    Private m_dtScopesDetails As DataTable
    ''' <summary>
    ''' Bound to the Scopes default view; its Filter and Position decide which row an index or
    ''' GetCurrentScopeBooks means.
    ''' </summary>
    Private m_bsScopes As BindingSource
    ''' <summary>
    ''' Its Filter narrows the ScopesDetails default view, so detail indexes count only the filtered
    ''' scope's rows.
    ''' </summary>
    Private m_bsScopesDetails As BindingSource

    Public Sub New(ByVal strScopesTablePath As String)
        Me.m_strScopesTablePath = strScopesTablePath
        m_ds = New DataSet("ScopesDataSet")
        m_bsScopes = New BindingSource()
        m_bsScopesDetails = New BindingSource()

        ' The file is read during construction, so it has to exist at the given path by then.
        Load()
    End Sub


    Public Property ScopesTablePath() As String
        Get
            Return m_strScopesTablePath
        End Get
        Set(ByVal strValue As String)
            m_strScopesTablePath = strValue
            ' A new path reloads at once, and the new file's rows replace the current ones.
            Load()
        End Set
    End Property


    Public ReadOnly Property ScopesDataTable() As DataTable
        Get
            Return m_dtScopes
        End Get
    End Property

    Public ReadOnly Property ScopesDataView() As DataView
        Get
            Return m_dtScopes.DefaultView
        End Get
    End Property

    Public ReadOnly Property ScopesBindingSource() As BindingSource
        Get
            Return m_bsScopes
        End Get
    End Property

    Public ReadOnly Property ScopesDetailsDataTable() As DataTable
        Get
            Return m_dtScopesDetails
        End Get
    End Property

    Public ReadOnly Property ScopesDetailsDataView() As DataView
        Get
            Return m_dtScopesDetails.DefaultView
        End Get
    End Property

    Public ReadOnly Property ScopesDetailsBindingSource() As BindingSource
        Get
            Return m_bsScopesDetails
        End Get
    End Property


    ''' <summary>
    ''' Member names double as column names through ToString, so renaming a member renames the
    ''' column looked for in the file.
    ''' </summary>
    Public Enum ColumnsScopes
        ID
        Name
        IsFixed
    End Enum

    Public Enum ColumnsScopesDetails
        ID
        ScopeID
        BookID
    End Enum


    ''' <summary>
    ''' Both tables are added to the DataSet by name, so this expects no Scopes or ScopesDetails
    ''' table there yet; the default scope gets ID 1 from the seed.
    ''' </summary>
    Public Sub Create()
        'Create Scopes table
        m_dtScopes = m_ds.Tables.Add("Scopes")

        'Create ID column, and arrange it as Primary Key
        Dim dtcID As DataColumn = m_dtScopes.Columns.Add(ColumnsScopes.ID.ToString(), Type.GetType("System.Int32"))
        dtcID.AutoIncrement = True
        dtcID.AutoIncrementSeed = 1
        dtcID.AutoIncrementStep = 1
        dtcID.AllowDBNull = False
        dtcID.Unique = True
        m_dtScopes.PrimaryKey = New DataColumn() {dtcID}

        'Create the rest of columns and fill it with appropriate date
        m_dtScopes.Columns.Add(ColumnsScopes.Name.ToString(), Type.GetType("System.String"))
        m_dtScopes.Columns.Add(ColumnsScopes.IsFixed.ToString(), Type.GetType("System.Boolean"))

        'Create ScopesDetails table
        m_dtScopesDetails = m_ds.Tables.Add("ScopesDetails")

        'Create ID column, and arrange it as Primary Key
        Dim dtcDetailID As DataColumn

        dtcDetailID = m_dtScopesDetails.Columns.Add(ColumnsScopesDetails.ID.ToString(), Type.GetType("System.Int32"))
        dtcDetailID.AllowDBNull = False
        dtcDetailID.Unique = True
        m_dtScopesDetails.PrimaryKey = New DataColumn() {dtcDetailID}
        dtcDetailID.AutoIncrement = True
        dtcDetailID.AutoIncrementSeed = 1
        dtcDetailID.AutoIncrementStep = 1

        'Create the rest of columns and fill it with appropriate date
        m_dtScopesDetails.Columns.Add(ColumnsScopesDetails.ScopeID.ToString(), Type.GetType("System.Int32"))
        m_dtScopesDetails.Columns.Add(ColumnsScopesDetails.BookID.ToString(), Type.GetType("System.Int32"))

        'Create the default scope (All Books)
        Dim dr As DataRow = m_dtScopes.NewRow()
        dr(ColumnsScopes.Name.ToString()) = "كل المراجع"
        dr(ColumnsScopes.IsFixed.ToString()) = True
        m_dtScopes.Rows.Add(dr)

        'Save data
        Save()
    End Sub

    ''' <summary>
    ''' A table missing from the file leaves its field Nothing and its BindingSource with no data.
    ''' </summary>
    Public Sub Load()
        ' The file's rows take the place of an earlier file's.
        m_ds.Clear()
        m_ds.ReadXml(m_strScopesTablePath)
        m_dtScopes = m_ds.Tables("Scopes")
        m_bsScopes.DataSource = m_dtScopes
        m_dtScopesDetails = m_ds.Tables("ScopesDetails")
        m_bsScopesDetails.DataSource = m_dtScopesDetails
    End Sub

    Public Sub Save()
        ' WriteSchema stores column types and key settings with the rows, so Load gets typed
        ' columns and the auto-increment keys back.
        m_ds.WriteXml(m_strScopesTablePath, XmlWriteMode.WriteSchema)
    End Sub

    ''' <summary>
    ''' Returns the book IDs of the scope at the current scopes position, or Nothing when no scope
    ''' is current; it leaves the details filter set to that scope.
    ''' </summary>
    Public Function GetCurrentScopeBooks() As Integer()
        If (m_bsScopes.Position = -1) Then
            Return Nothing
        End If

        Dim list As List(Of Integer) = New List(Of Integer)()
        ScopesDetailsFilterByScopeID(m_dtScopes.DefaultView(m_bsScopes.Position)(ColumnsScopes.ID.ToString()))

        ' After the filter, the count and each index i cover only this scope's detail rows.
        For i As Integer = 0 To m_bsScopesDetails.Count - 1
            list.Add(ScopesDetailsGetBookID(i))
        Next i

        Return list.ToArray()
    End Function


    ''' <summary>
    ''' New scopes are never fixed; the returned ID is the one auto-increment gave the row, e.g. 2
    ''' when only the default scope exists.
    ''' </summary>
    Public Function ScopesAdd(ByVal oName As Object) As Integer
        Dim dr As DataRow = m_dtScopes.NewRow()
        dr(ColumnsScopes.Name.ToString()) = oName
        dr(ColumnsScopes.IsFixed.ToString()) = False
        m_dtScopes.Rows.Add(dr)

        Save()

        Return Fix(dr(ColumnsScopes.ID.ToString()))
    End Function

    Public Sub ScopesUpdate(ByVal nIndex As Integer, ByVal oName As Object)
        m_dtScopes.DefaultView(nIndex).BeginEdit()
        m_dtScopes.DefaultView(nIndex)(ColumnsScopes.Name.ToString()) = oName
        m_dtScopes.DefaultView(nIndex).EndEdit()

        Save()
    End Sub

    ''' <summary>
    ''' Removes the scope's detail rows first, then the scope itself, and saves once at the end.
    ''' </summary>
    Public Sub ScopesDelete(ByVal nIndex As Integer)
        ScopesDetailsFilterByScopeID(m_dtScopes.DefaultView(nIndex)(ColumnsScopes.ID.ToString()))

        ' Deleted rows drop out of the filtered view, so each Delete lowers the count and index 0
        ' reaches the next row until none remain.
        While m_bsScopesDetails.Count <> 0
            m_dtScopesDetails.DefaultView(0).Delete()
        End While

        m_dtScopes.DefaultView(nIndex).Delete()

        Save()
    End Sub

    Public Function ScopesGetID(ByVal nIndex As Integer) As Integer
        Return Fix(m_dtScopes.DefaultView(nIndex)(ColumnsScopes.ID.ToString()))
    End Function

    Public Function ScopesGetName(ByVal nIndex As Integer) As String
        Return m_dtScopes.DefaultView(nIndex)(ColumnsScopes.Name.ToString()).ToString()
    End Function

    Public Function ScopesGetIsFixed(ByVal nIndex As Integer) As Boolean
        Return CBool(m_dtScopes.DefaultView(nIndex)(ColumnsScopes.IsFixed.ToString()))
    End Function

    ''' <summary>
    ''' An empty string clears the filter so every scope shows; other text keeps names containing it
    ''' anywhere.
    ''' </summary>
    Public Sub ScopesFilterByName(ByVal strText As String)
        If (strText.Length = 0) Then
            m_bsScopes.Filter = ""
        Else
            ' Wildcards and brackets are put in brackets, and single quotes are doubled so the
            ' text stays one string literal. For example, "a'b" gives (Name LIKE '%a''b%').
            m_bsScopes.Filter = "(" & ColumnsScopes.Name.ToString() & " LIKE '%" & General.Functions.LikePatternText(strText) & "%')"
        End If
    End Sub

    ''' <summary>
    ''' Position of the scope with this ID in the filtered list, or -1 when it is absent or filtered
    ''' out.
    ''' </summary>
    Public Function ScopesFindByID(ByVal nID As Integer) As Integer
        Return m_bsScopes.Find(ColumnsScopes.ID.ToString(), nID)
    End Function


    ''' <summary>
    ''' A book already visible under the current details filter is not added again; its detail ID
    ''' comes back and nothing is saved. The check only sees filtered rows, so it covers oScopeID
    ''' only when the filter is already set to that scope.
    ''' </summary>
    Public Function ScopesDetailsAdd(ByVal oScopeID As Object, ByVal oBookID As Object) As Integer
        Dim nPos As Integer = m_bsScopesDetails.Find(ColumnsScopesDetails.BookID.ToString(), oBookID)

        If (nPos <> -1) Then
            Return Fix(m_dtScopesDetails.DefaultView(nPos)(ColumnsScopesDetails.ID.ToString()))
        End If

        Dim dr As DataRow = m_dtScopesDetails.NewRow()
        dr(ColumnsScopesDetails.ScopeID.ToString()) = oScopeID
        dr(ColumnsScopesDetails.BookID.ToString()) = oBookID
        m_dtScopesDetails.Rows.Add(dr)

        Save()

        Return Fix(dr(ColumnsScopesDetails.ID.ToString()))
    End Function

    Public Sub ScopesDetailsDelete(ByVal nIndex As Integer)
        m_dtScopesDetails.DefaultView(nIndex).Delete()

        Save()
    End Sub

    Public Function ScopesDetailsGetBookID(ByVal nIndex As Integer) As Integer
        Return Fix(m_dtScopesDetails.DefaultView(nIndex)(ColumnsScopesDetails.BookID.ToString()))
    End Function

    ''' <summary>
    ''' The ID is written into the filter as it stands, e.g. 3 gives (ScopeID = 3).
    ''' </summary>
    Public Sub ScopesDetailsFilterByScopeID(ByVal oScopeID As Object)
        m_bsScopesDetails.Filter = "(" & ColumnsScopesDetails.ScopeID.ToString() & " = " & oScopeID.ToString() & ")"
    End Sub

    Public Function ScopesDetailsFindByID(ByVal nID As Integer) As Integer
        Return m_bsScopesDetails.Find(ColumnsScopesDetails.ID.ToString(), nID)
    End Function

End Class

End Namespace
