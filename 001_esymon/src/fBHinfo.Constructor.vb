Imports MySql.Data.MySqlClient
Imports MapWinGIS
Imports AxMapWinGIS
Imports Excel = Microsoft.Office.Interop.Excel                        ''Microsoft Excel 14 object in references-> (Microsoft.Office.Interop.Excel)
Imports DocumentFormat.OpenXml.Bibliography
Imports ZedGraph
Imports Renci.SshNet
Imports DocumentFormat.OpenXml.Drawing
Imports Renci.SshNet.Common
Imports System.ComponentModel
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Word
Imports Microsoft.ReportingServices.RdlExpressions.ExpressionHostObjectModel


Partial Public Class fBHinfo
    Inherits System.Windows.Forms.Form
    'here will be generate form for overall borehole info

    'declarations
    Private bUserFixDate As Boolean = True
    Private bUserFixParam As Boolean = True
    Private bItemCheck As Boolean = True 'within checkedlistitemchanged event, if it is called by program or user
    Private bEditMode As Boolean = False                'editing mode: off
    Private bFirst As Boolean = True                    'first start of edit mode
    Private bEditSave As Boolean = False                'value has been changed and edit saved
    Private bEmptyValue As Boolean = False              'value is empty, deleting value from database
    Private iStiff_coFont As Integer = 10               'font of legend in stiff's diagram
    ''' <summary>
    ''' Holds eight colours, so valid indices are 0 to 7. A ninth shape needs a wrapped index or
    ''' another colour.
    ''' </summary>
    Private cShapeColor As New List(Of System.Drawing.Color)(New System.Drawing.Color() {System.Drawing.Color.Blue, System.Drawing.Color.Red, System.Drawing.Color.Gray, System.Drawing.Color.Orange, _
        System.Drawing.Color.Cyan, System.Drawing.Color.Lime, System.Drawing.Color.Magenta, System.Drawing.Color.Black})    'colors of wq shapes in map
    Private bAssociatedFiles As Boolean = False         'checking if we have associated files
    Private bSomeData As Boolean = False                'checking if we have at least one waterlevel data
    Private clrMeteo As System.Drawing.Color = System.Drawing.Color.Red
    ''' <summary>
    ''' A Byte holds only 0 to 255, and arithmetic that goes past that range throws
    ''' OverflowException.
    ''' </summary>
    Private iMeteoFontConst As Byte = 0
    Private clrPolar As System.Drawing.Color = System.Drawing.Color.Red
    Private iPolarFontConst As Byte = 0
    Private sFileNamesUploaded As New List(Of String)
    ''' <summary>
    ''' Starts at "ok", so it reads as success until an SFTP transfer sets another value.
    ''' </summary>
    Private sSFTPstatus As String = "ok"
    Private bUploading As Boolean = True 'at start it is uploadfile dialog
    Private bDGV1_cellClick As Boolean = False 'variable for cellchanged event, if we come from clickcell event, we dont want to run cellchanged event

    ''' <summary>
    ''' Only the boreholes, area and monitoring list are required. Parameters and OIDs default to
    ''' Nothing, the dates to the zero Date, and the material to an empty string.
    ''' </summary>
    Public Sub New(ByVal sBoreholes() As String, ByVal sArea As String, ByVal lMonitoring As List(Of String), Optional ByVal sParameters() As String = Nothing, Optional ByVal dTimeFrom As Date = #12:00:00 AM#, Optional ByVal dTimeTo As Date = #12:00:00 AM#, Optional ByVal sMaterial As String = "", Optional ByVal iOIDs As List(Of Integer) = Nothing)
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        strBHs = sBoreholes
        strArea = sArea
        strParams = sParameters
        ' An omitted date arrives as the zero Date (#12:00:00 AM#) and is still turned into text,
        ' so sTimeFrom and sTimeTo are never empty. The text follows the current culture's date
        ' format, so it reads back reliably only under the same culture.
        sTimeFrom = CStr(dTimeFrom)
        sTimeTo = CStr(dTimeTo)
        strMaterial = sMaterial
        lMonitor = lMonitoring
        intOIDs = iOIDs
    End Sub
End Class
