' Stand-in for a browser engine under Mono's WebBrowser control (Mono.WebBrowser.IWebBrowser, loaded
' from the assembly mono-webkit when MONO_BROWSER_ENGINE=webkit). It keeps the document as HTML text:
' navigating gives an empty document, Write appends to the body, Body.InnerHtml reads and sets it,
' DocumentText reads and sets the whole page. No rendering and no script; the members that no caller
' reaches hold nothing.
Imports Mono.WebBrowser
Imports Mono.WebBrowser.DOM

Namespace Mono.WebKit
    ''' <summary>
    ''' The engine's members. VB cannot declare IWebBrowser's CreateNewWindow event (its delegate
    ''' returns a value), so the class Mono asks for, Mono.WebKit.WebBrowser, is emitted at build time
    ''' by Main below: it inherits this class and implements IWebBrowser by handing each call on.
    ''' </summary>
    Public Class WebBrowserEngine
        Implements INavigation
        Private _document As Document

        Public ReadOnly Property Initialized As Boolean = True
        Public ReadOnly Property Window As IWindow
        Public ReadOnly Property Document As IDocument
            Get
                Return _document
            End Get
        End Property
        Public Property Offline As Boolean
        Public ReadOnly Property Navigation As INavigation
            Get
                Return Me
            End Get
        End Property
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
        Public Function Load(handle As IntPtr, width As Integer, height As Integer) As Boolean
            Return True
        End Function
        Public Sub Shutdown()
        End Sub
        Public Sub FocusIn(focus As FocusOption)
        End Sub
        Public Sub FocusOut()
        End Sub
        Public Sub Activate()
        End Sub
        Public Sub Deactivate()
        End Sub
        Public Sub Resize(width As Integer, height As Integer)
        End Sub
        Public Sub Render(data As Byte())
            Render(Text.Encoding.UTF8.GetString(data))
        End Sub
        Public Sub Render(html As String)
            Go("about:blank")
            _document.Write(html)
        End Sub
        ''' <summary>
        ''' This overload ignores its html, uri and content type and leaves the document as it was,
        ''' where a browser engine renders the content given.
        ''' </summary>
        Public Sub Render(html As String, uri As String, contentType As String)
        End Sub
        ''' <summary>
        ''' No script runs here, and InvokeScript below gives null, where a browser engine runs the
        ''' script in the page.
        ''' </summary>
        Public Sub ExecuteScript(script As String)
        End Sub
        Public ReadOnly Property CanGoBack As Boolean Implements INavigation.CanGoBack
        Public ReadOnly Property CanGoForward As Boolean Implements INavigation.CanGoForward
        Public ReadOnly Property HistoryCount As Integer Implements INavigation.HistoryCount
        ''' <summary>
        ''' No history is kept: Back and Forward give False and Go by index does nothing, unlike a
        ''' browser engine, which moves through the pages visited.
        ''' </summary>
        Public Function Back() As Boolean Implements INavigation.Back
            Return Nothing
        End Function
        Public Function Forward() As Boolean Implements INavigation.Forward
            Return Nothing
        End Function
        Public Sub Home() Implements INavigation.Home
        End Sub
        ''' <summary>Mono's control reloads on every Refresh: the document stays as it is.</summary>
        Public Sub Reload() Implements INavigation.Reload
            Dim url = _document.Url
            RaiseEvent LoadStarted(Me, New LoadStartedEventArgs(url, ""))
            RaiseEvent LoadCommited(Me, New LoadCommitedEventArgs(url))
            RaiseEvent LoadFinished(Me, New LoadFinishedEventArgs(url))
        End Sub
        Public Sub Reload([option] As ReloadOption) Implements INavigation.Reload
            Reload()
        End Sub
        Public Sub [Stop]() Implements INavigation.Stop
        End Sub
        Public Sub Go(index As Integer) Implements INavigation.Go
        End Sub
        Public Sub Go(index As Integer, relative As Boolean) Implements INavigation.Go
        End Sub
        ''' <summary>Loads a new, empty document and raises the events Mono's control waits for.</summary>
        Public Sub Go(url As String) Implements INavigation.Go
            _document = New Document(url)
            Reload()
        End Sub
        Public Sub Go(url As String, flags As LoadFlags) Implements INavigation.Go
            Go(url)
        End Sub
    End Class

    Public MustInherit Class Node
        Implements INode
        Public ReadOnly Property Attributes As IAttributeCollection Implements INode.Attributes
        Public ReadOnly Property ChildNodes As INodeList Implements INode.ChildNodes
        Public ReadOnly Property FirstChild As INode Implements INode.FirstChild
        Public ReadOnly Property LastChild As INode Implements INode.LastChild
        Public ReadOnly Property LocalName As String Implements INode.LocalName
        Public ReadOnly Property [Next] As INode Implements INode.Next
        Public ReadOnly Property Owner As IDocument Implements INode.Owner
        Public ReadOnly Property Parent As INode Implements INode.Parent
        Public ReadOnly Property Previous As INode Implements INode.Previous
        Public ReadOnly Property Type As NodeType Implements INode.Type
        Public Property Value As String Implements INode.Value
        Public ReadOnly Property AccessibleObject As IntPtr Implements INode.AccessibleObject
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
        ''' <summary>
        ''' These change nothing and give null, where a DOM inserts, replaces, removes or appends
        ''' the node and returns it.
        ''' </summary>
        Public Function InsertBefore(newChild As INode, refChild As INode) As INode Implements INode.InsertBefore
            Return Nothing
        End Function
        Public Function ReplaceChild(newChild As INode, oldChild As INode) As INode Implements INode.ReplaceChild
            Return Nothing
        End Function
        Public Function RemoveChild(child As INode) As INode Implements INode.RemoveChild
            Return Nothing
        End Function
        Public Function AppendChild(child As INode) As INode Implements INode.AppendChild
            Return Nothing
        End Function
        Public Sub FireEvent(eventName As String) Implements INode.FireEvent
        End Sub
        Public Overrides Function GetHashCode() As Integer Implements INode.GetHashCode
            Return MyBase.GetHashCode()
        End Function
        Public Overrides Function Equals(obj As Object) As Boolean Implements INode.Equals
            Return MyBase.Equals(obj)
        End Function
        Public Sub AttachEventHandler(eventName As String, handler As EventHandler) Implements INode.AttachEventHandler
        End Sub
        Public Sub DetachEventHandler(eventName As String, handler As EventHandler) Implements INode.DetachEventHandler
        End Sub
        Public Sub AttachEventHandler(eventName As String, handler As [Delegate]) Implements INode.AttachEventHandler
        End Sub
        Public Sub DetachEventHandler(eventName As String, handler As [Delegate]) Implements INode.DetachEventHandler
        End Sub
    End Class

    Public Class Document
        Inherits Node
        Implements IDocument

        Public Sub New(url As String)
            Me.Url = url
        End Sub
        Public ReadOnly Property Active As IElement Implements IDocument.Active
        Public Property ActiveLinkColor As String Implements IDocument.ActiveLinkColor
        Public ReadOnly Property Anchors As IElementCollection Implements IDocument.Anchors
        Public ReadOnly Property Applets As IElementCollection Implements IDocument.Applets
        Public Property Background As String Implements IDocument.Background
        Public Property BackColor As String Implements IDocument.BackColor
        Public ReadOnly Property Body As IElement = New Element("BODY") Implements IDocument.Body
        Public Property Charset As String Implements IDocument.Charset
        Public Property Cookie As String Implements IDocument.Cookie
        Public ReadOnly Property DocumentElement As IElement Implements IDocument.DocumentElement
            Get
                ' Each read makes a new element, so two reads give different objects, where a DOM
                ' returns the same node every time.
                Return New Element("HTML", Me)
            End Get
        End Property
        Public ReadOnly Property DocType As IDocumentType Implements IDocument.DocType
        Public ReadOnly Property Domain As String Implements IDocument.Domain
        Public Property ForeColor As String Implements IDocument.ForeColor
        Public ReadOnly Property Forms As IElementCollection Implements IDocument.Forms
        Public ReadOnly Property Images As IElementCollection Implements IDocument.Images
        Public ReadOnly Property Implementation As IDOMImplementation Implements IDocument.Implementation
        Public Property LinkColor As String Implements IDocument.LinkColor
        Public ReadOnly Property Links As IElementCollection Implements IDocument.Links
        Public ReadOnly Property Stylesheets As IStylesheetList Implements IDocument.Stylesheets
        Public Property Title As String Implements IDocument.Title
        Public ReadOnly Property Url As String Implements IDocument.Url
        Public Property VisitedLinkColor As String Implements IDocument.VisitedLinkColor
        Public ReadOnly Property Window As IWindow Implements IDocument.Window
        Public Event LoadStopped As EventHandler Implements IDocument.LoadStopped
        ''' <summary>
        ''' CreateAttribute, CreateElement, GetElementById, GetElement and GetElementsByTagName give
        ''' null whatever the argument, unlike a DOM, which creates or finds nodes.
        ''' </summary>
        Public Function CreateAttribute(name As String) As IAttribute Implements IDocument.CreateAttribute
            Return Nothing
        End Function
        Public Function CreateElement(tagName As String) As IElement Implements IDocument.CreateElement
            Return Nothing
        End Function
        Public Function GetElementById(id As String) As IElement Implements IDocument.GetElementById
            Return Nothing
        End Function
        Public Function GetElement(x As Integer, y As Integer) As IElement Implements IDocument.GetElement
            Return Nothing
        End Function
        Public Function GetElementsByTagName(id As String) As IElementCollection Implements IDocument.GetElementsByTagName
            Return Nothing
        End Function
        Public Sub Write(text As String) Implements IDocument.Write
            ' Text is added at the end of the body's markup at any time, where document.write in a
            ' browser replaces a page that has finished loading.
            Body.InnerHTML &= text
        End Sub
        Public Function InvokeScript(script As String) As String Implements IDocument.InvokeScript
            Return Nothing
        End Function
        Private Function DocumentHashCode() As Integer Implements IDocument.GetHashCode
            Return GetHashCode()
        End Function
    End Class

    Public Class Element
        Inherits Node
        Implements IElement
        Private ReadOnly _document As Document

        Public Sub New(tagName As String, Optional document As Document = Nothing)
            Me.TagName = tagName
            _document = document
        End Sub
        Public ReadOnly Property All As IElementCollection Implements IElement.All
        Public ReadOnly Property Children As IElementCollection Implements IElement.Children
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
        Public Property InnerText As String Implements IElement.InnerText
        Public Property InnerHTML As String = "" Implements IElement.InnerHTML
        Public Property OuterText As String Implements IElement.OuterText
        ''' <summary>For the HTML element: the whole document, as DocumentText reads and sets it.</summary>
        Public Property OuterHTML As String Implements IElement.OuterHTML
            Get
                If _document Is Nothing Then Return "<" & TagName & ">" & InnerHTML & "</" & TagName & ">"
                ' Built from the body alone: a head, a doctype or attributes of the html and body
                ' tags set before are not kept, unlike a DOM.
                Return "<HTML><HEAD></HEAD><BODY>" & _document.Body.InnerHTML & "</BODY></HTML>"
            End Get
            Set(value As String)
                ' On an element with no document, such as the body, the value is ignored, where a
                ' DOM replaces the element in its parent.
                If _document Is Nothing Then Return
                ' Unlike a browser, which parses the whole page, only what lies between the first
                ' body tag and the last </body> is kept, or the whole value if there is none:
                ' '<html><body id=x>hi</body></html>' leaves 'hi'.
                Dim body = Text.RegularExpressions.Regex.Match(value, "<body[^>]*>(.*)</body>", Text.RegularExpressions.RegexOptions.IgnoreCase Or Text.RegularExpressions.RegexOptions.Singleline)
                _document.Body.InnerHTML = If(body.Success, body.Groups(1).Value, value)
            End Set
        End Property
        Public Property Style As String Implements IElement.Style
        Public Property TabIndex As Integer Implements IElement.TabIndex
        Public ReadOnly Property TagName As String Implements IElement.TagName
        Public Property Disabled As Boolean Implements IElement.Disabled
        Public ReadOnly Property ContentStream As IO.Stream Implements IElement.ContentStream
        Public Overloads Function AppendChild(child As IElement) As IElement Implements IElement.AppendChild
            Return Nothing
        End Function
        Public Sub Blur() Implements IElement.Blur
        End Sub
        Public Sub Focus() Implements IElement.Focus
        End Sub
        Public Function HasAttribute(name As String) As Boolean Implements IElement.HasAttribute
            Return Nothing
        End Function
        Public Function GetAttribute(name As String) As String Implements IElement.GetAttribute
            Return Nothing
        End Function
        Public Function GetElementsByTagName(id As String) As IElementCollection Implements IElement.GetElementsByTagName
            Return Nothing
        End Function
        Private Function ElementHashCode() As Integer Implements IElement.GetHashCode
            Return GetHashCode()
        End Function
        Public Sub ScrollIntoView(alignWithTop As Boolean) Implements IElement.ScrollIntoView
        End Sub
        Public Sub SetAttribute(name As String, value As String) Implements IElement.SetAttribute
        End Sub
    End Class
End Namespace
