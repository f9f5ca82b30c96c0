' Declares the designer-generated part of a Windows Forms window: its control references, the
' disposal of its component container, and private fields for the data the form holds. Dispose
' frees the designer's components only when called with disposing True. It passes the call on to
' the base Form in every case. Because the controls are declared WithEvents, methods of this class
' can bind to their events with Handles clauses, and reassigning a field moves those bindings to
' the new control.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class fDeformo
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' components stays Nothing when the designer created no component that needs a
            ' container. A disposing value of False means the call comes from the finalizer, where
            ' other managed objects may already be finalized and must not be touched.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Running in Finally ensures the base Form releases its window handle even if
            ' disposing a component throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tpDeformo As System.Windows.Forms.TabPage
    Friend WithEvents tpDoku As System.Windows.Forms.TabPage
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cbDate As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cbParameter As System.Windows.Forms.ComboBox
    Friend WithEvents TableLayoutPanel5 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents tbRL As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents tbDepth As System.Windows.Forms.TextBox
    Friend WithEvents tcProfile As System.Windows.Forms.TabControl
    Friend WithEvents tpInput As System.Windows.Forms.TabPage
    Friend WithEvents dgvProfile As System.Windows.Forms.DataGridView
    Friend WithEvents SplitContainer7 As System.Windows.Forms.SplitContainer
    Friend WithEvents TableLayoutPanel7 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents dgvImages As System.Windows.Forms.DataGridView
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents btUploadDoc As System.Windows.Forms.Button
    Friend WithEvents pbBHinfo As System.Windows.Forms.PictureBox
    Friend WithEvents myStatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents TabControl2 As System.Windows.Forms.TabControl
    Friend WithEvents tpProfile As System.Windows.Forms.TabPage
    Friend WithEvents TableLayoutPanel6 As System.Windows.Forms.TableLayoutPanel
    ''' <summary>
    ''' Chart control from the ZedGraph library. Its curves and axes are reached through its
    ''' GraphPane, and it needs a redraw after data changes.
    ''' </summary>
    Friend WithEvents zgProfile As ZedGraph.ZedGraphControl
    Friend WithEvents TableLayoutPanel8 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents gbDates As System.Windows.Forms.GroupBox
    Friend WithEvents dtpTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents gbView As System.Windows.Forms.GroupBox
    Friend WithEvents rbIntegral As System.Windows.Forms.RadioButton
    Friend WithEvents rbDifferential As System.Windows.Forms.RadioButton
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmCopyHead As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmCopyNoHead As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents tsmiOperating As System.Windows.Forms.ToolStripComboBox
    ''' <summary>
    ''' A BackgroundWorker runs DoWork on a thread-pool thread. Controls may be updated only from
    ''' ProgressChanged or RunWorkerCompleted, which run on the UI thread, or through Invoke.
    ''' </summary>
    Friend WithEvents bWorkerSFTP As System.ComponentModel.BackgroundWorker
    Friend WithEvents myProgressBar As System.Windows.Forms.ToolStripProgressBar
    ''' <summary>
    ''' Calling RunWorkerAsync on this worker again while it is still busy throws an
    ''' InvalidOperationException, so check IsBusy first.
    ''' </summary>
    Friend WithEvents bWorker As System.ComponentModel.BackgroundWorker
    Friend WithEvents cmsDelFile As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmiDelete As ToolStripMenuItem

#Region "Declarations"

    ''' <summary>
    ''' These fields start at Nothing, 0 or the default date until assigned. Reference-type fields
    ''' such as the DataTables must be created or filled before their members are read.
    ''' </summary>
    Private iOID As Integer
    Private dtParameters As DataTable
    Private dsInputTables As DataSet
    Private sBoreholeName As String
    Private dDepth As Double
    Private dMinDate As Date
    Private dMaxDate As Date
    Private dtProfileData As DataTable
    Private sArea As String
    Private sMonitor As String

    Private sBHname As String

    ''' <summary>
    ''' Starts as Nothing, so the list must be created before calling Add.
    ''' </summary>
    Private lFileNamesDownload As List(Of String)
    Private sFilePathDownload As String

#End Region

End Class
