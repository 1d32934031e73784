' Displays one book's paragraphs in an embedded web browser, with docked forms for the book index,
' text analysis, the user's comment and, optionally, search results. The constructor creates the
' pane forms and starts loading the library HTML page. InitChildBookDockingPanes must run next to
' build the panes; AttachPaneEvent then gives each pane its form's window handle, chosen by pane
' id. Each Load* method creates or retargets one shared document object, and all of them except
' LoadBySearch end in SynchronizeToDocument. That method waits for the browser, updates the index,
' analysis and comment panes and the part/page boxes, then rewrites the browser body; toolbar
' handlers navigate the document and reuse the same path.
Imports XtremeDockingPane

Namespace LibraryApp
Public Class frmChildBook
    ' Attributes
    Private m_frmpneIndex As frmPaneIndex
    Private m_frmpneAnalysis As frmPaneAnalysis
    Private m_frmpneComment As frmPaneComment
    Private m_frmpneSearch As frmPaneSearch
    ''' <summary>
    ''' Kept as fields because SynchronizeToDocument and the show/hide buttons test their Closed
    ''' state; the index and search panes are only locals in InitChildBookDockingPanes.
    ''' </summary>
    Private m_paneAnalysis As Pane
    Private m_paneComment As Pane
    ''' <summary>
    ''' Stays Nothing until the first LoadByBook, LoadByBookandParagraph or LoadBySearch call
    ''' creates it through the library facade; later loads only change its BookID.
    ''' </summary>
    Private m_doc As Library.Document

    ' Construction
    Public Sub New(ByVal bIsSearchable As Boolean)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_frmpneIndex = New frmPaneIndex
        ' Each pane form gets a reference back to this window.
        m_frmpneIndex.ParentCustom = Me

        m_frmpneAnalysis = New frmPaneAnalysis
        m_frmpneAnalysis.ParentCustom = Me

        m_frmpneComment = New frmPaneComment
        m_frmpneComment.ParentCustom = Me

        ' The search form exists only for searchable windows, and InitChildBookDockingPanes
        ' creates the search results pane only when it is set.
        m_frmpneSearch = Nothing
        If bIsSearchable = True Then
            m_frmpneSearch = New frmPaneSearch
            m_frmpneSearch.ParentCustom = Me
        End If

        m_doc = Nothing

        ' The page loaded here supplies the document whose body DisplayDocument later replaces;
        ' SynchronizeToDocument waits for this navigation to finish.
        wbContent.Navigate(LibraryApp.Program.LibraryHTMLFilePath)
    End Sub


    ' Properties
    Public ReadOnly Property DocumentParagraphBrief As String
        Get
            ' Needs a book to have been loaded first, since m_doc is dereferenced directly.
            Return m_doc.ParagraphBrief
        End Get
    End Property


    ' Methods
    Public Sub InitChildBookDockingPanes()
        ' Sets the new parent for a docking pane manager.
        DockingPaneManager.AttachToWindow(Handle.ToInt32)

        ' Pane sizes passed to CreatePane below are scaled for the screen DPI.
        DockingPaneManager.ScaleMode = XTPScaleMode.xtpScaleDPI

        ' Initial settings
        m_paneAnalysis = DockingPaneManager.CreatePane(40400, 210, 250, DockingDirection.DockBottomOf, Nothing)
        m_paneAnalysis.Title = "خدمات النص"
        m_paneAnalysis.Options = PaneOptions.PaneNoFloatable Or PaneOptions.PaneNoCloseable Or PaneOptions.PaneNoHideable

        ' Created beside the analysis pane and then, further down, attached to it so both share
        ' one docked frame.
        m_paneComment = DockingPaneManager.CreatePane(40500, 210, 250, DockingDirection.DockRightOf, m_paneAnalysis)
        m_paneComment.Title = "تعليق المستخدم"
        m_paneComment.Options = PaneOptions.PaneNoFloatable Or PaneOptions.PaneNoCloseable Or PaneOptions.PaneNoHideable

        Dim paneIndex As Pane
        paneIndex = DockingPaneManager.CreatePane(40300, 250, 120, DockingDirection.DockRightOf, Nothing)
        paneIndex.Title = "فهرس الكتاب"
        paneIndex.Options = PaneOptions.PaneNoFloatable Or PaneOptions.PaneNoCloseable

        Dim paneSearch As Pane
        If m_frmpneSearch IsNot Nothing Then
            paneSearch = DockingPaneManager.CreatePane(40600, 210, 250, DockingDirection.DockBottomOf, Nothing)
            paneSearch.Title = "نتائج البحث"
            paneSearch.Options = PaneOptions.PaneNoFloatable Or PaneOptions.PaneNoCloseable

            ' With search results present, the analysis pane is moved to the left of the results
            ' pane so both share the bottom edge.
            DockingPaneManager.DockPane(m_paneAnalysis, 210, 250, DockingDirection.DockLeftOf, paneSearch)
        End If

        DockingPaneManager.AttachPane(m_paneComment, m_paneAnalysis)

        ' Both start closed, so SynchronizeToDocument skips running analyzers until the user shows
        ' the analysis pane.
        m_paneAnalysis.Close()
        m_paneComment.Close()

        ' The ids match the pane ids used above, so each pane picks up its icon from the bitmap.
        Dim nIconIDs(9) As Integer
        nIconIDs(0) = 40300
        nIconIDs(1) = 40400
        nIconIDs(2) = 40500
        nIconIDs(3) = 40600
        DockingPaneManager.Icons.LoadBitmap(LibraryApp.Program.IconsBitmapFilePath, nIconIDs, XTPImageState.xtpImageNormal)
    End Sub

    ''' <summary>
    ''' The index pane receives the book id first and then supplies the paragraph to load, so the
    ''' book opens at whatever paragraph the index selects.
    ''' </summary>
    Public Sub LoadByBook(ByVal nBookID As Integer)
        If m_doc Is Nothing Then
            m_doc = LibraryApp.Program.LibraryFacade.CreateDocument(nBookID, LibraryApp.Program.LibraryXSLTransform)
        Else
            m_doc.BookID = nBookID
        End If

        m_frmpneIndex.BookID = nBookID

        m_doc.LoadParagraph(m_frmpneIndex.ParagraphID)

        SynchronizeToDocument()
    End Sub

    ''' <summary>
    ''' Loads the given paragraph directly without consulting the index pane; the index is updated
    ''' afterwards by SynchronizeToDocument.
    ''' </summary>
    Public Sub LoadByBookandParagraph(ByVal nBookID As Integer, ByVal nParagraphID As Integer)
        If m_doc Is Nothing Then
            m_doc = LibraryApp.Program.LibraryFacade.CreateDocument(nBookID, LibraryApp.Program.LibraryXSLTransform)
        Else
            m_doc.BookID = nBookID
        End If

        m_doc.LoadParagraph(nParagraphID)

        SynchronizeToDocument()
    End Sub

    ''' <summary>
    ''' Takes the book from the first search result and hands the search to both the document and
    ''' the search form; it needs a window built as searchable and does not load or display a
    ''' paragraph.
    ''' </summary>
    Public Sub LoadBySearch(ByVal search As Library.ISearch)
        Dim nBookID As Integer
        nBookID = search.GetBookID(0)

        If m_doc Is Nothing Then
            m_doc = LibraryApp.Program.LibraryFacade.CreateDocument(nBookID, LibraryApp.Program.LibraryXSLTransform)
        Else
            m_doc.BookID = nBookID
        End If

        m_doc.Search = search
        m_frmpneSearch.SearchList = search
    End Sub

    Public Sub LoadByParagraph(ByVal nParagraphID As Integer)
        If m_doc Is Nothing Then
            ' Without a loaded book there is nothing to move within.
            Return
        End If

        m_doc.LoadParagraph(nParagraphID)

        SynchronizeToDocument()
    End Sub

    Private Sub SynchronizeToDocument()
        ' Wait till the WebBrowser is ready.
        While wbContent.ReadyState <> WebBrowserReadyState.Complete
            ' Pumps window messages so the navigation started in the constructor can complete;
            ' other UI events may run during this wait.
            Application.DoEvents()
        End While

        ' The index pane is updated from the document, not the other way round, so it follows
        ' moves made by Previous, Next or part/page.
        m_frmpneIndex.BookID = m_doc.BookID
        m_frmpneIndex.ParagraphID = m_doc.ParagraphID

        If m_paneAnalysis.Closed = True Then
            ' A closed analysis pane gets no analyzers, and the selected index is reset to -1 so
            ' no analyzer is applied when the text is rendered.
            m_frmpneAnalysis.Analyzers = Nothing
            m_doc.SelectedAnalyzerIndex = -1
        Else
            m_frmpneAnalysis.Analyzers = m_doc.Analyze
        End If

        m_frmpneComment.LoadComment(m_doc.BookID, m_doc.ParagraphID)
        ' Yellow marks a paragraph that already has a user comment; an empty comment restores the
        ' default colour.
        If m_frmpneComment.CommentText.Length = 0 Then
            tsbDocShowHideComment.BackColor = Control.DefaultBackColor
        Else
            tsbDocShowHideComment.BackColor = Color.Yellow
        End If

        ' Showing the current part and page lets the user edit one number and press Enter to jump.
        tstbPart.Text = m_doc.Part.ToString
        tstbPage.Text = m_doc.Page.ToString

        DisplayDocument()
    End Sub

    Public Sub DisplayDocument()
        ' Only the body is replaced, so the rest of the page loaded in the constructor is kept.
        wbContent.Document.Body.InnerHtml = m_doc.GetTextHTML

        ' Asks the helper to scroll the browser using the name "Highlight".
        General.Functions.WebBrowserScroll(wbContent, "Highlight")
    End Sub

    Public Sub SetCurAnalyzer(ByVal analyzer As Library.IAnalyzer)
        ' Re-renders the current paragraph with the new analyzer without reloading it.
        m_doc.SelectedAnalyzer = analyzer
        DisplayDocument()
    End Sub

    Public Sub UpdateSetting(ByVal strFontFamily As String, ByVal strFontSize As String)
        ' The same font settings go to the main text and to the analysis pane.
        General.Functions.WebBrowserSetFontFamily(wbContent, strFontFamily)
        General.Functions.WebBrowserSetFontSize(wbContent, strFontSize)

        m_frmpneAnalysis.UpdateSetting(strFontFamily, strFontSize)
    End Sub


    ' Event processing
    Private Sub frmChildBook_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        WindowState = FormWindowState.Maximized
    End Sub

    Private Sub frmChildBook_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        ' Clear the analyzers of the document.
        If m_doc IsNot Nothing Then
            ' Releases the document's analyzers when the window closes.
            m_doc.AnalyzersClear()
        End If

        ' Clean up
        GC.Collect()
        ' Collects and then waits for finalizers, so cleanup of the released objects runs before
        ' the close finishes.
        GC.WaitForPendingFinalizers()
    End Sub

    Protected Overrides Sub OnVisibleChanged(ByVal e As System.EventArgs)
        MyBase.OnVisibleChanged(e)

        If Visible = True Then
            ' The skin is reapplied each time the window becomes visible.
            frmMain.skinFramework.ApplyWindow(Handle.ToInt32)
        End If
    End Sub

    Private Sub DockingPaneManager_AttachPaneEvent(ByVal sender As Object, ByVal e As AxXtremeDockingPane._DDockingPaneEvents_AttachPaneEvent) Handles DockingPaneManager.AttachPaneEvent
        ' Pane ids are those given to CreatePane; a form whose field is Nothing is created here
        ' before its handle is handed over.
        Select Case e.item.Id
            Case 40300
                If m_frmpneIndex Is Nothing Then
                    m_frmpneIndex = New frmPaneIndex
                    m_frmpneIndex.ParentCustom = Me
                End If
                ' Setting the handle places that form inside the docking pane.
                e.item.Handle = m_frmpneIndex.Handle.ToInt32

            Case 40400
                If m_frmpneAnalysis Is Nothing Then
                    m_frmpneAnalysis = New frmPaneAnalysis
                    m_frmpneAnalysis.ParentCustom = Me
                End If
                e.item.Handle = m_frmpneAnalysis.Handle.ToInt32

            Case 40500
                If m_frmpneComment Is Nothing Then
                    m_frmpneComment = New frmPaneComment
                End If
                e.item.Handle = m_frmpneComment.Handle.ToInt32

            Case 40600
                If m_frmpneSearch Is Nothing Then
                    m_frmpneSearch = New frmPaneSearch
                    m_frmpneSearch.ParentCustom = Me
                End If
                e.item.Handle = m_frmpneSearch.Handle.ToInt32
        End Select
    End Sub

    Private Sub DockingPaneManager_ResizeEvent(ByVal sender As Object, ByVal e As System.EventArgs) Handles DockingPaneManager.ResizeEvent
        Dim nLeft As Integer
        Dim nTop As Integer
        Dim nRight As Integer
        Dim nBottom As Integer

        ' The client rectangle is the area left over after the docked panes.
        DockingPaneManager.GetClientRect(nLeft, nTop, nRight, nBottom)

        ' For example, left 0, top 0, right 800 and bottom 500 give the view panel a size of 800
        ' by 500.
        pChildBookView.SetBounds(nLeft, nTop, nRight - nLeft, nBottom - nTop)
    End Sub

    Private Sub wbContent_Navigating(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserNavigatingEventArgs) Handles wbContent.Navigating
        Dim strActionData As String
        Dim strActionDatas As String()

        ' Links in the rendered text encode an action in the last URL segment, such as
        ' "Ghareeb$12".
        strActionData = e.Url.AbsoluteUri
        strActionData = strActionData.Substring(strActionData.LastIndexOf("/"c) + 1)

        If strActionData.IndexOf("$"c) = -1 Then
            ' URLs without a "$" are allowed to load normally, which is how the initial page
            ' navigation gets through.
            Return
        End If

        ' "Ghareeb$12" splits into "Ghareeb", compared with the analyzer type names, and "12",
        ' passed to the analysis pane.
        strActionDatas = strActionData.Split("$"c)

        If (strActionDatas(0) = Library.AnalyzersTypes.AyatTafseer.ToString) OrElse _
           (strActionDatas(0) = Library.AnalyzersTypes.HadithTakhreej.ToString) OrElse _
           (strActionDatas(0) = Library.AnalyzersTypes.Famous.ToString) OrElse _
           (strActionDatas(0) = Library.AnalyzersTypes.Ghareeb.ToString) OrElse _
           (strActionDatas(0) = Library.AnalyzersTypes.Subjects.ToString) Then
            m_frmpneAnalysis.LoadCurAnalyzerItem(strActionDatas(1))

            DisplayDocument()
        End If

        ' Every "$" link is cancelled, even when its type matches no analyzer, so the browser
        ' never leaves the loaded page.
        e.Cancel = True
    End Sub


    Private Sub tsbDocPrev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbDocPrev.Click
        If m_doc Is Nothing Then
            Return
        End If
        ' LoadPrevious returns False at the first document, and the window then stays where it is.
        If m_doc.LoadPrevious() = False Then
            MessageBox.Show("هذه أول وثيقة لا يوجد سابق لها", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
            Return
        End If

        SynchronizeToDocument()
    End Sub

    Private Sub tsbDocNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbDocNext.Click
        If m_doc Is Nothing Then
            Return
        End If
        ' LoadNext returns False at the last document.
        If m_doc.LoadNext() = False Then
            MessageBox.Show("هذه آخر وثيقة لا يوجد تالي لها", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
            Return
        End If

        SynchronizeToDocument()
    End Sub

    Private Sub tsbDocSearchPartPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbDocSearchPartPage.Click
        Dim nPage As Integer
        Dim nPart As Integer

        ' Both numbers are validated before the document is asked to find that part and page.
        If Integer.TryParse(tstbPart.Text, nPart) = False Then
            MessageBox.Show("معذرة، يجب إدخال رقم فى خانة الجزء", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
            Return
        End If
        If Integer.TryParse(tstbPage.Text, nPage) = False Then
            MessageBox.Show("معذرة، يجب إدخال رقم فى خانة الصفحة", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
            Return
        End If

        ' False means the book has no such part or page; the document is then left unsynchronized.
        If m_doc.LoadPartPage(nPart, nPage) = False Then
            MessageBox.Show("معذرة، لا يوجد جزء او صفحة بهذه الأرقام فى هذا الكتاب", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
            Return
        End If

        SynchronizeToDocument()
    End Sub

    Private Sub tstbPart_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tstbPart.KeyUp
        If e.KeyCode = Keys.Enter Then
            ' Enter in either box runs the same jump as the button; the handler ignores its
            ' arguments, so Nothing is enough.
            tsbDocSearchPartPage_Click(Nothing, Nothing)
        End If
    End Sub

    Private Sub tstbPage_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tstbPage.KeyUp
        If e.KeyCode = Keys.Enter Then
            tsbDocSearchPartPage_Click(Nothing, Nothing)
        End If
    End Sub

    Private Sub tsbDocShowHideDiac_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbDocShowHideDiac.Click
        If m_doc Is Nothing Then
            Return
        End If

        ' Checked means diacritics are removed; only a re-render is needed because the paragraph
        ' is unchanged.
        m_doc.IsDiacRemoved = tsbDocShowHideDiac.Checked
        DisplayDocument()
    End Sub

    Private Sub tsbDocCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbDocCopy.Click
        Dim strContent As String

        strContent = General.Functions.WebBrowserGetSelectedText(wbContent)
        ' With nothing selected, the whole displayed text is copied.
        If strContent.Length = 0 Then
            strContent = wbContent.Document.Body.InnerText
        End If

        ' True asks for the data to stay on the clipboard after the application exits.
        Clipboard.SetDataObject(strContent, True)
    End Sub

    Private Sub tsbDocPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbDocPrint.Click
        wbContent.ShowPrintPreviewDialog()
    End Sub

    Private Sub tsbDocShowHideAnalysis_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbDocShowHideAnalysis.Click
        ' Resynchronizing after the toggle makes analyzers run when the pane opens and clears them
        ' when it closes.
        If m_paneAnalysis.Closed = True Then
            DockingPaneManager.ShowPane(40400)
        Else
            m_paneAnalysis.Close()
        End If

        SynchronizeToDocument()
    End Sub

    Private Sub tsbDocShowHideComment_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbDocShowHideComment.Click
        ' No resync is needed here because SynchronizeToDocument loads the comment whether or not
        ' its pane is open.
        If m_paneComment.Closed = True Then
            DockingPaneManager.ShowPane(40500)
        Else
            m_paneComment.Close()
        End If
    End Sub

    Private Sub tsbFavoritesAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbFavoritesAdd.Click
        Dim dlg As frmDlgFavoritesAdd

        dlg = New frmDlgFavoritesAdd
        If dlg.ShowDialog = DialogResult.OK Then
            ' The favorite uses the index pane's book, paragraph and tree item text plus the
            ' document's brief, and it is saved only when the dialog returns OK.
            LibraryApp.Program.LibraryFacade.Favorites.FavoritesDetailsAdd(dlg.FavoritesID, m_frmpneIndex.BookID, _
                                                                   m_frmpneIndex.ParagraphID, m_frmpneIndex.IndexTreeItemText, _
                                                                   m_doc.ParagraphBrief)
        End If
        ' The dialog is disposed whether it was confirmed or cancelled.
        dlg.Dispose()
    End Sub
End Class
End Namespace
