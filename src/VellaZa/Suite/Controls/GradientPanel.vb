Imports System.Drawing.Drawing2D
Imports System.Drawing.Text

Namespace Suite.Controls

''' <summary>
''' A banner panel: a three-colour gradient (LeftColor, MiddleColor, RightColor along
''' GradientDirection), an image at its offset, TextString aligned in the panel, a Title and Body
''' at TitleBodyOffsetX/Y, and etched borders at the top and bottom.
''' </summary>
Public Class GradientPanel
    Inherits System.Windows.Forms.Panel

    ''' <summary>
    ''' How Title and Body are laid out: Vertical puts Body under Title, Horizontal beside it.
    ''' </summary>
    Public Enum GradientStyle
        ''' <summary>
        ''' Horizontal: Body starts at the right edge of Title's measured width, on the same top
        ''' line as Title.
        ''' </summary>
        Horizontal
        ''' <summary>
        ''' Vertical, the default: Body starts below Title's measured height, at the same left
        ''' offset as Title.
        ''' </summary>
        Vertical
    End Enum

    Private _LeftColor As Color = Color.LightBlue
    Private _MiddleColor As Color = Color.DodgerBlue
    Private _RightColor As Color = Color.LightSkyBlue
    Private _GradientDirection As LinearGradientMode = LinearGradientMode.Horizontal
    Private _PanelStyle As GradientStyle = GradientStyle.Vertical
    Private _Image As Image
    Private _ImageOffsetX As Integer
    Private _ImageOffsetY As Integer
    ''' <summary>
    ''' Empty TextString, Title and Body are skipped when painting, so by default only the gradient
    ''' shows; both Display border flags also start False.
    ''' </summary>
    Private _TextString As String = ""
    Private _TextColor As Color = Color.White
    Private _Text3D As Boolean
    Private _TextRenderingHint As TextRenderingHint = TextRenderingHint.SystemDefault
    Private _HorizontalAlignment As StringAlignment = StringAlignment.Center
    Private _VerticalAlignment As StringAlignment = StringAlignment.Center
    Private _Title As String = ""
    Private _Body As String = ""
    ''' <summary>
    ''' Used only for Title; TextString and Body are drawn with the control's own Font.
    ''' </summary>
    Private _TitleFont As Font = New Font("Arial", 12, FontStyle.Bold)
    Private _TitleBodyOffsetX As Integer
    Private _TitleBodyOffsetY As Integer
    Private _BorderColor As Color = Color.Black
    ''' <summary>
    ''' These are the middle and inner border lines; DrawBorder draws them after BorderColor, moving
    ''' from the edge into the panel.
    ''' </summary>
    Private _BorderHighlight As Color = SystemColors.ControlDark
    Private _BorderLowlight As Color = SystemColors.ControlLightLight
    Private _DisplayTopBorder As Boolean
    Private _DisplayBottomBorder As Boolean

    Public Sub New()
        ' UserPaint with AllPaintingInWmPaint routes drawing through OnPaint, and
        ' OptimizedDoubleBuffer paints off-screen against flicker. ResizeRedraw repaints on every
        ' resize, so the gradient stretches to the new size.
        SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
    End Sub

#Region "PROPERTIES"

    ''' <summary>
    ''' Every property setter in this class stores the value and calls Invalidate, so a change shows
    ''' at the next paint; no value is checked or clamped.
    ''' </summary>
    Public Property LeftColor() As Color
        Get
            Return _LeftColor
        End Get
        Set(ByVal value As Color)
            _LeftColor = value : Invalidate()
        End Set
    End Property

    Public Property MiddleColor() As Color
        Get
            Return _MiddleColor
        End Get
        Set(ByVal value As Color)
            _MiddleColor = value : Invalidate()
        End Set
    End Property

    Public Property RightColor() As Color
        Get
            Return _RightColor
        End Get
        Set(ByVal value As Color)
            _RightColor = value : Invalidate()
        End Set
    End Property

    Public Property GradientDirection() As LinearGradientMode
        Get
            Return _GradientDirection
        End Get
        Set(ByVal value As LinearGradientMode)
            _GradientDirection = value : Invalidate()
        End Set
    End Property

    Public Property PanelStyle() As GradientStyle
        Get
            Return _PanelStyle
        End Get
        Set(ByVal value As GradientStyle)
            _PanelStyle = value : Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Drawn at its own pixel size from ImageOffsetX and ImageOffsetY, never scaled to the panel;
    ''' anything past the client area is clipped.
    ''' </summary>
    Public Property Image() As Image
        Get
            Return _Image
        End Get
        Set(ByVal value As Image)
            _Image = value : Invalidate()
        End Set
    End Property

    Public Property ImageOffsetX() As Integer
        Get
            Return _ImageOffsetX
        End Get
        Set(ByVal value As Integer)
            _ImageOffsetX = value : Invalidate()
        End Set
    End Property

    Public Property ImageOffsetY() As Integer
        Get
            Return _ImageOffsetY
        End Get
        Set(ByVal value As Integer)
            _ImageOffsetY = value : Invalidate()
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

    Public Property TextColor() As Color
        Get
            Return _TextColor
        End Get
        Set(ByVal value As Color)
            _TextColor = value : Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Draws a dark shadow one pixel down and right of TextString, Title and Body.
    ''' </summary>
    Public Property Text3D() As Boolean
        Get
            Return _Text3D
        End Get
        Set(ByVal value As Boolean)
            _Text3D = value : Invalidate()
        End Set
    End Property

    Public Property TextRenderingHint() As TextRenderingHint
        Get
            Return _TextRenderingHint
        End Get
        Set(ByVal value As TextRenderingHint)
            _TextRenderingHint = value : Invalidate()
        End Set
    End Property

    Public Property HorizontalAlignment() As StringAlignment
        Get
            Return _HorizontalAlignment
        End Get
        Set(ByVal value As StringAlignment)
            _HorizontalAlignment = value : Invalidate()
        End Set
    End Property

    Public Property VerticalAlignment() As StringAlignment
        Get
            Return _VerticalAlignment
        End Get
        Set(ByVal value As StringAlignment)
            _VerticalAlignment = value : Invalidate()
        End Set
    End Property

    Public Property Title() As String
        Get
            Return _Title
        End Get
        Set(ByVal value As String)
            _Title = value : Invalidate()
        End Set
    End Property

    Public Property Body() As String
        Get
            Return _Body
        End Get
        Set(ByVal value As String)
            _Body = value : Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' The panel draws with the Font object it is given, so that object must stay undisposed while
    ''' the panel still paints.
    ''' </summary>
    Public Property TitleFont() As Font
        Get
            Return _TitleFont
        End Get
        Set(ByVal value As Font)
            _TitleFont = value : Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Origin of Title; Body's origin is derived from it and from Title's measured size.
    ''' </summary>
    Public Property TitleBodyOffsetX() As Integer
        Get
            Return _TitleBodyOffsetX
        End Get
        Set(ByVal value As Integer)
            _TitleBodyOffsetX = value : Invalidate()
        End Set
    End Property

    Public Property TitleBodyOffsetY() As Integer
        Get
            Return _TitleBodyOffsetY
        End Get
        Set(ByVal value As Integer)
            _TitleBodyOffsetY = value : Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' The outermost line of each border.
    ''' </summary>
    Public Property BorderColor() As Color
        Get
            Return _BorderColor
        End Get
        Set(ByVal value As Color)
            _BorderColor = value : Invalidate()
        End Set
    End Property

    Public Property BorderHighlight() As Color
        Get
            Return _BorderHighlight
        End Get
        Set(ByVal value As Color)
            _BorderHighlight = value : Invalidate()
        End Set
    End Property

    Public Property BorderLowlight() As Color
        Get
            Return _BorderLowlight
        End Get
        Set(ByVal value As Color)
            _BorderLowlight = value : Invalidate()
        End Set
    End Property

    Public Property DisplayTopBorder() As Boolean
        Get
            Return _DisplayTopBorder
        End Get
        Set(ByVal value As Boolean)
            _DisplayTopBorder = value : Invalidate()
        End Set
    End Property

    Public Property DisplayBottomBorder() As Boolean
        Get
            Return _DisplayBottomBorder
        End Get
        Set(ByVal value As Boolean)
            _DisplayBottomBorder = value : Invalidate()
        End Set
    End Property

#End Region

#Region "PAINT"

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        Dim Area As Rectangle = Me.ClientRectangle
        ' LinearGradientBrush throws for a rectangle of zero width or height, so a zero-sized
        ' panel stops painting here.
        If Area.Width <= 0 OrElse Area.Height <= 0 Then Return
        Dim g As Graphics = e.Graphics

        ' The two colours passed here are replaced by InterpolationColors below; the constructor
        ' mainly fixes the rectangle and direction.
        Using Brush As New LinearGradientBrush(Area, _LeftColor, _RightColor, _GradientDirection)
            Dim Blend As New ColorBlend(3)
            Blend.Colors = New Color() {_LeftColor, _MiddleColor, _RightColor}
            ' Positions are fractions of the gradient length: for a 200-pixel-wide Horizontal
            ' gradient, LeftColor sits at x 0, MiddleColor at x 100 and RightColor at x 200.
            Blend.Positions = New Single() {0.0F, 0.5F, 1.0F}
            Brush.InterpolationColors = Blend
            g.FillRectangle(Brush, Area)
        End Using

        If _Image IsNot Nothing Then g.DrawImage(_Image, _ImageOffsetX, _ImageOffsetY, _Image.Width, _Image.Height)

        ' Set once before any text is drawn, so TextString, Title, Body and their shadows all use
        ' the same hint.
        g.TextRenderingHint = _TextRenderingHint
        If Not String.IsNullOrEmpty(_TextString) Then
            ' StringFormat is disposable, so one is made per paint and disposed; TextString is
            ' laid out in the whole client area with the chosen alignments.
            Using Format As New StringFormat
                Format.Alignment = _HorizontalAlignment
                Format.LineAlignment = _VerticalAlignment
                DrawText(g, _TextString, Me.Font, Area, Format)
            End Using
        End If

        ' Stays empty when there is no Title, so Body then starts exactly at the title offsets.
        Dim TitleSize As SizeF = SizeF.Empty
        If Not String.IsNullOrEmpty(_Title) Then
            TitleSize = g.MeasureString(_Title, _TitleFont)
            ' Title's rectangle starts at the offsets and keeps the client's full width and
            ' height; GenericDefault places the text at its top left.
            DrawText(g, _Title, _TitleFont, New RectangleF(_TitleBodyOffsetX, _TitleBodyOffsetY, Area.Width, Area.Height), StringFormat.GenericDefault)
        End If
        If Not String.IsNullOrEmpty(_Body) Then
            Dim BodyArea As RectangleF
            If _PanelStyle = GradientStyle.Vertical Then
                ' Example: offsets (10, 5) and a Title measuring 80 by 20 give a Body area from
                ' (10, 25) to the client's bottom-right corner.
                BodyArea = RectangleF.FromLTRB(_TitleBodyOffsetX, _TitleBodyOffsetY + TitleSize.Height, Area.Width, Area.Height)
            Else
                ' Same example, Horizontal: Body starts at (90, 5). FromLTRB takes right and
                ' bottom edges, so the width shrinks as the left edge moves right.
                BodyArea = RectangleF.FromLTRB(_TitleBodyOffsetX + TitleSize.Width, _TitleBodyOffsetY, Area.Width, Area.Height)
            End If
            DrawText(g, _Body, Me.Font, BodyArea, StringFormat.GenericDefault)
        End If

        ' Borders are drawn after the gradient, image and text, so they lie on top; the top border
        ' takes rows 0, 1 and 2 going down.
        If _DisplayTopBorder Then DrawBorder(g, 0, 1)
        ' The bottom border starts on the last row and goes up: with a height of 50 it takes rows
        ' 49, 48 and 47.
        If _DisplayBottomBorder Then DrawBorder(g, Area.Height - 1, -1)

        ' Called after the panel's own drawing, so handlers of the Paint event draw over it.
        MyBase.OnPaint(e)
    End Sub

    Private Sub DrawText(ByVal g As Graphics, ByVal Text As String, ByVal TextFont As Font, ByVal Area As RectangleF, ByVal Format As StringFormat)
        If _Text3D Then
            ' Half-transparent black (alpha 128), drawn first so the real text covers it except
            ' for the one-pixel offset down and right.
            Using Shadow As New SolidBrush(Color.FromArgb(128, Color.Black))
                Dim ShadowArea As RectangleF = Area
                ' RectangleF is a structure, so Offset moves only this copy and Area stays in
                ' place for the main text.
                ShadowArea.Offset(1, 1)
                g.DrawString(Text, TextFont, Shadow, ShadowArea, Format)
            End Using
        End If
        Using TextBrush As New SolidBrush(_TextColor)
            g.DrawString(Text, TextFont, TextBrush, Area, Format)
        End Using
    End Sub

    ''' <summary>
    ''' Three lines from the edge at Y inwards (Step 1 down, -1 up): BorderColor, BorderHighlight,
    ''' BorderLowlight.
    ''' </summary>
    Private Sub DrawBorder(ByVal g As Graphics, ByVal Y As Integer, ByVal [Step] As Integer)
        ' Index 0 lands on the edge row, so BorderColor is outermost and BorderLowlight innermost.
        Dim Colors() As Color = {_BorderColor, _BorderHighlight, _BorderLowlight}
        For i As Integer = 0 To 2
            Using LinePen As New Pen(Colors(i))
                ' Each line spans from x 0 to the control's full Width; with Step -1 the rows run
                ' upward from Y.
                g.DrawLine(LinePen, 0, Y + i * [Step], Me.Width, Y + i * [Step])
            End Using
        Next
    End Sub

#End Region

End Class

End Namespace
