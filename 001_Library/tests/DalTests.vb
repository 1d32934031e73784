Imports System.IO

''' <summary>The data layer over the shipped database, as Configuration creates it.</summary>
Public Class DalTests
    ''' <summary>
    ''' Every test reaches the data layer through this one constructor call, for the shipped file
    ''' and for its copies alike, so a change to how DatabaseAccess is built is made only here.
    ''' </summary>
    Private Shared Function OpenDatabase(ByVal strPath As String) As DAL.IDatabase
        Return New DAL.DatabaseAccess(strPath, "")
    End Function

    ''' <summary>
    ''' TestEnv.Prepare runs before Application.StartupPath is read. The file opened is the
    ''' Library.db in the Data folder beside the program, which the tests here only read; tests that
    ''' write open a copy instead.
    ''' </summary>
    Private Shared Function ShippedDatabase() As DAL.IDatabase
        TestEnv.Prepare()
        Return OpenDatabase(Application.StartupPath & "\Data\Library.db")
    End Function

    <Fact>
    Public Sub ReadsScalarFirstRecordAndAllRecords()
        Dim db As DAL.IDatabase = ShippedDatabase()
        ' IsDataFound gives True for ID 2 and False for 999. GetDataFirstRecord, asserted below,
        ' gives Nothing rather than an empty array when no row matches.
        Assert.Equal("جامع الآداب", db.ExecuteScalar("SELECT BookName FROM Books WHERE ID = 1"))
        Assert.True(db.IsDataFound("SELECT ID FROM Books WHERE ID = 2"))
        Assert.False(db.IsDataFound("SELECT ID FROM Books WHERE ID = 999"))
        Dim oaFirst As Object() = db.GetDataFirstRecord("SELECT ID, BookName FROM Books ORDER BY ID")
        ' The first record comes back as one Object array in column order: the ID as the Integer
        ' 1, then the name as a String.
        Assert.Equal(New Object() {1, "جامع الآداب"}, oaFirst)
        Assert.Null(db.GetDataFirstRecord("SELECT ID FROM Books WHERE ID = 999"))
        Dim rows As Object()() = db.GetData("SELECT ID FROM Books WHERE ID IN (1,2,3) ORDER BY ID")
        ' GetData gives one Object array per row, and each ID goes through CInt before the
        ' compare, so the provider's numeric type does not matter.
        Assert.Equal(New Integer() {1, 2, 3}, rows.Select(Function(r) CInt(r(0))).ToArray())
    End Sub

    <Fact>
    Public Sub TopOneQueryGivesOneRow()
        ' The Top 1 syntax is passed through as written; with the descending order the single row
        ' is the highest ID in the shipped file, 121.
        Dim rows As Object()() = ShippedDatabase().GetData("SELECT Top 1 ID FROM Books ORDER BY ID DESC")
        Assert.Equal(1, rows.Length)
        Assert.Equal(121, CInt(rows(0)(0)))
    End Sub

    <Fact>
    Public Sub ExecutesNonQueryOnACopy()
        ' Works on TestEnv.CopyOfData, so the UPDATE leaves the shipped Library.db as the other
        ' tests expect to read it.
        Dim db As DAL.IDatabase = OpenDatabase(TestEnv.CopyOfData("Library.db"))
        ' ExecuteNonQuery returns the count of affected rows; one book has ID 1.
        Assert.Equal(1, db.ExecuteNonQuery("UPDATE Books SET BookName = 'اسم جديد' WHERE ID = 1"))
        Assert.Equal("اسم جديد", db.ExecuteScalar("SELECT BookName FROM Books WHERE ID = 1"))
    End Sub

    <Fact>
    Public Sub LoadedTableHasItsBindingSourceAndRefreshesAndClears()
        ' Loaded with False, as a read-only table whose DataTable, DataView and BindingSource are
        ' checked together below.
        Dim tbl As DAL.ITable = ShippedDatabase().LoadTable("SELECT ID, BookName FROM Books WHERE ID IN (1,2) ORDER BY ID", False)
        Assert.Equal(2, tbl.DefaultDataTable.Rows.Count)
        ' The binding source wraps the same DataTable instance, so its Count follows the table's
        ' rows.
        Assert.Same(tbl.DefaultDataTable, tbl.DefaultBindingSource.DataSource)
        Assert.Equal(2, tbl.DefaultBindingSource.Count)
        ' With no key to merge over, the rows are read afresh.
        Assert.Equal(2, tbl.Refresh(False))
        ' After Clear the view is empty. Load with a new query then fills the same table again and
        ' returns the number of rows read.
        tbl.Clear()
        Assert.Equal(0, tbl.DefaultDataView.Count)
        Assert.Equal(1, tbl.Load("SELECT ID FROM Books WHERE ID = 3", False))
    End Sub

    <Fact>
    Public Sub UpdatableTableRefreshesOverItsKeyAndSaves()
        Dim db As DAL.IDatabase = OpenDatabase(TestEnv.CopyOfData("Library.db"))
        ' Loaded with True, the table has its key, so Rows.Find works by ID and Save can write
        ' edited rows back.
        Dim tbl As DAL.ITable = db.LoadTable("SELECT ID, BookName FROM Books WHERE ID IN (1,2)", True)
        tbl.DefaultDataTable.Rows(0)("BookName") = "اسم محفوظ"
        ' Save returns the count of rows written, here the one edited row.
        Assert.Equal(1, tbl.Save())
        ' The key read with the schema makes Refresh merge the rows instead of adding them again.
        Assert.Equal(2, tbl.Refresh(True))
        ' Read back through ExecuteScalar on the database, so the value comes from the file and
        ' not from the table in memory.
        Assert.Equal("اسم محفوظ", db.ExecuteScalar("SELECT BookName FROM Books WHERE ID = 1"))
    End Sub

    <Fact>
    Public Sub ASaveThatConflictsWithAnotherUserLoadsTheRowsAgain()
        Dim db As DAL.IDatabase = OpenDatabase(TestEnv.CopyOfData("Library.db"))
        ' Loaded for update before the other changes, so the table holds the original values of
        ' books 1, 2 and 3.
        Dim tbl As DAL.ITable = db.LoadTable("SELECT ID, BookName FROM Books WHERE ID IN (1,2,3)", True)
        ' Another user renames books 1 and 3 and deletes book 2; here 1 and 2 are renamed and 3 is deleted.
        db.ExecuteNonQuery("UPDATE Books SET BookName = 'اسم آخر' WHERE ID IN (1,3)")
        db.ExecuteNonQuery("DELETE FROM Books WHERE ID = 2")
        tbl.DefaultDataTable.Rows.Find(1)("BookName") = "اسم هنا"
        tbl.DefaultDataTable.Rows.Find(2)("BookName") = "اسم هنا"
        tbl.DefaultDataTable.Rows.Find(3).Delete()
        ' Save runs inside TestEnv.Messages, which gives the texts of the message boxes shown; the
        ' three changed rows all conflict, and 3 texts are expected.
        Dim texts As List(Of String) = TestEnv.Messages(Sub() tbl.Save())
        Assert.Equal(3, texts.Count)
        ' After the conflicts the table matches the database: book 2 is gone, books 1 and 3 carry
        ' the other user's name, and the local edits are dropped.
        Assert.Equal(New String() {"1:اسم آخر", "3:اسم آخر"}, tbl.DefaultDataTable.Rows.Cast(Of DataRow)().Select(Function(r) r("ID").ToString() & ":" & r("BookName").ToString()).ToArray())
        ' GetChanges is Nothing, so no pending edit is left after the rows are loaded again.
        Assert.Null(tbl.DefaultDataTable.GetChanges())
    End Sub

    <Fact>
    Public Sub FailingQueryShowsTheMessageAndReturnsNothing()
        Dim db As DAL.IDatabase = ShippedDatabase()
        ' The start values differ from what a failure returns: -1, Nothing and an empty array.
        ' This proves each failing call set its own result.
        Dim nResult As Integer = 0
        Dim oResult As Object = "unset"
        Dim rows As Object()() = Nothing
        Dim texts As List(Of String) = TestEnv.Messages(Sub()
                                                            nResult = db.ExecuteNonQuery("UPDATE NoSuchTable SET x = 1")
                                                            oResult = db.ExecuteScalar("SELECT x FROM NoSuchTable")
                                                            rows = db.GetData("SELECT x FROM NoSuchTable")
                                                        End Sub)
        Assert.Equal(-1, nResult)
        Assert.Null(oResult)
        Assert.Empty(rows)
        Assert.Equal(3, texts.Count)
        ' Each message names the missing table, one message per failing call.
        Assert.All(texts, Sub(t) Assert.Contains("NoSuchTable", t))
        ' The connection is closed again after a failure, so the next call works.
        Assert.True(db.IsDataFound("SELECT ID FROM Books"))
    End Sub

    <Fact>
    Public Sub ConnectionTestReportsAMissingFile()
        Dim strError As String = ""
        ' ConnectionTest fills strError through ByRef; a missing file gives False with a non-empty
        ' text.
        Assert.False(OpenDatabase(Path.Combine(Path.GetTempPath(), "missing.db")).ConnectionTest(strError))
        Assert.NotEqual("", strError)
        ' The same variable is reused; a successful test sets it back to an empty string.
        Assert.True(ShippedDatabase().ConnectionTest(strError))
        Assert.Equal("", strError)
    End Sub
End Class
