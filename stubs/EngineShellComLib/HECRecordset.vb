' Stand-in for the outside full-text engine (EngineShellComLib): a recordset over an engine table.
' Execute keeps the records that the query (EngineQuery.vb) accepts, in stored order.
Imports System.Data
Imports System.Xml
Imports System.Text.RegularExpressions

Namespace EngineShellComLib
    Public Class HECRecordset
        Protected m_engtable As HECTable
        Protected m_rows As New List(Of DataRow)
        Private m_terms As New List(Of EngineTerm)
        Protected m_nPosition As Integer

        Public Sub Attach(ByVal engtable As HECTable)
            m_engtable = engtable
            m_rows.Clear()
            m_terms.Clear()
        End Sub

        Public Sub Execute(ByVal strQuery As String)
            Dim parser As New EngineQuery(strQuery)
            Dim condition As Func(Of DataRow, Boolean) = parser.Parse()
            m_terms = parser.Terms
            m_rows.Clear()
            For Each row As DataRow In m_engtable.m_table.Rows
                If condition(row) Then m_rows.Add(row)
            Next
            m_nPosition = 0
        End Sub

        Public Sub MoveFirst()
            m_nPosition = 0
        End Sub

        Public Sub MoveTo(ByVal nIndex As Integer)
            m_nPosition = nIndex
        End Sub

        Public Function GetRecordCount() As Integer
            Return m_rows.Count
        End Function

        Public Function GetFieldCount() As Integer
            Return m_engtable.m_table.Columns.Count
        End Function

        Public Function GetFieldValue(ByVal nIndex As Integer) As Object
            If m_nPosition < 0 OrElse m_nPosition >= m_rows.Count OrElse nIndex < 0 OrElse nIndex >= GetFieldCount() Then Return Nothing
            Return EngineText.FieldText(m_rows(m_nPosition), m_engtable.m_table.Columns(nIndex).ColumnName)
        End Function

        ' Nothing when there is no current record or no such field.
        Public Function GetFieldValue2(ByVal strName As String) As Object
            If m_nPosition < 0 OrElse m_nPosition >= m_rows.Count Then Return Nothing
            Return EngineText.FieldText(m_rows(m_nPosition), strName)
        End Function

        ' nFlag 1: the markup kept, each word that a word term of the last query matched wrapped in
        ' strOpenTag/strCloseTag inside its text node. nFlag 0 or nWords > 0: the text without
        ' markup, cut after its first nWords words when nWords > 0.
        Public Function GetFieldValue4(ByVal strField As String, ByVal strOpenTag As String, ByVal strCloseTag As String, ByVal nWords As Integer, ByVal nFlag As Integer) As String
            Dim strValue As String = CStr(GetFieldValue2(strField))
            If strValue Is Nothing Then Return ""
            Dim doc As XmlDocument = EngineText.LoadXml(strValue)
            Dim nodes As List(Of XmlNode) = EngineText.TextNodes(doc.DocumentElement)
            If nFlag = 0 OrElse nWords > 0 Then
                Dim straTexts As New List(Of String)
                For Each node As XmlNode In nodes
                    straTexts.Add(node.Value)
                Next
                Dim strPlain As String = Regex.Replace(String.Join("", straTexts.ToArray()), "\s+", " ").Trim()
                Dim matches As MatchCollection = EngineText.WordRegex.Matches(strPlain)
                If nWords > 0 AndAlso matches.Count > nWords Then strPlain = strPlain.Substring(0, matches(nWords - 1).Index + matches(nWords - 1).Length)
                Return strPlain
            End If
            If (strOpenTag & strCloseTag).Length <> 0 Then
                For Each node As XmlNode In nodes
                    Dim bIsHit As Boolean = False
                    Dim strXml As String = Regex.Replace(Security.SecurityElement.Escape(node.Value), "&\w+;|[\p{L}\p{Nd}\p{Mn}]+", _
                        Function(m As Match)
                            If m.Value.StartsWith("&") OrElse Not IsHit(node, strField, m.Value) Then Return m.Value
                            bIsHit = True
                            Return strOpenTag & m.Value & strCloseTag
                        End Function)
                    If bIsHit Then
                        ' Matched words next to each other share one wrapper, so the space between them
                        ' is not left as a text node of white space alone.
                        strXml = Regex.Replace(strXml, Regex.Escape(strCloseTag) & "(\s+)" & Regex.Escape(strOpenTag), "$1")
                        Dim fragment As XmlDocumentFragment = doc.CreateDocumentFragment()
                        fragment.InnerXml = strXml
                        node.ParentNode.ReplaceChild(fragment, node)
                    End If
                Next
            End If
            Return doc.DocumentElement.InnerXml
        End Function

        Private Function IsHit(ByVal node As XmlNode, ByVal strField As String, ByVal strWord As String) As Boolean
            For Each term As EngineTerm In m_terms
                If String.Compare(term.Field, strField, True) <> 0 OrElse term.Kind = "A" Then Continue For
                If term.Kind = "T" AndAlso Not EngineText.HasAncestor(node, term.Tag) Then Continue For
                If term.HasWord(strWord) Then Return True
            Next
            Return False
        End Function
    End Class
End Namespace
