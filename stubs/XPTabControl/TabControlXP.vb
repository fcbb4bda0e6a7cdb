' Stand-in for the third-party XPTabControl library, which no package registry serves: a plain
' TabControl and TabPage with the members FileOps sets.

Public Class TabControlXP
    Inherits System.Windows.Forms.TabControl

    ''' <summary>
    ''' When the form scales to its font, the pages are resized before their controls are
    ''' scaled; holding the pages' layout until then keeps anchored controls from moving twice.
    ''' </summary>
    Protected Overrides Sub ScaleCore(ByVal dx As Single, ByVal dy As Single)
        For Each Page As System.Windows.Forms.TabPage In Me.TabPages
            Page.SuspendLayout()
        Next
        MyBase.ScaleCore(dx, dy)
        For Each Page As System.Windows.Forms.TabPage In Me.TabPages
            Page.ResumeLayout()
        Next
    End Sub
End Class

Public Class TabPageXP
    Inherits System.Windows.Forms.TabPage

    ''' <summary>
    ''' Paints the page with the visual style's background.
    ''' </summary>
    Public Property UseXPStyles() As Boolean
        Get
            Return Me.UseVisualStyleBackColor
        End Get
        Set(ByVal value As Boolean)
            Me.UseVisualStyleBackColor = value
        End Set
    End Property
End Class
