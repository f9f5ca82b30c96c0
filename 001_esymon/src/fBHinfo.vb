' Declares, as one part of a partial Windows Forms class, the form's controls as Friend WithEvents
' fields together with its private working state: data tables and data sets, string filters, date
' ranges, bitmaps, points, angles and lists. Every reference-typed field starts as Nothing until
' assigned. WithEvents lets methods bind to a control's events through Handles clauses, and that
' binding follows the field automatically when it is given a new instance.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class fBHinfo
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents TableLayoutPanel12 As TableLayoutPanel
    Friend WithEvents chbSelAll_air As CheckBox
    Friend WithEvents TableLayoutPanel13 As TableLayoutPanel
    Friend WithEvents chbSelAll_soil As CheckBox
    Friend WithEvents TableLayoutPanel14 As TableLayoutPanel
    Friend WithEvents chbSelAll_water As CheckBox
    Friend WithEvents tsmiShowEdit As ToolStripMenuItem
    Friend WithEvents btWarnView As Button
    Friend WithEvents btShowGeochemData As Button
    Friend WithEvents tsmDelLegend As ToolStripMenuItem
    Friend WithEvents tsmAddLegend As ToolStripMenuItem
    Friend WithEvents tsmShowLegend As ToolStripMenuItem
    Friend WithEvents cmsDelFile As ContextMenuStrip
    Friend WithEvents tsmiDelete As ToolStripMenuItem
    ''' <summary>
    ''' Because this BackgroundWorker is WithEvents, its DoWork handler runs on a thread-pool thread
    ''' and must not touch controls directly, while ProgressChanged and RunWorkerCompleted are
    ''' raised on the thread that called RunWorkerAsync.
    ''' </summary>
    Friend WithEvents bWorkerSFTP As System.ComponentModel.BackgroundWorker
    Friend WithEvents ToolStrip2 As ToolStrip
    Friend WithEvents tsmiOperating As ToolStripComboBox
    Friend WithEvents tpPolar As TabPage
    Friend WithEvents SplitContainer10 As SplitContainer
    Friend WithEvents TableLayoutPanel15 As TableLayoutPanel
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents chbPolarDate As CheckBox
    Friend WithEvents dtpPolarTo As DateTimePicker
    Friend WithEvents dtpPolarFrom As DateTimePicker
    Friend WithEvents Label36 As Label
    Friend WithEvents Label37 As Label
    Friend WithEvents gbPolarParam As GroupBox
    Friend WithEvents cbHorizontal As ComboBox
    Friend WithEvents Label39 As Label
    Friend WithEvents Label38 As Label
    Friend WithEvents SplitContainer11 As SplitContainer
    Friend WithEvents TableLayoutPanel16 As TableLayoutPanel
    Friend WithEvents pbPolar As PictureBox
    Friend WithEvents dgvPolarData As DataGridView
    Friend WithEvents cbVertical As ComboBox
    Friend WithEvents btShowPolar As Button
    Friend WithEvents Label40 As Label
    Friend WithEvents gbPolarLimitValues As GroupBox
    Friend WithEvents rbIgnore As RadioButton
    Friend WithEvents rbNominal As RadioButton
    Friend WithEvents rbMultiDivide As RadioButton
    Friend WithEvents Label41 As Label
    Friend WithEvents Label42 As Label

    ''' <summary>
    ''' These arrays start as Nothing, so reading Length before one is assigned throws a
    ''' NullReferenceException.
    ''' </summary>
    Private strBHs() As String
    Private strParams() As String
    ''' <summary>
    ''' One statement declares both strings, and each starts as Nothing.
    ''' </summary>
    Private sTimeFrom, sTimeTo As String
    Private strMaterial As String
    Private strArea As String
    ''' <summary>
    ''' The lists are not created here, so one must be assigned with New before items are added.
    ''' </summary>
    Private lMonitor As List(Of String)
    Private intOIDs As List(Of Integer)

    Private dtParametry As DataTable
    ''' <summary>
    ''' All four tables share one declaration, but each is a separate field that stays Nothing until
    ''' it gets its own instance.
    ''' </summary>
    Private dtPuvodHodn, dtEditTable, dtZapisUpdate, dtParRelAbs As DataTable
    Private dtData4Geochem As DataTable
    Private dtMaterial As DataTable
    Private ctrlSourceCMS As Control
    Private dsData4Geochem As DataSet
    Private sAggregate As String
    Private dDatesGeochem() As Date
    Private cColorGeochem() As Color
    ''' <summary>
    ''' PointF is a value type, so both points start at (0, 0) rather than Nothing.
    ''' </summary>
    Private pVBcat, pVBani As PointF
    Private length As Double
    Private angle As Double
    Private bmpPiper As Bitmap
    Private bmpDurov As Bitmap

    Private angDurov As Double
    Private lenDurov As Double
    Private pVBcatDur, pVBaniDur As PointF
    Private iShape As Integer
    Private bmpGeochemLegend As Bitmap
    Private lColumns4Graf As List(Of ObjDepPar)
    Private dtTypMon As DataTable
    Private sLocalLang As String

    ' Meteo
    Private dtWindSpeed As DataTable
    Private dsWindSpeed As DataSet
    ''' <summary>
    ''' Nullable dates let an unset bound be told apart from a real date: HasValue stays False until
    ''' a date is assigned.
    ''' </summary>
    Private dFromWS As Date?
    Private dToWS As Date?
    Private sParamWS As String
    Private bmpMeteo As Bitmap


    Private dsPolarInput As DataSet
    Private sPolarUnitHor As String
    Private sPolarUnitVer As String
    Private bmpInklino As Bitmap
    Private sMonitConverg As String
    ''' <summary>
    ''' Like the other lists, this one must be created with New before file names are added.
    ''' </summary>
    Private lFileNamesDownload As List(Of String)
    Private sFilePathDownload As String

End Class
