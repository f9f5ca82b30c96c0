Imports MySql.Data.MySqlClient

Partial Public Class fSurveyEdit

    Private Sub ReadArea()
        ' ReadAreas receives cbArea, and the table it returns is kept in dtAreaEPSG for the rest
        ' of the form.
        dtAreaEPSG = ReadAreas(cbArea)
    End Sub

    Private Sub ReadTypMonit(ByVal sArea As String)
        ' A zero return from ReadTypMonits shows sMsg5 in red. Any other return only turns the
        ' label black again and leaves its text as it was.
        If ReadTypMonits(cbMonit, sArea, "fSurveyEdit") = 0 Then
            myStatusLabel.Text = LocRM.GetString("sMsg5_fAdd_Object")
            myStatusLabel.ForeColor = Color.Red
        Else
            myStatusLabel.ForeColor = Color.Black
        End If
    End Sub

    Private Sub ReadAuthor()
        ReadAuthors(cbAuthor, cbArea.SelectedItem)
    End Sub

    ''' <summary>
    ''' Načte geodetické parametry (souřadnice, jejich přesnosti a nulovací příznak) jazyka programu do dtParameters.
    ''' </summary>
    Private Sub ReadParameters()
        ' LangName picks the language's parameter table. The last column is aliased with a
        ' localized label and reads "name (unit)", so a NULL unit gives "name ()".
        ' HeuristikaObjects later reads the X, Y, Z and Zero_flag rows from dtParameters, so this
        ' must have run first.
        Dim da As New MySqlDataAdapter("SELECT PID, Param_orig, Param_name, Uni_name, Unit_soil, Negative, CONCAT(Param_name, ' (', IFNULL(Unit_soil, ''), ')') AS `" &
                                       LocRM.GetString("sLbl4_fSurveyEdit") & "` FROM Parameter_" & LangName &
                                       " WHERE Uni_name In ('X_survey', 'Y_survey', 'Z_survey', 'mx_survey', 'my_survey', 'mz_survey', 'Zero_flag');", conn)
        dtParameters = New DataTable
        da.Fill(dtParameters)
    End Sub

    ''' <summary>
    ''' Načte objekty dané oblasti a typu monitoringu (v pořadí Ord) do cbObject a cbObj2Del.
    ''' </summary>
    Private Sub ReadObject(ByVal sArea As String, ByVal sType As String)
        Dim da As New MySqlDataAdapter("SELECT Objects_pnts.Short_name FROM Objects_pnts INNER JOIN OrderObjects ON Objects_pnts.OID = OrderObjects.OID " &
                                       "WHERE Objects_pnts.Area = @Area AND Objects_pnts.Type = @Type ORDER BY Ord;", conn)
        da.SelectCommand.Parameters.AddWithValue("@Area", sArea)
        da.SelectCommand.Parameters.AddWithValue("@Type", sType)
        Dim dt As New DataTable
        da.Fill(dt)
        ' Both combos get the same ordered list. The selection is cleared before the items so no
        ' stale item stays selected.
        For Each cb As ComboBox In {cbObject, cbObj2Del}
            cb.SelectedItem = Nothing
            cb.Items.Clear()
            For Each oRow As DataRow In dt.Rows
                cb.Items.Add(oRow("Short_name").ToString)
            Next
        Next
        ' The dates list and both grids belonged to the previous object list, so they are emptied
        ' here.
        cbDate2Del.Items.Clear()
        dgvObject.DataSource = Nothing
        dgvData2Del.DataSource = Nothing
    End Sub

End Class
