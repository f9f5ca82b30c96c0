' Builds the form's controls on construction, holds per-instance flags and a list of string lists,
' and releases designer-owned components when the form is disposed.
Option Strict Off
Option Explicit On
Imports ZedGraph
Imports System
Imports System.ComponentModel
Imports System.Net.Sockets
Imports MySql.Data.MySqlClient
Imports Renci.SshNet

Partial Public Class fHGEdit
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    Dim sAreasEdited As New List(Of List(Of String))
    Dim bReplaceDatalogger As Boolean = False
    Dim bReplaceFiedlerDatalog As Boolean = False
    Dim bReplaceSommerDatalog As Boolean = False
    Dim sSelectedObjectDGData As String = String.Empty
    Dim bUploadingLimits As Boolean = True
    Dim bFunguj As Boolean = True

    ''' <summary>
    ''' InitializeComponent must run first so the controls exist before any other code touches them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally guarantees the base Form cleanup even if disposing components throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
