' Describes one split-size preset: a display title, a size, and whether that size is in kilobytes
' or megabytes. ToString returns the title, so a ComboBox that holds these objects shows their
' titles.
Namespace Split
Public Class Collection

#Region "Enumerations"
  Public Enum Enum_SizeType
    KiloBytes
    MegaBytes
  End Enum
#End Region

#Region "Declarations"
  Public Title As String = ""

  ''' <summary>
  ''' The size is kept in the unit named by SizeType, and nothing here converts it to bytes.
  ''' </summary>
  Public Size As Long = 0
  Public SizeType As Enum_SizeType = Enum_SizeType.KiloBytes
#End Region

#Region "Constructors"
  Public Sub New()
    Title = ""
    Size = 0
  End Sub
  Public Sub New(ByVal newTitle As String, ByVal newSize As Long, ByVal newSizeType As Enum_SizeType)
    Title = newTitle
    Size = newSize
    SizeType = newSizeType
  End Sub
#End Region

#Region "Functions"
  Public Overrides Function ToString() As String
    Return Title
  End Function
#End Region

End Class
End Namespace
