' Adds to the form a de-duplicated view of edited area rows, upload status fields, and a
' constructor that stores the given OID.
Imports System.Drawing.Imaging
Imports ZedGraph
Imports System.ComponentModel
Imports System.Data.OleDb

Partial Public Class fDeformo
    Inherits System.Windows.Forms.Form

    Public ReadOnly Property AreasEdited() As List(Of List(Of String))
        Get
            ' Rows count as duplicates when their tab-joined text matches, so ["a","b"] equals
            ' ["a","b"]; the first of each group is kept in original order.
            Return sAreasEdited.GroupBy(Function(l) String.Join(vbTab, l)).Select(Function(g) g.First()).ToList
        End Get
    End Property
    Public sFileNamesUploaded As New List(Of String)
    Public sSFTPstatus As String = "ok"
    Public bUploading As Boolean = True
    Private sAreasEdited As New List(Of List(Of String))
    ''' <summary>
    ''' When no OID is passed, -999 is stored.
    ''' </summary>
    Public Sub New(Optional ByVal OID As Integer = -999)
        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()
        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        Me.iOID = OID


    End Sub

End Class
