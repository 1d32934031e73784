Namespace Library
''' <summary>
''' Columns of Index of Verses
''' </summary>
Public Enum ColumnsIndexVerses
    ''' <summary>
    ''' Key word ID
    ''' </summary>
    ID
    ''' <summary>
    ''' Key word text
    ''' </summary>
    Text
    ''' <summary>
    ''' Verse sura NO.
    ''' </summary>
    SuraNo
    ''' <summary>
    ''' Verse ayah number
    ''' </summary>
    AyaNo
    ''' <summary>
    ''' Verse sura name
    ''' </summary>
    SuraName
End Enum
''' <summary>
''' Columns of Index of Men
''' </summary>
Public Enum ColumnsIndexMen
    ''' <summary>
    ''' Key word ID
    ''' </summary>
    ID
    ''' <summary>
    ''' Key word text
    ''' </summary>
    Text
End Enum
''' <summary>
''' Columns of Index of Women
''' </summary>
Public Enum ColumnsIndexWomen
    ''' <summary>
    ''' Key word ID
    ''' </summary>
    ID
    ''' <summary>
    ''' Key word text
    ''' </summary>
    Text
End Enum

''' <summary>
''' Index interface
''' </summary>
Public Interface IIndex
#Region "Properties"
    ''' <summary>
    ''' Index name
    ''' </summary>
    ReadOnly Property Name() As String
    ''' <summary>
    ''' Index type
    ''' </summary>
    ReadOnly Property Type() As IndicesTypes
    ''' <summary>
    ''' Keywords DataTable
    ''' </summary>
    ReadOnly Property DataTable() As System.Data.DataTable
    ''' <summary>
    ''' Keywords BindingSource
    ''' </summary>
    ReadOnly Property BindingSource() As System.Windows.Forms.BindingSource
    ''' <summary>
    ''' Keywords DataView
    ''' </summary>
    ReadOnly Property DataView() As System.Data.DataView
    ''' <summary>
    ''' Keywords rows count
    ''' </summary>
    ReadOnly Property RowsCount() As Integer
    ''' <summary>
    ''' Keywords columns count
    ''' </summary>
    ReadOnly Property ColumnsCount() As Integer
    ''' <summary>
    ''' Keywords row position
    ''' </summary>
    Property Position() As Integer
    ''' <summary>
    ''' Is index has loaded keywords
    ''' </summary>
    ReadOnly Property IsLoaded() As Boolean
#End Region

#Region "Methods"
    ''' <summary>
    ''' Load keywords
    ''' </summary>
    ''' <returns>Keywords rows count</returns>
    Function Load() As Integer
    ''' <summary>
    ''' Filter keywords
    ''' </summary>
    ''' <param name="strText">Filter expression</param>
    ''' <returns>Keywords rows count</returns>
    Function Filter(ByVal strText As String) As Integer
    ''' <summary>
    ''' Clear keywords
    ''' </summary>
    Sub Clear()

    ''' <summary>
    ''' Get a specific key word info
    ''' </summary>
    ''' <param name="nRowIndex">Row index</param>
    ''' <param name="nColumnIndex">Column index</param>
    ''' <returns>Key word info</returns>
    Function ItemGet(ByVal nRowIndex As Integer, ByVal nColumnIndex As Integer) As Object
    ''' <summary>
    ''' Get a specific key word info
    ''' </summary>
    ''' <param name="nRowIndex">Row index</param>
    ''' <param name="strColumnName">Clumn name</param>
    ''' <returns>Key word info</returns>
    Function ItemGet(ByVal nRowIndex As Integer, ByVal strColumnName As String) As Object

    ''' <summary>
    ''' Get current selected key word text
    ''' </summary>
    ''' <returns>Current selected key word text</returns>
    Function SelectedItemGetText() As String
    ''' <summary>
    ''' Get current selected key word info
    ''' </summary>
    ''' <param name="nColumnIndex">Column index</param>
    ''' <returns>Current selected key word info</returns>
    Function SelectedItemGet(ByVal nColumnIndex As Integer) As Object
    ''' <summary>
    ''' Get current selected key word info
    ''' </summary>
    ''' <param name="strColumnName">Column name</param>
    ''' <returns>Current selected key word info</returns>
    Function SelectedItemGet(ByVal strColumnName As String) As Object

    ''' <summary>
    ''' Search for current selected key word
    ''' </summary>
    ''' <returns>Search object</returns>
    Function SelectedItemSearch(ByVal naBooksIDs() As Integer) As ISearch
#End Region
End Interface
End Namespace
