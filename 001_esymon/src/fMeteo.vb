' Declares a Windows Forms window whose fields hold a sensor grid, an add-object tab with name,
' description, coordinate, data-source and serial-number inputs, and a delete-object group with
' its picker and button. It also keeps four data tables, an upload flag that starts True, and two
' lists that start empty. The constructor builds the controls, and Dispose releases the component
' container before the base form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class fMeteo
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form still disposes even if disposing the
        ' container throws.
        Try
            ' When disposing is False, the call comes from the finalizer, so managed components
            ' are left alone; components can also be Nothing.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses attach event handlers to these controls.
    ''' </summary>
    Friend WithEvents btSaveSensors As System.Windows.Forms.Button
    Friend WithEvents dgvSensors As System.Windows.Forms.DataGridView
    Friend WithEvents tpAddObject As System.Windows.Forms.TabPage
    Friend WithEvents cbDataSource_new As System.Windows.Forms.ComboBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents tbDesc As System.Windows.Forms.TextBox
    Friend WithEvents tbY_new As System.Windows.Forms.TextBox
    Friend WithEvents tbX_new As System.Windows.Forms.TextBox
    Friend WithEvents tbName As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents dgvSensors_new As System.Windows.Forms.DataGridView
    Friend WithEvents gbAddObject As System.Windows.Forms.GroupBox
    Friend WithEvents btAddObject As System.Windows.Forms.Button
    Friend WithEvents gbDeleteObject As System.Windows.Forms.GroupBox
    Friend WithEvents btDeleteObject As System.Windows.Forms.Button
    Friend WithEvents cbObject2Delete As System.Windows.Forms.ComboBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents tbZentraSN As System.Windows.Forms.TextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label

    ''' <summary>
    ''' One statement declares all four tables, and each stays Nothing until it is assigned.
    ''' </summary>
    Private dtAreaEPSG, dtImportTable, dtParameters, dtObjectData As DataTable
    Private bUploadingFlag As Boolean = True
    Private sAreasEdited As New List(Of List(Of String))
    Private sFileNamesUploaded As New List(Of String)

    ''' <summary>
    ''' Controls must exist before the form is used, so the constructor builds them first; until
    ''' then the WithEvents fields are Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub
End Class
