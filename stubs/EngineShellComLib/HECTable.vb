' Stand-in for the outside full-text engine (EngineShellComLib): an engine table is a DataSet XML
' file, <EngineTable><Record><ID>1</ID>...<TextData>escaped XML markup</TextData></Record>...</EngineTable>,
' read with an inferred schema (every value a string), records kept in file order.
Imports System.Data

Namespace EngineShellComLib
    Public Class HECTable
        Friend m_table As DataTable = New DataTable

        Public Sub Open(ByVal strPath As String, ByVal nMode As Integer)
            ' The program builds its paths with backslashes.
            If Not IO.File.Exists(strPath) Then strPath = strPath.Replace("\", "/")
            Dim ds As New DataSet
            ds.ReadXml(strPath)
            If ds.Tables.Count <> 0 Then m_table = ds.Tables(0)
        End Sub
    End Class
End Namespace
