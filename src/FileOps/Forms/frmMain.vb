' Holds the main window's tab controls for splitting, joining and checksums, together with the
' operation objects those tabs drive. The constructor builds the controls, and Dispose releases
' the component container before tearing down the base form. The two Join instances and the Split
' core are declared WithEvents, so their events can be handled with Handles clauses. All of them
' are created when the form is constructed.
Option Strict On

Imports VellaZa.Suite.FileSystem
Imports FileOps.Operations

Namespace Forms
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' The control fields below are declared without New and stay Nothing until InitializeComponent
    ''' assigns them, so it has to run before any control is touched.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The disposing flag is True only for an explicit Dispose call, so managed components are
    ''' released only then and never from the finalizer; the base Dispose runs last in both cases.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' This container is checked for Nothing in Dispose because it may never be assigned.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    Friend WithEvents graBanner As VellaZa.Suite.Controls.GradientPanel
    Friend WithEvents pagStart As XPTabControl.TabPageXP
    Friend WithEvents pagJoin As XPTabControl.TabPageXP
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents tabMain As XPTabControl.TabControlXP
    Friend WithEvents imlImages As System.Windows.Forms.ImageList
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents labJoin_FirstFile As System.Windows.Forms.Label
    Friend WithEvents txtJoin_FirstFile As System.Windows.Forms.TextBox
    Friend WithEvents cmdJoin_FirstFileSelect As VellaZa.Controls.GraphicButton
    Friend WithEvents cmdJoin_OutputFileDirectorySelect As VellaZa.Controls.GraphicButton
    Friend WithEvents labJoin_OutputFile As System.Windows.Forms.Label
    Friend WithEvents dlgOpen As System.Windows.Forms.OpenFileDialog
    Friend WithEvents dlgFolder As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents cmdStart As System.Windows.Forms.Button
    Friend WithEvents sepStartClose As VellaZa.Suite.Controls.Seperator
    Friend WithEvents colJoinTime As System.Windows.Forms.ColumnHeader
    Friend WithEvents colJoinEvent As System.Windows.Forms.ColumnHeader
    Friend WithEvents lvwJoinLog As System.Windows.Forms.ListView
    Friend WithEvents pagChecksum As XPTabControl.TabPageXP
    Friend WithEvents pagSettings As XPTabControl.TabPageXP
    Friend WithEvents pagAbout As XPTabControl.TabPageXP
    Friend WithEvents labVersion As System.Windows.Forms.Label
    Friend WithEvents cmdSplit_File As VellaZa.Controls.GraphicButton
    Friend WithEvents txtSplit_File As System.Windows.Forms.TextBox
    Friend WithEvents labSplit_File As System.Windows.Forms.Label
    Friend WithEvents labSplit_SplitSize As System.Windows.Forms.Label
    Friend WithEvents cboSplit_Presets As System.Windows.Forms.ComboBox
    Friend WithEvents labSplit_Presets As System.Windows.Forms.Label
    Friend WithEvents txtSplit_SplitSize As System.Windows.Forms.TextBox
    Friend WithEvents radSplit_SizeTypeMB As System.Windows.Forms.RadioButton
    Friend WithEvents radSplit_SizeTypeKB As System.Windows.Forms.RadioButton
    Friend WithEvents colSplitTime As System.Windows.Forms.ColumnHeader
    Friend WithEvents colSplitEvent As System.Windows.Forms.ColumnHeader
    Friend WithEvents lvwSplitLog As System.Windows.Forms.ListView
    Friend WithEvents cmdSplit_OutputPath As VellaZa.Controls.GraphicButton
#End Region

#Region " Init & Close "

    ''' <summary>
    ''' These three fields are created by their initializers before the constructor body runs. Join
    ''' and JoinMixed are separate objects, so each keeps its own state and raises its own events.
    ''' </summary>
    Private WithEvents Join As New FileOps.Operations.Join
    Private WithEvents JoinMixed As New FileOps.Operations.Join
    Private WithEvents Split As New FileOps.Split.Core
    ''' <summary>
    ''' These are four semicolon-separated wildcard patterns, in the form a file dialog's Filter
    ''' expects.
    ''' </summary>
    Private SupportedChecksumFilter As String = "*.foc;*.sfv;*.lst;*.md5"

#End Region

End Class
End Namespace
