' Declares the child controls and private working state of a Windows Forms form, split across a
' partial class. The controls include a tab control with three pages, combo boxes, text boxes,
' grids and a background worker. The state fields hold tables, a parameter list and flags that
' start at their default values until the form's code assigns them.
Imports MySql.Data.MySqlClient

Imports System.Drawing.Printing
Imports DocumentFormat.OpenXml
Imports DocumentFormat.OpenXml.Packaging
Imports DocumentFormat.OpenXml.Spreadsheet

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class fTiltEdit
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these fields are declared WithEvents, handlers written with Handles clauses are
    ''' attached automatically, and assigning a new control to a field moves those handlers to it.
    ''' </summary>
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
    ''' DoWork runs on a thread-pool thread, so controls must not be touched there directly.
    ''' ProgressChanged and RunWorkerCompleted are raised on the thread that started the worker.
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
    Friend WithEvents tbLimitValueTilt As TextBox
    Friend WithEvents TableLayoutPanel29 As TableLayoutPanel
    Friend WithEvents Label21 As Label
    Friend WithEvents tbLimitValueSubs As TextBox
    Friend WithEvents Label22 As Label
    Friend WithEvents Label23 As Label
    Friend WithEvents tbLimitValueTilt_solo As TextBox
    Friend WithEvents tbLimitValueSubs_solo As TextBox
    Friend WithEvents TableLayoutPanel43 As TableLayoutPanel
    Friend WithEvents Label31 As Label
    Friend WithEvents dgvValueTypes As DataGridView

    ''' <summary>
    ''' The tables have no initializer and stay Nothing until assigned, so any member access before
    ''' that throws NullReferenceException. The list of edited areas is created here, empty.
    ''' </summary>
    Private dtAreaEPSG As DataTable
    Private sAreasEdited As New List(Of List(Of String))
    Private dtImportTable As DataTable
    Private dtParameters As DataTable
    Private dtValueType As DataTable
    ''' <summary>
    ''' The flag starts False, the two integers start at 0 and the string starts as Nothing until
    ''' assigned.
    ''' </summary>
    Private bUpload As Boolean
    Private iOIDDatalogger As Integer
    Private iOIDDataloggerData As Integer
    Private sSelectedObjectDGData As String
    ''' <summary>
    ''' There is no New here, so the list is Nothing until it is assigned and must not be read or
    ''' added to before then.
    ''' </summary>
    Private lPolePar As List(Of ParamColumn)

End Class
