Imports esymon
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class fInklino
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Designer-created components are registered in this container so that they can be disposed
    ''' together with the form.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    Friend WithEvents StatusStrip1 As StatusStrip
    Friend WithEvents pbGrafPolar As PictureBox
    Friend WithEvents dgvPolar As DataGridView
    Friend WithEvents cbDepth As ComboBox
    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents tpPolar As TabPage
    Friend WithEvents tpProfile As TabPage
    Friend WithEvents SplitContainer1 As SplitContainer
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents Label1 As Label
    Friend WithEvents TableLayoutPanel3 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel4 As TableLayoutPanel
    Friend WithEvents Label2 As Label
    Friend WithEvents cbDate As ComboBox
    Friend WithEvents dgvProfile As DataGridView
    Friend WithEvents Label3 As Label
    Friend WithEvents cbParameter As ComboBox
    Friend WithEvents TableLayoutPanel5 As TableLayoutPanel
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents tbRL As TextBox
    Friend WithEvents tbAzimuth As TextBox
    Friend WithEvents TableLayoutPanel6 As TableLayoutPanel
    Friend WithEvents gbView As GroupBox
    Friend WithEvents rbIncremental As RadioButton
    Friend WithEvents rbCumulative As RadioButton
    Friend WithEvents zgProfile As ZedGraph.ZedGraphControl
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents cmCopyHead As ToolStripMenuItem
    Friend WithEvents cmCopyNoHead As ToolStripMenuItem
    Friend WithEvents tcProfile As TabControl
    Friend WithEvents tpInput As TabPage
    Friend WithEvents tpAziPartial As TabPage
    Friend WithEvents tpAziResult As TabPage
    Friend WithEvents dgvAziPartial As DataGridView
    Friend WithEvents dgvAziResulting As DataGridView
    Friend WithEvents Label6 As Label
    Friend WithEvents tbDepth As TextBox
    Friend WithEvents tcCelek As TabControl
    Friend WithEvents tpInklino As TabPage
    Friend WithEvents tpDoku As TabPage
    Friend WithEvents SplitContainer7 As SplitContainer
    Friend WithEvents TableLayoutPanel7 As TableLayoutPanel
    Friend WithEvents dgvImages As DataGridView
    Friend WithEvents Label29 As Label
    Friend WithEvents pbBHinfo As PictureBox
    Friend WithEvents TableLayoutPanel8 As TableLayoutPanel
    Friend WithEvents gbDates As GroupBox
    Friend WithEvents dtpTo As DateTimePicker
    Friend WithEvents dtpFrom As DateTimePicker
    Friend WithEvents Label7 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents btUploadDoc As Button
    Friend WithEvents tpExport As TabPage
    Friend WithEvents SplitContainer2 As SplitContainer
    Friend WithEvents TableLayoutPanel9 As TableLayoutPanel
    Friend WithEvents gbDate As GroupBox
    Friend WithEvents chbDate As CheckBox
    Friend WithEvents dtpToExp As DateTimePicker
    Friend WithEvents dtpFromExp As DateTimePicker
    Friend WithEvents Label9 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents gbAreaMonit As GroupBox
    Friend WithEvents cbArea As ComboBox
    Friend WithEvents Label11 As Label
    Friend WithEvents cbMonit As ComboBox
    Friend WithEvents Label12 As Label
    Friend WithEvents btExport As Button
    Friend WithEvents chbSelAll As CheckBox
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
    ''' <summary>
    ''' The DoWork handlers of both workers run off the UI thread. Controls on this form may be
    ''' touched only from ProgressChanged or RunWorkerCompleted, or via Invoke.
    ''' </summary>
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
    ''' Defaults to False until set, so code that reads it before the first assignment sees the form
    ''' as not loading.
    ''' </summary>
    Private isLoading As Boolean
    ''' <summary>
    ''' The DataTable fields stay Nothing until assigned, so reading Rows or Columns before then
    ''' throws NullReferenceException.
    ''' </summary>
    Private dtPasteTable As DataTable
    Private iOID As Integer
    Private dtInputTable As DataTable
    Private sBoreholeName As String
    Private dDepth As Double
    ''' <summary>
    ''' Both dates default to Date.MinValue (1 January 0001) until assigned.
    ''' </summary>
    Private dMinDate As Date
    Private dMaxDate As Date
    Private dtProfileData As DataTable
    Private sTypInklino As String
    Private dtParameters As DataTable
    Private sArea As String
    Private sMonitor As String
    Private sBHname As String
    Private sLangLocal As String
    Private dtAreaEPSG As DataTable
    ''' <summary>
    ''' Defaults to Color.Empty, not a drawable colour, until assigned.
    ''' </summary>
    Private clrPolar As Color

    Private bmpInklino As Bitmap
    Private iPolarFontConst As Double
    Private bDispVal As Boolean

    ''' <summary>
    ''' These lists are not created here. Each is Nothing until a New List is assigned, and calling
    ''' Add before that throws NullReferenceException.
    ''' </summary>
    Private sFileNamesUploaded As List(Of String)
    Private sSFTPstatus As String
    Private lFileNamesDownload As List(Of String)
    Private sFilePathDownload As String

    Private bUploading As Boolean
    ''' <summary>
    ''' Same applies: both the outer list and each inner list must be created before items are
    ''' added.
    ''' </summary>
    Private sAreasEdited As List(Of List(Of String))
    ''' <summary>
    ''' Defaults to 0 and False until set.
    ''' </summary>
    Private iKrokGraf As Integer
    Private bSentFromKrokByKrok As Boolean

End Class
