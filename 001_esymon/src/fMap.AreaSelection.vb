Imports System.IO
Imports MapWinGIS
Imports MySql.Data.MySqlClient

Partial Public Class fMap
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' A newly chosen area sets AreaName and, from the user's area view, the language and the
    ''' projection of its coordinates (iProj, or the Proj4 text sOptional converted to iProj2Conv).
    ''' Its monitoring types fill dtTypMon, the monitoring combo (types with objects) and the
    ''' monitoring menus; choosing a type then loads its layer. No selection, or the area loaded
    ''' last, changes nothing; callers clear sLastArea to force a reload.
    ''' </summary>
    Private Sub tsComboArea_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tsComboArea.SelectedIndexChanged
        If IsNothing(tsComboArea.SelectedItem) Then Exit Sub
        Dim sArea As String = CStr(tsComboArea.SelectedItem)
        If sArea = sLastArea Then Exit Sub
        If Not CheckAndUpdateMySQLConnection(conn) Then Exit Sub

        Cursor.Current = Cursors.WaitCursor
        Try
            Dim sUser As String = UserName.Replace("`", "``")
            Dim da As New MySqlDataAdapter("SELECT Lang, Proj, OptionalSTR, Proj2Conv FROM `vUser_areas_" & sUser & "` WHERE Area = @Area;", conn)
            da.SelectCommand.Parameters.AddWithValue("@Area", sArea)
            Dim dt As New DataTable
            da.Fill(dt)
            AreaName = sArea
            If dt.Rows.Count > 0 Then
                Dim dr As DataRow = dt.Rows(0)
                If Not IsDBNull(dr("Lang")) Then LangName = CStr(dr("Lang"))
                iProj = If(IsDBNull(dr("Proj")), 4326, CInt(dr("Proj")))
                sOptional = dr("OptionalSTR").ToString
                iProj2Conv = If(IsDBNull(dr("Proj2Conv")), 4326, CInt(dr("Proj2Conv")))
            End If

            ' dtTypMon is filled before the monitoring combo is cleared, because clearing it runs
            ' tsComboMonitor_SelectedIndexChanged, which reads dtTypMon.
            Dim sView As String = "`vTypMon_" & sUser & "`"
            da = New MySqlDataAdapter("SELECT DISTINCT TID, myType, " & sView & ".Area, FormWrite, FormRead, COUNT(OID) AS NumObjs, ShapeType FROM " & sView &
                " LEFT JOIN Objects_pnts ON " & sView & ".myType = Objects_pnts.Type AND " & sView & ".Area = Objects_pnts.Area WHERE " & sView &
                ".Area = @Area GROUP BY TID, myType, " & sView & ".Area, FormWrite, FormRead, ShapeType ORDER BY TID;", conn)
            da.SelectCommand.Parameters.AddWithValue("@Area", sArea)
            Dim dtNew As New DataTable
            da.Fill(dtNew)
            dtTypMon = dtNew

            tsComboMonitor.SelectedItem = Nothing
            tsComboMonitor.Items.Clear()
            For Each dr As DataRow In dtTypMon.Select("NumObjs > 0")
                tsComboMonitor.Items.Add(dr("myType"))
            Next

            ' A monitoring menu is shown when a type of the area is written by its form and the role
            ' may use that form, with the same roles as in tsmiEditTyOfMon_Click.
            Dim sRole As String = UserRole.ToLower
            Dim bAdmin As Boolean = sRole = "master" Or sRole = "supervizor" Or sRole = "localadmin"
            Dim bGeo As Boolean = bAdmin Or sRole = "geologist" Or sRole = "geophysicist"
            Dim dMenus As New Dictionary(Of String, ToolStripMenuItem) From {
                {"fGTMGeolDok", tsmiGeolDok}, {"fConvergence", tsmiKonvergence}, {"fMeteo", tsmiWeather}, {"fInklinoEdit", tsmiInclinometry},
                {"fHGEdit", tsmiHGmonit}, {"fSeismicEdit", tsmiSeismicMonitor}, {"fDilatoEdit", tsmiDilatometry}, {"fDeformoEdit", tsmiDeformometry},
                {"fDocuLorralinEdit", tsmiDocuPnts}, {"fTiltEdit", tsmiTiltMeas}, {"fDynamoEdit", tsmiDynaMeas}, {"fSurveyEdit", tsmiGeodezie},
                {"fExtenzoEdit", tsmiExtenzometrie}}
            ToolStripSeparator6.Visible = False
            For Each kv As KeyValuePair(Of String, ToolStripMenuItem) In dMenus
                Dim bOn As Boolean = dtTypMon.Select("FormWrite = '" & kv.Key & "'").Length > 0
                Select Case kv.Key
                    Case "fGTMGeolDok", "fConvergence"
                    Case "fMeteo" : bOn = bOn And bAdmin
                    Case "fDocuLorralinEdit" : bOn = bOn And (bGeo Or sRole = "surveyor")
                    Case "fSurveyEdit" : bOn = bOn And (bAdmin Or sRole = "surveyor")
                    Case Else : bOn = bOn And bGeo
                End Select
                kv.Value.Visible = bOn
                kv.Value.Enabled = bOn
                If bOn Then ToolStripSeparator6.Visible = True
            Next

            ' The area's map services, one row per service and parameter, become dtWMS and their names
            ' the WMS combo. Rows of services already on the map stay, since a map move rebuilds them.
            da = New MySqlDataAdapter("SELECT WMS_services.WID, WMS_name, WMS_address, Param_name, Param_value FROM WMS_services LEFT JOIN WMS_params ON " &
                "WMS_services.WID = WMS_params.WID WHERE Area = @Area ORDER BY WMS_services.WID, WPID;", conn)
            da.SelectCommand.Parameters.AddWithValue("@Area", sArea)
            Dim dtAreaWMS As New DataTable
            da.Fill(dtAreaWMS)
            cbWMS.Items.Clear()
            For Each dr As DataRow In dtAreaWMS.Rows
                If Not cbWMS.Items.Contains(dr("WMS_name")) Then cbWMS.Items.Add(dr("WMS_name"))
            Next
            If Not IsNothing(lWMS_used) Then
                For Each wmsRes As WMS_used In lWMS_used
                    For Each dr As DataRow In dtWMS.Select("WID = " & wmsRes.iWID)
                        dtAreaWMS.ImportRow(dr)
                    Next
                Next
            End If
            dtWMS = dtAreaWMS
            sLastArea = sArea
        Catch ex As Exception
            Dim vh As New VersionHelper()
            Using ferr As New fErrorMessage(ex.Message, ex.ToString, "Class: fMap; Sub: tsComboArea_SelectedIndexChanged, Area: " & sArea & ", User: " & UserName & getMacAddressHostName() & ", Version: " & vh.GetCurrentVersion())
                ferr.ShowDialog()
            End Using
        End Try
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' True when the object has readings in the user's sample view, which fInklino shows.
    ''' </summary>
    Private Function IsInclinoData(ByVal iOID As Integer) As Boolean
        Return HasSamples(iOID)
    End Function

    ''' <summary>
    ''' True when the object has readings in the user's sample view, which fDeformo shows.
    ''' </summary>
    Private Function IsDeformoData(ByVal iOID As Integer) As Boolean
        Return HasSamples(iOID)
    End Function

    Private Function HasSamples(ByVal iOID As Integer) As Boolean
        Dim da As New MySqlDataAdapter("SELECT OID FROM `vSampleValue_" & UserName.Replace("`", "``") & "` WHERE OID = @OID LIMIT 1;", conn)
        da.SelectCommand.Parameters.AddWithValue("@OID", iOID)
        Dim dt As New DataTable
        da.Fill(dt)
        Return dt.Rows.Count > 0
    End Function

    ''' <summary>
    ''' Replaces only the last occurrence of sFind; without one, sSource comes back unchanged.
    ''' For example ("grid_scale", "scale", "proxy") gives "grid_proxy".
    ''' </summary>
    Private Function ReplaceLastOccurrence(ByVal sSource As String, ByVal sFind As String, ByVal sReplace As String) As String
        Dim iPos As Integer = sSource.LastIndexOf(sFind)
        If iPos < 0 Then Return sSource
        Return sSource.Remove(iPos, sFind.Length).Insert(iPos, sReplace)
    End Function

    ''' <summary>
    ''' Writes the colour-bar grid that AddScale reads, "name_scale.tif" beside sGridFile: 10
    ''' columns by 100 rows whose values rise evenly from the grid's minimum in the bottom row to
    ''' its maximum in the top row.
    ''' </summary>
    Private Sub CreateScaleTif(ByVal oGrid As Grid, ByVal sGridFile As String)
        Dim dMin As Double = CDbl(oGrid.Minimum)
        Dim dMax As Double = CDbl(oGrid.Maximum)
        Dim gHeader As New GridHeader
        gHeader.NumberCols = 10
        gHeader.NumberRows = 100
        gHeader.dX = 1
        gHeader.dY = 1
        gHeader.XllCenter = 0
        gHeader.YllCenter = 0
        Dim grdScale As New Grid
        grdScale.CreateNew(Path.Combine(Path.GetDirectoryName(sGridFile), Path.GetFileNameWithoutExtension(sGridFile)) & "_scale.tif", gHeader, GridDataType.DoubleDataType, 0, True, GridFileType.UseExtension, Nothing)
        For iRow As Integer = 0 To 99
            For iCol As Integer = 0 To 9
                grdScale.Value(iCol, iRow) = dMax - (dMax - dMin) * iRow / 99
            Next
        Next
        grdScale.Save(Nothing, GridFileType.UseExtension, Nothing)
        grdScale.Close()
    End Sub

End Class
