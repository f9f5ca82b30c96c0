' Declares the fields of one part of a Windows Forms class: menu items and toolbar buttons, two
' Win32 function imports, and the form's working state. The WithEvents controls can have event
' handlers bound to them through Handles clauses. Every reference-type field starts as Nothing
' until code assigns it.
Imports System.Text
Imports System.Windows.Forms.VisualStyles
Imports MapWinGIS
Imports ZedGraph
Imports System.Drawing.Drawing2D
Imports System.Threading.Thread
Imports System.Diagnostics.SymbolStore
Imports System.Drawing.Text

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class fMap
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend WithEvents makes each control visible across the assembly and lets any method in the
    ''' class handle its events with a Handles clause.
    ''' </summary>
    Friend WithEvents tsmiDeformometry As ToolStripMenuItem
    Friend WithEvents tsmiDocuPnts As ToolStripMenuItem
    Friend WithEvents tsmiTiltMeas As ToolStripMenuItem
    Friend WithEvents tsmiAboveLimit As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator11 As ToolStripSeparator
    Friend WithEvents tsmiOptions As ToolStripMenuItem
    Friend WithEvents tsmiDynaMeas As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator12 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator13 As ToolStripSeparator
    Friend WithEvents tsmiEnviroData As ToolStripMenuItem
    Friend WithEvents tsmiConvergWarning As ToolStripMenuItem
    Friend WithEvents tsmiConvergDemage As ToolStripMenuItem
    Friend WithEvents tsmiOffline As ToolStripMenuItem
    Friend WithEvents tsmiGeolDokOffline As ToolStripMenuItem
    Friend WithEvents tsmiGeodezie As ToolStripMenuItem
    Friend WithEvents tsmiExtenzometrie As ToolStripMenuItem
    Friend WithEvents tsmiFindObject As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator14 As ToolStripSeparator
    Friend WithEvents tbtCreate As ToolStripButton
    Friend WithEvents ToolStripSeparator15 As ToolStripSeparator
    Friend WithEvents tsmiCreate As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator16 As ToolStripSeparator
    Friend WithEvents tsmiUnsafeEdits As ToolStripMenuItem

#Region "_Declard_private"
#Region "_Window"
    ''' <summary>
    ''' ShowWindow uses nCmdShow as the Win32 show command and returns nonzero if the window was
    ''' visible before the call.
    ''' </summary>
    Private Declare Function ShowWindow Lib "user32.dll" (ByVal handle As IntPtr, ByVal nCmdShow As Integer) As Integer
#End Region

#Region "_Hyperlink"
    ''' <summary>
    ''' The caller must size the StringBuilder for a full path before the call. A return value
    ''' greater than 32 means sResult received the associated executable's path.
    ''' </summary>
    Private Declare Auto Function FindExecutable Lib "shell32.dll" (ByVal lpFile As String, ByVal lpDirectory As String, ByVal sResult As System.Text.StringBuilder) As IntPtr
#End Region

#End Region

#Region "_Variables"
    ''' <summary>
    ''' In VB one As clause types every name in the list, so all four of these are Double.
    ''' </summary>
    Private dDownXmin, dDownYmin, dDownXmax, dDownYmax As Double
    Dim sLastArea, sLastMonitoring As String
    Dim iProj2Conv As Integer
    Dim iInact As Integer
    ''' <summary>
    ''' duration is a DateTime, so it holds a point in time, while tsTick holds the span.
    ''' </summary>
    Dim duration As DateTime
    Dim tsTick As TimeSpan
    Dim dtTypMon As DataTable
    ''' <summary>
    ''' Both tables are Nothing until they are assigned, so code that reads rows from them must test
    ''' for that. dtWMS holds one row per WMS_name and Param_name pair, with WMS_address and WID
    ''' repeated on each row.
    ''' </summary>
    Dim dtWMS As DataTable
    Dim lWMS_used As List(Of WMS_used)
    Dim bIsOnline As Boolean
#End Region

#Region "_Poly2Select"
    ''' <summary>
    ''' The array stays Nothing until it is ReDim'd.
    ''' </summary>
    Dim Pnts4Poly2Select() As Poly2Select
#End Region

#Region "_Create Shape"
#End Region

End Class
