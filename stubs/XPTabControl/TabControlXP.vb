' Stand-in for the third-party XPTabControl library, which no package registry serves: a plain
' TabControl and TabPage with the members FileOps sets.

Public Class TabControlXP
    Inherits System.Windows.Forms.TabControl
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
