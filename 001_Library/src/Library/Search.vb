Namespace Library
''' <summary>
''' Type of search
''' </summary>
Public Enum SearchTypes
    ''' <summary>
    ''' Search types in text
    ''' </summary>
    Text
    ''' <summary>
    ''' Search subjects titles in subjects tree
    ''' </summary>
    Subjects
    ''' <summary>
    ''' Search types in indices
    ''' </summary>
    Indices
End Enum
''' <summary>
''' Search interface
''' </summary>
Public Interface ISearch
#Region "Properties"
    ''' <summary>
    ''' Type of search
    ''' </summary>
    ReadOnly Property Type() As SearchTypes
    ''' <summary>
    ''' Results DataTable
    ''' </summary>
    ReadOnly Property DataTable() As System.Data.DataTable
    ''' <summary>
    ''' Results BindingSource
    ''' </summary>
    ReadOnly Property BindingSource() As System.Windows.Forms.BindingSource
    ''' <summary>
    ''' Results DataView
    ''' </summary>
    ReadOnly Property DataView() As System.Data.DataView
    ''' <summary>
    ''' Results rows count
    ''' </summary>
    ReadOnly Property RowsCount() As Integer
    ''' <summary>
    ''' Results columns count
    ''' </summary>
    ReadOnly Property ColumnsCount() As Integer
    ''' <summary>
    ''' Results row position
    ''' </summary>
    Property Position() As Integer
    ''' <summary>
    ''' Results description
    ''' </summary>
    Property Description() As String
    ''' <summary>
    ''' Results query string
    ''' </summary>
    Property Query() As String
#End Region

    ''' <summary>
    ''' Highlight search results
    ''' </summary>
    ''' <param name="strTextXML">Text in XML format</param>
    ''' <returns>Highlighted text in XML format</returns>
    Function Highlight(ByVal strTextXML As String) As String
    ''' <summary>
    ''' Get a specific item data
    ''' </summary>
    ''' <param name="nRowIndex">Row index</param>
    ''' <param name="nColumnIndex">Column index</param>
    ''' <returns>Item data</returns>
    Function ItemGet(ByVal nRowIndex As Integer, ByVal nColumnIndex As Integer) As Object
    ''' <summary>
    ''' Get a specific item data
    ''' </summary>
    ''' <param name="nRowIndex">Row index</param>
    ''' <param name="strColumnName">Column name</param>
    ''' <returns>Item data</returns>
    Function ItemGet(ByVal nRowIndex As Integer, ByVal strColumnName As String) As Object

    ''' <summary>
    ''' Get a specific item book ID
    ''' </summary>
    ''' <param name="nRowIndex">Row index</param>
    ''' <returns>Book ID</returns>
    Function GetBookID(ByVal nRowIndex As Integer) As Integer
    ''' <summary>
    ''' Get a specific item paragraph ID
    ''' </summary>
    ''' <param name="nRowIndex">Row index</param>
    ''' <returns>Paragraph ID</returns>
    Function GetParagraphID(ByVal nRowIndex As Integer) As Integer
    ''' <summary>
    ''' Get a specific item book name
    ''' </summary>
    ''' <param name="nRowIndex">Row index</param>
    ''' <returns>Book name</returns>
    Function GetBookName(ByVal nRowIndex As Integer) As String
    ''' <summary>
    ''' Get a specific item brief
    ''' </summary>
    ''' <param name="nRowIndex">Row index</param>
    ''' <returns>Brief</returns>
    Function GetTextDataBrief(ByVal nRowIndex As Integer) As String
End Interface
End Namespace
