' Builds and adds a map layer when the user picks a monitoring type. It loads that type's objects
' for the current area from MySQL into a DataTable and turns the table into an in-memory point or
' polygon shapefile. The shapefile is reprojected to EPSG 3857 and styled. The type's row in
' dtTypMon decides the path: its ShapeType picks points or polygons, and its FormWrite picks one
' of three point layers, coloured by the Multi field, by days since the last sample, or by the
' Operating flag. The finished layer is saved to the local temp folder, registered in lvLegend,
' and the legend and layers are re-sorted. Afterwards the Create tool is enabled or disabled for
' the selected type and the user's role, and sLastMonitoring together with the legend entries
' keeps the same area and type from being added twice.
Imports MapWinGIS
Imports MySql.Data.MySqlClient
Partial Public Class fMap
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on every selection change, including a change to Nothing. A layer is built only when
    ''' the selection differs from sLastMonitoring, has no legend entry yet and is not Nothing. The
    ''' tool-state part at the end runs every time.
    ''' </summary>
    Private Sub tsComboMonitor_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tsComboMonitor.SelectedIndexChanged

        Dim rowsMT() As System.Data.DataRow
        ' Starts as "pnts" and becomes "plgs" when the type's ShapeType says so. It then chooses
        ' the query, the shapefile type, the labelling and whether the Create tool may be enabled.
        Dim sDBTable As String = "pnts"
        ' Appended as-is into the SQL as the filter on Operating: only active objects (1) by
        ' default, or both values when bShowInactiveObjects is set.
        Dim sActive As String = "In(1)"
        If bShowInactiveObjects = True Then
            sActive = "In (0, 1)"
        End If

        ' Reselecting the type already shown skips layer building and only refreshes the tool
        ' state below.
        If Not sLastMonitoring = tsComboMonitor.SelectedItem Then
            ' Stays True unless a legend row already shows this area and type, in which case no
            ' layer is built.
            Dim bMonitorFound As Boolean = True
            For Each item As ListViewItem In lvLegend.Items
                ' Legend subitem 1 holds "area | type", the same text written into a new legend
                ' row when a layer is registered below.
                If item.SubItems(1).Text = tsComboArea.SelectedItem & " | " & tsComboMonitor.SelectedItem Then
                    bMonitorFound = False
                    Exit For
                End If
            Next

            If bMonitorFound Then
                If Not IsNothing(tsComboMonitor.SelectedItem) Then

                    ' On a failed connection check the handler leaves at once. sLastMonitoring is
                    ' not updated, so selecting the same type again retries.
                    If Not CheckAndUpdateMySQLConnection(conn) Then Return

                    ' Restored to the default cursor at the very end of the handler.
                    Cursor.Current = Cursors.WaitCursor

                    Dim sQuery As String
                    Dim dTable1 As New DataTable
                    Dim bIsSInvProLocation As Boolean = False
                    Dim bIsDocuDocum As Boolean = False
                    Dim adapter As MySqlDataAdapter

                    ' Largest Days value seen in the sample branch. It becomes the upper bound of
                    ' the oldest age band when the layer is coloured.
                    Dim dMaxDays As Double = 0

                    ' The selected item text is concatenated into the DataTable filter expression
                    ' to find the type's metadata row.
                    rowsMT = dtTypMon.Select("myType = '" & tsComboMonitor.SelectedItem & "'")
                    If rowsMT(0).Item("ShapeType") <> "pnts" Then
                        sDBTable = "plgs"
                    End If

                    If rowsMT.Count > 0 Then

                        ' Location layer: objects are joined to the per-user view
                        ' vTypStope_<UserName> on Stope and Area. The query brings the Family
                        ' column used later to compute Multi, and has no Operating column, so the
                        ' Operating conversion below is skipped.
                        If rowsMT(0).Item("FormWrite") = "fGTMGeolDok" Then
                            bIsSInvProLocation = True
                            sQuery = "Select Short_name As Object, OID, Monitoring_point, Type, Lat_dec, Lon_dec, Description, Family" &
                                     " FROM Objects_pnts INNER JOIN vTypStope_" & UserName &
                                     " ON Objects_pnts.Stope = vTypStope_" & UserName & ".myType" &
                                     " AND Objects_pnts.Area = vTypStope_" & UserName & ".Area WHERE" &
                                     " Objects_pnts.Area = @Area AND Type = @Type" &
                                     " AND Lat_dec is not null AND Lon_dec is not null AND Operating " & sActive & ";"
                            adapter = New MySqlDataAdapter(sQuery, conn)
                            adapter.SelectCommand.Parameters.AddWithValue("@Area", AreaName)
                            adapter.SelectCommand.Parameters.AddWithValue("@Type", tsComboMonitor.SelectedItem)
                            ' dTable1 now holds one row per located object; bIsSInvProLocation
                            ' selects the Multi-based styling later.
                            adapter.Fill(dTable1)

                        ElseIf rowsMT(0).Item("FormWrite") = "fConvergence" Then

                            ' Sample branch: first the latest sample date per object is read from
                            ' the per-user view vSampleValue_<UserName>. Coordinates come from a
                            ' second query and are merged in by OID.
                            sQuery = "Select Object, OID, MAX(myDate) As LastDate FROM vSampleValue_" & UserName & " WHERE myType = @Type" &
                                          " and Area = @Area " &
                                          "GROUP BY Object, OID;"
                            adapter = New MySqlDataAdapter(sQuery, conn)
                            adapter.SelectCommand.Parameters.AddWithValue("@Area", AreaName)
                            adapter.SelectCommand.Parameters.AddWithValue("@Type", tsComboMonitor.SelectedItem)
                            adapter.Fill(dTable1)
                            ' Only when samples exist is the table extended and merged and
                            ' bIsDocuDocum set. Otherwise the plain point query below replaces the
                            ' table.
                            If dTable1.Rows.Count > 0 Then
                                bIsDocuDocum = True

                                ' Columns are appended in this order, and that order matters:
                                ' shapefile fields are later created in column order and filled by
                                ' column position.
                                Dim dCol As New DataColumn
                                dCol.ColumnName = "Monitoring_point"
                                dCol.DataType = Type.GetType("System.String")
                                dTable1.Columns.Add(dCol)

                                dCol = New DataColumn
                                dCol.ColumnName = "Type"
                                dCol.DataType = Type.GetType("System.String")
                                dTable1.Columns.Add(dCol)

                                dCol = New DataColumn
                                dCol.ColumnName = "Lat_dec"
                                dCol.DataType = Type.GetType("System.Double")
                                dTable1.Columns.Add(dCol)

                                dCol = New DataColumn
                                dCol.ColumnName = "Lon_dec"
                                dCol.DataType = Type.GetType("System.Double")
                                dTable1.Columns.Add(dCol)

                                dCol = New DataColumn
                                dCol.ColumnName = "Description"
                                dCol.DataType = Type.GetType("System.String")
                                dTable1.Columns.Add(dCol)

                                dCol = New DataColumn
                                ' Days holds the age of the last sample in fractional days.
                                dCol.ColumnName = "Days"
                                dCol.DataType = Type.GetType("System.Double")
                                dTable1.Columns.Add(dCol)

                                Dim dTable2 As New DataTable
                                ' Coordinates and description for the same area and type, filtered
                                ' by coordinates present and by sActive.
                                sQuery = "Select Short_name As Object, OID, Monitoring_point, Type, Lat_dec, Lon_dec, Description FROM Objects_pnts " &
                                                      "WHERE Area = @Area AND Type = @Type" &
                                                      " AND Lat_dec is not null AND Lon_dec is not null AND Operating " & sActive & ";"
                                adapter = New MySqlDataAdapter(sQuery, conn)
                                adapter.SelectCommand.Parameters.AddWithValue("@Area", AreaName)
                                adapter.SelectCommand.Parameters.AddWithValue("@Type", tsComboMonitor.SelectedItem)
                                adapter.Fill(dTable2)
                                Dim rowsDoc() As DataRow
                                ' The upper bound is taken before the loop. Deleted rows stay in
                                ' Rows until AcceptChanges, so indices remain valid while rows are
                                ' removed inside the loop.
                                Dim n1 As Integer = dTable1.Rows.Count - 1
                                For ion As Integer = 0 To n1
                                    'Monitoring_point, Type, Lat_dec, Lon_dec
                                    rowsDoc = dTable2.Select("OID = " & dTable1.Rows(ion).Item("OID"))
                                    ' An object without coordinates, or an inactive one, is missing from
                                    ' dTable2 and is left out of the layer.
                                    If rowsDoc.Length = 0 Then dTable1.Rows(ion).Delete() : Continue For
                                    ' Location fields come from the first Objects_pnts row with
                                    ' the same OID.
                                    dTable1.Rows(ion).Item("Monitoring_point") = rowsDoc(0).Item("Monitoring_point")
                                    dTable1.Rows(ion).Item("Type") = rowsDoc(0).Item("Type")
                                    dTable1.Rows(ion).Item("Lat_dec") = rowsDoc(0).Item("Lat_dec")
                                    dTable1.Rows(ion).Item("Lon_dec") = rowsDoc(0).Item("Lon_dec")
                                    dTable1.Rows(ion).Item("Description") = rowsDoc(0).Item("Description")

                                    ' Measured against local Now; a LastDate three and a half days
                                    ' ago gives Days = 3.5.
                                    Dim dDays As Double = Now.Subtract(CType(dTable1.Rows(ion).Item("LastDate"), DateTime)).TotalDays
                                    dTable1.Rows(ion).Item("Days") = dDays
                                    If dDays > dMaxDays Then dMaxDays = dDays
                                Next

                                ' LastDate is dropped so it does not become a shapefile field.
                                ' AcceptChanges then physically removes the deleted rows, so the
                                ' index loops below see only merged rows.
                                dTable1.Columns.Remove("LastDate")
                                dTable1.AcceptChanges()
                            Else
                                ' No samples: a plain point query with Oper_bool. bIsDocuDocum
                                ' stays False, so the layer gets the Operating-based styling.
                                dTable1 = New DataTable
                                sQuery = "Select Short_name As Object, OID, Monitoring_point, Type, Lat_dec, Lon_dec, Description, Operating AS Oper_bool FROM Objects_pnts " &
                                             "WHERE Area = @Area AND Type = @Type" &
                                             " AND Lat_dec is not null AND Lon_dec is not null AND Operating " & sActive & ";"
                                adapter = New MySqlDataAdapter(sQuery, conn)
                                adapter.SelectCommand.Parameters.AddWithValue("@Area", AreaName)
                                adapter.SelectCommand.Parameters.AddWithValue("@Type", tsComboMonitor.SelectedItem)
                                adapter.Fill(dTable1)

                            End If

                        Else
                            ' Any other FormWrite value: points or polygons depending on sDBTable.
                            If sDBTable = "pnts" Then
                                sQuery = "Select Short_name As Object, OID, Monitoring_point, Type, Lat_dec, Lon_dec, Description, Operating AS Oper_bool FROM Objects_pnts " &
                                         "WHERE Area = @Area AND Type = @Type" &
                                         " AND Lat_dec is not null AND Lon_dec is not null AND Operating " & sActive & ";"
                            Else
                                ' Polygons carry their outline in CoordLst and are not filtered by
                                ' sActive.
                                sQuery = "Select PlgName As Object, OIDplg, Area, Type, CoordLst, Description, Operating AS Oper_bool FROM Objects_plgs " &
                                         "WHERE Area = @Area AND Type = @Type" &
                                         " AND CoordLst is not null;"
                            End If
                            adapter = New MySqlDataAdapter(sQuery, conn)
                            adapter.SelectCommand.Parameters.AddWithValue("@Area", AreaName)
                            adapter.SelectCommand.Parameters.AddWithValue("@Type", tsComboMonitor.SelectedItem)
                            adapter.Fill(dTable1)
                        End If

                    Else
                        ' Branch for an empty filter result: the plain point query is used.
                        sQuery = "Select Short_name As Object, OID, Monitoring_point, Type, Lat_dec, Lon_dec, Description, Operating AS Oper_bool FROM Objects_pnts " &
                                    "WHERE Area = @Area AND Type = @Type" &
                                    " AND Lat_dec is not null AND Lon_dec is not null AND Operating " & sActive & ";"
                        adapter = New MySqlDataAdapter(sQuery, conn)
                        adapter.SelectCommand.Parameters.AddWithValue("@Area", AreaName)
                        adapter.SelectCommand.Parameters.AddWithValue("@Type", tsComboMonitor.SelectedItem)
                        adapter.Fill(dTable1)
                    End If

                    ' Oper_bool is replaced by an Int32 column named Operating with values 1 or 0.
                    ' This gives the shapefile an integer field the categories can range over. The
                    ' new column is appended, so Operating becomes the last field.
                    Dim dcBoolOper As New DataColumn
                    If Not IsNothing(dTable1) Then
                        If dTable1.Columns.Contains("Oper_bool") Then

                            dcBoolOper = New DataColumn
                            dcBoolOper.ColumnName = "Operating"
                            dcBoolOper.DataType = Type.GetType("System.Int32")
                            dTable1.Columns.Add(dcBoolOper)

                            Dim n As Integer = dTable1.Rows.Count - 1
                            For ion As Integer = 0 To n
                                If dTable1.Rows(ion).Item("Oper_bool") = True Then
                                    dTable1.Rows(ion).Item("Operating") = 1
                                Else
                                    dTable1.Rows(ion).Item("Operating") = 0
                                End If
                            Next
                            dTable1.Columns.Remove("Oper_bool")
                        End If
                    End If

                    ' EPSG code assigned to the source shapefile. It starts as iProj and is
                    ' switched to iProj2Conv once coordinates have been transformed through
                    ' sOptional.
                    Dim iProj_myType = iProj
                    Dim prg As GeoProjection = New GeoProjection
                    Dim FSPnto As Shapefile = New Shapefile

                    If sDBTable = "pnts" Then

                        ' Multi encodes overlap at identical coordinates. It is 2 if any object
                        ' there has Family "Invert", 1 if more than one object shares the spot,
                        ' and 0 otherwise. Example: two non-Invert objects with the same Lat/Lon
                        ' each get 1.
                        dcBoolOper = New DataColumn
                        dcBoolOper.ColumnName = "Multi"
                        dcBoolOper.DataType = Type.GetType("System.Int32")
                        dTable1.Columns.Add(dcBoolOper)

                        ' Non-location layers pass the family "Arch", so only location layers can
                        ' ever reach Multi = 2.
                        Dim iObjsXY As New List(Of myObjectXY)
                        Dim n As Integer = dTable1.Rows.Count - 1
                        For ion As Integer = 0 To n
                            If bIsSInvProLocation Then
                                iObjsXY.Add(New myObjectXY(dTable1.Rows(ion).Item("Object"), dTable1.Rows(ion).Item("Lat_dec"), dTable1.Rows(ion).Item("Lon_dec"), dTable1.Rows(ion).Item("Family")))
                            Else
                                iObjsXY.Add(New myObjectXY(dTable1.Rows(ion).Item("Object"), dTable1.Rows(ion).Item("Lat_dec"), dTable1.Rows(ion).Item("Lon_dec"), "Arch"))
                            End If
                        Next

                        Dim iLon As Double
                        Dim iLat As Double
                        Dim iLastRow As Integer = dTable1.Rows.Count - 1
                        For ion As Integer = 0 To iLastRow
                            iLon = dTable1.Rows(ion).Item("Lon_dec")
                            iLat = dTable1.Rows(ion).Item("Lat_dec")

                            ' Exact floating-point equality, with X compared to longitude and Y to
                            ' latitude. qX0 includes the row itself, so a count above 1 means at
                            ' least one other object at the same point.
                            Dim qX0 = From xO In iObjsXY Where xO.X = iLon And xO.Y = iLat
                            Dim qX = From xI In iObjsXY Where xI.X = iLon And xI.Y = iLat And xI.Family = "Invert"
                            If qX.Count > 0 Then
                                dTable1.Rows(ion).Item("Multi") = 2
                            Else
                                If qX0.Count > 1 Then
                                    dTable1.Rows(ion).Item("Multi") = 1
                                Else
                                    dTable1.Rows(ion).Item("Multi") = 0
                                End If
                            End If
                        Next
                        dTable1.AcceptChanges()

                        ' An empty file name gives an in-memory shapefile whose field 0 is the
                        ' shape ID. That is why table column ik is written to field ik + 1 and why
                        ' field 1 is Object.
                        Dim bResult As Boolean = FSPnto.CreateNewWithShapeID("", ShpfileType.SHP_POINT)
                        If bResult = False Then
                            MsgBox(FSPnto.ErrorMsg(FSPnto.LastErrorCode))
                            Return
                        End If

                        FSPnto.StartEditingShapes(True)
                        ' Double columns become DOUBLE_FIELD, any System.Int* column becomes
                        ' INTEGER_FIELD, and everything else becomes a string field. Fields are
                        ' added in table-column order.
                        For icol As Integer = 0 To dTable1.Columns.Count - 1
                            Dim fldType As FieldType
                            Select Case True
                                Case dTable1.Columns(icol).DataType.ToString.ToLower = "system.double" : fldType = FieldType.DOUBLE_FIELD
                                Case dTable1.Columns(icol).DataType.ToString.ToLower Like "system.int*" : fldType = FieldType.INTEGER_FIELD
                                Case Else : fldType = FieldType.STRING_FIELD
                            End Select
                            FSPnto.EditAddField(dTable1.Columns(icol).ColumnName, fldType, 6, 10)
                        Next
                        For i As Integer = 0 To dTable1.Rows.Count - 1
                            ' Rows whose coordinates are not numeric get no shape.
                            If IsNumeric(dTable1.Rows(i).Item("Lon_dec")) And IsNumeric(dTable1.Rows(i).Item("Lat_dec")) Then

                                Dim LorralinO As Point = New Point
                                ' An empty sOptional means stored coordinates are used directly.
                                ' Otherwise sOptional is read as a Proj4 definition of the stored
                                ' coordinates, and each point is transformed into EPSG iProj2Conv.
                                If sOptional = "" Then
                                    With LorralinO
                                        .x = dTable1.Rows(i).Item("Lon_dec")
                                        .y = dTable1.Rows(i).Item("Lat_dec")
                                        ' The shape key is the object name.
                                        .Key = dTable1.Rows(i).Item("Object")
                                    End With
                                Else
                                    Dim prg1 As GeoProjection = New GeoProjection
                                    bResult = prg1.ImportFromProj4(sOptional)
                                    Dim prg2 As GeoProjection = New GeoProjection
                                    bResult = prg2.ImportFromEPSG(iProj2Conv)
                                    bResult = prg1.StartTransform(prg2)
                                    Dim dX As Double = dTable1.Rows(i).Item("Lon_dec")
                                    Dim dY As Double = dTable1.Rows(i).Item("Lat_dec")
                                    bResult = prg1.Transform(dX, dY)
                                    prg1.StopTransform()
                                    With LorralinO
                                        .x = dX
                                        .y = dY
                                        .Key = dTable1.Rows(i).Item("Object")
                                    End With
                                    ' Once any point has been converted, the whole layer is
                                    ' declared in iProj2Conv.
                                    iProj_myType = iProj2Conv
                                End If

                                Dim sh_temp As New Shape
                                sh_temp.Create(ShpfileType.SHP_POINT)
                                sh_temp.InsertPoint(LorralinO, 0)
                                ' The shape is inserted at the row index, and its attribute cells
                                ' are written at that same index.
                                FSPnto.EditInsertShape(sh_temp, i)
                                For ik = 0 To dTable1.Columns.Count - 1
                                    ' DBNull values are skipped, leaving those cells unset.
                                    If Not IsDBNull(dTable1.Rows(i).Item(ik)) Then FSPnto.EditCellValue(ik + 1, i, dTable1.Rows(i).Item(ik))
                                Next
                            End If
                        Next
                    Else
                        ' Polygon path: same in-memory layout with the shape ID in field 0, but
                        ' string width 15.
                        Dim bResult As Boolean = FSPnto.CreateNewWithShapeID("", ShpfileType.SHP_POLYGON)
                        If bResult = False Then
                            MsgBox(FSPnto.ErrorMsg(FSPnto.LastErrorCode))
                            Return
                        End If

                        For icol As Integer = 0 To dTable1.Columns.Count - 1
                            Dim fldType As FieldType
                            Select Case True
                                Case dTable1.Columns(icol).DataType.ToString.ToLower = "system.double" : fldType = FieldType.DOUBLE_FIELD
                                Case dTable1.Columns(icol).DataType.ToString.ToLower Like "system.int*" : fldType = FieldType.INTEGER_FIELD
                                Case Else : fldType = FieldType.STRING_FIELD
                            End Select
                            FSPnto.EditAddField(dTable1.Columns(icol).ColumnName, fldType, 6, 15)
                        Next

                        'CoordLst
                        For n As Integer = 0 To dTable1.Rows.Count - 1
                            Dim sh_temp As New Shape
                            sh_temp.Create(ShpfileType.SHP_POLYGON)
                            ' CoordLst is a semicolon-separated list of alternating x and y
                            ' values. The loop steps by two and stops at Count - 2, so a trailing
                            ' semicolon or odd leftover value is ignored. For example "1;2;3;4;"
                            ' splits into five items and yields the points (1,2) and (3,4).
                            Dim Coords As String = dTable1.Rows(n).Item("CoordLst")
                            Dim XY As New List(Of String)
                            XY = Split(Coords, ";").ToList

                            Dim iPoint As Integer = 0
                            If sOptional = "" Then
                                For j As Integer = 0 To XY.Count - 2 Step 2
                                    Dim lorralin1 As New Point
                                    ' The String-to-Double conversion follows Visual Basic rules
                                    ' and the current culture.
                                    lorralin1.x = XY.Item(j)
                                    lorralin1.y = XY.Item(j + 1)
                                    iPoint += 1
                                    sh_temp.InsertPoint(lorralin1, iPoint)
                                Next
                            Else
                                ' Both projections are built once per polygon, while the
                                ' transformation is started and stopped for every vertex.
                                Dim prg1 As GeoProjection = New GeoProjection
                                bResult = prg1.ImportFromProj4(sOptional)
                                Dim prg2 As GeoProjection = New GeoProjection
                                bResult = prg2.ImportFromEPSG(iProj2Conv)
                                For j = 0 To XY.Count - 2 Step 2
                                    Dim lorralin1 As New Point
                                    Dim dX As Double = XY.Item(j)
                                    Dim dY As Double = XY.Item(j + 1)
                                    bResult = prg1.StartTransform(prg2)
                                    bResult = prg1.Transform(dX, dY)
                                    prg1.StopTransform()
                                    lorralin1.x = dX
                                    lorralin1.y = dY
                                    iPoint += 1
                                    sh_temp.InsertPoint(lorralin1, iPoint)
                                Next
                            End If
                            If sOptional <> "" Then iProj_myType = iProj2Conv

                            ' The shape key is the polygon name (PlgName as Object).
                            sh_temp.Key = dTable1.Rows(n).Item("Object")
                            FSPnto.EditInsertShape(sh_temp, n)
                            For ik = 0 To dTable1.Columns.Count - 1
                                If Not IsDBNull(dTable1.Rows(n).Item(ik)) Then FSPnto.EditCellValue(ik + 1, n, dTable1.Rows(n).Item(ik))
                            Next

                        Next

                    End If

                    ' Map redraws are held back until the layer is fully styled and registered,
                    ' then released before Redraw at the end.
                    AxMap1.LockWindow(tkLockMode.lmLock)

                    ' The source projection is assigned before editing stops. The layer is then
                    ' reprojected to EPSG 3857, which is also set as the map's projection below,
                    ' so every added layer shares one projection.
                    prg.ImportFromEPSG(iProj_myType)
                    FSPnto.GeoProjection = prg
                    FSPnto.StopEditingShapes(True)
                    Dim prgWM As GeoProjection = New GeoProjection
                    prgWM.ImportFromEPSG(3857)
                    Dim sfOut As Shapefile = FSPnto.Reproject(prgWM, Nothing)

                    Dim amountLabels As Integer
                    If sDBTable = "pnts" Then

                        ' Point labels are generated from field 1, the object name. The returned
                        ' count is shown in the legend row.
                        sfOut.StartEditingShapes(True)
                        sfOut.Labels.Clear()
                        amountLabels = sfOut.Labels.Generate("[" & sfOut.Field(1).Name & "]", tkLabelPositioning.lpCentroid, False)
                        sfOut.Labels.TextRenderingHint = 0
                        sfOut.Labels.Synchronized = 1
                        sfOut.StopEditingShapes(True, True)
                    End If

                    ' Saved as <AreaName>_<type>.shp in the temp folder, with the selected item
                    ' text used as-is in the file name. The .prj is written separately from the
                    ' 3857 projection, and its path is kept in the legend row.
                    sfOut.SaveAs(sAppLocalTemp & "\" & AreaName & "_" & tsComboMonitor.SelectedItem & ".shp")
                    prgWM.WriteToFile(sAppLocalTemp & "\" & AreaName & "_" & tsComboMonitor.SelectedItem & ".prj")
                    Dim sProjFileName As String = sAppLocalTemp & "\" & AreaName & "_" & tsComboMonitor.SelectedItem & ".prj"

                    sfOut.CollisionMode = tkCollisionMode.AllowCollisions
                    ' AddLayer returns the layer handle; a negative value is reported after
                    ' styling instead of registering the layer.
                    Dim Lay As Integer = AxMap1.AddLayer(sfOut, True)
                    AxMap1.GeoProjection = prgWM


                    If sDBTable = "pnts" Then

                        If bIsSInvProLocation Then

                            Dim oUtils As Utils
                            oUtils = New Utils

                            Dim iField As Integer
                            ' Location layers are coloured by Multi.
                            iField = sfOut.Table.FieldIndexByName("Multi")

                            sfOut.DefaultDrawingOptions.SetDefaultPointSymbol(tkDefaultPointSymbol.dpsDiamond)
                            ' Alpha and RGB are all zero, so the bytes of ToArgb read back as the
                            ' UInt32 value 0 for the outline colour.
                            Dim aColor2 As Color = Color.FromArgb(0, 0, 0, 0)
                            Dim argb2() As Byte = BitConverter.GetBytes(aColor2.ToArgb())
                            sfOut.DefaultDrawingOptions.LineColor = BitConverter.ToUInt32(argb2, 0)
                            sfOut.DefaultDrawingOptions.PointSize = 9

                            ' Three equal-range classes over 0 to 2 give one class per Multi value
                            ' (0, 1, 2), coloured along the Rainbow scheme from category 0 to 2.
                            Dim Result4 = sfOut.Categories.AddRange(iField, tkClassificationType.ctEqualRange, 3, 0, 2)

                            Dim cScheme As New ColorScheme
                            cScheme.SetColors4(PredefinedColorScheme.Rainbow)
                            sfOut.Categories.ApplyColorScheme3(tkColorSchemeType.ctSchemeGraduated, cScheme, tkShapeElements.shElementFill, 0, 2)
                            sfOut.Categories.ApplyExpressions()


                        ElseIf bIsDocuDocum Then

                            Dim oUtils As Utils
                            oUtils = New Utils

                            Dim iField As Integer
                            ' Sample layers are coloured by Days.
                            iField = sfOut.Table.FieldIndexByName("Days")

                            sfOut.DefaultDrawingOptions.SetDefaultPointSymbol(tkDefaultPointSymbol.dpsSquare)
                            sfOut.DefaultDrawingOptions.LineColor = oUtils.ColorByName(tkMapColor.Black)
                            sfOut.DefaultDrawingOptions.PointSize = 8
                            sfOut.DefaultDrawingOptions.FillColor = oUtils.ColorByName(tkMapColor.Black)

                            Dim Result4 As Boolean
                            Dim cScheme As New ColorScheme

                            ' Five age bands, each added as five categories and painted in one
                            ' colour: 0–1 day red, 1–7 yellow, 7–30 green-yellow, 30–365 light
                            ' blue, 365 and above indigo. That is why the category index ranges
                            ' step by five (0–4, 5–9, and so on). For example, a last sample 10
                            ' days ago falls in the 7–30 band.
                            Result4 = sfOut.Categories.AddRange(iField, tkClassificationType.ctUniqueValues, 5, 0, 1)
                            cScheme.SetColors2(tkMapColor.Red, tkMapColor.Red)
                            sfOut.Categories.ApplyColorScheme3(tkColorSchemeType.ctSchemeGraduated, cScheme, tkShapeElements.shElementFill, 0, 4)

                            Result4 = sfOut.Categories.AddRange(iField, tkClassificationType.ctUniqueValues, 5, 1, 7)
                            cScheme.SetColors2(tkMapColor.Yellow, tkMapColor.Yellow)
                            sfOut.Categories.ApplyColorScheme3(tkColorSchemeType.ctSchemeGraduated, cScheme, tkShapeElements.shElementFill, 5, 9)

                            Result4 = sfOut.Categories.AddRange(iField, tkClassificationType.ctUniqueValues, 5, 7, 30)
                            cScheme.SetColors2(tkMapColor.GreenYellow, tkMapColor.GreenYellow)
                            sfOut.Categories.ApplyColorScheme3(tkColorSchemeType.ctSchemeGraduated, cScheme, tkShapeElements.shElementFill, 10, 14)

                            Result4 = sfOut.Categories.AddRange(iField, tkClassificationType.ctUniqueValues, 5, 30, 365)
                            cScheme.SetColors2(tkMapColor.LightBlue, tkMapColor.LightBlue)
                            sfOut.Categories.ApplyColorScheme3(tkColorSchemeType.ctSchemeGraduated, cScheme, tkShapeElements.shElementFill, 15, 19)

                            ' The upper bound is dMaxDays rounded up; a maximum of 400.2 days
                            ' gives 401.
                            Result4 = sfOut.Categories.AddRange(iField, tkClassificationType.ctUniqueValues, 5, 365, CInt(Math.Ceiling(dMaxDays)))
                            cScheme.SetColors2(tkMapColor.Indigo, tkMapColor.Indigo)
                            sfOut.Categories.ApplyColorScheme3(tkColorSchemeType.ctSchemeGraduated, cScheme, tkShapeElements.shElementFill, 20, 24)
                            sfOut.Categories.ApplyExpressions()

                        Else
                            Dim oUtils As Utils
                            oUtils = New Utils

                            ' Plain point layers take the next colour from myColor and a symbol
                            ' chosen by iShape in groups of eight. Example: iShape = 10 gives a
                            ' star in myColor(10); 48 and above give pentagons.
                            Dim argb As Byte() = BitConverter.GetBytes(myColor(iShape).ToArgb())
                            sfOut.DefaultDrawingOptions.FillColor = BitConverter.ToUInt32(argb, 0)
                            sfOut.DefaultDrawingOptions.LineColor = oUtils.ColorByName(tkMapColor.Black)
                            sfOut.DefaultDrawingOptions.PointSize = 8
                            Select Case iShape
                                Case 0 To 7 : sfOut.DefaultDrawingOptions.SetDefaultPointSymbol(tkDefaultPointSymbol.dpsDiamond)
                                Case 8 To 15 : sfOut.DefaultDrawingOptions.SetDefaultPointSymbol(tkDefaultPointSymbol.dpsStar)
                                Case 16 To 23 : sfOut.DefaultDrawingOptions.SetDefaultPointSymbol(tkDefaultPointSymbol.dpsSquare)
                                Case 24 To 31 : sfOut.DefaultDrawingOptions.SetDefaultPointSymbol(tkDefaultPointSymbol.dpsCircle)
                                Case 32 To 39 : sfOut.DefaultDrawingOptions.SetDefaultPointSymbol(tkDefaultPointSymbol.dpsTriangleDown)
                                Case 40 To 47 : sfOut.DefaultDrawingOptions.SetDefaultPointSymbol(tkDefaultPointSymbol.dpsTriangleUp)
                                Case Else : sfOut.DefaultDrawingOptions.SetDefaultPointSymbol(tkDefaultPointSymbol.dpsPentagon)
                            End Select
                            ' The counter advances once per plain point layer, so the next such
                            ' layer gets a new colour and symbol.
                            iShape += 1

                            Dim iField As Integer
                            iField = sfOut.Table.FieldIndexByName("Operating")

                            Dim Result4 As Boolean
                            Dim cScheme As New ColorScheme

                            Dim argb0 As Byte() = BitConverter.GetBytes(Color.Black.ToArgb())

                            ' Two equal-count classes on Operating from 0 to 1, graduated from
                            ' black to the layer's colour. Inactive objects draw black and active
                            ' ones in the layer colour.
                            Result4 = sfOut.Categories.AddRange(iField, tkClassificationType.ctEqualCount, 2, 0, 1)
                            cScheme.SetColors(BitConverter.ToUInt32(argb0, 0), BitConverter.ToUInt32(argb, 0))
                            sfOut.Categories.ApplyColorScheme(tkColorSchemeType.ctSchemeGraduated, cScheme)
                            sfOut.Categories.ApplyExpressions()

                        End If

                    Else
                        Dim oUtils As Utils
                        oUtils = New Utils
                        ' Polygons are drawn with a black solid outline and a semi-transparent
                        ' aqua fill (transparency 150).
                        With sfOut.DefaultDrawingOptions
                            .LineColor = oUtils.ColorByName(tkMapColor.Black)
                            .LineStipple = tkDashStyle.dsSolid
                            .LineWidth = 1
                            .FillType = tkFillType.ftStandard
                            .FillTransparency = 150
                            .FillColor = oUtils.ColorByName(tkMapColor.Aqua)
                        End With

                        ' Polygon labels are placed by hand at each reprojected shape's centroid,
                        ' using field 1 as the text. amountLabels stays 0 for polygon layers.
                        For i As Integer = 0 To sfOut.NumShapes - 1
                            Dim shpPolygon As Shape = sfOut.Shape(i)
                            Dim sLabel As String = (sfOut.CellValue(1, i)).ToString
                            Dim pntCentroid As Point = shpPolygon.Centroid
                            sfOut.Labels.AddLabel(sLabel, pntCentroid.x, pntCentroid.y)
                        Next
                        sfOut.Labels.Synchronized = True
                    End If

                    ' A failed AddLayer is shown as a message and leaves no legend entry.
                    If Lay < 0 Then
                        MsgBox("Error: " & CStr(Lay))
                    Else
                        AxMap1.LayerName(Lay) = CStr(AreaName & " | " & tsComboMonitor.SelectedItem)
                        ' Legend row layout read elsewhere by position: the item text is the layer
                        ' position, followed by "area | type", the layer handle, the label count,
                        ' the value 1 and the .prj path.
                        Dim item As New ListViewItem(CStr(AxMap1.LayerPosition(Lay)))
                        item.SubItems.Add(AreaName & " | " & tsComboMonitor.SelectedItem)
                        item.SubItems.Add(Lay)
                        item.SubItems.Add(CStr(amountLabels))
                        item.SubItems.Add(CStr(1))
                        item.SubItems.Add(sProjFileName)
                        item.Checked = True
                        lvLegend.Items.Add(item)

                        lvLegend.SelectedItems.Clear()

                    End If

                    ' The first layer ever added is selected automatically.
                    If lvLegend.Items.Count = 1 Then
                        lvLegend.Items(0).Selected = True
                    End If
                    SortLegend()
                    SortLayers()

                    ' Turns on mouse-move events from the map control.
                    AxMap1.SendMouseMove = True
                    ' Each handler is removed before it is added, so it stays attached once
                    ' (fMap_Load adds it too).
                    RemoveHandler AxMap1.ShapeHighlighted, AddressOf AxMap1ShapeHighlighted
                    AddHandler AxMap1.ShapeHighlighted, AddressOf AxMap1ShapeHighlighted

                    RemoveHandler AxMap1.MouseDownEvent, AddressOf AxMap1_MouseDownEvent
                    AddHandler AxMap1.MouseDownEvent, AddressOf AxMap1_MouseDownEvent
                    ' One mouse-up handler only: a second run would start a new polygon at the point that closed one.
                    RemoveHandler AxMap1.MouseUpEvent, AddressOf AxMap1_MouseUpEvent
                    AddHandler AxMap1.MouseUpEvent, AddressOf AxMap1_MouseUpEvent
                    AxMap1.LockWindow(tkLockMode.lmUnlock)
                    AxMap1.Redraw()
                End If
            End If
        End If

        ' Recorded even when no layer was built, so selecting the same type again does nothing.
        sLastMonitoring = tsComboMonitor.SelectedItem

        ' sDBTable is recomputed here because the layer part may have been skipped, leaving it at
        ' "pnts".
        If Not IsNothing(tsComboMonitor.SelectedItem) Then
            rowsMT = dtTypMon.Select("myType = '" & tsComboMonitor.SelectedItem & "'")
            If rowsMT(0).Item("ShapeType") <> "pnts" Then
                sDBTable = "plgs"
            End If
        Else
            ' With nothing selected, Create mode is left: the map returns to selection mode and
            ' the Create controls are disabled.
            If tsmiCreate.Checked Or tbtCreate.Checked Then
                AxMap1.CursorMode = tkCursorMode.cmSelection
                tsmiCreate.Checked = False
                tbtCreate.Checked = False
                tsmiSelect.Checked = True
                tbtSelect.Checked = True
            End If
            tsmiCreate.Enabled = False
            tbtCreate.Enabled = False
        End If

        If sDBTable = "pnts" Then
            ' Roles are compared case-insensitively. For any other role on a point type, the
            ' Create controls are left as they were.
            If UserRole.ToLower = "master" Or UserRole.ToLower = "supervizor" Or
                UserRole.ToLower = "localadmin" Or UserRole.ToLower = "geologist" Or
                UserRole.ToLower = "geophysicist" Or UserRole.ToLower = "surveyor" Then

                rowsMT = dtTypMon.Select("myType = '" & tsComboMonitor.SelectedItem & "'")
                If rowsMT.Count > 0 Then
                    Select Case True
                        ' Only point types whose FormRead is "fDocuLorralin" allow creating points. For
                        ' any other type, an active Create mode is switched back to Select mode.
                        Case rowsMT(0).Item("FormRead") = "fDocuLorralin"
                            tsmiCreate.Enabled = True
                            tbtCreate.Enabled = True
                        Case Else
                            If tsmiCreate.Checked Or tbtCreate.Checked Then
                                AxMap1.CursorMode = tkCursorMode.cmSelection
                                tsmiCreate.Checked = False
                                tbtCreate.Checked = False
                                tsmiSelect.Checked = True
                                tbtSelect.Checked = True
                            End If
                            tsmiCreate.Enabled = False
                            tbtCreate.Enabled = False
                    End Select
                End If
            End If
        Else
            ' Polygon types never allow Create; any active Create mode returns to Select.
            If tsmiCreate.Checked Or tbtCreate.Checked Then
                AxMap1.CursorMode = tkCursorMode.cmSelection
                tsmiCreate.Checked = False
                tbtCreate.Checked = False
                tsmiSelect.Checked = True
                tbtSelect.Checked = True
            End If
            tsmiCreate.Enabled = False
            tbtCreate.Enabled = False
        End If

        ' Resets the wait cursor set while the layer was built.
        Cursor.Current = Cursors.Default

    End Sub

End Class
