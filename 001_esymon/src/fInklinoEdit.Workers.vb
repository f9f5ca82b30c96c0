' Provides the form's background tasks and helpers that talk to the MySQL connection conn. Two
' BackgroundWorker pairs each run a "$$"-delimited SQL script file from sAppLocalTemp; their
' completion handlers reset ProgressBar1, restore the cursor and show any error. ReadData2Del
' fetches one object's sample values for an area, type and timestamp from a per-user view and
' returns them pivoted. getHtml turns a table of rows into a localized HTML message with a styled
' table.
Imports System.IO
Imports MySql.Data.MySqlClient
Imports System.ComponentModel
Imports System.Text

Partial Public Class fInklinoEdit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Value type that keeps an object name, a date and a depth together.
    ''' </summary>
    Public Structure myObjDateDepth
        Public Sub New(sObjekt As String, datValue As Date, dDepth As Double)
            ObjData = sObjekt
            DateData = datValue
            DepthData = dDepth
        End Sub
        Public Property ObjData As String
        Public Property DateData As Date
        Public Property DepthData As Double
    End Structure

    Private Function ReadData2Del(ByVal sArea As String, ByVal sTypMon As String, ByVal sObject As String, ByVal dDate As Date) As DataTable

        ' The view name carries UserName as a suffix, so each user reads their own view; the four
        ' filter values are bound as parameters.
        Dim sSQL As String = "SELECT * FROM vSampleValue_" + UserName + " WHERE Area = @Area AND myType = @myType AND Object = @Object AND myDate = @myDate;"
        Dim dA = New MySqlDataAdapter(sSQL, conn)
        dA.SelectCommand.Parameters.AddWithValue("@Area", sArea)
        dA.SelectCommand.Parameters.AddWithValue("@myType", sTypMon)
        dA.SelectCommand.Parameters.AddWithValue("@Object", sObject)
        ' The timestamp is sent as text in a fixed format, so 5 March 2021 14:30 becomes
        ' "2021-03-05 14:30:00" and only rows from that exact second match.
        dA.SelectCommand.Parameters.AddWithValue("@myDate", dDate.ToString("yyyy-MM-dd HH:mm:ss"))
        Dim dt As New DataTable
        dt.Clear()
        dA.Fill(dt)

        Dim p As New Pivot(dt)
        ' Callers get the pivoted form built from the Depth, ValPar and Parameter columns with
        ' AggregateFunction.First, not the raw view rows.
        Return p.PivotData("Depth", "ValPar", AggregateFunction.First, "Parameter")

    End Function


    ' ############################################################
    Private Sub bWorker_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bWorker.DoWork

        ' The "$$" delimiter lets statements inside the script contain semicolons. A missing file
        ' or SQL error raised here reaches RunWorkerCompleted as e.Error.
        Dim script As String = File.ReadAllText(sAppLocalTemp & "\SampleValueTab.sql")
        Dim createScript As New MySqlScript(conn)
        createScript.Query = script.TrimEnd()
        createScript.Delimiter = "$$"
        createScript.Execute()

    End Sub
    Private Sub bWorker_RunWorkerCompleted(sender As System.Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bWorker.RunWorkerCompleted
        ProgressBar1.Value = 0
        StatusStrip1.Refresh()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        ' Only the exception message is shown; the bar and cursor are reset whether or not the
        ' script failed.
        If e.Error IsNot Nothing Then
            System.Windows.Forms.MessageBox.Show(e.Error.Message)
        End If
    End Sub

    ''' <summary>
    ''' Runs the limits script the same way as bWorker_DoWork, on the same shared connection.
    ''' </summary>
    Private Sub bWorkerLimits_DoWork(sender As Object, e As DoWorkEventArgs) Handles bWorkerLimits.DoWork
        Dim script As String = File.ReadAllText(sAppLocalTemp & "\ParamObjectLimit.sql")
        Dim createScript As New MySqlScript(conn)
        createScript.Query = script.TrimEnd()
        createScript.Delimiter = "$$"
        createScript.Execute()
    End Sub

    Private Sub bWorkerLimits_RunWorkerCompleted(sender As System.Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bWorkerLimits.RunWorkerCompleted
        ProgressBar1.Value = 0
        StatusStrip1.Refresh()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        If e.Error IsNot Nothing Then
            System.Windows.Forms.MessageBox.Show(e.Error.Message)
        End If
    End Sub
    Public Shared Function getHtml(ByVal dt As DataTable) As String
        Try
            Dim sHtml As String = Nothing
            ' The localized heading is always emitted, so an empty table yields the heading and
            ' nothing else.
            sHtml = ("<font>" & LocRM.GetString("sMsg2_fOverLimit") & " </font>" & "<br><br>")

            If (dt.Rows.Count = 0) Then
                Return sHtml
            End If

            Dim sTableBegin = "<table style=" & """" & "border-collapse:collapse; text-align:center;" & """" & " >"
            Dim sTableEnd = "</table>"
            Dim sTrBegin = "<tr style =" & """" & "background-color:#6FA1D2; color:#ffffff;" & """" & ">"
            Dim sTrEnd = "</tr>"
            Dim sTrLineBegin = "<tr style =" & """" & "color:#555555;" & """" & ">"
            Dim sTrLineEnd = "</tr>"
            Dim sTdBegin = "<td style=" & """" & " border-color:#5c87b2; border-style:solid; border-width:thin; padding: 5px;" & """" & ">"
            Dim sTdEnd = "</td>"

            ' The header has eight fixed cells, while each data row gets one cell per column of
            ' dt. The columns line up only when dt has exactly these eight columns in this order.
            sHtml += sTableBegin + sTrBegin + sTdBegin + LocRM.GetString("myObject") + sTdEnd +
                       sTdBegin + LocRM.GetString("TypMon") + sTdEnd +
                       sTdBegin + LocRM.GetString("Area") + sTdEnd +
                       sTdBegin + LocRM.GetString("myDate") + sTdEnd +
                       sTdBegin + LocRM.GetString("Depth") + sTdEnd +
                       sTdBegin + LocRM.GetString("LimitValue") + sTdEnd +
                       sTdBegin + LocRM.GetString("Movement") + sTdEnd +
                       sTdBegin + LocRM.GetString("myComment") + sTdEnd + sTrEnd

            For Each row As DataRow In dt.Rows
                sHtml += sTrLineBegin
                For i = 0 To dt.Columns.Count - 1
                    sHtml = sHtml & sTdBegin & row(i) & sTdEnd
                Next
                sHtml += sTrLineEnd
            Next
            sHtml += sTableEnd

            Return sHtml
        Catch ex As Exception
            ' Any failure returns Nothing rather than partial HTML, so callers must tell Nothing
            ' apart from a heading-only result.
            Return Nothing
        End Try

    End Function
End Class
