' Stand-in for the Jet 4.0 OLE DB provider and the System.Data.OleDb classes that DAL uses (Mono's
' throw "not implemented"). Compiled into the program, so these types win over System.Data's; every
' call is handed on to SQLite through Mono.Data.Sqlite. The Data Source of the connection string is
' the SQLite file; the Jet password is not used. Jet's "SELECT Top n" becomes SQLite's LIMIT n.
Imports Mono.Data.Sqlite
Imports System.Data.Common
Imports System.Text.RegularExpressions

Namespace System.Data.OleDb

  Public Class OleDbConnection
    Private m_strConnectionString As String = ""
    Friend ReadOnly Sqlite As New SqliteConnection()

    Public Sub New()
    End Sub

    Public Sub New(ByVal strConnectionString As String)
      ConnectionString = strConnectionString
    End Sub

    ''' <summary>
    ''' Keeps the Jet string as given and points SQLite at its Data Source, with backslashes
    ''' read as folder separators.
    ''' </summary>
    Public Property ConnectionString() As String
      Get
        Return m_strConnectionString
      End Get
      Set(ByVal value As String)
        m_strConnectionString = value
        Dim m As Match = Regex.Match(value, "Data Source\s*=\s*([^;]*)", RegexOptions.IgnoreCase)
        Dim strFile As String = m.Groups(1).Value.Trim()
        If IO.Path.DirectorySeparatorChar = "/"c Then strFile = strFile.Replace("\", "/")
        Sqlite.ConnectionString = "Data Source=" & strFile & ";FailIfMissing=True;"
      End Set
    End Property

    Public Sub Open()
      Sqlite.Open()
    End Sub

    Public Sub Close()
      Sqlite.Close()
    End Sub

    Public Function CreateCommand() As OleDbCommand
      Return New OleDbCommand("", Me)
    End Function
  End Class

  Public Class OleDbCommand
    Friend ReadOnly Sqlite As SqliteCommand
    Private ReadOnly m_params As New OleDbParameterCollection(Me)

    Friend Sub New(ByVal cmd As SqliteCommand)
      Sqlite = cmd
    End Sub

    Public Sub New(ByVal strCommandText As String, ByVal con As OleDbConnection)
      Sqlite = New SqliteCommand()
      Sqlite.Connection = con.Sqlite
      CommandText = strCommandText
    End Sub

    ''' <summary>Jet's "SELECT Top n …" is written as "SELECT … LIMIT n".</summary>
    Public Property CommandText() As String
      Get
        ' Unlike OleDbCommand, which gives back the text exactly as it was set, this getter
        ' returns the rewritten text: "SELECT Top 5 a FROM t;" set here reads back as "SELECT a
        ' FROM t LIMIT 5".
        Return Sqlite.CommandText
      End Get
      Set(ByVal value As String)
        Dim m As Match = Regex.Match(value, "^\s*SELECT\s+TOP\s+(\d+)\s+", RegexOptions.IgnoreCase)
        If m.Success Then value = "SELECT " & value.Substring(m.Length).TrimEnd(" "c, ";"c) & " LIMIT " & m.Groups(1).Value
        Sqlite.CommandText = value
      End Set
    End Property

    Public Property CommandTimeout() As Integer
      Get
        Return Sqlite.CommandTimeout
      End Get
      Set(ByVal value As Integer)
        Sqlite.CommandTimeout = value
      End Set
    End Property

    Public ReadOnly Property Parameters() As OleDbParameterCollection
      Get
        Return m_params
      End Get
    End Property

    Public Function ExecuteNonQuery() As Integer
      Return Sqlite.ExecuteNonQuery()
    End Function

    Public Function ExecuteScalar() As Object
      Return Sqlite.ExecuteScalar()
    End Function

    Public Function ExecuteReader() As OleDbDataReader
      Return New OleDbDataReader(Sqlite.ExecuteReader())
    End Function
  End Class

  ''' <summary>Positional "?" parameters, as OLE DB takes them.</summary>
  Public Class OleDbParameterCollection
    Private ReadOnly m_cmd As OleDbCommand

    Friend Sub New(ByVal cmd As OleDbCommand)
      m_cmd = cmd
    End Sub

    ''' <summary>
    ''' Unlike OleDbParameterCollection, strName is never stored and a SqliteParameter comes back
    ''' instead of an OleDbParameter, so each value binds to the next "?" in the order it was added,
    ''' which is how OLE DB binds parameters in command text anyway.
    ''' </summary>
    Public Function AddWithValue(ByVal strName As String, ByVal value As Object) As SqliteParameter
      Dim p As New SqliteParameter()
      p.Value = value
      m_cmd.Sqlite.Parameters.Add(p)
      Return p
    End Function
  End Class

  Public Class OleDbDataReader
    Private ReadOnly m_reader As SqliteDataReader

    Friend Sub New(ByVal reader As SqliteDataReader)
      m_reader = reader
    End Sub

    Public Function Read() As Boolean
      Return m_reader.Read()
    End Function

    Public ReadOnly Property VisibleFieldCount() As Integer
      Get
        Return m_reader.VisibleFieldCount
      End Get
    End Property

    Default Public ReadOnly Property Item(ByVal nIndex As Integer) As Object
      Get
        Return m_reader(nIndex)
      End Get
    End Property

    Public Sub Close()
      m_reader.Close()
    End Sub
  End Class

  Public Class OleDbRowUpdatedEventArgs
    Inherits EventArgs
    Private ReadOnly m_e As RowUpdatedEventArgs

    Friend Sub New(ByVal e As RowUpdatedEventArgs)
      m_e = e
    End Sub

    Public ReadOnly Property RecordsAffected() As Integer
      Get
        Return m_e.RecordsAffected
      End Get
    End Property

    Public ReadOnly Property Row() As DataRow
      Get
        Return m_e.Row
      End Get
    End Property

    Public Property Status() As UpdateStatus
      Get
        Return m_e.Status
      End Get
      Set(ByVal value As UpdateStatus)
        m_e.Status = value
      End Set
    End Property
  End Class

  Public Delegate Sub OleDbRowUpdatedEventHandler(ByVal sender As Object, ByVal e As OleDbRowUpdatedEventArgs)

  Public Class OleDbDataAdapter
    Friend ReadOnly Sqlite As New SqliteDataAdapter()
    Private m_select, m_insert, m_update, m_delete As OleDbCommand
    Public Event RowUpdated As OleDbRowUpdatedEventHandler

    Public Sub New(ByVal strCommandText As String, ByVal con As OleDbConnection)
      SelectCommand = New OleDbCommand(strCommandText, con)
      AddHandler Sqlite.RowUpdated, Sub(sender, e) RaiseEvent RowUpdated(Me, New OleDbRowUpdatedEventArgs(e))
    End Sub

    Public Property SelectCommand() As OleDbCommand
      Get
        Return m_select
      End Get
      Set(ByVal value As OleDbCommand)
        m_select = value
        Sqlite.SelectCommand = If(value Is Nothing, Nothing, value.Sqlite)
      End Set
    End Property

    Public Property InsertCommand() As OleDbCommand
      Get
        Return m_insert
      End Get
      Set(ByVal value As OleDbCommand)
        m_insert = value
        Sqlite.InsertCommand = If(value Is Nothing, Nothing, value.Sqlite)
      End Set
    End Property

    Public Property UpdateCommand() As OleDbCommand
      Get
        Return m_update
      End Get
      Set(ByVal value As OleDbCommand)
        m_update = value
        Sqlite.UpdateCommand = If(value Is Nothing, Nothing, value.Sqlite)
      End Set
    End Property

    Public Property DeleteCommand() As OleDbCommand
      Get
        Return m_delete
      End Get
      Set(ByVal value As OleDbCommand)
        m_delete = value
        Sqlite.DeleteCommand = If(value Is Nothing, Nothing, value.Sqlite)
      End Set
    End Property

    Public Function Fill(ByVal dt As DataTable) As Integer
      Return Sqlite.Fill(dt)
    End Function

    Public Function FillSchema(ByVal dt As DataTable, ByVal schemaType As SchemaType) As DataTable
      Return Sqlite.FillSchema(dt, schemaType)
    End Function

    Public Function Update(ByVal dt As DataTable) As Integer
      Return Sqlite.Update(dt)
    End Function
  End Class

  Public Class OleDbCommandBuilder
    Private ReadOnly m_cb As SqliteCommandBuilder

    Public Sub New(ByVal da As OleDbDataAdapter)
      m_cb = New SqliteCommandBuilder(da.Sqlite)
    End Sub

    Public Function GetUpdateCommand() As OleDbCommand
      Return New OleDbCommand(m_cb.GetUpdateCommand())
    End Function

    Public Function GetDeleteCommand() As OleDbCommand
      Return New OleDbCommand(m_cb.GetDeleteCommand())
    End Function

    Public Function GetInsertCommand() As OleDbCommand
      Return New OleDbCommand(m_cb.GetInsertCommand())
    End Function
  End Class

End Namespace
