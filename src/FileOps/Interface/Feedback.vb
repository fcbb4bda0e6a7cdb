' Shows a message on the main form's status label and repaints it at once.
Namespace [Interface]
Public Class Feedback
    Public Shared Sub Status(ByVal Text As String)
        Common.Forms.Main.labStatus.Text = Text
        Common.Forms.Main.labStatus.Refresh()
    End Sub
End Class
End Namespace
