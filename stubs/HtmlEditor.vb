' A stand-in for the onlyconnect HTML editor control and the DOM interfaces of the browser engine it
' hosts, neither of which can be had here. It renders nothing: its view shows the BODY's markup as
' text. The DOM is real: HtmlAgilityPack parses the page, and the elements and their inline styles
' are read and written on its nodes.
Imports HtmlAgilityPack

Namespace onlyconnect

    Public Enum EncodingType
        Ascii
        Unicode
    End Enum

    Public Class ComposeSettings
        Public Property BackColor As Color
        Public Property DefaultFont As Font
        Public Property Enabled As Boolean
        Public Property ForeColor As Color
    End Class

    Public Class ReadyStateChangedEventArgs
        Inherits EventArgs
    End Class

    Public Interface IHTMLDocument2
        Function GetBody() As IHTMLElement
        Function GetActiveElement() As IHTMLElement
    End Interface

    Public Interface IHTMLElement
        ReadOnly Property tagName As String
        ReadOnly Property sourceIndex As Integer
        ReadOnly Property children As IEnumerable
        ReadOnly Property style As IHTMLStyle
        ReadOnly Property outerHTML As String
        ReadOnly Property offsetTop As Integer
        Sub scrollIntoView(ByVal varargStart As Object)
    End Interface

    Public Interface IHTMLElement2
        Function GetScrollTop() As Integer
    End Interface

    Public Interface IHTMLStyle
        Function GetCssText() As String
        Sub SetCssText(ByVal p As String)
        Sub SetBorderColor(ByVal p As String)
        Sub SetBorderStyle(ByVal p As String)
        Sub SetBorderWidth(ByVal p As String)
    End Interface

    Public Class HtmlEditor
        Inherits TextBox

        Public Event ReadyStateChanged(ByVal sender As Object, ByVal e As ReadyStateChangedEventArgs)

        Public ReadOnly Property DefaultComposeSettings As New ComposeSettings
        Public Property DefaultPreamble As EncodingType
        Public Property DocumentEncoding As EncodingType
        Public Property SelectionAlignment As HorizontalAlignment
        Public Property SelectionBackColor As Color
        Public Property SelectionBullets As Boolean
        Public Property SelectionFont As Font
        Public Property SelectionForeColor As Color
        Public Property SelectionNumbering As Boolean
        Public Property IsDesignMode As Boolean

        Private Page As HtmlAgilityPack.HtmlDocument
        Private Body As HtmlNode

        Public Sub New()
            Multiline = True
            [ReadOnly] = True
            BackColor = SystemColors.Window
            WordWrap = False
            ScrollBars = ScrollBars.Both
            HideSelection = False
        End Sub

        Public ReadOnly Property ReadyState As String
            Get
                Return If(Page Is Nothing, "uninitialized", "complete")
            End Get
        End Property

        Public ReadOnly Property HtmlDocument2 As IHTMLDocument2
            Get
                Return New Document(Me, Body)
            End Get
        End Property

        Public Sub LoadDocument(ByVal html As String)
            Page = New HtmlAgilityPack.HtmlDocument()
            Page.LoadHtml(html)
            Body = Page.DocumentNode.SelectSingleNode("//body")
            ShowMarkup()
            RaiseEvent ReadyStateChanged(Me, New ReadyStateChangedEventArgs)
        End Sub

        Public Sub SaveAs(ByVal name As String)
            Page.Save(name)
        End Sub

        ''' <summary>
        ''' The innermost element whose markup holds the caret; the BODY when no inner element does.
        ''' </summary>
        Public ReadOnly Property CurrentElement As IHTMLElement
            Get
                If Body Is Nothing Then Return Nothing
                Dim current As HtmlNode = Body
                For Each node As HtmlNode In Body.Descendants().Where(Function(n) n.NodeType = HtmlNodeType.Element)
                    Dim start As Integer = OffsetOf(node)
                    If SelectionStart >= start AndAlso SelectionStart < start + node.OuterHtml.Length Then current = node
                Next
                Return New Element(Me, current)
            End Get
        End Property

        ''' <summary>
        ''' Shows the BODY's markup as it now stands, scrolled as it was.
        ''' </summary>
        Friend Sub ShowMarkup()
            Dim top As Integer = ScrollTop() \ Font.Height
            Text = Body.OuterHtml
            ScrollToLine(top)
        End Sub

        ''' <summary>
        ''' A node's place in the view: its parent's place, past the parent's start tag, plus the
        ''' markup of the nodes before it.
        ''' </summary>
        Private Function OffsetOf(ByVal node As HtmlNode) As Integer
            If node Is Body Then Return 0
            Dim parent As HtmlNode = node.ParentNode
            Dim endTag As String = "</" & parent.Name & ">"
            Dim offset As Integer = OffsetOf(parent) + parent.OuterHtml.Length - parent.InnerHtml.Length
            If parent.OuterHtml.EndsWith(endTag, StringComparison.OrdinalIgnoreCase) Then offset -= endTag.Length
            For Each sibling As HtmlNode In parent.ChildNodes
                If sibling Is node Then Exit For
                offset += sibling.OuterHtml.Length
            Next
            Return offset
        End Function

        Friend Function LineOf(ByVal node As HtmlNode) As Integer
            Return Text.Substring(0, OffsetOf(node)).Count(Function(c) c = vbLf)
        End Function

        ''' <summary>
        ''' How many whole lines the view is scrolled down, in pixels. Mono places the first character
        ''' below the top by as much as the view is scrolled, Windows above it.
        ''' </summary>
        Friend Function ScrollTop() As Integer
            Return (Math.Abs(GetPositionFromCharIndex(0).Y - 1) \ Font.Height) * Font.Height
        End Function

        ''' <summary>
        ''' Scrolls the view so that the line stands at its top, or the text's start when the text
        ''' has no such line.
        ''' </summary>
        Friend Sub ScrollToLine(ByVal line As Integer)
            SelectionStart = TextLength
            ScrollToCaret()
            SelectionStart = Math.Max(0, GetFirstCharIndexFromLine(line))
            ScrollToCaret()
        End Sub
    End Class

    Friend Class Document
        Implements IHTMLDocument2

        Private ReadOnly Editor As HtmlEditor
        Private ReadOnly Body As HtmlNode

        Public Sub New(ByVal editor As HtmlEditor, ByVal body As HtmlNode)
            Me.Editor = editor
            Me.Body = body
        End Sub

        Public Function GetBody() As IHTMLElement Implements IHTMLDocument2.GetBody
            Return New Element(Editor, Body)
        End Function

        ''' <summary>
        ''' In design mode the focus is on the BODY.
        ''' </summary>
        Public Function GetActiveElement() As IHTMLElement Implements IHTMLDocument2.GetActiveElement
            Return GetBody()
        End Function
    End Class

    Friend Class Element
        Implements IHTMLElement, IHTMLElement2

        Friend ReadOnly Editor As HtmlEditor
        Friend ReadOnly Node As HtmlNode

        Public Sub New(ByVal editor As HtmlEditor, ByVal node As HtmlNode)
            Me.Editor = editor
            Me.Node = node
        End Sub

        Public ReadOnly Property tagName As String Implements IHTMLElement.tagName
            Get
                Return Node.Name.ToUpperInvariant()
            End Get
        End Property

        ''' <summary>
        ''' The element's place in document order among all the page's elements.
        ''' </summary>
        Public ReadOnly Property sourceIndex As Integer Implements IHTMLElement.sourceIndex
            Get
                Return Node.OwnerDocument.DocumentNode.Descendants().Where(Function(n) n.NodeType = HtmlNodeType.Element).ToList().IndexOf(Node)
            End Get
        End Property

        Public ReadOnly Property children As IEnumerable Implements IHTMLElement.children
            Get
                Return Node.ChildNodes.Where(Function(n) n.NodeType = HtmlNodeType.Element).Select(Function(n) New Element(Editor, n)).ToList()
            End Get
        End Property

        Public ReadOnly Property style As IHTMLStyle Implements IHTMLElement.style
            Get
                Return New ElementStyle(Me)
            End Get
        End Property

        Public ReadOnly Property outerHTML As String Implements IHTMLElement.outerHTML
            Get
                Return Node.OuterHtml
            End Get
        End Property

        Public ReadOnly Property offsetTop As Integer Implements IHTMLElement.offsetTop
            Get
                Return Editor.LineOf(Node) * Editor.Font.Height
            End Get
        End Property

        Public Sub scrollIntoView(ByVal varargStart As Object) Implements IHTMLElement.scrollIntoView
            Editor.ScrollToLine(Editor.LineOf(Node))
        End Sub

        Public Function GetScrollTop() As Integer Implements IHTMLElement2.GetScrollTop
            Return Editor.ScrollTop()
        End Function
    End Class

    ''' <summary>
    ''' The element's style attribute, read and written as "NAME: value; NAME: value".
    ''' </summary>
    Friend Class ElementStyle
        Implements IHTMLStyle

        Private ReadOnly Owner As Element

        Public Sub New(ByVal owner As Element)
            Me.Owner = owner
        End Sub

        Private Shared Function Parse(ByVal css As String) As List(Of String())
            Dim declarations As New List(Of String())
            For Each declaration As String In css.Split(";"c)
                Dim colon As Integer = declaration.IndexOf(":"c)
                If colon > 0 Then declarations.Add({declaration.Substring(0, colon).Trim().ToUpperInvariant(), declaration.Substring(colon + 1).Trim()})
            Next
            Return declarations
        End Function

        Private Shared Function Format(ByVal declarations As List(Of String())) As String
            Return String.Join("; ", declarations.Select(Function(d) d(0) & ": " & d(1)))
        End Function

        Private Function Read() As List(Of String())
            Return Parse(Owner.Node.GetAttributeValue("style", ""))
        End Function

        Private Sub Write(ByVal declarations As List(Of String()))
            Dim css As String = Format(declarations)
            If css = "" Then
                Owner.Node.Attributes.Remove("style")
            Else
                Owner.Node.SetAttributeValue("style", css)
            End If
            Owner.Editor.ShowMarkup()
        End Sub

        Private Sub SetDeclaration(ByVal name As String, ByVal value As String)
            Dim declarations As List(Of String()) = Read()
            declarations.RemoveAll(Function(d) d(0) = name)
            If value <> "" Then declarations.Add({name, value})
            Write(declarations)
        End Sub

        ''' <summary>
        ''' Nothing when the element has no inline declaration.
        ''' </summary>
        Public Function GetCssText() As String Implements IHTMLStyle.GetCssText
            Dim css As String = Format(Read())
            Return If(css = "", Nothing, css)
        End Function

        Public Sub SetCssText(ByVal p As String) Implements IHTMLStyle.SetCssText
            Write(Parse(p))
        End Sub

        Public Sub SetBorderColor(ByVal p As String) Implements IHTMLStyle.SetBorderColor
            SetDeclaration("BORDER-COLOR", p)
        End Sub

        Public Sub SetBorderStyle(ByVal p As String) Implements IHTMLStyle.SetBorderStyle
            SetDeclaration("BORDER-STYLE", p)
        End Sub

        Public Sub SetBorderWidth(ByVal p As String) Implements IHTMLStyle.SetBorderWidth
            SetDeclaration("BORDER-WIDTH", p)
        End Sub
    End Class

End Namespace
