Imports System.ComponentModel

Imports MySql.Data.MySqlClient

Partial Public Class fGTMGeolDok
    Inherits System.Windows.Forms.Form

    Private sAreasEdited As New List(Of List(Of String)) 'for update - list of areas (subgeom)
    Public ReadOnly Property AreasEdited() As List(Of List(Of String))
        Get
            Dim noDuplicates As List(Of List(Of String))
            noDuplicates = sAreasEdited.GroupBy(Function(l) String.Join(vbTab, l)).Select(Function(g) g.First()).ToList()
            ' The result is a new list on each read, so adding to or removing from it leaves
            ' sAreasEdited unchanged.
            Return noDuplicates
        End Get
    End Property
    Private sFileNamesUploaded As New List(Of String) 'names of files successfully uploaded into FTP

    Private sFileDMR As String = ""
    Private bRowAddedContext As Boolean = False
    ''' <summary>
    ''' True shows BTX numbers, False shows block numbers.
    ''' </summary>
    Private bBTXNumber As Boolean = True 'BTX number vs Block number
    ''' <summary>
    ''' Holds "ok" until something changes it.
    ''' </summary>
    Private sSFTPstatus As String = "ok"
    Private LocLangName As String = "EN"

    ''' <summary>
    ''' When no object ID is passed, PassedOID is -1; both arguments are only stored here.
    ''' </summary>
    Public Sub New(Optional ByVal iOID As Integer = -1, Optional IsOffline As Boolean = False)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        PassedOID = iOID
        ' Kept so later code can tell whether the form was opened in offline mode.
        bIsOffline = IsOffline
    End Sub

End Class
