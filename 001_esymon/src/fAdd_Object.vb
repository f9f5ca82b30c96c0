' Holds the designer-generated part of the form: control fields declared WithEvents, private state
' fields, and a Dispose override that frees the designer's component container before disposing
' the base form.
Imports DocumentFormat.OpenXml

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class fAdd_Object
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are released only on explicit disposal (disposing True), not from a
            ' finalizer, and only if the designer created the container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Because this runs in Finally, the base form is disposed even when freeing the
            ' components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these controls, and assigning a new control moves
    ''' the bindings to it.
    ''' </summary>
    Friend WithEvents cbAreaEdit As ComboBox
    Friend WithEvents Label19 As Label
    Friend WithEvents cbObjectEdit As ComboBox
    Friend WithEvents dgvObjectEdit As DataGridView
    Friend WithEvents btSaveEdits As Button
    Friend WithEvents Label20 As Label
    Friend WithEvents tcObjEdit As TabControl
    Friend WithEvents tpObjEdit As TabPage
    Friend WithEvents tpRLEdit As TabPage
    Friend WithEvents tpDataEdit As TabPage
    Friend WithEvents tcRL As TabControl
    Friend WithEvents tpRL1 As TabPage
    Friend WithEvents tcData As TabControl
    Friend WithEvents tp1 As TabPage
    Friend WithEvents cbMonitEdit As ComboBox
    Friend WithEvents Label21 As Label
    Friend WithEvents cbMonitDel As ComboBox
    Friend WithEvents Label22 As Label
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents tsmiInputName As ToolStripDropDownButton

#Region "Variables"
    ''' <summary>
    ''' With no initializers, the tables and list start as Nothing, iOID_object as 0 and bOpen as
    ''' False until other code of the class sets them.
    ''' </summary>
    Private dtAreaEPSG As DataTable
    Private sAreasEdited As List(Of List(Of String))
    Private dtImportTable As DataTable
    Private dtEditObjPnts As DataTable
    Private dtEditObjRL As DataTable
    Private dtTypMon As DataTable
    Private sTypMon_orig As String
    Private iOID_object As Integer
    Private bOpen As Boolean
#End Region
End Class
