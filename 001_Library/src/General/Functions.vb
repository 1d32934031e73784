Imports System.IO
Imports System.Xml
Imports System.Xml.Xsl

Namespace General
''' <summary>
''' Shared helpers of the program's windows: the keyboard layout, and the text shown in a
''' WebBrowser, reached through its managed Document (HtmlDocument and HtmlElement); also the
''' typed text of the lists' filters.
''' </summary>
Public NotInheritable Class Functions

    Private Sub New()
    End Sub

    ''' <summary>
    ''' Switches input to the first installed Arabic input language. Without one, nothing changes.
    ''' </summary>
    Public Shared Sub ChangeKeyboardLayoutToArabic()
        For Each lang As InputLanguage In InputLanguage.InstalledInputLanguages
            If lang.Culture.TwoLetterISOLanguageName = "ar" Then
                InputLanguage.CurrentInputLanguage = lang
                Return
            End If
        Next
    End Sub

    ''' <summary>
    ''' Scrolls the element with the given id into view, e.g. the first search match ("Highlight");
    ''' an empty id, or an id not in the page, scrolls to the top of the body.
    ''' </summary>
    Public Shared Sub WebBrowserScroll(ByVal wb As WebBrowser, ByVal strID As String)
        If wb.Document Is Nothing OrElse wb.Document.Body Is Nothing Then Return

        Dim element As HtmlElement = Nothing
        If strID.Length <> 0 Then element = wb.Document.GetElementById(strID)

        If element Is Nothing Then
            wb.Document.Body.ScrollTop = 0
        Else
            element.ScrollIntoView(True)
        End If
    End Sub

    ''' <summary>
    ''' Sets the font family of the body, e.g. "Traditional Arabic".
    ''' </summary>
    Public Shared Sub WebBrowserSetFontFamily(ByVal wb As WebBrowser, ByVal strFontFamily As String)
        SetBodyStyle(wb, "font-family", "'" & strFontFamily & "'")
    End Sub

    ''' <summary>
    ''' Sets the font size of the body in points, e.g. "14".
    ''' </summary>
    Public Shared Sub WebBrowserSetFontSize(ByVal wb As WebBrowser, ByVal strSize As String)
        SetBodyStyle(wb, "font-size", strSize & "pt")
    End Sub

    ''' <summary>
    ''' The managed document offers no selection, so the text of the whole body is returned;
    ''' never Nothing.
    ''' </summary>
    Public Shared Function WebBrowserGetSelectedText(ByVal wb As WebBrowser) As String
        If wb.Document Is Nothing OrElse wb.Document.Body Is Nothing Then Return ""
        Dim strText As String = wb.Document.Body.InnerText
        If strText Is Nothing Then Return ""
        Return strText
    End Function

    ''' <summary>
    ''' Transforms an XML text (a whole document, or a record's markup such as one or more Para
    ''' elements or bare text) with the stylesheet and returns the HTML.
    ''' </summary>
    Public Shared Function ConvertXMLtoHTML(ByVal strXML As String, ByVal xslt As XslCompiledTransform, ByVal args As XsltArgumentList) As String
        Dim settings As New XmlReaderSettings()
        ' Auto accepts both a document with its declaration and a fragment with several roots.
        settings.ConformanceLevel = ConformanceLevel.Auto

        Dim writer As New StringWriter()
        Using reader As XmlReader = XmlReader.Create(New StringReader(strXML), settings)
            xslt.Transform(reader, args, writer)
        End Using
        Return writer.ToString()
    End Function

    ''' <summary>
    ''' Mono's combo column shows a cell's value itself; this gives the text of the column's
    ''' DisplayMember for it from the column's DataTable, e.g. the book's name for its ID.
    ''' </summary>
    Public Shared Sub ComboColumnCellFormatting(ByVal column As DataGridViewComboBoxColumn, ByVal e As DataGridViewCellFormattingEventArgs)
        If e.ColumnIndex <> column.Index OrElse e.Value Is Nothing OrElse IsDBNull(e.Value) Then Return
        Dim rows() As DataRow = CType(column.DataSource, DataTable).Select(column.ValueMember & " = " & CInt(e.Value))
        If rows.Length = 0 Then Return
        e.Value = rows(0)(column.DisplayMember).ToString()
        e.FormattingApplied = True
    End Sub

    ''' <summary>
    ''' Mono's DataGridView maps its columns' DataPropertyName to the data only when its DataSource
    ''' is set, not when its BindingSource gets a table later, so each grid in the container whose
    ''' first column is not bound yet is bound again. The current row stays.
    ''' </summary>
    Public Shared Sub DataGridViewsBindColumns(ByVal container As Control)
        For Each ctl As Control In container.Controls
            Dim dgv As DataGridView = TryCast(ctl, DataGridView)
            If dgv IsNot Nothing AndAlso dgv.DataSource IsNot Nothing AndAlso dgv.ColumnCount <> 0 AndAlso Not dgv.Columns(0).IsDataBound Then
                Dim oSource As Object = dgv.DataSource
                dgv.DataSource = Nothing
                dgv.DataSource = oSource
            End If
            DataGridViewsBindColumns(ctl)
        Next
    End Sub

    ''' <summary>
    ''' Replaces one property in the body's style attribute, keeping the others, e.g.
    ''' "font-family:'A'; font-size:14pt" with font-size 16pt gives "font-family:'A'; font-size:16pt".
    ''' </summary>
    Private Shared Sub SetBodyStyle(ByVal wb As WebBrowser, ByVal strName As String, ByVal strValue As String)
        If wb.Document Is Nothing OrElse wb.Document.Body Is Nothing Then Return

        Dim body As HtmlElement = wb.Document.Body
        Dim parts As New List(Of String)
        If body.Style IsNot Nothing Then
            For Each strPart As String In body.Style.Split(";"c)
                Dim nColon As Integer = strPart.IndexOf(":"c)
                If strPart.Trim().Length = 0 Then Continue For
                If nColon <> -1 AndAlso String.Equals(strPart.Substring(0, nColon).Trim(), strName, StringComparison.OrdinalIgnoreCase) Then Continue For
                parts.Add(strPart.Trim())
            Next
        End If
        parts.Add(strName & ":" & strValue)

        body.Style = String.Join("; ", parts.ToArray())
    End Sub

    ''' <summary>
    ''' Typed text as it goes inside the quoted pattern of a filter's LIKE: wildcards and brackets
    ''' are put in brackets, so they match as typed, and quotes are doubled, e.g. "a*b's" gives
    ''' "a[*]b''s".
    ''' </summary>
    Public Shared Function LikePatternText(ByVal strText As String) As String
        Return System.Text.RegularExpressions.Regex.Replace(strText, "[\[\]*%]", "[$0]").Replace("'", "''")
    End Function

End Class
End Namespace
