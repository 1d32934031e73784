' Exposes the rows of a HECRecordset from EngineShellComLib through ISearch for text searches,
' together with the description and query text given to the constructor. Each read moves the
' recordset to the asked row before taking a field, so all reads share and move one cursor. The
' DataTable, BindingSource and DataView members return Nothing and Position is always -1. Brief
' text has Arabic diacritics removed and runs of spaces collapsed.
Imports Library
Imports DAL
Imports System.Text.RegularExpressions

Imports EngineShellComLib

Namespace Library
Public Class SearchText
    Implements ISearch


    #Region "Private Members"

    Protected m_type As SearchTypes
    ''' <summary>
    ''' The only data source; row and column counts and all values come from it.
    ''' </summary>
    Protected m_engrs As HECRecordset
    Protected m_strDescription As String
    Protected m_strQuery As String

    #End Region


    #Region "Constructor"

    Public Sub New(ByVal type As SearchTypes, ByVal engrs As HECRecordset, ByVal strDescription As String, ByVal strQuery As String)
        m_type = type
        m_engrs = engrs
        m_strDescription = strDescription
        m_strQuery = strQuery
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
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property BindingSource() As BindingSource Implements ISearch.BindingSource
        Get
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property DataView() As DataView Implements ISearch.DataView
        Get
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Asks the recordset on every call, so the count is never stale.
    ''' </summary>
    Public ReadOnly Property RowsCount() As Integer Implements ISearch.RowsCount
        Get
            Return m_engrs.GetRecordCount()
        End Get
    End Property

    Public ReadOnly Property ColumnsCount() As Integer Implements ISearch.ColumnsCount
        Get
            Return m_engrs.GetFieldCount()
        End Get
    End Property

    ''' <summary>
    ''' Always -1; assigned values are ignored.
    ''' </summary>
    Public Property Position() As Integer Implements ISearch.Position
        Get
            Return -1
        End Get
        Set(ByVal value As Integer)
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

    Public Property Query() As String Implements ISearch.Query
        Get
            Return m_strQuery
        End Get
        Set(ByVal value As String)
            m_strQuery = value
        End Set
    End Property


    ''' <summary>
    ''' Returns the text unchanged.
    ''' </summary>
    Public Function Highlight(ByVal strTextXML As String) As String Implements ISearch.Highlight
        Return strTextXML
    End Function

    ''' <summary>
    ''' Rows or columns at or past the count give Nothing instead of an error; negative indexes
    ''' reach the recordset unchecked.
    ''' </summary>
    Public Function ItemGet(ByVal nRowIndex As Integer, ByVal nColumnIndex As Integer) As Object Implements ISearch.ItemGet
        If nRowIndex >= m_engrs.GetRecordCount() OrElse nColumnIndex >= m_engrs.GetFieldCount() Then
            Return Nothing
        End If

        ' The move is needed because fields are read from the current record.
        m_engrs.MoveTo(nRowIndex)

        'return data
        Return m_engrs.GetFieldValue(nColumnIndex)
    End Function

    ''' <summary>
    ''' Only the row is checked; an unknown column name is left to GetFieldValue2.
    ''' </summary>
    Public Function ItemGet(ByVal nRowIndex As Integer, ByVal strColumnName As String) As Object Implements ISearch.ItemGet
        If nRowIndex >= m_engrs.GetRecordCount() Then
            Return Nothing
        End If

        m_engrs.MoveTo(nRowIndex)

        'return data
        Return m_engrs.GetFieldValue2(strColumnName)
    End Function

    ''' <summary>
    ''' Fix drops any fraction before CInt, so 7.8 gives 7, not 8.
    ''' </summary>
    Public Function GetBookID(ByVal nRowIndex As Integer) As Integer Implements ISearch.GetBookID
        Return CInt(Fix(ItemGet(nRowIndex, ColumnsDocsPages.BookID.ToString())))
    End Function

    Public Function GetParagraphID(ByVal nRowIndex As Integer) As Integer Implements ISearch.GetParagraphID
        Return CInt(Fix(ItemGet(nRowIndex, ColumnsDocsPages.ParagraphID.ToString())))
    End Function

    Public Function GetBookName(ByVal nRowIndex As Integer) As String Implements ISearch.GetBookName
        Return ItemGet(nRowIndex, ColumnsDocsPages.BookName.ToString()).ToString()
    End Function


    ''' <summary>
    ''' Row index past the count gives Nothing before the recordset is moved.
    ''' </summary>
    Public Function GetTextDataBrief(ByVal nRowIndex As Integer) As String Implements ISearch.GetTextDataBrief
        If nRowIndex >= m_engrs.GetRecordCount() Then
            Return Nothing
        End If

        m_engrs.MoveTo(nRowIndex)

        'return data
        Return Regex.Replace(RemoveDiac(m_engrs.GetFieldValue4(ColumnsDocsPages.TextData.ToString(), "", "", 15, 0)), "[ ]{2,}", " ")
    End Function

    #End Region

    #Region "Private Members"

    ''' <summary>
    ''' Removes every occurrence of each of eight Arabic diacritic characters; text without them
    ''' comes back unchanged.
    ''' </summary>
    Private Function RemoveDiac(ByVal strText As String) As String
        strText = strText.Replace("َ", "")
        strText = strText.Replace("ً", "")
        strText = strText.Replace("ُ", "")
        strText = strText.Replace("ٌ", "")
        strText = strText.Replace("ِ", "")
        strText = strText.Replace("ٍ", "")
        strText = strText.Replace("ْ", "")
        strText = strText.Replace("ّ", "")

        Return strText
    End Function

    #End Region

End Class

End Namespace
