' Stand-in for the outside full-text engine (EngineShellComLib): its query language, evaluated
' plainly over a record's fields. Field comparisons (= <> > < >= <=, IN (...)), AND, OR and
' parentheses; word queries Field=words | "words" | 'words', bare (exact) or wrapped in
' root/stem/semiexact/affix(...); Field=Attributes(value); Field=WithinTags(tag,"words");
' Field=(words). Word levels: exact as typed; semiexact with the diacritics ignored; stem, root
' and affix (no morphology here) with the diacritics ignored and the query word found inside a
' text word.
Imports System.Data
Imports System.Globalization
Imports System.Xml
Imports System.Text.RegularExpressions

Namespace EngineShellComLib
    Friend Class EngineQuery
        Private m_s As String
        Private m_p As Integer
        Public Terms As New List(Of EngineTerm)

        Public Sub New(ByVal strQuery As String)
            m_s = strQuery
        End Sub

        Public Function Parse() As Func(Of DataRow, Boolean)
            Dim condition As Func(Of DataRow, Boolean) = ParseOr()
            SkipSpaces()
            If m_p < m_s.Length Then Throw Fail()
            Return condition
        End Function

        Private Function ParseOr() As Func(Of DataRow, Boolean)
            Dim condition As Func(Of DataRow, Boolean) = ParseAnd()
            While IsKeyword("OR")
                Dim left As Func(Of DataRow, Boolean) = condition
                Dim right As Func(Of DataRow, Boolean) = ParseAnd()
                condition = Function(r As DataRow) left(r) OrElse right(r)
            End While
            Return condition
        End Function

        Private Function ParseAnd() As Func(Of DataRow, Boolean)
            Dim condition As Func(Of DataRow, Boolean) = ParsePrimary()
            While IsKeyword("AND")
                Dim left As Func(Of DataRow, Boolean) = condition
                Dim right As Func(Of DataRow, Boolean) = ParsePrimary()
                condition = Function(r As DataRow) left(r) AndAlso right(r)
            End While
            Return condition
        End Function

        Private Function ParsePrimary() As Func(Of DataRow, Boolean)
            SkipSpaces()
            If Peek() = "("c Then
                m_p += 1
                Dim condition As Func(Of DataRow, Boolean) = ParseOr()
                SkipSpaces()
                If Peek() <> ")"c Then Throw Fail()
                m_p += 1
                Return condition
            End If
            Dim strField As String = ReadName()
            If strField.Length = 0 Then Throw Fail()
            If IsKeyword("IN") Then
                SkipSpaces()
                Dim straValues() As String = ReadParen().Split(","c)
                For i As Integer = 0 To straValues.Length - 1
                    straValues(i) = straValues(i).Trim().Trim("'"c, """"c)
                Next
                Return Function(r As DataRow) Array.Exists(straValues, Function(v As String) IsTrue(EngineText.FieldText(r, strField), "=", v))
            End If
            SkipSpaces()
            Dim strOp As String = ""
            For Each strCandidate As String In New String() {"<>", ">=", "<=", "=", ">", "<"}
                If String.CompareOrdinal(m_s, m_p, strCandidate, 0, strCandidate.Length) = 0 Then strOp = strCandidate : Exit For
            Next
            If strOp.Length = 0 Then Throw Fail()
            m_p += strOp.Length
            SkipSpaces()
            If strOp = "=" Then Return ParseWords(strField)
            Dim strValue As String = ReadRaw().Trim("'"c, """"c)
            Return Function(r As DataRow) IsTrue(EngineText.FieldText(r, strField), strOp, strValue)
        End Function

        ' What follows "Field =": a word query of some form, or a plain value to compare with.
        Private Function ParseWords(ByVal strField As String) As Func(Of DataRow, Boolean)
            Dim term As New EngineTerm With {.Field = strField, .Kind = "W", .Level = "exact"}
            Dim nStart As Integer = m_p
            Dim strName As String = ReadName().ToLowerInvariant()
            SkipSpaces()
            If Peek() = "("c AndAlso Array.IndexOf(New String() {"root", "stem", "semiexact", "affix", "attributes", "withintags"}, strName) >= 0 Then
                Dim strInner As String = ReadParen()
                Select Case strName
                    Case "attributes"
                        term.Kind = "A"
                        term.Value = strInner.Trim()
                    Case "withintags"
                        Dim nComma As Integer = strInner.IndexOf(","c)
                        If nComma < 0 Then Throw Fail()
                        term.Kind = "T"
                        term.Tag = strInner.Substring(0, nComma).Trim()
                        term.Level = "semiexact"
                        term.SetWords(strInner.Substring(nComma + 1).Trim().Trim(""""c))
                    Case Else
                        term.Level = strName
                        term.SetWords(strInner)
                End Select
            Else
                m_p = nStart
                If Peek() = "("c Then
                    term.Level = "semiexact"
                    term.SetWords(ReadParen().Trim().Trim(""""c, "'"c))
                ElseIf Peek() = """"c OrElse Peek() = "'"c Then
                    Dim nEnd As Integer = m_s.IndexOf(Peek(), m_p + 1)
                    If nEnd < 0 Then nEnd = m_s.Length - 1
                    term.SetWords(m_s.Substring(m_p, nEnd + 1 - m_p))
                    m_p = nEnd + 1
                Else
                    Dim strRaw As String = ReadRaw()
                    term.SetWords(strRaw)
                    If EngineText.IsNumber(strRaw) Then
                        ' A number compares with the value, or is a word of a non-numeric field.
                        Return Function(r As DataRow) IsTrue(EngineText.FieldText(r, strField), "=", strRaw) OrElse _
                            (Not EngineText.IsNumber(EngineText.FieldText(r, strField)) AndAlso term.IsMatch(r))
                    End If
                End If
            End If
            Terms.Add(term)
            Return AddressOf term.IsMatch
        End Function

        Private Shared Function IsTrue(ByVal strLeft As String, ByVal strOp As String, ByVal strRight As String) As Boolean
            If strLeft Is Nothing Then Return False
            Dim nCompare As Integer
            Dim dLeft, dRight As Double
            If Double.TryParse(strLeft, NumberStyles.Float, CultureInfo.InvariantCulture, dLeft) AndAlso _
               Double.TryParse(strRight, NumberStyles.Float, CultureInfo.InvariantCulture, dRight) Then
                nCompare = dLeft.CompareTo(dRight)
            Else
                nCompare = String.CompareOrdinal(strLeft, strRight)
            End If
            Select Case strOp
                Case "=" : Return nCompare = 0
                Case "<>" : Return nCompare <> 0
                Case ">" : Return nCompare > 0
                Case "<" : Return nCompare < 0
                Case ">=" : Return nCompare >= 0
                Case Else : Return nCompare <= 0
            End Select
        End Function

        Private Function Peek() As Char
            If m_p < m_s.Length Then Return m_s(m_p)
            Return ChrW(0)
        End Function

        Private Sub SkipSpaces()
            While m_p < m_s.Length AndAlso Char.IsWhiteSpace(m_s(m_p))
                m_p += 1
            End While
        End Sub

        Private Shared Function IsNameChar(ByVal c As Char) As Boolean
            Return Char.IsLetterOrDigit(c) OrElse c = "_"c
        End Function

        Private Function ReadName() As String
            Dim nStart As Integer = m_p
            While m_p < m_s.Length AndAlso IsNameChar(m_s(m_p))
                m_p += 1
            End While
            Return m_s.Substring(nStart, m_p - nStart)
        End Function

        ' The keyword (as the code writes it, upper case) as a whole word at the current place.
        Private Function IsWordAt(ByVal strWord As String) As Boolean
            Return String.CompareOrdinal(m_s, m_p, strWord, 0, strWord.Length) = 0 AndAlso _
                (m_p = 0 OrElse Not IsNameChar(m_s(m_p - 1))) AndAlso _
                (m_p + strWord.Length >= m_s.Length OrElse Not IsNameChar(m_s(m_p + strWord.Length)))
        End Function

        Private Function IsKeyword(ByVal strWord As String) As Boolean
            SkipSpaces()
            If Not IsWordAt(strWord) Then Return False
            m_p += strWord.Length
            Return True
        End Function

        ' The text between "(" at the current place and its matching ")", which is passed.
        Private Function ReadParen() As String
            If Peek() <> "("c Then Throw Fail()
            Dim nStart As Integer = m_p + 1
            Dim nDepth As Integer = 0
            Dim bIsQuoted As Boolean = False
            While m_p < m_s.Length
                Dim c As Char = m_s(m_p)
                m_p += 1
                If c = """"c Then
                    bIsQuoted = Not bIsQuoted
                ElseIf Not bIsQuoted AndAlso c = "("c Then
                    nDepth += 1
                ElseIf Not bIsQuoted AndAlso c = ")"c Then
                    nDepth -= 1
                    If nDepth = 0 Then Return m_s.Substring(nStart, m_p - 1 - nStart)
                End If
            End While
            Throw Fail()
        End Function

        ' Bare words or a value: up to a ")" or a following AND/OR.
        Private Function ReadRaw() As String
            Dim nStart As Integer = m_p
            While m_p < m_s.Length AndAlso m_s(m_p) <> ")"c
                If m_p > nStart AndAlso Char.IsWhiteSpace(m_s(m_p - 1)) AndAlso (IsWordAt("AND") OrElse IsWordAt("OR")) Then Exit While
                m_p += 1
            End While
            Return m_s.Substring(nStart, m_p - nStart).Trim()
        End Function

        Private Function Fail() As Exception
            Return New ArgumentException("Engine query not understood at " & m_p.ToString() & ": " & m_s)
        End Function
    End Class

    ' One condition on a field's words or markup. Kind: W words, A attribute value, T words within
    ' elements named Tag. Order: D all anywhere, O consecutive, S in order with gaps.
    Friend Class EngineTerm
        Public Field As String
        Public Kind As String
        Public Level As String
        Public Order As String = "D"
        Public Value As String
        Public Tag As String
        Public Words As New List(Of String)

        Public Sub SetWords(ByVal strText As String)
            strText = strText.Trim()
            If strText.StartsWith("""") Then Order = "O"
            If strText.StartsWith("'") Then Order = "S"
            Words = EngineText.Tokens(strText)
        End Sub

        Public Function IsMatch(ByVal row As DataRow) As Boolean
            Dim strText As String = EngineText.FieldText(row, Field)
            If strText Is Nothing Then Return False
            Dim doc As XmlDocument = EngineText.LoadXml(strText)
            Select Case Kind
                Case "A"
                    For Each attribute As XmlNode In doc.SelectNodes("//@*")
                        If attribute.Value.Trim() = Value Then Return True
                    Next
                Case "T"
                    For Each element As XmlNode In doc.GetElementsByTagName(Tag)
                        If IsMatch(EngineText.TextWords(element)) Then Return True
                    Next
                Case Else
                    Return IsMatch(EngineText.TextWords(doc.DocumentElement))
            End Select
            Return False
        End Function

        Private Function IsMatch(ByVal straText As List(Of String)) As Boolean
            If Words.Count = 0 Then Return False
            Select Case Order
                Case "O"
                    For i As Integer = 0 To straText.Count - Words.Count
                        Dim j As Integer = 0
                        While j < Words.Count AndAlso IsSame(Words(j), straText(i + j))
                            j += 1
                        End While
                        If j = Words.Count Then Return True
                    Next
                    Return False
                Case "S"
                    Dim n As Integer = 0
                    For Each strWord As String In straText
                        If n < Words.Count AndAlso IsSame(Words(n), strWord) Then n += 1
                    Next
                    Return n = Words.Count
                Case Else
                    For Each strQueryWord As String In Words
                        If Not straText.Exists(Function(w As String) IsSame(strQueryWord, w)) Then Return False
                    Next
                    Return True
            End Select
        End Function

        Public Function HasWord(ByVal strTextWord As String) As Boolean
            Return Words.Exists(Function(q As String) IsSame(q, strTextWord))
        End Function

        Private Function IsSame(ByVal strQueryWord As String, ByVal strTextWord As String) As Boolean
            Select Case Level
                Case "exact" : Return strQueryWord = strTextWord
                Case "semiexact" : Return EngineText.RemoveDiacritics(strQueryWord) = EngineText.RemoveDiacritics(strTextWord)
                Case Else : Return EngineText.RemoveDiacritics(strTextWord).Contains(EngineText.RemoveDiacritics(strQueryWord))
            End Select
        End Function
    End Class

    Friend Module EngineText
        ' A word: letters and digits with the marks on them (the diacritics among them).
        Public ReadOnly WordRegex As New Regex("[\p{L}\p{Nd}\p{Mn}]+")

        Public Function FieldText(ByVal row As DataRow, ByVal strField As String) As String
            If Not row.Table.Columns.Contains(strField) Then Return Nothing
            Return row(strField).ToString()
        End Function

        Public Function IsNumber(ByVal strText As String) As Boolean
            Dim d As Double
            Return Double.TryParse(strText, NumberStyles.Float, CultureInfo.InvariantCulture, d)
        End Function

        Public Function RemoveDiacritics(ByVal strText As String) As String
            Return Regex.Replace(strText, "[\u064B-\u0652]", "")
        End Function

        Public Function Tokens(ByVal strText As String) As List(Of String)
            Dim straWords As New List(Of String)
            For Each m As Match In WordRegex.Matches(strText)
                straWords.Add(m.Value)
            Next
            Return straWords
        End Function

        ' The field's XML fragment under one root; text that is not XML becomes its only text node.
        Public Function LoadXml(ByVal strText As String) As XmlDocument
            Dim doc As New XmlDocument With {.PreserveWhitespace = True}
            Try
                doc.LoadXml("<EngineRoot>" & strText & "</EngineRoot>")
            Catch ex As XmlException
                doc.LoadXml("<EngineRoot/>")
                doc.DocumentElement.InnerText = strText
            End Try
            Return doc
        End Function

        Public Function TextNodes(ByVal node As XmlNode) As List(Of XmlNode)
            Dim nodes As New List(Of XmlNode)
            For Each textNode As XmlNode In node.SelectNodes(".//text()")
                nodes.Add(textNode)
            Next
            Return nodes
        End Function

        Public Function TextWords(ByVal node As XmlNode) As List(Of String)
            Dim straWords As New List(Of String)
            For Each textNode As XmlNode In TextNodes(node)
                straWords.AddRange(Tokens(textNode.Value))
            Next
            Return straWords
        End Function

        Public Function HasAncestor(ByVal node As XmlNode, ByVal strTag As String) As Boolean
            node = node.ParentNode
            While node IsNot Nothing
                If node.Name = strTag Then Return True
                node = node.ParentNode
            End While
            Return False
        End Function
    End Module
End Namespace
