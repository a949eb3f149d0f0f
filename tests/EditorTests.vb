Imports onlyconnect

Public Class EditorTests

    ''' <summary>
    ''' Nodes flattens the tree depth-first, so this reads the first node with that tag. It returns
    ''' Nothing when the element has no inline declaration, because GetCssText gives Nothing for an
    ''' empty style.
    ''' </summary>
    Private Shared Function StyleOf(ByVal tagName As String) As String
        Return CType(Nodes(MainForm.TreeView.Nodes).First(Function(n) n.Text = tagName).Tag, IHTMLElement).style.GetCssText()
    End Function

    <Fact>
    Public Sub LoadShowsTheBodyAndItsElementsKeyedBySourceIndex()
        LoadPage(Page)
        Assert.True(MainForm.HtmlEditorComponent.IsDesignMode)
        ' The BODY node comes first, and its descendant elements follow in document order.
        Assert.Equal({"BODY", "P", "B", "DIV", "SPAN"}, Nodes(MainForm.TreeView.Nodes).Select(Function(n) n.Text))
        ' Node names are sourceIndex values. These count every element under the document node:
        ' html 0, head 1, title 2, body 3, then p 4, b 5, div 6 and span 7.
        Assert.Equal({"3", "4", "5", "6", "7"}, Nodes(MainForm.TreeView.Nodes).Select(Function(n) n.Name))

        ' A cancelled dialog is expected to empty the tree, not to keep the page loaded before it.
        LoadPage(Page, cancel:=True)
        Assert.Empty(MainForm.TreeView.Nodes)
    End Sub

    <Fact>
    Public Sub PickingAnElementShowsItsMarkupAndStyleAndMovesTheBorder()
        LoadPage(Page)
        Pick("DIV")
        ' The source pane still shows the page's own lower-case style. So the markup is expected
        ' to be taken before the border declarations are added.
        Assert.Equal("<div style=""font-weight: normal; width: 12px"">" & vbLf & "  <span>inner</span>" & vbLf & "</div>", MainForm.SyntaxDocument1.Text)
        Assert.Equal({"FONT-WEIGHT", "normal", "WIDTH", "12px"}, MainForm.ListViewEx1.Items.Cast(Of ListViewItem).SelectMany(Function(i) {i.Text, i.SubItems(1).Text}))
        ' Parse upper-cases each name. SetDeclaration removes any declaration of the same name and
        ' appends the new one. So the three border declarations follow the existing two, in the
        ' order they are set.
        Dim highlighted As String = "FONT-WEIGHT: normal; WIDTH: 12px; BORDER-COLOR: blue; BORDER-STYLE: solid; BORDER-WIDTH: 1px"
        Assert.Equal(highlighted, StyleOf("DIV"))
        ' ElementStyle.Write calls ShowMarkup, so the editor's text shows the changed attribute at
        ' once.
        Assert.Contains(highlighted, MainForm.HtmlEditorComponent.Text)

        Pick("P")
        Assert.Equal("FONT-WEIGHT: normal; WIDTH: 12px", StyleOf("DIV"))
        ' P had no style before, so only the border declarations are left on it.
        Assert.Equal("BORDER-COLOR: blue; BORDER-STYLE: solid; BORDER-WIDTH: 1px", StyleOf("P"))
    End Sub

    <Fact>
    Public Sub PickingAnElementOutOfViewScrollsToIt()
        Dim paragraphs As String = String.Concat(Enumerable.Range(1, 40).Select(Function(i) vbLf & "<p>" & i & "</p>"))
        LoadPage("<html><body>" & paragraphs & vbLf & "<i>middle</i>" & paragraphs & "</body></html>")
        ' GetScrollTop reads the editor's scroll, whatever the element, so one handle serves the
        ' whole test.
        Dim body As IHTMLElement2 = MainForm.HtmlEditorComponent.HtmlDocument2.GetActiveElement()
        Pick("I")
        Assert.NotEqual(0, body.GetScrollTop())
        ' offsetTop is 41 times Font.Height, and ScrollTop rounds to whole lines. Equality means
        ' the picked line is expected at the very top of the view.
        Assert.Equal(CType(MainForm.TreeView.SelectedNode.Tag, IHTMLElement).offsetTop, body.GetScrollTop())

        Pick("BODY")
        Assert.Equal(0, body.GetScrollTop())
    End Sub

    <Fact>
    Public Sub ClickInTheEditorSelectsTheElementUnderTheCaret()
        LoadPage(Page)
        Dim editor As HtmlEditor = MainForm.HtmlEditorComponent
        ' CurrentElement visits elements in document order and keeps the last one whose markup
        ' covers the caret. Inside "bold", B replaces P.
        editor.SelectionStart = editor.Text.IndexOf("bold")
        Raise(editor, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
        Dim bold As TreeNode = MainForm.TreeView.SelectedNode
        Assert.Equal("B", bold.Text)
        Assert.Equal(Color.Yellow, bold.BackColor)

        editor.SelectionStart = editor.Text.IndexOf("inner")
        Raise(editor, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
        Assert.Equal("SPAN", MainForm.TreeView.SelectedNode.Text)
        Assert.Equal(Color.Yellow, MainForm.TreeView.SelectedNode.BackColor)
        ' The earlier node is expected to lose its highlight when another is selected.
        Assert.Equal(Color.White, bold.BackColor)
        Assert.Equal("<span>inner</span>", MainForm.SyntaxDocument1.Text)
    End Sub

    <Fact>
    Public Sub SaveCssReplacesTheInlineStyleWithTheGridRows()
        LoadPage(Page)
        Pick("DIV")
        MainForm.ListViewEx1.Items(0).SubItems(1).Text = "bold"
        MainForm.SaveCssStripButton.PerformClick()
        ' The grid rows replace the whole attribute, so the border declarations added on picking
        ' are gone.
        Assert.Equal("FONT-WEIGHT: bold; WIDTH: 12px", StyleOf("DIV"))
        Assert.StartsWith("<div style=""FONT-WEIGHT: bold; WIDTH: 12px"">", MainForm.SyntaxDocument1.Text)
        Assert.Contains("<div style=""FONT-WEIGHT: bold; WIDTH: 12px"">", MainForm.HtmlEditorComponent.Text)
    End Sub

    <Fact>
    Public Sub SaveCssWithNoElementPickedDoesNothing()
        ' A fresh Form1 has no page loaded and no element picked, unlike the shared MainForm.
        Using form As New Form1
            form.Show()
            form.SaveCssStripButton.PerformClick()
            Assert.Equal("", form.SyntaxDocument1.Text)
        End Using
    End Sub

    <Fact>
    Public Sub SaveAsWritesTheEditedPageToTest()
        LoadPage(Page)
        Pick("DIV")
        MainForm.SaveCssStripButton.PerformClick()
        MainForm.SaveAsStripButton.PerformClick()
        ' The page is expected to be saved under the name "test", relative to the current folder.
        ' It holds the head and the DIV's saved style, without the border.
        Dim saved As String = IO.File.ReadAllText("test")
        Assert.Contains("<title>T</title>", saved)
        Assert.Contains("<div style=""FONT-WEIGHT: normal; WIDTH: 12px"">", saved)
    End Sub

End Class
