Imports MySql.Data.MySqlClient
Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class fExtenzoEdit
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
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
    ''' DoWork runs off the UI thread, so form controls must be read before RunWorkerAsync and
    ''' updated only from ProgressChanged or RunWorkerCompleted, which run on the UI thread when the
    ''' worker is started from it. Calling RunWorkerAsync while IsBusy is true throws.
    ''' </summary>
    Friend WithEvents bWorker As System.ComponentModel.BackgroundWorker
    Friend WithEvents tpLimits As TabPage
    Friend WithEvents TableLayoutPanel20 As TableLayoutPanel
    Friend WithEvents btSaveDatalog As Button
    Friend WithEvents TableLayoutPanel43 As TableLayoutPanel
    Friend WithEvents Label31 As Label
    Friend WithEvents dgvValueTypes As DataGridView
    Friend WithEvents TableLayoutPanel34 As TableLayoutPanel
    Friend WithEvents btViewWarn As Button
    Friend WithEvents chbWarnEditObjs As CheckBox
    Friend WithEvents dgvLimits As DataGridView
    ''' <summary>
    ''' This worker has its own IsBusy state, so a limits task can run while bWorker is busy.
    ''' </summary>
    Friend WithEvents bWorkerLimits As System.ComponentModel.BackgroundWorker

    ''' <summary>
    ''' Dim at class level makes these fields Private. The reference-type fields here, except the
    ''' list of edited areas created empty, start as Nothing and must be assigned before use, or
    ''' access throws NullReferenceException.
    ''' </summary>
    Dim dtAreaEPSG As DataTable
    Dim sAreasEdited As New List(Of List(Of String))
    Dim dtImportTable, dtParameters, dtValueType As DataTable
    ''' <summary>
    ''' Starts as False, and the Integer fields below start at 0, until a handler sets them.
    ''' </summary>
    Dim bUpload As Boolean
    Dim iOIDDatalogger, iOIDDataloggerData As Integer
    Dim sSelectedObjectDGData As String
    Dim lOIDs As List(Of Integer)
    Dim lPolePar As List(Of ParamColumn)

End Class
