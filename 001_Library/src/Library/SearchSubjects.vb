' Exposes subject-search results held in a DAL ITable through ISearch, taking counts, values and
' position from the table's default DataTable, DataView and BindingSource. Rows are read by index
' from the default view, so a filter or sort on that view changes which row an index names. Query
' builds a search string from the text of the row at the BindingSource's current position.
' GetParagraphID asks the database given to the constructor, matching the row's ParagraphID value
' against the ID column of the book's pages table.
Imports System.Text.RegularExpressions

Namespace Library
Public Class SearchSubjects
    Implements ISearch


    #Region "Private Members"

    Protected m_type As SearchTypes
    Protected m_table As DAL.ITable
    Protected m_strDescription As String
    Protected m_db As DAL.IDatabase

    #End Region


    #Region "Constructor"

    Public Sub New(ByVal type As SearchTypes, ByVal table As DAL.ITable, ByVal strDescription As String, ByVal db As DAL.IDatabase)
        m_type = type
        m_table = table
        m_strDescription = strDescription
        m_db = db
    End Sub

    #End Region


    #Region "Public Members"

    Public ReadOnly Property Type() As SearchTypes Implements ISearch.Type
        Get
            Return m_type
        End Get
    End Property

    Public ReadOnly Property DataTable() As DataTable Implements ISearch.DataTable
        Get
            Return m_table.DefaultDataTable
        End Get
    End Property

    Public ReadOnly Property BindingSource() As BindingSource Implements ISearch.BindingSource
        Get
            Return m_table.DefaultBindingSource
        End Get
    End Property

    Public ReadOnly Property DataView() As DataView Implements ISearch.DataView
        Get
            Return m_table.DefaultDataView
        End Get
    End Property

    ''' <summary>
    ''' Counts every table row, while ItemGet checks against the view's count, so a filtered view
    ''' can hold fewer rows than this reports.
    ''' </summary>
    Public ReadOnly Property RowsCount() As Integer Implements ISearch.RowsCount
        Get
            Return m_table.DefaultDataTable.Rows.Count
        End Get
    End Property

    Public ReadOnly Property ColumnsCount() As Integer Implements ISearch.ColumnsCount
        Get
            Return m_table.DefaultDataTable.Columns.Count
        End Get
    End Property

    ''' <summary>
    ''' Reads and moves the table's BindingSource, which is also the row that Query uses.
    ''' </summary>
    Public Property Position() As Integer Implements ISearch.Position
        Get
            Return m_table.DefaultBindingSource.Position
        End Get
        Set(ByVal value As Integer)
            m_table.DefaultBindingSource.Position = value
        End Set
    End Property

    Public Property Description() As String Implements ISearch.Description
        Get
            Return m_strDescription
        End Get
        Set(ByVal value As String)
            m_strDescription = value
        End Set
    End Property

    ''' <summary>
    ''' Built on each read: any text in parentheses is removed together with its brackets, leftover
    ''' brackets are dropped, and the rest goes into a WithinTags call on TextData. For example, "a
    ''' (b) c" becomes "a  c"; "()" is not matched by the pattern and is removed by the Replace
    ''' calls. The setter ignores values.
    ''' </summary>
    Public Property Query() As String Implements ISearch.Query
        Get
            Dim strText As String = m_table.DefaultDataView(m_table.DefaultBindingSource.Position)(ColumnsDocsPages.TextData.ToString()).ToString()
            strText = Regex.Replace(strText, "[(].+?[)]", "")
            strText = strText.Replace("(", "").Replace(")", "")
            Return ColumnsDocsPages.TextData.ToString() & "=WithinTags(رأس,""" & strText & """)"
        End Get
        Set(ByVal value As String)
        End Set
    End Property


    Public Function Highlight(ByVal strTextXML As String) As String Implements ISearch.Highlight
        Return strTextXML
    End Function

    Public Function ItemGet(ByVal nRowIndex As Integer, ByVal nColumnIndex As Integer) As Object Implements ISearch.ItemGet
        ' Checked against the view, which is also where the value is read.
        If nRowIndex >= m_table.DefaultDataView.Count OrElse nColumnIndex >= m_table.DefaultDataTable.Columns.Count Then
            Return Nothing
        End If

        Return m_table.DefaultDataView(nRowIndex)(nColumnIndex)
    End Function

    Public Function ItemGet(ByVal nRowIndex As Integer, ByVal strColumnName As String) As Object Implements ISearch.ItemGet
        ' An unknown column name gives Nothing instead of an exception.
        If nRowIndex >= m_table.DefaultDataView.Count OrElse Not m_table.DefaultDataTable.Columns.Contains(strColumnName) Then
            Return Nothing
        End If

        Return m_table.DefaultDataView(nRowIndex)(strColumnName)
    End Function

    Public Function GetBookID(ByVal nRowIndex As Integer) As Integer Implements ISearch.GetBookID
        Return CInt(Fix(ItemGet(nRowIndex, ColumnsDocsPages.BookID.ToString())))
    End Function

    Public Function GetParagraphID(ByVal nRowIndex As Integer) As Integer Implements ISearch.GetParagraphID
        ' BookID is padded to three digits to name the pages table, e.g. 7 gives Doc007_Pages, and
        ' 1234 stays 1234.
        Dim oValue = m_db.ExecuteScalar("SELECT ParagraphID FROM Doc" & (String.Format("{0,3:000}", ItemGet(nRowIndex, ColumnsDocsPages.BookID.ToString()))) & "_Pages WHERE (ID=" & ItemGet(nRowIndex, ColumnsDocsPages.ParagraphID.ToString()).ToString() & ")")

        ' -1 when no page row matches or the query fails.
        If oValue Is Nothing Then
            Return -1
        End If

        Return CInt(Fix(oValue))
    End Function

    Public Function GetBookName(ByVal nRowIndex As Integer) As String Implements ISearch.GetBookName
        Return ItemGet(nRowIndex, ColumnsDocsPages.BookName.ToString()).ToString()
    End Function


    ''' <summary>
    ''' Returns the full TextData value, without the diacritic removal or space collapsing of the
    ''' recordset-based classes.
    ''' </summary>
    Public Function GetTextDataBrief(ByVal nRowIndex As Integer) As String Implements ISearch.GetTextDataBrief
        Return ItemGet(nRowIndex, ColumnsDocsPages.TextData.ToString()).ToString()
    End Function


    #End Region


End Class

End Namespace
