Namespace Common

''' <summary>
''' The program's open forms.
''' </summary>
Public Class Forms
    ''' <summary>
    ''' The running main window, set in frmMain_Load.
    ''' </summary>
    Public Shared Main As Global.FileOps.Forms.frmMain
End Class

''' <summary>
''' State of the program's start.
''' </summary>
Public Class Startup
    ''' <summary>
    ''' True until frmMain_Load has set the window up.
    ''' </summary>
    Public Shared DoingStartup As Boolean = True
    ''' <summary>
    ''' The command line, the program itself at index 0.
    ''' </summary>
    Public Shared Parameters As String() = Environment.GetCommandLineArgs()
End Class

''' <summary>
''' Where the program's files are.
''' </summary>
Public Class Locations
    Public Class File
        ''' <summary>
        ''' FileOps.exe.
        ''' </summary>
        Public Shared Application As String = GetType(Locations).Assembly.Location
        ''' <summary>
        ''' The split presets, beside FileOps.exe.
        ''' </summary>
        Public Shared SplitPresets As String = IO.Path.Combine(IO.Path.GetDirectoryName(Application), "SplitPresets.txt")
    End Class
End Class

End Namespace
