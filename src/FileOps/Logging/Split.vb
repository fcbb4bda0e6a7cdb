' Appends a time-stamped row to the split log list, scrolls it into view and processes pending
' window messages so it appears immediately.
Namespace Logging
Public Class Split
    Public Shared Sub Add()
        Add("")
    End Sub

    Public Shared Sub Add(ByVal Text As String)
        Dim newItem As New System.Windows.Forms.ListViewItem()
        newItem.Text = Date.Now.ToLongTimeString
        newItem.SubItems.Add(Text)
        Common.Forms.Main.lvwSplitLog.Items.Add(newItem)
        newItem.EnsureVisible()
        System.Windows.Forms.Application.DoEvents()
    End Sub
End Class
End Namespace
