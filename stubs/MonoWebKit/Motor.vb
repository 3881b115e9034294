' stubs/MonoWebKit: a plain stand-in for the browser engine. With MONO_BROWSER_ENGINE=webkit Mono's
' WebBrowser control loads mono-webkit.dll from beside the program and creates Mono.WebKit.WebBrowser, which
' Instalador.vb writes there as Motor under that name. It paints nothing: it parses what DocumentText or Navigate gives it with
' HtmlAgilityPack, serves the DOM members that HtmlDocument and HtmlElement call, and raises the load
' events so that DocumentCompleted fires with ReadyState Complete. It maps no point to an element and
' raises no mouse or key events; members nothing reaches throw NotSupportedException.

' The members of Mono.WebBrowser.IWebBrowser, under their own names and overridable, so that the type
' Instalador writes takes them for the interface; its events are add_ and remove_ methods, which keep
' only the load events' handlers, as nothing else is raised.
Public Class Motor
    Implements INavigation

    Private ReadOnly Pagina As New Documento(Me)
    Private AoIniciar As LoadStartedEventHandler
    Private AoConfirmar As LoadCommitedEventHandler
    Private AoTerminar As LoadFinishedEventHandler

    ' Takes a new page and raises the load events as a loaded page does.
    Friend Sub Carregar(ByVal html As String, ByVal uri As String)
        Pagina.Ler(html, uri)
        Avisar(uri)
    End Sub

    ''' <summary>
    ''' All three events fire one after another on the caller's thread before Carregar returns,
    ''' whereas a real engine raises them later as the page loads.
    ''' </summary>
    Private Sub Avisar(ByVal uri As String)
        If AoIniciar IsNot Nothing Then AoIniciar(Me, New LoadStartedEventArgs(uri, ""))
        If AoConfirmar IsNot Nothing Then AoConfirmar(Me, New LoadCommitedEventArgs(uri))
        If AoTerminar IsNot Nothing Then AoTerminar(Me, New LoadFinishedEventArgs(uri))
    End Sub

    Public Overridable Sub add_KeyDown(ByVal value As NodeEventHandler)
    End Sub
    Public Overridable Sub remove_KeyDown(ByVal value As NodeEventHandler)
    End Sub
    Public Overridable Sub add_KeyPress(ByVal value As NodeEventHandler)
    End Sub
    Public Overridable Sub remove_KeyPress(ByVal value As NodeEventHandler)
    End Sub
    Public Overridable Sub add_KeyUp(ByVal value As NodeEventHandler)
    End Sub
    Public Overridable Sub remove_KeyUp(ByVal value As NodeEventHandler)
    End Sub
    Public Overridable Sub add_MouseClick(ByVal value As NodeEventHandler)
    End Sub
    Public Overridable Sub remove_MouseClick(ByVal value As NodeEventHandler)
    End Sub
    Public Overridable Sub add_MouseDoubleClick(ByVal value As NodeEventHandler)
    End Sub
    Public Overridable Sub remove_MouseDoubleClick(ByVal value As NodeEventHandler)
    End Sub
    Public Overridable Sub add_MouseDown(ByVal value As NodeEventHandler)
    End Sub
    Public Overridable Sub remove_MouseDown(ByVal value As NodeEventHandler)
    End Sub
    Public Overridable Sub add_MouseEnter(ByVal value As NodeEventHandler)
    End Sub
    Public Overridable Sub remove_MouseEnter(ByVal value As NodeEventHandler)
    End Sub
    Public Overridable Sub add_MouseLeave(ByVal value As NodeEventHandler)
    End Sub
    Public Overridable Sub remove_MouseLeave(ByVal value As NodeEventHandler)
    End Sub
    Public Overridable Sub add_MouseMove(ByVal value As NodeEventHandler)
    End Sub
    Public Overridable Sub remove_MouseMove(ByVal value As NodeEventHandler)
    End Sub
    Public Overridable Sub add_MouseUp(ByVal value As NodeEventHandler)
    End Sub
    Public Overridable Sub remove_MouseUp(ByVal value As NodeEventHandler)
    End Sub
    Public Overridable Sub add_Focus(ByVal value As EventHandler)
    End Sub
    Public Overridable Sub remove_Focus(ByVal value As EventHandler)
    End Sub
    Public Overridable Sub add_CreateNewWindow(ByVal value As CreateNewWindowEventHandler)
    End Sub
    Public Overridable Sub remove_CreateNewWindow(ByVal value As CreateNewWindowEventHandler)
    End Sub
    Public Overridable Sub add_Alert(ByVal value As AlertEventHandler)
    End Sub
    Public Overridable Sub remove_Alert(ByVal value As AlertEventHandler)
    End Sub
    Public Overridable Sub add_LoadStarted(ByVal value As LoadStartedEventHandler)
        AoIniciar = [Delegate].Combine(AoIniciar, value)
    End Sub
    Public Overridable Sub remove_LoadStarted(ByVal value As LoadStartedEventHandler)
        AoIniciar = [Delegate].Remove(AoIniciar, value)
    End Sub
    Public Overridable Sub add_LoadCommited(ByVal value As LoadCommitedEventHandler)
        AoConfirmar = [Delegate].Combine(AoConfirmar, value)
    End Sub
    Public Overridable Sub remove_LoadCommited(ByVal value As LoadCommitedEventHandler)
        AoConfirmar = [Delegate].Remove(AoConfirmar, value)
    End Sub
    Public Overridable Sub add_ProgressChanged(ByVal value As ProgressChangedEventHandler)
    End Sub
    Public Overridable Sub remove_ProgressChanged(ByVal value As ProgressChangedEventHandler)
    End Sub
    Public Overridable Sub add_LoadFinished(ByVal value As LoadFinishedEventHandler)
        AoTerminar = [Delegate].Combine(AoTerminar, value)
    End Sub
    Public Overridable Sub remove_LoadFinished(ByVal value As LoadFinishedEventHandler)
        AoTerminar = [Delegate].Remove(AoTerminar, value)
    End Sub
    Public Overridable Sub add_StatusChanged(ByVal value As StatusChangedEventHandler)
    End Sub
    Public Overridable Sub remove_StatusChanged(ByVal value As StatusChangedEventHandler)
    End Sub
    Public Overridable Sub add_SecurityChanged(ByVal value As SecurityChangedEventHandler)
    End Sub
    Public Overridable Sub remove_SecurityChanged(ByVal value As SecurityChangedEventHandler)
    End Sub
    Public Overridable Sub add_ContextMenuShown(ByVal value As ContextMenuEventHandler)
    End Sub
    Public Overridable Sub remove_ContextMenuShown(ByVal value As ContextMenuEventHandler)
    End Sub
    Public Overridable Sub add_NavigationRequested(ByVal value As NavigationRequestedEventHandler)
    End Sub
    Public Overridable Sub remove_NavigationRequested(ByVal value As NavigationRequestedEventHandler)
    End Sub
    Public Overridable ReadOnly Property Initialized As Boolean
        Get
            ' This is always True because there is no engine to start, whereas a real engine
            ' reports here whether it started.
            Return True
        End Get
    End Property
    Public Overridable ReadOnly Property Window As IWindow
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public Overridable ReadOnly Property Document As IDocument
        Get
            Return Pagina
        End Get
    End Property
    ''' <summary>
    ''' The value is only stored, so Go fetches pages whatever it is set to.
    ''' </summary>
    Public Overridable Property Offline As Boolean
    Public Overridable ReadOnly Property Navigation As INavigation
        Get
            Return Me
        End Get
    End Property
    Public Overridable Function Load(ByVal handle As IntPtr, ByVal width As Integer, ByVal height As Integer) As Boolean
        ' The handle and size are ignored, and this first empty page raises no load events, unlike
        ' Carregar, whereas a real engine builds its view in that window.
        Pagina.Ler("<html><head></head><body></body></html>", "about:blank")
        Return True
    End Function
    ' Nothing is painted, so showing, hiding, sizing, focus and closing have nothing to do.
    Public Overridable Sub Shutdown()
    End Sub
    Public Overridable Sub FocusIn(ByVal focus As FocusOption)
    End Sub
    Public Overridable Sub FocusOut()
    End Sub
    Public Overridable Sub Activate()
    End Sub
    Public Overridable Sub Deactivate()
    End Sub
    Public Overridable Sub Resize(ByVal width As Integer, ByVal height As Integer)
    End Sub
    Public Sub [Stop]() Implements INavigation.Stop
    End Sub
    Public Overridable Sub Render(ByVal data As Byte())
        ' The bytes are always read as UTF-8 whatever charset the page declares, whereas a browser
        ' would honour the declared one.
        Carregar(Text.Encoding.UTF8.GetString(data), "about:blank")
    End Sub
    Public Overridable Sub Render(ByVal html As String)
        Carregar(html, "about:blank")
    End Sub
    Public Overridable Sub Render(ByVal html As String, ByVal uri As String, ByVal contentType As String)
        ' contentType is ignored, so any text is parsed as HTML, whereas a browser would show
        ' plain text or other types as such.
        Carregar(html, uri)
    End Sub
    Public Overridable Sub ExecuteScript(ByVal script As String)
        Throw New NotSupportedException()
    End Sub
    Public ReadOnly Property CanGoBack As Boolean Implements INavigation.CanGoBack
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public ReadOnly Property CanGoForward As Boolean Implements INavigation.CanGoForward
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public ReadOnly Property HistoryCount As Integer Implements INavigation.HistoryCount
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public Function Back() As Boolean Implements INavigation.Back
        Throw New NotSupportedException()
    End Function
    Public Function Forward() As Boolean Implements INavigation.Forward
        Throw New NotSupportedException()
    End Function
    Public Sub Home() Implements INavigation.Home
        Throw New NotSupportedException()
    End Sub
    ' Mono's WebBrowser reloads whenever its window is enabled again, as after every dialog, and forgets
    ' its document until the load events come: the page is kept as it stands and the events raised again.
    Public Sub Reload() Implements INavigation.Reload
        Avisar(Pagina.Url)
    End Sub
    Public Sub Reload(ByVal [option] As ReloadOption) Implements INavigation.Reload
        Avisar(Pagina.Url)
    End Sub
    Public Sub Go(ByVal index As Integer) Implements INavigation.Go
        Throw New NotSupportedException()
    End Sub
    Public Sub GoNavigation(ByVal index As Integer, ByVal relative As Boolean) Implements INavigation.Go
        Throw New NotSupportedException()
    End Sub
    ' The page is fetched as WebClient fetches, through http_proxy / https_proxy; a failure
    ' shows its message, and an empty address, as the designer sets, goes nowhere.
    Public Sub Go(ByVal url As String) Implements INavigation.Go
        If url = "" Then Return
        Dim html As String
        Try
            Using cliente As New Net.WebClient With {.Encoding = Text.Encoding.UTF8}
                html = cliente.DownloadString(url)
            End Using
        Catch ex As System.Exception
            html = "<html><body>" & Net.WebUtility.HtmlEncode(ex.Message) & "</body></html>"
        End Try
        Carregar(html, url)
    End Sub
    Public Sub Go(ByVal url As String, ByVal flags As LoadFlags) Implements INavigation.Go
        ' The load flags are ignored, so every call fetches afresh through Go.
        Go(url)
    End Sub
End Class

' What the document and its elements share: a node of the parsed page.
Public MustInherit Class No
    Implements INode

    Friend Nodo As HtmlNode
    Friend Pagina As Documento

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

    Public ReadOnly Property Attributes As IAttributeCollection Implements INode.Attributes
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public ReadOnly Property ChildNodes As INodeList Implements INode.ChildNodes
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public ReadOnly Property FirstChild As INode Implements INode.FirstChild
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public ReadOnly Property LastChild As INode Implements INode.LastChild
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public ReadOnly Property LocalName As String Implements INode.LocalName
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public ReadOnly Property [Next] As INode Implements INode.Next
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public ReadOnly Property Owner As IDocument Implements INode.Owner
        Get
            Return Pagina
        End Get
    End Property
    Public ReadOnly Property Parent As INode Implements INode.Parent
        Get
            If Nodo.ParentNode Is Nothing OrElse Nodo.ParentNode.NodeType <> HtmlNodeType.Element Then Return Nothing
            Return New Elemento(Pagina, Nodo.ParentNode)
        End Get
    End Property
    Public ReadOnly Property Previous As INode Implements INode.Previous
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public ReadOnly Property [Type] As NodeType Implements INode.Type
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public Property Value As String Implements INode.Value
        Get
            Throw New NotSupportedException()
        End Get
        Set(ByVal value As String)
            Throw New NotSupportedException()
        End Set
    End Property
    Public ReadOnly Property AccessibleObject As IntPtr Implements INode.AccessibleObject
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public Function InsertBefore(ByVal newChild As INode, ByVal refChild As INode) As INode Implements INode.InsertBefore
        Throw New NotSupportedException()
    End Function
    Public Function ReplaceChild(ByVal newChild As INode, ByVal oldChild As INode) As INode Implements INode.ReplaceChild
        Throw New NotSupportedException()
    End Function
    Public Function RemoveChild(ByVal child As INode) As INode Implements INode.RemoveChild
        Throw New NotSupportedException()
    End Function
    Public Function AppendChild(ByVal child As INode) As INode Implements INode.AppendChild
        Throw New NotSupportedException()
    End Function
    Public Sub FireEvent(ByVal eventName As String) Implements INode.FireEvent
        Throw New NotSupportedException()
    End Sub
    Public Overrides Function GetHashCode() As Integer Implements INode.GetHashCode
        Return Nodo.GetHashCode()
    End Function
    Public Overrides Function Equals(ByVal obj As Object) As Boolean Implements INode.Equals
        Return TypeOf obj Is No AndAlso DirectCast(obj, No).Nodo Is Nodo
    End Function
    Public Sub AttachEventHandler(ByVal eventName As String, ByVal handler As EventHandler) Implements INode.AttachEventHandler
        Throw New NotSupportedException()
    End Sub
    Public Sub DetachEventHandler(ByVal eventName As String, ByVal handler As EventHandler) Implements INode.DetachEventHandler
        Throw New NotSupportedException()
    End Sub
    Public Sub AttachEventHandlerNode(ByVal eventName As String, ByVal handler As [Delegate]) Implements INode.AttachEventHandler
        Throw New NotSupportedException()
    End Sub
    Public Sub DetachEventHandlerNode(ByVal eventName As String, ByVal handler As [Delegate]) Implements INode.DetachEventHandler
        Throw New NotSupportedException()
    End Sub
End Class

Public Class Documento
    Inherits No
    Implements IDocument

    Friend ReadOnly Navegador As Motor
    Private Endereco As String

    Public Sub New(ByVal navegador As Motor)
        Me.Navegador = navegador
        Pagina = Me
    End Sub

    Friend Sub Ler(ByVal html As String, ByVal uri As String)
        Dim documento As New HtmlDocument()
        documento.LoadHtml(html)
        Nodo = documento.DocumentNode
        Endereco = uri
    End Sub

    Public Event LoadStopped As EventHandler Implements IDocument.LoadStopped

    Public ReadOnly Property Active As IElement Implements IDocument.Active
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public Property ActiveLinkColor As String Implements IDocument.ActiveLinkColor
        Get
            Throw New NotSupportedException()
        End Get
        Set(ByVal value As String)
            Throw New NotSupportedException()
        End Set
    End Property
    Public ReadOnly Property Anchors As IElementCollection Implements IDocument.Anchors
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public ReadOnly Property Applets As IElementCollection Implements IDocument.Applets
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public Property Background As String Implements IDocument.Background
        Get
            Throw New NotSupportedException()
        End Get
        Set(ByVal value As String)
            Throw New NotSupportedException()
        End Set
    End Property
    Public Property BackColor As String Implements IDocument.BackColor
        Get
            Throw New NotSupportedException()
        End Get
        Set(ByVal value As String)
            Throw New NotSupportedException()
        End Set
    End Property
    Public ReadOnly Property Body As IElement Implements IDocument.Body
        Get
            ' Gives the first body anywhere in the page. If the markup has no body tag the result
            ' is Nothing, because HtmlAgilityPack adds none, whereas a browser's parser always
            ' creates a body.
            Return Elementos.De(Me, Nodo, Function(n) n.Name = "body").Item(0)
        End Get
    End Property
    Public Property Charset As String Implements IDocument.Charset
        Get
            Throw New NotSupportedException()
        End Get
        Set(ByVal value As String)
            Throw New NotSupportedException()
        End Set
    End Property
    Public Property Cookie As String Implements IDocument.Cookie
        Get
            Throw New NotSupportedException()
        End Get
        Set(ByVal value As String)
            Throw New NotSupportedException()
        End Set
    End Property
    Public ReadOnly Property DocumentElement As IElement Implements IDocument.DocumentElement
        Get
            ' HtmlAgilityPack keeps the markup as given, so for a fragment this is its first
            ' top-level element, or Nothing if there is none, whereas a browser always has an html
            ' root.
            Dim raiz As HtmlNode = Nodo.ChildNodes.FirstOrDefault(Function(n) n.NodeType = HtmlNodeType.Element)
            Return If(raiz Is Nothing, Nothing, New Elemento(Me, raiz))
        End Get
    End Property
    Public ReadOnly Property DocType As IDocumentType Implements IDocument.DocType
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public ReadOnly Property Domain As String Implements IDocument.Domain
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public Property ForeColor As String Implements IDocument.ForeColor
        Get
            Throw New NotSupportedException()
        End Get
        Set(ByVal value As String)
            Throw New NotSupportedException()
        End Set
    End Property
    Public ReadOnly Property Forms As IElementCollection Implements IDocument.Forms
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public ReadOnly Property Images As IElementCollection Implements IDocument.Images
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public ReadOnly Property Implementation As IDOMImplementation Implements IDocument.Implementation
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public Property LinkColor As String Implements IDocument.LinkColor
        Get
            Throw New NotSupportedException()
        End Get
        Set(ByVal value As String)
            Throw New NotSupportedException()
        End Set
    End Property
    Public ReadOnly Property Links As IElementCollection Implements IDocument.Links
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public ReadOnly Property Stylesheets As IStylesheetList Implements IDocument.Stylesheets
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public Property Title As String Implements IDocument.Title
        Get
            ' Gives Nothing when there is no title and keeps the text's whitespace as written,
            ' whereas the DOM gives an empty string and collapses whitespace.
            Return Nodo.Descendants("title").Select(Function(n) n.InnerText).FirstOrDefault()
        End Get
        Set(ByVal value As String)
            Throw New NotSupportedException()
        End Set
    End Property
    Public ReadOnly Property Url As String Implements IDocument.Url
        Get
            Return Endereco
        End Get
    End Property
    Public Property VisitedLinkColor As String Implements IDocument.VisitedLinkColor
        Get
            Throw New NotSupportedException()
        End Get
        Set(ByVal value As String)
            Throw New NotSupportedException()
        End Set
    End Property
    Public ReadOnly Property Window As IWindow Implements IDocument.Window
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public Function CreateAttribute(ByVal name As String) As IAttribute Implements IDocument.CreateAttribute
        Throw New NotSupportedException()
    End Function
    Public Function CreateElement(ByVal tagName As String) As IElement Implements IDocument.CreateElement
        Return New Elemento(Me, Nodo.OwnerDocument.CreateElement(tagName.ToLowerInvariant()))
    End Function
    Public Function GetElementById(ByVal id As String) As IElement Implements IDocument.GetElementById
        Return Elementos.De(Me, Nodo, Function(n) n.Id = id).Item(0)
    End Function
    ' Nothing is laid out, so no point maps to an element.
    Public Function GetElement(ByVal x As Integer, ByVal y As Integer) As IElement Implements IDocument.GetElement
        Return Nothing
    End Function
    Public Function GetElementsByTagName(ByVal id As String) As IElementCollection Implements IDocument.GetElementsByTagName
        ' The result is a snapshot taken at this call, not the live list the DOM returns, and "*"
        ' matches no element here, whereas the DOM's wildcard matches all of them.
        Return Elementos.De(Me, Nodo, Function(n) String.Equals(n.Name, id, StringComparison.OrdinalIgnoreCase))
    End Function
    Public Sub Write(ByVal text As String) Implements IDocument.Write
        Throw New NotSupportedException()
    End Sub
    Public Function InvokeScript(ByVal script As String) As String Implements IDocument.InvokeScript
        Throw New NotSupportedException()
    End Function
    Public Function CodigoDocumento() As Integer Implements IDocument.GetHashCode
        Return GetHashCode()
    End Function
End Class

Public Class Elemento
    Inherits No
    Implements IElement

    Public Sub New(ByVal pagina As Documento, ByVal nodo As HtmlNode)
        Me.Pagina = pagina
        Me.Nodo = nodo
    End Sub

    Public ReadOnly Property All As IElementCollection Implements IElement.All
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public ReadOnly Property Children As IElementCollection Implements IElement.Children
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public ReadOnly Property ClientWidth As Integer Implements IElement.ClientWidth
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public ReadOnly Property ClientHeight As Integer Implements IElement.ClientHeight
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public ReadOnly Property ScrollHeight As Integer Implements IElement.ScrollHeight
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public ReadOnly Property ScrollWidth As Integer Implements IElement.ScrollWidth
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public Property ScrollLeft As Integer Implements IElement.ScrollLeft
        Get
            Throw New NotSupportedException()
        End Get
        Set(ByVal value As Integer)
            Throw New NotSupportedException()
        End Set
    End Property
    Public Property ScrollTop As Integer Implements IElement.ScrollTop
        Get
            Throw New NotSupportedException()
        End Get
        Set(ByVal value As Integer)
            Throw New NotSupportedException()
        End Set
    End Property
    Public ReadOnly Property OffsetHeight As Integer Implements IElement.OffsetHeight
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public ReadOnly Property OffsetWidth As Integer Implements IElement.OffsetWidth
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public ReadOnly Property OffsetLeft As Integer Implements IElement.OffsetLeft
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public ReadOnly Property OffsetTop As Integer Implements IElement.OffsetTop
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public ReadOnly Property OffsetParent As IElement Implements IElement.OffsetParent
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public Property InnerText As String Implements IElement.InnerText
        Get
            Throw New NotSupportedException()
        End Get
        Set(ByVal value As String)
            Throw New NotSupportedException()
        End Set
    End Property
    Public Property InnerHTML As String Implements IElement.InnerHTML
        Get
            Return Nodo.InnerHtml
        End Get
        Set(ByVal value As String)
            Nodo.InnerHtml = value
        End Set
    End Property
    Public Property OuterText As String Implements IElement.OuterText
        Get
            Throw New NotSupportedException()
        End Get
        Set(ByVal value As String)
            Throw New NotSupportedException()
        End Set
    End Property
    ' The document element's markup replaces the whole page, as WebBrowser.DocumentText does; an
    ' other element's is put in its place, and an empty one removes it.
    Public Property OuterHTML As String Implements IElement.OuterHTML
        Get
            Return Nodo.OuterHtml
        End Get
        Set(ByVal value As String)
            If Nodo.ParentNode Is Pagina.Nodo Then
                ' Any top-level node takes this branch, not only the first element. The reload
                ' sets Url to about:blank and fires the load events, whereas a browser DOM refuses
                ' to set outerHTML on the root element.
                Pagina.Navegador.Carregar(value, "about:blank")
            Else
                Dim novo As HtmlNode = Nodo.OwnerDocument.CreateElement("div")
                novo.InnerHtml = value
                For Each filho As HtmlNode In novo.ChildNodes.ToList()
                    Nodo.ParentNode.InsertBefore(filho, Nodo)
                Next
                Nodo.Remove()
            End If
        End Set
    End Property
    Public Property Style As String Implements IElement.Style
        Get
            Return GetAttribute("style")
        End Get
        Set(ByVal value As String)
            SetAttribute("style", value)
        End Set
    End Property
    Public Property TabIndex As Integer Implements IElement.TabIndex
        Get
            Throw New NotSupportedException()
        End Get
        Set(ByVal value As Integer)
            Throw New NotSupportedException()
        End Set
    End Property
    Public ReadOnly Property TagName As String Implements IElement.TagName
        Get
            Return Nodo.Name.ToUpperInvariant()
        End Get
    End Property
    Public Property Disabled As Boolean Implements IElement.Disabled
        Get
            Throw New NotSupportedException()
        End Get
        Set(ByVal value As Boolean)
            Throw New NotSupportedException()
        End Set
    End Property
    Public ReadOnly Property ContentStream As System.IO.Stream Implements IElement.ContentStream
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public Function AnexarFilho(ByVal child As IElement) As IElement Implements IElement.AppendChild
        Nodo.AppendChild(DirectCast(child, Elemento).Nodo)
        Return child
    End Function
    Public Sub Blur() Implements IElement.Blur
        Throw New NotSupportedException()
    End Sub
    Public Sub Focus() Implements IElement.Focus
        Throw New NotSupportedException()
    End Sub
    Public Function HasAttribute(ByVal name As String) As Boolean Implements IElement.HasAttribute
        Return Nodo.Attributes.Contains(name)
    End Function
    Public Function GetAttribute(ByVal name As String) As String Implements IElement.GetAttribute
        ' A missing attribute gives an empty string, whereas the DOM's getAttribute gives null.
        Return Nodo.GetAttributeValue(name.ToLowerInvariant(), "")
    End Function
    Public Function GetElementsByTagName(ByVal id As String) As IElementCollection Implements IElement.GetElementsByTagName
        Return Elementos.De(Pagina, Nodo, Function(n) String.Equals(n.Name, id, StringComparison.OrdinalIgnoreCase))
    End Function
    Public Function CodigoElemento() As Integer Implements IElement.GetHashCode
        Return GetHashCode()
    End Function
    Public Sub ScrollIntoView(ByVal alignWithTop As Boolean) Implements IElement.ScrollIntoView
        Throw New NotSupportedException()
    End Sub
    Public Sub SetAttribute(ByVal name As String, ByVal value As String) Implements IElement.SetAttribute
        Nodo.SetAttributeValue(name.ToLowerInvariant(), value)
    End Sub
End Class

Public Class Elementos
    Inherits ArrayList
    Implements IElementCollection

    ' The elements below raiz that the filter takes, in document order.
    Friend Shared Function De(ByVal pagina As Documento, ByVal raiz As HtmlNode, ByVal filtro As Func(Of HtmlNode, Boolean)) As Elementos
        Dim lista As New Elementos()
        For Each n As HtmlNode In raiz.Descendants().Where(Function(d) d.NodeType = HtmlNodeType.Element AndAlso filtro(d))
            lista.Add(New Elemento(pagina, n))
        Next
        Return lista
    End Function

    Default Public Shadows Property Item(ByVal index As Integer) As IElement Implements IElementCollection.Item
        Get
            ' An index at or past Count gives Nothing, whereas ArrayList's indexer throws
            ' ArgumentOutOfRangeException. Body and GetElementById rely on this to give Nothing
            ' when nothing matches, and a negative index still throws.
            Return If(index < Count, DirectCast(MyBase.Item(index), IElement), Nothing)
        End Get
        Set(ByVal value As IElement)
            MyBase.Item(index) = value
        End Set
    End Property
    Public Function CodigoLista() As Integer Implements IElementCollection.GetHashCode, INodeList.GetHashCode
        Return GetHashCode()
    End Function
    Private Property No(ByVal index As Integer) As INode Implements INodeList.Item
        Get
            Return Item(index)
        End Get
        Set(ByVal value As INode)
            Item(index) = DirectCast(value, IElement)
        End Set
    End Property
End Class
