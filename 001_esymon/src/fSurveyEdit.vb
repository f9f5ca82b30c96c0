<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class fSurveyEdit
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btClearNewData As Button
    Friend WithEvents btSaveNewData As Button
    Friend WithEvents btCheckNewData As Button
    Friend WithEvents dgvNewData As DataGridView
    Friend WithEvents tpDelInclino As TabPage
    Friend WithEvents TableLayoutPanel25 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel26 As TableLayoutPanel
    Friend WithEvents cbObj2Del As ComboBox
    Friend WithEvents Label15 As Label
    Friend WithEvents TableLayoutPanel27 As TableLayoutPanel
    Friend WithEvents cbDate2Del As ComboBox
    Friend WithEvents Label16 As Label
    Friend WithEvents btDeleteData As Button
    Friend WithEvents dgvData2Del As DataGridView
    ''' <summary>
    ''' DoWork runs off the UI thread, so controls should only be touched from ProgressChanged or
    ''' RunWorkerCompleted. Calling RunWorkerAsync while it is still busy throws
    ''' InvalidOperationException.
    ''' </summary>
    Friend WithEvents bWorker As System.ComponentModel.BackgroundWorker
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents tsmiDelete As ToolStripMenuItem
    Friend WithEvents btOpenFile As Button
    Friend WithEvents OpenFileDialog1 As OpenFileDialog
    Friend WithEvents chbFirstDate As CheckBox
    Friend WithEvents TableLayoutPanel34 As TableLayoutPanel
    Friend WithEvents btViewWarn As Button
    Friend WithEvents chbWarnEditObjs As CheckBox
    Friend WithEvents dgvLimits As DataGridView
    ''' <summary>
    ''' This worker is separate from bWorker, so each can be busy on its own, but each still takes
    ''' only one job at a time.
    ''' </summary>
    Friend WithEvents bWorkerLimits As System.ComponentModel.BackgroundWorker
    Friend WithEvents TableLayoutPanel15 As TableLayoutPanel
    Friend WithEvents btHeurValPar As Button
    Friend WithEvents btHeurObj As Button

    'globalni promenne z modulu
    Dim dtAreaEPSG As DataTable

    ''' <summary>
    ''' Class-level Dim is Private, so only parts of this class see it. It is created here, empty.
    ''' </summary>
    Dim sAreasEdited As New List(Of List(Of String)) 'List of string both witch can be edited and scope - zpracuje to funkce CheckEditingAreas
    Dim dtParameters As DataTable
    Dim dtValueType As DataTable

    ''' <summary>
    ''' A Boolean field starts as False when the form is created.
    ''' </summary>
    Dim bUploadingFlag As Boolean   'promenna ktera resi problem s vicenasobnym nahravanim pripadne cekanim na ok.
    'zmena vodniho stavu - 0 na zacatku, 1 pri vodnim stavu < smin ... potrebuji pak kvuli nahravani limitu
    Dim bUploadLimits As Boolean
    ''' <summary>
    ''' Starts as False, like the flag below it, until code in this class sets it.
    ''' </summary>
    Dim bFixPocatecniDatum As Boolean
    Dim bKontrolaPocatecniDatumProbehla As Boolean

    ''' <summary>
    ''' The list is created here, empty.
    ''' </summary>
    Dim lOIDs As New List(Of Integer) 'list of created objects

    ''' <summary>
    ''' Starts at 0 until assigned.
    ''' </summary>
    Dim iNervak As Integer

End Class
