' Stand-in for the Codejock DockingPane ActiveX suite that frmMain (favourites pane beside the MDI
' client) and frmChildBook (index, analysis, comment and search panes) use. A pane is a TabPage in a
' group (a Panel holding a TabControl) docked with a Splitter on one side of the host window: the
' form the manager sits in, or the window that AttachToWindow names. The first time a pane is shown
' AttachPaneEvent is raised, and the form whose Handle the handler gives is hosted in the pane (not
' top-level, no border, filling it). GetClientRect gives the part of the host that the open panes
' leave free, and ResizeEvent is raised whenever that part changes.

Namespace XtremeDockingPane

    Public Enum DockingDirection
        DockLeftOf = 0
        DockRightOf = 1
        DockBottomOf = 2
        xtpPaneDockLeft = DockLeftOf
    End Enum

    <Flags()> _
    Public Enum PaneOptions
        PaneNoCloseable = 1
        PaneNoHideable = 2
        PaneNoFloatable = 4
        xtpPaneNoCloseable = PaneNoCloseable
        xtpPaneNoFloatable = PaneNoFloatable
    End Enum

    Public Enum XTPImageState
        xtpImageNormal = 0
    End Enum

    Public Enum XTPTabClientFrame
        xtpTabFrameNone = 0
    End Enum

    Public Enum DockingContextStickerStyle
        xtpPaneStickerStyleVisualStudio2005 = 0
    End Enum

    Public Enum XTPScaleMode
        xtpScaleDPI = 0
    End Enum

    Public Class Pane
        Friend ReadOnly Manager As AxXtremeDockingPane.AxDockingPane
        Friend ReadOnly Page As New TabPage()
        Friend Group As PaneGroup
        Friend Attached As Boolean
        Friend IsClosed As Boolean
        Private ReadOnly m_nId As Integer

        Friend Sub New(ByVal manager As AxXtremeDockingPane.AxDockingPane, ByVal id As Integer)
            Me.Manager = manager
            m_nId = id
            Page.Tag = Me
        End Sub

        Public ReadOnly Property Id() As Integer
            Get
                Return m_nId
            End Get
        End Property

        Public Property Title() As String
            Get
                Return Page.Text
            End Get
            Set(ByVal value As String)
                Page.Text = value
            End Set
        End Property

        ''' <summary>Accepted: the panes here have no close, float or auto-hide buttons.</summary>
        Public Property Options() As PaneOptions

        ''' <summary>Window handle of the form to host, set by the AttachPaneEvent handler.</summary>
        Public Property Handle() As Integer

        Public ReadOnly Property Closed() As Boolean
            Get
                Return IsClosed
            End Get
        End Property

        Public Sub Close()
            Manager.SetOpen(Me, False)
        End Sub
    End Class

    ''' <summary>Panes shown as tabs in one Panel, docked with its Splitter inside a site.</summary>
    Friend Class PaneGroup
        Friend ReadOnly Box As New Panel()
        Friend ReadOnly Tabs As New TabControl()
        Friend ReadOnly Bar As New Splitter()
        Friend ReadOnly Side As DockStyle
        Friend ReadOnly Site As PaneSite
        Friend ReadOnly Panes As New List(Of Pane)

        Friend Sub New(ByVal site As PaneSite, ByVal side As DockStyle, ByVal cx As Integer, ByVal cy As Integer, ByVal icons As ImageList)
            Me.Site = site
            Me.Side = side
            Tabs.Dock = DockStyle.Fill
            Tabs.ImageList = icons
            Box.Controls.Add(Tabs)
            Box.Dock = side
            Bar.Dock = side
            If side = DockStyle.Bottom Then Box.Height = cy Else Box.Width = cx
            site.Box.Controls.Add(Bar)
            site.Box.Controls.Add(Box)
            site.Groups.Add(Me)
        End Sub
    End Class

    ''' <summary>A Panel docked with its Splitter on one side of the host, holding groups.</summary>
    Friend Class PaneSite
        Friend ReadOnly Box As New Panel()
        Friend ReadOnly Bar As New Splitter()
        Friend ReadOnly Groups As New List(Of PaneGroup)

        Friend Sub New(ByVal host As Control, ByVal side As DockStyle, ByVal cx As Integer, ByVal cy As Integer)
            Box.Dock = side
            Bar.Dock = side
            If side = DockStyle.Bottom Then Box.Height = cy Else Box.Width = cx
            host.Controls.Add(Bar)
            host.Controls.Add(Box)
        End Sub

        ''' <summary>
        ''' Shows the groups that have open panes; the first of them fills the site, the others keep
        ''' their side.
        ''' </summary>
        Friend Sub Refresh()
            Dim shown As List(Of PaneGroup) = Groups.Where(Function(g) g.Panes.Any(Function(p) Not p.IsClosed)).ToList()
            For Each g As PaneGroup In Groups
                Dim bFill As Boolean = (shown.Count > 0 AndAlso g Is shown(0))
                g.Box.Dock = If(bFill, DockStyle.Fill, g.Side)
                g.Box.Visible = shown.Contains(g)
                g.Bar.Visible = shown.Contains(g) AndAlso Not bFill
                If bFill Then g.Box.BringToFront()
            Next
            Box.Visible = shown.Count > 0
            Bar.Visible = shown.Count > 0
        End Sub
    End Class

    Public Class DockingPaneOptions
        Public Property ThemedFloatingFrames() As Boolean
        Public Property LunaColors() As Boolean
        Public Property ShowDockingContextStickers() As Boolean
        Public Property StickerStyle() As DockingContextStickerStyle
        Public Property AlphaDockingContext() As Boolean
        Public Property ShowCaptionMaximizeButton() As Boolean
        Public Property CloseGroupOnButtonClick() As Boolean
        Public Property HideGroupOnButtonClick() As Boolean
    End Class

    Public Class DockingPanePaintManager
        Public Property OneNoteColors() As Boolean
        Public Property ClientFrame() As XTPTabClientFrame
    End Class

    ''' <summary>Pane icons (shown on the panes' tabs), keyed by pane id.</summary>
    Public Class DockingPaneIcons
        Friend ReadOnly Images As New ImageList()
        Private ReadOnly m_manager As AxXtremeDockingPane.AxDockingPane

        Friend Sub New(ByVal manager As AxXtremeDockingPane.AxDockingPane)
            m_manager = manager
        End Sub

        ''' <summary>
        ''' Reads a strip of square images from the bitmap file; image i gets the key ids(i) (0 for
        ''' none). A path written with backslashes is also tried with slashes. A missing file loads
        ''' nothing.
        ''' </summary>
        Public Sub LoadBitmap(ByVal path As String, ByVal ids As Integer(), ByVal state As XTPImageState)
            ' GDI+ reads the file itself, so the backslashes are made this system's separators.
            Dim strFile As String = path.Replace("\"c, IO.Path.DirectorySeparatorChar)
            If Not IO.File.Exists(strFile) Then Return
            Using strip As Image = Image.FromFile(strFile)
                Dim nSize As Integer = strip.Height
                Images.ColorDepth = ColorDepth.Depth32Bit
                Images.ImageSize = New Size(Math.Min(nSize, 256), Math.Min(nSize, 256))
                For i As Integer = 0 To ids.Length - 1
                    If ids(i) = 0 OrElse (i + 1) * nSize > strip.Width Then Continue For
                    Dim icon As New Bitmap(nSize, nSize)
                    Using g As Graphics = Graphics.FromImage(icon)
                        g.DrawImage(strip, New Rectangle(0, 0, nSize, nSize), New Rectangle(i * nSize, 0, nSize, nSize), GraphicsUnit.Pixel)
                    End Using
                    Images.Images.Add(ids(i).ToString(), icon)
                Next
            End Using
            m_manager.ShowIcons()
        End Sub
    End Class

    ''' <summary>Docking order of the controls the stand-ins add to a window.</summary>
    Friend Module HostLayout
        ''' <summary>
        ''' Docked controls are laid out from the last one to the first. The tool strips docked on
        ''' top go to the end (first laid out, keeping their order), the panes follow (the latest
        ''' outermost) and what fills the rest (the MDI client) goes to the front (laid out last).
        ''' </summary>
        Friend Sub Arrange(ByVal host As Control)
            For Each c As Control In host.Controls.Cast(Of Control)().Where(Function(x) x.Dock = DockStyle.Fill).ToList()
                c.BringToFront()
            Next
            For Each c As Control In host.Controls.Cast(Of Control)().Where(Function(x) TypeOf x Is ToolStrip AndAlso x.Dock = DockStyle.Top).ToList()
                c.SendToBack()
            Next
        End Sub
    End Module

End Namespace

Namespace AxXtremeDockingPane

    Public Class _DDockingPaneEvents_AttachPaneEvent
        Inherits EventArgs
        Private ReadOnly m_item As XtremeDockingPane.Pane

        Friend Sub New(ByVal item As XtremeDockingPane.Pane)
            m_item = item
        End Sub

        Public ReadOnly Property item() As XtremeDockingPane.Pane
            Get
                Return m_item
            End Get
        End Property
    End Class

    ''' <summary>The docking pane manager. The control itself is hidden.</summary>
    Public Class AxDockingPane
        Inherits Control
        Implements System.ComponentModel.ISupportInitialize

        Private ReadOnly m_panes As New List(Of XtremeDockingPane.Pane)
        Private ReadOnly m_sites As New List(Of XtremeDockingPane.PaneSite)
        Private ReadOnly m_options As New XtremeDockingPane.DockingPaneOptions
        Private ReadOnly m_icons As XtremeDockingPane.DockingPaneIcons
        Private ReadOnly m_tabPaintManager As New XtremeDockingPane.DockingPanePaintManager
        Private ReadOnly m_panelPaintManager As New XtremeDockingPane.DockingPanePaintManager
        Private m_host As Control
        Private m_bHostHooked As Boolean
        Private m_bAttachPending As Boolean
        Private m_rcFree As Rectangle = New Rectangle(-1, -1, -1, -1)

        Public Event AttachPaneEvent(ByVal sender As Object, ByVal e As _DDockingPaneEvents_AttachPaneEvent)
        Public Event ResizeEvent(ByVal sender As Object, ByVal e As EventArgs)

        Public Sub New()
            Visible = False
            m_icons = New XtremeDockingPane.DockingPaneIcons(Me)
        End Sub

        Public Property OcxState() As AxHost.State

        Public ReadOnly Property Options() As XtremeDockingPane.DockingPaneOptions
            Get
                Return m_options
            End Get
        End Property

        Public ReadOnly Property Icons() As XtremeDockingPane.DockingPaneIcons
            Get
                Return m_icons
            End Get
        End Property

        Public ReadOnly Property TabPaintManager() As XtremeDockingPane.DockingPanePaintManager
            Get
                Return m_tabPaintManager
            End Get
        End Property

        Public ReadOnly Property PanelPaintManager() As XtremeDockingPane.DockingPanePaintManager
            Get
                Return m_panelPaintManager
            End Get
        End Property

        Public Property ScaleMode() As XtremeDockingPane.XTPScaleMode

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub

        ''' <summary>Accepted: the command bars lay out their own bars.</summary>
        Public Sub SetCommandBars(ByVal commandBars As Object)
        End Sub

        ''' <summary>The panes dock beside this MDI client, in the form that holds it.</summary>
        Public Sub SetMDIClient(ByVal hwnd As Integer)
            Dim client As Control = Control.FromHandle(New IntPtr(hwnd))
            If client IsNot Nothing AndAlso client.Parent IsNot Nothing Then SetHost(client.Parent)
        End Sub

        ''' <summary>The panes dock in this window.</summary>
        Public Sub AttachToWindow(ByVal hwnd As Integer)
            Dim window As Control = Control.FromHandle(New IntPtr(hwnd))
            If window IsNot Nothing Then SetHost(window)
        End Sub

        Private Sub SetHost(ByVal window As Control)
            If m_bHostHooked Then RemoveHandler m_host.Resize, AddressOf OnHostChanged
            m_bHostHooked = False
            m_host = window
        End Sub

        Private ReadOnly Property Host() As Control
            Get
                If m_host Is Nothing Then m_host = Parent
                If Not m_bHostHooked Then
                    AddHandler m_host.Resize, AddressOf OnHostChanged
                    m_bHostHooked = True
                End If
                Return m_host
            End Get
        End Property

        Public Function CreatePane(ByVal id As Integer, ByVal cx As Integer, ByVal cy As Integer, ByVal direction As XtremeDockingPane.DockingDirection, ByVal neighbour As XtremeDockingPane.Pane) As XtremeDockingPane.Pane
            Dim pane As New XtremeDockingPane.Pane(Me, id)
            m_panes.Add(pane)
            Place(pane, cx, cy, direction, neighbour)
            AttachLater()
            Return pane
        End Function

        Public Function FindPane(ByVal id As Integer) As XtremeDockingPane.Pane
            Return m_panes.FirstOrDefault(Function(p) p.Id = id)
        End Function

        Public Sub ShowPane(ByVal id As Integer)
            Dim pane As XtremeDockingPane.Pane = FindPane(id)
            If pane Is Nothing Then Return
            SetOpen(pane, True)
            Attach(pane)
        End Sub

        Public Sub HidePane(ByVal pane As XtremeDockingPane.Pane)
            SetOpen(pane, False)
        End Sub

        ''' <summary>Moves the pane into a new group on the given side of the neighbour.</summary>
        Public Sub DockPane(ByVal pane As XtremeDockingPane.Pane, ByVal cx As Integer, ByVal cy As Integer, ByVal direction As XtremeDockingPane.DockingDirection, ByVal neighbour As XtremeDockingPane.Pane)
            Place(pane, cx, cy, direction, neighbour)
            AttachLater()
        End Sub

        ''' <summary>Moves the pane into the neighbour's group, as another tab.</summary>
        Public Sub AttachPane(ByVal pane As XtremeDockingPane.Pane, ByVal neighbour As XtremeDockingPane.Pane)
            MoveTo(pane, neighbour.Group)
        End Sub

        ''' <summary>The part of the host's client area that the open panes leave free.</summary>
        Public Sub GetClientRect(ByRef left As Integer, ByRef top As Integer, ByRef right As Integer, ByRef bottom As Integer)
            Dim rc As Rectangle = FreeRectangle()
            left = rc.Left
            top = rc.Top
            right = rc.Right
            bottom = rc.Bottom
        End Sub

        Private Function FreeRectangle() As Rectangle
            Dim rc As Rectangle = Host.ClientRectangle
            Dim nLeft As Integer = rc.Left, nTop As Integer = rc.Top, nRight As Integer = rc.Right, nBottom As Integer = rc.Bottom
            For Each c As Control In Host.Controls
                If Not c.Visible Then Continue For
                Select Case c.Dock
                    Case DockStyle.Left : nLeft = Math.Max(nLeft, c.Right)
                    Case DockStyle.Right : nRight = Math.Min(nRight, c.Left)
                    Case DockStyle.Top : nTop = Math.Max(nTop, c.Bottom)
                    Case DockStyle.Bottom : nBottom = Math.Min(nBottom, c.Top)
                End Select
            Next
            Return Rectangle.FromLTRB(nLeft, nTop, Math.Max(nLeft, nRight), Math.Max(nTop, nBottom))
        End Function

        Private Shared Function SideOf(ByVal direction As XtremeDockingPane.DockingDirection) As DockStyle
            Select Case direction
                Case XtremeDockingPane.DockingDirection.DockRightOf : Return DockStyle.Right
                Case XtremeDockingPane.DockingDirection.DockBottomOf : Return DockStyle.Bottom
                Case Else : Return DockStyle.Left
            End Select
        End Function

        ''' <summary>
        ''' Without a neighbour the pane gets a new site on that side of the host; with one, a new
        ''' group on that side of the neighbour's group, inside the neighbour's site.
        ''' </summary>
        Private Sub Place(ByVal pane As XtremeDockingPane.Pane, ByVal cx As Integer, ByVal cy As Integer, ByVal direction As XtremeDockingPane.DockingDirection, ByVal neighbour As XtremeDockingPane.Pane)
            Dim side As DockStyle = SideOf(direction)
            Dim site As XtremeDockingPane.PaneSite
            If neighbour Is Nothing OrElse neighbour.Group Is Nothing Then
                Dim hostControl As Control = Host
                site = New XtremeDockingPane.PaneSite(hostControl, side, cx, cy)
                AddHandler site.Box.SizeChanged, AddressOf OnHostChanged
                AddHandler site.Box.LocationChanged, AddressOf OnHostChanged
                m_sites.Add(site)
                XtremeDockingPane.HostLayout.Arrange(hostControl)
            Else
                site = neighbour.Group.Site
            End If
            MoveTo(pane, New XtremeDockingPane.PaneGroup(site, side, cx, cy, m_icons.Images))
        End Sub

        Private Sub MoveTo(ByVal pane As XtremeDockingPane.Pane, ByVal group As XtremeDockingPane.PaneGroup)
            Dim oldGroup As XtremeDockingPane.PaneGroup = pane.Group
            If oldGroup IsNot Nothing Then
                oldGroup.Panes.Remove(pane)
                oldGroup.Tabs.TabPages.Remove(pane.Page)
            End If
            group.Panes.Add(pane)
            pane.Group = group
            If oldGroup IsNot Nothing AndAlso oldGroup.Panes.Count = 0 Then Remove(oldGroup)
            UpdateGroup(group, pane)
        End Sub

        Private Sub Remove(ByVal group As XtremeDockingPane.PaneGroup)
            Dim site As XtremeDockingPane.PaneSite = group.Site
            site.Groups.Remove(group)
            site.Box.Controls.Remove(group.Box)
            site.Box.Controls.Remove(group.Bar)
            group.Box.Dispose()
            group.Bar.Dispose()
            If site.Groups.Count = 0 Then
                Host.Controls.Remove(site.Box)
                Host.Controls.Remove(site.Bar)
                m_sites.Remove(site)
                site.Box.Dispose()
                site.Bar.Dispose()
            End If
        End Sub

        Friend Sub SetOpen(ByVal pane As XtremeDockingPane.Pane, ByVal bOpen As Boolean)
            pane.IsClosed = Not bOpen
            UpdateGroup(pane.Group, If(bOpen, pane, Nothing))
        End Sub

        ''' <summary>Shows the group's open panes as tabs (selecting the given one) and lays out.</summary>
        Private Sub UpdateGroup(ByVal group As XtremeDockingPane.PaneGroup, ByVal selected As XtremeDockingPane.Pane)
            Dim open As List(Of TabPage) = group.Panes.Where(Function(p) Not p.IsClosed).Select(Function(p) p.Page).ToList()
            If Not open.SequenceEqual(group.Tabs.TabPages.Cast(Of TabPage)()) Then
                group.Tabs.TabPages.Clear()
                For Each page As TabPage In open
                    group.Tabs.TabPages.Add(page)
                Next
            End If
            If selected IsNot Nothing AndAlso open.Contains(selected.Page) Then group.Tabs.SelectedTab = selected.Page
            For Each site As XtremeDockingPane.PaneSite In m_sites
                site.Refresh()
            Next
            Host.PerformLayout()
            OnHostChanged(Me, EventArgs.Empty)
        End Sub

        ''' <summary>Each pane's tab shows the icon loaded for its id.</summary>
        Friend Sub ShowIcons()
            For Each pane As XtremeDockingPane.Pane In m_panes
                pane.Page.ImageIndex = m_icons.Images.Images.IndexOfKey(pane.Id.ToString())
            Next
        End Sub

        ''' <summary>Panes that are shown get their forms once the caller's setup is done.</summary>
        Private Sub AttachLater()
            If m_bAttachPending Then Return
            m_bAttachPending = True
            If Host.IsHandleCreated Then
                Host.BeginInvoke(New MethodInvoker(AddressOf AttachOpenPanes))
            Else
                AddHandler Host.HandleCreated, AddressOf OnHostHandleCreated
            End If
        End Sub

        Private Sub OnHostHandleCreated(ByVal sender As Object, ByVal e As EventArgs)
            RemoveHandler Host.HandleCreated, AddressOf OnHostHandleCreated
            Host.BeginInvoke(New MethodInvoker(AddressOf AttachOpenPanes))
        End Sub

        Private Sub AttachOpenPanes()
            m_bAttachPending = False
            If IsDisposed Then Return
            For Each pane As XtremeDockingPane.Pane In m_panes.ToList()
                If Not pane.IsClosed Then Attach(pane)
            Next
        End Sub

        ''' <summary>
        ''' The first time: raises AttachPaneEvent and hosts the window whose handle the handler set.
        ''' </summary>
        Private Sub Attach(ByVal pane As XtremeDockingPane.Pane)
            If pane.Attached Then Return
            pane.Attached = True
            RaiseEvent AttachPaneEvent(Me, New _DDockingPaneEvents_AttachPaneEvent(pane))
            If pane.Handle = 0 Then Return
            Dim window As Control = Control.FromHandle(New IntPtr(pane.Handle))
            If window Is Nothing Then Return
            If TypeOf window Is Form Then
                Dim form As Form = CType(window, Form)
                form.TopLevel = False
                form.FormBorderStyle = FormBorderStyle.None
            End If
            window.Dock = DockStyle.Fill
            pane.Page.Controls.Add(window)
            window.Visible = True
            If TypeOf window Is Form Then
                ' Mono makes a created form's window again when it is shown in its new parent, and
                ' stacks the form's own children in the reverse of their order (a label brought to
                ' the front before lies behind its sibling); bringing each to the front, the last
                ' first, stacks them as Controls orders them again.
                For Each child As Control In window.Controls.Cast(Of Control)().Reverse().ToList()
                    child.BringToFront()
                Next
            End If
        End Sub

        ''' <summary>Raises ResizeEvent when the free part of the host has changed.</summary>
        Private Sub OnHostChanged(ByVal sender As Object, ByVal e As EventArgs)
            Dim rc As Rectangle = FreeRectangle()
            If rc = m_rcFree Then Return
            m_rcFree = rc
            RaiseEvent ResizeEvent(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then
                If m_bHostHooked Then RemoveHandler m_host.Resize, AddressOf OnHostChanged
                m_bHostHooked = False
                ' Closed panes are out of the window's controls: their pages (and forms) go here.
                For Each pane As XtremeDockingPane.Pane In m_panes
                    If pane.Page.Parent Is Nothing Then pane.Page.Dispose()
                Next
            End If
            MyBase.Dispose(disposing)
        End Sub
    End Class

End Namespace
