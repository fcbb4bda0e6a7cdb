Imports System.Security.Cryptography

Namespace Suite.Core.Cryptography

''' <summary>
''' File checksums as upper-case hexadecimal text.
''' </summary>
Public Module Hashing

    ''' <summary>
    ''' CRC-32 (polynomial EDB88320, as SFV lists and ZIP use it).
    ''' </summary>
    Public Class crc32

        ''' <summary>
        ''' Built once, when the class is first used, and shared by every instance; CRC needs an
        ''' instance but keeps no per-instance state.
        ''' </summary>
        Private Shared ReadOnly Table As UInteger() = MakeTable()

        Private Shared Function MakeTable() As UInteger()
            Dim NewTable(255) As UInteger
            ' Entry n is the CRC of the single byte n: eight shift steps, each folding in the
            ' polynomial when the low bit is set; entry 0 stays 0.
            For n As UInteger = 0 To 255
                Dim Value As UInteger = n
                For k As Integer = 1 To 8
                    If (Value And 1UI) = 1UI Then
                        Value = &HEDB88320UI Xor (Value >> 1)
                    Else
                        Value >>= 1
                    End If
                Next
                NewTable(CInt(n)) = Value
            Next
            Return NewTable
        End Function

        ''' <summary>
        ''' The CRC-32 of the file, as 8 upper-case hex digits.
        ''' </summary>
        Public Function CRC(ByVal FileName As String) As String
            ' Starts as all ones; with the final Xor, an empty file gives 00000000.
            Dim Value As UInteger = &HFFFFFFFFUI
            ' The file is read in 64 KiB chunks, so memory use does not grow with its size;
            ' FileMode.Open throws when the file does not exist.
            Dim Buffer(65535) As Byte
            Using Stream As New System.IO.FileStream(FileName, System.IO.FileMode.Open, System.IO.FileAccess.Read, System.IO.FileShare.Read)
                Dim Count As Integer = Stream.Read(Buffer, 0, Buffer.Length)
                While Count > 0
                    For i As Integer = 0 To Count - 1
                        ' The low byte of the running value Xor the input byte picks a table
                        ' entry, which is combined with the value shifted right by one byte.
                        Value = Table(CInt((Value Xor Buffer(i)) And &HFFUI)) Xor (Value >> 8)
                    Next
                    Count = Stream.Read(Buffer, 0, Buffer.Length)
                End While
            End Using
            ' X8 pads to eight digits, so small results keep their leading zeros.
            Return (Value Xor &HFFFFFFFFUI).ToString("X8")
        End Function

    End Class

    ''' <summary>
    ''' The algorithm is disposed only after HashFile returns, because the Return runs inside the
    ''' Using.
    ''' </summary>
    Public Function MD5Hash(ByVal FileName As String) As String
        Using Algorithm As MD5 = MD5.Create()
            Return HashFile(Algorithm, FileName)
        End Using
    End Function

    Public Function Sha1Hash(ByVal FileName As String) As String
        Using Algorithm As SHA1 = SHA1.Create()
            Return HashFile(Algorithm, FileName)
        End Using
    End Function

    Private Function HashFile(ByVal Algorithm As HashAlgorithm, ByVal FileName As String) As String
        Using Stream As New System.IO.FileStream(FileName, System.IO.FileMode.Open, System.IO.FileAccess.Read, System.IO.FileShare.Read)
            ' BitConverter writes upper-case byte pairs joined by dashes; removing the dashes
            ' leaves 32 digits for MD5 and 40 for SHA-1.
            Return BitConverter.ToString(Algorithm.ComputeHash(Stream)).Replace("-", "")
        End Using
    End Function

End Module

End Namespace
