' Shows the books returned by LibraryFacade.BooksLoad in a report control, where the user can
' filter them by text, group them by subject or author and see the selected book's details in a
' text box. Confirming closes the dialog with OK, and the caller then reads BookID and BookName
' from the first selected row. Load, search and unsearch each call Populate before they touch
' rows, then call the selection handler directly so the details text matches the current
' selection. The grouping handlers share the report's GroupsOrder, and each one clears it before
' adding its own column.
Namespace LibraryApp
Public Class frmDlgBooks

#Region " Properties "
    '******************************** Properties ********************************
    ReadOnly Property BookID() As Integer
        Get
            ' Returns -1 when no row is selected, for example after a filter matches nothing, so
            ' callers must check for it before using the ID.
            If rcBooks.SelectedRows.Count = 0 Then Return -1
            ' Fix truncates toward zero before CInt converts, so a stored 7.9 gives 7 and -7.9
            ' gives -7 rather than being rounded.
            Return CInt(Fix(rcBooks.SelectedRows.Row(0).Record.Item(Library.ColumnsBooks.ID).Value))
        End Get
    End Property
    ReadOnly Property BookName() As String
        Get
            ' Returns an empty string when no row is selected, the same case in which BookID
            ' returns -1.
            If rcBooks.SelectedRows.Count = 0 Then Return ""
            Return rcBooks.SelectedRows.Row(0).Record.Item(Library.ColumnsBooks.BookName).Value.ToString
        End Get
    End Property
#End Region

#Region " Forms Default Render "

#Region " Constructors "
    '=========================================================================================
    '=========================================================================================
    '==================================== Constructors =====================================
    Sub New()
        InitializeComponent()
        ' The unsearch button is shown only while a filter is applied: the search click shows it
        ' and the unsearch click hides it again.
        btnBooksUnsearch.Visible = False

        ' Adds 13 columns with indices 0 to 12, matching the 13 items that Load adds to each
        ' record in the same order. Only columns 1, 2 and 7 are visible, but the hidden ones still
        ' hold values that are read back by index.
        With rcBooks.Columns
            Dim Col As XtremeReportControl.ReportColumn
            'columns headers
            Col = .Add(0, "م", 100, True) : Col.Visible = False
            Col = .Add(1, "اسم المرجع", 200, True)
            Col = .Add(2, "المؤلف", 100, True)
            Col = .Add(3, "ميلاد المؤلف", 100, True) : Col.Visible = False
            Col = .Add(4, "وفاة المؤلف", 100, True) : Col.Visible = False
            Col = .Add(5, "مذهب المؤلف", 100, True) : Col.Visible = False
            Col = .Add(6, "الباحث", 100, True) : Col.Visible = False
            Col = .Add(7, "التصنيف", 100, True)
            Col = .Add(8, "الاجزاء", 100, True) : Col.Visible = False
            Col = .Add(9, "الناشر", 100, True) : Col.Visible = False
            Col = .Add(10, "رقم النشر", 100, True) : Col.Visible = False
            Col = .Add(11, "سنة النشر", 100, True) : Col.Visible = False
            Col = .Add(12, "بلد النشر", 100, True) : Col.Visible = False
        End With
        '================
        rcBooks.PaintManager.VerticalGridStyle = XtremeReportControl.XTPReportGridStyle.xtpGridSolid
        ' This text is shown whenever the report has no rows, including after a filter that
        ' matches nothing.
        rcBooks.PaintManager.NoItemsText = "لا توجد عناصر ليتم عرضها."
        '================
    End Sub

#End Region

#Region " Form Load "
    '==================================================================================================
    '======================================Form Load========================================
    '------------------------------------Load Sub------------------------------------------
    Private Sub frmDlgBooks_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim Row As Integer
        Dim RowRecord As XtremeReportControl.ReportRecord

        ' If this changes the button's state, its CheckedChanged handler clears any grouping, and
        ' this happens before any records exist.
        rbtnGroupingBook.Checked = True 'creat report 

        Dim dt As Library.ResultSetList = LibraryFacade.BooksLoad

        'Populate your data. 
        lblCount.Text = dt.RowsCount.ToString
        ' Copies result-set columns 0 through 12 in order, so item k lands under column k. With
        ' zero rows the loop does not run and the report stays empty.
        For Row = 0 To dt.RowsCount - 1
            RowRecord = rcBooks.Records.Add
            RowRecord.AddItem(dt.GetItem(Row, 0))
            RowRecord.AddItem(dt.GetItem(Row, 1))
            RowRecord.AddItem(dt.GetItem(Row, 2))
            RowRecord.AddItem(dt.GetItem(Row, 3))
            RowRecord.AddItem(dt.GetItem(Row, 4))
            RowRecord.AddItem(dt.GetItem(Row, 5))
            RowRecord.AddItem(dt.GetItem(Row, 6))
            RowRecord.AddItem(dt.GetItem(Row, 7))
            RowRecord.AddItem(dt.GetItem(Row, 8))
            RowRecord.AddItem(dt.GetItem(Row, 9))
            RowRecord.AddItem(dt.GetItem(Row, 10))
            RowRecord.AddItem(dt.GetItem(Row, 11))
            RowRecord.AddItem(dt.GetItem(Row, 12))
        Next

        ' Populate builds the visible rows from the records, and rcBooks.Rows is empty until it
        ' runs.
        rcBooks.Populate() 'create report 
        ' Preselects the first row so that BookID is -1 only when the list is empty.
        If rcBooks.Rows.Count <> 0 Then rcBooks.Rows.Row(0).Selected = True
        ' Called directly so the details box is filled whether or not selecting the row in code
        ' raised SelectionChanged. The handler ignores both of its arguments.
        rcBooks_SelectionChanged(Nothing, Nothing)

    End Sub
    '------------------------------------Closed Sub------------------------------------------
    Private Sub frmDlgBooks_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed

    End Sub
#End Region

#Region " Form OnVisibleChanged "
    '==================================================================================================
    '======================================Form OnVisibleChanged========================================
    Protected Overrides Sub OnVisibleChanged(ByVal e As System.EventArgs)
        ' Runs the base handling first, then reapplies the main form's skin to this window each
        ' time it becomes visible, passing the window handle as a 32-bit integer.
        MyBase.OnVisibleChanged(e)
        If Me.Visible Then
            frmMain.skinFramework.ApplyWindow(Me.Handle.ToInt32)
        End If
    End Sub
#End Region

#End Region

#Region " Books Search Sub "
    '======================================================================================================
    '====================================== Books Search Sub =====================================
    Private Sub txtBooksSearch_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBooksSearch.KeyUp
        ' Enter runs the same path as clicking the search button.
        If e.KeyCode = Keys.Enter Then
            btnBooksSearch_Click(Nothing, Nothing)
        End If
    End Sub
    '-----------------------------------Books Search Sub-----------------------------------
    Private Sub btnBooksSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBooksSearch.Click
        ' Only empty text is rejected; text made only of spaces has a non-zero length and passes
        ' on to the filter.
        If txtBooksSearch.Text.Length = 0 Then
            MessageBox.Show("معذرة، يجب ادخال نص البحث اولاً", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
            txtBooksSearch.Focus()
            Return
        End If
        ' Populate must run after FilterText is set for the filter to take effect. If 40 books are
        ' loaded and 3 match, the count shows 3.
        rcBooks.FilterText = txtBooksSearch.Text
        rcBooks.Populate()
        lblCount.Text = rcBooks.PopulatedRecordsCount.ToString
        ' Repopulating can change which row is selected, so the details text is rebuilt.
        rcBooks_SelectionChanged(Nothing, Nothing)
        btnBooksUnsearch.Visible = True
    End Sub
    '-----------------------------------Books Unsearch Sub-----------------------------------
    Private Sub btnBooksUnsearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBooksUnsearch.Click
        ' Clearing FilterText and repopulating brings back every record, so the count returns to
        ' the full total.
        rcBooks.FilterText = ""
        rcBooks.Populate()
        lblCount.Text = rcBooks.PopulatedRecordsCount.ToString
        rcBooks_SelectionChanged(Nothing, Nothing)
        btnBooksUnsearch.Visible = False
    End Sub

#End Region

#Region " Change Books Grouping Sub "
    '====================================================================================================================
    '==================================== Change Books Grouping Sub =============================================
    Private Sub rbtnGroupingBook_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbtnGroupingBook.CheckedChanged
        ' The ungrouped view clears GroupsOrder and repopulates so the rows are shown without
        ' group headers.
        rcBooks.GroupsOrder.DeleteAll()
        rcBooks.Populate()
    End Sub
    Private Sub rbtnGroupingSubject_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbtnGroupingSubject.CheckedChanged
        rcBooks.GroupsOrder.DeleteAll()
        ' Clearing first keeps exactly one grouping column; without DeleteAll, switching from
        ' author to subject would nest one grouping inside the other.
        rcBooks.GroupsOrder.Add(rcBooks.Columns.Column(Library.ColumnsBooks.Subject))
        rcBooks.Populate()
    End Sub
    Private Sub rbtnGroupingAuthor_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbtnGroupingAuthor.CheckedChanged
        rcBooks.GroupsOrder.DeleteAll()
        ' Same pattern as subject grouping, using the Auteur column index instead.
        rcBooks.GroupsOrder.Add(rcBooks.Columns.Column(Library.ColumnsBooks.Auteur))
        rcBooks.Populate()
    End Sub
#End Region

#Region " Books RowSelection Changed Sub "
    '=====================================================================================================================
    '======================================Books RowSelection Changed Sub===============================================
    Private Sub rcBooks_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rcBooks.SelectionChanged
        ' Clears the details when nothing is selected, so text from an earlier selection does not
        ' stay visible.
        If rcBooks.SelectedRows.Count = 0 Then
            txtBookInfo.Text = ""
            Return
        End If
        ' Builds five labelled lines separated by CR LF (Chr(13) & Chr(10)), each read from the
        ' first selected row's record through a Library.ColumnsBooks index.
        txtBookInfo.Text = "اسم االمرجع: " & rcBooks.SelectedRows.Row(0).Record.Item(Library.ColumnsBooks.BookName).Value.ToString
        txtBookInfo.Text &= Chr(13) & Chr(10) & "اسم المؤلف: " & rcBooks.SelectedRows.Row(0).Record.Item(Library.ColumnsBooks.Auteur).Value.ToString
        txtBookInfo.Text &= Chr(13) & Chr(10) & "موضوع المرجع: " & rcBooks.SelectedRows.Row(0).Record.Item(Library.ColumnsBooks.Subject).Value.ToString
        txtBookInfo.Text &= Chr(13) & Chr(10) & "عدد الأجزاء: " & rcBooks.SelectedRows.Row(0).Record.Item(Library.ColumnsBooks.Parts).Value.ToString
        txtBookInfo.Text &= Chr(13) & Chr(10) & "الناشر: " & rcBooks.SelectedRows.Row(0).Record.Item(Library.ColumnsBooks.Publisher).Value.ToString
    End Sub
#End Region

#Region " Books RowDblClick Sub "
    '=====================================================================================================================
    '======================================Books RowDblClick Sub========================================================
    Private Sub rcBooks_RowDblClick(ByVal sender As Object, ByVal e As AxXtremeReportControl._DReportControlEvents_RowDblClickEvent) Handles rcBooks.RowDblClick
        ' Closes only when a row is selected, so the caller does not get OK together with a BookID
        ' of -1.
        If rcBooks.SelectedRows.Count = 0 Then Return
        btnDisplay_Click(Nothing, Nothing)
    End Sub
#End Region
    
#Region " Display(btnDisplay) Click Sub "
    '======================================================================================================
    '======================================Disply Click Sub===============================================
    Private Sub btnDisplay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDisplay.Click
        ' Setting DialogResult on a form shown with ShowDialog closes it and returns OK to the
        ' caller, which then reads BookID and BookName.
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub
#End Region

#Region " Cancel(btnCancel) Click Sub "
    '======================================================================================================
    '======================================Cancel Click Sub===============================================
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
    End Sub
#End Region

End Class
End Namespace
