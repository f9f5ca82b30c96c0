' Helper routines for the fBHinfo form that assign checked parameters to chart axes, reorder data
' columns by axis, build date filters and fit the chart to the window. CreateAxesNumTab gives the
' first checked parameter axis 1, the second axis 2 and all later ones axis 3. It keeps that
' choice in the shared dtSlucOs table and rewrites the per-user AxesNum table. SeradSloupce reads
' the rows CreateAxesNumTab last stored and rebuilds a data table with one value column per
' parameter in axis order. CheckDate and CheckDateII return an inclusive myDate range as SQL text.
Imports esymon
Partial Public Class fBHinfo
    Inherits System.Windows.Forms.Form

    Private Sub CreateAxesNumTab(lCheckedParams As List(Of PIDParamName))
        Dim myrow As DataRow
        Dim i As Integer = 0
        Dim j As Integer
        Dim dtAxesNum As DataTable
        Dim myCmd As MySql.Data.MySqlClient.MySqlCommand
        ' dtSlucOs is replaced by a fresh table with PID, Param_name and at most three Boolean
        ' columns named "1" to "3", one per axis, so it has 3, 4 or 5 columns, or only 2 when the
        ' list is empty.
        PublicSubsFcsVars.dtSlucOs = New DataTable
        PublicSubsFcsVars.dtSlucOs.Clear()
        PublicSubsFcsVars.dtSlucOs.Columns.Add("PID", Type.GetType("System.Double"))
        PublicSubsFcsVars.dtSlucOs.Columns.Add("Param_name", Type.GetType("System.String"))
        Dim iNumOfParams As Integer = lCheckedParams.Count
        For i = 1 To iNumOfParams
            If i <= 3 Then
                PublicSubsFcsVars.dtSlucOs.Columns.Add(i.ToString, Type.GetType("System.Boolean"))
            Else
                Exit For
            End If
        Next
        ' i starts at 1 and is incremented before use, so the first row sees i = 2, which matches
        ' the index of the first Boolean column.
        i = 1
        For Each row As PIDParamName In lCheckedParams
            myrow = PublicSubsFcsVars.dtSlucOs.NewRow
            i += 1
            myrow("PID") = row.iPID
            myrow("Param_name") = row.sParamName
            ' With one axis column every row goes to axis 1; with two, the first row goes to axis
            ' 1 and every later row to axis 2.
            If PublicSubsFcsVars.dtSlucOs.Columns.Count = 3 Then
                myrow("1") = True
            ElseIf PublicSubsFcsVars.dtSlucOs.Columns.Count = 4 Then
                If i = 2 Then
                    myrow("1") = True
                    myrow("2") = False
                Else
                    myrow("1") = False
                    myrow("2") = True
                End If
            Else
                ' With three or more parameters, j walks Boolean column indexes 2 to 4; while i is
                ' below 4, column j-1 is True only where i equals j, so the first row gets axis 1
                ' and the second axis 2, and from the third row on the else branch puts the row on
                ' axis 3. Example with four parameters: axes 1, 2, 3, 3.
                For j = 2 To PublicSubsFcsVars.dtSlucOs.Columns.Count - 1
                    If i = j And i < PublicSubsFcsVars.dtSlucOs.Columns.Count - 1 Then
                        myrow(CStr(j - 1)) = True
                    ElseIf i <> j And i < PublicSubsFcsVars.dtSlucOs.Columns.Count - 1 Then
                        myrow(CStr(j - 1)) = False
                    Else
                        myrow("1") = False
                        myrow("2") = False
                        myrow("3") = True
                    End If
                Next
            End If
            PublicSubsFcsVars.dtSlucOs.Rows.Add(myrow)
        Next
        PublicSubsFcsVars.dtSlucOs.AcceptChanges()
        dtAxesNum = New DataTable
        dtAxesNum.Clear()
        dtAxesNum.TableName = "AxesNum"
        dtAxesNum.Columns.Add("PID", Type.GetType("System.Double"))
        dtAxesNum.Columns.Add("Param_name", Type.GetType("System.String"))
        dtAxesNum.Columns.Add("Axis", Type.GetType("System.Double"))
        For i = 0 To PublicSubsFcsVars.dtSlucOs.Rows.Count - 1
            myrow = dtAxesNum.NewRow
            myrow("PID") = PublicSubsFcsVars.dtSlucOs.Rows(i)("PID")
            myrow("Param_name") = PublicSubsFcsVars.dtSlucOs.Rows(i)("Param_name")
            ' Axis becomes the name of the first True Boolean column, converted to a number; each
            ' row was given exactly one True, so every row gets an axis.
            For j = 2 To PublicSubsFcsVars.dtSlucOs.Columns.Count - 1
                If PublicSubsFcsVars.dtSlucOs.Rows(i)(j) = True Then
                    myrow("Axis") = CDbl(PublicSubsFcsVars.dtSlucOs.Columns(j).ColumnName)
                    Exit For
                End If
            Next
            dtAxesNum.Rows.Add(myrow)
        Next
        dtAxesNum.AcceptChanges()
        ' The user's AxesNum table is emptied and refilled in one transaction on the shared
        ' connection cous, which is closed in Finally even when a statement throws; Commit is
        ' reached only if the delete and every insert succeed.
        myCmd = New MySql.Data.MySqlClient.MySqlCommand("DELETE FROM `AxesNum_" & PublicSubsFcsVars.UserName & "`;", PublicSubsFcsVars.cous)
        PublicSubsFcsVars.cous.Open()
        Try
            Dim myTrans As MySql.Data.MySqlClient.MySqlTransaction = PublicSubsFcsVars.cous.BeginTransaction()
            myCmd.Transaction = myTrans
            myCmd.ExecuteNonQuery()
            For i = 0 To dtAxesNum.Rows.Count - 1
                ' A new command is built for each row, so each insert carries only its own three
                ' parameters.
                myCmd = New MySql.Data.MySqlClient.MySqlCommand("INSERT INTO `AxesNum_" & PublicSubsFcsVars.UserName & "` (PID, Param_name, Axis) VALUES (@PID, @Param_name, @Axis);", PublicSubsFcsVars.cous)
                myCmd.Transaction = myTrans
                myCmd.Parameters.AddWithValue("@PID", dtAxesNum.Rows(i)("PID"))
                myCmd.Parameters.AddWithValue("@Param_name", dtAxesNum.Rows(i)("Param_name"))
                myCmd.Parameters.AddWithValue("@Axis", dtAxesNum.Rows(i)("Axis"))
                myCmd.ExecuteNonQuery()
            Next
            myTrans.Commit()
        Finally
            PublicSubsFcsVars.cous.Close()
        End Try
    End Sub

    '---kontrola - je rozsah datumu korektní?
    '--- dla výběru v praxi očekáváme: dtpFrom.Value<dtpTo.Value
    Private Function CheckDate(sTable As String) As String

        ' An empty or reversed range adds no date condition, so the query is not limited by date;
        ' otherwise the text starts with AND so it can be appended to an existing WHERE clause,
        ' and both ends are inclusive.
        If dtpFrom.Value >= dtpTo.Value Then Return ""

        Return " AND ((" & sTable & ".myDate)>='" & Format(dtpFrom.Value, "yyyy-MM-dd HH:mm:ss") _
            & "') AND ((" & sTable & ".myDate)<='" & Format(dtpTo.Value, "yyyy-MM-dd HH:mm:ss") & "')"

    End Function

    '---kontrola - je rozsah datumu II korektní?
    '--- dla výběru v praxi očekáváme: dtpFromII.Value<dtpToII.Value
    Private Function CheckDateII(sTable As String) As String

        ' Same as CheckDate, but it reads the second pair of pickers.
        If dtpFromII.Value >= dtpToII.Value Then Return ""

        Return " AND ((" & sTable & ".myDate)>='" & Format(dtpFromII.Value, "yyyy-MM-dd HH:mm:ss") _
            & "') AND ((" & sTable & ".myDate)<='" & Format(dtpToII.Value, "yyyy-MM-dd HH:mm:ss") & "')"

    End Function


    Private Function SeradSloupce(dtVst As DataTable, Optional bDescript As Boolean = False) As DataTable
        Dim dtVyst As New DataTable
        Dim dtTabs = New DataTable
        Dim da As MySql.Data.MySqlClient.MySqlDataAdapter
        Dim newrow As DataRow
        Dim i As Integer
        Dim j As Integer

        dtTabs.Clear()

        ' The Axis order of these rows sets the order of the parameter columns; parameters sharing
        ' an axis have no guaranteed order among themselves.
        da = New MySql.Data.MySqlClient.MySqlDataAdapter("SELECT PID, Param_name, Axis FROM `AxesNum_" & PublicSubsFcsVars.UserName & "` ORDER BY Axis;", PublicSubsFcsVars.cous)
        da.Fill(dtTabs)

        ' Edit mode adds a leading SID column and makes the parameter columns String instead of
        ' Double, so the fixed columns take three positions instead of two.
        If bEditMode Then
            dtVyst.Columns.Add("SID", Type.GetType("System.Double"))
        End If
        dtVyst.Columns.Add("Object", Type.GetType("System.String"))
        dtVyst.Columns.Add("myDate", Type.GetType("System.DateTime"))
        For i = 0 To dtTabs.Rows.Count - 1
            If bEditMode Then
                dtVyst.Columns.Add(CStr(dtTabs.Rows(i)("Param_name")), Type.GetType("System.String"))
            Else
                dtVyst.Columns.Add(CStr(dtTabs.Rows(i)("Param_name")), Type.GetType("System.Double"))
            End If
        Next
        If bDescript Then
            dtVyst.Columns.Add("myComment", Type.GetType("System.String"))
        End If

        For i = 0 To dtVst.Rows.Count - 1
            newrow = dtVyst.NewRow
            If bEditMode Then
                newrow("SID") = dtVst.Rows(i)("SID")
            End If
            newrow("Object") = dtVst.Rows(i)("Object")
            newrow("myDate") = dtVst.Rows(i)("myDate")
            If bEditMode Then
                ' Values are copied by name: for each output position j, the output column's name
                ' is looked up in the input row, which puts the input's parameter columns into
                ' axis order. The loop bound comes from the input's column count, so the input
                ' must have as many columns as the output and contain every output column name,
                ' myComment included when bDescript is set.
                For j = 3 To dtVst.Columns.Count - 1
                    newrow(j) = dtVst.Rows(i)(dtVyst.Columns(j).ColumnName)
                Next
            Else
                For j = 2 To dtVst.Columns.Count - 1
                    newrow(j) = dtVst.Rows(i)(dtVyst.Columns(j).ColumnName)
                Next
            End If
            dtVyst.Rows.Add(newrow)
        Next
        dtVyst.TableName = dtVst.TableName
        dtVyst.AcceptChanges()

        SeradSloupce = dtVyst
    End Function

    '----------------specialni fce pro formulář fBHinfo
    '--- funkce nastaví velikost zg na velikost okna
    Private Sub SetSize(ByVal zgc As ZedGraph.ZedGraphControl)
        ' The chart fills the client area, leaving a 10-pixel margin on every side.
        zgc.Location = New Point(10, 10)
        zgc.Size = New Size(Me.ClientRectangle.Width - 20, Me.ClientRectangle.Height - 20)
        'kontrola velikosti
        If zgc.GraphPane.Chart.Rect.Width < 0F Then
            ' A negative chart rectangle width means the resized control leaves no room for the
            ' plot. A localized gray message is then placed 5% from the left and halfway down the
            ' master pane, and each such call adds another text object to GraphObjList.
            With zgc.MasterPane
                Dim text As New ZedGraph.TextObj(PublicSubsFcsVars.LocRM.GetString("sMsg38_fBHinfo"), 0.05F, 0.5F)
                text.Location.CoordinateFrame = ZedGraph.CoordType.PaneFraction
                text.FontSpec.Angle = 0.0F
                text.FontSpec.FontColor = Drawing.Color.Gray
                text.FontSpec.IsBold = True
                text.FontSpec.Size = 16.0F
                text.FontSpec.Border.IsVisible = False
                text.FontSpec.Border.Color = Drawing.Color.Red
                text.FontSpec.Fill.IsVisible = False
                text.Location.AlignH = ZedGraph.AlignH.Left
                text.Location.AlignV = ZedGraph.AlignV.Bottom
                .GraphObjList.Add(text)
            End With
        End If

    End Sub

End Class
