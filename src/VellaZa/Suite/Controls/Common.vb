Namespace Suite.Controls.Common
''' <summary>
''' Helpers for the standard ListView.
''' </summary>
Public Class ListView

    ''' <summary>
    ''' Moves the item one place up and keeps it selected. The first item stays where it is.
    ''' </summary>
    Public Shared Sub MoveItemUp(ByVal List As System.Windows.Forms.ListView, ByVal Item As ListViewItem)
        MoveItem(List, Item, -1)
    End Sub

    ''' <summary>
    ''' Moves the item one place down and keeps it selected. The last item stays where it is.
    ''' </summary>
    Public Shared Sub MoveItemDown(ByVal List As System.Windows.Forms.ListView, ByVal Item As ListViewItem)
        MoveItem(List, Item, 1)
    End Sub

    Private Shared Sub MoveItem(ByVal List As System.Windows.Forms.ListView, ByVal Item As ListViewItem, ByVal Places As Integer)
        Dim NewIndex As Integer = Item.Index + Places
        If NewIndex < 0 OrElse NewIndex >= List.Items.Count Then Return
        List.BeginUpdate()
        List.Items.Remove(Item)
        List.Items.Insert(NewIndex, Item)
        Item.Selected = True
        Item.Focused = True
        Item.EnsureVisible()
        List.EndUpdate()
    End Sub

End Class
End Namespace
