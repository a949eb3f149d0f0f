Imports System.Windows.Forms

Namespace ListViewExtended
    ''' <summary>
    ''' Handler signature for sub-item events.
    ''' </summary>
    Public Delegate Sub SubItemEventHandler(ByVal sender As Object, ByVal e As SubItemEventArgs)
    ''' <summary>
    ''' Handler signature for end-of-editing events.
    ''' </summary>
    Public Delegate Sub SubItemEndEditingEventHandler(ByVal sender As Object, ByVal e As SubItemEndEditingEventArgs)
    ''' <summary>
    ''' The item and the index of the column of a clicked cell; 0 is the first column.
    ''' </summary>
    Public Class SubItemEventArgs
        Inherits EventArgs

        Public ReadOnly Item As ListViewItem
        Public ReadOnly SubItem As Integer

        Public Sub New(ByVal item As ListViewItem, ByVal subItem As Integer)
            Me.Item = item
            Me.SubItem = subItem
        End Sub
    End Class

    ''' <summary>
    ''' The cell whose edit ended, and the text it now shows.
    ''' </summary>
    Public Class SubItemEndEditingEventArgs
        Inherits SubItemEventArgs

        Public ReadOnly DisplayText As String

        Public Sub New(ByVal item As ListViewItem, ByVal subItem As Integer, ByVal displayText As String)
            MyBase.New(item, subItem)
            Me.DisplayText = displayText
        End Sub
    End Class

    ''' <summary>
    ''' A ListView whose cells are edited in place by a control laid over them.
    ''' </summary>
    Public Class ListViewEx
        Inherits ListView

        Public Event SubItemClicked As SubItemEventHandler
        Public Event SubItemEndEditing As SubItemEndEditingEventHandler

        ''' <summary>
        ''' False, a single click on a cell raises SubItemClicked; True, a double click does.
        ''' </summary>
        Public Property DoubleClickActivation As Boolean

        Private EditingControl As Control
        Private EditItem As ListViewItem
        Private EditSubItem As Integer

        Protected Overrides Sub OnMouseClick(ByVal e As MouseEventArgs)
            MyBase.OnMouseClick(e)
            If Not DoubleClickActivation Then RaiseSubItemClicked(e.Location)
        End Sub

        Protected Overrides Sub OnMouseDoubleClick(ByVal e As MouseEventArgs)
            MyBase.OnMouseDoubleClick(e)
            If DoubleClickActivation Then RaiseSubItemClicked(e.Location)
        End Sub

        Private Sub RaiseSubItemClicked(ByVal location As Point)
            Dim hit As ListViewHitTestInfo = HitTest(location)
            If hit.Item Is Nothing OrElse hit.SubItem Is Nothing Then Exit Sub
            RaiseEvent SubItemClicked(Me, New SubItemEventArgs(hit.Item, hit.Item.SubItems.IndexOf(hit.SubItem)))
        End Sub

        ''' <summary>
        ''' Lays c over the cell, holding its text, until Enter or a loss of focus writes c's text
        ''' into the cell, or Escape drops it. Nothing starts no edit.
        ''' </summary>
        Public Sub StartEditing(ByVal c As Control, ByVal item As ListViewItem, ByVal subItem As Integer)
            If c Is Nothing Then Exit Sub
            EndEditing(True)

            Dim left As Integer = 0
            For Each column As ColumnHeader In Columns
                If column.DisplayIndex < Columns(subItem).DisplayIndex Then left += column.Width
            Next
            Dim cell As New Rectangle(left, item.Bounds.Top, Columns(subItem).Width, item.Bounds.Height)
            c.Bounds = c.Parent.RectangleToClient(RectangleToScreen(cell))
            c.Text = item.SubItems(subItem).Text
            c.Visible = True
            c.BringToFront()
            c.Focus()

            EditingControl = c
            EditItem = item
            EditSubItem = subItem
            AddHandler c.KeyDown, AddressOf EditingControl_KeyDown
            AddHandler c.Leave, AddressOf EditingControl_Leave
        End Sub

        Private Sub EditingControl_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
            If e.KeyCode = Keys.Enter Then EndEditing(True)
            If e.KeyCode = Keys.Escape Then EndEditing(False)
        End Sub

        Private Sub EditingControl_Leave(ByVal sender As Object, ByVal e As EventArgs)
            EndEditing(True)
        End Sub

        Private Sub EndEditing(ByVal acceptChanges As Boolean)
            Dim c As Control = EditingControl
            If c Is Nothing Then Exit Sub
            EditingControl = Nothing
            RemoveHandler c.KeyDown, AddressOf EditingControl_KeyDown
            RemoveHandler c.Leave, AddressOf EditingControl_Leave

            If acceptChanges Then EditItem.SubItems(EditSubItem).Text = c.Text
            c.Visible = False
            RaiseEvent SubItemEndEditing(Me, New SubItemEndEditingEventArgs(EditItem, EditSubItem, EditItem.SubItems(EditSubItem).Text))
        End Sub
    End Class
End Namespace
