Namespace Library
''' <summary>
''' Columns of Analyzer of AyatTafseer
''' </summary>
Public Enum ColumnsAnalyzerAyatTafseer
    ''' <summary>
    ''' Book ID
    ''' </summary>
    BookID
    ''' <summary>
    ''' Book name
    ''' </summary>
    BookName
    ''' <summary>
    ''' Tafseer ID
    ''' </summary>
    ID
    ''' <summary>
    ''' Tafseer paragraph ID
    ''' </summary>
    ParagraphID
    ''' <summary>
    ''' Tafseer text
    ''' </summary>
    TextData
End Enum
''' <summary>
''' Columns of Analyzer of HadithTakhreej
''' </summary>
Public Enum ColumnsAnalyzerHadithTakhreej
    ''' <summary>
    ''' [Masadir_&_Maraje'] source book name 
    ''' </summary>
    SourceText = 0
    ''' <summary>
    ''' Source book part and page 
    ''' </summary>
    SourceNumber
    ''' <summary>
    ''' [Masadir_&_Maraje'] book name 
    ''' </summary>
    BookName
    ''' <summary>
    ''' Number of found hadith
    ''' </summary>
    HadInSRC
    ''' <summary>
    ''' Hadith ID
    ''' </summary>
    ID
    ''' <summary>
    ''' Hadith paragraph ID
    ''' </summary>
    ParagraphID
    ''' <summary>
    ''' Hadith text
    ''' </summary>
    TextData
End Enum
''' <summary>
''' Columns of Analyzer of Famous
''' </summary>
Public Enum ColumnsAnalyzerFamous
    ''' <summary>
    ''' Book ID
    ''' </summary>
    BookID
    ''' <summary>
    ''' Book name
    ''' </summary>
    BookName
    ''' <summary>
    ''' Famous item ID
    ''' </summary>
    ID
    ''' <summary>
    ''' Famous paragraph ID
    ''' </summary>
    ParagraphID
    ''' <summary>
    ''' Famous text
    ''' </summary>
    TextData
End Enum
''' <summary>
''' Columns of Analyzer of Ghareeb
''' </summary>
Public Enum ColumnsAnalyzerGhareeb
    ''' <summary>
    ''' Book ID
    ''' </summary>
    BookID
    ''' <summary>
    ''' Book name
    ''' </summary>
    BookName
    ''' <summary>
    ''' Ghareeb item ID
    ''' </summary>
    ID
    ''' <summary>
    ''' Ghareeb item paragraph ID
    ''' </summary>
    ParagraphID
    ''' <summary>
    ''' Ghareeb item text
    ''' </summary>
    TextData
End Enum
''' <summary>
''' Columns of Analyzer of Subjects
''' </summary>
Public Enum ColumnsAnalyzerSubjects
    ''' <summary>
    ''' Key word ID
    ''' </summary>
    ID
    ''' <summary>
    ''' Key word title
    ''' </summary>
    Title
End Enum
''' <summary>
''' Columns of Analyzer of HadithSharkh
''' </summary>
Public Enum ColumnsAnalyzerHadithSharkh
    ''' <summary>
    ''' Book ID
    ''' </summary>
    BookID
    ''' <summary>
    ''' Book name
    ''' </summary>
    BookName
    ''' <summary>
    ''' Hadith sharkh ID
    ''' </summary>
    ID
    ''' <summary>
    ''' Hadith sharkh paragraph ID
    ''' </summary>
    ParagraphID
    ''' <summary>
    ''' Hadith sharkh text
    ''' </summary>
    TextData
    ''' <summary>
    ''' Hadith sharkh part
    ''' </summary>
    Part
    ''' <summary>
    ''' Hadith sharkh page number
    ''' </summary>
    PageFrom
End Enum
''' <summary>
''' Analyzer interface
''' </summary>
Public Interface IAnalyzer
#Region "Properties"
    ''' <summary>
    ''' Analyzer name
    ''' </summary>
    ReadOnly Property Name() As String
    ''' <summary>
    ''' Analyzer type
    ''' </summary>
    ReadOnly Property Type() As AnalyzersTypes
    ''' <summary>
    ''' Analysis results DataTable
    ''' </summary>
    ReadOnly Property ItemDataTable() As System.Data.DataTable
    ''' <summary>
    ''' Analysis results BindingSource
    ''' </summary>
    ReadOnly Property ItemBindingSource() As System.Windows.Forms.BindingSource
    ''' <summary>
    ''' Analysis results DataView
    ''' </summary>
    ReadOnly Property ItemDataView() As System.Data.DataView

    ''' <summary>
    ''' Analysis results rows count
    ''' </summary>
    ReadOnly Property ItemRowsCount() As Integer
    ''' <summary>
    ''' Analysis results columns count
    ''' </summary>
    ReadOnly Property ItemColumnsCount() As Integer
    ''' <summary>
    ''' Analysis results row position
    ''' </summary>
    Property ItemPosition() As Integer

    ''' <summary>
    ''' Is analysis results hports more items
    ''' </summary>
    ReadOnly Property IsItemHasNext() As Boolean
    ''' <summary>
    ''' Is analysis results hports privious items
    ''' </summary>
    ReadOnly Property IsItemHasPrevious() As Boolean
#End Region

#Region "Methods"
    ''' <summary>
    ''' Analyze item text
    ''' </summary>
    ''' <param name="oaInfo">Item Information</param>
    ''' <param name="strTextXML">Item text in XML format</param>
    ''' <returns>True if success</returns>
    Function Analyze(ByVal oaInfo() As Object, ByVal strTextXML As String) As Boolean
    ''' <summary>
    ''' Highlight analysis results
    ''' </summary>
    ''' <param name="strTextXML">Text in XML format</param>
    ''' <returns>Highlighted text in XML format</returns>
    Function Highlight(ByVal strTextXML As String) As String

    ''' <summary>
    ''' Load a specific item by ID
    ''' </summary>
    ''' <param name="oItemID">Item ID</param>
    ''' <returns>True if success</returns>
    Function ItemLoad(ByVal oItemID As Object) As Boolean
    ''' <summary>
    ''' Load next item
    ''' </summary>
    ''' <returns>True if success</returns>
    Function ItemLoadNext() As Boolean
    ''' <summary>
    ''' Load previous item
    ''' </summary>
    ''' <returns>True if success</returns>
    Function ItemLoadPrevious() As Boolean
    ''' <summary>
    ''' Clear analysis results
    ''' </summary>
    Sub ItemClear()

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
    ''' Get current selected item by position
    ''' </summary>
    ''' <param name="nColumnIndex">Column index</param>
    ''' <returns>Current selected item data</returns>
    Function SelectedItemPositionGet(ByVal nColumnIndex As Integer) As Object
    ''' <summary>
    ''' Get current selected item by position
    ''' </summary>
    ''' <param name="strColumnName">Column name</param>
    ''' <returns>Current selected item data</returns>
    Function SelectedItemPositionGet(ByVal strColumnName As String) As Object
#End Region

#Region "Events"
    ''' <summary>
    ''' Occurs when the analysis results are moved to different position
    ''' </summary>
    Event Item_PositionChanged As EventHandler
#End Region
End Interface
End Namespace
