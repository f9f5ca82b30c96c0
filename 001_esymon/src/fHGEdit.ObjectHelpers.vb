Imports MySql.Data.MySqlClient

Partial Public Class fHGEdit

    ''' <summary>
    ''' Naplní dgvBatchBHs daty ze schránky s výběrem významu sloupců.
    ''' </summary>
    Private Sub FillDGVBatchBHs(ByVal dtInput As DataTable)
        ' The list passed on holds one leading entry and then the role names that btAddBHs_Click
        ' compares against row 0. Longitude_X and Latitude_Y are plain literals here, which
        ' matches the literal comparison there.
        FillBatchGrid(dgvBatchBHs, dtInput, {LocRM.GetString("sLbl13_fASCIIDataImportOption"), LocRM.GetString("myName"), "Longitude_X", "Latitude_Y",
                                             LocRM.GetString("sLbl6_fAdd_Object"), LocRM.GetString("myDate"), LocRM.GetString("Depth"), LocRM.GetString("Stationing"),
                                             LocRM.GetString("Description")})
    End Sub

    ''' <summary>
    ''' Načte parametry pro limity v jazyce vybrané oblasti (PID, Ord, jméno, jednotky voda/vzduch/půda)
    ''' do dtParameterLimits a lvParamsLimitType.
    ''' </summary>
    Private Sub ReadParameters()
        If IsNothing(cbArea.SelectedItem) Then Exit Sub
        ' The language suffix comes from the first dtAreaEPSG row for the chosen area. Single
        ' quotes are doubled for the filter expression. If no row matches, the (0) index throws.
        Dim sLang As String = dtAreaEPSG.Select("Area = '" & cbArea.SelectedItem.ToString.Replace("'", "''") & "'")(0)("Lang").ToString
        Dim da As New MySqlDataAdapter("SELECT Parameter_" & sLang & ".PID, Ord, Param_name, Unit_water, Unit_air, Unit_soil FROM Parameter_" & sLang &
                                       " INNER JOIN OrderParam_" & sLang & " ON Parameter_" & sLang & ".PID = OrderParam_" & sLang & ".PID ORDER BY Ord;", conn)
        ' A new table replaces the previous one, so the rows of an earlier area do not stay
        ' behind.
        dtParameterLimits = New DataTable
        da.Fill(dtParameterLimits)
        ' Items and columns are both cleared, so repeated area changes do not stack duplicate
        ' headers.
        lvParamsLimitType.Items.Clear()
        lvParamsLimitType.Columns.Clear()
        lvParamsLimitType.View = View.Details
        For Each sHead As String In {"PID", LocRM.GetString("Order"), LocRM.GetString("Parameter"), LocRM.GetString("Unit") & " " & LocRM.GetString("Water").ToLower,
                                     LocRM.GetString("Unit") & " " & LocRM.GetString("Air").ToLower, LocRM.GetString("Unit") & " " & LocRM.GetString("Soil").ToLower}
            ' A width of -2 sizes each column to its header text.
            lvParamsLimitType.Columns.Add(sHead, -2, HorizontalAlignment.Left)
        Next
        For Each oRow As DataRow In dtParameterLimits.Rows
            ' Each row becomes one item of six texts in the SELECT's field order, which is the
            ' same order as the six headers above.
            lvParamsLimitType.Items.Add(New ListViewItem(oRow.ItemArray.Select(Function(o) o.ToString).ToArray))
        Next
    End Sub

    ''' <summary>
    ''' Smaže vybrané objekty (OID) i s jejich daty a obnoví seznamy objektů.
    ''' </summary>
    Private Sub DeleteObj(ByVal iOIDs As List(Of Integer))
        myStatusLabel.Text = LocRM.GetString("sMsg27_fAdd_Object")
        StatusStrip1.Refresh()
        ' The areas returned by DeleteObjects are appended to sAreasEdited. The object list is
        ' then reloaded for the current area and type.
        sAreasEdited.AddRange(DeleteObjects(iOIDs, LocRM.GetString("sLbl1_fHGEdit")))
        ReadObject(cbArea.SelectedItem, cbMonit.SelectedItem)
        myStatusLabel.Text = LocRM.GetString("sMsg14_fHGEdit")
        StatusStrip1.Refresh()
    End Sub

End Class
