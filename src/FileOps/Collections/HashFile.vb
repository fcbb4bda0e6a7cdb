Namespace Collections
''' <summary>
''' One entry of a checksum list. A hash that the list does not hold stays "".
''' </summary>
Public Class HashFile
    Public Filename As String = ""
    Public Filesize As Long = 0
    Public CRC32 As String = ""
    Public MD5 As String = ""
    Public SHA1 As String = ""
End Class
End Namespace
