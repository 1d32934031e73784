' Declares the database operations the library uses: a connection string, a connection test that
' reports failure text through its ByRef argument, command execution, queries returned as object
' rows, and factories that produce ITable instances.
Imports System.Data.OleDb

Namespace DAL
''' <summary>
''' Database interface
''' </summary>
Public Interface IDatabase
    Property ConnectionString() As String

    Function ConnectionTest(ByRef strError As String) As Boolean
    Function ExecuteNonQuery(ByVal strCommndText As String) As Integer
    Function ExecuteScalar(ByVal strCommndText As String) As Object

    Function IsDataFound(ByVal strCommndText As String) As Boolean
    Function GetDataFirstRecord(ByVal strCommndText As String) As Object()
    Function GetData(ByVal strCommndText As String) As Object()()

    Function CreateTable() As ITable
    Function LoadTable(ByVal strCommandText As String, ByVal bIsTableUpdatable As Boolean) As ITable

End Interface

End Namespace
