' Paints a translucent list with a title band and a highlight bar. Items are kept in an ArrayList,
' and the bar's row index in _currentY. The add methods append and repaint, and the navigation
' methods and arrow keys move _currentY within the list's bounds. OnPaint places rows and the bar
' from the index alone, so they line up by arithmetic, not by stored positions.
Namespace Controls
Public Class TransparentList
    Inherits System.Windows.Forms.UserControl

#Region "VAR"

    Public Class TransparentListItem
        Public Text As String
        Public Bold As Boolean
        Public ForeColor As Color
        Public BackColor As Color
        Public Tag As Object

        Public Sub New()
            Text = ""
            Bold = False
            ForeColor = Color.Black
            BackColor = Color.Transparent
            Tag = Nothing
        End Sub

        Public Sub New(ByVal Text As String)
            Me.Text = Text
            ForeColor = Color.Black
            BackColor = Color.Transparent
            Tag = Nothing
        End Sub

        Public Sub New(ByVal Text As String, ByVal ForeColor As Color, ByVal BackColor As Color)
            Me.Text = Text
            Me.ForeColor = ForeColor
            Me.BackColor = BackColor
            Tag = Nothing
        End Sub
    End Class

    Private _itemsList As New ArrayList
    ''' <summary>
    ''' This is a row index, not pixels. It stays within 0 to Count - 1 while items exist, and at 0
    ''' on an empty list.
    ''' </summary>
    Private _currentY As Integer = 0

#End Region

#Region "CTOR"

    Public Sub New()
        Me.InitializeComponent()

        SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        SetStyle(ControlStyles.Selectable, True)
        SetStyle(ControlStyles.ResizeRedraw, True)
        UpdateStyles()
    End Sub

#End Region

#Region "DECLARE"

    Public Overloads Property ListHeight As Integer
        Get
            Return _listHeight
        End Get

        Set(ByVal value As Integer)
            _listHeight = value
        End Set
    End Property

#End Region

#Region "PAINT"

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim Item As TransparentListItem


        'backcolor rectangle
        e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.None
        ' The title band is 28 px high at alpha 160, and the rest uses the same blue at alpha 128,
        ' so what lies behind shows through both.
        e.Graphics.FillRectangle(New SolidBrush(Color.FromArgb(160, 50, 50, 255)), 0, 0, Me.Width, 28)
        e.Graphics.FillRectangle(New SolidBrush(Color.FromArgb(128, 50, 50, 255)), 0, 28, Me.Width, Me.Height - 28)

        e.Graphics.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
        e.Graphics.DrawString(_Title, Me.Font, New SolidBrush(Color.FromArgb(255, 255, 255, 0)), 6, 2)

        'draw text
        For u As Integer = 0 To _itemsList.Count - 1
            Item = CType(_itemsList.Item(u), TransparentListItem)
            ' Rows start 32 px down and are 22 px apart, so row 2's text is at y = 76.
            e.Graphics.DrawString(Item.Text, Me.Font, New SolidBrush(Color.White), 4, u * 22 + 32)
        Next

        'hightlight
        If (_itemsList.Count > 0) Then
            ' The bar starts 3 px below its row's text origin and is 21 px tall, so row 2 covers y
            ' 79 to 99. It is drawn after the text, tinting over it.
            e.Graphics.FillRectangle(New SolidBrush(Color.FromArgb(60, 20, 20, 100)), 0, _currentY * 22 + 35, Me.Width, 21)
        End If
    End Sub

#End Region

#Region "KEY"

    ''' <summary>
    ''' The up and down arrows move the bar one row up or down; other keys are left to the form.
    ''' </summary>
    Private Sub TransparentList_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        ' ListBarDown lowers the index, moving the bar toward the top, and ListBarUp raises it.
        ' Handled is set only for these two keys.
        Select Case e.KeyCode
            Case Keys.Up : ListBarDown()
            Case Keys.Down : ListBarUp()
            Case Else : Return
        End Select
        e.Handled = True
    End Sub

#End Region

#Region "ITEMS"

    Private _listHeight As Integer

    Public Sub AddItem(ByVal Text As String, Optional ByVal RefreshListview As Boolean = True)

        Dim newitem As New TransparentListItem(Text)
        AddItem(newitem, RefreshListview)
    End Sub

    Public Sub AddItem(ByVal NewItem As TransparentListItem, Optional ByVal RefreshListview As Boolean = True)

        _itemsList.Add(NewItem)
        If (RefreshListview) Then Me.Invalidate()
    End Sub

    ''' <summary>
    ''' Elements must be TransparentListItem, because OnPaint casts each one. Refresh repaints at
    ''' once instead of queueing.
    ''' </summary>
    Public Sub AddRange(ByVal NewItems As ArrayList)

        For i As Integer = 0 To NewItems.Count - 1
            _itemsList.Add(NewItems.Item(i))
        Next

        Me.Refresh()
    End Sub

    ''' <summary>
    ''' The bar goes back to the first row and no repaint is queued. The next paint draws no rows
    ''' and no bar.
    ''' </summary>
    Public Sub ClearItems()
        _itemsList.Clear()
        _currentY = 0
    End Sub

#End Region

#Region "PUBLIC PROPERTIES"

    Private _Title As String

    Public Property SetTitle() As String
        Get
            Return _Title
        End Get
        Set(ByVal value As String)
            _Title = value
            Me.Invalidate()
        End Set
    End Property


    Private _SelectedItem As TransparentListItem
    ''' <summary>
    ''' Stored as given. Moving the bar doesn't change it.
    ''' </summary>
    Public Property SelectedItem() As TransparentListItem
        Get
            Return _SelectedItem
        End Get
        Set(ByVal value As TransparentListItem)
            _SelectedItem = value
        End Set
    End Property


    Private _SelectedText As String
    Public Property SelectedText() As String
        Get
            ' This reads the row under the bar, so at least one item must exist.
            Return CType(_itemsList.Item(_currentY), TransparentListItem).Text
        End Get
        Set(ByVal value As String)

            _SelectedText = value
        End Set
    End Property

#End Region

#Region "NAVIGATION"

    Public Sub ListBarTop()

        If (_currentY <> 0) Then

            _currentY = 0
            Me.Invalidate()
        End If

    End Sub

    Public Sub ListBarBottom()

        ' On an empty list Count - 1 is -1, so the test fails and the bar stays at 0.
        If (_currentY < _itemsList.Count - 1) Then

            _currentY = _itemsList.Count - 1
            Me.Invalidate()
        End If

    End Sub

    Public Sub ListBarUp()

        ' This moves one index toward the last row and stops at Count - 1.
        If (_currentY < _itemsList.Count - 1) Then

            _currentY += 1
            Me.Invalidate()
        End If

    End Sub

    Public Sub ListBarDown()

        If (_currentY > 0) Then

            _currentY -= 1
            Me.Invalidate()
        End If

    End Sub

#End Region

End Class
End Namespace
