Namespace Web
Public Class Utility

    ''' <summary>
    ''' Combines 3 different paths into one uri address.
    ''' </summary>
    ''' <param name="Path1"></param>
    ''' <param name="Path2"></param>
    ''' <param name="Path3"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function Combine(ByVal Path1 As String, ByVal Path2 As String, ByVal Path3 As String) As String

        Dim NewPath As String
        ' Path.Combine joins with backslashes on Windows, which become forward slashes; "a", "b",
        ' "c.htm" gives "a/b/c.htm". A rooted later part drops the earlier ones.
        NewPath = System.IO.Path.Combine(Path1, Path2)
        NewPath = System.IO.Path.Combine(NewPath, Path3)
        NewPath = NewPath.Replace("\", "/")
        Return NewPath

    End Function

End Class
End Namespace
