Namespace Update

''' <summary>
''' Asks the vendor's site for the latest version of a product and tells the user whether a newer
''' one exists. The site answers GET SiteUrl/update/ProductId.txt with the version alone.
''' </summary>
Public Class Updater

    ''' <summary>
    ''' Set only by the constructor; Owner parents the message boxes, and Version is this program's
    ''' own version text.
    ''' </summary>
    Private _Owner As IWin32Window
    Private _ProductId As String
    Private _SiteUrl As String
    Private _ProductName As String
    Private _Version As String

    Public Sub New(ByVal Owner As IWin32Window, ByVal ProductId As String, ByVal SiteUrl As String, ByVal ProductName As String, ByVal Version As String)
        _Owner = Owner
        _ProductId = ProductId
        _SiteUrl = SiteUrl
        _ProductName = ProductName
        _Version = Version
    End Sub

    Public Sub CheckForUpdate()
        Dim Latest As Version
        Try
            Using Client As New System.Net.WebClient
                ' TrimEnd keeps a SiteUrl that ends in a slash from producing a double slash
                ' before update. Trim strips surrounding whitespace such as a trailing newline, so
                ' that Version can parse the answer.
                Latest = New Version(Client.DownloadString(_SiteUrl.TrimEnd("/"c) & "/update/" & _ProductId & ".txt").Trim())
            End Using
        Catch ex As Exception
            ' Any failure reaches this branch, including an answer that Version cannot parse, and
            ' each case shows the same unreachable-site message.
            MessageBox.Show(_Owner, "Could not check for an update: the update site " & _SiteUrl & " could not be reached.", _ProductName & " Update", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End Try

        ' Version compares component by component as numbers, so 1.10 is newer than 1.9; equal
        ' versions take the Else branch.
        If Latest > New Version(_Version) Then
            MessageBox.Show(_Owner, "A newer version of " & _ProductName & " is available: v" & Latest.ToString() & " (this is v" & _Version & ")." & ControlChars.NewLine & "It can be downloaded from " & _SiteUrl & ".", _ProductName & " Update", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            MessageBox.Show(_Owner, "You have the latest version of " & _ProductName & " (v" & _Version & ").", _ProductName & " Update", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

End Class

End Namespace
