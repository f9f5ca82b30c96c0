' Declares part of a Windows Forms form that holds two DataTable fields and an integer list as
' form-level state.
Imports System.Data.OleDb
Imports System.ComponentModel
Imports Renci.SshNet

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class fConvergence
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' These three fields start as Nothing, because no instance is created where they are declared.
    ''' </summary>
    Private dtImportTable As DataTable
    Private dtParameters As DataTable

    Private lOIDs As List(Of Integer)

End Class
