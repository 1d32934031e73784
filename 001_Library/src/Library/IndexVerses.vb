' Wraps a data table from the database as a named index of verses that can be loaded, filtered and
' searched. Each entry carries SuraNo and AyaNo columns. The constructor leaves the table empty
' until Load runs the stored query and sets the loaded flag that Clear depends on. Filtering goes
' through the binding source, and its Position picks the selected row from the default view.
' Position -1 means no selection. SelectedItemSearch puts the selected verse's SuraNo and AyaNo
' into the two-part search query, runs it on the engine table passed in, and returns the executed
' recordset inside a SearchIndices.
Namespace Library
Friend Class IndexVerses
    Implements IIndex

#Region "Private Members"

    Protected m_table As DAL.ITable
    Protected m_strName As String
    Protected m_type As IndicesTypes
    Protected m_strLoadQuery As String
    ''' <summary>
    ''' Two parts separated by '$'. In each part, P1 stands for the sura number and P2 for the aya
    ''' number of the selected verse.
    ''' </summary>
    Protected m_strSearchQuery As String
    ''' <summary>
    ''' Only Load sets this flag, and nothing resets it. Clear does nothing until the table has been
    ''' loaded once.
    ''' </summary>
    Protected m_bIsLoaded As Boolean
    ''' <summary>
    ''' The engine table that every search recordset is attached to before it is executed.
    ''' </summary>
    Protected m_engtable As EngineShellComLib.HECTable

#End Region


#Region "Constructor"

    Public Sub New(ByVal db As DAL.IDatabase, ByVal strName As String, ByVal type As IndicesTypes, ByVal strLoadQuery As String, ByVal strSearchQuery As String, ByVal engtable As EngineShellComLib.HECTable)
        ' The table is only created here. It is filled when Load runs the stored load query.
        m_table = db.CreateTable()
        m_strName = strName
        m_type = type
        m_strLoadQuery = strLoadQuery
        m_strSearchQuery = strSearchQuery
        m_bIsLoaded = False
        m_engtable = engtable
    End Sub

#End Region

#Region "IIndex Members"

    Public ReadOnly Property Name() As String Implements IIndex.Name

        Get
            Return m_strName
        End Get

    End Property

    Public ReadOnly Property Type() As IndicesTypes Implements IIndex.Type

        Get
            Return m_type
        End Get

    End Property

    Public ReadOnly Property DataTable() As System.Data.DataTable Implements IIndex.DataTable

        Get
            Return m_table.DefaultDataTable()
        End Get

    End Property

    Public ReadOnly Property BindingSource() As BindingSource Implements IIndex.BindingSource

        Get
            Return m_table.DefaultBindingSource()
        End Get

    End Property

    Public ReadOnly Property DataView() As System.Data.DataView Implements IIndex.DataView

        Get
            Return m_table.DefaultDataView()
        End Get

    End Property

    Public ReadOnly Property RowsCount() As Integer Implements IIndex.RowsCount

        Get
            ' This is the table's full row count, whatever filter is set. Filter returns the
            ' filtered count instead.
            Return m_table.DefaultDataTable().Rows.Count
        End Get

    End Property

    Public ReadOnly Property ColumnsCount() As Integer Implements IIndex.ColumnsCount

        Get
            Return m_table.DefaultDataTable.Columns.Count
        End Get

    End Property

    Public Property Position() As Integer Implements IIndex.Position

        Get
            ' -1 means no row is selected. SelectedItemGetText then returns "" and the other
            ' SelectedItem methods return Nothing.
            Return m_table.DefaultBindingSource().Position()
        End Get

        Set(ByVal value As Integer)
            m_table.DefaultBindingSource().Position = value
        End Set

    End Property

    Public ReadOnly Property IsLoaded() As Boolean Implements IIndex.IsLoaded

        Get
            Return m_bIsLoaded
        End Get

    End Property

    Public Function Load() As Integer Implements IIndex.Load

        ' The DAL load result is passed back as the return value. IsLoaded becomes True only once
        ' that call has returned.
        Load = m_table.Load(m_strLoadQuery, False)
        m_bIsLoaded = True

    End Function

    Public Function Filter(ByVal strText As String) As Integer Implements IIndex.Filter

        ' Uses '*' wildcards, puts wildcards and brackets of the text in brackets and doubles
        ' quotes, e.g. "d'a" gives "Text LIKE '*d''a*'". Returns the number of rows that match.
        m_table.DefaultBindingSource().Filter = ColumnsIndexVerses.Text.ToString() & " LIKE '*" & General.Functions.LikePatternText(strText) & "*'"
        Filter = m_table.DefaultBindingSource().Count()

    End Function

    Public Sub Clear() Implements IIndex.Clear

        If m_bIsLoaded = True Then
            m_table.Clear()
        End If

    End Sub

    Public Function ItemGet(ByVal nRowIndex As Integer, ByVal nColumnIndex As Integer) As Object Implements IIndex.ItemGet

        ' The row bound is taken from the view but the column bound from the table. Indexes beyond
        ' either bound give Nothing instead of throwing.
        If nRowIndex >= m_table.DefaultDataView().Count() OrElse nColumnIndex >= m_table.DefaultDataTable().Columns.Count() Then
            Return Nothing
        End If

        Return m_table.DefaultDataView().Item(nRowIndex).Item(nColumnIndex)

    End Function

    Public Function ItemGet(ByVal nRowIndex As Integer, ByVal strColumnName As String) As Object Implements IIndex.ItemGet

        ' A column name that is not in the table, or a row at or past the view's count, gives
        ' Nothing.
        If nRowIndex >= m_table.DefaultDataView().Count() OrElse Not m_table.DefaultDataTable().Columns.Contains(strColumnName) Then
            Return Nothing
        End If

        Return m_table.DefaultDataView().Item(nRowIndex).Item(strColumnName)

    End Function

    Public Function SelectedItemGetText() As String Implements IIndex.SelectedItemGetText

        If m_table.DefaultBindingSource().Position() = -1 Then
            Return ""
        End If

        ' The selected row's Text column is returned as a string, taken from the default view at
        ' the binding source's position.
        Return m_table.DefaultDataView().Item(m_table.DefaultBindingSource().Position()).Item(ColumnsIndexVerses.Text.ToString()).ToString()

    End Function

    Public Function SelectedItemGet(ByVal nColumnIndex As Integer) As Object Implements IIndex.SelectedItemGet

        If m_table.DefaultBindingSource().Position() = -1 Then
            Return Nothing
        End If

        Return m_table.DefaultDataView().Item(m_table.DefaultBindingSource().Position()).Item(nColumnIndex)

    End Function

    Public Function SelectedItemGet(ByVal strColumnName As String) As Object Implements IIndex.SelectedItemGet

        If m_table.DefaultBindingSource().Position() = -1 Then
            Return Nothing
        End If

        Return m_table.DefaultDataView().Item(m_table.DefaultBindingSource().Position()).Item(strColumnName)

    End Function

    Public Function SelectedItemSearch(ByVal naBooksIDs() As Integer) As ISearch Implements IIndex.SelectedItemSearch

        Dim strSuraNo As String
        Dim strAyaNo As String
        Dim strTempSearchQuery As String
        Dim straQueryParts() As String
        Dim strSearchQuery As String
        Dim strCountQuery As String
        Dim i As Integer
        Dim engrec As EngineShellComLib.HECRecordset

        ' No selected verse, as after a filter that matches nothing, gives no search.
        If m_table.DefaultBindingSource().Position() = -1 Then
            Return Nothing
        End If

        ' Both numbers come from the same selected row and are read as text so they can be put in
        ' place of P1 and P2.
        strSuraNo = m_table.DefaultDataView().Item(m_table.DefaultBindingSource().Position()).Item(ColumnsIndexVerses.SuraNo.ToString()).ToString()
        strAyaNo = m_table.DefaultDataView().Item(m_table.DefaultBindingSource().Position()).Item(ColumnsIndexVerses.AyaNo.ToString()).ToString()
        engrec = New EngineShellComLib.HECRecordset()
        engrec.Attach(m_engtable)

        straQueryParts = m_strSearchQuery.Split("$"c)
        ' P1 is replaced before P2. E.g. "X(P1,P2)$Y(P1,P2)" with sura 2 and aya 255 gives
        ' "((TextData=Attributes(X(2,255))) OR (TextData=Attributes(Y(2,255))))". There are no
        ' spaces around '=', unlike in IndexMen.
        strTempSearchQuery = "((" & ColumnsDocsPages.TextData.ToString() & "=Attributes(" & straQueryParts(0).Replace("P1", strSuraNo).Replace("P2", strAyaNo) & "))"
        strTempSearchQuery = strTempSearchQuery & " OR " & _
            "(" & ColumnsDocsPages.TextData.ToString() & "=Attributes(" & straQueryParts(1).Replace("P1", strSuraNo).Replace("P2", strAyaNo) & ")))"
        strSearchQuery = strTempSearchQuery
        ' The count query stays as this two-part condition. The book restriction below goes only
        ' into the executed search.
        strCountQuery = strTempSearchQuery

        ' E.g. books {4,9} add " AND (BookID IN (4,9))" once the last comma is removed. An empty
        ' array leaves the search across all books.
        If naBooksIDs.Length <> 0 Then
            strSearchQuery = strSearchQuery & " AND (" & ColumnsDocsPages.BookID.ToString & " IN ("
            For i = 0 To naBooksIDs.Length - 1
                strSearchQuery = strSearchQuery & naBooksIDs(i).ToString() & ","
            Next
            strSearchQuery = strSearchQuery.Remove(strSearchQuery.Length - 1) & "))"
        End If
        ' Execute runs on the recordset attached above. The result is wrapped along with the count
        ' query that has no book filter.
        engrec.Execute(strSearchQuery)

        Return New SearchIndices(SearchTypes.Indices, engrec, strCountQuery)

    End Function

#End Region
End Class
End Namespace
