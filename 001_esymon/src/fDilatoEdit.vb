Imports MySql.Data.MySqlClient
Imports Renci.SshNet
Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class fDilatoEdit
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base Dispose run even if disposing the component container
        ' throws.
        Try
            ' When disposing is False the call comes from the finalizer, so managed components are
            ' left alone. The container is Nothing when no designer component needed it.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btRunProcess As Button
    Friend WithEvents rtbProgress As RichTextBox
    Friend WithEvents gbAlert As GroupBox
    Friend WithEvents TableLayoutPanel23 As TableLayoutPanel
    Friend WithEvents lvRecipients As ListView
    Friend WithEvents TableLayoutPanel24 As TableLayoutPanel
    Friend WithEvents btEditRecip As Button

    Dim sAreasEdited As New List(Of List(Of String)) 'lista lokacji, które zostały stworzone lub usunięte w trakcie sesji - pierwszy wiersz "N" lub "D"; potrzebna przy zapisywaniu do log'ów
    Dim dtAreaEPSG As DataTable 'aktualny EPSG dopisany do azylu
    ''' <summary>
    ''' Per-user local application data folder, resolved once when the form is constructed.
    ''' </summary>
    Dim sDest As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)
    ''' <summary>
    ''' Starts as an empty list rather than Nothing, so it can be filled without a null check.
    ''' </summary>
    Dim lEmails As New List(Of String) 'recipienci w niusach

    ''' <summary>
    ''' Field initializers run before this body, so the lists and sDest already exist here. Controls
    ''' exist only after InitializeComponent returns.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub
End Class
