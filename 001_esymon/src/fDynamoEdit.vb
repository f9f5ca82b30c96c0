Imports Renci.SshNet

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class fDynamoEdit
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    Friend WithEvents btCheckNewData As Button
    Friend WithEvents TabControl3 As TabControl
    Friend WithEvents tpAddNewInclino As TabPage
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
    ''' The worker's DoWork runs off the UI thread, so it must not touch these controls directly;
    ''' progress and results go back through ReportProgress and RunWorkerCompleted, which run on the
    ''' UI thread.
    ''' </summary>
    Friend WithEvents bWorker As System.ComponentModel.BackgroundWorker
    Friend WithEvents tpLimits As TabPage
    Friend WithEvents TableLayoutPanel20 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel23 As TableLayoutPanel
    Friend WithEvents Label9 As Label
    Friend WithEvents cbObjectDatalog As ComboBox
    Friend WithEvents TableLayoutPanel24 As TableLayoutPanel
    Friend WithEvents btSaveDatalog As Button
    Friend WithEvents TableLayoutPanel28 As TableLayoutPanel
    Friend WithEvents Label20 As Label
    Friend WithEvents tbLimitValueAnFor As TextBox
    Friend WithEvents Label22 As Label
    Friend WithEvents tbLimitValueAnFor_solo As TextBox
    Friend WithEvents TableLayoutPanel43 As TableLayoutPanel
    Friend WithEvents Label31 As Label
    Friend WithEvents dgvValueTypes As DataGridView

    '----------dati per popolare cbExtractArea
    Private dtAreaEPSG As DataTable
    ''' <summary>
    ''' Dim at class level is Private in VB. The list is created here, empty.
    ''' </summary>
    Dim sAreasEdited As New List(Of List(Of String))    'lista aree (id, nome, can, gpo, DocRoot, EPSG) distinte di stazioni presenti in fDynamoAnalysis; viene usato per popolare anche cbAreaExtract
    ''' <summary>
    ''' None of these tables has an initializer, so each is Nothing until filled and must be checked
    ''' before rows are read.
    ''' </summary>
    Private dtImportTable As DataTable  ' Datatable per salvare i dati prima dell'import
    Private dtParameters As DataTable
    Private dtValueType As DataTable
    ''' <summary>
    ''' Starts as False until it is set.
    ''' </summary>
    Private bUpload As Boolean ' indica se si carica su procedura o si esporta

    ''' <summary>
    ''' Both ids start at 0 until assigned.
    ''' </summary>
    Private iOIDDatalogger As Int32
    Private iOIDDataloggerData As Int32
    ''' <summary>
    ''' Starts as Nothing, not an empty string, so a comparison or string call made before it is set
    ''' must allow for Nothing.
    ''' </summary>
    Private sSelectedObjectDGData As String

    '----- PROVA POLI
    Private lPolePar As List(Of ParamColumn)
End Class
