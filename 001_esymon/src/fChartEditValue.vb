Imports MySql.Data.MySqlClient

''' <summary>
''' Changes one measured value (sample SID, parameter) picked in the time series chart. The new
''' value is a number, optionally after "&lt;" or "&gt;"; the old one is kept in ValueTab.Old.
''' </summary>
Public Class fChartEditValue
    Private iSID As Long
    ''' <summary>
    ''' sOldValue is compared with the trimmed new text to detect an unchanged value and is recorded
    ''' in the Old history; sArea only appears in the error report.
    ''' </summary>
    Private sParam, sOldValue, sArea As String

    ''' <summary>
    ''' True once a new value has been written, so the caller reloads its table.
    ''' </summary>
    Public ReadOnly Property ReDraw As Boolean

    Public Sub New(ByVal SID As Long, ByVal Parameter As String, ByVal OldValue As String, ByVal Area As String)
        InitializeComponent()
        iSID = SID
        sParam = Parameter
        sOldValue = OldValue
        sArea = Area
    End Sub

    Private Sub fChartEditValue_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = LocRM.GetString("sLbl1_fChartEditValue")
        Label1.Text = LocRM.GetString("sLbl2_fChartEditValue")
        Label2.Text = LocRM.GetString("sLbl3_fChartEditValue")
        Label3.Text = LocRM.GetString("sLbl4_fChartEditValue")
        btCancel.Text = LocRM.GetString("Cancel")
        lblParam.Text = sParam
        tbOld.Text = sOldValue
        ' The new-value box starts as a copy of the old value, so OK without editing takes the
        ' unchanged path and closes with Cancel.
        tbNew.Text = sOldValue
    End Sub

    Private Sub btOK_Click(sender As Object, e As EventArgs) Handles btOK.Click
        Dim sNew As String = tbNew.Text.Trim
        Dim sOper As String = "="
        ' A leading "<" or ">" becomes the stored Operator and the rest is the number; for example
        ' "< 0.5" gives operator "<" and value 0.5, while "0.5" keeps "=".
        If sNew.StartsWith("<") Or sNew.StartsWith(">") Then
            sOper = sNew.Substring(0, 1)
            sNew = sNew.Substring(1).Trim
        End If
        ' Only the number part after the operator is checked; on failure the dialog stays open for
        ' correction.
        If Not IsNumeric(sNew) Then
            MsgBox(LocRM.GetString("sMsg1_fChartEditValue"), MsgBoxStyle.Exclamation, Me.Text)
            Exit Sub
        End If
        ' The comparison uses the whole trimmed text, operator included, so "<0.5" and "< 0.5"
        ' count as different and both write.
        If tbNew.Text.Trim = sOldValue Then
            Me.DialogResult = DialogResult.Cancel
            Exit Sub
        End If

        ' CONCAT_WS skips a NULL Old, so the first edit stores just the new entry and later ones
        ' are appended after "|".
        Dim sSql As String = "UPDATE ValueTab SET Operator = @Oper, ValPar = @Val, Old = CONCAT_WS('|', Old, @Old), Edited = @User WHERE SID = @SID AND Parameter = @Param;"
        Try
            Dim cmd As New MySqlCommand(sSql, conn)
            cmd.Parameters.AddWithValue("@Oper", sOper)
            cmd.Parameters.AddWithValue("@Val", CDbl(sNew))
            cmd.Parameters.AddWithValue("@Old", sOldValue & " -> " & tbNew.Text.Trim & ", " & Format(Now, "yyyy-MM-dd HH:mm:ss"))
            cmd.Parameters.AddWithValue("@User", UserName)
            cmd.Parameters.AddWithValue("@SID", iSID)
            cmd.Parameters.AddWithValue("@Param", sParam)
            ' The shared connection is open only around this statement; the Catch closes it if the
            ' failure left it open.
            conn.Open()
            cmd.ExecuteNonQuery()
            conn.Close()
            ' ReDraw is set before DialogResult, which closes the modal dialog and lets the caller
            ' read it.
            _ReDraw = True
            Me.DialogResult = DialogResult.OK
        Catch ex As Exception
            If conn.State = ConnectionState.Open Then conn.Close()
            Dim VerHelper As New VersionHelper
            Dim sMsg As String = "Class: fChartEditValue; Sub: btOK_Click, SQL: " & sSql & ", Area: " & sArea & ", User: " & UserName & getMacAddressHostName() & ", Version: " & VerHelper.GetCurrentVersion
            Using fm As New fErrorMessage(ex.Message, ex.ToString, sMsg)
                fm.ShowDialog()
            End Using
        End Try
    End Sub

End Class
