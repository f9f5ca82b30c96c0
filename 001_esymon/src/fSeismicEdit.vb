Imports MySql.Data.MySqlClient
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class fSeismicEdit
    Inherits System.Windows.Forms.Form

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ProgressBar1 As ToolStripProgressBar
    Friend WithEvents Label9 As Label
    ''' <summary>
    ''' DoWork runs on a thread-pool thread, so it must not touch controls such as dgvSeisData or
    ''' ProgressBar1. ProgressChanged and RunWorkerCompleted come back on the UI thread when the
    ''' worker is started from it.
    ''' </summary>
    Friend WithEvents bWorker As System.ComponentModel.BackgroundWorker

    'having an Area EPSG dictionary should be much faster
    Private dtAreaEPSG As DataTable
    'list of all modifications during the objects life time
    Private sAreasEdited As New List(Of List(Of String))
    'import variables
    Private dtValueType As DataTable
    Private dtParamTable As DataTable
    Private dtImportTableSeis As DataTable
    Private lPolePar As List(Of ParamColumn)

    ''' <summary>
    ''' InitializeComponent must run first. Any setup that reads or fills controls belongs after it,
    ''' or it hits Nothing fields.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes the base Dispose run even if disposing the components throws, so the
        ' form itself is still released.
        Try
            ' disposing is False on the finalizer path, where managed objects must not be touched.
            ' components is Nothing when the designer added no container-owned components.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
