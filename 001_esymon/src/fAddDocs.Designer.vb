<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fAddDocs
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    Friend WithEvents cbArea As ComboBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents cbMonitor As ComboBox
    Friend WithEvents Label3 As Label
    Friend WithEvents chbSelectAll As CheckBox
    Friend WithEvents chlbObjects As CheckedListBox
    Friend WithEvents OpenFileDialog1 As OpenFileDialog
    Friend WithEvents tbDoc2upload As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents btOpen As Button
    Friend WithEvents btOk As Button
    Friend WithEvents btClose As Button
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents rbExistingFile As RadioButton
    Friend WithEvents rbNewFile As RadioButton
    Friend WithEvents lvExisting As ListView
    Friend WithEvents tbSelect As TextBox
    Private dtObjects As DataTable
    Private dtObjectsDel As DataTable
    Private dtObjectsRep As DataTable
    Private dDocTable As DataTable
    Private sArea As String
    Private sMonitor As String
    Private lObjects As List(Of String)
    Friend WithEvents StatusStrip1 As StatusStrip
    Friend WithEvents myProgressBar As ToolStripProgressBar
    Friend WithEvents bWorker As System.ComponentModel.BackgroundWorker
    Private sTargetFolder As String
    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents tpAdd As TabPage
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents tpDel As TabPage
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel5 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel6 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel7 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel3 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel4 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel8 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel9 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel10 As TableLayoutPanel
    Friend WithEvents Label5 As Label
    Friend WithEvents cbAreaDel As ComboBox
    Friend WithEvents TableLayoutPanel11 As TableLayoutPanel
    Friend WithEvents Label6 As Label
    Friend WithEvents cbMonitorDel As ComboBox
    Friend WithEvents lbObjects As ListBox
    Friend WithEvents Label7 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents TableLayoutPanel12 As TableLayoutPanel
    Friend WithEvents btCloseDel As Button
    Friend WithEvents btOkDel As Button
    Friend WithEvents lvDoc2Del As ListView
    Friend WithEvents TableLayoutPanel13 As TableLayoutPanel
    Friend WithEvents cbTargetFolder As ComboBox
    Friend WithEvents Label9 As Label
    Friend WithEvents myStatus As ToolStripStatusLabel
    Friend WithEvents tpRepair As TabPage
    Friend WithEvents TableLayoutPanel14 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel15 As TableLayoutPanel
    Friend WithEvents Label10 As Label
    Friend WithEvents cbAreaRep As ComboBox
    Friend WithEvents TableLayoutPanel16 As TableLayoutPanel
    Friend WithEvents Label11 As Label
    Friend WithEvents cbMonitorRep As ComboBox
    Friend WithEvents lbObjectsRep As ListBox
    Friend WithEvents Label12 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents TableLayoutPanel17 As TableLayoutPanel
    Friend WithEvents btCloseRep As Button
    Friend WithEvents btOKRep As Button
    Friend WithEvents lvDoc2Rep As ListView
    Friend WithEvents TableLayoutPanel18 As TableLayoutPanel
    Friend WithEvents Label14 As Label
    Friend WithEvents tbFile2Repair As TextBox
    Friend WithEvents btOpen2Rep As Button
    Friend WithEvents btDelLink As Button
    Friend WithEvents bWorkerSFTP As System.ComponentModel.BackgroundWorker
End Class
