' A focusable, button-like control that paints its background, border, caption and focus cue
' itself in OnPaint. Every appearance property stores its field and calls Invalidate, so each
' change is shown on the next paint. GotFocus and LostFocus toggle hasFocus and repaint. OnPaint
' draws the gradient background first, then the border, then the caption, and the focus cue last,
' so the cue lies over everything else.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms

Namespace Controls
Public Class FlatButton
    Inherits UserControl

    '--- Has Focus
    Public hasFocus As Boolean = False
    ''' <summary>
    ''' OnPaint reads hasFocus to decide whether to draw the focus cue, so both focus handlers
    ''' invalidate to add or remove it at once.
    ''' </summary>
    Private Sub FlatButton_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.GotFocus
        hasFocus = True
        Me.Invalidate()
    End Sub

    Private Sub FlatButton_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.LostFocus
        hasFocus = False
        Me.Invalidate()
    End Sub

    ''' <summary>
    ''' UserPaint and AllPaintingInWmPaint hand all drawing to OnPaint. ResizeRedraw repaints the
    ''' whole control on resize, which matters because every position is computed from Width and
    ''' Height. Selectable lets the control take focus, which the focus cue needs. UpdateStyles
    ''' applies these flags.
    ''' </summary>
    Public Sub New()
        ' This call is required by the Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor Or ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.ResizeRedraw Or ControlStyles.DoubleBuffer Or ControlStyles.StandardClick Or ControlStyles.Selectable, True)
        Me.UpdateStyles()
    End Sub

    '-------------------------------------------------------------------------------------------------------------------------------
    'NOTE: This control draws like a FLAT BUTTON.

    'Draw-Style:-           (TEXT HOSTER)
    '                        Flat                               *** (MOST USED, DEFAULT, FLAT SOLID BACKCOLOR)
    '                        Gradient                           *** ('FROM' START GRADIENTCOLOR, 'TO' ENDING GRADIENTCOLOR)

    Public Enum ENum_DrawBackStyle
        ''' <summary>
        ''' Flat has no Case in OnPaint, so nothing is painted over the background the base control
        ''' draws.
        ''' </summary>
        Flat
        Gradient
    End Enum

    'Draw-Border-Style:-    (TEXT HOSTER)
    '                        None
    '                        Border2D                           *** (MOST USED)
    '                        Border3D

    Public Enum ENum_DrawBorderStyle
        ''' <summary>
        ''' None matches no Case in OnPaint, so no border is drawn.
        ''' </summary>
        None
        BorderStyle2D
        BorderStyle3D
    End Enum
    '--------------------------------------------------------------------------------
    'Text-Alignment:-        (TEXT HOSTER)
    '                        Top Left
    '                        Top Center
    '                        Top Right
    '                        Middle Left
    '                        Middle Center
    '                        Middle Right
    '                        Bottom Left
    '                        Bottom Center
    '                        Bottom Right


    '--------------------------------------------------------------------------------
    'Draw-Focus-Rectangle-Style:- (TEXT HOSTER)
    '                        INSIDE-FOCUS-RECTANGLE
    '                        None
    '                        Solid
    '                        Systems Default
    '                        Gradient in Hollow
    '                        Gradient in Full
    '
    '                       OUTSIDE-FOCUS-RECTANGLE
    '                        None
    '                        Gradient Out Hollow
    '                        Gradient Out Full
    '
    '                       TRANSLUCENT FILL
    Public Enum ENum_DrawFocusRectangleStyle
        ''' <summary>
        ''' None matches no Case in doDrawFocusRectangle, so nothing is drawn even while focused.
        ''' </summary>
        None
        Solid
        SystemDefault
        GradientInHollow
        GradientInFull
        GradientOutHollow
        GradientOutFull
        TranslucentFill
    End Enum


    ' Draw-Style
    Private _DrawBackStyle As ENum_DrawBackStyle
    ' Draw-Border Styles
    Private _DrawBorder2DStyles As ButtonBorderStyle = ButtonBorderStyle.Solid

    Private _DrawBorder3DStyles As Border3DStyle = Border3DStyle.Raised


    Private _DrawBorderColor As System.Drawing.Color = Color.Black

    '----------------------------------------------
    ' Text Hoster
    Private _TextString As String
    Private _TextAlign As ENum_TextAlignment = ENum_TextAlignment.Middle
    ''' <summary>
    ''' Until it is set, this holds the enum's zero value, and OnPaint applies it as the text
    ''' rendering hint.
    ''' </summary>
    Private _TextQuality As System.Drawing.Text.TextRenderingHint
    Public Enum ENum_TextAlignment
        ''' <summary>
        ''' Each value picks an x and a y in OnPaint. Left, middle and right columns use x = 0,
        ''' Width/2 minus half the text width, and Width minus the text width. Rows follow the same
        ''' rule with Height.
        ''' </summary>
        TopLeft
        Top
        TopRight
        Left
        Middle
        Right
        BottomLeft
        BottomMiddle
        BottomRight
    End Enum
    '------------------------------------------------------------------------------
    ' Focus-rectangle
    Private _DrawFocusRectangleStyle As ENum_DrawFocusRectangleStyle = ENum_DrawFocusRectangleStyle.GradientInHollow
    ''' <summary>
    ''' The cue appears only while this is True and the control has focus.
    ''' </summary>
    Private _DrawFocusRectangle As Boolean = True
    Private _DrawFocusRectangleColor As System.Drawing.Color = Color.Yellow

    Private _GradientStart As Color
    Private _GradientEnd As Color
    Private _GradientDirection As LinearGradientMode = LinearGradientMode.Horizontal


    ''' <summary>
    ''' The base paints first, so anything drawn here lies on top of the default background.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)

        ' Quality settings go on the Graphics before any drawing so that the gradient, the borders
        ' and the text all use them.
        e.Graphics.TextRenderingHint = _TextQuality
        e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
        e.Graphics.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic

        ' DrawStyles
        Select Case _DrawBackStyle
            Case ENum_DrawBackStyle.Gradient
                DrawBackGradient(e)
        End Select
        Select Case _DrawBorderStyle
            Case ENum_DrawBorderStyle.BorderStyle2D
                DrawBorder2D(e)
            Case ENum_DrawBorderStyle.BorderStyle3D
                DrawBorder3D(e)
        End Select

        ' TextStringSection
        Dim xS As Integer
        Dim yS As Integer
        ' A Nothing or empty caption skips measuring and drawing entirely.
        If Not _TextString Is Nothing AndAlso _TextString.Length > 0 Then
            Select Case _TextAlign
                Case ENum_TextAlignment.TopLeft
                    xS = 0
                    yS = 0
                Case ENum_TextAlignment.Top
                    ' `\` is integer division, so results are truncated toward whole pixels. For a
                    ' 100×30 control whose text measures 40×14, Middle gives xS = 50 − 20 = 30 and
                    ' yS = 15 − 7 = 8, and Right gives xS = 100 − 40 = 60. A caption wider than
                    ' the control gives a negative x, so its start falls left of the edge.
                    xS = Width \ 2 - e.Graphics.MeasureString(_TextString, Font).Width \ 2
                    yS = 0
                Case ENum_TextAlignment.TopRight
                    xS = Width - e.Graphics.MeasureString(_TextString, Font).Width
                    yS = 0
                Case ENum_TextAlignment.Left
                    xS = 0
                    yS = Height \ 2 - e.Graphics.MeasureString(_TextString, Font).Height \ 2
                Case ENum_TextAlignment.Middle
                    xS = Width \ 2 - e.Graphics.MeasureString(_TextString, Font).Width \ 2
                    yS = Height \ 2 - e.Graphics.MeasureString(_TextString, Font).Height \ 2
                Case ENum_TextAlignment.Right
                    xS = Width - e.Graphics.MeasureString(_TextString, Font).Width
                    yS = Height \ 2 - e.Graphics.MeasureString(_TextString, Font).Height \ 2
                Case ENum_TextAlignment.BottomLeft
                    xS = 0
                    yS = Height - e.Graphics.MeasureString(_TextString, Font).Height
                Case ENum_TextAlignment.BottomMiddle
                    xS = Width \ 2 - e.Graphics.MeasureString(_TextString, Font).Width \ 2
                    yS = Height - e.Graphics.MeasureString(_TextString, Font).Height
                Case ENum_TextAlignment.BottomRight
                    xS = Width - e.Graphics.MeasureString(_TextString, Font).Width
                    yS = Height - e.Graphics.MeasureString(_TextString, Font).Height
            End Select
            ' The brush takes the current ForeColor on each paint and is disposed by Using
            ' afterward.
            Using TextBrush As New SolidBrush(Me.ForeColor)
                e.Graphics.DrawString(_TextString, Font, TextBrush, xS, yS)
            End Using
        End If


        ' The cue is drawn last so its translucent rings and fills blend over the background,
        ' border and text.
        If hasFocus AndAlso _DrawFocusRectangle Then
            doDrawFocusRectangle(e)


        End If

    End Sub

    Public Property DrawStyle() As ENum_DrawBackStyle
        Get
            Return _DrawBackStyle
        End Get
        Set(ByVal value As ENum_DrawBackStyle)
            ' Each setter stores the value and then invalidates. The new value only takes effect
            ' at the next OnPaint.
            _DrawBackStyle = value
            Invalidate()
        End Set

    End Property

    Public Property DrawBorderStyle() As ENum_DrawBorderStyle
        Get
            Return _DrawBorderStyle
        End Get
        Set(ByVal value As ENum_DrawBorderStyle)
            _DrawBorderStyle = value
            Invalidate()

        End Set

    End Property
    
    ''' <summary>
    ''' The default is BorderStyle2D, so a new button shows a solid black 2D border from the field
    ''' defaults.
    ''' </summary>
    Private _DrawBorderStyle As ENum_DrawBorderStyle = ENum_DrawBorderStyle.BorderStyle2D
    ''' <summary>
    ''' This style is read only when DrawBorderStyle is BorderStyle2D. DrawBorder3DStyles is read
    ''' only for BorderStyle3D.
    ''' </summary>
    Public Property DrawBorder2DStyles() As ButtonBorderStyle
        Get
            Return _DrawBorder2DStyles
        End Get
        Set(ByVal value As ButtonBorderStyle)
            _DrawBorder2DStyles = value
            Invalidate()
        End Set

    End Property
    Public Property DrawBorder3DStyles() As Border3DStyle
        Get
            Return _DrawBorder3DStyles
        End Get
        Set(ByVal value As Border3DStyle)
            _DrawBorder3DStyles = value
            Invalidate()

        End Set

    End Property
    ''' <summary>
    ''' Only DrawBorder2D uses this color. DrawBorder3D takes no color argument.
    ''' </summary>
    Public Property DrawBorderColor() As System.Drawing.Color
        Get
            Return _DrawBorderColor
        End Get
        Set(ByVal value As System.Drawing.Color)
            _DrawBorderColor = value
            Invalidate()
        End Set
    End Property
    Public Property TextString() As String
        Get
            Return _TextString
        End Get
        Set(ByVal value As String)
            _TextString = value
            Invalidate()

        End Set

    End Property
    Public Property TextAlign() As ENum_TextAlignment
        Get
            Return _TextAlign
        End Get

        Set(ByVal value As ENum_TextAlignment)
            _TextAlign = value
            Invalidate()

        End Set

    End Property

    Public Property TextQuality() As System.Drawing.Text.TextRenderingHint
        Get
            Return _TextQuality
        End Get
        Set(ByVal value As System.Drawing.Text.TextRenderingHint)
            _TextQuality = value
            Invalidate()

        End Set

    End Property

    Public Property DrawFocusRectangleStyle() As ENum_DrawFocusRectangleStyle
        Get
            Return _DrawFocusRectangleStyle
        End Get
        Set(ByVal value As ENum_DrawFocusRectangleStyle)
            _DrawFocusRectangleStyle = value
            Me.Invalidate()

        End Set

    End Property

    Public Property DrawFocusRectangle() As Boolean
        Get
            Return _DrawFocusRectangle
        End Get
        Set(ByVal value As Boolean)
            _DrawFocusRectangle = value
            Me.Invalidate()
        End Set
    End Property
  

    Public Property DrawFocusRectangleColor() As System.Drawing.Color
        Get
            Return _DrawFocusRectangleColor
        End Get
        Set(ByVal value As System.Drawing.Color)
            _DrawFocusRectangleColor = value
            Me.Invalidate()
        End Set
    End Property

    '*********************************************************************
    '
    ' Gradient 
    '
    '----------------------------------------------------------------------
    Public Property GradientStart() As Color
        Get
            Return _GradientStart
        End Get
        Set(ByVal value As Color)
            _GradientStart = value
            Invalidate()

        End Set
    End Property
    Public Property GradientEnd() As Color
        Get
            Return _GradientEnd
        End Get
        Set(ByVal value As Color)
            _GradientEnd = value
            Invalidate()

        End Set
    End Property
  
   
   
    ''' <summary>
    ''' This sets the axis of the gradient between GradientStart and GradientEnd.
    ''' </summary>
    Public Property GradientDirection() As LinearGradientMode
        Get
            Return _GradientDirection

        End Get
        Set(ByVal value As LinearGradientMode)
            _GradientDirection = value
            Invalidate()
        End Set
    End Property
    Private Sub DrawBackGradient(ByVal e As PaintEventArgs)

        ' The rectangle starts at −1,−1 and is one pixel larger each way, so it spans x from −1 to
        ' Width. The brush and the fill use the same bounds, so the gradient runs across exactly
        ' the area it fills.
        Dim r As New System.Drawing.Rectangle(-1, -1, Me.Width + 1, Me.Height + 1)
        Using tBrush As New Drawing2D.LinearGradientBrush(r, _GradientStart, _GradientEnd, _GradientDirection)
            e.Graphics.FillRectangle(tBrush, -1, -1, Me.Width + 1, Me.Height + 1)
        End Using
    End Sub

    Private Sub DrawBorder2D(ByVal e As PaintEventArgs)
        ' The border runs round the full client area, whatever part of the control is repainted.
        ControlPaint.DrawBorder(e.Graphics, Me.ClientRectangle, _DrawBorderColor, _DrawBorder2DStyles)
    End Sub
    Private Sub DrawBorder3D(ByVal e As PaintEventArgs)
        ' This draws round the client area in the chosen 3D style. DrawBorderColor is not passed,
        ' so it has no effect here.
        ControlPaint.DrawBorder3D(e.Graphics, Me.ClientRectangle, _DrawBorder3DStyles)
    End Sub
    ' the real meat - the heart of this control
    Private Sub doDrawFocusRectangle(ByVal e As PaintEventArgs)

        ' Rings are nested: each one moves in by 1 pixel and shrinks by 2. DrawRectangle covers
        ' width + 1 pixels, so on a 100×30 control the ring at 1,1 sized 97×27 spans x 1–98 and y
        ' 1–28, leaving a one-pixel margin at the edge. Alpha values of the focus color set each
        ' ring's strength.
        Select Case _DrawFocusRectangleStyle
            Case ENum_DrawFocusRectangleStyle.Solid

                ' A single ring at alpha 180, one pixel inside the edge.
                e.Graphics.DrawRectangle(New Pen(Color.FromArgb(180, _DrawFocusRectangleColor)), 1, 1, Me.Width - 3, Me.Height - 3)

            Case ENum_DrawFocusRectangleStyle.SystemDefault

                ' Two dotted rectangles at insets 3 and 4 sit side by side, giving a
                ' two-pixel-thick system-style cue.
                ControlPaint.DrawFocusRectangle(e.Graphics, New Rectangle(3, 3, Me.Width - 6, Me.Height - 6))
                ControlPaint.DrawFocusRectangle(e.Graphics, New Rectangle(4, 4, Me.Width - 8, Me.Height - 8))

            Case ENum_DrawFocusRectangleStyle.GradientInHollow

                ' Alpha falls inward (175, 100, 65, 30), so the glow fades toward the centre.
                e.Graphics.DrawRectangle(New Pen(Color.FromArgb(175, _DrawFocusRectangleColor)), 1, 1, Me.Width - 3, Me.Height - 3)
                e.Graphics.DrawRectangle(New Pen(Color.FromArgb(100, _DrawFocusRectangleColor)), 2, 2, Me.Width - 5, Me.Height - 5)
                e.Graphics.DrawRectangle(New Pen(Color.FromArgb(65, _DrawFocusRectangleColor)), 3, 3, Me.Width - 7, Me.Height - 7)
                e.Graphics.DrawRectangle(New Pen(Color.FromArgb(30, _DrawFocusRectangleColor)), 4, 4, Me.Width - 9, Me.Height - 9)

            Case ENum_DrawFocusRectangleStyle.GradientInFull

                ' This is like GradientInHollow but stronger, and it adds a light fill at alpha 60
                ' inside the innermost ring.
                e.Graphics.DrawRectangle(New Pen(Color.FromArgb(190, _DrawFocusRectangleColor)), 1, 1, Me.Width - 3, Me.Height - 3)
                e.Graphics.DrawRectangle(New Pen(Color.FromArgb(150, _DrawFocusRectangleColor)), 2, 2, Me.Width - 5, Me.Height - 5)
                e.Graphics.DrawRectangle(New Pen(Color.FromArgb(125, _DrawFocusRectangleColor)), 3, 3, Me.Width - 7, Me.Height - 7)
                e.Graphics.DrawRectangle(New Pen(Color.FromArgb(80, _DrawFocusRectangleColor)), 4, 4, Me.Width - 9, Me.Height - 9)
                e.Graphics.FillRectangle(New SolidBrush(Color.FromArgb(60, _DrawFocusRectangleColor)), 5, 5, Me.Width - 11, Me.Height - 11)

            Case ENum_DrawFocusRectangleStyle.GradientOutHollow

                ' Alpha rises inward (40, 80, 120, 175), so the glow strengthens toward the
                ' centre.
                e.Graphics.DrawRectangle(New Pen(Color.FromArgb(40, _DrawFocusRectangleColor)), 1, 1, Me.Width - 3, Me.Height - 3)
                e.Graphics.DrawRectangle(New Pen(Color.FromArgb(80, _DrawFocusRectangleColor)), 2, 2, Me.Width - 5, Me.Height - 5)
                e.Graphics.DrawRectangle(New Pen(Color.FromArgb(120, _DrawFocusRectangleColor)), 3, 3, Me.Width - 7, Me.Height - 7)
                e.Graphics.DrawRectangle(New Pen(Color.FromArgb(175, _DrawFocusRectangleColor)), 4, 4, Me.Width - 9, Me.Height - 9)

            Case ENum_DrawFocusRectangleStyle.GradientOutFull

                ' This uses the same rising rings, ending at alpha 150, and then adds a strong
                ' fill at alpha 180 inside them.
                e.Graphics.DrawRectangle(New Pen(Color.FromArgb(40, _DrawFocusRectangleColor)), 1, 1, Me.Width - 3, Me.Height - 3)
                e.Graphics.DrawRectangle(New Pen(Color.FromArgb(80, _DrawFocusRectangleColor)), 2, 2, Me.Width - 5, Me.Height - 5)
                e.Graphics.DrawRectangle(New Pen(Color.FromArgb(120, _DrawFocusRectangleColor)), 3, 3, Me.Width - 7, Me.Height - 7)
                e.Graphics.DrawRectangle(New Pen(Color.FromArgb(150, _DrawFocusRectangleColor)), 4, 4, Me.Width - 9, Me.Height - 9)
                e.Graphics.FillRectangle(New SolidBrush(Color.FromArgb(180, _DrawFocusRectangleColor)), 5, 5, Me.Width - 11, Me.Height - 11)

            Case ENum_DrawFocusRectangleStyle.TranslucentFill

                ' A single half-transparent fill at alpha 128 covers the area inside the one-pixel
                ' margin.
                e.Graphics.FillRectangle(New SolidBrush(Color.FromArgb(128, _DrawFocusRectangleColor)), 1, 1, Me.Width - 3, Me.Height - 3)
        End Select

    End Sub

End Class
End Namespace
