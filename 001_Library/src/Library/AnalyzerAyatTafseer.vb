Imports EngineShellComLib

Namespace Library
    ''' <summary>
    ''' Its rows have Ghareeb's columns and are loaded, stepped and highlighted the same way, so
    ''' AnalyzerGhareeb does all of its work.
    ''' </summary>
    Friend Class AnalyzerAyatTafseer
        Inherits AnalyzerGhareeb

        Public Sub New(ByVal db As DAL.IDatabase, _
                       ByVal strName As String, _
                       ByVal type As AnalyzersTypes, _
                       ByVal strXPathCondition As String, _
                       ByVal strAttribute As String, _
                       ByVal strTable As String, _
                       ByVal strColumns As String, _
                       ByVal strCondition As String, _
                       ByVal strOrder As String, _
                       ByVal engtable As HECTable)
            MyBase.New(db, strName, type, strXPathCondition, strAttribute, strTable, strColumns, strCondition, strOrder, engtable)
        End Sub
    End Class
End Namespace
