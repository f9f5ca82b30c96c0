' Declares one partial part of a Windows Forms form: its buttons, labels, tab pages, layout
' panels, combo boxes, data grids, context menu, text box and background worker as WithEvents
' fields, plus private state fields that every other part of the same class shares.
Imports System.Data.OleDb
Imports DocumentFormat.OpenXml
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class fDeformoEdit
    Inherits System.Windows.Forms.Form

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets any method of this class subscribe to these controls with a Handles clause,
    ''' and assigning a new control to a field moves those subscriptions to it.
    ''' </summary>
    Friend WithEvents btPasteNewData As Button
    Friend WithEvents btClearNewData As Button
    Friend WithEvents btSaveNewData As Button
    Friend WithEvents btCheckNewData As Button
    Friend WithEvents Label14 As Label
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
    Friend WithEvents Label17 As Label
    ''' <summary>
    ''' A BackgroundWorker raises DoWork on a pool thread. It raises ProgressChanged and
    ''' RunWorkerCompleted through the synchronization context captured when it starts, normally the
    ''' UI thread.
    ''' </summary>
    Friend WithEvents bWorker As System.ComponentModel.BackgroundWorker
    Friend WithEvents tpProfile As TabPage
    Friend WithEvents TableLayoutPanel20 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel23 As TableLayoutPanel
    Friend WithEvents Label9 As Label
    Friend WithEvents cbObjectDatalog As ComboBox
    Friend WithEvents dgvObjectDatalog As DataGridView
    Friend WithEvents ContextMenuStrip2 As ContextMenuStrip
    Friend WithEvents tsmiInsertRow As ToolStripMenuItem
    Friend WithEvents tsmiDeleteRow As ToolStripMenuItem
    Friend WithEvents TableLayoutPanel24 As TableLayoutPanel
    Friend WithEvents btSaveDatalog As Button
    Friend WithEvents TableLayoutPanel16 As TableLayoutPanel
    Friend WithEvents Label19 As Label
    Friend WithEvents tbGeology As TextBox

    ''' <summary>
    ''' Dim at class level declares private fields shared by every handler of this form. Only
    ''' sAreasEdited starts as an empty list; the tables stay Nothing until assigned.
    ''' </summary>
    Dim dtAreaEPSG As DataTable
    Dim sAreasEdited As New List(Of List(Of String))
    Dim dtImportTable As DataTable
    Dim dtParameters As DataTable
    ''' <summary>
    ''' These Booleans start as False and the Integers below start as 0 until a handler assigns
    ''' them.
    ''' </summary>
    Dim bUpload As Boolean
    Dim bReplaceDatalogger As Boolean
    Dim iOIDDatalogger As Integer
    Dim iOIDDataloggerData As Integer
    Dim sSelectedObjectDGData As String
End Class
