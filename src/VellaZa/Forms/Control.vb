Imports System.Security.Permissions

Namespace Forms
Public Class Control

    Public Shared Sub ShowWindowNoFocus()

    End Sub

#Region "DRAG FORM / SIZE FORM"

    ''' <summary>
    ''' Returns the negated click position inside the control, for FormDragMouseMove's offset. A
    ''' click at (10,5) gives (-10,-5).
    ''' </summary>
    Public Shared Function FormInitialiseMouseDown(ByVal e As System.Windows.Forms.MouseEventArgs) As Point
        Return New Point(-e.X, -e.Y)
    End Function

    ''' <summary>
    ''' Moves the given control's form on-screen when the control is dragged.
    ''' </summary>
    ''' <param name="DragMouseOffset">Use Form.FormInitialiseMouseDown() from the MouseDown event.</param>
    ''' <param name="sender">Control/Form that is firing the MouseMove event.</param>
    ''' <param name="e">Use the MouseMove event of the control that is firing this event.</param>
    ''' <remarks></remarks>
    Public Shared Sub FormDragMouseMove(ByVal DragMouseOffset As Point, ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        If (sender Is Nothing) Then
            Throw New Exception("Object 'sender' is NOTHING/NULL. It must be the control that the user is using to move this form with.")
        End If

        ' Only a left-button drag moves the form. Other buttons leave it where it is.
        If (e.Button = Windows.Forms.MouseButtons.Left) Then
            'Make sure left button is pressed

            Dim MousePosition As Point = Cursor.Position
            Dim FormX As Integer = 0
            Dim FormY As Integer = 0
            Dim CurForm As Form = Nothing

            ' sender is late bound, so any control with Left, Top and FindForm works. FindForm
            ' returns Nothing for a control not on a form, and setting Location then throws.
            If (Not TypeOf sender Is System.Windows.Forms.Form) Then
                FormX = sender.Left
                FormY = sender.Top
                CurForm = sender.FindForm() 'the form this control is in
            Else
                CurForm = sender
            End If

            ' The form's top-left is the cursor minus the click offset minus the control's
            ' Left/Top within its parent, so the grabbed point stays under the cursor. Cursor
            ' (500,300), offset (-10,-5), control at (20,40) gives (470,255).
            MousePosition.Offset(DragMouseOffset.X - FormX, DragMouseOffset.Y - FormY) 'Offset the position from the current control that fired the MouseMove event
            CurForm.Location = MousePosition
        End If
    End Sub

    Public Shared Sub FormSizeHorizontalMouseMove(ByVal SizeMouseOffset As Point, ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        If (sender Is Nothing) Then
            Throw New Exception("Object 'sender' is NOTHING/NULL. It must be the control that the user is using to move this form with.")
        End If

        If (e.Button = Windows.Forms.MouseButtons.Left) Then
            'Make sure left button is pressed

            Dim MousePosition As Point = Cursor.Position
            Dim CurForm As Form = Nothing

            If (Not TypeOf sender Is System.Windows.Forms.Form) Then
                CurForm = sender.FindForm() 'the form this control is in
            Else
                CurForm = sender
            End If

            ' Height becomes cursor Y minus form Top plus 4 plus the offset's Y. Cursor Y 600, Top
            ' 200, offset Y 0 gives 404.
            MousePosition.Offset(SizeMouseOffset.X, SizeMouseOffset.Y - (CurForm.Top - 4)) 'Offset the position from the current control that fired the MouseMove event
            CurForm.Height = MousePosition.Y
        End If
    End Sub

    Public Shared Sub FormSizeVerticalMouseMove(ByVal SizeMouseOffset As Point, ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        If (sender Is Nothing) Then
            Throw New Exception("Object 'sender' is NOTHING/NULL. It must be the control that the user is using to move this form with.")
        End If

        If (e.Button = Windows.Forms.MouseButtons.Left) Then
            'Make sure left button is pressed

            Dim MousePosition As Point = Cursor.Position
            Dim CurForm As Form = Nothing

            If (Not TypeOf sender Is System.Windows.Forms.Form) Then
                CurForm = sender.FindForm() 'the form this control is in
            Else
                CurForm = sender
            End If

            ' Width becomes cursor X minus form Left plus 4 plus the offset's X. Cursor X 900,
            ' Left 300, offset X 0 gives 604.
            MousePosition.Offset(SizeMouseOffset.X - (CurForm.Left - 4), SizeMouseOffset.Y) 'Offset the position from the current control that fired the MouseMove event
            CurForm.Width = MousePosition.X
        End If
    End Sub

#End Region

End Class
End Namespace
