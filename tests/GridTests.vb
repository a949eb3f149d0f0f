''' <summary>
''' Tests editing the style grid in place. Each test loads a page, picks an element so that its
''' inline declarations fill the grid, and raises a click inside a cell with ClickCell. It then
''' checks which editor control appears over that cell, what choices it offers, and what the cell
''' holds after Enter or Escape. Covers counts an editor as shown over a cell only when it is
''' visible and a point 5 pixels inside the cell's top-left corner lies inside the editor's screen
''' rectangle.
''' </summary>
Public Class GridTests

    Private Shared Function Covers(ByVal editor As Control, ByVal row As Integer, ByVal column As Integer) As Boolean
        Dim cell As Rectangle = MainForm.ListViewEx1.Items(row).SubItems(column).Bounds
        Return editor.Visible AndAlso editor.RectangleToScreen(editor.ClientRectangle).Contains(MainForm.ListViewEx1.PointToScreen(New Point(cell.Left + 5, cell.Top + 5)))
    End Function

    <Fact>
    Public Sub ValueCellsAreEditedInPlace()
        LoadPage(Page)
        Pick("DIV")

        ClickCell(0, 1)
        Assert.True(Covers(MainForm.ComboBox1, 0, 1))
        ' A FONT-WEIGHT value is chosen from a fixed list, with the current value preselected.
        Assert.Equal({"normal", "bold"}, MainForm.ComboBox1.Items.Cast(Of String))
        Assert.Equal("normal", MainForm.ComboBox1.Text)
        MainForm.ComboBox1.SelectedIndex = 1
        Press(MainForm.ComboBox1, Keys.Enter)
        Assert.Equal("bold", MainForm.ListViewEx1.Items(0).SubItems(1).Text)
        Assert.False(MainForm.ComboBox1.Visible)

        ClickCell(1, 1)
        Assert.True(Covers(MainForm.DomainUpDown1, 1, 1))
        ' The list runs from 0px to 99px, so item n reads n followed by the unit.
        Assert.Equal(100, MainForm.DomainUpDown1.Items.Count)
        Assert.Equal("99px", MainForm.DomainUpDown1.Items(99))
        Assert.Equal("12px", MainForm.DomainUpDown1.Text)
        MainForm.DomainUpDown1.SelectedIndex = 13
        ' Escape discards the choice of 13px and leaves the cell at 12px.
        Press(MainForm.DomainUpDown1, Keys.Escape)
        Assert.Equal("12px", MainForm.ListViewEx1.Items(1).SubItems(1).Text)
        Assert.False(MainForm.DomainUpDown1.Visible)

        LoadPage("<html><body><p style=""width: auto; height: 0; margin-top: 1.5em; margin-left: 120%"">x</p></body></html>")
        Pick("P")
        ' The unit is taken from the current value: auto and 0 have none, while 1.5em and 120%
        ' give em and %. The editor still shows the current value, even when no list item matches
        ' it.
        Dim units As String() = {"", "", "em", "%"}
        For row As Integer = 0 To 3
            ClickCell(row, 1)
            Assert.Equal(MainForm.ListViewEx1.Items(row).SubItems(1).Text, MainForm.DomainUpDown1.Text)
            Assert.Equal("5" & units(row), MainForm.DomainUpDown1.Items(5))
            Press(MainForm.DomainUpDown1, Keys.Escape)
        Next
    End Sub

    <Fact>
    Public Sub EachCellGetsTheEditorItsPropertyNeeds()
        LoadPage("<html><body><p style=""color: red; z-index: 2"">x</p></body></html>")
        Pick("P")

        ClickCell(0, 0)
        Assert.True(Covers(MainForm.ComboBox1, 0, 0))
        ' The name column offers every property name that CSSProperties returns.
        Assert.Equal(ListViewFunctions.CSSProperties().Cast(Of String), MainForm.ComboBox1.Items.Cast(Of String))
        Press(MainForm.ComboBox1, Keys.Escape)

        ClickCell(0, 1)
        ' A COLOR value has no list, so it is edited as free text.
        Assert.True(Covers(MainForm.TextBox1, 0, 1))
        Assert.Equal("red", MainForm.TextBox1.Text)
        Press(MainForm.TextBox1, Keys.Enter)

        ClickCell(1, 1)
        ' No editor is expected for a Z-INDEX value, and the cell keeps 2.
        Assert.False(MainForm.ComboBox1.Visible Or MainForm.TextBox1.Visible)
        Assert.Equal("2", MainForm.ListViewEx1.Items(1).SubItems(1).Text)
    End Sub

End Class
