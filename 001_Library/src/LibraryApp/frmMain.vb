' Builds and runs the main MDI window of a book library. The constructor loads a skin, and the
' Load handler then sets the MDI background image, builds the menus and toolbar, creates a hidden
' favorites docking pane and maximizes the window. Every menu item, toolbar button and key binding
' carries a numeric command ID. CommandBars_Execute dispatches on that ID, mostly by showing a
' modal dialog and, on OK, opening a book child through CreateChildBook, while
' CommandBars_UpdateEvent uses the same IDs to check or enable controls. The favorites pane ID
' 40200 ties together the pane's creation, its attach handler, toggle command 10204 and that
' command's checked state.
Imports XtremeCommandBars
Imports XtremeDockingPane
Imports XtremeSkinFramework

Namespace LibraryApp
Partial Public Class frmMain

    ''' <summary>
    ''' Built on the first attach of pane 40200 and then reused on every later attach instead of
    ''' building a new form.
    ''' </summary>
    Protected m_paneFavorites As frmPaneFavorites

    Public Sub New()

        ' The license text is set on the global settings before the skin control below is created.
        Dim globalSettings As New XtremeSkinFramework.SkinFrameworkGlobalSettings
        globalSettings.License = "Skin Framework Control Copyright (c) 2003-2011 Codejock Software" + Environment.NewLine + "PRODUCT-ID: Codejock.SkinFramework.ActiveX.v15.0" + Environment.NewLine + "VALIDATE-CODE: <validate-code>"

        ' The skin control is created, initialized and added to the form before
        ' InitializeComponent. It then loads the NormalBlue.ini scheme from Skin.cjstyles in the
        ' executable's folder, and OnVisibleChanged applies it to the window.
        skinFramework = New AxXtremeSkinFramework.AxSkinFramework
        skinFramework.BeginInit()
        Me.Controls.Add(skinFramework)
        skinFramework.EndInit()

        skinFramework.LoadSkin(Application.StartupPath + "\Skin.cjstyles", "NormalBlue.ini")

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.

    End Sub

#Region "Globals"

    ''' <summary>
    ''' Creates a child window for one book under this MDI parent. The child is shown before
    ''' InitChildBookDockingPanes runs, so it already has its window when the panes are set up. The
    ''' caller then fills the child through one of its Load methods, for example LoadByBook or
    ''' LoadBySearch, as CommandBars_Execute does.
    ''' </summary>
    Public Function CreateChildBook(ByVal strTitle As String, ByVal bIsSearchable As Boolean) As frmChildBook

        Dim form As New frmChildBook(bIsSearchable)
        form.MdiParent = Me
        form.Text = strTitle
        form.Show()

        form.InitChildBookDockingPanes()

        Me.Refresh()

        Return form

    End Function

    ''' <summary>
    ''' A menu item and a Standard toolbar button that do the same thing share one ID. For example,
    ''' 10201 appears both in the View popup and on the toolbar, so a single case in
    ''' CommandBars_Execute and CommandBars_UpdateEvent serves both. The popups themselves are added
    ''' with ID 0.
    ''' </summary>
    Private Sub InitCommandBars()

        ' Add the View popup
        Dim popupView As CommandBarPopup = CType(CommandBars.ActiveMenuBar.Controls.Add(XTPControlType.xtpControlPopup, 0, "عرض", -1, False), CommandBarPopup)
        Dim commandbarView = popupView.CommandBar.Controls
        commandbarView.Add(XTPControlType.xtpControlButton, 10201, "المراجع ...", -1, False)
        commandbarView.Add(XTPControlType.xtpControlButton, 10202, "تعليقات المستخدم ...", -1, False)
        commandbarView.Add(XTPControlType.xtpControlButton, 10203, "المجالات ...", -1, False)
        commandbarView.Add(XTPControlType.xtpControlButton, 10204, "المفضلات", -1, False)
        commandbarView.Add(XTPControlType.xtpControlButton, 10205, "الإعدادات", -1, False)
        ' BeginGroup on the exit command 10206 sets it apart from the other View items with a
        ' separator.
        Dim controlGroupStart = commandbarView.Add(XTPControlType.xtpControlButton, 10206, "خروج", -1, False)
        controlGroupStart.BeginGroup = True

        ' Add the Indices popup
        Dim popupIndices As CommandBarPopup = CType(CommandBars.ActiveMenuBar.Controls.Add(XTPControlType.xtpControlPopup, 0, "فهارس", -1, False), CommandBarPopup)
        Dim commandbarIndices = popupIndices.CommandBar.Controls
        commandbarIndices.Add(XTPControlType.xtpControlButton, 10301, "آيات", -1, False)
        commandbarIndices.Add(XTPControlType.xtpControlButton, 10304, "رجال", -1, False)
        commandbarIndices.Add(XTPControlType.xtpControlButton, 10305, "نساء", -1, False)

        ' Add the Search popup
        Dim popupSearch As CommandBarPopup = CType(CommandBars.ActiveMenuBar.Controls.Add(XTPControlType.xtpControlPopup, 0, "بحث", -1, False), CommandBarPopup)
        Dim commandbarSearch = popupSearch.CommandBar.Controls
        commandbarSearch.Add(XTPControlType.xtpControlButton, 10401, "نصي", -1, False)
        commandbarSearch.Add(XTPControlType.xtpControlButton, 10402, "موضوعي", -1, False)

        ' Add the Windows popup
        Dim popupWindow As CommandBarPopup = CType(CommandBars.ActiveMenuBar.Controls.Add(XTPControlType.xtpControlPopup, 0, "نوافذ", -1, False), CommandBarPopup)
        Dim commandbarWindow = popupWindow.CommandBar.Controls
        commandbarWindow.Add(XTPControlType.xtpControlButton, 10502, "ترتيب أفقي", -1, False)
        commandbarWindow.Add(XTPControlType.xtpControlButton, 10503, "ترتيب رأسي", -1, False)
        ' Cascade (10501) is added after the two tile commands, so the menu order does not follow
        ' the ID order.
        commandbarWindow.Add(XTPControlType.xtpControlButton, 10501, "متجاور", -1, False)
        Dim controlCloseWindow = commandbarWindow.Add(XTPControlType.xtpControlButton, 10504, "غلق النافذة الحالية", -1, False)
        controlCloseWindow.BeginGroup = True
        commandbarWindow.Add(XTPControlType.xtpControlButton, 10505, "غلق جميع النوافذ", -1, False)
        ' BeginGroup also sets the window list entry apart from the close commands above it.
        Dim controlWindowList As CommandBarControl = commandbarWindow.Add(XTPControlType.xtpControlButton, 35000, "+Window List", -1, False)
        controlWindowList.BeginGroup = True

        ' Add the Help popup
        Dim popupHelp As CommandBarPopup = CType(CommandBars.ActiveMenuBar.Controls.Add(XTPControlType.xtpControlPopup, 0, "مساعدة", -1, False), CommandBarPopup)
        popupHelp.CommandBar.Controls.Add(XTPControlType.xtpControlButton, 10601, "مساعدة", -1, False)
        popupHelp.CommandBar.Controls.Add(XTPControlType.xtpControlButton, 10602, "عن البرنامج", -1, False)

        ' Create the Standard toolbar
        Dim commandBarStandard As CommandBar = CommandBars.Add("Standard", XTPBarPosition.xtpBarTop)
        commandBarStandard.ShowExpandButton = False
        commandBarStandard.ShowTextBelowIcons = True
        Dim commandbarStandardControls = commandBarStandard.Controls

        commandbarStandardControls.Add(XTPControlType.xtpControlButton, 10201, "المراجع", -1, False)
        commandbarStandardControls.Add(XTPControlType.xtpControlButton, 10301, "الفهارس", -1, False)
        commandbarStandardControls.Add(XTPControlType.xtpControlButton, 10401, "البحث النصي", -1, False)
        commandbarStandardControls.Add(XTPControlType.xtpControlButton, 10402, "البحث الموضوعي", -1, False)

        controlGroupStart = commandbarStandardControls.Add(XTPControlType.xtpControlButton, 10202, "تعليقات المستخدم", -1, False)
        controlGroupStart.BeginGroup = True

        commandbarStandardControls.Add(XTPControlType.xtpControlButton, 10203, "المجالات", -1, False)
        commandbarStandardControls.Add(XTPControlType.xtpControlButton, 10204, "المفضلات", -1, False)
        commandbarStandardControls.Add(XTPControlType.xtpControlButton, 10205, "الإعدادات", -1, False)

        ' Add the keyboard short cuts (8 = Ctrl, 16 = Alt, 78 = N, 115 = F4)
        CommandBars.KeyBindings.Add(8, 78, 10201)
        ' Alt+F4 runs the exit command 10206 and Ctrl+F4 closes the active child (10504), so both
        ' shortcuts go through CommandBars_Execute like the menu items.
        CommandBars.KeyBindings.Add(16, 115, 10206)
        CommandBars.KeyBindings.Add(8, 115, 10504)

        ' Specify the CommandBars MDIClient
        Dim control As System.Windows.Forms.Control
        ' The MdiClient is the control that holds the child windows, and its handle is what the
        ' command bars need for the tab workspace set up below.
        For Each control In Me.Controls
            If TypeOf control Is System.Windows.Forms.MdiClient Then
                CommandBars.SetMDIClient(control.Handle.ToInt32())
            End If
        Next

        ' Use the ImageManager control to supply bitmap icons to the CommandBar control
        CommandBars.Icons = ImageManager.Icons

        ' Add a tab workspace
        CommandBars.Options.LargeIcons = True
        ' Passing True shows the MDI children as tabs. The flags add a close button to the tabs,
        ' and tooltips are always shown on them.
        Dim workspace As XtremeCommandBars.TabWorkspace = CommandBars.ShowTabWorkspace(True)
        workspace.PaintManager.ToolTipBehaviour = XtremeCommandBars.XTPTabToolTipBehaviour.xtpTabToolTipAlways
        workspace.Flags = XtremeCommandBars.XTPWorkspaceButtons.xtpWorkspaceShowCloseTab
        workspace.ThemedBackColor = False

    End Sub

    ''' <summary>
    ''' Must run after InitCommandBars, because the pane manager is first linked to the command bars
    ''' through their dispatch object and then uses the same MdiClient handle.
    ''' </summary>
    Private Sub InitMDIDockingPanes()

        MDIDockingPaneManager.SetCommandBars(CommandBars.GetDispatch())
        MDIDockingPaneManager.Options.ThemedFloatingFrames = True

        ' Specify the MDIdockingPane MDIClient
        Dim control As System.Windows.Forms.Control
        For Each control In Me.Controls
            If TypeOf control Is System.Windows.Forms.MdiClient Then
                MDIDockingPaneManager.SetMDIClient(control.Handle.ToInt32())
            End If
        Next

        Dim pane As XtremeDockingPane.Pane
        ' Creates favorites pane 40200 docked on the left with size 350 by 200 and hides it at
        ' once. Its options stop it from being closed by its own caption button or floated, so
        ' command 10204 is the only way the shown code opens or closes it.
        pane = MDIDockingPaneManager.CreatePane(40200, 350, 200, XtremeDockingPane.DockingDirection.xtpPaneDockLeft, Nothing)
        pane.Title = "المفضلات"
        pane.Options = XtremeDockingPane.PaneOptions.xtpPaneNoCloseable Or XtremeDockingPane.PaneOptions.xtpPaneNoFloatable
        MDIDockingPaneManager.HidePane(pane)

        ' Load the image icons for Pane and Toolbox
        Dim IDs(9) As Integer
        IDs(0) = 40100
        IDs(1) = 40200
        MDIDockingPaneManager.Icons.LoadBitmap(Program.IconsBitmapFilePath, IDs, XtremeDockingPane.XTPImageState.xtpImageNormal)

        MDIDockingPaneManager.Options.LunaColors = True

        ' Disable 3D gradient effect for the collapsed tab control
        MDIDockingPaneManager.TabPaintManager.OneNoteColors = False
        MDIDockingPaneManager.PanelPaintManager.OneNoteColors = False

        ' Help MDI skinning
        MDIDockingPaneManager.TabPaintManager.ClientFrame = XtremeDockingPane.XTPTabClientFrame.xtpTabFrameNone
        MDIDockingPaneManager.Options.ShowDockingContextStickers = True
        MDIDockingPaneManager.Options.StickerStyle = XtremeDockingPane.DockingContextStickerStyle.xtpPaneStickerStyleVisualStudio2005
        MDIDockingPaneManager.Options.AlphaDockingContext = True
        MDIDockingPaneManager.Options.ShowCaptionMaximizeButton = True
        MDIDockingPaneManager.Options.CloseGroupOnButtonClick = True
        MDIDockingPaneManager.Options.HideGroupOnButtonClick = True

    End Sub

    ''' <summary>
    ''' Chooses an embedded JPEG that matches the primary monitor size. Each of the five listed
    ''' sizes maps to a resource named width-height.jpg; for example, 1280 by 800 gives
    ''' "1280-800.jpg". Any other size, such as 1920 by 1080, falls back to "1024-768.jpg". The
    ''' image goes on the MdiClient, not on the form, because that control fills the client area
    ''' behind the children.
    ''' </summary>
    Private Sub LoadBackgroundImage()
        Dim ScreenHeight = SystemInformation.PrimaryMonitorSize.Height
        Dim ScreenWidth = SystemInformation.PrimaryMonitorSize.Width
        Dim fs As System.IO.Stream

        If (ScreenWidth = 800 AndAlso ScreenHeight = 600) OrElse _
                         (ScreenWidth = 1024 AndAlso ScreenHeight = 768) OrElse _
                         (ScreenWidth = 1280 AndAlso ScreenHeight = 720) OrElse _
                         (ScreenWidth = 1280 AndAlso ScreenHeight = 768) OrElse _
                         (ScreenWidth = 1280 AndAlso ScreenHeight = 800) Then
            fs = Me.GetType.Assembly.GetManifestResourceStream(ScreenWidth.ToString + "-" + ScreenHeight.ToString + ".jpg")
        Else
            fs = Me.GetType.Assembly.GetManifestResourceStream("1024-768.jpg")
        End If

        Me.BackgroundImageLayout = ImageLayout.Stretch

        For Each control As Control In Me.Controls
            If TypeOf control Is MdiClient Then
                control.RightToLeft = Windows.Forms.RightToLeft.No
                control.BackgroundImage = Image.FromStream(fs)
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Same as the overload above, but reads the image from a file on disk. If strPath does not
    ''' exist, nothing on the MdiClient changes.
    ''' </summary>
    Private Sub LoadBackgroundImage(ByVal strPath As String)
        Me.BackgroundImageLayout = ImageLayout.Stretch

        If System.IO.File.Exists(strPath) Then
            Dim fs As System.IO.FileStream = System.IO.File.OpenRead(strPath)
            fs.Position = 0
            For Each control As Control In Me.Controls
                If TypeOf control Is MdiClient Then
                    control.RightToLeft = Windows.Forms.RightToLeft.No
                    control.BackgroundImage = Image.FromStream(fs)
                    Exit For
                End If
            Next
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Shared across all frmMain instances, and each constructor call replaces it. OnVisibleChanged
    ''' reads it to apply the skin.
    ''' </summary>
    Public Shared skinFramework As AxXtremeSkinFramework.AxSkinFramework

#Region "Events"

    ''' <summary>
    ''' The order matters: the background goes on first, then the command bars, then the docking
    ''' panes, which depend on the command bars. Maximizing comes last, once every part is built.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        LoadBackgroundImage()
        InitCommandBars()
        InitMDIDockingPanes()
        Me.WindowState = FormWindowState.Maximized
    End Sub

    Private Sub frmMain_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Runs on Shown, after the first display, so the keyboard layout switches to Arabic at the
        ' point the user can start typing.
        General.Functions.ChangeKeyboardLayoutToArabic()
    End Sub

    Protected Overrides Sub OnVisibleChanged(ByVal e As EventArgs)
        MyBase.OnVisibleChanged(e)

        ' Applies the skin again each time the form becomes visible, using the form's current
        ' window handle.
        If Me.Visible Then
            skinFramework.ApplyWindow(Me.Handle.ToInt32())
        End If
    End Sub

    ''' <summary>
    ''' Dispatches on the command ID shared by menu items, toolbar buttons and key bindings. Most
    ''' cases show a modal dialog and only act on OK, where they open a new child through
    ''' CreateChildBook. Children from the indices and search dialogs are created searchable;
    ''' children opened from the books or comments dialogs are not.
    ''' </summary>
    Private Sub CommandBars_Execute(ByVal sender As System.Object, ByVal e As AxXtremeCommandBars._DCommandBarsEvents_ExecuteEvent) Handles CommandBars.Execute

        Select Case e.control.Id

            Case 10201 'View Books

                Dim form As New frmDlgBooks
                If form.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    ' Create New Child
                    Dim NewChild As frmChildBook = Me.CreateChildBook(form.BookName, False)
                    NewChild.LoadByBook(form.BookID)
                End If

            Case 10202 'View Comments

                ' Each new dialog starts unfiltered, so the count below is of every comment.
                Program.LibraryFacade.Comments.FilterByComment("")
                ' With no comments at all, the user gets a right-aligned information message and
                ' the comments dialog is never opened.
                If Program.LibraryFacade.Comments.CommentsDataView.Count = 0 Then
                    MessageBox.Show("معذرة، لا توجد تعليقات للمستخدم حاليا", "التعليقات", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                    Return 'Comments Just Deleted so no Comments exist
                End If

                Dim form As New frmDlgComments()
                If form.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    ' Create New Child
                    Dim NewChild As frmChildBook = Me.CreateChildBook(form.BookName, False)
                    ' The child loads the book picked in the comments dialog at the paragraph that
                    ' comment belongs to.
                    NewChild.LoadByBookandParagraph(form.BookID, form.ParagraphID)
                End If

            Case 10203 'View Scopes

                Dim form As New frmDlgScopes()
                form.ShowDialog()

            Case 10204 ' View Favorite List

                Dim dockingPane As Pane
                dockingPane = Me.MDIDockingPaneManager.FindPane(40200)

                ' Toggles the favorites pane: a closed pane is shown, an open one is closed.
                ' CommandBars_UpdateEvent mirrors this state as the button's check mark.
                If dockingPane.Closed Then
                    Me.MDIDockingPaneManager.ShowPane(40200)
                Else
                    dockingPane.Close()
                End If


            Case 10205 ' View Settings

                ' The font settings live inside the library HTML file, which is read whole using
                ' the system default encoding and later written back with the same encoding.
                Dim reader As New System.IO.StreamReader(Program.LibraryHTMLFilePath, System.Text.Encoding.Default)
                Dim strContents As String = reader.ReadToEnd
                reader.Close()

                'Get the font family and font size
                Dim rxMain As New System.Text.RegularExpressions.Regex("body { font-family:'(?<FontFamily>.+?)'; font-size:(?<FontSize>\d+)pt; text-align:justify; }", System.Text.RegularExpressions.RegexOptions.Singleline)
                Dim mMain As System.Text.RegularExpressions.Match = rxMain.Match(strContents)

                Dim form As New frmDlgSettings()
                form.FontFamily = mMain.Groups(1).Value
                form.FontSize = mMain.Groups(2).Value
                If form.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    Dim bIsChanged As Boolean = False
                    ' The size is replaced before the family because it comes later in the text.
                    ' Editing it first leaves the family group's Index still pointing at the right
                    ' place. If the family were replaced first with a longer name, the size's
                    ' Index would be off by the difference in length.
                    If mMain.Groups(2).Value <> form.FontSize Then
                        strContents = strContents.Remove(mMain.Groups(2).Index, mMain.Groups(2).Length)
                        strContents = strContents.Insert(mMain.Groups(2).Index, form.FontSize)
                        bIsChanged = True
                    End If
                    If mMain.Groups(1).Value <> form.FontFamily Then
                        strContents = strContents.Remove(mMain.Groups(1).Index, mMain.Groups(1).Length)
                        strContents = strContents.Insert(mMain.Groups(1).Index, form.FontFamily)
                        bIsChanged = True
                    End If
                    If bIsChanged Then
                        ' The file is rewritten only when something changed.
                        Dim writer As New System.IO.StreamWriter(Program.LibraryHTMLFilePath, False, System.Text.Encoding.Default)
                        writer.Write(strContents)
                        writer.Close()

                        ' Every open child gets the new font at once, so open books show it
                        ' without being reopened.
                        For Each child As LibraryApp.frmChildBook In Me.MdiChildren
                            child.UpdateSetting(form.FontFamily, form.FontSize)
                        Next
                    End If
                End If


            Case 10206 ' Exit

                Me.Close()

            Case 10301 ' Indices->Verses

                ' The three index commands differ only in the index type they pass. Each opens a
                ' searchable child filled from the dialog's SearchResult, with the dialog's Title
                ' as the window caption.
                Dim form As New frmDlgIndices(Library.IndicesTypes.Verses)
                If form.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    ' Create New Child
                    Dim NewChild As frmChildBook = Me.CreateChildBook(form.Title, True)
                    NewChild.LoadBySearch(form.SearchResult)
                End If

            Case 10304 ' Indices->Men

                Dim form As New frmDlgIndices(Library.IndicesTypes.Men)
                If form.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    ' Create New Child
                    Dim NewChild As frmChildBook = Me.CreateChildBook(form.Title, True)
                    NewChild.LoadBySearch(form.SearchResult)
                End If

            Case 10305 ' Indices->Women

                Dim form As New frmDlgIndices(Library.IndicesTypes.Women)
                If form.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    ' Create New Child
                    Dim NewChild As frmChildBook = Me.CreateChildBook(form.Title, True)
                    NewChild.LoadBySearch(form.SearchResult)
                End If

            Case 10401 ' Search by text

                ' Text search and subject search share one dialog class and differ only in the
                ' search type passed to it.
                Dim form As New frmDlgSearch(frmDlgSearch.SearchTypes.Text)
                If form.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    ' Create New Child
                    Dim NewChild As frmChildBook = Me.CreateChildBook(form.Title, True)
                    NewChild.LoadBySearch(form.SearchResult)
                End If

            Case 10402 ' Search by subjects

                Dim form As New frmDlgSearch(frmDlgSearch.SearchTypes.Subjects)
                If form.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    ' Create New Child
                    Dim NewChild As frmChildBook = Me.CreateChildBook(form.Title, True)
                    NewChild.LoadBySearch(form.SearchResult)
                End If

            Case 10501 ' Window Cascade
                ' These layout commands are enabled only while more than one child is open (see
                ' CommandBars_UpdateEvent).
                Me.LayoutMdi(System.Windows.Forms.MdiLayout.Cascade)

            Case 10502 'Horizontal Layout
                Me.LayoutMdi(System.Windows.Forms.MdiLayout.TileHorizontal)

            Case 10503 ' Vertical Layout
                Me.LayoutMdi(System.Windows.Forms.MdiLayout.TileVertical)

            Case 10504 'Close Window
                ' Guarded because ActiveMdiChild is Nothing when no child is active, for example
                ' when Ctrl+F4 is pressed with no windows open.
                If Me.ActiveMdiChild IsNot Nothing Then Me.ActiveMdiChild.Close()

            Case 10505 'Close All Window
                ' MdiChildren returns an array, so closing forms inside the loop does not disturb
                ' the iteration.
                For Each form As System.Windows.Forms.Form In Me.MdiChildren
                    form.Close()
                Next

            Case 10601 ' Help

                Help.ShowHelp(Me, "Data\Help.chm", HelpNavigator.TableOfContents)

            Case 10602 ' About form

                Dim form As New frmDlgAbout
                form.ShowDialog()

            Case Else
                ' Any command ID without its own case just reports its caption in a message box.
                MessageBox.Show(e.control.Caption + " clicked", "Button Clicked")
        End Select

    End Sub

    ''' <summary>
    ''' Runs for each control to refresh its state. Only the IDs below are changed; every other
    ''' control keeps its state.
    ''' </summary>
    Private Sub CommandBars_UpdateEvent(ByVal sender As Object, ByVal e As AxXtremeCommandBars._DCommandBarsEvents_UpdateEvent) Handles CommandBars.UpdateEvent
        Select Case e.control.Id

            Case 10204 ' View Pane button

                ' The button shows as checked while the favorites pane is open, matching the
                ' toggle in CommandBars_Execute.
                e.control.Checked = Not Me.MDIDockingPaneManager.FindPane(40200).Closed

            Case 10501, 10502, 10503 ' Window Commands

                ' Arranging needs at least two windows. With one child open, cascade and tile are
                ' disabled while the close commands stay enabled.
                e.control.Enabled = (Me.MdiChildren.Length > 1)

            Case 10504, 10505 ' Window Commands

                ' The close commands are enabled as soon as any child is open.
                e.control.Enabled = (Me.MdiChildren.Length <> 0)

        End Select
    End Sub

    ''' <summary>
    ''' Called when a pane needs its content window. Only the favorites pane 40200 is handled here.
    ''' </summary>
    Private Sub MDIDockingPaneManager_AttachPaneEvent(ByVal sender As Object, ByVal e As AxXtremeDockingPane._DDockingPaneEvents_AttachPaneEvent) Handles MDIDockingPaneManager.AttachPaneEvent

        Select Case e.item.Id

            Case 40200 ' Favorite list

                If m_paneFavorites Is Nothing Then
                    m_paneFavorites = New frmPaneFavorites
                End If
                ' The pane hosts the favorites form by taking its window handle.
                e.item.Handle = m_paneFavorites.Handle.ToInt32()

        End Select

    End Sub

#End Region

End Class
End Namespace
