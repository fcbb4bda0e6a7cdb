Imports Microsoft.Win32

Namespace Suite.Core.Registry

''' <summary>
''' Registry reads.
''' </summary>
Public Class Common

    ''' <summary>
    ''' The value of ValueName ("" for the key's default value) under Root\SubKey, as text;
    ''' Nothing when the key or the value is absent.
    ''' </summary>
    Public Shared Function GetKeyValue(ByVal Root As RegistryKey, ByVal SubKey As String, ByVal ValueName As String) As String
        Using Key As RegistryKey = Root.OpenSubKey(SubKey.TrimEnd("\"c))
            If Key Is Nothing Then Return Nothing
            Dim Value As Object = Key.GetValue(ValueName)
            If Value Is Nothing Then Return Nothing
            Return Value.ToString()
        End Using
    End Function

    ''' <summary>
    ''' The full path that the App Paths entry of Executable (such as "WinRAR.exe") holds;
    ''' Nothing when the program has none.
    ''' </summary>
    Public Shared Function GetExecutablePath(ByVal Executable As String) As String
        Return GetKeyValue(Microsoft.Win32.Registry.LocalMachine, "Software\Microsoft\Windows\CurrentVersion\App Paths\" & Executable, "")
    End Function

End Class

''' <summary>
''' Shell context menu verbs for file extensions, written for the current user.
''' </summary>
Public Class ShellAssociation

    Private Const VerbRoot As String = "Software\Classes\SystemFileAssociations\"

    ''' <summary>
    ''' Adds the verb to each extension in Extensions (".a;.b"): MenuText is what the menu shows,
    ''' Icon its icon ("path,index") and its command opens the file with Program. True when every
    ''' extension was written.
    ''' </summary>
    Public Shared Function AddToContextMenu(ByVal Extensions As String, ByVal Verb As String, ByVal MenuText As String, ByVal Icon As String, ByVal Program As String) As Boolean
        Try
            For Each Extension As String In Extensions.Split(";"c)
                Using Key As RegistryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(VerbRoot & Extension & "\shell\" & Verb)
                    Key.SetValue("", MenuText)
                    Key.SetValue("Icon", Icon)
                    Using Command As RegistryKey = Key.CreateSubKey("command")
                        Command.SetValue("", """" & Program & """ ""%1""")
                    End Using
                End Using
            Next
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Removes the verb from each extension in Extensions (".a;.b"); a verb that is not there is
    ''' passed over.
    ''' </summary>
    Public Shared Sub RemoveFromContextMenu(ByVal Extensions As String, ByVal Verb As String)
        For Each Extension As String In Extensions.Split(";"c)
            Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree(VerbRoot & Extension & "\shell\" & Verb, False)
        Next
    End Sub

End Class

End Namespace
