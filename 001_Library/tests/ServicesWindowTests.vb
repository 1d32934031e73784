Imports System.IO

''' <summary>
''' The book window's text services pane, the settings, the window commands, about, help and exit,
''' each started from the main window as a click starts it.
''' </summary>
Public Class ServicesPaneTests

    ''' <summary>Opens a book of the books dialog (its row in display order), as a user does.</summary>
    Friend Shared Function OpenBook(ByVal frm As LibraryApp.frmMain, Optional ByVal nRow As Integer = 0) As Form
        Ui.InDialog(Sub() Ui.Click(frm, 10201),
                 Sub(dlg)
                     Ui.Find(Of AxXtremeReportControl.AxReportControl)(dlg, "rcBooks").Rows.Row(nRow).Selected = True
                     Application.DoEvents()
                     Ui.Find(Of Button)(dlg, "btnDisplay").PerformClick()
                 End Sub)
        Return frm.ActiveMdiChild
    End Function


    ''' <summary>Clicks a button of the book window's toolbar.</summary>
    Private Shared Sub Tool(ByVal book As Form, ByVal strName As String)
        Ui.Find(Of ToolStrip)(book, "tsParagraph").Items(strName).PerformClick()
        Application.DoEvents()
    End Sub

    ''' <summary>Clicks a button of the pane, which must be enabled.</summary>
    Private Shared Sub Press(ByVal pane As Form, ByVal strName As String)
        Dim btn As Button = Ui.Find(Of Button)(pane, strName)
        Assert.True(btn.Enabled, strName & " is disabled")
        btn.PerformClick()
        Application.DoEvents()
    End Sub

    <Fact>
    Public Sub ShowsTheServicesOfTheTextAndStepsOpensAndShowsAnItemFullScreen()
        Dim frm As LibraryApp.frmMain = Ui.StartMainWindow()
        Try
            Dim book As Form = OpenBook(frm)
            Tool(book, "tsbDocNext")
            Assert.Contains("باب فضل العلم", Ui.BodyText(book))
            Tool(book, "tsbDocShowHideAnalysis")
            Dim pane As Form = Ui.Find(Of Form)(book, "frmPaneAnalysis")
            Dim tabs As TabControl = Ui.Find(Of TabControl)(pane, "tabAnalysis")
            ' Paragraph 2 cites every kind of service: one tab for each.
            Assert.Equal(New String() {"الآيات", "التخريج", "الأعلام", "غريب الكلمات", "الموضوعات", "شرح الحديث"},
                         tabs.TabPages.Cast(Of TabPage)().Select(Function(p) p.Text).ToArray())

            ' The grids show their first row's cells: the tafseer's book, the takhreej's source and
            ' the subject's title.
            Dim cells As New List(Of String)
            For Each strTab As String In New String() {"AyatTafseer", "HadithTakhreej", "Subjects"}
                tabs.SelectedTab = tabs.TabPages("tp" & strTab)
                Application.DoEvents()
                Dim row As DataGridViewRow = Ui.Find(Of DataGridView)(pane, "dgv" & strTab).Rows(0)
                cells.Add(String.Join("|", row.Cells.Cast(Of DataGridViewCell)().Where(Function(c) c.Visible).Select(Function(c) CStr(c.FormattedValue))))
            Next
            Assert.Equal(New String() {"تفسير الآيات الميسر", "جامع الآداب|كتاب العلم|2", "العلم"}, cells.ToArray())

            ' Rare words: the tab shows the first word's entry and the text links each rare word.
            tabs.SelectedTab = tabs.TabPages("tpGhareeb")
            Application.DoEvents()
            Assert.Contains("سلك، أي دخل ومشى", Ui.BodyText(pane, "wbGhareeb"))
            Dim wb As WebBrowser = Ui.Find(Of WebBrowser)(book, "wbContent")
            Assert.Equal(2, wb.Document.GetElementsByTagName("a").Count)
            wb.Document.GetElementsByTagName("a")(1).RaiseEvent("onclick")
            Application.DoEvents()
            Assert.Contains("يلتمس، أي يطلب", Ui.BodyText(pane, "wbGhareeb"))
            Assert.Equal("يَلْتَمِسُ", wb.Document.GetElementsByTagName("a").Cast(Of HtmlElement)().Single(Function(a) a.GetAttribute("class") = "AnalyzerSelected").InnerText)
            Assert.False(Ui.Find(Of Button)(pane, "btnGhareebNext").Enabled)
            Press(pane, "btnGhareebPrev")
            Assert.Contains("سلك، أي دخل ومشى", Ui.BodyText(pane, "wbGhareeb"))
            Assert.False(Ui.Find(Of Button)(pane, "btnGhareebPrev").Enabled)
            Press(pane, "btnGhareebNext")
            Assert.Contains("يلتمس، أي يطلب", Ui.BodyText(pane, "wbGhareeb"))

            ' Full screen shows the same entry; its close button closes it.
            Dim strShown As String = Nothing
            Ui.InDialog(Sub() Press(pane, "btnGhareebFullScreen"),
                     Sub(dlg)
                         strShown = dlg.Text & "|" & Ui.Find(Of WebBrowser)(dlg, "wbContent").Document.Body.InnerHtml
                         Ui.Find(Of Button)(dlg, "btnClose").PerformClick()
                     End Sub)
            Assert.Equal("خدمات النص|" & Ui.Find(Of WebBrowser)(pane, "wbGhareeb").Document.Body.InnerHtml, strShown)

            ' The source book opens in a new window at the entry's paragraph (book 4, paragraph 1).
            Press(pane, "btnGhareebLoadPosition")
            Assert.Equal(2, frm.MdiChildren.Length)
            Dim source As Form = frm.MdiChildren.Single(Function(f) f IsNot book)
            Assert.Equal("شرح جامع الآداب", source.Text)
            Assert.Contains("قوله: يلتمس، أي يطلب", Ui.BodyText(source))

            ' The first tab showed its first item (the tafseer of 39:9) when the pane opened.
            tabs.SelectedIndex = 0
            Application.DoEvents()
            Assert.Contains("نفي للمساواة", Ui.BodyText(pane, "wbAyatTafseer"))

            ' Closing the pane takes the services' links out of the text.
            Tool(book, "tsbDocShowHideAnalysis")
            Assert.Equal(0, wb.Document.GetElementsByTagName("a").Count)
        Finally
            frm.Close()
        End Try
    End Sub

    <Fact>
    Public Sub SaysSoWhenTheTextHasNoServices()
        Dim frm As LibraryApp.frmMain = Ui.StartMainWindow()
        Try
            ' Paragraph 1 of مختصر السنن has no services. The label is shown on top: the screen
            ' holds its colour at the pane's middle.
            Dim book As Form = OpenBook(frm, 1)
            Assert.Equal("مختصر السنن", book.Text)
            Tool(book, "tsbDocShowHideAnalysis")
            Dim pane As Form = Ui.Find(Of Form)(book, "frmPaneAnalysis")
            Dim lbl As Label = Ui.Find(Of Label)(pane, "lblNoAnalysis")
            Assert.Equal("لا توجد أي خدمات لهذا النص", lbl.Text)
            lbl.BackColor = Drawing.Color.Red
            Application.DoEvents()
            Using bmp As New Drawing.Bitmap(1, 1)
                Using g As Drawing.Graphics = Drawing.Graphics.FromImage(bmp)
                    g.CopyFromScreen(pane.PointToScreen(New Drawing.Point(pane.ClientSize.Width \ 2, pane.ClientSize.Height \ 2)), Drawing.Point.Empty, bmp.Size)
                End Using
                Assert.Equal(Drawing.Color.Red.ToArgb(), bmp.GetPixel(0, 0).ToArgb())
            End Using
        Finally
            frm.Close()
        End Try
    End Sub
End Class

Public Class ServicesSettingsTests
    <Fact>
    Public Sub WritesTheChosenFontToThePageShellAndAppliesItToOpenBooks()
        Dim frm As LibraryApp.frmMain = Ui.StartMainWindow()
        Try
            Dim book As Form = ServicesPaneTests.OpenBook(frm)
            Dim strShell As String = Path.Combine(Application.StartupPath, "Data", "Library.html")
            Dim strBefore As String = File.ReadAllText(strShell)
            ' Cancel keeps the page shell as it was.
            Ui.InDialog(Sub() Ui.Click(frm, 10205),
                Sub(dlg)
                    Ui.Find(Of ComboBox)(dlg, "cmbFontSize").SelectedItem = "20"
                    Ui.Find(Of Button)(dlg, "btnCancel").PerformClick()
                End Sub)
            Assert.Equal(strBefore, File.ReadAllText(strShell))

            Dim strFont As String = Nothing
            Dim strSize As String = Nothing
            Ui.InDialog(Sub() Ui.Click(frm, 10205),
                Sub(dlg)
                    strSize = Ui.Find(Of ComboBox)(dlg, "cmbFontSize").Text
                    Dim cmbFamily As ComboBox = Ui.Find(Of ComboBox)(dlg, "cmbFontsFamily")
                    cmbFamily.SelectedIndex = cmbFamily.Items.Count - 1
                    strFont = cmbFamily.Text
                    Ui.Find(Of ComboBox)(dlg, "cmbFontSize").SelectedItem = "18"
                    Ui.Find(Of Button)(dlg, "btnOk").PerformClick()
                End Sub)
            ' The dialog opens on the size that the page shell holds.
            Assert.Equal("14", strSize)
            Assert.Contains("body { font-family:'" & strFont & "'; font-size:18pt; text-align:justify; }",
                            File.ReadAllText(strShell))
            Dim strStyle As String = Ui.Find(Of WebBrowser)(book, "wbContent").Document.Body.Style
            Assert.Contains("font-family:'" & strFont & "'", strStyle)
            Assert.Contains("font-size:18pt", strStyle)
        Finally
            frm.Close()
        End Try
    End Sub
End Class

Public Class ServicesWindowsTests
    ''' <summary>Whether a command of the Windows menu is enabled when the user opens the menu.</summary>
    Private Shared Function Enabled(ByVal frm As Form, ByVal nID As Integer) As Boolean
        Dim item As ToolStripItem = Ui.CommandItems(frm, nID)(0)
        Dim menu As ToolStripMenuItem = CType(item.OwnerItem, ToolStripMenuItem)
        menu.ShowDropDown()
        Dim bEnabled As Boolean = item.Enabled
        menu.HideDropDown()
        Return bEnabled
    End Function

    <Fact>
    Public Sub ArrangesListsAndClosesTheBookWindows()
        Dim frm As LibraryApp.frmMain = Ui.StartMainWindow()
        Try
            Assert.False(Enabled(frm, 10504))
            Dim first As Form = ServicesPaneTests.OpenBook(frm, 0)
            Assert.True(Enabled(frm, 10504))
            Assert.False(Enabled(frm, 10501))
            Dim second As Form = ServicesPaneTests.OpenBook(frm, 1)
            Assert.Equal("مختصر السنن", second.Text)
            Assert.True(Enabled(frm, 10501))

            Ui.Click(frm, 10501)
            Assert.Equal(FormWindowState.Normal, first.WindowState)
            Assert.Equal(first.Size, second.Size)
            Assert.NotEqual(first.Location, second.Location)
            Ui.Click(frm, 10502)
            Assert.Equal(first.Width, second.Width)
            Assert.NotEqual(first.Top, second.Top)
            Ui.Click(frm, 10503)
            Assert.Equal(first.Height, second.Height)
            Assert.NotEqual(first.Left, second.Left)

            ' The window list names each book window and activates the chosen one.
            Dim list As ToolStripMenuItem = CType(Ui.CommandItems(frm, 35000)(0), ToolStripMenuItem)
            Assert.Equal(New String() {"جامع الآداب", "مختصر السنن"}, list.DropDownItems.Cast(Of ToolStripItem)().Select(Function(i) i.Text).ToArray())
            list.DropDownItems.Cast(Of ToolStripItem)().Single(Function(i) i.Tag Is first).PerformClick()
            Application.DoEvents()
            Assert.Same(first, frm.ActiveMdiChild)

            Ui.Click(frm, 10504)
            Assert.Same(second, frm.MdiChildren.Single())
            ServicesPaneTests.OpenBook(frm, 2)
            Ui.Click(frm, 10505)
            Assert.Empty(frm.MdiChildren)
            Assert.False(Enabled(frm, 10505))
        Finally
            frm.Close()
        End Try
    End Sub

    <Fact>
    Public Sub AboutShowsTheProgramUntilClosed()
        Dim frm As LibraryApp.frmMain = Ui.StartMainWindow()
        Try
            Dim strAbout As String = Nothing
            Dim about As Form = Nothing
            Ui.InDialog(Sub() Ui.Click(frm, 10602),
                Sub(dlg)
                    about = dlg
                    strAbout = dlg.Text & "|" & Ui.Find(Of Label)(dlg, "lblTitle").Text
                    Ui.Find(Of Button)(dlg, "btnOk").PerformClick()
                End Sub)
            Assert.Equal("حول البرنامج|موسوعة الحديث الشريف", strAbout)
            Assert.False(about.Visible)
        Finally
            frm.Close()
        End Try
    End Sub

    <Fact>
    Public Sub HelpNamesACompiledHelpFileInTheProgramsFolder()
        Dim frm As LibraryApp.frmMain = Ui.StartMainWindow()
        Try
            ' Help.ShowHelp(Me, "Data\Help.chm", ...) does nothing under Mono, so no window shows the
            ' file; the file that it names, in the program's folder, is a compiled help file.
            Assert.Empty(TestEnv.Messages(Sub() Ui.Click(frm, 10601)))
            Dim bytes() As Byte = File.ReadAllBytes(Path.Combine(Application.StartupPath, "Data\Help.chm"))
            Assert.Equal("ITSF", Text.Encoding.ASCII.GetString(bytes, 0, 4))
        Finally
            frm.Close()
        End Try
    End Sub

    <Fact>
    Public Sub ExitClosesTheMainWindowWithItsBooks()
        Dim frm As LibraryApp.frmMain = Ui.StartMainWindow()
        Try
            Dim book As Form = ServicesPaneTests.OpenBook(frm)
            Ui.Click(frm, 10206)
            Assert.True(frm.IsDisposed)
            Assert.True(book.IsDisposed)
        Finally
            If Not frm.IsDisposed Then frm.Close()
        End Try
    End Sub
End Class
