' Stand-in for the browser engine that Mono's System.Windows.Forms.WebBrowser draws through: Mono's
' Mono.WebBrowser.Manager loads the assembly "mono-webkit" and creates Mono.WebKit.WebBrowser when
' MONO_BROWSER_ENGINE=webkit. It loads local HTML files into a plain DOM (Dom.vb) and shows the
' body's text in a read-only text box inside the control. There is no layout and no script.
Imports System.Drawing
Imports System.IO
Imports System.Reflection
Imports System.Runtime.Remoting.Activation
Imports System.Runtime.Remoting.Messaging
Imports System.Runtime.Remoting.Proxies
Imports System.Runtime.Remoting.Services
Imports System.Text.RegularExpressions
Imports System.Windows.Forms
Imports Mono.WebBrowser
Imports Mono.WebBrowser.DOM

Namespace Mono.WebKit

    ' What Manager creates and casts to IWebBrowser. Visual Basic cannot declare IWebBrowser's
    ' CreateNewWindow event (its delegate returns a value), so no Visual Basic class implements the
    ' interface: this one is context bound, and creating it gives a proxy for IWebBrowser instead, which
    ' hands each call to a Browser.
    <WebBrowserProxy>
    Public Class WebBrowser
        Inherits ContextBoundObject
    End Class

    <AttributeUsage(AttributeTargets.Class)>
    Friend Class WebBrowserProxyAttribute
        Inherits ProxyAttribute

        Public Overrides Function CreateInstance(ByVal serverType As Type) As MarshalByRefObject
            Return DirectCast(New WebBrowserProxy().GetTransparentProxy(), MarshalByRefObject)
        End Function
    End Class

    ' A proxy typed by the interface (not by the context-bound class, whose calls Mono may short-cut
    ' to the missing object, e.g. from the finalizer thread).
    Friend Class WebBrowserProxy
        Inherits RealProxy

        Private ReadOnly m_browser As New Browser

        Public Sub New()
            MyBase.New(GetType(IWebBrowser))
        End Sub

        ' Calls the Browser member of the same name and parameters; only CreateNewWindow's add and
        ' remove find none, and do nothing.
        Public Overrides Function Invoke(ByVal msg As IMessage) As IMessage
            If TypeOf msg Is IConstructionCallMessage Then Return EnterpriseServicesHelper.CreateConstructionReturnMessage(DirectCast(msg, IConstructionCallMessage), DirectCast(GetTransparentProxy(), MarshalByRefObject))
            Dim c As IMethodCallMessage = DirectCast(msg, IMethodCallMessage)
            Dim m As MethodInfo = GetType(Browser).GetMethod(c.MethodName, DirectCast(c.MethodSignature, Type()))
            Try
                Return New ReturnMessage(If(m Is Nothing, Nothing, m.Invoke(m_browser, c.Args)), Nothing, 0, c.LogicalCallContext, c)
            Catch ex As TargetInvocationException
                Return New ReturnMessage(ex.InnerException, c)
            End Try
        End Function
    End Class

    ' The engine. It has IWebBrowser's members by name (but CreateNewWindow, which no page raises
    ' here); WebBrowserProxy hands it the calls.
    Friend Class Browser
        Implements INavigation

        Private m_host As Global.System.Windows.Forms.WebBrowser
        Private m_view As RichTextBox
        Private m_doc As DomDocument
        Private m_cancelled As Boolean

        ' Called from the WebBrowser control's constructor with its own handle.
        Public Function Load(ByVal handle As IntPtr, ByVal width As Integer, ByVal height As Integer) As Boolean
            Dim host As Control = Control.FromHandle(handle)
            If host Is Nothing Then Return False
            m_view = New RichTextBox With {.ReadOnly = True, .BorderStyle = BorderStyle.None, .BackColor = Color.White, .Dock = DockStyle.Fill}
            host.Controls.Add(m_view)
            m_host = TryCast(host, Global.System.Windows.Forms.WebBrowser)
            ' Mono's control drops its document before it raises Navigating. This first handler gives
            ' the current page back, so Navigating handlers can still use Document, as under Windows.
            If m_host IsNot Nothing Then AddHandler m_host.Navigating, AddressOf KeepDocument
            Return True
        End Function

        Public ReadOnly Property Initialized As Boolean
            Get
                Return m_view IsNot Nothing
            End Get
        End Property

        Public ReadOnly Property Document As IDocument
            Get
                Return m_doc
            End Get
        End Property

        Public ReadOnly Property Navigation As INavigation
            Get
                Return Me
            End Get
        End Property

        Public ReadOnly Property Window As IWindow
        Public Property Offline As Boolean

        ' Navigation: the request, then LoadStarted (the control's Navigating), then the file is read.
        Public Sub Go(ByVal url As String) Implements INavigation.Go
            Dim uri As String = ToUri(url)
            Dim request As New NavigationRequestedEventArgs(uri)
            RaiseEvent NavigationRequested(Me, request)
            If request.Cancel Then
                KeepDocument(Nothing, Nothing)
                Return
            End If
            ' The control does not hand Navigating's Cancel back; a handler added after the
            ' program's ones reads it.
            Dim started As New LoadStartedEventArgs(uri, "")
            m_cancelled = False
            If m_host IsNot Nothing Then AddHandler m_host.Navigating, AddressOf ReadCancel
            RaiseEvent LoadStarted(Me, started)
            If m_host IsNot Nothing Then RemoveHandler m_host.Navigating, AddressOf ReadCancel
            If started.Cancel OrElse m_cancelled Then Return

            Dim page As New Uri(uri)
            Show(New DomDocument(Me, uri, If(page.IsFile AndAlso File.Exists(page.LocalPath), File.ReadAllText(page.LocalPath), "")))
        End Sub

        Public Sub Go(ByVal url As String, ByVal flags As LoadFlags) Implements INavigation.Go
            Go(url)
        End Sub

        Public Sub Reload() Implements INavigation.Reload
            If m_doc IsNot Nothing Then Go(m_doc.Url)
        End Sub

        ' Mono's control asks for a reload "if expired" (None) whenever it is enabled or disabled, e.g.
        ' while a modal dialog is open; a loaded page never expires here, so it is kept as it stands.
        Public Sub Reload(ByVal option1 As ReloadOption) Implements INavigation.Reload
            If option1 = ReloadOption.None Then
                KeepDocument(Nothing, Nothing)
                Return
            End If
            Reload()
        End Sub

        ' A string to render: a page of its own, as Windows' DocumentText/DocumentStream.
        Public Sub Render(ByVal html As String)
            Show(New DomDocument(Me, "about:blank", html))
        End Sub

        Public Sub Render(ByVal data As Byte())
            Render(System.Text.Encoding.UTF8.GetString(data))
        End Sub

        Public Sub Render(ByVal html As String, ByVal uri As String, ByVal contentType As String)
            Show(New DomDocument(Me, uri, html))
        End Sub

        Private Sub Show(ByVal doc As DomDocument)
            m_doc = doc
            RaiseEvent LoadCommited(Me, New LoadCommitedEventArgs(doc.Url))
            ShowBody()
            RaiseEvent LoadFinished(Me, New LoadFinishedEventArgs(doc.Url))
        End Sub

        Private Sub KeepDocument(ByVal sender As Object, ByVal e As EventArgs)
            If m_doc IsNot Nothing Then RaiseEvent LoadFinished(Me, New LoadFinishedEventArgs(m_doc.Url))
        End Sub

        Private Sub ReadCancel(ByVal sender As Object, ByVal e As WebBrowserNavigatingEventArgs)
            m_cancelled = e.Cancel
        End Sub

        ' A path (backslashes allowed, relative to the current folder) or an absolute URI.
        Private Shared Function ToUri(ByVal url As String) As String
            If Regex.IsMatch(url, "^[A-Za-z][\w+.-]+:") Then Return New Uri(url).AbsoluteUri
            Return New Uri(Path.GetFullPath(url.Replace("\"c, "/"c))).AbsoluteUri
        End Function

        ' Shows the body's text, right to left for Arabic, in the body's font: the last one named by
        ' the page's "body { ... }" style rules and then the body's style attribute.
        Friend Sub ShowBody()
            If m_view Is Nothing OrElse m_doc Is Nothing OrElse m_doc.BodyElement Is Nothing Then Return
            Dim body As DomElement = m_doc.BodyElement
            Dim style As String = ""
            For Each sheet As DomElement In m_doc.ByTag("style")
                For Each rule As Match In Regex.Matches(sheet.InnerText, "body\s*\{([^}]*)\}")
                    style &= rule.Groups(1).Value & ";"
                Next
            Next
            style &= body.GetAttribute("style")
            Dim family As Match = Regex.Match(style, "font-family\s*:\s*['""]?([^;'""]+)", RegexOptions.RightToLeft)
            Dim size As Single = CSng(Val(Regex.Match(style, "font-size\s*:\s*([\d.]+)", RegexOptions.RightToLeft).Groups(1).Value))
            m_view.Font = New Font(If(family.Success, family.Groups(1).Value.Trim, m_view.Font.FontFamily.Name), If(size > 0, size, m_view.Font.Size))
            m_view.Text = body.InnerText
            If m_host IsNot Nothing Then m_view.ContextMenuStrip = m_host.ContextMenuStrip
            Dim rtl As Boolean = Regex.IsMatch(m_view.Text, "[\u0600-\u06FF]")
            m_view.RightToLeft = If(rtl, RightToLeft.Yes, RightToLeft.No)
            m_view.SelectAll()
            m_view.SelectionAlignment = If(rtl, HorizontalAlignment.Right, HorizontalAlignment.Left)
            m_view.Select(0, 0)
        End Sub

        Friend Sub ScrollTo(ByVal el As DomElement)
            If m_view Is Nothing Then Return
            m_view.SelectionStart = Math.Max(0, m_view.Text.IndexOf(el.InnerText))
            m_view.ScrollToCaret()
        End Sub

        Public Sub Shutdown()
            If m_view IsNot Nothing Then m_view.Dispose()
        End Sub

        ' The text box is docked and follows the control: nothing else to do for these.
        Public Sub Resize(ByVal width As Integer, ByVal height As Integer)
        End Sub
        Public Sub FocusIn(ByVal focus As FocusOption)
        End Sub
        Public Sub FocusOut()
        End Sub
        Public Sub Activate()
        End Sub
        Public Sub Deactivate()
        End Sub
        Public Sub ExecuteScript(ByVal script As String)
        End Sub

        ' No history is kept.
        Public Function Back() As Boolean Implements INavigation.Back
            Return False
        End Function
        Public Function Forward() As Boolean Implements INavigation.Forward
            Return False
        End Function
        Public Sub Home() Implements INavigation.Home
        End Sub
        Public Sub [Stop]() Implements INavigation.Stop
        End Sub
        Public Sub Go(ByVal offset As Integer) Implements INavigation.Go
        End Sub
        Public Sub Go(ByVal index As Integer, ByVal relative As Boolean) Implements INavigation.Go
        End Sub
        Public ReadOnly Property CanGoBack As Boolean Implements INavigation.CanGoBack
        Public ReadOnly Property CanGoForward As Boolean Implements INavigation.CanGoForward
        Public ReadOnly Property HistoryCount As Integer Implements INavigation.HistoryCount

        Public Event KeyDown As NodeEventHandler
        Public Event KeyPress As NodeEventHandler
        Public Event KeyUp As NodeEventHandler
        Public Event MouseClick As NodeEventHandler
        Public Event MouseDoubleClick As NodeEventHandler
        Public Event MouseDown As NodeEventHandler
        Public Event MouseEnter As NodeEventHandler
        Public Event MouseLeave As NodeEventHandler
        Public Event MouseMove As NodeEventHandler
        Public Event MouseUp As NodeEventHandler
        Public Event Focus As EventHandler
        Public Event Alert As AlertEventHandler
        Public Event LoadStarted As LoadStartedEventHandler
        Public Event LoadCommited As LoadCommitedEventHandler
        Public Event ProgressChanged As ProgressChangedEventHandler
        Public Event LoadFinished As LoadFinishedEventHandler
        Public Event StatusChanged As StatusChangedEventHandler
        Public Event SecurityChanged As SecurityChangedEventHandler
        Public Event ContextMenuShown As ContextMenuEventHandler
        Public Event NavigationRequested As NavigationRequestedEventHandler
    End Class

End Namespace
