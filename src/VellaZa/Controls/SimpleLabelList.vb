' Holds key/value string pairs in a Hashtable and, on DrawItems, turns them into pairs of labels.
' Keys go in the left column, and values start at half the control's width. Adding and removing
' change only the table, so nothing appears until DrawItems rebuilds the child controls.
Namespace Controls
Public Class SimpleLabelList
    Inherits System.Windows.Forms.UserControl

#Region "VAR"

    Private _items As New Hashtable

#End Region

#Region "CTOR"

    Public Sub New()
        Me.InitializeComponent()

    End Sub

#End Region

#Region "ITEMS"

    Public Sub AddItem(ByVal Key As String, ByVal Value As String)
        ' Hashtable.Add throws on a duplicate or Nothing key.
        _items.Add(Key, Value)
    End Sub

    Public Sub RemoveItem(ByVal Key As String)
        'not added any items with that key?
        If _items.Contains(Key) = False Then Exit Sub
        _items.Remove(Key)
    End Sub

    Public Sub ClearItems()
        _items.Clear()
    End Sub

    Public ReadOnly Property Count() As Int32
        Get
            Return _items.Count
        End Get
    End Property

#End Region

#Region "DRAW"

    Public Sub DrawItems()

        Me.Controls.Clear()
        Dim keys As New ArrayList(_items.Keys)
        For i As Integer = 0 To _items.Count - 1
            ' Rows are 18 px apart, so the third pair sits at y = 36. Rows follow the Hashtable's
            ' key order, not insertion order.
            Me.Controls.Add(New Label With {.Text = CStr(keys(i)), .AutoSize = True, .Location = New Point(0, i * 18)})
            Me.Controls.Add(New Label With {.Text = CStr(_items(keys(i))), .AutoSize = True, .Location = New Point(Me.Width \ 2, i * 18)})
        Next

    End Sub

#End Region

End Class
End Namespace
