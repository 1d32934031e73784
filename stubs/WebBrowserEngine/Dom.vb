' Stand-in for the browser engine's document model behind Mono's HtmlDocument and HtmlElement: a plain
' tree of elements (tag, attributes, children) and text, parsed from HTML by a small tokenizer, with
' the members those classes call (body, InnerHtml, InnerText, style, lookup by id and tag name).
Imports System.Collections
Imports System.Net
Imports System.Text
Imports System.Text.RegularExpressions
Imports Mono.WebBrowser.DOM

Namespace Mono.WebKit

    Friend Class DomNode
        Implements INode

        Friend ParentNode As DomNode
        Friend OwnerDocument As DomDocument
        Friend ReadOnly Nodes As New List(Of DomNode)
        Private ReadOnly m_handlers As New Dictionary(Of String, [Delegate])

        Friend Sub Add(ByVal node As DomNode)
            Insert(Nodes.Count, node)
        End Sub

        Friend Sub Insert(ByVal index As Integer, ByVal node As DomNode)
            If node.ParentNode IsNot Nothing Then node.ParentNode.Nodes.Remove(node)
            node.ParentNode = Me
            node.OwnerDocument = If(OwnerDocument, TryCast(Me, DomDocument))
            Nodes.Insert(Math.Min(index, Nodes.Count), node)
        End Sub

        ' Puts nodes in place of a child (or of all children when old is Nothing).
        Friend Sub Splice(ByVal old As DomNode, ByVal items As IEnumerable(Of DomNode))
            Dim at As Integer = If(old Is Nothing, 0, Nodes.IndexOf(old))
            If old Is Nothing Then Nodes.Clear() Else Nodes.Remove(old)
            For Each n As DomNode In items.ToList
                Insert(at, n)
                at += 1
            Next
            Changed()
        End Sub

        Friend Sub Changed()
            If OwnerDocument IsNot Nothing Then OwnerDocument.View.ShowBody()
        End Sub

        Friend Iterator Function Elements() As IEnumerable(Of DomElement)
            For Each n As DomNode In Nodes
                If TypeOf n Is DomElement Then
                    Yield DirectCast(n, DomElement)
                    For Each e As DomElement In n.Elements
                        Yield e
                    Next
                End If
            Next
        End Function

        Friend Function ByTag(ByVal tagName As String) As DomList
            ' The list is filled once, when it is built, so it will not pick up elements added to
            ' or removed from the tree later. The DOM's getElementsByTagName returns a live
            ' collection instead.
            Return New DomList(Elements.Where(Function(e) tagName = "*" OrElse String.Equals(e.Name, tagName, StringComparison.OrdinalIgnoreCase)))
        End Function

        Friend Overridable Function Html() As String
            Return String.Concat(Nodes.Select(Function(n) n.Html))
        End Function

        Friend Overridable Function Text() As String
            Return String.Concat(Nodes.Select(Function(n) n.Text))
        End Function

        Public Function AppendChild(ByVal newChild As INode) As INode Implements INode.AppendChild
            Add(DirectCast(newChild, DomNode))
            Changed()
            Return newChild
        End Function

        Public Function InsertBefore(ByVal newChild As INode, ByVal refChild As INode) As INode Implements INode.InsertBefore
            Insert(If(refChild Is Nothing, Nodes.Count, Nodes.IndexOf(DirectCast(refChild, DomNode))), DirectCast(newChild, DomNode))
            Changed()
            Return newChild
        End Function

        Public Function ReplaceChild(ByVal newChild As INode, ByVal oldChild As INode) As INode Implements INode.ReplaceChild
            Splice(DirectCast(oldChild, DomNode), {DirectCast(newChild, DomNode)})
            Return oldChild
        End Function

        Public Function RemoveChild(ByVal oldChild As INode) As INode Implements INode.RemoveChild
            ' A node that is not a child is not found by Splice, and nothing is removed. The DOM
            ' throws a NotFoundError in that case.
            Splice(DirectCast(oldChild, DomNode), {})
            Return oldChild
        End Function

        Public ReadOnly Property ChildNodes As INodeList Implements INode.ChildNodes
            Get
                ' DomList copies the children as they are at this moment, so later changes to the
                ' tree don't show in it. The DOM's childNodes list is live.
                Return New DomList(Nodes)
            End Get
        End Property

        Public ReadOnly Property FirstChild As INode Implements INode.FirstChild
            Get
                Return Nodes.FirstOrDefault
            End Get
        End Property

        Public ReadOnly Property LastChild As INode Implements INode.LastChild
            Get
                Return Nodes.LastOrDefault
            End Get
        End Property

        Public ReadOnly Property [Next] As INode Implements INode.Next
            Get
                If ParentNode Is Nothing Then Return Nothing
                Return ParentNode.Nodes.ElementAtOrDefault(ParentNode.Nodes.IndexOf(Me) + 1)
            End Get
        End Property

        Public ReadOnly Property Previous As INode Implements INode.Previous
            Get
                If ParentNode Is Nothing Then Return Nothing
                Return ParentNode.Nodes.ElementAtOrDefault(ParentNode.Nodes.IndexOf(Me) - 1)
            End Get
        End Property

        Public ReadOnly Property Parent As INode Implements INode.Parent
            Get
                Return ParentNode
            End Get
        End Property

        Public ReadOnly Property Owner As IDocument Implements INode.Owner
            Get
                Return OwnerDocument
            End Get
        End Property

        Public Overridable ReadOnly Property LocalName As String Implements INode.LocalName
            Get
                Return "#document"
            End Get
        End Property

        Public Overridable ReadOnly Property Type As NodeType Implements INode.Type
            Get
                Return NodeType.Document
            End Get
        End Property

        Public Overridable Property Value As String Implements INode.Value

        ''' <summary>
        ''' Nothing ever sets this, so it is always Nothing, even on elements. A DOM element's
        ''' attribute map is never null.
        ''' </summary>
        Public ReadOnly Property Attributes As IAttributeCollection Implements INode.Attributes
        Public ReadOnly Property AccessibleObject As IntPtr Implements INode.AccessibleObject

        Private Function NodeHash() As Integer Implements INode.GetHashCode
            Return GetHashCode()
        End Function

        Private Function NodeEquals(ByVal obj As Object) As Boolean Implements INode.Equals
            Return obj Is Me
        End Function

        ' Handlers by event name ("click" or "onclick"), called by FireEvent.
        Public Sub AttachEventHandler(ByVal eventName As String, ByVal handler As EventHandler) Implements INode.AttachEventHandler
            AttachEventHandler(eventName, DirectCast(handler, [Delegate]))
        End Sub

        Public Sub AttachEventHandler(ByVal eventName As String, ByVal handler As [Delegate]) Implements INode.AttachEventHandler
            Dim name As String = Normalize(eventName)
            m_handlers(name) = [Delegate].Combine(If(m_handlers.ContainsKey(name), m_handlers(name), Nothing), handler)
        End Sub

        Public Sub DetachEventHandler(ByVal eventName As String, ByVal handler As EventHandler) Implements INode.DetachEventHandler
            DetachEventHandler(eventName, DirectCast(handler, [Delegate]))
        End Sub

        Public Sub DetachEventHandler(ByVal eventName As String, ByVal handler As [Delegate]) Implements INode.DetachEventHandler
            Dim name As String = Normalize(eventName)
            If m_handlers.ContainsKey(name) Then m_handlers(name) = [Delegate].Remove(m_handlers(name), handler)
        End Sub

        ' A click raises Click and follows the link the node is in, as a user's click does.
        Public Sub FireEvent(ByVal eventName As String) Implements INode.FireEvent
            Dim name As String = Normalize(eventName)
            ' Only this node's own handlers are called, so a click fired on a child never reaches
            ' handlers attached to its ancestors. In the DOM, a click bubbles up the tree.
            If m_handlers.ContainsKey(name) AndAlso m_handlers(name) IsNot Nothing Then m_handlers(name).DynamicInvoke(Me, EventArgs.Empty)
            If name <> "click" Then Return
            RaiseEvent Click(Me, New NodeEventArgs(Me))
            Dim node As DomNode = Me
            While node IsNot Nothing AndAlso Not (TypeOf node Is DomElement AndAlso node.LocalName = "a" AndAlso DirectCast(node, DomElement).HasAttribute("href"))
                node = node.ParentNode
            End While
            If node IsNot Nothing Then OwnerDocument.View.Go(New Uri(New Uri(OwnerDocument.Url), DirectCast(node, DomElement).GetAttribute("href")).AbsoluteUri)
        End Sub

        Private Shared Function Normalize(ByVal name As String) As String
            name = name.ToLowerInvariant
            Return If(name.StartsWith("on"), name.Substring(2), name)
        End Function

        Public Event Click As NodeEventHandler Implements INode.Click
        Public Event DoubleClick As NodeEventHandler Implements INode.DoubleClick
        Public Event KeyDown As NodeEventHandler Implements INode.KeyDown
        Public Event KeyPress As NodeEventHandler Implements INode.KeyPress
        Public Event KeyUp As NodeEventHandler Implements INode.KeyUp
        Public Event MouseDown As NodeEventHandler Implements INode.MouseDown
        Public Event MouseEnter As NodeEventHandler Implements INode.MouseEnter
        Public Event MouseLeave As NodeEventHandler Implements INode.MouseLeave
        Public Event MouseMove As NodeEventHandler Implements INode.MouseMove
        Public Event MouseOver As NodeEventHandler Implements INode.MouseOver
        Public Event MouseUp As NodeEventHandler Implements INode.MouseUp
        Public Event OnFocus As NodeEventHandler Implements INode.OnFocus
        Public Event OnBlur As NodeEventHandler Implements INode.OnBlur
    End Class

    Friend Class DomText
        Inherits DomNode

        Public Sub New(ByVal text As String)
            Value = text
        End Sub

        Public Overrides ReadOnly Property LocalName As String
            Get
                Return "#text"
            End Get
        End Property

        Public Overrides ReadOnly Property Type As NodeType
            Get
                Return NodeType.Text
            End Get
        End Property

        Friend Overrides Function Html() As String
            Return Value.Replace("&", "&amp;").Replace("<", "&lt;").Replace(">", "&gt;")
        End Function

        ' White space runs read as one space, as a browser shows them.
        Friend Overrides Function Text() As String
            ' This collapsing applies everywhere, even inside pre elements, where a browser keeps
            ' the white space as written.
            Return Regex.Replace(Value, "[ \t\r\n]+", " ")
        End Function
    End Class

    Friend Class DomElement
        Inherits DomNode
        Implements IElement

        Friend ReadOnly Name As String
        Friend ReadOnly Attrs As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Friend Shared ReadOnly VoidTags As String() = {"area", "base", "br", "col", "hr", "img", "input", "link", "meta", "param"}
        Private Shared ReadOnly HiddenTags As String() = {"head", "script", "style", "title"}
        Private Shared ReadOnly BlockTags As String() = {"p", "div", "tr", "li", "h1", "h2", "h3", "h4", "h5", "h6", "table", "ul", "ol", "blockquote"}

        Public Sub New(ByVal tagName As String, ByVal doc As DomDocument)
            Name = tagName.ToLowerInvariant
            OwnerDocument = doc
        End Sub

        Friend Function Find(ByVal tagName As String) As DomElement
            Return Elements.FirstOrDefault(Function(e) e.Name = tagName)
        End Function

        Friend Overrides Function Html() As String
            Dim sb As New StringBuilder("<" & Name)
            For Each a As KeyValuePair(Of String, String) In Attrs
                sb.Append(" " & a.Key & "=""" & a.Value.Replace("&", "&amp;").Replace("""", "&quot;") & """")
            Next
            sb.Append(">")
            If Array.IndexOf(VoidTags, Name) >= 0 Then Return sb.ToString
            Return sb.Append(MyBase.Html).Append("</" & Name & ">").ToString
        End Function

        ' Text without tags: <br> breaks the line and block elements stand on lines of their own;
        ' the head, scripts and styles inside show nothing.
        Friend Overrides Function Text() As String
            If Name = "br" Then Return vbCrLf
            Dim sb As New StringBuilder
            Dim block As Boolean = False
            For Each n As DomNode In Nodes
                If Array.IndexOf(HiddenTags, n.LocalName) >= 0 Then Continue For
                If (block OrElse Array.IndexOf(BlockTags, n.LocalName) >= 0) AndAlso sb.Length > 0 AndAlso Not sb.ToString.EndsWith(vbCrLf) Then sb.Append(vbCrLf)
                block = Array.IndexOf(BlockTags, n.LocalName) >= 0
                sb.Append(n.Text)
            Next
            Return sb.ToString
        End Function

        Public Overrides ReadOnly Property LocalName As String
            Get
                Return Name
            End Get
        End Property

        Public Overrides ReadOnly Property Type As NodeType
            Get
                Return NodeType.Element
            End Get
        End Property

        Public ReadOnly Property TagName As String Implements IElement.TagName
            Get
                Return Name.ToUpperInvariant
            End Get
        End Property

        Public Function HasAttribute(ByVal name As String) As Boolean Implements IElement.HasAttribute
            Return Attrs.ContainsKey(name)
        End Function

        ' A missing attribute reads as "", as under Windows.
        Public Function GetAttribute(ByVal name As String) As String Implements IElement.GetAttribute
            Return If(Attrs.ContainsKey(name), Attrs(name), "")
        End Function

        Public Sub SetAttribute(ByVal name As String, ByVal value As String) Implements IElement.SetAttribute
            Attrs(name) = value
            Changed()
        End Sub

        Public Property Style As String Implements IElement.Style
            Get
                Return GetAttribute("style")
            End Get
            Set(ByVal value As String)
                SetAttribute("style", value)
            End Set
        End Property

        Public Property InnerHTML As String Implements IElement.InnerHTML
            Get
                Return MyBase.Html
            End Get
            Set(ByVal value As String)
                Splice(Nothing, DomDocument.Parse(value, OwnerDocument))
            End Set
        End Property

        Public Property InnerText As String Implements IElement.InnerText
            Get
                Return Text()
            End Get
            Set(ByVal value As String)
                ' The value becomes a single text node, so line breaks are not turned into br
                ' elements as a browser's innerText setter does. For example, setting "a" & vbCrLf
                ' & "b" reads back as "a b".
                Splice(Nothing, {New DomText(value)})
            End Set
        End Property

        Public Property OuterHTML As String Implements IElement.OuterHTML
            Get
                Return Html()
            End Get
            Set(ByVal value As String)
                If ParentNode IsNot Nothing Then ParentNode.Splice(Me, DomDocument.Parse(value, OwnerDocument))
            End Set
        End Property

        Public Property OuterText As String Implements IElement.OuterText
            Get
                Return Text()
            End Get
            Set(ByVal value As String)
                If ParentNode IsNot Nothing Then ParentNode.Splice(Me, {New DomText(value)})
            End Set
        End Property

        Public Function GetElementsByTagName(ByVal name As String) As IElementCollection Implements IElement.GetElementsByTagName
            Return ByTag(name)
        End Function

        Public ReadOnly Property All As IElementCollection Implements IElement.All
            Get
                Return ByTag("*")
            End Get
        End Property

        Public ReadOnly Property Children As IElementCollection Implements IElement.Children
            Get
                Return New DomList(Nodes.OfType(Of DomElement))
            End Get
        End Property

        Private Function AppendElement(ByVal newChild As IElement) As IElement Implements IElement.AppendChild
            Return DirectCast(AppendChild(newChild), IElement)
        End Function

        Public Sub ScrollIntoView(ByVal alignWithTop As Boolean) Implements IElement.ScrollIntoView
            ' alignWithTop is ignored: the view only moves its caret to the first occurrence of
            ' the element's text. A browser aligns the element with the top or bottom edge, as
            ' asked.
            If OwnerDocument IsNot Nothing Then OwnerDocument.View.ScrollTo(Me)
        End Sub

        Private Function ElementHash() As Integer Implements IElement.GetHashCode
            Return GetHashCode()
        End Function

        ' No layout, focus or embedded content: these only satisfy the interface.
        Public Sub Blur() Implements IElement.Blur
        End Sub
        Public Sub Focus() Implements IElement.Focus
        End Sub
        Public ReadOnly Property ClientWidth As Integer Implements IElement.ClientWidth
        Public ReadOnly Property ClientHeight As Integer Implements IElement.ClientHeight
        Public ReadOnly Property ScrollHeight As Integer Implements IElement.ScrollHeight
        Public ReadOnly Property ScrollWidth As Integer Implements IElement.ScrollWidth
        Public Property ScrollLeft As Integer Implements IElement.ScrollLeft
        Public Property ScrollTop As Integer Implements IElement.ScrollTop
        Public ReadOnly Property OffsetHeight As Integer Implements IElement.OffsetHeight
        Public ReadOnly Property OffsetWidth As Integer Implements IElement.OffsetWidth
        Public ReadOnly Property OffsetLeft As Integer Implements IElement.OffsetLeft
        Public ReadOnly Property OffsetTop As Integer Implements IElement.OffsetTop
        Public ReadOnly Property OffsetParent As IElement Implements IElement.OffsetParent
        Public Property TabIndex As Integer Implements IElement.TabIndex
        Public Property Disabled As Boolean Implements IElement.Disabled
        Public ReadOnly Property ContentStream As IO.Stream Implements IElement.ContentStream
    End Class

    Friend Class DomDocument
        Inherits DomNode
        Implements IDocument

        Friend ReadOnly View As Browser
        Private Shared ReadOnly Tokens As New Regex("<!--.*?-->|<[!?][^>]*>|</\s*([A-Za-z][\w:-]*)[^>]*>|<([A-Za-z][\w:-]*)((?:\s+[^\s=/>]+(?:\s*=\s*(?:""[^""]*""|'[^']*'|[^\s>]+))?)*)\s*/?>", RegexOptions.Singleline)
        Private Shared ReadOnly AttributeRx As New Regex("([^\s=/>]+)(?:\s*=\s*(?:""([^""]*)""|'([^']*)'|([^\s>]+)))?")

        ' The page, always with html and body elements.
        Public Sub New(ByVal browser As Browser, ByVal address As String, ByVal html As String)
            View = browser
            Url = address
            For Each n As DomNode In Parse(html, Me)
                Add(n)
            Next
            If Elements.All(Function(e) e.Name <> "html") Then Wrap(Me, "html")
            Dim root As DomElement = Elements.First(Function(e) e.Name = "html")
            If root.Find("body") Is Nothing Then Wrap(root, "body")
            Dim t As DomElement = root.Find("title")
            Title = If(t Is Nothing, "", t.InnerText)
        End Sub

        ' Moves a node's children, but a head, into a new element appended to it.
        Private Sub Wrap(ByVal node As DomNode, ByVal tagName As String)
            Dim el As New DomElement(tagName, Me)
            For Each n As DomNode In node.Nodes.Where(Function(c) c.LocalName <> "head").ToList
                el.Add(n)
            Next
            node.Add(el)
        End Sub

        ' A small tokenizer: tags with attributes, end tags (closing up to the element they name),
        ' text with entities decoded; comments, doctype and processing instructions are dropped.
        Friend Shared Function Parse(ByVal html As String, ByVal doc As DomDocument) As List(Of DomNode)
            Dim root As New DomElement("#fragment", doc)
            Dim open As DomElement = root
            Dim at As Integer = 0
            html = If(html, "")
            For Each m As Match In Tokens.Matches(html)
                If m.Index > at Then open.Add(New DomText(WebUtility.HtmlDecode(html.Substring(at, m.Index - at))))
                at = m.Index + m.Length
                If m.Groups(1).Success Then
                    Dim el As DomElement = open
                    While el IsNot root AndAlso el.Name <> m.Groups(1).Value.ToLowerInvariant
                        el = DirectCast(el.ParentNode, DomElement)
                    End While
                    If el IsNot root Then open = DirectCast(el.ParentNode, DomElement)
                ElseIf m.Groups(2).Success Then
                    Dim el As New DomElement(m.Groups(2).Value, doc)
                    For Each a As Match In AttributeRx.Matches(m.Groups(3).Value)
                        el.Attrs(a.Groups(1).Value) = WebUtility.HtmlDecode(a.Groups(2).Value & a.Groups(3).Value & a.Groups(4).Value)
                    Next
                    open.Add(el)
                    If Not m.Value.EndsWith("/>") AndAlso Array.IndexOf(DomElement.VoidTags, el.Name) < 0 Then open = el
                End If
            Next
            If at < html.Length Then open.Add(New DomText(WebUtility.HtmlDecode(html.Substring(at))))
            Return root.Nodes.ToList
        End Function

        Friend ReadOnly Property BodyElement As DomElement
            Get
                Return Elements.FirstOrDefault(Function(e) e.Name = "body")
            End Get
        End Property

        Public ReadOnly Property Body As IElement Implements IDocument.Body
            Get
                Return BodyElement
            End Get
        End Property

        Public ReadOnly Property DocumentElement As IElement Implements IDocument.DocumentElement
            Get
                Return Nodes.OfType(Of DomElement).FirstOrDefault
            End Get
        End Property

        Public Function GetElementById(ByVal id As String) As IElement Implements IDocument.GetElementById
            Return Elements.FirstOrDefault(Function(e) e.GetAttribute("id") = id)
        End Function

        Public Function GetElementsByTagName(ByVal name As String) As IElementCollection Implements IDocument.GetElementsByTagName
            Return ByTag(name)
        End Function

        Public Function CreateElement(ByVal tagName As String) As IElement Implements IDocument.CreateElement
            Return New DomElement(tagName, Me)
        End Function

        Public ReadOnly Property Links As IElementCollection Implements IDocument.Links
            Get
                ' Only a elements count here. The DOM's links collection also holds area elements
                ' that have an href.
                Return New DomList(Elements.Where(Function(e) e.Name = "a" AndAlso e.HasAttribute("href")))
            End Get
        End Property

        Public ReadOnly Property Url As String Implements IDocument.Url
        ''' <summary>
        ''' Setting Title only stores the string. The DOM's title setter also rewrites the text of
        ''' the page's title element.
        ''' </summary>
        Public Property Title As String Implements IDocument.Title

        Private Function DocumentHash() As Integer Implements IDocument.GetHashCode
            Return GetHashCode()
        End Function

        ' No script, styles, cookies or layout: these only satisfy the interface.
        Public Function CreateAttribute(ByVal name As String) As IAttribute Implements IDocument.CreateAttribute
            Return Nothing
        End Function
        Public Function GetElement(ByVal x As Integer, ByVal y As Integer) As IElement Implements IDocument.GetElement
            Return Nothing
        End Function
        Public Function InvokeScript(ByVal script As String) As String Implements IDocument.InvokeScript
            Return Nothing
        End Function
        Public Sub Write(ByVal text As String) Implements IDocument.Write
        End Sub
        Public ReadOnly Property Active As IElement Implements IDocument.Active
        Public ReadOnly Property Anchors As IElementCollection Implements IDocument.Anchors
        Public ReadOnly Property Applets As IElementCollection Implements IDocument.Applets
        Public ReadOnly Property Forms As IElementCollection Implements IDocument.Forms
        Public ReadOnly Property Images As IElementCollection Implements IDocument.Images
        Public Property ActiveLinkColor As String Implements IDocument.ActiveLinkColor
        Public Property Background As String Implements IDocument.Background
        Public Property BackColor As String Implements IDocument.BackColor
        Public Property Charset As String Implements IDocument.Charset
        Public Property Cookie As String Implements IDocument.Cookie
        Public ReadOnly Property DocType As IDocumentType Implements IDocument.DocType
        Public ReadOnly Property Domain As String Implements IDocument.Domain
        Public Property ForeColor As String Implements IDocument.ForeColor
        Public ReadOnly Property Implementation As IDOMImplementation Implements IDocument.Implementation
        Public Property LinkColor As String Implements IDocument.LinkColor
        Public ReadOnly Property Stylesheets As IStylesheetList Implements IDocument.Stylesheets
        Public Property VisitedLinkColor As String Implements IDocument.VisitedLinkColor
        Public ReadOnly Property Window As IWindow Implements IDocument.Window
        Public Event LoadStopped As EventHandler Implements IDocument.LoadStopped
    End Class

    ' The node and element lists that the interfaces hand out.
    Friend Class DomList
        Inherits ArrayList
        Implements IElementCollection

        Public Sub New(ByVal items As IEnumerable)
            For Each item As Object In items
                MyBase.Add(item)
            Next
        End Sub

        Private Property ElementItem(ByVal index As Integer) As IElement Implements IElementCollection.Item
            Get
                Return DirectCast(Me(index), IElement)
            End Get
            Set(ByVal value As IElement)
                Me(index) = value
            End Set
        End Property

        Private Property NodeItem(ByVal index As Integer) As INode Implements INodeList.Item
            Get
                Return DirectCast(Me(index), INode)
            End Get
            Set(ByVal value As INode)
                Me(index) = value
            End Set
        End Property

        Private Function ListHash() As Integer Implements IElementCollection.GetHashCode, INodeList.GetHashCode
            Return GetHashCode()
        End Function
    End Class

End Namespace
