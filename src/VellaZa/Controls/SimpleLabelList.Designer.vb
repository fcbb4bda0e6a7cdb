Namespace Controls
Partial Class SimpleLabelList

    Private components As System.ComponentModel.IContainer

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)

        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If

        MyBase.Dispose(disposing)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Name = "SimpleLabelList"
        Me.Size = New System.Drawing.Size(293, 158)

    End Sub

End Class
End Namespace
