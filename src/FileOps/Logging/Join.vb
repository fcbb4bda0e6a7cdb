' Appends time-stamped rows to the Join and Join-Mixed log lists on the main form and scrolls each
' new row into view. The Add overload without arguments writes an empty message. DoEvents lets the
' form repaint and handle input between entries.
Namespace Logging
Public Class Join
    Public Shared Sub Add()
        Add("")
    End Sub

    Public Shared Sub Add(ByVal Text As String)
        Dim newItem As New System.Windows.Forms.ListViewItem()
        newItem.Text = Date.Now.ToLongTimeString
        newItem.SubItems.Add(Text)
        Common.Forms.Main.lvwJoinLog.Items.Add(newItem)
        newItem.EnsureVisible()
        Application.DoEvents()
    End Sub
End Class

Public Class JoinMixed
    Public Shared Sub Add()
        Add("")
    End Sub

    Public Shared Sub Add(ByVal Text As String)
        Dim newItem As New System.Windows.Forms.ListViewItem()
        newItem.Text = Date.Now.ToLongTimeString
        newItem.SubItems.Add(Text)
        Common.Forms.Main.lvwJoinMixedLog.Items.Add(newItem)
        newItem.EnsureVisible()
        Application.DoEvents()
    End Sub
End Class
End Namespace
