Imports System.Xml

Namespace Library
  ''' <summary>
  ''' Keeps paragraph comments in a DataTable that is read from one XML file and written back to it
  ''' after every change. A row's key is its book ID and paragraph ID joined as
  ''' "BookID,ParagraphID", e.g. "3,120". Index-based members use positions in the table's
  ''' DefaultView, the list the binding source shows and filters.
  ''' </summary>
  Friend Class Comments

    Public Enum ColumnsComments As Integer
      ID = 0
      BookID = 1
      ParagraphID = 2
      Paragraph = 3
      Comment = 4
    End Enum

    ''' <summary>
    ''' Loads at once, so the file must already exist; Create writes a new one.
    ''' </summary>
    Public Sub New(ByVal strCommentsTablePath As String)
      m_strCommentsTablePath = strCommentsTablePath
      m_dt = New DataTable
      m_bs = New BindingSource
      Load()
    End Sub

    Public Property CommentsTablePath() As String
      Get
        Return m_strCommentsTablePath
      End Get
      Set(ByVal Value As String)
        ' Changing the path rereads the table from the new file.
        m_strCommentsTablePath = Value
        Load()
      End Set
    End Property

    Public ReadOnly Property CommentsDataTable() As DataTable
      Get
        Return m_dt
      End Get
    End Property

    Public ReadOnly Property CommentsDataView() As DataView
      Get
        Return m_dt.DefaultView
      End Get
    End Property

    Public ReadOnly Property CommentsBindingSource() As BindingSource
      Get
        Return m_bs
      End Get
    End Property

    ''' <summary>
    ''' Defines the five columns with the string ID as primary key and writes the empty table with
    ''' its schema, so Load can read the column types back. On a table that already has these
    ''' columns, adding them again throws DuplicateNameException.
    ''' </summary>
    Public Sub Create()
      m_dt.TableName = "Comments"

      Dim dcID As DataColumn
      dcID = m_dt.Columns.Add("ID", Type.GetType("System.String"))
      dcID.AllowDBNull = False
      dcID.Unique = True
      m_dt.PrimaryKey = New DataColumn() {dcID}
      m_dt.Columns.Add("BookID", Type.GetType("System.Int32"))
      m_dt.Columns.Add("ParagraphID", Type.GetType("System.Int32"))
      m_dt.Columns.Add("Paragraph", Type.GetType("System.String"))
      m_dt.Columns.Add("Comment", Type.GetType("System.String"))

      Save()
    End Sub

    Public Sub Load()
      Dim settings As New XmlReaderSettings
      ' DTDs are refused and no resolver is used, so the file pulls in no external content.
      settings.DtdProcessing = DtdProcessing.Prohibit
      settings.XmlResolver = Nothing
      Using reader As XmlReader = XmlReader.Create(m_strCommentsTablePath, settings)
        ' The file's rows take the place of an earlier file's.
        m_dt.Clear()
        m_dt.ReadXml(reader)
      End Using
      ' Rebinding makes the binding source show the reloaded rows.
      m_bs.DataSource = m_dt
    End Sub

    Public Sub Save()
      ' Mono's DataTable.WriteXml gives the table a new DefaultView, which the binding source and
      ' the functions below would no longer share; a copy is written instead.
      m_dt.Copy().WriteXml(m_strCommentsTablePath, XmlWriteMode.WriteSchema)
    End Sub

    Public Sub FilterByComment(ByVal strText As String)
      If strText.Length = 0 Then
        m_bs.Filter = ""
      Else
        ' Wildcards and brackets are put in brackets, so they match as typed.
        m_bs.Filter = "(Comment LIKE '%" + General.Functions.LikePatternText(strText) + "%')"
      End If
    End Sub

    Public Sub Add(ByVal oBookID As Object, ByVal oParagraphID As Object, ByVal oParagraph As Object, ByVal oComment As Object)
      ' An existing row for the same book and paragraph only has its comment replaced; its stored
      ' paragraph text stays.
      Dim rowFind As DataRow = m_dt.Rows.Find(oBookID.ToString() + "," + oParagraphID.ToString())
      If rowFind Is Nothing Then
        Dim row As DataRow = m_dt.NewRow()
        row("ID") = oBookID.ToString() + "," + oParagraphID.ToString()
        row("BookID") = oBookID
        row("ParagraphID") = oParagraphID
        row("Paragraph") = oParagraph
        row("Comment") = oComment
        m_dt.Rows.Add(row)
      Else
        rowFind("Comment") = oComment
      End If

      Save()
    End Sub

    ''' <summary>
    ''' nIndex is a position in DefaultView, so while a filter is set it counts only rows that pass
    ''' the filter.
    ''' </summary>
    Public Sub Update(ByVal nIndex As Integer, ByVal oComment As Object)
      m_dt.DefaultView(nIndex).BeginEdit()
      m_dt.DefaultView(nIndex)("Comment") = oComment
      m_dt.DefaultView(nIndex).EndEdit()

      Save()
    End Sub

    Public Sub Delete(ByVal nIndex As Integer)
      m_dt.DefaultView(nIndex).Delete()

      Save()
    End Sub

    Public Sub Delete(ByVal oBookID As Object, ByVal oParagraphID As Object)
      Dim rowFind As DataRow = m_dt.Rows.Find(oBookID.ToString() + "," + oParagraphID.ToString())
      ' A missing key changes nothing, but the file is still written.
      If rowFind IsNot Nothing Then rowFind.Delete()

      Save()
    End Sub

    Public Function GetBookID(ByVal nIndex As Integer) As Integer
      ' Fix drops any fraction before the value is converted to Integer.
      Return CInt(Fix(m_dt.DefaultView(nIndex)("BookID")))
    End Function

    Public Function GetParagraphID(ByVal nIndex As Integer) As Integer
      Return CInt(Fix(m_dt.DefaultView(nIndex)("ParagraphID")))
    End Function

    Public Function GetParagraph(ByVal nIndex As Integer) As String
      Return m_dt.DefaultView(nIndex)("Paragraph").ToString()
    End Function

    Public Function GetComment(ByVal nIndex As Integer) As String
      Return m_dt.DefaultView(nIndex)("Comment").ToString()
    End Function

    ''' <summary>
    ''' Returns an empty string when there is no comment for that book and paragraph.
    ''' </summary>
    Public Function GetComment(ByVal oBookID As Object, ByVal oParagraphID As Object) As String
      Dim rowFind As DataRow = m_dt.Rows.Find(oBookID.ToString() + "," + oParagraphID.ToString())
      If rowFind IsNot Nothing Then Return rowFind("Comment").ToString()

      Return ""
    End Function

    Private m_strCommentsTablePath As String
    Private m_dt As DataTable
    Private m_bs As BindingSource
  End Class
End Namespace
