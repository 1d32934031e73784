' Loads one position of a book, either the rows of one paragraph or every row whose page range
' covers a part/page, from a database table whose name, columns, filter and sort order are
' supplied at construction. Each load replaces the rows in m_table and then re-executes the engine
' recordset for the same book and paragraph IDs. The text is read from that recordset and returned
' as XML or transformed to HTML. Row 0 and the last loaded row are the reference points for
' LoadNext, LoadPrevious and Mode changes. Analyze needs at least one loaded row, and every
' successful public load clears the analyzer selection.
Imports System.Xml
Imports System.Xml.XPath
Imports System.Xml.Xsl
Imports System.IO

Imports EngineShellComLib

Namespace Library
    ''' <summary>
    ''' An instance holds one position at a time. m_table and m_engrs are replaced together on each
    ''' successful load, so the text and the row properties describe the same rows.
    ''' </summary>
    Friend Class Document

#Region "Attributs"

        ''' <summary>
        ''' Source of every SQL statement below. It also creates m_table in the constructor.
        ''' </summary>
        Protected m_db As DAL.IDatabase
        ''' <summary>
        ''' Holds the rows of the current position. The ID, ParagraphID, Part and Page properties
        ''' read row 0, and LoadNext reads the last row, so the order clause decides which row
        ''' counts as first.
        ''' </summary>
        Protected m_table As DAL.ITable
        Protected m_nBookID As Integer
        ''' <summary>
        ''' Column names are spliced into the SQL text as given and are also used to read values
        ''' back from the loaded rows.
        ''' </summary>
        Protected m_strColID, m_strColText, m_strColParagraphID, m_strColPart, m_strColPageFrom, m_strColPageTo As String
        ''' <summary>
        ''' m_strCondition is appended with " AND " and m_strOrder with " ORDER BY ". Each is
        ''' skipped when it is empty.
        ''' </summary>
        Protected m_strTable, m_strColumns, m_strCondition, m_strOrder As String

        ' m_mode --> The load mode: per paragraph/page or part/page 
        Protected m_strXSLFileFullPath As String
        Protected m_mode As Modes
        ''' <summary>
        ''' Read only by GetTextXML and GetTextHTML. ParagraphBrief strips the marks whatever this
        ''' flag holds.
        ''' </summary>
        Protected m_bIsDiacRemoved As Boolean
        ''' <summary>
        ''' Matches the same eight Arabic vowel, tanween, shadda and sukun marks that RemoveDiac
        ''' removes one by one.
        ''' </summary>
        Protected m_reDiacs As System.Text.RegularExpressions.Regex
        ''' <summary>
        ''' m_nSelectedAnalyzerIndex indexes this array. A negative value means no analyzer
        ''' highlights the output.
        ''' </summary>
        Protected m_aAnalyzers() As IAnalyzer
        Protected m_nSelectedAnalyzerIndex As Integer
        Protected m_search As ISearch

        ''' <summary>
        ''' Applied by GetTextHTML. It is either loaded here or shared by the caller through the
        ''' second constructor.
        ''' </summary>
        Protected m_xsltrans As Xsl.XslCompiledTransform

       ' Engine attribtes:
        Protected m_engtable As HECTable
        ''' <summary>
        ''' Attached to m_engtable once in the constructor. EngineLoad re-executes it after every
        ''' load, and GetText and ParagraphBrief read its records.
        ''' </summary>
        Protected m_engrs As HECRecordset

#End Region

#Region "Constructors"

        ''' <summary>
        ''' Builds a transform from strXSLFile. When the path is empty it uses a built-in stylesheet
        ''' instead, and the path is kept so GetTextXML can name it in a processing instruction.
        ''' </summary>
        Public Sub New(ByVal db As DAL.IDatabase, _
            ByVal nBookID As Integer, _
            ByVal strColID As String, _
            ByVal strColText As String, _
            ByVal strColParagraphID As String, _
            ByVal strColPart As String, _
            ByVal strColPageFrom As String, _
            ByVal strColPageTo As String, _
            ByVal strTable As String, _
            ByVal strColumns As String, _
            ByVal strCondition As String, _
            ByVal strOrder As String, _
            ByVal strXSLFile As String, _
            ByVal aAnalyzers() As IAnalyzer, _
            ByVal engtable As HECTable)

            Me.New(db, _
                nBookID, _
                strColID, _
                strColText, _
                strColParagraphID, _
                strColPart, _
                strColPageFrom, _
                strColPageTo, _
                strTable, _
                strColumns, _
                strCondition, _
                strOrder, _
                aAnalyzers, _
                engtable)

            m_strXSLFileFullPath = strXSLFile
            m_xsltrans = New Xsl.XslCompiledTransform
            ' The Integer length is converted to Boolean, so any non-empty path takes this branch.
            ' XsltSettings(True, True) enables the document() function and embedded script in the
            ' stylesheet.
            If m_strXSLFileFullPath.Length Then
                m_xsltrans.Load(m_strXSLFileFullPath, New Xsl.XsltSettings(True, True), Nothing)
            Else
                ' The stylesheet only applies templates from the root. Under the XSLT 1.0 built-in
                ' rules the output is then the text content of the document with all tags dropped.
                Dim xmlDoc As New Xml.XmlDocument()
                xmlDoc.LoadXml("<?xml version='1.0' encoding='utf-16'?>" & _
                               "<xsl:stylesheet version='1.0' xmlns:xsl='http://www.w3.org/1999/XSL/Transform'>" & _
                               "<xsl:template match='/'>" & _
                               "<xsl:apply-templates/>" & _
                               "</xsl:template>" & _
                               "</xsl:stylesheet>")
                m_xsltrans.Load(xmlDoc.CreateNavigator)
            End If
        End Sub

        ''' <summary>
        ''' Reuses an already compiled transform. m_strXSLFileFullPath is left empty, so GetTextXML
        ''' emits no stylesheet processing instruction.
        ''' </summary>
        Public Sub New(ByVal db As DAL.IDatabase, _
            ByVal nBookID As Integer, _
            ByVal strColID As String, _
            ByVal strColText As String, _
            ByVal strColParagraphID As String, _
            ByVal strColPart As String, _
            ByVal strColPageFrom As String, _
            ByVal strColPageTo As String, _
            ByVal strTable As String, _
            ByVal strColumns As String, _
            ByVal strCondition As String, _
            ByVal strOrder As String, _
            ByVal xsltrans As Xsl.XslCompiledTransform, _
            ByVal aAnalyzers() As IAnalyzer, _
            ByVal engtable As HECTable)

            Me.New(db, _
                nBookID, _
                strColID, _
                strColText, _
                strColParagraphID, _
                strColPart, _
                strColPageFrom, _
                strColPageTo, _
                strTable, _
                strColumns, _
                strCondition, _
                strOrder, _
                aAnalyzers, _
                engtable)

            m_strXSLFileFullPath = ""
            m_xsltrans = xsltrans
        End Sub

        ''' <summary>
        ''' Shared setup. It starts in Paragraph mode with no analyzer selected and no search.
        ''' Nothing is loaded here, so the row properties return -1 until a Load call succeeds.
        ''' </summary>
        Private Sub New(ByVal db As DAL.IDatabase, _
            ByVal nBookID As Integer, _
            ByVal strColID As String, _
            ByVal strColText As String, _
            ByVal strColParagraphID As String, _
            ByVal strColPart As String, _
            ByVal strColPageFrom As String, _
            ByVal strColPageTo As String, _
            ByVal strTable As String, _
            ByVal strColumns As String, _
            ByVal strCondition As String, _
            ByVal strOrder As String, _
            ByVal aAnalyzers() As IAnalyzer, _
            ByVal engtable As HECTable)

            m_db = db
            m_table = m_db.CreateTable
            m_nBookID = nBookID
            m_strColID = strColID
            m_strColText = strColText
            m_strColParagraphID = strColParagraphID
            m_strColPart = strColPart
            m_strColPageFrom = strColPageFrom
            m_strColPageTo = strColPageTo

            m_strTable = strTable
            m_strColumns = strColumns
            m_strCondition = strCondition
            m_strOrder = strOrder
            m_aAnalyzers = aAnalyzers
            m_mode = Modes.Paragraph
            m_bIsDiacRemoved = False
            m_reDiacs = New System.Text.RegularExpressions.Regex("[ًٌٍَُِّْ]")
            m_nSelectedAnalyzerIndex = -1
            m_search = Nothing

            m_engtable = engtable
            m_engrs = New HECRecordset
            ' The recordset stays attached for the object's lifetime. Later loads only re-execute
            ' it with a new query.
            m_engrs.Attach(m_engtable)
        End Sub

#End Region

#Region "Properties"

        ''' <summary>
        ''' Returns Nothing, not an exception, when the row index is past the end or the column is
        ''' absent (see GetItem).
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal nRowIndex As Integer, ByVal strColumnName As String) As Object
            Get
                Return Me.GetItem(nRowIndex, strColumnName)
            End Get
        End Property

        ''' <summary>
        ''' Reports -1 while no rows are loaded. Otherwise it returns the ID column of row 0.
        ''' </summary>
        Public ReadOnly Property [ID]() As Integer
            Get
                If m_table.DefaultDataTable.Rows.Count = 0 Then
                    Return -1
                Else
                    ' Fix truncates any fractional part of the stored value before it is returned
                    ' as Integer.
                    Return Fix(m_table.DefaultDataTable.Rows(0).Item(m_strColID))
                End If
            End Get
        End Property

        Public Property [BookID]() As Integer
            Get
                Return m_nBookID
            End Get
            Set(ByVal Value As Integer)
                If Value <> m_nBookID Then
                    m_nBookID = Value
                    ' Every run of digits in the table name becomes the book number padded to
                    ' three digits. For example, "Book001" with BookID 12 becomes "Book012". Only
                    ' later loads use the new name; the current rows are not reloaded.
                    m_strTable = System.Text.RegularExpressions.Regex.Replace(m_strTable, "\d+", String.Format("{0,3:000}", m_nBookID))
                End If
            End Set
        End Property

        Public ReadOnly Property [ParagraphID]() As Integer
            Get
                If m_table.DefaultDataTable.Rows.Count = 0 Then
                    Return -1
                Else
                    Return Fix(m_table.DefaultDataTable.Rows(0).Item(m_strColParagraphID))
                End If
            End Get
        End Property

        ''' <summary>
        ''' Moves the engine recordset to its first record, so it reflects the current load and
        ''' changes the recordset position seen by other readers.
        ''' </summary>
        Public ReadOnly Property ParagraphBrief() As String
            Get
                Me.m_engrs.MoveFirst()
                Return RemoveDiac(Me.m_engrs.GetFieldValue4(Me.m_strColText, "", "", 50, 0).Trim)
            End Get
        End Property

        Public ReadOnly Property [Part]() As Integer
            Get
                If m_table.DefaultDataTable.Rows.Count = 0 Then
                    Return -1
                Else
                    Return Fix(m_table.DefaultDataTable.Rows(0).Item(m_strColPart))
                End If
            End Get
        End Property

        Public ReadOnly Property Page() As Integer
            Get
                If m_table.DefaultDataTable.Rows.Count = 0 Then
                    Return -1
                Else
                    Return Fix(m_table.DefaultDataTable.Rows(0).Item(m_strColPageFrom))
                End If
            End Get
        End Property

        Public Property [Mode]() As Modes
            Get
                Return m_mode
            End Get
            Set(ByVal Value As Modes)
                ' While nothing is loaded the new mode is only kept, for the next load. Otherwise
                ' the current position, taken from row 0, is reloaded in the new mode. The
                ' existence check is skipped because the IDs come from a row already loaded.
                If m_table.DefaultDataTable.Rows.Count = 0 Then m_mode = Value
                ' Rows.Count is converted to Boolean, so this runs only for an actual change of
                ' mode while rows are loaded.
                If m_mode <> Value AndAlso m_table.DefaultDataTable.Rows.Count Then
                    m_mode = Value

                    ' The private overloads are called, so unlike the public Load methods the
                    ' analyzer selection is kept after a mode switch.
                    Select Case m_mode
                        Case Modes.Paragraph
                            Me.LoadParagraph(Fix(m_table.DefaultDataTable.Rows(0).Item(m_strColParagraphID)), False)
                        Case Modes.Page
                            Me.LoadPartPage(Fix(m_table.DefaultDataTable.Rows(0).Item(m_strColPart)), _
                                    Fix(m_table.DefaultDataTable.Rows(0).Item(m_strColPageFrom)), False)
                    End Select
                End If
            End Set
        End Property

        Public Property [IsDiacRemoved]() As Boolean
            Get
                Return m_bIsDiacRemoved
            End Get
            Set(ByVal Value As Boolean)
                m_bIsDiacRemoved = Value
            End Set
        End Property

        ''' <summary>
        ''' Returns the analyzer at the selected index, or Nothing while the index is negative.
        ''' </summary>
        Public Property [SelectedAnalyzer]() As IAnalyzer
            Get
                If m_nSelectedAnalyzerIndex < 0 Then
                    Return Nothing
                Else
                    Return m_aAnalyzers(m_nSelectedAnalyzerIndex)
                End If
            End Get
            Set(ByVal Value As IAnalyzer)
                ' Matches by reference identity. A value not in the array leaves the current
                ' selection unchanged, so clearing is done through SelectedAnalyzerIndex = -1.
                For i As Integer = 0 To m_aAnalyzers.Length - 1
                    If m_aAnalyzers(i) Is Value Then
                        m_nSelectedAnalyzerIndex = i
                        Exit For
                    End If
                Next
            End Set
        End Property

        Public Property [SelectedAnalyzerIndex]() As Integer
            Get
                Return m_nSelectedAnalyzerIndex
            End Get
            Set(ByVal Value As Integer)
                ' Only the upper bound is checked. With three analyzers, 3 is ignored while -1 is
                ' accepted and means no selection.
                If Value < m_aAnalyzers.Length Then
                    m_nSelectedAnalyzerIndex = Value
                End If
            End Set
        End Property

        Public Property [Search]() As ISearch
            Get
                Return m_search
            End Get
            Set(ByVal Value As ISearch)
                ' The query is combined only by EngineLoad, so a new value takes effect at the
                ' next load.
                m_search = Value
            End Set
        End Property
#End Region

#Region "Public Methods"

        ''' <summary>
        ''' Builds the XML text in three steps, in order: engine text, then diacritic removal, then
        ''' analyzer highlighting. The analyzer therefore sees the text without marks when
        ''' IsDiacRemoved is set.
        ''' </summary>
        Public Function GetTextXML() As String
            Dim strText As String = "<?xml version='1.0' encoding='utf-16'?>"

            ' Adds an xml-stylesheet instruction so that a viewer of the raw XML can apply the
            ' same file. It is absent when the second constructor was used.
            If m_strXSLFileFullPath.Length Then
                strText &= "<?xml-stylesheet type='text/xsl' href='" & m_strXSLFileFullPath & "'?>"
            End If

            strText &= Me.GetText

            If m_bIsDiacRemoved Then
                strText = RemoveDiacs(strText)
            End If

            If m_nSelectedAnalyzerIndex > -1 Then
                strText = m_aAnalyzers(m_nSelectedAnalyzerIndex).Highlight(strText)
            End If

            Return strText
        End Function

        ''' <summary>
        ''' Same text pipeline as GetTextXML, but without the stylesheet instruction. The result is
        ''' parsed and run through m_xsltrans.
        ''' </summary>
        Public Function GetTextHTML() As String
            Dim strText As String = "<?xml version='1.0' encoding='utf-16'?>"

            strText &= Me.GetText

            If m_bIsDiacRemoved Then
                strText = RemoveDiacs(strText)
            End If

            If m_nSelectedAnalyzerIndex > -1 Then
                strText = m_aAnalyzers(m_nSelectedAnalyzerIndex).Highlight(strText)
            End If

            Dim s As New System.IO.StringWriter
            Dim xmlDoc As New Xml.XmlDocument
            xmlDoc.LoadXml(strText)
            ' No argument list is passed to the transform. If highlighting produced text that is
            ' not well-formed XML, LoadXml above throws before this point.
            Me.m_xsltrans.Transform(xmlDoc.CreateNavigator, Nothing, s)

            Return s.ToString()
        End Function

        Public Function GetItem(ByVal nRowIndex As Integer, ByVal strColumnName As String) As Object
            ' Guards against a row index past the last row and an unknown column name. In either
            ' case it returns Nothing.
            If nRowIndex >= m_table.DefaultDataTable.Rows.Count _
                OrElse m_table.DefaultDataTable.Columns.Contains(strColumnName) = False Then
                Return Nothing
            Else
                Return m_table.DefaultDataTable.Rows(nRowIndex).Item(strColumnName)
            End If
        End Function

        ''' <summary>
        ''' In Paragraph mode the ID is checked before loading, and False leaves the current rows
        ''' untouched. In Page mode the paragraph's part and first page are looked up, and the whole
        ''' page containing it is loaded instead.
        ''' </summary>
        Public Function LoadParagraph(ByVal nParagraphID As Integer) As Boolean
            Dim bResult As Boolean = False
            Dim objIDs() As Object

            Select Case Me.m_mode
                Case Modes.Paragraph
                    bResult = Me.LoadParagraph(nParagraphID, True)

                Case Modes.Page
                    ' Returns the part and PageFrom of the paragraph, or Nothing when it doesn't
                    ' exist. The unchecked load that follows is therefore safe to skip checking.
                    objIDs = Me.GetPartPage(nParagraphID)
                    If objIDs IsNot Nothing Then
                        bResult = Me.LoadPartPage(Fix(objIDs(0)), Fix(objIDs(1)), False)
                    End If
            End Select

            If bResult Then
                m_nSelectedAnalyzerIndex = -1
            End If

            Return bResult
        End Function

        ''' <summary>
        ''' The mirror of LoadParagraph. In Paragraph mode it finds the first paragraph, in order,
        ''' whose page range covers the part/page and loads only that paragraph.
        ''' </summary>
        Public Function LoadPartPage(ByVal nPart As Integer, ByVal nPage As Integer) As Boolean
            Dim bResult As Boolean = False
            Dim objID As Object

            Select Case Me.m_mode
                Case Modes.Paragraph
                    ' ExecuteScalar yields the first column of the first row, or Nothing when no
                    ' paragraph covers the page.
                    objID = Me.GetParagraphID(nPart, nPage)
                    If objID IsNot Nothing Then
                        bResult = Me.LoadParagraph(Fix(objID), False)
                    End If

                Case Modes.Page
                    bResult = Me.LoadPartPage(nPart, nPage, True)
            End Select

            If bResult Then
                m_nSelectedAnalyzerIndex = -1
            End If

            Return bResult
        End Function

        ''' <summary>
        ''' Steps forward from the last loaded row. It returns False when nothing is loaded or when
        ''' the end of the book is reached, and the current rows stay in place in both cases.
        ''' </summary>
        Public Function LoadNext() As Boolean
            If Me.m_table.DefaultDataTable.Rows.Count = 0 Then
                Return False
            End If

            Dim bResult As Boolean = False
            Dim objIDs() As Object
            Dim objID As Object

            Select Case Me.m_mode
                Case Modes.Paragraph
                    ' In Paragraph mode the last row's paragraph ID is used, so when one paragraph
                    ' spans several rows the step goes past all of them.
                    objID = Me.GetNextParagraphID(Fix(Me.m_table.DefaultDataTable.Rows(Me.m_table.DefaultDataTable.Rows.Count - 1). _
                            Item(m_strColParagraphID)))
                    If objID IsNot Nothing Then
                        bResult = Me.LoadParagraph(Fix(objID), False)
                    End If

                Case Modes.Page
                    ' For example, if the last row has part 2 and PageFrom 15, the search is for a
                    ' row of part 2 with PageFrom above 15, and then for the first row of a later
                    ' part.
                    objIDs = Me.GetNextPartPage(Fix(Me.m_table.DefaultDataTable.Rows(Me.m_table.DefaultDataTable.Rows.Count - 1). _
                            Item(m_strColPart)), Fix(Me.m_table.DefaultDataTable.Rows(Me.m_table.DefaultDataTable.Rows.Count - 1). _
                            Item(m_strColPageFrom)))
                    If objIDs IsNot Nothing Then
                        bResult = Me.LoadPartPage(Fix(objIDs(0)), Fix(objIDs(1)), False)
                    End If
            End Select

            If bResult Then
                Me.m_nSelectedAnalyzerIndex = -1
            End If

            Return bResult
        End Function

        ''' <summary>
        ''' Steps backward from row 0, the mirror of LoadNext.
        ''' </summary>
        Public Function LoadPrevious() As Boolean
            If Me.m_table.DefaultDataTable.Rows.Count = 0 Then
                Return False
            End If

            Dim bResult As Boolean = False
            Dim objIDs() As Object
            Dim objID As Object

            Select Case Me.m_mode
                Case Modes.Paragraph
                    ' Row 0 holds the earliest loaded paragraph, so the step goes to the paragraph
                    ' before the whole current set.
                    objID = Me.GetPreviousParagraphID(Fix(Me.m_table.DefaultDataTable.Rows(0). _
                            Item(m_strColParagraphID)))
                    If objID IsNot Nothing Then
                        bResult = Me.LoadParagraph(Fix(objID), False)
                    End If

                Case Modes.Page
                    objIDs = Me.GetPreviousPartPage(Fix(Me.m_table.DefaultDataTable.Rows(0).Item(m_strColPart)), _
                            Fix(Me.m_table.DefaultDataTable.Rows(0).Item(m_strColPageFrom)))
                    If objIDs IsNot Nothing Then
                        bResult = Me.LoadPartPage(Fix(objIDs(0)), Fix(objIDs(1)), False)
                    End If
            End Select

            If bResult Then
                Me.m_nSelectedAnalyzerIndex = -1
            End If

            Return bResult
        End Function

        ' Return value type is Object()() !
        Public Function GetParagraphIDs(ByVal nID As Integer) As Object()()
            ' Returns the paragraph column of every row whose ID column equals nID, filtered and
            ' sorted like the loads, in the form GetData returns.
            Dim strSQL As String = "SELECT " & m_strColParagraphID & " FROM " & m_strTable & " WHERE (" & _
                    m_strColID & " = " & nID.ToString & ")"

            If m_strCondition.Length > 0 Then
                strSQL &= " AND " & m_strCondition
            End If

            If m_strOrder.Length > 0 Then
                strSQL &= " ORDER BY " & m_strOrder
            End If

            Return Me.m_db.GetData(strSQL)
        End Function

        ''' <summary>
        ''' Offers the current text, with engine markup and before any diacritic removal, to every
        ''' analyzer. It returns those whose Analyze returned True, in array order. Rows must be
        ''' loaded, because row 0 is read directly.
        ''' </summary>
        Public Function Analyze() As IAnalyzer()
            Dim strText As String = GetText()
            ' The arguments passed are the book ID and the paragraph ID of row 0, even in Page
            ' mode where several paragraphs are loaded.
            Dim args() As Object = {m_nBookID, m_table.DefaultDataTable.Rows(0).Item(m_strColParagraphID)}
            Dim listAnalyzers As New List(Of IAnalyzer)

            For i As Integer = 0 To m_aAnalyzers.Length - 1
                If m_aAnalyzers(i).Analyze(args, strText) Then
                    listAnalyzers.Add(m_aAnalyzers(i))
                End If
            Next

            Return listAnalyzers.ToArray
        End Function

        Public Sub AnalyzersClear()
            ' Calls ItemClear on every analyzer. The selection index is left as it is.
            For Each analyzer As IAnalyzer In m_aAnalyzers
                analyzer.ItemClear()
            Next
        End Sub

#End Region

#Region "Private Methods"

        ''' <summary>
        ''' Wraps the text field of every engine record in a single DocRoot element. This keeps
        ''' several fragments one well-formed document for LoadXml and the analyzers.
        ''' </summary>
        Private Function GetText() As String
            Dim strText As String = "<DocRoot>"

            ' Record order follows the engine recordset, not m_strOrder. With zero records the
            ' result is just "<DocRoot></DocRoot>".
            For i As Integer = 0 To m_engrs.GetRecordCount - 1
                m_engrs.MoveTo(i)
                strText &= m_engrs.GetFieldValue4(m_strColText, "<Highlight>", "</Highlight>", 0, 1).ToString
            Next

            strText &= "</DocRoot>"

            Return strText
        End Function

        ''' <summary>
        ''' Regex form of the diacritic removal. It is applied to the whole XML string, markup
        ''' included.
        ''' </summary>
        Private Function RemoveDiacs(ByVal strText As String) As String
            Return m_reDiacs.Replace(strText, "")
        End Function

        ' bIsCheckExistance:
        '  True  --> Check if the nParagraphID exists        <==  Calls by LoadParagraph(nParagraphID)
        '  False --> Don't check if the nParagraphID exists  <==  Calls by LoadPartPage(nPart, nPage)
        Private Function LoadParagraph(ByVal nParagraphID As Integer, ByVal bIsCheckExistance As Boolean) As Boolean
            ' Selects the configured columns of the paragraph's rows. In the unchecked case this
            ' overload is also called by LoadNext, LoadPrevious and the Mode setter with IDs
            ' already found.
            Dim strSQL As String = "SELECT " & m_strColumns & " FROM " & m_strTable & " WHERE (" & _
                    m_strColParagraphID & " = " & nParagraphID.ToString & ")"

            If m_strCondition.Length > 0 Then
                strSQL &= " AND " & m_strCondition
            End If

            If m_strOrder.Length > 0 Then
                strSQL &= " ORDER BY " & m_strOrder
            End If

            ' ExecuteScalar returns Nothing when no row matches. Returning here leaves m_table and
            ' the engine recordset unchanged.
            If bIsCheckExistance Then
                If m_db.ExecuteScalar(strSQL) Is Nothing Then
                    Return False
                End If
            End If

            ' Replaces the current rows. Without the check, an unknown ID loads zero rows and
            ' still returns True.
            m_table.Load(strSQL, False)

            ' Must follow the table load, because EngineLoad builds its query from the rows just
            ' loaded.
            EngineLoad()

            Return True
        End Function

        ' bIsCheckExistance:
        '  True  --> Check if the nPart & nPage exists    <== Calls by LoadPartPage(nPart, nPage)
        '  False --> Don't check if the nPart & nPage exists
        Private Function LoadPartPage(ByVal nPart As Integer, ByVal nPage As Integer, _
                ByVal bIsCheckExistance As Boolean) As Boolean
            ' Selects rows whose range from PageFrom to PageTo contains the page. For part 1, page
            ' 7, a paragraph on pages 6–8 and one on page 7 alone both qualify.
            Dim strSQL As String = "SELECT " & m_strColumns & " FROM " & m_strTable & " WHERE (" & _
                    m_strColPart & " = " & nPart.ToString & ") AND (" & _
                    m_strColPageFrom & " <= " & nPage.ToString & ") AND (" & _
                    m_strColPageTo & " >= " & nPage.ToString & ")"

            If m_strCondition.Length > 0 Then
                strSQL &= " AND " & m_strCondition
            End If

            If m_strOrder.Length > 0 Then
                strSQL &= " ORDER BY " & m_strOrder
            End If

            If bIsCheckExistance Then
                If m_db.ExecuteScalar(strSQL) Is Nothing Then
                    Return False
                End If
            End If

            m_table.Load(strSQL, False)

            EngineLoad()

            Return True
        End Function

        ''' <summary>
        ''' Uses the same page-range filter as LoadPartPage, but returns only the first paragraph
        ''' ID, or Nothing.
        ''' </summary>
        Private Function GetParagraphID(ByVal nPart As Integer, ByVal nPage As Integer) As Object
            Dim strSQL As String = "SELECT " & m_strColParagraphID & " FROM " & m_strTable & " WHERE (" & _
                    m_strColPart & " = " & nPart.ToString & ") AND (" & _
                    m_strColPageFrom & " <= " & nPage.ToString & ") AND (" & _
                    m_strColPageTo & " >= " & nPage.ToString & ")"

            If m_strCondition.Length > 0 Then
                strSQL &= " AND " & m_strCondition
            End If

            If m_strOrder.Length > 0 Then
                strSQL &= " ORDER BY " & m_strOrder
            End If

            Return m_db.ExecuteScalar(strSQL)
        End Function

        ''' <summary>
        ''' Returns the first paragraph ID greater than the given one, or Nothing at the end.
        ''' </summary>
        Private Function GetNextParagraphID(ByVal nParagraphID As Integer) As Object
            Dim strSQL As String = "SELECT " & m_strColParagraphID & " FROM " & m_strTable & " WHERE (" & _
                    m_strColParagraphID & " > " & nParagraphID.ToString & ")"

            If m_strCondition.Length Then
                strSQL &= " AND " & m_strCondition
            End If

            ' The ORDER BY on the paragraph column, which puts the next higher ID first, is added
            ' only when a sort order is configured.
            If m_strOrder.Length > 0 Then
                strSQL &= " ORDER BY " & m_strColParagraphID
            End If

            Return m_db.ExecuteScalar(strSQL)
        End Function

        ''' <summary>
        ''' Returns the first paragraph ID below the given one. The descending sort is added under
        ''' the same condition as in GetNextParagraphID.
        ''' </summary>
        Private Function GetPreviousParagraphID(ByVal nParagraphID As Integer) As Object
            Dim strSQL As String = "SELECT " & m_strColParagraphID & " FROM " & m_strTable & " WHERE (" & _
                    m_strColParagraphID & " < " & nParagraphID.ToString & ")"

            If m_strCondition.Length Then
                strSQL &= " AND " & m_strCondition
            End If

            If m_strOrder.Length > 0 Then
                strSQL &= " ORDER BY " & m_strColParagraphID & " DESC"
            End If

            Return m_db.ExecuteScalar(strSQL)
        End Function

        ''' <summary>
        ''' Returns the part and PageFrom as a two-element record, in that column order. Callers
        ''' read index 0 as the part and index 1 as the page.
        ''' </summary>
        Private Function GetPartPage(ByVal nParagraphID As Integer) As Object()
            Dim strSQL As String = "SELECT " & m_strColPart & ", " & m_strColPageFrom & " FROM " & m_strTable & _
                    " WHERE (" & m_strColParagraphID & " = " & nParagraphID.ToString & ")"

            If m_strCondition.Length Then
                strSQL &= " AND " & m_strCondition
            End If

            If m_strOrder.Length > 0 Then
                strSQL &= " ORDER BY " & m_strOrder
            End If

            ' Callers treat a Nothing result as "paragraph not found".
            Return m_db.GetDataFirstRecord(strSQL)
        End Function

        ''' <summary>
        ''' Tries a later page in the same part first. Only if there is none does it take the first
        ''' page of a later part, sorted by part and then page.
        ''' </summary>
        Private Function GetNextPartPage(ByVal nPart As Integer, ByVal nPage As Integer) As Object()
            Dim strSQL, strSQL2 As String
            Dim objIDs() As Object

            strSQL = "SELECT " & m_strColPart & ", " & m_strColPageFrom & " FROM " & m_strTable & " WHERE (" & _
                    m_strColPart & " = " & nPart.ToString & ") AND (" & _
                    m_strColPageFrom & " > " & nPage.ToString & ")"

            If m_strCondition.Length Then
                strSQL &= " AND " & m_strCondition
            End If

            If m_strOrder.Length > 0 Then
                strSQL &= " ORDER BY " & m_strColPageFrom
            End If

            objIDs = m_db.GetDataFirstRecord(strSQL)

            ' For example, at part 2, page 40 with no later page in part 2, the result might be
            ' (3, 1), the first row of part 3. Nothing means the end of the book.
            If objIDs Is Nothing Then
                strSQL2 = "SELECT " & m_strColPart & ", " & m_strColPageFrom & " FROM " & m_strTable & _
                        " WHERE (" & m_strColPart & " > " & nPart.ToString & ")"

                If m_strCondition.Length Then
                    strSQL2 &= " AND " & m_strCondition
                End If

                If m_strOrder.Length > 0 Then
                    strSQL2 &= " ORDER BY " & m_strColPart & ", " & m_strColPageFrom
                End If

                objIDs = m_db.GetDataFirstRecord(strSQL2)
            End If

            Return objIDs
        End Function

        ''' <summary>
        ''' Mirror of GetNextPartPage. It tries an earlier page in the same part, then the last page
        ''' of an earlier part.
        ''' </summary>
        Private Function GetPreviousPartPage(ByVal nPart As Integer, ByVal nPage As Integer) As Object()
            Dim strSQL, strSQL2 As String
            Dim objIDs() As Object

            strSQL = "SELECT " & m_strColPart & ", " & m_strColPageFrom & " FROM " & m_strTable & _
                    " WHERE (" & m_strColPart & " = " & nPart.ToString & ") AND (" & _
                    m_strColPageFrom & " < " & nPage.ToString & ")"

            If m_strCondition.Length Then
                strSQL &= " AND " & m_strCondition
            End If

            If m_strOrder.Length > 0 Then
                strSQL &= " ORDER BY " & m_strColPageFrom & " DESC"
            End If

            objIDs = m_db.GetDataFirstRecord(strSQL)

            ' For example, at part 3, page 1, the fallback sorts part 2 rows by part and page
            ' descending, giving part 2's last page, such as (2, 40).
            If objIDs Is Nothing Then
                strSQL2 = "SELECT " & m_strColPart & ", " & m_strColPageFrom & " FROM " & m_strTable & _
                        " WHERE (" & m_strColPart & " < " & nPart.ToString & ")"

                If m_strCondition.Length Then
                    strSQL2 &= " AND " & m_strCondition
                End If

                If m_strOrder.Length > 0 Then
                    strSQL2 &= " ORDER BY " & m_strColPart & " DESC, " & m_strColPageFrom & " DESC"
                End If

                objIDs = m_db.GetDataFirstRecord(strSQL2)
            End If

            Return objIDs
        End Function

        ''' <summary>
        ''' Removes the same eight marks as m_reDiacs, one character at a time. It is used only by
        ''' ParagraphBrief.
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

#Region "Engine"
        ''' <summary>
        ''' Rebuilds the engine query from the rows now in m_table, restricted to the current book,
        ''' and executes it on m_engrs.
        ''' </summary>
        Private Sub EngineLoad()
            Dim strQuery As String

            ' With no rows, an IN list would be empty, so a ParagraphID of -1 is queried instead.
            If m_table.DefaultDataTable.Rows.Count = 0 Then
                strQuery = "(" & ColumnsDocsPages.ParagraphID.ToString & " = -1)"
            Else
                ' Enum values are turned into column names through ToString. For example, book 5
                ' with paragraphs 10 and 11 gives "(BookID = 5) AND (ParagraphID IN (10,11))".
                strQuery = "(" & ColumnsDocsPages.BookID.ToString & " = " & m_nBookID.ToString & ") AND " & _
                "(" & ColumnsDocsPages.ParagraphID.ToString & " IN ("
                For i As Integer = 0 To m_table.DefaultDataTable.Rows.Count - 1
                    strQuery &= m_table.DefaultDataTable.Rows(i).Item(m_strColParagraphID).ToString & ","
                Next
                ' Drops the comma left after the last ID before the IN list is closed.
                strQuery = strQuery.Remove(strQuery.Length - 1) & "))"

                ' The result is (Q) AND ((S) OR (Q)). By Boolean absorption this selects the same
                ' records as Q alone, and the search expression S is added to the query text
                ' passed to Execute.
                If m_search IsNot Nothing AndAlso m_search.Query.Length > 0 Then
                    ' Search inside results:
                    strQuery = "(" & strQuery & ") AND ((" & m_search.Query & ") OR (" & strQuery & "))"
                End If
            End If

            m_engrs.Execute(strQuery)
        End Sub
#End Region

#Region "Enums"

        ''' <summary>
        ''' Paragraph loads the rows of one paragraph. Page loads every row whose page range covers
        ''' one part/page.
        ''' </summary>
        Enum Modes
            Paragraph
            Page
        End Enum

#End Region

    End Class
End Namespace
