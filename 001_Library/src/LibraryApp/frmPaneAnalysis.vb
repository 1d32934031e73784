' Shows the results of a set of analyzers for the current text as tab pages, one page per
' analyzer. Each page has a grid bound to the analyzer's binding source, and most also have a
' browser that shows the current item's XML text as HTML. The Analyzers setter rebuilds the tabs
' in array order, so the handlers reach the active analyzer through tabAnalysis.SelectedIndex.
' Selecting a tab loads item "1" and reports the analyzer to the parent book form. The analyzers'
' position events refill the browsers, and the buttons step through items, open the source book at
' a paragraph, or show the HTML full screen. ParentCustom must hold a frmChildBook before
' Analyzers is set, because the setter ends by running the tab-change handler that casts it.
Imports Library

Namespace LibraryApp
Public Class frmPaneAnalysis

#Region "Constructors"

   Public Sub New()
      ' This call is required by the Windows Form Designer.
      InitializeComponent()

      ' Add any initialization after the InitializeComponent() call.
       m_frmParentCustom = Nothing

       '' bind dgvAyatTafseer with dtAyatTafseer
       dgvcAyatTafseerBookID.DataPropertyName = ColumnsAnalyzerAyatTafseer.BookID.ToString
       ' Each grid column is bound to a table column by the name of the matching enum member, so
       ' renaming an enum member changes which data column that grid column shows.
       dgvcAyatTafseerBookName.DataPropertyName = ColumnsAnalyzerAyatTafseer.BookName.ToString
       dgvcAyatTafseerID.DataPropertyName = ColumnsAnalyzerAyatTafseer.ID.ToString
       dgvcAyatTafseerTextData.DataPropertyName = ColumnsAnalyzerAyatTafseer.TextData.ToString
       dgvcAyatTafseerParagraphID.DataPropertyName = ColumnsAnalyzerAyatTafseer.ParagraphID.ToString
       ' Each browser is pointed at the shared analysis page so it has a Document whose Body the
       ' position handlers later overwrite; the Subjects tab has no browser.
       wbAyatTafseer.Navigate(AnalysisHTMLFilePath)

       '' bind dgvHadithTakhreej with dtHadithTakhreej
       dgvcHadithTakhreejSourceText.DataPropertyName = ColumnsAnalyzerHadithTakhreej.SourceText.ToString
       dgvcHadithTakhreejSourceNumber.DataPropertyName = ColumnsAnalyzerHadithTakhreej.SourceNumber.ToString
       dgvcHadithTakhreejBookName.DataPropertyName = ColumnsAnalyzerHadithTakhreej.BookName.ToString
       dgvcHadithTakhreejHadInSRC.DataPropertyName = ColumnsAnalyzerHadithTakhreej.HadInSRC.ToString
       dgvcHadithTakhreejID.DataPropertyName = ColumnsAnalyzerHadithTakhreej.ID.ToString
       dgvcHadithTakhreejTextData.DataPropertyName = ColumnsAnalyzerHadithTakhreej.TextData.ToString
       dgvcHadithTakhreejParagraphID.DataPropertyName = ColumnsAnalyzerHadithTakhreej.ParagraphID.ToString
       wbHadithTakhreej.Navigate(AnalysisHTMLFilePath)

       ' bind dgvSubjects with dtSubjects
       dgvcSubjectsID.DataPropertyName = ColumnsAnalyzerSubjects.ID.ToString
       dgvcSubjectsTitle.DataPropertyName = ColumnsAnalyzerSubjects.Title.ToString

       wbFamous.Navigate(AnalysisHTMLFilePath)
       wbGhareeb.Navigate(AnalysisHTMLFilePath)

       '' bind dgvHadithSharkh with dtHadithSharkh
       dgvcHadithSharkhBookID.DataPropertyName = ColumnsAnalyzerHadithSharkh.BookID.ToString
       dgvcHadithSharkhBookName.DataPropertyName = ColumnsAnalyzerHadithSharkh.BookName.ToString
       dgvcHadithSharkhID.DataPropertyName = ColumnsAnalyzerHadithSharkh.ID.ToString
       dgvcHadithSharkhTextData.DataPropertyName = ColumnsAnalyzerHadithSharkh.TextData.ToString
       dgvcHadithSharkhParagraphID.DataPropertyName = ColumnsAnalyzerHadithSharkh.ParagraphID.ToString
       dgvcHadithSharkhPart.DataPropertyName = ColumnsAnalyzerHadithSharkh.Part.ToString
       dgvcHadithSharkhPageFrom.DataPropertyName = ColumnsAnalyzerHadithSharkh.PageFrom.ToString
       wbHadithSharkh.Navigate(AnalysisHTMLFilePath)

       m_frmContentFullScreen = New frmDlgContentFullScreen
   End Sub


#End Region

#Region "Properties"

    '' The child form that's parent to this form
   Public Property ParentCustom() As Form
      Get
         Return m_frmParentCustom
      End Get
      Set(ByVal value As Form)
         ' The stored form is later cast to frmChildBook in the tab-change and Prev/Next handlers,
         ' so a form of any other type makes those casts throw.
         m_frmParentCustom = value
      End Set
   End Property

   '' Array of analyzers that represent them available in this text
   Public Property Analyzers() As IAnalyzer()
      Get
         Return m_aAnalyzers
      End Get
      Set(ByVal value As IAnalyzer())
         '' clear the tabPage of the analyzer to add new one
         m_bIsTabClearing = True
         ' Clearing the pages can change SelectedIndex and raise SelectedIndexChanged; the flag
         ' makes that handler return at once, since it would otherwise index the analyzer array
         ' that is about to be replaced.
         tabAnalysis.TabPages.Clear()
         m_bIsTabClearing = False

         '' clear analyzers before add new ones 
         AnalyzersClear()

         ' The old analyzers were cleared just above while m_aAnalyzers still held them; swapping
         ' these two steps would clear the new set instead.
         m_aAnalyzers = value
         ' Null or empty input leaves no tab pages and puts the no-analysis label in front of the
         ' tab control instead.
         If m_aAnalyzers Is Nothing OrElse m_aAnalyzers.Length = 0 Then
             lblNoAnalysis.BringToFront()
             Return
         End If

         ' Puts the tab control back in front of the label that an earlier empty set may have
         ' raised.
         tabAnalysis.BringToFront()

         '' initialize the anlyzers
         ' Mono's TabControl selects the first page as it is added, before its analyzer's handler
         ' is attached; the guard leaves the selection to the lines after the loop.
         m_bIsTabClearing = True
         ' Adds one page per analyzer in array order, which keeps tab index i paired with
         ' m_aAnalyzers(i); that pairing holds only while each analyzer adds exactly one page.
         For i As Integer = 0 To m_aAnalyzers.Length - 1
            Select Case m_aAnalyzers(i).Type
               Case AnalyzersTypes.AyatTafseer
                  tabAnalysis.TabPages.Add(tpAyatTafseer)
                  dgvAyatTafseer.DataSource = m_aAnalyzers(i).ItemBindingSource
                  ' Removing before adding keeps a single subscription when the same analyzer
                  ' object is assigned again; RemoveHandler for a handler that is not attached
                  ' does nothing.
                  RemoveHandler m_aAnalyzers(i).Item_PositionChanged, AddressOf AyatTafseerItem_PositionChanged
                  AddHandler m_aAnalyzers(i).Item_PositionChanged, AddressOf AyatTafseerItem_PositionChanged

               Case AnalyzersTypes.HadithTakhreej
                  tabAnalysis.TabPages.Add(tpHadithTakhreej)
                  dgvHadithTakhreej.DataSource = m_aAnalyzers(i).ItemBindingSource
                  RemoveHandler m_aAnalyzers(i).Item_PositionChanged, AddressOf HadithTakhreejItem_PositionChanged
                  AddHandler m_aAnalyzers(i).Item_PositionChanged, AddressOf HadithTakhreejItem_PositionChanged

               ' Famous and Ghareeb bind no grid here; only their position event is wired, to
               ' refill the browser.
               Case AnalyzersTypes.Famous
                  tabAnalysis.TabPages.Add(tpFamous)
                  RemoveHandler m_aAnalyzers(i).Item_PositionChanged, AddressOf FamousItem_PositionChanged
                  AddHandler m_aAnalyzers(i).Item_PositionChanged, AddressOf FamousItem_PositionChanged

               Case AnalyzersTypes.Ghareeb
                  tabAnalysis.TabPages.Add(tpGhareeb)
                  RemoveHandler m_aAnalyzers(i).Item_PositionChanged, AddressOf GhareebItem_PositionChanged
                  AddHandler m_aAnalyzers(i).Item_PositionChanged, AddressOf GhareebItem_PositionChanged

               ' Subjects gets a grid but no position handler, since its tab has no browser to
               ' refill.
               Case AnalyzersTypes.Subjects
                  tabAnalysis.TabPages.Add(tpSubjects)
                  dgvSubjects.DataSource = m_aAnalyzers(i).ItemBindingSource

               Case AnalyzersTypes.HadithSharkh
                  tabAnalysis.TabPages.Add(tpHadithSharkh)
                  dgvHadithSharkh.DataSource = m_aAnalyzers(i).ItemBindingSource
                  RemoveHandler m_aAnalyzers(i).Item_PositionChanged, AddressOf HadithSharkhItem_PositionChanged
                  AddHandler m_aAnalyzers(i).Item_PositionChanged, AddressOf HadithSharkhItem_PositionChanged
            End Select
         Next
         m_bIsTabClearing = False

         '' initialize the active tab page
         If m_aAnalyzers.Length Then
            tabAnalysis.SelectedIndex = 0
            ' The first page was already selected while the guard was on, so setting SelectedIndex
            ' to 0 is no change and raises no event; calling the handler directly loads the first
            ' analyzer's item and reports that analyzer to the parent.
            tabAnalysis_SelectedIndexChanged(Nothing, Nothing)
         End If
      End Set
   End Property

#End Region

#Region "Methods"

   '' Load the item based on choosen item id
   Public Function LoadCurAnalyzerItem(ByVal oItemID As Object) As Boolean
      ' Returns False without loading when no tab is selected; otherwise passes oItemID to the
      ' analyzer paired with the selected tab and returns True.
      If tabAnalysis.SelectedIndex = -1 Then
         Return False
      End If

      ' The wait cursor covers only the load and the column binding below.
      Cursor.Current = Cursors.WaitCursor

      m_aAnalyzers(tabAnalysis.SelectedIndex).ItemLoad(oItemID)
      ' The grid was bound before the analyzer's first load gave its table columns.
      General.Functions.DataGridViewsBindColumns(tabAnalysis.SelectedTab)

      Cursor.Current = Cursors.Default

      ' Button states depend on the analyzer's new position and row count, so they are refreshed
      ' after the load.
      ButtonsEnable()
      ' Invalidate forces the Subjects grid to repaint, since that tab has no browser or position
      ' handler to show the newly loaded item.
      If tabAnalysis.SelectedTab Is tpSubjects Then
         dgvSubjects.Invalidate()
      End If

      Return True
   End Function

   '' update apperance of this form with the new setting
   Public Sub UpdateSetting(ByVal strFontFamily As String, ByVal strFontSize As String)
       '' ayat tafseer
       General.Functions.WebBrowserSetFontFamily(wbAyatTafseer, strFontFamily)
       ' The same family and size strings go to each of the five browsers; the grids are not
       ' touched.
       General.Functions.WebBrowserSetFontSize(wbAyatTafseer, strFontSize)

       '' hadith takhreej
       General.Functions.WebBrowserSetFontFamily(wbHadithTakhreej, strFontFamily)
       General.Functions.WebBrowserSetFontSize(wbHadithTakhreej, strFontSize)

       '' Famous
       General.Functions.WebBrowserSetFontFamily(wbFamous, strFontFamily)
       General.Functions.WebBrowserSetFontSize(wbFamous, strFontSize)

       '' Ghareeb
       General.Functions.WebBrowserSetFontFamily(wbGhareeb, strFontFamily)
       General.Functions.WebBrowserSetFontSize(wbGhareeb, strFontSize)

       '' hadith sharh
       General.Functions.WebBrowserSetFontFamily(wbHadithSharkh, strFontFamily)
       General.Functions.WebBrowserSetFontSize(wbHadithSharkh, strFontSize)
   End Sub

#End Region

#Region "Helper Methods"

   '' clear analyzers
    Private Sub AnalyzersClear()
        ' On the first assignment there are no earlier analyzers, so nothing is cleared.
        If m_aAnalyzers Is Nothing Then Return
        For Each anAnalyzer As IAnalyzer In m_aAnalyzers
            anAnalyzer.ItemClear()
        Next
   End Sub

   '' enable the item navigation buttons for the selected analyzer
   Private Sub ButtonsEnable()
      ' Prev and Next follow the analyzer's previous and next flags, and the load-position or
      ' load-tree button is enabled only when the analyzer has at least one row; with no tab
      ' selected, nothing changes.
      If tabAnalysis.SelectedTab Is Nothing Then Return
      If tabAnalysis.SelectedTab Is tpAyatTafseer Then
         btnAyatTafseerPrev.Enabled = m_aAnalyzers(tabAnalysis.SelectedIndex).IsItemHasPrevious
         btnAyatTafseerNext.Enabled = m_aAnalyzers(tabAnalysis.SelectedIndex).IsItemHasNext
         btnAyatTafseerLoadPosition.Enabled = (m_aAnalyzers(tabAnalysis.SelectedIndex).ItemRowsCount <> 0)

      ElseIf tabAnalysis.SelectedTab Is tpHadithTakhreej Then
         btnHadithTakhreejPrev.Enabled = m_aAnalyzers(tabAnalysis.SelectedIndex).IsItemHasPrevious
         btnHadithTakhreejNext.Enabled = m_aAnalyzers(tabAnalysis.SelectedIndex).IsItemHasNext
         btnHadithTakhreejLoadPosition.Enabled = (m_aAnalyzers(tabAnalysis.SelectedIndex).ItemRowsCount <> 0)

      ElseIf tabAnalysis.SelectedTab Is tpFamous Then
         btnFamousPrev.Enabled = m_aAnalyzers(tabAnalysis.SelectedIndex).IsItemHasPrevious
         btnFamousNext.Enabled = m_aAnalyzers(tabAnalysis.SelectedIndex).IsItemHasNext
         btnFamousLoadPosition.Enabled = (m_aAnalyzers(tabAnalysis.SelectedIndex).ItemRowsCount <> 0)

      ElseIf tabAnalysis.SelectedTab Is tpGhareeb Then
         btnGhareebPrev.Enabled = m_aAnalyzers(tabAnalysis.SelectedIndex).IsItemHasPrevious
         btnGhareebNext.Enabled = m_aAnalyzers(tabAnalysis.SelectedIndex).IsItemHasNext
         btnGhareebLoadPosition.Enabled = (m_aAnalyzers(tabAnalysis.SelectedIndex).ItemRowsCount <> 0)

      ElseIf tabAnalysis.SelectedTab Is tpSubjects Then
         btnSubjectsPrev.Enabled = m_aAnalyzers(tabAnalysis.SelectedIndex).IsItemHasPrevious
         btnSubjectsNext.Enabled = m_aAnalyzers(tabAnalysis.SelectedIndex).IsItemHasNext
         btnSubjectsLoadTree.Enabled = (m_aAnalyzers(tabAnalysis.SelectedIndex).ItemRowsCount <> 0)

      ElseIf tabAnalysis.SelectedTab Is tpHadithSharkh Then
         ' The HadithSharkh tab has no Prev or Next buttons, so only its load-position button is
         ' set.
         btnHadithSharkhLoadPosition.Enabled = (m_aAnalyzers(tabAnalysis.SelectedIndex).ItemRowsCount <> 0)
      End If
   End Sub

#End Region

#Region "Event Handlers"

   '' handle frmPaneAnalysis on load event
   Private Sub frmPaneAnalysis_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
   End Sub

   '' handle frmPaneAnalysis on form closed event
   Private Sub frmPaneAnalysis_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
   End Sub

   '' handle tabAnalysis's on selected index changed event
   Private Sub tabAnalysis_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabAnalysis.SelectedIndexChanged
      ' Ignores changes raised while the Analyzers setter clears or refills the pages, when the
      ' tabs and the array may not yet agree.
      If m_bIsTabClearing Then Return

        ' Every tab switch passes item id "1" to the newly selected analyzer, then hands that
        ' analyzer to the parent book form as the current one.
        If tabAnalysis.SelectedIndex = -1 Then Return
        '' load the initially selected item for analyzers
        LoadCurAnalyzerItem("1")

      '' set active analyzer
       CType(m_frmParentCustom, frmChildBook).SetCurAnalyzer(m_aAnalyzers(tabAnalysis.SelectedIndex))
   End Sub

   '' handle dgvAyatTafseer sort event
   Private Sub dgvAyatTafseer_Sorted(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvAyatTafseer.Sorted
      ' Sorting the grid can change which row the analyzer's position points to, so the handler is
      ' run to show the text now at that position.
      AyatTafseerItem_PositionChanged(Nothing, Nothing)
   End Sub

   '' handle dgvHadithTakhreej sort event
   Private Sub dgvHadithTakhreej_Sorted(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvHadithTakhreej.Sorted
      ' Same reason as the AyatTafseer sort handler: the browser is refilled from the row at the
      ' current position.
      HadithTakhreejItem_PositionChanged(Nothing, Nothing)
   End Sub

   '' handle dgvHadith Sharh sort event
   Private Sub dgvHadithSharkh_Sorted(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvHadithSharkh.Sorted
      ' Same reason as the AyatTafseer sort handler, for the HadithSharkh browser.
      HadithSharkhItem_PositionChanged(Nothing, Nothing)
   End Sub

   '' handle AyatTafseer item position changed event
   Private Sub AyatTafseerItem_PositionChanged(ByVal sender As Object, ByVal e As System.EventArgs)
      ' Position events come from the analyzer object and can arrive while another tab is
      ' selected; these checks drop them then, so the browser is refilled only while an analyzer
      ' of this type is selected.
      If tabAnalysis.SelectedIndex = -1 Then Return
      If m_aAnalyzers(tabAnalysis.SelectedIndex).Type <> AnalyzersTypes.AyatTafseer Then Return

      ' The check above proves the selected analyzer is AyatTafseer, so this index equals
      ' SelectedIndex; the other handlers use SelectedIndex directly.
      Dim iIndexAyat As Integer = tabAnalysis.TabPages.IndexOf(tpAyatTafseer)
      Dim iPos As Integer = m_aAnalyzers(iIndexAyat).ItemPosition

      ' A position of -1 means there is no current row, so the browser is emptied instead of
      ' reading a row.
      If iPos = -1 Then
         wbAyatTafseer.Document.Body.InnerHtml = ""
         Return
      End If

      ' Reads the TextData column of the row at the position, converts that XML to HTML with
      ' LibraryXSLTransform, and replaces the browser body with the result.
      wbAyatTafseer.Document.Body.InnerHtml = General.Functions.ConvertXMLtoHTML(m_aAnalyzers(iIndexAyat).ItemGet(iPos, ColumnsAnalyzerAyatTafseer.TextData.ToString).ToString, LibraryXSLTransform, Nothing)
      General.Functions.WebBrowserScroll(wbAyatTafseer, "")
   End Sub

   '' handle HadithTakhreej item position changed event
   Private Sub HadithTakhreejItem_PositionChanged(ByVal sender As Object, ByVal e As System.EventArgs)
      ' Same flow as the AyatTafseer handler, reading the HadithTakhreej TextData column from the
      ' selected analyzer.
      If tabAnalysis.SelectedIndex = -1 Then Return
      If m_aAnalyzers(tabAnalysis.SelectedIndex).Type <> AnalyzersTypes.HadithTakhreej Then Return

      Dim iPos As Integer = m_aAnalyzers(tabAnalysis.SelectedIndex).ItemPosition

      If iPos = -1 Then
         wbHadithTakhreej.Document.Body.InnerHtml = ""
         Return
      End If

      wbHadithTakhreej.Document.Body.InnerHtml = General.Functions.ConvertXMLtoHTML(m_aAnalyzers(tabAnalysis.SelectedIndex).ItemGet(iPos, ColumnsAnalyzerHadithTakhreej.TextData.ToString).ToString, LibraryXSLTransform, Nothing)
      General.Functions.WebBrowserScroll(wbHadithTakhreej, "")
   End Sub

    '' handle Famous item position changed event
    Private Sub FamousItem_PositionChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Same flow as the AyatTafseer handler, reading the Famous TextData column into wbFamous.
        If tabAnalysis.SelectedIndex = -1 Then Return
        If m_aAnalyzers(tabAnalysis.SelectedIndex).Type <> AnalyzersTypes.Famous Then Return

        Dim iPos As Integer = m_aAnalyzers(tabAnalysis.SelectedIndex).ItemPosition

        If iPos = -1 Then
            wbFamous.Document.Body.InnerHtml = ""
            Return
        End If

        wbFamous.Document.Body.InnerHtml = General.Functions.ConvertXMLtoHTML(m_aAnalyzers(tabAnalysis.SelectedIndex).ItemGet(iPos, ColumnsAnalyzerFamous.TextData.ToString).ToString, LibraryXSLTransform, Nothing)
        General.Functions.WebBrowserScroll(wbFamous, "")
    End Sub
   '' handle Ghareeb item position changed event
   Private Sub GhareebItem_PositionChanged(ByVal sender As Object, ByVal e As System.EventArgs)
      ' Same flow as the AyatTafseer handler, reading the Ghareeb TextData column into wbGhareeb.
      If tabAnalysis.SelectedIndex = -1 Then Return
      If m_aAnalyzers(tabAnalysis.SelectedIndex).Type <> AnalyzersTypes.Ghareeb Then Return

      Dim iPos As Integer = m_aAnalyzers(tabAnalysis.SelectedIndex).ItemPosition

      If iPos = -1 Then
         wbGhareeb.Document.Body.InnerHtml = ""
         Return
      End If
      wbGhareeb.Document.Body.InnerHtml = General.Functions.ConvertXMLtoHTML(m_aAnalyzers(tabAnalysis.SelectedIndex).ItemGet(iPos, ColumnsAnalyzerGhareeb.TextData.ToString).ToString, LibraryXSLTransform, Nothing)
      General.Functions.WebBrowserScroll(wbGhareeb, "")
   End Sub

   '' handle HadithSharkh item position changed event
   Private Sub HadithSharkhItem_PositionChanged(ByVal sender As Object, ByVal e As System.EventArgs)
      ' Same flow as the AyatTafseer handler; this tab is refilled only by position and sort
      ' events, since no Prev or Next button is wired to it.
      If tabAnalysis.SelectedIndex = -1 Then Return
      If m_aAnalyzers(tabAnalysis.SelectedIndex).Type <> AnalyzersTypes.HadithSharkh Then Return

      Dim iPos As Integer = m_aAnalyzers(tabAnalysis.SelectedIndex).ItemPosition

      If iPos = -1 Then
         wbHadithSharkh.Document.Body.InnerHtml = ""
         Return
      End If

      wbHadithSharkh.Document.Body.InnerHtml = General.Functions.ConvertXMLtoHTML(m_aAnalyzers(tabAnalysis.SelectedIndex).ItemGet(iPos, ColumnsAnalyzerHadithSharkh.TextData.ToString).ToString, LibraryXSLTransform, Nothing)
      General.Functions.WebBrowserScroll(wbHadithSharkh, "")
   End Sub

   '' handle btnAyatTafseerLoadPosition's click event
   Private Sub btnAyatTafseerLoadPosition_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAyatTafseerLoadPosition.Click
      ' Opens a child book titled by the selected row's BookName and loads it at the row's BookID
      ' and ParagraphID; Fix turns each Object value into a whole number by truncating toward
      ' zero, so 42.9 becomes 42.
      If tabAnalysis.SelectedIndex = -1 Then Return

      Dim frmBook As frmChildBook = MainWindow.CreateChildBook(m_aAnalyzers(tabAnalysis.SelectedIndex).SelectedItemPositionGet(ColumnsAnalyzerAyatTafseer.BookName.ToString).ToString, False)
      frmBook.LoadByBookandParagraph(Fix(m_aAnalyzers(tabAnalysis.SelectedIndex).SelectedItemPositionGet(ColumnsAnalyzerAyatTafseer.BookID.ToString)), Fix(m_aAnalyzers(tabAnalysis.SelectedIndex).SelectedItemPositionGet(ColumnsAnalyzerAyatTafseer.ParagraphID.ToString)))


   End Sub

   '' handle btnHadithTakhreejLoadPosition's click event
   Private Sub btnHadithTakhreejLoadPosition_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHadithTakhreejLoadPosition.Click
      ' Takhreej rows give the book title through SourceText and the book id through SourceNumber,
      ' where the other kinds use BookName and BookID.
      If tabAnalysis.SelectedIndex = -1 Then Return

      Dim frmBook As frmChildBook = MainWindow.CreateChildBook(m_aAnalyzers(tabAnalysis.SelectedIndex).SelectedItemPositionGet(ColumnsAnalyzerHadithTakhreej.SourceText.ToString).ToString, False)
      frmBook.LoadByBookandParagraph(Fix(m_aAnalyzers(tabAnalysis.SelectedIndex).SelectedItemPositionGet(ColumnsAnalyzerHadithTakhreej.SourceNumber.ToString)), Fix(m_aAnalyzers(tabAnalysis.SelectedIndex).SelectedItemPositionGet(ColumnsAnalyzerHadithTakhreej.ParagraphID.ToString)))

   End Sub

   '' handle btnFamousLoadPosition's click event
   Private Sub btnFamousLoadPosition_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFamousLoadPosition.Click
      ' Same steps as the AyatTafseer load-position handler, using the Famous columns.
      If tabAnalysis.SelectedIndex = -1 Then Return

      Dim frmBook As frmChildBook = MainWindow.CreateChildBook(m_aAnalyzers(tabAnalysis.SelectedIndex).SelectedItemPositionGet(ColumnsAnalyzerFamous.BookName.ToString).ToString, False)
      frmBook.LoadByBookandParagraph(Fix(m_aAnalyzers(tabAnalysis.SelectedIndex).SelectedItemPositionGet(ColumnsAnalyzerFamous.BookID.ToString)), Fix(m_aAnalyzers(tabAnalysis.SelectedIndex).SelectedItemPositionGet(ColumnsAnalyzerFamous.ParagraphID.ToString)))

   End Sub

   '' handle btnGhareebLoadPosition's click event
   Private Sub btnGhareebLoadPosition_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGhareebLoadPosition.Click
      ' Same steps as the AyatTafseer load-position handler, using the Ghareeb columns.
      If tabAnalysis.SelectedIndex = -1 Then Return

      Dim frmBook As frmChildBook = MainWindow.CreateChildBook(m_aAnalyzers(tabAnalysis.SelectedIndex).SelectedItemPositionGet(ColumnsAnalyzerGhareeb.BookName.ToString).ToString, False)
      frmBook.LoadByBookandParagraph(Fix(m_aAnalyzers(tabAnalysis.SelectedIndex).SelectedItemPositionGet(ColumnsAnalyzerGhareeb.BookID.ToString)), Fix(m_aAnalyzers(tabAnalysis.SelectedIndex).SelectedItemPositionGet(ColumnsAnalyzerGhareeb.ParagraphID.ToString)))

   End Sub

   '' handle btnSubjectsLoadTree's click event
   Private Sub btnSubjectsLoadTree_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSubjectsLoadTree.Click
      ' Opens a modal subject search seeded with the selected row's ID; only an OK result opens a
      ' new child book, titled by the dialog and filled from its search result, with True passed
      ' where the load-position handlers pass False.
      If tabAnalysis.SelectedIndex = -1 Then Return

      Dim frmSearch As New frmDlgSearch(frmDlgSearch.SearchTypes.Subjects)
      frmSearch.SubjectID = Fix(m_aAnalyzers(tabAnalysis.SelectedIndex).SelectedItemPositionGet(ColumnsAnalyzerSubjects.ID.ToString))

      If frmSearch.ShowDialog = Windows.Forms.DialogResult.OK Then
         Dim frmBook As frmChildBook = MainWindow.CreateChildBook(frmSearch.Title, True)
         frmBook.LoadBySearch(frmSearch.SearchResult)
      End If
   End Sub

   '' handle btnHadithSharkhLoadPosition's click event
   Private Sub btnHadithSharkhLoadPosition_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHadithSharkhLoadPosition.Click
      ' Uses only the BookName, BookID and ParagraphID columns; the Part and PageFrom columns
      ' bound in the constructor are not read here.
      If tabAnalysis.SelectedIndex = -1 Then Return

      Dim frmBook As frmChildBook = MainWindow.CreateChildBook(m_aAnalyzers(tabAnalysis.SelectedIndex).SelectedItemPositionGet(ColumnsAnalyzerHadithSharkh.BookName.ToString).ToString, False)
      frmBook.LoadByBookandParagraph(Fix(m_aAnalyzers(tabAnalysis.SelectedIndex).SelectedItemPositionGet(ColumnsAnalyzerHadithSharkh.BookID.ToString)), Fix(m_aAnalyzers(tabAnalysis.SelectedIndex).SelectedItemPositionGet(ColumnsAnalyzerHadithSharkh.ParagraphID.ToString)))

   End Sub


   '' handle btnPrev's click event
   Private Sub btnPrev_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAyatTafseerPrev.Click, btnHadithTakhreejPrev.Click, _
               btnFamousPrev.Click, btnGhareebPrev.Click, btnSubjectsPrev.Click
      ' Steps the selected analyzer back one item, asks the parent book to redisplay its document,
      ' and refreshes the buttons for the new position; ParentCustom must hold a frmChildBook
      ' here.
      If tabAnalysis.SelectedIndex = -1 Then Return

      m_aAnalyzers(tabAnalysis.SelectedIndex).ItemLoadPrevious()
      CType(m_frmParentCustom, frmChildBook).DisplayDocument()
      ButtonsEnable()

      If tabAnalysis.SelectedTab Is tpSubjects Then
         dgvSubjects.Invalidate()
      End If
   End Sub

   '' handle btnNext's click event
   Private Sub btnNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAyatTafseerNext.Click, _
                                                                                           btnHadithTakhreejNext.Click, _
                                                                                           btnFamousNext.Click, _
                                                                                           btnGhareebNext.Click, _
                                                                                           btnSubjectsNext.Click
        ' Mirrors btnPrev_Click, stepping forward with ItemLoadNext before the same redisplay,
        ' button refresh and Subjects repaint.
        If tabAnalysis.SelectedIndex = -1 Then Return

      m_aAnalyzers(tabAnalysis.SelectedIndex).ItemLoadNext()
      CType(m_frmParentCustom, frmChildBook).DisplayDocument()
      ButtonsEnable()

      If tabAnalysis.SelectedTab Is tpSubjects Then
         dgvSubjects.Invalidate()
      End If
   End Sub

   '' handle btnFullScreen's click event
   Private Sub btnFullScreen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAyatTafseerFullScreen.Click, btnFamousFullScreen.Click, _
                                                                                                       btnGhareebFullScreen.Click, btnHadithSharkhFullScreen.Click, _
                                                                                                       btnHadithTakhreejFullScreen.Click, tsmiFullScreen.Click
       ' Copies the selected tab's current browser HTML into the shared dialog and shows it
       ' modally; on the Subjects tab no branch matches and the dialog gets an empty body.
       If tabAnalysis.SelectedTab Is Nothing Then Return
       Dim strHTML As String = ""

       If tabAnalysis.SelectedTab Is tpAyatTafseer Then
           strHTML = wbAyatTafseer.Document.Body.InnerHtml
       ElseIf tabAnalysis.SelectedTab Is tpHadithTakhreej Then
           strHTML = wbHadithTakhreej.Document.Body.InnerHtml
       ElseIf tabAnalysis.SelectedTab Is tpFamous Then
           strHTML = wbFamous.Document.Body.InnerHtml
       ElseIf tabAnalysis.SelectedTab Is tpGhareeb Then
           strHTML = wbGhareeb.Document.Body.InnerHtml
       ElseIf tabAnalysis.SelectedTab Is tpHadithSharkh Then
           strHTML = wbHadithSharkh.Document.Body.InnerHtml
       End If

       m_frmContentFullScreen.HTMLBody = strHTML
       m_frmContentFullScreen.ShowDialog()
   End Sub
#End Region

#Region "Member Variables"

   ''' <summary>
   ''' It is also held True while the setter adds the new pages, not only while it clears them.
   ''' </summary>
   Private m_bIsTabClearing As Boolean ' is True when clearing tabAnalysis
   Private m_frmParentCustom As Form ' The child form that's parent to this form
   Private m_aAnalyzers() As IAnalyzer ' Array of analyzers that represent them available in this text
   ''' <summary>
   ''' Created once in the constructor and reused by every full-screen click, with only its HTMLBody
   ''' replaced.
   ''' </summary>
   Private m_frmContentFullScreen As frmDlgContentFullScreen
#End Region

End Class
End Namespace
