' A stand-in for the syntax box control library (namespaces Alsing.*), which no registry here serves:
' a read-only box that shows its document's text and colours it by the rules of the document's
' syntax file. A syntax file is in this stand-in's own small XML format: a <syntax> root holding
' <rule color="..." pattern="..."/> elements, each a regular expression and the colour of what it
' matches, applied in order.
Imports System.ComponentModel
Imports System.Text.RegularExpressions

Namespace Alsing.SourceCode

    Public Class SyntaxDocument
        Inherits Component

        Friend Event Changed As EventHandler
        Friend Rules As New List(Of KeyValuePair(Of Regex, Color))
        Private _Text As String = ""
        Private _SyntaxFile As String

        Public Property MaxUndoBufferSize As Integer
        Public Property Modified As Boolean
        Public Property UndoStep As Integer

        Public Sub New(ByVal container As IContainer)
            container.Add(Me)
        End Sub

        Public Property Text As String
            Get
                Return _Text
            End Get
            Set(ByVal value As String)
                _Text = value
                RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property

        Public Property Lines As String()
            Get
                Return Text.Split({vbCrLf, vbLf}, StringSplitOptions.None)
            End Get
            Set(ByVal value As String())
                Text = String.Join(vbCrLf, value)
            End Set
        End Property

        ''' <summary>
        ''' Loads the rules of the named syntax file, a path relative to the current folder.
        ''' </summary>
        Public Property SyntaxFile As String
            Get
                Return _SyntaxFile
            End Get
            Set(ByVal value As String)
                Rules = XDocument.Load(value).Root.<rule>.Select(Function(r) New KeyValuePair(Of Regex, Color)(New Regex(r.@pattern), Color.FromName(r.@color))).ToList()
                _SyntaxFile = value
                RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property
    End Class

End Namespace

Namespace Alsing.Windows.Forms

    Public Enum ActiveView
        BottomRight
    End Enum

    Public Enum BorderStyle
        None
    End Enum

    Public Class SyntaxBoxControl
        Inherits Control

        Private ReadOnly View As New RichTextBox With {.Dock = DockStyle.Fill, .ReadOnly = True, .BackColor = SystemColors.Window, .WordWrap = False, .BorderStyle = Global.System.Windows.Forms.BorderStyle.None}
        Private _Document As SourceCode.SyntaxDocument

        Public Property ActiveView As ActiveView
        Public Property AutoListPosition As Point
        Public Property AutoListSelectedText As String
        Public Property AutoListVisible As Boolean
        Public Property BorderStyle As BorderStyle
        Public Property CopyAsRTF As Boolean
        Public Property GutterMarginWidth As Integer
        Public Property InfoTipCount As Integer
        Public Property InfoTipPosition As Point
        Public Property InfoTipSelectedIndex As Integer
        Public Property InfoTipVisible As Boolean
        Public Property LockCursorUpdate As Boolean
        Public Property ShowScopeIndicator As Boolean
        Public Property SmoothScroll As Boolean
        Public Property SplitView As Boolean
        Public Property SplitviewH As Integer
        Public Property SplitviewV As Integer
        Public Property TabGuideColor As Color
        Public Property WhitespaceColor As Color

        Public Sub New()
            Controls.Add(View)
        End Sub

        Public Property Document As SourceCode.SyntaxDocument
            Get
                Return _Document
            End Get
            Set(ByVal value As SourceCode.SyntaxDocument)
                If _Document IsNot Nothing Then RemoveHandler _Document.Changed, AddressOf ShowDocument
                _Document = value
                AddHandler _Document.Changed, AddressOf ShowDocument
                ShowDocument(Me, EventArgs.Empty)
            End Set
        End Property

        Public Property FontName As String
            Get
                Return View.Font.Name
            End Get
            Set(ByVal value As String)
                View.Font = New Font(value, View.Font.Size)
            End Set
        End Property

        ''' <summary>
        ''' Shows the document's text anew, each match of a rule in the rule's colour.
        ''' </summary>
        Private Sub ShowDocument(ByVal sender As Object, ByVal e As EventArgs)
            View.Text = Document.Text
            For Each rule As KeyValuePair(Of Regex, Color) In Document.Rules
                For Each match As Match In rule.Key.Matches(View.Text)
                    View.Select(match.Index, match.Length)
                    View.SelectionColor = rule.Value
                Next
            Next
            View.Select(0, 0)
        End Sub
    End Class

End Namespace
