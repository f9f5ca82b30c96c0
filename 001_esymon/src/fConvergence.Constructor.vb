' Sets up the form's construction and disposal and its per-instance state fields, which are
' initialized on every new form.
Imports MySql.Data.MySqlClient
Imports expn = esymon.EncryptAndDecryptString
Imports utils = esymon.Utils
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports MapWinGIS
Imports Renci.SshNet
Imports System.Net.Mail
Imports esymon.Schranka_DS
Imports esymon.fRTKSondy
Imports Microsoft.Win32
Imports DocumentFormat.OpenXml.Drawing.Diagrams

Partial Public Class fConvergence
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    Private bUploadingFlag As Boolean = True
    ''' <summary>
    ''' Created empty per instance, so entries can be added without a null check.
    ''' </summary>
    Private sAreasEdited As New List(Of List(Of String))
    Private sFileNamesUploaded As New List(Of String)
    Private bNoveBody As Boolean = False
    Private bFixPocatecniDatum As Boolean = False
    Private bKontrolaPocatecniDatumProbehla As Boolean = False
    Private sSFTPstatus As String = "ok"

    ''' <summary>
    ''' Field initializers above run before this body, so they are already set when the designer
    ''' controls are built.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' When disposing is False, as during finalization, the component container is left
            ' alone.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' In Finally so the base form is still disposed if releasing components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
