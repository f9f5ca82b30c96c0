Imports MySql.Data.MySqlClient

''' <summary>
''' Second step of the text import (and the clipboard import): each column of the table is
''' assigned to the object name, the date or a parameter, and every row becomes a sample in
''' SampleTab with its values in ValueTab. Rows that fail the checks are skipped and reported.
''' </summary>
Public Class fASCIIDataImportFin
    Private dtIn As DataTable
    ''' <summary>
    ''' Localized labels of the three fixed choices of colParam; btImport_Click tells a column's
    ''' role by comparing its chosen text with them, so they must be set in Load first.
    ''' </summary>
    Private sIgnore, sName, sDate As String

    ''' <summary>
    ''' dtData is the table read by fASCIIDataImportOption; Nothing reads the clipboard text
    ''' (tab separated, first line holds the column names).
    ''' </summary>
    Public Sub New(ByVal dtData As DataTable)
        InitializeComponent()
        dtIn = dtData
    End Sub

    Private Sub fASCIIDataImportFin_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = LocRM.GetString("sLbl1_fASCIIDataImportOption")
        Label1.Text = LocRM.GetString("Area") & ":"
        Label2.Text = LocRM.GetString("TypMon") & ":"
        Label3.Text = LocRM.GetString("Staff") & ":"
        colParam.HeaderText = LocRM.GetString("Parameter")
        btImport.Text = LocRM.GetString("myOK")
        btCancel.Text = LocRM.GetString("Cancel")
        myStatusLabel.Text = LocRM.GetString("Ready")
        sIgnore = LocRM.GetString("sLbl13_fASCIIDataImportOption")
        sName = LocRM.GetString("myName")
        sDate = LocRM.GetString("myDateTime")

        ' Without a table from the first step, the clipboard text is split at tabs with its first
        ' line as header.
        If IsNothing(dtIn) Then dtIn = fASCIIDataImportOption.TextToTable(Clipboard.GetText(), ControlChars.Tab, True)
        dgvData.DataSource = dtIn

        Try
            Dim dtPar As New DataTable
            Dim da As New MySqlDataAdapter("SELECT Param_name FROM Parameter_" & LangName & " ORDER BY Param_name;", conn)
            da.Fill(dtPar)
            ' The three fixed choices come before the parameters, so a header matching both is
            ' matched to the fixed choice first.
            colParam.Items.AddRange(sIgnore, sName, sDate)
            For Each r As DataRow In dtPar.Rows
                colParam.Items.Add(r("Param_name").ToString)
            Next
            ' A column whose header equals an item (any letter case) is assigned to it at once.
            For Each c As DataColumn In dtIn.Columns
                Dim oMatch = colParam.Items.Cast(Of String).FirstOrDefault(Function(s) String.Equals(s, c.ColumnName, StringComparison.OrdinalIgnoreCase))
                ' dgvMap gets one row per column of dtIn in the same order, so a dgvMap row index
                ' is the dtIn column index the import reads; columns with no match start as
                ' ignored.
                dgvMap.Rows.Add(c.ColumnName, If(oMatch, sIgnore))
            Next

            Dim dtArea As New DataTable
            da = New MySqlDataAdapter("SELECT Area FROM `vUser_areas_" & UserName & "` GROUP BY Area;", conn)
            da.Fill(dtArea)
            For Each r As DataRow In dtArea.Rows
                cbArea.Items.Add(r("Area").ToString)
            Next
            ' Selecting the area raises cbArea_SelectedIndexChanged, which fills the types and
            ' authors.
            If cbArea.Items.Contains(AreaName) Then cbArea.SelectedItem = AreaName
        Catch ex As Exception
            ShowError(ex, "fASCIIDataImportFin_Load")
        End Try
    End Sub

    Private Sub cbArea_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbArea.SelectedIndexChanged
        If IsNothing(cbArea.SelectedItem) Then Exit Sub
        cbMonit.Items.Clear()
        cbAuthor.Items.Clear()
        Dim dt As New DataTable
        ' Only types whose FormWrite names this form are offered; a single one is selected at
        ' once.
        Dim da As New MySqlDataAdapter("SELECT myType FROM `vTypMon_" & UserName & "` WHERE Area = @Area AND FormWrite = 'fASCIIDataImportFin';", conn)
        da.SelectCommand.Parameters.AddWithValue("@Area", cbArea.SelectedItem.ToString)
        da.Fill(dt)
        For Each r As DataRow In dt.Rows
            cbMonit.Items.Add(r("myType").ToString)
        Next
        If cbMonit.Items.Count = 1 Then cbMonit.SelectedIndex = 0
        dt = New DataTable
        da = New MySqlDataAdapter("SELECT Author FROM Authors WHERE Area = @Area;", conn)
        da.SelectCommand.Parameters.AddWithValue("@Area", cbArea.SelectedItem.ToString)
        da.Fill(dt)
        For Each r As DataRow In dt.Rows
            cbAuthor.Items.Add(r("Author").ToString)
        Next
    End Sub

    Private Sub btImport_Click(sender As Object, e As EventArgs) Handles btImport.Click
        If IsNothing(cbArea.SelectedItem) Then MsgBox(LocRM.GetString("sLbl2_fAdd_TypMon") & ".", MsgBoxStyle.Exclamation, Me.Text) : Exit Sub
        If IsNothing(cbMonit.SelectedItem) Then MsgBox(LocRM.GetString("sMsg1_fASCIIDataImportOption"), MsgBoxStyle.Exclamation, Me.Text) : Exit Sub
        ' Commits a combo edit still open, so the last change counts.
        dgvMap.EndEdit()
        Dim iName As Integer = -1, iDate As Integer = -1
        Dim lPar As New List(Of KeyValuePair(Of Integer, String))
        For Each r As DataGridViewRow In dgvMap.Rows
            ' An empty cell counts as ignored. When several columns pick the name or the date, the
            ' last one wins; a parameter picked twice is written from both columns, the later one
            ' updating the first in SaveValue.
            Dim sVal As String = If(r.Cells(1).Value, sIgnore).ToString
            If sVal = sName Then
                iName = r.Index
            ElseIf sVal = sDate Then
                iDate = r.Index
            ElseIf sVal <> sIgnore Then
                lPar.Add(New KeyValuePair(Of Integer, String)(r.Index, sVal))
            End If
        Next
        If iName < 0 OrElse iDate < 0 OrElse lPar.Count = 0 Then MsgBox(LocRM.GetString("sMsg2_fASCIIDataImportOption"), MsgBoxStyle.Exclamation, Me.Text) : Exit Sub

        Dim sArea As String = cbArea.SelectedItem.ToString
        Dim sType As String = cbMonit.SelectedItem.ToString
        ' One edit stamp for every value of this import.
        Dim sEdited As String = UserName & ", " & Now.ToString
        Dim lBad As New List(Of String)
        Dim iDone As Integer = 0
        Dim tr As MySqlTransaction = Nothing
        Cursor.Current = Cursors.WaitCursor
        Try
            Dim dtObj As New DataTable
            ' The objects of the area and type are read once; each row's name is then matched
            ' against them in memory.
            Dim da As New MySqlDataAdapter("SELECT OID, Short_name FROM Objects_pnts WHERE Area = @Area AND Type = @Type;", conn)
            da.SelectCommand.Parameters.AddWithValue("@Area", sArea)
            da.SelectCommand.Parameters.AddWithValue("@Type", sType)
            da.Fill(dtObj)

            ' Fill above opened and closed the connection itself; the transaction needs it held
            ' open until the Finally block.
            conn.Open()
            ' One transaction covers the whole table: a row with bad data is only skipped and
            ' reported, but any database error undoes every row.
            tr = conn.BeginTransaction()
            For i As Integer = 0 To dtIn.Rows.Count - 1
                Dim dr As DataRow = dtIn.Rows(i)
                Dim sObj As String = dr(iName).ToString.Trim
                ' Quotes are doubled for the DataTable filter syntax; if several objects share a
                ' short name, the first is used.
                Dim rObj() As DataRow = dtObj.Select("Short_name = '" & sObj.Replace("'", "''") & "'")
                Dim dDate As DateTime
                Dim sErr As String = ""
                Dim lVal As New List(Of Object())
                If rObj.Length = 0 Then
                    sErr = LocRM.GetString("myObject") & " " & sObj & ": " & LocRM.GetString("sMsg6_fASCIIDataImportOption")
                ElseIf Not DateTime.TryParse(dr(iDate).ToString, dDate) Then
                    sErr = dr(iDate).ToString & ": " & LocRM.GetString("sMsg8_fASCIIDataImportOption")
                Else
                    For Each kv In lPar
                        Dim sVal As String = dr(kv.Key).ToString.Trim
                        ' An empty cell writes no value and is no error.
                        If sVal = "" Then Continue For
                        Dim sOp As String = "="
                        ' A leading < or > becomes the operator: "<0.5" gives operator "<" and
                        ' value 0.5.
                        If sVal.StartsWith("<") OrElse sVal.StartsWith(">") Then sOp = sVal.Substring(0, 1) : sVal = sVal.Substring(1).Trim
                        Dim dVal As Double
                        ' Commas become dots and the text is read with the invariant culture, so
                        ' "1,5" and "1.5" both give 1.5; "1,234.5" becomes "1.234.5" and is
                        ' rejected.
                        If Not Double.TryParse(sVal.Replace(",", "."), Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, dVal) Then
                            sErr = kv.Value & " = " & dr(kv.Key).ToString & ": " & LocRM.GetString("sMsg9_fASCIIDataImportOption")
                            ' One bad value rejects the whole row, values already collected for it
                            ' included.
                            Exit For
                        End If
                        lVal.Add(New Object() {kv.Value, sOp, dVal})
                    Next
                End If
                ' i + 1 numbers the data rows from 1, header not counted.
                If sErr <> "" Then lBad.Add((i + 1) & ": " & sErr) : Continue For

                ' An existing sample with the same object, date and type is reused, so importing a
                ' row again updates its values instead of adding a sample.
                Dim cmd As MySqlCommand = NewCmd("SELECT SID FROM SampleTab WHERE OID = @OID AND myDate = @myDate AND myType = @myType;", tr,
                                                 "@OID", rObj(0)("OID"), "@myDate", dDate, "@myType", sType)
                Dim oSID As Object = cmd.ExecuteScalar()
                If IsNothing(oSID) OrElse IsDBNull(oSID) Then
                    cmd = NewCmd("INSERT INTO SampleTab (Short_name, myDate, myType, Area, Staff, Edited, OID, EditedDate) VALUES (@Short_name, @myDate, @myType, @Area, @Staff, @Edited, @OID, @EditedDate);", tr,
                                 "@Short_name", rObj(0)("Short_name"), "@myDate", dDate, "@myType", sType, "@Area", sArea, "@Staff", If(cbAuthor.SelectedItem, "").ToString,
                                 "@Edited", sEdited, "@OID", rObj(0)("OID"), "@EditedDate", Now)
                    cmd.ExecuteNonQuery()
                    ' The new sample's auto-increment key.
                    oSID = cmd.LastInsertedId
                End If
                For Each v In lVal
                    SaveValue(tr, oSID, v(0), v(1), v(2), sEdited)
                Next
                iDone += 1
            Next
            tr.Commit()
        Catch ex As Exception
            If Not IsNothing(tr) Then tr.Rollback()
            ' After a rollback nothing is stored, so the count is reset and the dialog does not
            ' return OK.
            iDone = 0
            ShowError(ex, "btImport_Click")
        Finally
            conn.Close()
            Cursor.Current = Cursors.Default
        End Try

        ' For example "8 / 10" when two rows were skipped.
        myStatusLabel.Text = iDone & " / " & dtIn.Rows.Count
        If lBad.Count > 0 Then MsgBox(LocRM.GetString("sMsg7_fASCIIDataImportOption") & vbCrLf & String.Join(vbCrLf, lBad), MsgBoxStyle.Exclamation, Me.Text)
        If iDone > 0 Then Me.DialogResult = DialogResult.OK
    End Sub

    ''' <summary>
    ''' Creates a command in the transaction with the given pairs of parameter name and value.
    ''' </summary>
    Friend Shared Function NewCmd(ByVal sSql As String, ByVal tr As MySqlTransaction, ByVal ParamArray nv() As Object) As MySqlCommand
        ' The command runs on the transaction's own connection.
        Dim cmd As New MySqlCommand(sSql, tr.Connection, tr)
        ' Reads nv as name, value pairs: six items give k = 0, 2, 4; a trailing name without a
        ' value is ignored.
        For k As Integer = 0 To nv.Length - 2 Step 2
            cmd.Parameters.AddWithValue(nv(k), nv(k + 1))
        Next
        Return cmd
    End Function

    ''' <summary>
    ''' Writes one value of a sample: the existing row of the parameter is updated, a missing one
    ''' inserted.
    ''' </summary>
    Friend Shared Sub SaveValue(ByVal tr As MySqlTransaction, ByVal oSID As Object, ByVal sParam As String, ByVal sOp As String, ByVal dVal As Double, ByVal sEdited As String)
        Dim nv() As Object = {"@SID", oSID, "@Parameter", sParam, "@Operator", sOp, "@ValPar", dVal, "@Edited", sEdited}
        ' The UPDATE runs first and the INSERT only when it reports 0 rows, so writing a parameter
        ' again replaces its operator and value; fAbsGWL also writes through this.
        If NewCmd("UPDATE ValueTab SET Operator = @Operator, ValPar = @ValPar, Edited = @Edited WHERE SID = @SID AND Parameter = @Parameter;", tr, nv).ExecuteNonQuery() = 0 Then
            NewCmd("INSERT INTO ValueTab (SID, Parameter, Operator, ValPar, Edited) VALUES (@SID, @Parameter, @Operator, @ValPar, @Edited);", tr, nv).ExecuteNonQuery()
        End If
    End Sub

    Private Sub ShowError(ex As Exception, sSub As String)
        Dim VersionHelper As New VersionHelper
        Using fChyba As New fErrorMessage(ex.Message, ex.ToString, "Class: fASCIIDataImportFin; Sub: " & sSub & ", Area: " & AreaName & ", User: " & UserName & getMacAddressHostName() & ", Version: " & VersionHelper.GetCurrentVersion())
            fChyba.ShowDialog()
        End Using
    End Sub
End Class
