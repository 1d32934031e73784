Namespace DAL
''' <summary>
''' Holds one loaded table with its view and binding source. Use a new instance for a new query.
''' </summary>
Friend Class TableAccess
Implements ITable

    '' All connection info, command text ... and
    '' all properties you want, but try to ALWAYS load an entire table
    '' in a default DataTable and Dataview ... and BindingSource ... 
    '' every time you need a new Query command text, dispose and
    '' create a new instance

    Private m_con As System.Data.OleDb.OleDbConnection
    Private m_da As System.Data.OleDb.OleDbDataAdapter
    Private m_dt As System.Data.DataTable
    Private m_bs As System.Windows.Forms.BindingSource

    Sub New(ByVal con As System.Data.OleDb.OleDbConnection)
        m_con = con
        m_da = New System.Data.OleDb.OleDbDataAdapter("", m_con)
        m_dt = New System.Data.DataTable
        m_bs = New System.Windows.Forms.BindingSource
    End Sub
    Sub New(ByVal con As System.Data.OleDb.OleDbConnection, ByVal strCommandText As String, ByVal bIsTableUpdatable As Boolean)
        Me.New(con)
        Me.Load(strCommandText, bIsTableUpdatable)
    End Sub

    Public ReadOnly Property DefaultDataTable() As System.Data.DataTable Implements ITable.DefaultDataTable
        Get
            Return m_dt
        End Get
    End Property
    Public ReadOnly Property DefaultDataView() As System.Data.DataView Implements ITable.DefaultDataView
        Get
            Return m_dt.DefaultView
        End Get
    End Property
    Public ReadOnly Property DefaultBindingSource() As System.Windows.Forms.BindingSource Implements ITable.DefaultBindingSource
        Get
            Return m_bs
        End Get
    End Property
    Public Function Load(ByVal strCommandText As String, ByVal bIsTableUpdatable As Boolean) As Integer Implements ITable.Load
        Dim cb As System.Data.OleDb.OleDbCommandBuilder
        m_da.SelectCommand.CommandText = strCommandText
        ' A timeout of 0 waits with no limit.
        m_da.SelectCommand.CommandTimeout = 0
        If bIsTableUpdatable = True Then
            'only creates the comand builder to update
            'the table when is marked as updatable
            m_da.FillSchema(m_dt, System.Data.SchemaType.Mapped)
            m_da.InsertCommand = Nothing
            m_da.DeleteCommand = Nothing
            m_da.UpdateCommand = Nothing
            cb = New System.Data.OleDb.OleDbCommandBuilder(m_da)
            m_da.UpdateCommand = cb.GetUpdateCommand
            m_da.DeleteCommand = cb.GetDeleteCommand
            m_da.InsertCommand = cb.GetInsertCommand
            'to avoid errors derived from updating 
            'with concurrency conflict
            AddHandler m_da.RowUpdated, AddressOf da_RowUpdated
        End If
        ' Without clearing, Fill would add to or overwrite the rows of an earlier load.
        Clear()
        m_da.Fill(m_dt)
        m_bs.DataSource = m_dt
        Return m_dt.Rows.Count
    End Function
    Public Function Refresh(ByVal bPreserveChanges As Boolean) As Integer Implements ITable.Refresh
        Dim dt As New System.Data.DataTable
        m_da.Fill(dt)
        ' Without a primary key Merge can't match rows, so a table loaded as not updatable is
        ' read afresh instead.
        If m_dt.PrimaryKey.Length = 0 Then Clear()
        ' With bPreserveChanges True, local edits win over freshly read values.
        m_dt.Merge(dt, bPreserveChanges)
        Return m_dt.Rows.Count
    End Function
    Public Function Save() As Integer Implements ITable.Save
        ' Commits an edit still open in a bound control so Update sees it.
        m_bs.EndEdit()
        Return m_da.Update(m_dt)
    End Function
    Public Sub Clear() Implements ITable.Clear
        m_dt.Clear()
    End Sub

    '' in access, this errors was handled ...
    Private Sub da_RowUpdated(ByVal sender As Object, _
                              ByVal e As System.Data.OleDb.OleDbRowUpdatedEventArgs)

        '' this errors
        '' must to hit when user tries to update a row from a table
        '' but has been changed since the last time it was loaded
        '' so, there are to options here .. or 
        '' a) cancel those changes, and update with your values
        '' b) synchronize the access changes with the users changes

        If e.RecordsAffected = 0 Then

            '' believe me, is so much work
            '' you must to know what you are doing here
            '' generaly you programmer will get RULES, to follow
            '' in this case, some persons think that UI
            '' user interface warns must be here and not how I'm doing now
            '' but let it be this way. 

            Dim i As Integer
            Dim cmd As System.Data.OleDb.OleDbCommand
            Dim dr As System.Data.DataRow
            Dim values() As Object
            Dim rs As System.Data.OleDb.OleDbDataReader
            Dim strErr, strCmd As String

            strErr = "This row can not be updated, because it has been updated from another one" & vbCrLf & vbCrLf

            ' A row deleted here is restored first, so its values can be read and it can be found
            ' and loaded again below.
            If e.Row.RowState = DataRowState.Deleted Then e.Row.RejectChanges()

            ' Shows the user's current values for the rejected row.
            For i = 0 To e.Row.ItemArray.GetLength(0) - 1
                strErr = strErr & m_dt.Columns(i).ColumnName & ":" & e.Row.ItemArray(i).ToString & vbCrLf
            Next

            strErr = strErr & vbCrLf & vbCrLf & "It will be loaded again ... your changes will be losted ... take care of this."

            MessageBox.Show(strErr)

            ' Skipping the row stops Update from throwing a concurrency exception, so the
            ' remaining rows are still sent. The adapter still counts this row in Save's result,
            ' since it is unchanged or removed once it is loaded again below.
            e.Status = UpdateStatus.SkipCurrentRow

            '' this code here are the steps to follow, to know if the row
            '' has been updated from another one, so you must to find this rows 
            '' in access, to verivy if the acces values changed from the values
            '' stored in the m_dt row

            ReDim values(m_dt.PrimaryKey.GetLength(0) - 1)

            For i = 0 To m_dt.PrimaryKey.GetLength(0) - 1
                ' Find expects key values in PrimaryKey array order.
                values(i) = e.Row.ItemArray(m_dt.PrimaryKey(i).Ordinal)
            Next

            '' place here the errored row, which can not be updated, because
            '' it was updated from another one ... so let the technician
            '' see what can he do with this situation
            dr = m_dt.Rows.Find(values)

            '' now, we will query the access table to see if the changes
            '' are because of the other user update

            strCmd = "SELECT "

            For i = 0 To m_dt.Columns.Count - 1
                strCmd = strCmd & m_dt.Columns(i).ColumnName & ", "
            Next

            ' Drops the trailing ", " left by the loop.
            strCmd = strCmd.Remove(strCmd.Length - 2)

            strCmd = strCmd & " FROM " & m_dt.TableName & " WHERE "

            '' this now
            '' could be modified to asume that any primary key is not allowed to be updated
            '' I mean, no matter a) user udpate a row, and other users update de same row
            '' they will get an error. using concurrency option updating

            For i = 0 To m_dt.PrimaryKey.GetLength(0) - 1
                strCmd = strCmd & "(" & m_dt.PrimaryKey(i).ColumnName & " = ?) AND "
            Next

            ' Drops the trailing "AND ", e.g. "(ID = ?) AND " becomes "(ID = ?) ".
            strCmd = strCmd.Remove(strCmd.Length - 4)


            cmd = m_con.CreateCommand

            cmd.CommandText = strCmd

            ' OleDb parameters are positional, so they must be added in the same key order as the
            ' ? placeholders.
            For i = 0 To m_dt.PrimaryKey.GetLength(0) - 1
                cmd.Parameters.AddWithValue("?", e.Row.ItemArray(m_dt.PrimaryKey(i).Ordinal))
            Next

            rs = cmd.ExecuteReader

            If rs.Read() Then
                ' Reader columns follow m_dt column order because the SELECT lists them that way,
                ' so index i matches on both sides.
                For i = 0 To m_dt.Columns.Count - 1
                    If m_dt.Columns(i).ReadOnly = False Then
                        dr.Item(m_dt.Columns(i).Ordinal) = rs.Item(i)
                    End If
                Next

                ' Marks the reloaded row unchanged so the next Save does not send it again.
                dr.AcceptChanges()
            Else
                ' The row was deleted from the database meanwhile, so loading it again drops it.
                m_dt.Rows.Remove(dr)
            End If

            rs.Close()

        End If

    End Sub
End Class
End Namespace
