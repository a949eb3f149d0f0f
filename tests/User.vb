Imports System.Reflection

''' <summary>
''' Drives the program's one default Form1 as a user does. The tests share it, so they run one at a
''' time on one thread (xunit.runner.json).
''' </summary>
Friend Module User

    Friend Const Page As String = "<html><head><title>T</title></head>" & vbLf & "<body>" & vbLf &
        "<p>One <b>bold</b> word</p>" & vbLf &
        "<div style=""font-weight: normal; width: 12px"">" & vbLf & "  <span>inner</span>" & vbLf & "</div>" & vbLf &
        "</body></html>"

    Friend ReadOnly Property MainForm As Form1
        Get
            HtmlEditorTest.My.MyProject.Forms.Form1.Show()
            Return HtmlEditorTest.My.MyProject.Forms.Form1
        End Get
    End Property

    ''' <summary>
    ''' Clicks the Load button and answers the file dialog with a file holding the page, or cancels it.
    ''' </summary>
    Friend Sub LoadPage(ByVal html As String, Optional ByVal cancel As Boolean = False)
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), "page.html")
        IO.File.WriteAllText(path, html)
        Dim answer As New Timer With {.Interval = 200}
        AddHandler answer.Tick, Sub()
                                    Dim dialog As Form = Application.OpenForms(Application.OpenForms.Count - 1)
                                    If dialog Is MainForm Then Exit Sub
                                    answer.Stop()
                                    If cancel Then
                                        dialog.CancelButton.PerformClick()
                                    Else
                                        dialog.ActiveControl.Text = path
                                        dialog.AcceptButton.PerformClick()
                                    End If
                                End Sub
        answer.Start()
        MainForm.LoadHtmlFileToolStripButton.PerformClick()
        answer.Dispose()
    End Sub

    Friend Function Nodes(ByVal nodeList As TreeNodeCollection) As List(Of TreeNode)
        Dim all As New List(Of TreeNode)
        For Each node As TreeNode In nodeList
            all.Add(node)
            all.AddRange(Nodes(node.Nodes))
        Next
        Return all
    End Function

    Friend Sub Pick(ByVal tagName As String)
        MainForm.TreeView.SelectedNode = Nodes(MainForm.TreeView.Nodes).First(Function(n) n.Text = tagName)
    End Sub

    Friend Sub ClickCell(ByVal row As Integer, ByVal column As Integer)
        Dim cell As Rectangle = MainForm.ListViewEx1.Items(row).SubItems(column).Bounds
        Raise(MainForm.ListViewEx1, "OnMouseClick", New MouseEventArgs(MouseButtons.Left, 1, cell.Left + 5, cell.Top + 5, 0))
    End Sub

    Friend Sub Press(ByVal target As Control, ByVal key As Keys)
        Raise(target, "OnKeyDown", New KeyEventArgs(key))
    End Sub

    ''' <summary>
    ''' Raises a control's event the way the control itself does on a click or a key.
    ''' </summary>
    Friend Sub Raise(ByVal target As Control, ByVal method As String, ByVal e As EventArgs)
        GetType(Control).GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, {e})
    End Sub

End Module
