' Runs three BackgroundWorker pairs for the form. Two of them run a SQL script file from
' sAppLocalTemp against the shared connection conn. The other loads object depth limits through
' ReadObjectDepth, off the UI thread. Each DoWork handler runs on a worker thread. Its
' RunWorkerCompleted handler runs back on the UI thread, where it resets the progress display or
' fills the limits list and shows any exception in a message box. Small structures used elsewhere
' in the form follow at the end.
Imports DocumentFormat.OpenXml.Spreadsheet

Imports DocumentFormat.OpenXml.Packaging
Imports DocumentFormat.OpenXml
Imports System.IO

Imports Renci.SshNet.Sftp
Imports Renci.SshNet

Imports ZedGraph
Imports System.ComponentModel
Imports MySql.Data.MySqlClient


Partial Public Class fHGEdit
    Inherits System.Windows.Forms.Form

#Region "Kp Pacer"
    Private Sub bWorker_DoWork(sender As Object, e As DoWorkEventArgs) Handles bWorker.DoWork

        ' A missing or unreadable file throws here; BackgroundWorker passes that exception to
        ' bWorker_RunWorkerCompleted as e.Error.
        Dim sSQLFileText As String = File.ReadAllText(sAppLocalTemp & "\SampleValueTab.sql")

        ' note: the script can contain DELIMITER statements, but the default
        ' delimiter (semicolon) must not be used (or at least registered first)
        Dim script As New MySqlScript(conn)
        script.Query = sSQLFileText.TrimEnd()
        ' With "$$" as delimiter, statements in the script file must be separated by "$$", so
        ' semicolons inside routine bodies stay within one statement.
        script.Delimiter = "$$"
        script.Execute()

    End Sub
    Private Sub bWorker_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs) Handles bWorker.RunWorkerCompleted
        ' Prace Workeru skončila
        ProgressBar1.Value = 0
        StatusStrip1.Refresh()
        Cursor.Current = Cursors.Default
        If e.Error IsNot Nothing Then
            MessageBox.Show(e.Error.Message)
        End If
    End Sub

    Private Sub bWorker2_DoWork(sender As Object, e As DoWorkEventArgs) Handles bWorker2.DoWork

        Dim args As String() = New String(1) {}
        ' The caller must pass a string array with at least two elements to RunWorkerAsync; the
        ' array created on the line above is discarded by this assignment.
        args = e.Argument
        Dim dt As New DataTable
        dt = ReadObjectDepth(args(0), args(1))
        ' The table reaches bWorker2_RunWorkerCompleted through e.Result, where it is stored in
        ' dtObjectLimits.
        e.Result = dt

    End Sub

    Private Sub bWorker2_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs) Handles bWorker2.RunWorkerCompleted

        ' Exiting here skips the enabling of controls below, so after a failed load they keep
        ' their previous state.
        If e.Error IsNot Nothing Then
            MessageBox.Show(e.Error.Message)
            Exit Sub
        End If
        dtObjectLimits = New DataTable
        dtObjectLimits = e.Result
        ' A Nothing result leaves dtObjectLimits as Nothing and the list untouched.
        If IsNothing(dtObjectLimits) Then Exit Sub

        'listview of object.limit type/depth
        lvObjectsLimitType.Clear()
        ' Clear removes columns as well as items, so the three headers are rebuilt on every load;
        ' width -2 sizes each column to its header.
        lvObjectsLimitType.View = View.Details
        lvObjectsLimitType.CheckBoxes = True
        lvObjectsLimitType.MultiSelect = False
        Dim chp As ColumnHeader = lvObjectsLimitType.Columns.Add("OID", -2, HorizontalAlignment.Left)
        chp = lvObjectsLimitType.Columns.Add(LocRM.GetString("myObject"), -2, HorizontalAlignment.Left)
        chp = lvObjectsLimitType.Columns.Add(LocRM.GetString("Depth"), -2, HorizontalAlignment.Left)

        For i = 0 To dtObjectLimits.Rows.Count - 1
            ' Column 0 of each row becomes the item text and later columns become subitems in
            ' order, so a row of OID, object and depth fills the three headers.
            Dim li As ListViewItem = New ListViewItem(dtObjectLimits.Rows(i).Item(0).ToString)
            For j = 1 To dtObjectLimits.Columns.Count - 1
                li.SubItems.Add(dtObjectLimits.Rows(i).Item(j).ToString)
            Next
            lvObjectsLimitType.Items.Add(li)
        Next
        lvObjectsLimitType.AutoResizeColumns(ColumnHeaderAutoResizeStyle.ColumnContent)
        ' This call runs after the content-based sizing, so the final widths come from it.
        lvObjectsLimitType.AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)

        Label63.Text = LocRM.GetString("myObjects") & ":"
        tpLimits.Text = LocRM.GetString("LimitValues")

        ' The editing and saving controls are enabled only after the limits have loaded without
        ' error.
        TableLayoutPanel68.Enabled = True
        cbObjectDatalogger.Enabled = True
        cbObjectFiedler.Enabled = True
        cbObjectSommer.Enabled = True
        cbObject.Enabled = True
        cbObjectNewData.Enabled = True
        cbObjectDataloggerData.Enabled = True
        cbObj2EditDel.Enabled = True
        btEditAuthor.Enabled = True
        btShowParams.Enabled = True
        btShowObjects.Enabled = True
        btCreate.Enabled = True
        btAddBHs.Enabled = True
        btSaveDatalogger.Enabled = True
        btSaveFiedlerDatalog.Enabled = True
        btSaveSommerDatalog.Enabled = True
        btCheChemData.Enabled = True
        btSavChemData.Enabled = True
        btCheckHGdata.Enabled = True
        btSaveHGdata.Enabled = True
        btCheckNewData.Enabled = True
        btSaveNewData.Enabled = True
        btCheckEditData.Enabled = True
        btSaveEditData.Enabled = True
        btDeleteData.Enabled = True
        btSaveOffline.Enabled = True

    End Sub

    Private Sub bWorker3_DoWork(sender As Object, e As DoWorkEventArgs) Handles bWorker3.DoWork

        ' Same pattern as bWorker_DoWork, but for Limits.sql; errors surface in
        ' bWorker3_RunWorkerCompleted.
        Dim sSQLFileText As String = File.ReadAllText(sAppLocalTemp & "\Limits.sql")

        ' note: the script can contain DELIMITER statements, but the default
        ' delimiter (semicolon) must not be used (or at least registered first)
        Dim script As New MySqlScript(conn)
        script.Query = sSQLFileText.TrimEnd()
        script.Delimiter = "$$"
        script.Execute()

    End Sub

    Private Sub bWorker3_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs) Handles bWorker3.RunWorkerCompleted

        ' Same reset as bWorker_RunWorkerCompleted: the progress bar and cursor return to idle
        ' before any error message.
        ProgressBar1.Value = 0
        StatusStrip1.Refresh()
        Cursor.Current = Cursors.Default
        If e.Error IsNot Nothing Then
            MessageBox.Show(e.Error.Message)
        End If

    End Sub

#End Region

    ''' <summary>
    ''' Pairs a grid column index with a name and a depth value.
    ''' </summary>
    Public Structure DatagridVariable
        Public iColumn As Integer
        Public sName As String
        Public dDepth As Double
    End Structure

    Private Structure ObjectDepth
        Public sObject As String
        Public dDepth As Double
    End Structure

    Public Structure PromValue
        Public sPromenna As String
        Public dValue As Double
    End Structure

    ''' <summary>
    ''' Holds one row of object, parameter, operator and value text keyed by an integer OID.
    ''' </summary>
    Private Structure WriteFlowOfSlave
        Public iOID As Integer
        Public sObject As String
        Public sParam As String
        Public sOper As String
        Public sValue As String
    End Structure

    ''' <summary>
    ''' Holds a row index with an object, timestamp, parameter and depth.
    ''' </summary>
    Private Structure Zaznam
        Public iRow As Integer
        Public sObjekt As String
        Public dDate As DateTime
        Public sParam As String
        Public dHloubka As Double
    End Structure

End Class
