' Declares the designer-managed controls of a Windows Forms form, along with the private state it
' keeps: DataTables, several Doubles, an object identifier, flags, a string and a list of file
' names. Every control is declared WithEvents, so handler methods can bind to its events through
' Handles clauses. None of the private fields has an initializer, so reference types start as
' Nothing and value types start at their defaults until code assigns them.
Imports System.Runtime.InteropServices.ComTypes
Imports System.Security.Claims
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports DocumentFormat.OpenXml.Bibliography
Imports MapWinGIS
Imports MySql.Data.MySqlClient
Imports Renci.SshNet
Imports Renci.SshNet.Sftp

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class fGTMGeolDok
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents tbGeolClass As System.Windows.Forms.TextBox
    Friend WithEvents tpBlasting As System.Windows.Forms.TabPage
    Friend WithEvents tbMaxWeightExpl As System.Windows.Forms.TextBox
    Friend WithEvents dtpBlast As System.Windows.Forms.DateTimePicker
    Friend WithEvents tbNumBlast As System.Windows.Forms.TextBox
    Friend WithEvents Label67 As System.Windows.Forms.Label
    Friend WithEvents Label66 As System.Windows.Forms.Label
    Friend WithEvents Label65 As System.Windows.Forms.Label
    Friend WithEvents gbBlasting As System.Windows.Forms.GroupBox
    Friend WithEvents gbOutflow As System.Windows.Forms.GroupBox
    Friend WithEvents tbOutflow As System.Windows.Forms.TextBox
    Friend WithEvents Label68 As System.Windows.Forms.Label
    Friend WithEvents Label70 As System.Windows.Forms.Label
    Friend WithEvents Label69 As System.Windows.Forms.Label
    Friend WithEvents cbMonit As System.Windows.Forms.ComboBox
    Friend WithEvents Label71 As System.Windows.Forms.Label
    Friend WithEvents chbOverbreak As System.Windows.Forms.CheckBox
    Friend WithEvents dtpDateTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents ContextMenuStrip3 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmiSelectAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiCopyHead As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiCopyNoHead As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiPaste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiCopySelectedRow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiPasteCopiedRow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btEditObj As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents ContextMenuStrip4 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmiBTXNumber As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiBlockNumber As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ttBTXvsBlock As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' As a BackgroundWorker, its DoWork handler runs on a thread-pool thread, so that handler must
    ''' not touch these controls directly. When RunWorkerAsync is called from the UI thread, the
    ''' ProgressChanged and RunWorkerCompleted events are raised back on that thread.
    ''' </summary>
    Friend WithEvents bWorkerSFTP As System.ComponentModel.BackgroundWorker

    'HelperObjects
    Dim dtAreaEPSG As DataTable
    'Request data
    Dim dtR1 As DataTable
    Dim dtR2 As DataTable
    Dim dtR3 As DataTable
    Dim dtR4_disc As DataTable
    Dim dtR4_sep As DataTable
    Dim dtR4_roug As DataTable
    Dim dtR4_inf As DataTable
    Dim dtR4_wea As DataTable
    Dim dtR5 As DataTable
    Dim dtR6 As DataTable
    Dim dtRMR As DataTable
    Dim dtClass As DataTable
    Dim dtDiskont As DataTable

    ''' <summary>
    ''' All six Doubles share one Dim statement and start at 0.0 until they are assigned.
    ''' </summary>
    Dim R4 As Double, R4dis As Double, R4sep As Double, R4rou As Double, R4inf As Double, R4wea As Double
    Dim PassedOID As Integer
    Dim bUploading As Boolean
    Dim sAreaLocal As String
    ''' <summary>
    ''' Starts as Nothing, so it must be created with New before any Add or iteration, or a
    ''' NullReferenceException is thrown.
    ''' </summary>
    Dim lFileNamesDownload As List(Of String)
    ''' <summary>
    ''' Defaults to False, so the form begins outside offline mode unless code sets it.
    ''' </summary>
    Dim bIsOffline As Boolean 'Varijabla koja stavlja formu u offline režim
End Class
