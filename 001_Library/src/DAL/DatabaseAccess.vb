' Wraps one OleDb connection and runs SQL text against it, opening the connection just before each
' command and closing it right after. The constructors build a Jet provider connection string from
' a data source and optional credentials, and ConnectionString can replace it later. Query results
' come back as plain object arrays rather than readers: GetDataFirstRecord gives one row and
' GetData gives all rows. Errors are caught inside each command method, shown in a message box and
' turned into a default result (-1, Nothing or an empty array), so callers get no exception.
' Tables from CreateTable and LoadTable receive this same connection object.
Imports System.Data.OleDb

Namespace DAL
Class DatabaseAccess
    Implements IDatabase


    #Region "Private Members"

    ''' <summary>
    ''' The one connection every method here uses and hands to each TableAccess it creates.
    ''' </summary>
    Private m_con As OleDbConnection

    #End Region


    #Region "Constructor"

    ''' <summary>
    ''' Leaves the connection string empty, so ConnectionString has to be set before any command;
    ''' otherwise Open fails and the method returns its default result.
    ''' </summary>
    Public Sub New()
        Me.m_con = New OleDbConnection()
    End Sub

    Public Sub New(ByVal strDataSource As String)
        Me.m_con = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & strDataSource & ";")
    End Sub

    ''' <summary>
    ''' Sends the password as the Jet provider's database password key.
    ''' </summary>
    Public Sub New(ByVal strDataSource As String, ByVal strDatabasePassword As String)
        Me.m_con = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & strDataSource & ";Jet OLEDB:Database Password=" & strDatabasePassword & ";")
    End Sub

    ''' <summary>
    ''' Sends a user id and password as separate keys, not as the database password of the
    ''' two-argument form.
    ''' </summary>
    Public Sub New(ByVal strDataSource As String, ByVal strUserID As String, ByVal strPassword As String)
        Me.m_con = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & strDataSource & "; User Id=" & strUserID & "; Password=" & strPassword & ";")
    End Sub

    #End Region


    #Region "Public Members"

    ''' <summary>
    ''' Reads and writes the connection's own string, so a change also reaches tables already built
    ''' on this connection.
    ''' </summary>
    Public Property ConnectionString() As String Implements IDatabase.ConnectionString
        Get
            Return Me.m_con.ConnectionString
        End Get
        Set(ByVal value As String)
            Me.m_con.ConnectionString = value
        End Set
    End Property

    ''' <summary>
    ''' Opens and closes once to prove the string works; strError is cleared on success or gets the
    ''' exception message, with no message box.
    ''' </summary>
    Public Function ConnectionTest(ByRef strError As String) As Boolean Implements IDatabase.ConnectionTest
        Try
            Me.m_con.Open()
            Me.m_con.Close()
            strError = ""

            Return True
        Catch exc As Exception
            strError = exc.Message
        End Try

        Return False
    End Function

    ''' <summary>
    ''' Returns the row count reported for the command, or -1 when it fails.
    ''' </summary>
    Public Function ExecuteNonQuery(ByVal strCommndText As String) As Integer Implements IDatabase.ExecuteNonQuery
        Dim nResult As Integer = -1
        Dim oCmd As New OleDbCommand(strCommndText, Me.m_con)
        ' Zero removes the time limit, so long commands wait instead of timing out.
        oCmd.CommandTimeout = 0

        Try
            Me.m_con.Open()
            nResult = oCmd.ExecuteNonQuery()
            Me.m_con.Close()
        Catch exc As Exception
            ' Closing here as well leaves the connection closed for the next call even after a
            ' failed command.
            Me.m_con.Close()
            MessageBox.Show(exc.Message)
        End Try


        Return nResult
    End Function

    ''' <summary>
    ''' Returns the first column of the first row, or Nothing when there are no rows or the command
    ''' fails.
    ''' </summary>
    Public Function ExecuteScalar(ByVal strCommndText As String) As Object Implements IDatabase.ExecuteScalar
        Dim objResult As Object = Nothing
        Dim oCmd As New OleDbCommand(strCommndText, Me.m_con)
        oCmd.CommandTimeout = 0

        Try
            Me.m_con.Open()
            objResult = oCmd.ExecuteScalar()
            Me.m_con.Close()
        Catch exc As Exception
            Me.m_con.Close()
            MessageBox.Show(exc.Message)
        End Try


        Return objResult
    End Function


    ''' <summary>
    ''' A query with no rows and a failed command both give False; a first value of DBNull still
    ''' counts as found.
    ''' </summary>
    Public Function IsDataFound(ByVal strCommndText As String) As Boolean Implements IDatabase.IsDataFound
        If Me.ExecuteScalar(strCommndText) Is Nothing Then
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Returns one value per visible column of the first row, or Nothing when there is no row or
    ''' the command fails.
    ''' </summary>
    Public Function GetDataFirstRecord(ByVal strCommndText As String) As Object() Implements IDatabase.GetDataFirstRecord
        Dim objResults As Object() = Nothing
        Dim oCmd As New OleDbCommand(strCommndText, Me.m_con)
        oCmd.CommandTimeout = 0

        Try
            Me.m_con.Open()
            Dim oReader As OleDbDataReader = oCmd.ExecuteReader()

            If oReader.Read() Then
                objResults = New Object(oReader.VisibleFieldCount - 1) {}

                For nColumnIndex As Integer = 0 To oReader.VisibleFieldCount - 1
                    objResults(nColumnIndex) = oReader(nColumnIndex)
                Next
            End If

            oReader.Close()
            Me.m_con.Close()

        Catch exc As Exception
            Me.m_con.Close()
            MessageBox.Show(exc.Message)
        End Try


        Return objResults
    End Function

    ''' <summary>
    ''' Each row becomes its own array; no rows or an early failure give an empty array, never
    ''' Nothing, and rows read before a failure are still returned.
    ''' </summary>
    Public Function GetData(ByVal strCommndText As String) As Object()() Implements IDatabase.GetData
        Dim objResults As New List(Of Object())
        Dim oCmd As New OleDbCommand(strCommndText, Me.m_con)
        oCmd.CommandTimeout = 0

        Try
            Me.m_con.Open()
            Dim oReader As OleDbDataReader = oCmd.ExecuteReader()

            While oReader.Read()
                Dim objResult As Object() = New Object(oReader.VisibleFieldCount - 1) {}

                For nColumnIndex As Integer = 0 To oReader.VisibleFieldCount - 1
                    objResult(nColumnIndex) = oReader(nColumnIndex)
                Next

                objResults.Add(objResult)
            End While

            oReader.Close()
            Me.m_con.Close()

        Catch exc As Exception
            Me.m_con.Close()
            MessageBox.Show(exc.Message)
        End Try


        Return objResults.ToArray()
    End Function

    Public Function CreateTable() As ITable Implements IDatabase.CreateTable
        Return New TableAccess(Me.m_con)
    End Function

    ''' <summary>
    ''' The command text becomes the table's source query; bIsTableUpdatable is passed on unchanged.
    ''' </summary>
    Public Function LoadTable(ByVal strCommandText As String, ByVal bIsTableUpdatable As Boolean) As ITable Implements IDatabase.LoadTable
        Return New TableAccess(Me.m_con, strCommandText, bIsTableUpdatable)
    End Function

    #End Region

End Class

End Namespace
