' Supports the tilt editing form with small record structures, a query for one sample's values,
' lenient number parsing and a background job. ReadData2Del reads matching rows from a per-user
' view and hands the table to Pivot for reshaping. The background worker runs an SQL script file
' on the shared connection conn. Its completion handler resets the progress bar and cursor and
' shows any error the script raised.
Imports System.ComponentModel
Imports esymon.PublicSubsFcsVars
Imports MySql.Data.MySqlClient

Partial Public Class fTiltEdit
    Inherits System.Windows.Forms.Form

    Private Structure Zaznam
        Dim iRow As Integer
        Dim sObjekt As String
        Dim dDate As Date
        Dim sParam As String
    End Structure
    Private Structure ParamColumn
        Dim sParamName As String
        Dim sColumnName As String
        Dim iNegative As Byte

        ''' <summary>
        ''' Arguments arrive as Object and are converted implicitly on assignment, so a value that
        ''' cannot become a String or Byte throws here.
        ''' </summary>
        Public Sub New(ByVal sParam As Object, ByVal sColumn As Object, ByVal iNeg As Object)
            sParamName = sParam
            sColumnName = sColumn
            iNegative = iNeg
        End Sub
    End Structure

    Public Structure myObjDateDepth
        Public Sub New(sObjekt As String, datValue As DateTime, dDepth As Double)
            ObjData = sObjekt
            DateData = datValue
            DepthData = dDepth
        End Sub

        Public Property ObjData As String
        Public Property DateData As DateTime
        Public Property DepthData As Double
    End Structure


    Private Function ReadData2Del(ByVal sArea As String, ByVal sTypMon As String, ByVal sObject As String, ByVal dDate As DateTime) As DataTable

        ' The view name is built from UserName, so each user reads a separate view, while the
        ' filter values are passed as parameters.
        Dim sSQL As String = "SELECT * FROM vSampleValue_" & UserName & " WHERE Area = @Area AND myType = @myType AND Object = @Object AND myDate = @myDate;"
        Dim sqlDaSample As New MySqlDataAdapter(sSQL, conn)
        sqlDaSample.SelectCommand.Parameters.AddWithValue("@Area", sArea)
        sqlDaSample.SelectCommand.Parameters.AddWithValue("@myType", sTypMon)
        sqlDaSample.SelectCommand.Parameters.AddWithValue("@Object", sObject)
        ' The date is sent as a fixed-format string, so the match on myDate does not depend on the
        ' current culture.
        sqlDaSample.SelectCommand.Parameters.AddWithValue("@myDate", dDate.ToString("yyyy-MM-dd HH:mm:ss"))
        Dim dtSample As New DataTable
        dtSample.Clear()
        sqlDaSample.Fill(dtSample)

        Dim oPivot As New Pivot(dtSample)

        Return oPivot.PivotData("Depth", "ValPar", AggregateFunction.First, "Parameter")
    End Function

    ''' <summary>
    ''' Returns Nothing instead of throwing when the text cannot be made numeric.
    ''' </summary>
    Private Function GetNumberFromString_NoTry(ByVal sInput As String) As Double?

        If Not IsNumeric(sInput) Then
            ' Swaps the decimal mark to the current culture's and retries. Under a comma culture,
            ' for example, "2.75" becomes "2,75" and converts to 2.75.
            If System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator = "." Then
                sInput = sInput.Replace(Chr(44), Chr(46))
            ElseIf System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator = "," Then
                sInput = sInput.Replace(Chr(46), Chr(44))
            End If
            If Not IsNumeric(sInput) Then
                Return Nothing
            Else
                Return CDbl(sInput)
            End If
        Else
            Return CDbl(sInput)
        End If
    End Function

    Private Sub bWorker_DoWork(sender As Object, e As DoWorkEventArgs) Handles bWorker.DoWork
        ' Runs on the worker thread. An exception here reaches RunWorkerCompleted as e.Error
        ' instead of ending the form.
        Dim sQuery As String = System.IO.File.ReadAllText(sAppLocalTemp & "\SampleValueTab.sql")

        Dim sqlCmd As New MySqlScript(conn)
        sqlCmd.Query = sQuery.TrimEnd()
        ' Statements in the script file are split on $$ rather than on semicolons.
        sqlCmd.Delimiter = "$$"
        sqlCmd.Execute()
    End Sub

    Private Sub bWorker_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs) Handles bWorker.RunWorkerCompleted
        ProgressBar1.Value = 0
        StatusStrip1.Refresh()
        Cursor.Current = Cursors.Default
        If e.Error IsNot Nothing Then
            MessageBox.Show(e.Error.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub
End Class
