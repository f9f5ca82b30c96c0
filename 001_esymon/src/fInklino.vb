' Declares the controls and working state of a Windows form, and builds the form through a
' constructor that stores an integer passed to it. The private fields hold flags, a color, upload
' results and a list of edited areas. A read-only property hands out that list without repeated
' entries.
Imports System.Runtime.InteropServices
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.Window
Imports Renci.SshNet
Imports Renci.SshNet.Sftp
Imports System.ComponentModel
Imports System.Data.SqlTypes
Partial Public Class fInklino
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents lets methods declared with Handles on these fields receive the controls' events.
    ''' </summary>
    Friend WithEvents gbAreaMonit As System.Windows.Forms.GroupBox
    Friend WithEvents cbArea As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents cbMonit As System.Windows.Forms.ComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents btExport As System.Windows.Forms.Button
    Friend WithEvents chbSelAll As System.Windows.Forms.CheckBox
    Friend WithEvents myStatusLabel As ToolStripStatusLabel
    Friend WithEvents lvObjects As ListView
    Friend WithEvents zgExport As ZedGraph.ZedGraphControl
    Friend WithEvents myProgressBar As ToolStripProgressBar
    Friend WithEvents FolderBrowserDialog1 As FolderBrowserDialog
    Friend WithEvents SplitContainer3 As SplitContainer
    Friend WithEvents TableLayoutPanel10 As TableLayoutPanel
    Friend WithEvents ColorDialog1 As ColorDialog
    Friend WithEvents cmsPolar As ContextMenuStrip
    Friend WithEvents tsmiChangeColor As ToolStripMenuItem
    Friend WithEvents tsmiIncrease As ToolStripMenuItem
    Friend WithEvents tsmiDecrease As ToolStripMenuItem
    Friend WithEvents tsmiSaveAs As ToolStripMenuItem
    Friend WithEvents SaveFileDialog1 As SaveFileDialog
    Friend WithEvents cmsDelFile As ContextMenuStrip
    Friend WithEvents tsmiDelete As ToolStripMenuItem
    Friend WithEvents bWorker As System.ComponentModel.BackgroundWorker
    Friend WithEvents bWorkerSFTP As System.ComponentModel.BackgroundWorker
    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents tsmiOperating As ToolStripComboBox
    Friend WithEvents TableLayoutPanel11 As TableLayoutPanel
    Friend WithEvents Label13 As Label
    Friend WithEvents tbNaseptavac As TextBox
    Friend WithEvents tsmiDispVal As ToolStripMenuItem
    Friend WithEvents btStepByStep As Button
    Friend WithEvents tcInterval As TabControl
    Friend WithEvents tpOdDo As TabPage
    Friend WithEvents tpLastMonths As TabPage
    Friend WithEvents gbLastMonths As GroupBox
    Friend WithEvents nudLastMonths As NumericUpDown
    Friend WithEvents tpCoords As TabPage
    Friend WithEvents dgvCoords As DataGridView
    Friend WithEvents cmSelectAll As ToolStripMenuItem

    ''' <summary>
    ''' Starts True, and the constructor does not clear it.
    ''' </summary>
    Private isLoading As Boolean = True
    ''' <summary>
    ''' Set only by the constructor, and -999 when the form is created without an argument.
    ''' </summary>
    Private iOID As Integer
    ''' <summary>
    ''' Starts blue; the font constant below starts at zero and value display starts switched on.
    ''' </summary>
    Private clrPolar As Color = Color.Blue
    Private iPolarFontConst As Double = 0
    Private bDispVal As Boolean = True

    ''' <summary>
    ''' Starts empty, while sSFTPstatus next to it starts as "ok".
    ''' </summary>
    Private sFileNamesUploaded As New List(Of String)
    Private sSFTPstatus As String = "ok"

    Private bUploading As Boolean = True

    ''' <summary>
    ''' May hold the same strings more than once, because AreasEdited removes repeats only when it
    ''' is read.
    ''' </summary>
    Private sAreasEdited As New List(Of List(Of String))

    ''' <summary>
    ''' Each read builds a new outer list in first-seen order, but it reuses the stored inner lists,
    ''' so changing them also changes sAreasEdited. For example, [A,1], [B], [A,1] gives [A,1], [B].
    ''' </summary>
    Public ReadOnly Property AreasEdited() As List(Of List(Of String))
        Get
            ' The inner lists are compared by their strings, so two separate lists holding the
            ' same strings give one entry.
            Return sAreasEdited.GroupBy(Function(l) String.Join(vbTab, l)).Select(Function(g) g.First).ToList
        End Get
    End Property


    ''' <summary>
    ''' Starts at 2, with bSentFromKrokByKrok starting False.
    ''' </summary>
    Private iKrokGraf As Integer = 2
    Private bSentFromKrokByKrok As Boolean = False

    ''' <summary>
    ''' The argument is stored only after InitializeComponent has run.
    ''' </summary>
    Public Sub New(Optional OID As Integer = -999)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        Me.iOID = OID

    End Sub
End Class
