' Stand-in for the Codejock CommandBars ActiveX suite (CommandBars and ImageManager controls) that
' frmMain uses. The command bars build a real MenuStrip and ToolStrips in the form that holds them;
' each created ToolStripItem has the CommandBarControl as its Tag and the caption as its Text, and
' its Click (PerformClick too) raises Execute. UpdateEvent is raised for each control before a menu
' drops down, after each command and when the application is idle. Key bindings are read by a
' message filter. Id 35000 is the list of the form's MDI child windows.

Namespace XtremeCommandBars

    Public Enum XTPControlType
        xtpControlButton = 1
        xtpControlPopup = 2
    End Enum

    Public Enum XTPBarPosition
        xtpBarTop = 0
    End Enum

    Public Enum XTPTabToolTipBehaviour
        xtpTabToolTipAlways = 1
    End Enum

    Public Enum XTPWorkspaceButtons
        xtpWorkspaceShowCloseTab = 1
    End Enum

    ''' <summary>A menu bar, tool bar or popup's drop-down, with its controls.</summary>
    Public Class CommandBar
        Friend ReadOnly Strip As ToolStrip
        Private ReadOnly m_controls As CommandBarControls
        Private m_bShowTextBelowIcons As Boolean

        Friend Sub New(ByVal bars As AxXtremeCommandBars.AxCommandBars, ByVal strip As ToolStrip, ByVal items As ToolStripItemCollection)
            Me.Strip = strip
            m_controls = New CommandBarControls(bars, Me, items)
        End Sub

        Public ReadOnly Property Controls() As CommandBarControls
            Get
                Return m_controls
            End Get
        End Property

        Public Property ShowExpandButton() As Boolean
            Get
                Return Strip IsNot Nothing AndAlso Strip.CanOverflow
            End Get
            Set(ByVal value As Boolean)
                If Strip IsNot Nothing Then Strip.CanOverflow = value
            End Set
        End Property

        Public Property ShowTextBelowIcons() As Boolean
            Get
                Return m_bShowTextBelowIcons
            End Get
            Set(ByVal value As Boolean)
                m_bShowTextBelowIcons = value
                For Each ctrl As CommandBarControl In m_controls.List
                    ctrl.Item.TextImageRelation = If(value, TextImageRelation.ImageAboveText, TextImageRelation.ImageBeforeText)
                Next
            End Set
        End Property
    End Class

    Public Class CommandBarControls
        Private ReadOnly m_bars As AxXtremeCommandBars.AxCommandBars
        Private ReadOnly m_bar As CommandBar
        Private ReadOnly m_items As ToolStripItemCollection
        Friend ReadOnly List As New List(Of CommandBarControl)

        Friend Sub New(ByVal bars As AxXtremeCommandBars.AxCommandBars, ByVal bar As CommandBar, ByVal items As ToolStripItemCollection)
            m_bars = bars
            m_bar = bar
            m_items = items
        End Sub

        ''' <summary>
        ''' Appends a control. The program always passes before = -1 (append) and temporary = False.
        ''' </summary>
        Public Function Add(ByVal type As XTPControlType, ByVal id As Integer, ByVal caption As String, ByVal before As Integer, ByVal temporary As Boolean) As CommandBarControl
            ' The before and temporary arguments are never read, so every control is appended at
            ' the end of the bar in this stub, whereas the real Add inserts the new control ahead
            ' of the control at the position given by before.
            Dim bInMenu As Boolean = (m_bar.Strip Is Nothing OrElse TypeOf m_bar.Strip Is MenuStrip)
            Dim item As ToolStripItem
            If bInMenu Then
                item = New ToolStripMenuItem(caption)
            ElseIf type = XTPControlType.xtpControlPopup Then
                item = New ToolStripDropDownButton(caption)
            Else
                item = New ToolStripButton(caption)
            End If
            If m_bar.ShowTextBelowIcons Then item.TextImageRelation = TextImageRelation.ImageAboveText
            m_items.Add(item)

            Dim ctrl As CommandBarControl
            If type = XTPControlType.xtpControlPopup Then
                Dim dropDown As ToolStripDropDownItem = CType(item, ToolStripDropDownItem)
                Dim popup As New CommandBarPopup(m_bars, id, item, m_items, New CommandBar(m_bars, Nothing, dropDown.DropDownItems))
                AddHandler dropDown.DropDownOpening, Sub() m_bars.UpdateControls(popup.CommandBar.Controls.List)
                ctrl = popup
            Else
                ctrl = New CommandBarControl(m_bars, id, item, m_items)
                If id = AxXtremeCommandBars.AxCommandBars.WindowListId AndAlso bInMenu Then
                    ' The window list is a popup of its own, filled from the form's MDI children.
                    CType(item, ToolStripMenuItem).DropDownItems.Add(New ToolStripMenuItem() With {.Enabled = False})
                    AddHandler CType(item, ToolStripMenuItem).DropDownOpening, Sub() m_bars.UpdateControls(New CommandBarControl() {ctrl})
                Else
                    AddHandler item.Click, Sub() m_bars.RaiseExecute(ctrl)
                End If
            End If
            item.Tag = ctrl
            List.Add(ctrl)
            m_bars.AllControls.Add(ctrl)
            Return ctrl
        End Function
    End Class

    Public Class CommandBarControl
        Friend ReadOnly Bars As AxXtremeCommandBars.AxCommandBars
        Friend ReadOnly Item As ToolStripItem
        Private ReadOnly m_items As ToolStripItemCollection
        Private ReadOnly m_nId As Integer
        Private m_separator As ToolStripSeparator
        Private m_bChecked As Boolean

        Friend Sub New(ByVal bars As AxXtremeCommandBars.AxCommandBars, ByVal id As Integer, ByVal item As ToolStripItem, ByVal items As ToolStripItemCollection)
            Me.Bars = bars
            m_nId = id
            Me.Item = item
            m_items = items
        End Sub

        Public ReadOnly Property Id() As Integer
            Get
                Return m_nId
            End Get
        End Property

        Public ReadOnly Property Caption() As String
            Get
                Return Item.Text
            End Get
        End Property

        ''' <summary>True puts a separator before the control.</summary>
        Public Property BeginGroup() As Boolean
            Get
                Return m_separator IsNot Nothing
            End Get
            Set(ByVal value As Boolean)
                If value AndAlso m_separator Is Nothing Then
                    m_separator = New ToolStripSeparator()
                    m_items.Insert(m_items.IndexOf(Item), m_separator)
                ElseIf Not value AndAlso m_separator IsNot Nothing Then
                    m_items.Remove(m_separator)
                    m_separator = Nothing
                End If
            End Set
        End Property

        Public Property Checked() As Boolean
            Get
                Return m_bChecked
            End Get
            Set(ByVal value As Boolean)
                m_bChecked = value
                If TypeOf Item Is ToolStripMenuItem Then
                    CType(Item, ToolStripMenuItem).Checked = value
                ElseIf TypeOf Item Is ToolStripButton Then
                    CType(Item, ToolStripButton).Checked = value
                End If
            End Set
        End Property

        Public Property Enabled() As Boolean
            Get
                Return Item.Enabled
            End Get
            Set(ByVal value As Boolean)
                Item.Enabled = value
            End Set
        End Property
    End Class

    Public Class CommandBarPopup
        Inherits CommandBarControl
        Private ReadOnly m_bar As CommandBar

        Friend Sub New(ByVal bars As AxXtremeCommandBars.AxCommandBars, ByVal id As Integer, ByVal item As ToolStripItem, ByVal items As ToolStripItemCollection, ByVal bar As CommandBar)
            MyBase.New(bars, id, item, items)
            m_bar = bar
        End Sub

        Public ReadOnly Property CommandBar() As CommandBar
            Get
                Return m_bar
            End Get
        End Property
    End Class

    Public Class CommandBarKeyBindings
        Private ReadOnly m_bars As AxXtremeCommandBars.AxCommandBars

        Friend Sub New(ByVal bars As AxXtremeCommandBars.AxCommandBars)
            m_bars = bars
        End Sub

        ''' <summary>fVirt: 4 = Shift, 8 = Ctrl, 16 = Alt; key: virtual key code; cmd: control id.</summary>
        Public Sub Add(ByVal fVirt As Integer, ByVal key As Integer, ByVal cmd As Integer)
            Dim keyData As Keys = CType(key, Keys)
            If (fVirt And 4) <> 0 Then keyData = keyData Or Keys.Shift
            If (fVirt And 8) <> 0 Then keyData = keyData Or Keys.Control
            If (fVirt And 16) <> 0 Then keyData = keyData Or Keys.Alt
            m_bars.AddKeyBinding(keyData, cmd)
        End Sub
    End Class

    Public Class CommandBarsOptions
        ''' <summary>
        ''' In this stub the value is only stored and the bars keep their icon size, unlike the real
        ''' option, which switches the tool bars to large icons.
        ''' </summary>
        Public Property LargeIcons() As Boolean
    End Class

    ''' <summary>The image manager's icons (an ImageList; empty while OcxState is blank).</summary>
    Public Class ImageManagerIcons
        Friend ReadOnly Images As New ImageList()
    End Class

    Public Class TabWorkspacePaintManager
        Public Property ToolTipBehaviour() As XTPTabToolTipBehaviour
    End Class

    ''' <summary>Accepted settings of the tabbed MDI workspace; the MDI client is left as it is.</summary>
    Public Class TabWorkspace
        Public ReadOnly Property PaintManager() As New TabWorkspacePaintManager
        Public Property Flags() As XTPWorkspaceButtons
        Public Property ThemedBackColor() As Boolean
    End Class

End Namespace

Namespace AxXtremeCommandBars

    Public Class _DCommandBarsEvents_ExecuteEvent
        Inherits EventArgs
        Private ReadOnly m_control As XtremeCommandBars.CommandBarControl

        Friend Sub New(ByVal control As XtremeCommandBars.CommandBarControl)
            m_control = control
        End Sub

        Public ReadOnly Property control() As XtremeCommandBars.CommandBarControl
            Get
                Return m_control
            End Get
        End Property
    End Class

    Public Class _DCommandBarsEvents_UpdateEvent
        Inherits EventArgs
        Private ReadOnly m_control As XtremeCommandBars.CommandBarControl

        Friend Sub New(ByVal control As XtremeCommandBars.CommandBarControl)
            m_control = control
        End Sub

        Public ReadOnly Property control() As XtremeCommandBars.CommandBarControl
            Get
                Return m_control
            End Get
        End Property
    End Class

    ''' <summary>Holds the icons; shows nothing.</summary>
    Public Class AxImageManager
        Inherits Control
        Implements System.ComponentModel.ISupportInitialize

        Private ReadOnly m_icons As New XtremeCommandBars.ImageManagerIcons

        Public Sub New()
            Visible = False
        End Sub

        Public Property OcxState() As AxHost.State

        Public ReadOnly Property Icons() As XtremeCommandBars.ImageManagerIcons
            Get
                Return m_icons
            End Get
        End Property

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>
    ''' Builds the menu bar and tool bars in the form that holds it. The control itself is hidden.
    ''' </summary>
    Public Class AxCommandBars
        Inherits Control
        Implements System.ComponentModel.ISupportInitialize

        Friend Const WindowListId As Integer = 35000

        Friend ReadOnly AllControls As New List(Of XtremeCommandBars.CommandBarControl)
        Private ReadOnly m_bars As New List(Of XtremeCommandBars.CommandBar)
        Private ReadOnly m_keyBindings As XtremeCommandBars.CommandBarKeyBindings
        Private ReadOnly m_bindings As New Dictionary(Of Keys, Integer)
        Private ReadOnly m_options As New XtremeCommandBars.CommandBarsOptions
        Private m_menuBar As XtremeCommandBars.CommandBar
        Private m_icons As XtremeCommandBars.ImageManagerIcons
        Private m_filter As KeyFilter
        Private m_workspace As XtremeCommandBars.TabWorkspace
        Private m_bIdleHooked As Boolean
        Private m_strWindowList As String = ""

        Public Event Execute(ByVal sender As Object, ByVal e As _DCommandBarsEvents_ExecuteEvent)
        Public Event UpdateEvent(ByVal sender As Object, ByVal e As _DCommandBarsEvents_UpdateEvent)

        Public Sub New()
            Visible = False
            m_keyBindings = New XtremeCommandBars.CommandBarKeyBindings(Me)
        End Sub

        Public Property OcxState() As AxHost.State

        Public ReadOnly Property KeyBindings() As XtremeCommandBars.CommandBarKeyBindings
            Get
                Return m_keyBindings
            End Get
        End Property

        Public ReadOnly Property Options() As XtremeCommandBars.CommandBarsOptions
            Get
                Return m_options
            End Get
        End Property

        Public Property Icons() As XtremeCommandBars.ImageManagerIcons
            Get
                Return m_icons
            End Get
            Set(ByVal value As XtremeCommandBars.ImageManagerIcons)
                m_icons = value
                For Each bar As XtremeCommandBars.CommandBar In m_bars
                    bar.Strip.ImageList = If(value Is Nothing, Nothing, value.Images)
                Next
            End Set
        End Property

        Private ReadOnly Property HostForm() As Form
            Get
                Return FindForm()
            End Get
        End Property

        ''' <summary>The form's menu bar, made on first use.</summary>
        Public ReadOnly Property ActiveMenuBar() As XtremeCommandBars.CommandBar
            Get
                If m_menuBar Is Nothing Then
                    Dim menu As New MenuStrip()
                    m_menuBar = AddBar(menu, menu.Items)
                    HostForm.MainMenuStrip = menu
                End If
                Return m_menuBar
            End Get
        End Property

        ''' <summary>Adds a tool bar under the menu bar.</summary>
        Public Function Add(ByVal name As String, ByVal position As XtremeCommandBars.XTPBarPosition) As XtremeCommandBars.CommandBar
            Dim strip As New ToolStrip()
            strip.Name = name
            strip.Text = name
            Return AddBar(strip, strip.Items)
        End Function

        Private Function AddBar(ByVal strip As ToolStrip, ByVal items As ToolStripItemCollection) As XtremeCommandBars.CommandBar
            Dim bar As New XtremeCommandBars.CommandBar(Me, strip, items)
            strip.Dock = DockStyle.Top
            strip.Tag = bar
            If m_icons IsNot Nothing Then strip.ImageList = m_icons.Images
            m_bars.Add(bar)
            Dim host As Form = HostForm
            host.Controls.Add(strip)
            ' Docking runs from the last control to the first: keep the bars in creation order at
            ' the end, so the menu bar is on top and the tool bars under it.
            For i As Integer = m_bars.Count - 1 To 0 Step -1
                m_bars(i).Strip.SendToBack()
            Next
            XtremeDockingPane.HostLayout.Arrange(host)
            If Not m_bIdleHooked Then
                AddHandler Application.Idle, AddressOf OnIdle
                m_bIdleHooked = True
            End If
            Return bar
        End Function

        Public Sub SetMDIClient(ByVal hwnd As Integer)
            ' The MDI client is the form's own; the bars are docked beside it already.
        End Sub

        ''' <summary>
        ''' In this stub bShow is ignored and the MDI client never gets tabs; the same settings
        ''' object is handed back each time. The real call shows the tabbed workspace when bShow is
        ''' True and hides it when False.
        ''' </summary>
        Public Function ShowTabWorkspace(ByVal bShow As Boolean) As XtremeCommandBars.TabWorkspace
            If m_workspace Is Nothing Then m_workspace = New XtremeCommandBars.TabWorkspace
            Return m_workspace
        End Function

        Public Function GetDispatch() As Object
            Return Me
        End Function

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub

        Friend Sub RaiseExecute(ByVal ctrl As XtremeCommandBars.CommandBarControl)
            RaiseEvent Execute(Me, New _DCommandBarsEvents_ExecuteEvent(ctrl))
            UpdateControls(AllControls)
        End Sub

        ''' <summary>Raises UpdateEvent for each control; the window list is refilled first.</summary>
        Friend Sub UpdateControls(ByVal controls As IEnumerable(Of XtremeCommandBars.CommandBarControl))
            Dim host As Form = HostForm
            If host Is Nothing OrElse host.IsDisposed Then Return
            For Each ctrl As XtremeCommandBars.CommandBarControl In controls.ToList()
                If ctrl.Id = WindowListId AndAlso TypeOf ctrl.Item Is ToolStripMenuItem Then FillWindowList(host, CType(ctrl.Item, ToolStripMenuItem))
                RaiseEvent UpdateEvent(Me, New _DCommandBarsEvents_UpdateEvent(ctrl))
            Next
        End Sub

        Private Sub OnIdle(ByVal sender As Object, ByVal e As EventArgs)
            Dim host As Form = HostForm
            If host IsNot Nothing AndAlso host.Visible Then UpdateControls(AllControls)
        End Sub

        ''' <summary>One item per MDI child window; choosing one activates it.</summary>
        Private Sub FillWindowList(ByVal host As Form, ByVal item As ToolStripMenuItem)
            Dim children As Form() = host.MdiChildren
            Dim strKey As String = ""
            For Each child As Form In children
                strKey &= child.GetHashCode().ToString() & ":" & child.Text & ":" & (child Is host.ActiveMdiChild).ToString() & "|"
            Next
            If strKey = m_strWindowList AndAlso item.DropDownItems.Count > 0 Then Return
            m_strWindowList = strKey
            item.DropDownItems.Clear()
            For Each child As Form In children
                Dim window As Form = child
                Dim windowItem As New ToolStripMenuItem(window.Text)
                windowItem.Tag = window
                windowItem.Checked = (window Is host.ActiveMdiChild)
                AddHandler windowItem.Click, Sub() window.Activate()
                item.DropDownItems.Add(windowItem)
            Next
            ' An empty placeholder keeps the drop-down arrow while there is no child window.
            If children.Length = 0 Then item.DropDownItems.Add(New ToolStripMenuItem() With {.Enabled = False})
        End Sub

        Friend Sub AddKeyBinding(ByVal keyData As Keys, ByVal nId As Integer)
            m_bindings(keyData) = nId
            If m_filter Is Nothing Then
                m_filter = New KeyFilter(Me)
                Application.AddMessageFilter(m_filter)
            End If
        End Sub

        ''' <summary>Runs the command bound to the keys; False when none is bound.</summary>
        Friend Function ProcessKeys(ByVal keyData As Keys) As Boolean
            Dim nId As Integer
            If Not m_bindings.TryGetValue(keyData, nId) Then Return False
            Dim ctrl As XtremeCommandBars.CommandBarControl = AllControls.FirstOrDefault(Function(c) c.Id = nId)
            If ctrl Is Nothing Then Return False
            UpdateControls(New XtremeCommandBars.CommandBarControl() {ctrl})
            If ctrl.Enabled Then HostForm.BeginInvoke(New MethodInvoker(Sub() RaiseExecute(ctrl)))
            Return True
        End Function

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then
                If m_bIdleHooked Then RemoveHandler Application.Idle, AddressOf OnIdle
                m_bIdleHooked = False
                If m_filter IsNot Nothing Then Application.RemoveMessageFilter(m_filter)
                m_filter = Nothing
            End If
            MyBase.Dispose(disposing)
        End Sub

        ''' <summary>Key downs in the bars' form (its MDI children and panes included).</summary>
        Private Class KeyFilter
            Implements IMessageFilter
            Private ReadOnly m_bars As AxCommandBars

            Public Sub New(ByVal bars As AxCommandBars)
                m_bars = bars
            End Sub

            Private Function PreFilterMessage(ByRef m As Message) As Boolean Implements IMessageFilter.PreFilterMessage
                Const WM_KEYDOWN As Integer = &H100
                Const WM_SYSKEYDOWN As Integer = &H104
                If m.Msg <> WM_KEYDOWN AndAlso m.Msg <> WM_SYSKEYDOWN Then Return False
                Dim target As Control = Control.FromChildHandle(m.HWnd)
                Dim host As Form = m_bars.HostForm
                If target Is Nothing OrElse host Is Nothing OrElse target.TopLevelControl IsNot host Then Return False
                Dim keyData As Keys = CType(m.WParam.ToInt32() And &HFFFF, Keys) Or Control.ModifierKeys
                Return m_bars.ProcessKeys(keyData)
            End Function
        End Class
    End Class

End Namespace
