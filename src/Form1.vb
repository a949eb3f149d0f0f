' Loads an HTML file into an editable browser control and mirrors its body as a tree, one node per
' element, keyed by the element's sourceIndex. Selecting a node outlines that element in blue,
' shows its outer HTML in the syntax box and lists its inline style declarations for editing.
' Saving writes the list back as the element's cssText. Clicking in the editor finds the matching
' node and marks it yellow. Elem holds the current selection so its outline can be removed before
' the next one is drawn.
Imports onlyconnect
Public Class Form1

    Private HtmlDoc As IHTMLDocument2
    Private root As IHTMLElement2
    Private Elem As IHTMLElement
    Private ActiveElement As IHTMLElement2
    Private FoundNodes() As TreeNode
    Private ElemHtml As Alsing.SourceCode.SyntaxDocument

    Private Sub ClearBackColor()
        ' Walks every root and all descendants so that no earlier yellow mark survives.
        For Each tn As TreeNode In TreeView.Nodes
            tn.BackColor = Color.White
            ClearRecursive(tn)
        Next
    End Sub

    Private Sub ClearRecursive(ByVal treeNode As TreeNode)
        For Each tn As TreeNode In treeNode.Nodes
            tn.BackColor = Color.White
            ClearRecursive(tn)
        Next
    End Sub
    Private Function GetTreeNodeFromHtml(ByVal e As IHTMLElement) As TreeNode

        Dim treeNode As TreeNode
        treeNode = New TreeNode()
        treeNode.Text = e.tagName
        treeNode.Tag = e
        ' The sourceIndex string is the key that TreeView.Nodes.Find matches in the mouse-up
        ' handler.
        treeNode.Name = Trim(e.sourceIndex.ToString)

        ' Builds the whole subtree in one pass. Elements added to the document later get no node
        ' until the tree is rebuilt.
        For Each child As IHTMLElement In e.children
            treeNode.Nodes.Add(GetTreeNodeFromHtml(child))
        Next

        Return treeNode
    End Function
    Private Function DOMTreeInit() As Boolean

        Cursor.Current = Cursors.WaitCursor
        ' Only the body and its descendants enter the tree. HtmlDoc must already be set by the
        ' load handler.
        root = HtmlDoc.GetBody
        TreeView.Enabled = False
        ' BeginUpdate stops repainting while the subtree is added.
        TreeView.BeginUpdate()
        TreeView.Nodes.Clear()
        TreeView.Nodes.Add(GetTreeNodeFromHtml(root))
        TreeView.EndUpdate()
        TreeView.Enabled = True
        Cursor.Current = Cursors.Default
    End Function

    Private Sub HtmlEditorComponent_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles HtmlEditorComponent.MouseUp
        ClearBackColor()
        Dim CurrentElement As IHTMLElement = Me.HtmlEditorComponent.CurrentElement
        If TreeView.Nodes.Count <> 0 Then
            ' The search covers all depths because the key may belong to any descendant. An
            ' element with no node, such as one added since the tree was built, selects nothing.
            FoundNodes = TreeView.Nodes.Find(CurrentElement.sourceIndex.ToString, True)
            If FoundNodes.Length <> 0 Then
                TreeView.SelectedNode = FoundNodes(0)
                TreeView.SelectedNode.BackColor = Color.Yellow
            End If
        End If

    End Sub

    Private Sub HtmlEditorComponent_ReadyStateChanged(ByVal sender As Object, ByVal e As onlyconnect.ReadyStateChangedEventArgs) Handles HtmlEditorComponent.ReadyStateChanged

    End Sub

    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ElemHtml = Me.SyntaxBoxControl1.Document
        ElemHtml.SyntaxFile = "XML.syn"

    End Sub

    Private Sub TreeView_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView.AfterSelect

        ' Clears any yellow mark left by a click in the editor.
        ClearBackColor()
        ' Setting the three border properties to empty strings removes the outline from the
        ' previous element, along with any inline border it had before.
        If Not Elem Is Nothing Then
            Elem.style.SetBorderColor("")
            Elem.style.SetBorderStyle("")
            Elem.style.SetBorderWidth("")
        End If

        ' Tag holds the element that GetTreeNodeFromHtml stored.
        Elem = e.Node.Tag
        ElemHtml.Text = Elem.outerHTML
        ' Runs before the outline is added, so the list shows only the element's own declarations.
        ' Saving that list therefore also drops the outline.
        GridViewInit(Elem)

        Elem.style.SetBorderColor("blue")
        Elem.style.SetBorderStyle("solid")
        Elem.style.SetBorderWidth("1px")

        ActiveElement = CType(HtmlEditorComponent.HtmlDocument2.GetActiveElement(), IHTMLElement2)

        ' Scrolls only when the element lies outside the visible band. For example, offsetTop 900,
        ' scrollTop 200 and height 600 give 700, which is above 550, so the view scrolls. A
        ' negative difference means the element is above the view.
        If Elem.offsetTop - ActiveElement.GetScrollTop > (Me.HtmlEditorComponent.Height - 50) Or Elem.offsetTop - ActiveElement.GetScrollTop < 0 Then
            Call Elem.scrollIntoView(System.Reflection.Missing.Value)
        End If

    End Sub

#Region "ListView with inline editing"

    Private Dim CSSListViewPropertySubItem As New ListViewItem.ListViewSubItem
    Private Dim CSSListViewValueSubItem As New ListViewItem.ListViewSubItem
    Private info As ListViewHitTestInfo

    Private Function GridViewInit(ByVal GridViewElement As IHTMLElement) As Boolean

        Me.ListViewEx1.Items.Clear()
        Dim StyleAttribute As String = GridViewElement.style.GetCssText

        If Not StyleAttribute Is Nothing Then
            ' For "color: red; width:10px", the first segment has its colon at 6, giving the name
            ' "color" and the value "red".
            Dim Declarations As String() = Split(StyleAttribute, ";")
            For i = 0 To Declarations.Length - 1
                Dim pos As Integer = InStr(Declarations(i), ":")
                ' An empty segment or one with no colon holds no declaration.
                If pos = 0 Then Continue For
                Dim ListViewItem As New ListViewItem
                ListViewItem.Text = Trim(Mid(Declarations(i), 1, pos - 1))
                ListViewItem.SubItems.Add(Trim(Mid(Declarations(i), pos + 1, Declarations(i).Length)))
                Me.ListViewEx1.Items.Add(ListViewItem)
            Next

        End If

    End Function

    Private Sub SaveCssStripButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SaveCssStripButton.Click
        Call ClearBackColor()

        If Elem Is Nothing Then Exit Sub

        Dim FinalString As String = ""
        For i = 0 To ListViewEx1.Items.Count - 1
            ' Rebuilds the style as "name:value; " for each row. An empty list yields "", which
            ' clears the inline style.
            FinalString = FinalString & ListViewEx1.Items(i).Text & ":" & ListViewEx1.Items(i).SubItems(1).Text & "; "
        Next

        Elem.style.SetCssText(FinalString)
        ' Refreshes the syntax view so it shows the new style attribute.
        ElemHtml.Text = Elem.outerHTML

    End Sub
    Private ValueSelector As Object
    Private Sub ListViewEx1_SubItemClicked(ByVal sender As Object, ByVal e As HtmlEditorTest.ListViewExtended.SubItemEventArgs) Handles ListViewEx1.SubItemClicked

        If e.SubItem = 0 Then 'this is the properties column.      
            ' The property list is refilled on each click so the combo starts from the full set.
            Me.ComboBox1.Items.Clear()
            Dim Properties As Array = ListViewFunctions.CSSProperties()
            For Each item As String In Properties
                'this is the Properties column.
                Me.ComboBox1.Items.Add(item)
            Next
            ListViewEx1.StartEditing(ComboBox1, e.Item, e.SubItem)

        Else
            'this is the Value column.
            ValueSelector = ListViewFunctions.ControlSelection(e.Item.Text, e.Item.SubItems(1).Text)

            ' Nothing, for a property with no editing control, starts no edit.
            ListViewEx1.StartEditing(DirectCast(ValueSelector, Control), e.Item, e.SubItem)

        End If

    End Sub

    Private Sub LoadHtmlFileToolStripButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles LoadHtmlFileToolStripButton.Click

        ' The old tree is removed before the dialog opens, so cancelling leaves the tree empty.
        If Me.TreeView.Nodes.Count <> 0 Then Me.TreeView.Nodes.Remove(Me.TreeView.Nodes(0))

        Me.OpenFileDialog1.Filter = "HTML .htm files|*.htm*|All Files|*.*"
        Dim FileName As String
        If Me.OpenFileDialog1.ShowDialog = DialogResult.OK Then
            FileName = Me.OpenFileDialog1.FileName
        Else
            'reject the file on the way in.
            Exit Sub
        End If

        ' Design mode is set before the content is loaded.
        Me.HtmlEditorComponent.IsDesignMode = True

        Dim contents As String = My.Computer.FileSystem.ReadAllText(FileName)
        Me.HtmlEditorComponent.LoadDocument(contents)

        ' Pumps messages until the control reports "complete". HtmlDocument2 is read only after
        ' this loop, so the tree is built from the fully loaded document.
        While (Me.HtmlEditorComponent.ReadyState <> "complete")
            My.Application.DoEvents()
        End While

        Me.HtmlDoc = HtmlEditorComponent.HtmlDocument2
        DOMTreeInit()

    End Sub

#End Region

    Private Sub SaveAsStripButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SaveAsStripButton.Click

        ' Passes the fixed argument "test" to the control's SaveAs.
        Me.HtmlEditorComponent.SaveAs("test")

    End Sub
End Class
