Namespace Suite.Controls

''' <summary>
''' A thin etched line, vertical when the control is taller than wide. TextString, when set, is
''' drawn at the Alignment side of a horizontal line, and the line fills the rest.
''' </summary>
Public Class Seperator
    Inherits System.Windows.Forms.Control

    ''' <summary>
    ''' Left puts the text at the left end of a horizontal line and a vertical line at x 0; Right
    ''' mirrors both.
    ''' </summary>
    Public Enum AlignmentFlag
        Left
        Right
    End Enum

    Public Enum StyleFlag
        Solid
    End Enum

    Private _Alignment As AlignmentFlag = AlignmentFlag.Left
    Private _SeperatorStyle As StyleFlag = StyleFlag.Solid
    ''' <summary>
    ''' Starts as Nothing; painting treats Nothing and empty alike and draws a bare line.
    ''' </summary>
    Private _TextString As String

    Public Sub New()
        ' SupportsTransparentBackColor allows a Transparent BackColor. ResizeRedraw repaints on
        ' resize, because both the line's length and its place depend on the size.
        SetStyle(ControlStyles.SupportsTransparentBackColor Or ControlStyles.UserPaint Or ControlStyles.ResizeRedraw, True)
    End Sub

    ''' <summary>
    ''' Which side the text sits on, or, for a vertical line, which edge the line runs along.
    ''' </summary>
    Public Property Alignment() As AlignmentFlag
        Get
            Return _Alignment
        End Get
        Set(ByVal value As AlignmentFlag)
            _Alignment = value : Invalidate()
        End Set
    End Property

    Public Property SeperatorStyle() As StyleFlag
        Get
            Return _SeperatorStyle
        End Get
        Set(ByVal value As StyleFlag)
            _SeperatorStyle = value : Invalidate()
        End Set
    End Property

    Public Property TextString() As String
        Get
            Return _TextString
        End Get
        Set(ByVal value As String)
            _TextString = value : Invalidate()
        End Set
    End Property

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        Dim g As Graphics = e.Graphics
        Using Dark As New Pen(SystemColors.ControlDark), Light As New Pen(SystemColors.ControlLightLight)
            Dark.DashStyle = Drawing2D.DashStyle.Solid
            Light.DashStyle = Drawing2D.DashStyle.Solid
            ' Only taller than wide counts as vertical; a square control gets a horizontal line.
            If Me.Height > Me.Width Then
                ' Right uses Width - 2 so both one-pixel lines, at Width - 2 and Width - 1, stay
                ' inside the control.
                Dim X As Integer = If(_Alignment = AlignmentFlag.Left, 0, Me.Width - 2)
                g.DrawLine(Dark, X, 0, X, Me.Height)
                g.DrawLine(Light, X + 1, 0, X + 1, Me.Height)
            Else
                Dim LineStart As Integer = 0
                Dim LineEnd As Integer = Me.Width
                If Not String.IsNullOrEmpty(_TextString) Then
                    ' Measured width plus 4 pixels of gap between text and line, rounded by CInt.
                    Dim TextWidth As Integer = CInt(g.MeasureString(_TextString, Me.Font).Width) + 4
                    Using TextBrush As New SolidBrush(Me.ForeColor)
                        If _Alignment = AlignmentFlag.Left Then
                            g.DrawString(_TextString, Me.Font, TextBrush, 0, 0)
                            LineStart = TextWidth
                        Else
                            ' Example: Width 200 and text measuring 50 give TextWidth 54. The text
                            ' is drawn from x 150 and the line runs from 0 to 146, leaving the
                            ' 4-pixel gap before the text.
                            g.DrawString(_TextString, Me.Font, TextBrush, Me.Width - TextWidth + 4, 0)
                            LineEnd = Me.Width - TextWidth
                        End If
                    End Using
                End If
                ' Integer division: a height of 10 puts the dark line on row 4 and the light one
                ' on row 5, around the middle.
                Dim Y As Integer = Me.Height \ 2 - 1
                g.DrawLine(Dark, LineStart, Y, LineEnd, Y)
                g.DrawLine(Light, LineStart, Y + 1, LineEnd, Y + 1)
            End If
        End Using
        MyBase.OnPaint(e)
    End Sub

End Class

End Namespace
