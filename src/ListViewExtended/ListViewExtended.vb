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
End Namespace
