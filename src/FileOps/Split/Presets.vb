Namespace Split
Public Class Presets

#Region "Declarations"
  Public Shared List As New ArrayList
#End Region


#Region "Functions"
  ''' <summary>
  ''' Each line is Title&lt;TAB&gt;Size&lt;TAB&gt;KB or MB. Lines without a tab after the first
  ''' character are skipped. A missing file throws before List is cleared.
  ''' </summary>
  Public Shared Sub Load()
    Dim line As String

    Dim inpStream As IO.TextReader = IO.File.OpenText(Common.Locations.File.SplitPresets)
    List.Clear()

    Dim sizeType As Collection.Enum_SizeType
    Dim preset As Collection

    While inpStream.Peek >= 0
      line = inpStream.ReadLine
      If line.Length > 1 AndAlso line.IndexOf(vbTab) > 0 Then
        Dim fields() As String = line.Split(ControlChars.Tab)

        ' An unknown or missing unit keeps the previous line's unit, or KiloBytes for the first
        ' line.
        Select Case If(fields.Length > 2, fields(2), "").ToUpper()
          Case "KB" : sizeType = Collection.Enum_SizeType.KiloBytes
          Case "MB" : sizeType = Collection.Enum_SizeType.MegaBytes
        End Select

        ' A line whose size is not a number is skipped.
        If IsNumeric(fields(1)) Then
          preset = New Collection(fields(0), CLng(fields(1)), sizeType)
          List.Add(preset)
        End If
      End If
    End While

    inpStream.Close()
  End Sub
  Public Shared Sub PopulateComboBox(ByVal comboBox As ComboBox)
    For i As Integer = 0 To List.Count - 1
      comboBox.Items.Add(List(i))
    Next

    ' Throws when the list is empty. Items are appended without clearing the box first.
    comboBox.SelectedIndex = 0
  End Sub

#End Region

End Class
End Namespace
