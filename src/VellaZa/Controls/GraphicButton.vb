' Draws an image-based button whose picture swaps between normal, hover and pressed images as the
' mouse enters, leaves, presses and releases. The mouse handlers set the shared _currentImage,
' _IsHovering and _IsPressed fields and then invalidate. OnPaint reads those fields to centre the
' image and, in toolbar style, to paint gradient hover and pressed backgrounds around a greyed
' normal image. SetButtonState drives the same handlers from code. NormalImage should be set
' first, since it also becomes the image shown until the mouse reaches the control.
Imports System
Imports System.ComponentModel
Imports System.Drawing ' --> Make sure you have this reference in your Imports declaration!
Imports System.Windows.Forms
Imports System.Drawing.Imaging ' used to Manipulate graphics

Namespace Controls
Public Class GraphicButton
    Inherits UserControl

#Region "VAR"

    ''' <summary>
    ''' The image OnPaint draws in plain style and over the hover background. The NormalImage setter
    ''' and the mouse handlers switch it between the three images.
    ''' </summary>
    Private _currentImage As Image = Nothing
    Private _currentImageGlow As Image = Nothing
    Private _currentImageBW As Image = Nothing
    ''' <summary>
    ''' Read by the toolbar-style painting. Both can be true at once, because a press doesn't clear
    ''' hovering.
    ''' </summary>
    Private _IsHovering As Boolean = False
    Private _IsPressed As Boolean = False

#End Region

#Region "CTOR"

    Public Sub New()
        Me.InitializeComponent()

        ' Setting UserPaint to false will disable this control's ability to paint itself.
        SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        SetStyle(ControlStyles.ResizeRedraw, True)
        SetStyle(ControlStyles.Selectable, True)
        ' This style must be on before BackColor gets an alpha of 0 below, because WinForms
        ' rejects a transparent back colour otherwise. UpdateStyles applies the styles at once.
        SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        SetStyle(ControlStyles.Opaque, False)
        SetStyle(ControlStyles.UserPaint, True)
        SetStyle(ControlStyles.DoubleBuffer, True)

        UpdateStyles()
        ' A fully transparent background means only what OnPaint draws shows over the parent.
        BackColor = Color.FromArgb(0, 0, 0, 0)
        ' Set through the property so the border pen has a colour. OnPaint draws it at half
        ' opacity.
        BorderColor = Color.Yellow

    End Sub

#End Region

#Region "EVENTS"

    ''' <summary>
    ''' These declarations hide the inherited MouseUp and MouseClick. Handlers attached through this
    ''' class get the events raised in the mouse handlers below.
    ''' </summary>
    Public Event MouseUp As MouseUpEventHandler
    Public Event MouseClick As MouseClickEventHandler

#End Region

#Region "ON PAINT"

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)

        MyBase.OnPaint(e)

        ' The pen is a half-opaque version of BorderColor, shared by the BorderStyle frame and the
        ' DrawBorder frame. r1 is one pixel short each way so the right and bottom edges fall
        ' inside the control.
        Dim pen1 As New System.Drawing.Pen(Color.FromArgb(128, _BorderColor))
        Dim r1 As New System.Drawing.Rectangle(0, 0, Width - 1, Height - 1)

        Dim ImageX As Integer = 0
        Dim ImageY As Integer = 0

        If _currentImage IsNot Nothing Then

            'Set up the position of the image depending on the control size
            'This should be done every time Onpaint is called to ensure
            'that the image is in the correct place whenever the control is resized.
            ImageX = CInt(Me.Width / 2 - _currentImage.Width / 2)
            ' For a 100x60 control and a 32x32 image this gives (34, 14). With odd sizes CInt
            ' rounds a half to the even integer, so 34.5 becomes 34.
            ImageY = CInt(Me.Height / 2 - _currentImage.Height / 2)

            ' Plain style draws the current image at its own size, unscaled. Toolbar style at rest
            ' shows the normal image greyed out, and the hover and pressed blocks below paint over
            ' it.
            If _DrawToolBarStyle = False Then
                'only draw the image in here if it's not a toolbar style button
                ' Draw the image : DRAW EXACT AREA
                e.Graphics.DrawImage(_currentImage, ImageX, ImageY, _currentImage.Width, _currentImage.Height)
            ElseIf _NormalImage IsNot Nothing Then
                ControlPaint.DrawImageDisabled(e.Graphics, _NormalImage, ImageX, ImageY, Color.Transparent)
            End If

        End If
        If _DrawToolBarStyle Then

            ' Hover paints a vertical gradient from the lightest control colour down to the
            ' control colour across the whole control. It then redraws the current image in colour
            ' on top and frames it.
            If (_IsHovering AndAlso _currentImage IsNot Nothing) Then 'draw mouse over

                ' Sized from the control, whatever part of it is repainted.
                Dim r1b As New Rectangle(0, 0, Width - 1, Height - 1)

                Dim lg As New Drawing2D.LinearGradientBrush(r1b, System.Drawing.SystemColors.ControlLightLight, System.Drawing.SystemColors.Control, Drawing2D.LinearGradientMode.Vertical)

                e.Graphics.FillRectangle(lg, r1b)

                e.Graphics.DrawImage(_currentImage, ImageX, ImageY, _currentImage.Width, _currentImage.Height)

                ' Draw a border at the edge of the control so that it stands out
                e.Graphics.DrawRectangle(New Pen(Color.FromArgb(200, 160, 160, 160)), r1b)

                ' Small patches in the control colour are painted at the four corners of the
                ' frame.
                e.Graphics.FillRectangle(New SolidBrush(SystemColors.Control), 0, 0, 1, 1)
                e.Graphics.FillRectangle(New SolidBrush(SystemColors.Control), r1b.Width, 0, r1b.Width + 1, 1)
                e.Graphics.FillRectangle(New SolidBrush(SystemColors.Control), 0, r1b.Height, 1, 1)
                e.Graphics.FillRectangle(New SolidBrush(SystemColors.Control), r1b.Width, r1b.Height, r1b.Width + 1, r1b.Height + 1)

                ' Add a classic Vista-style "inner bevel" :
                'DRAW SMALLER AREA
                Dim r1c As New Rectangle(2, 2, r1b.Width - 2, CInt(r1b.Height / 3 + 2))
                ' This adds a white gloss over the top third, fading from opaque to alpha 64. For
                ' a 30 px tall control r1b is 29 high, so 29/3 + 2 ≈ 11.67, rounded to 12 px.
                lg = New Drawing2D.LinearGradientBrush(r1c, Color.FromArgb(255, 255, 255, 255), Color.FromArgb(64, 255, 255, 255), Drawing2D.LinearGradientMode.Vertical)

                e.Graphics.FillRectangle(lg, r1c)

            End If

            ' This runs after the hover block, so when both flags are set the pressed look is
            ' painted over the hover look. The reversed gradient gives a pushed-in look, and the
            ' normal image is shown greyed rather than the pressed image.
            If (_IsPressed AndAlso _currentImage IsNot Nothing) Then 'draw mouse down

                Dim r1b As New Rectangle(0, 0, Width - 1, Height - 1)

                Dim lg As New Drawing2D.LinearGradientBrush(r1b, System.Drawing.SystemColors.Control, System.Drawing.SystemColors.ControlLightLight, Drawing2D.LinearGradientMode.Vertical)
                e.Graphics.FillRectangle(lg, r1b)

                If _NormalImage IsNot Nothing Then ControlPaint.DrawImageDisabled(e.Graphics, _NormalImage, ImageX, ImageY, Color.Transparent)

                ControlPaint.DrawVisualStyleBorder(e.Graphics, r1b)
                e.Graphics.FillRectangle(New SolidBrush(SystemColors.Control), 0, 0, 1, 1)
                e.Graphics.FillRectangle(New SolidBrush(SystemColors.Control), r1b.Width, 0, r1b.Width + 1, 1)
                e.Graphics.FillRectangle(New SolidBrush(SystemColors.Control), 0, r1b.Height, 1, 1)
                e.Graphics.FillRectangle(New SolidBrush(SystemColors.Control), r1b.Width, r1b.Height, r1b.Width + 1, r1b.Height + 1)


            End If

        End If

        ' This is drawn last, so it sits on top of any toolbar background. None draws nothing.
        Select Case _BorderStyle

            Case BorderStyle.None

            Case BorderStyle.FixedSingle
                e.Graphics.DrawRectangle(pen1, r1)

            Case BorderStyle.Fixed3D
                ControlPaint.DrawBorder3D(e.Graphics, r1)

        End Select

        ' This frame is separate from BorderStyle, so with FixedSingle the same rectangle is drawn
        ' twice with the same pen.
        If _DrawBorder Then e.Graphics.DrawRectangle(pen1, r1) ' custom selection border 
        pen1.Dispose()

    End Sub

#End Region

#Region "PROPERTIES"

    ''' <summary>
    ''' The control resizes only at the moment this is set to True, and only if an image is showing.
    ''' Later image changes don't resize it. The value lives in _AutoSize, not in the base property.
    ''' </summary>
    Public Overrides Property AutoSize() As Boolean
        Get
            Return _AutoSize
        End Get

        Set(ByVal value As Boolean)
            _AutoSize = value

            If value AndAlso _currentImage IsNot Nothing Then
                Width = _currentImage.Width
                Height = _currentImage.Height
            End If
        End Set
    End Property

    Private _AutoSize As Boolean


    ''' <summary>
    ''' When on, the mouse handlers turn DrawBorder on at entry and off at exit, so the frame
    ''' follows hovering.
    ''' </summary>
    Public Property AutoDrawBorder() As Boolean
        Get
            Return _AutoDrawBorder
        End Get

        Set(ByVal value As Boolean)
            _AutoDrawBorder = value
            Invalidate()
        End Set
    End Property

    Private _AutoDrawBorder As Boolean


    Public Overloads Property DrawBorder() As Boolean
        Get
            Return _DrawBorder
        End Get

        Set(ByVal value As Boolean)
            _DrawBorder = value
            Invalidate()
        End Set
    End Property

    Private _DrawBorder As Boolean = False

    Public Overloads Property BorderColor() As Color
        Get
            Return _BorderColor
        End Get

        Set(ByVal value As Color)
            _BorderColor = value
            Invalidate()
        End Set
    End Property

    Private _BorderColor As Color

    Public Overloads Property BorderStyle() As BorderStyle
        Get
            Return _BorderStyle
        End Get

        Set(ByVal value As BorderStyle)
            _BorderStyle = value
            Invalidate()
        End Set
    End Property

    Private _BorderStyle As BorderStyle = BorderStyle.None


    ''' <summary>
    ''' This also becomes the current image at once, replacing whatever hover or pressed image was
    ''' showing.
    ''' </summary>
    Public Overloads Property NormalImage() As Image
        Get
            Return _NormalImage
        End Get

        Set(ByVal value As Image)
            _NormalImage = value
            _currentImage = value
            Invalidate()
        End Set
    End Property

    Private _NormalImage As Image


    ''' <summary>
    ''' This is stored only. It takes effect at the next MouseEnter or MouseUp, and while it is
    ''' unset those handlers keep whichever image is current.
    ''' </summary>
    Public Property HoverImage() As Image
        Get
            Return _HoverImage
        End Get

        Set(ByVal value As Image)
            _HoverImage = value

            Invalidate()
        End Set
    End Property

    Private _HoverImage As Image


    ''' <summary>
    ''' This is stored only and takes effect at the next left press.
    ''' </summary>
    Public Property PressedImage() As Image
        Get
            Return _PressedImage
        End Get

        Set(ByVal value As Image)
            _PressedImage = value

            Invalidate()
        End Set
    End Property

    Private _PressedImage As Image

    Public Enum ButtonState
        Normal
        Hover
        Pressed
    End Enum

    ''' <summary>
    ''' This replays the mouse handlers with a Nothing argument. MouseDown lets Nothing through its
    ''' button check, so Pressed acts like a left press. Normal swaps the image back only when
    ''' NormalImage is set.
    ''' </summary>
    Public Property SetButtonState() As ButtonState
        Get
            Return CType(_SetButtonState, ButtonState)
        End Get
        Set(ByVal value As ButtonState)
            _SetButtonState = value

            Select Case value
                Case ButtonState.Normal
                    GraphicButton_MouseLeave(Me, Nothing)
                Case ButtonState.Hover
                    GraphicButton_MouseEnter(Me, Nothing)
                Case ButtonState.Pressed
                    GraphicButton_MouseDown(Me, Nothing)
            End Select
        End Set
    End Property

    ''' <summary>
    ''' The state is kept as Int32 and cast back to ButtonState by the getter.
    ''' </summary>
    Private _SetButtonState As Int32

    <DefaultValue(""), Description(""), Category("")> _
    Public Property DrawToolBarStyle() As Boolean
        Get
            Return _DrawToolBarStyle
        End Get
        Set(ByVal value As Boolean)
            _DrawToolBarStyle = value
            Invalidate()
        End Set
    End Property

    Private _DrawToolBarStyle As Boolean = False

#End Region

#Region "CONVERT TO GREYSCALE"

    ' Takes a coloured Bitmap and converts it to B/W, again using
    ' simple Luminance approach (I've encapsulated this code into
    ' a function called "ConvertToGreyscale" which I call to
    ' convert each coloured Bitmap to B/W).
    Public Function ConvertToGreyscale(ByVal source As Bitmap) As Bitmap

        If source Is Nothing Then
            Return Nothing
        End If

        ' The result is a new bitmap of the same size, and the source is only read.
        Dim bm_out As New Bitmap(source.Width, source.Height)

        Dim x As Integer = 0
        Dim y As Integer = 0
        For y = 0 To bm_out.Height - 1
            For x = 0 To bm_out.Width - 1
                Dim c As Color = source.GetPixel(x, y)
                ' This is a weighted sum favouring green, and the weights add to 1, so luma stays
                ' within 0 to 255. For (200, 100, 50) it is 60 + 59 + 5.5 = 124.5, which CInt
                ' rounds to 124.
                Dim luma As Integer = CInt(((c.R * 0.3) + (c.G * 0.59) + (c.B * 0.11)))
                ' The three-argument FromArgb sets alpha to 255, so transparent source pixels come
                ' out opaque.
                bm_out.SetPixel(x, y, Color.FromArgb(luma, luma, luma)) 'greyscale;
            Next
        Next

        Return bm_out

    End Function

#End Region

#Region "MOUSE"

    ''' <summary>
    ''' The hover image is used only if set. Any press in progress is cleared on entry.
    ''' </summary>
    Private Sub GraphicButton_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.MouseEnter

        If _HoverImage IsNot Nothing Then
            _currentImage = _HoverImage
        End If

        _IsHovering = True
        _IsPressed = False
        Invalidate()

        'hover border
        If _AutoDrawBorder Then DrawBorder = True

    End Sub

    ''' <summary>
    ''' Without a normal image the current image stays, and no repaint is queued here unless the
    ''' DrawBorder setter invalidates.
    ''' </summary>
    Private Sub GraphicButton_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.MouseLeave

        If _NormalImage IsNot Nothing Then
            _currentImage = _NormalImage
            Invalidate()
        End If

        _IsHovering = False
        _IsPressed = False

        'backto normal border
        If _AutoDrawBorder Then DrawBorder = False

    End Sub

    Private Sub GraphicButton_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown

        ' Only the left button counts. A Nothing argument, as passed by SetButtonState, is treated
        ' as a left press.
        If e IsNot Nothing AndAlso e.Button <> System.Windows.Forms.MouseButtons.Left Then Return

        _IsPressed = True

        If _PressedImage IsNot Nothing Then
            _currentImage = _PressedImage
        End If

        Invalidate()

    End Sub

    Private Sub GraphicButton_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseUp

        _IsPressed = False

        ' The hover image is restored when set. Otherwise the pressed image stays showing.
        If _HoverImage IsNot Nothing Then
            _currentImage = _HoverImage
        End If

        Invalidate()
        ' DoEvents lets the queued repaint run before the MouseUp handlers, so the released look
        ' appears first.
        Application.DoEvents()

        RaiseEvent MouseUp(sender, e)

    End Sub

    Public Delegate Sub MouseUpEventHandler(ByVal sender As Object, ByVal e As MouseEventArgs)
    Public Delegate Sub MouseClickEventHandler(ByVal sender As Object, ByVal e As MouseEventArgs)

    Private Sub GraphicButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Click
        RaiseEvent MouseClick(sender, CType(e, MouseEventArgs))
    End Sub

#End Region

End Class
End Namespace
