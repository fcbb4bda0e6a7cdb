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
    Dim cValue As String

    Dim inpStream As IO.TextReader = IO.File.OpenText(Common.Locations.File.SplitPresets)
    List.Clear()

    Dim sizeType As Collection.Enum_SizeType
    Dim cMySplitItem As Collection

    While inpStream.Peek >= 0
      cValue = inpStream.ReadLine
      If cValue.Length > 1 AndAlso cValue.IndexOf(vbTab) > 0 Then
        Dim cValues() As String = cValue.Split(Chr(9))

        ' An unknown or missing unit keeps the previous line's unit, or KiloBytes for the first
        ' line.
        Select Case If(cValues.Length > 2, cValues(2), "").ToUpper()
          Case "KB" : sizeType = Collection.Enum_SizeType.KiloBytes
          Case "MB" : sizeType = Collection.Enum_SizeType.MegaBytes
        End Select

        ' A line whose size is not a number is skipped.
        If IsNumeric(cValues(1)) Then
          cMySplitItem = New Collection(cValues(0), CLng(cValues(1)), sizeType)
          List.Add(cMySplitItem)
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
