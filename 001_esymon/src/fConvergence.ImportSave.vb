Imports MySql.Data.MySqlClient

Partial Public Class fConvergence

    ''' <summary>
    ''' Kontrola dávky nových bodů v dgvBatchBHs; kóta, datum, tubus, portál, úsek a staničení jsou povinné.
    ''' </summary>
    Private Function CheckInputBatch() As Boolean
        ' CheckBatchGrid gets the batch grid, the area and monitoring type, a caption, and three
        ' label lists: six column labels, then the object and stationing labels, then the date
        ' label alone.
        Return CheckBatchGrid(dgvBatchBHs, cbArea.SelectedItem, cbMonit.SelectedItem, LocRM.GetString("sLbl1_fConvergence"),
                              {LocRM.GetString("sLbl6_fAdd_Object"), LocRM.GetString("myDate"), LocRM.GetString("Tube"), LocRM.GetString("Mouth"), LocRM.GetString("Stope"), LocRM.GetString("Stationing")},
                              {LocRM.GetString("sLbl6_fAdd_Object"), LocRM.GetString("Stationing")}, {LocRM.GetString("myDate")})
    End Function

    ''' <summary>
    ''' Načte objekty dané oblasti a typu monitoringu (v pořadí Ord) do cbObject.
    ''' </summary>
    Private Sub ReadObject(ByVal sArea As String, ByVal sType As String)
        Dim da As New MySqlDataAdapter("SELECT Objects_pnts.Short_name FROM Objects_pnts INNER JOIN OrderObjects ON Objects_pnts.OID = OrderObjects.OID " &
                                       "WHERE Objects_pnts.Area = @Area AND Objects_pnts.Type = @Type ORDER BY Ord;", conn)
        da.SelectCommand.Parameters.AddWithValue("@Area", sArea)
        da.SelectCommand.Parameters.AddWithValue("@Type", sType)
        Dim dt As New DataTable
        da.Fill(dt)
        ' The selection is cleared before the items, so that no object stays selected after the
        ' list is refilled.
        cbObject.SelectedItem = Nothing
        cbObject.Items.Clear()
        For Each oRow As DataRow In dt.Rows
            cbObject.Items.Add(oRow("Short_name").ToString)
        Next
        ' No object is selected after the refill, so the grid of the previous object is unbound.
        dgvObject.DataSource = Nothing
    End Sub

    ''' <summary>
    ''' Uloží zkontrolovaná měření z dgvImportData (od řádku 1, s hlavičkou od 2, bez posledního řádku) v jedné
    ''' transakci. Na záložce nového bodu se zadaným ID se bod nejdřív založí. Za každý řádek vzorek bodu
    ''' (podle jména, oblasti, typu, tubusu a portálu) v datu a čase řádku s číselnými hodnotami sloupců
    ''' parametrů; hodnoty již uložené (LightYellow) se vynechají, sloupec Comment jde do poznámky.
    ''' </summary>
    Private Function UlozDataIntoDB() As Boolean
        ' Row 0 of the import grid holds each column's role, so lMeaning(j) is the role of column
        ' j.
        Dim lMeaning As New List(Of String)
        For j As Integer = 0 To dgvImportData.Columns.Count - 1
            lMeaning.Add(Convert.ToString(dgvImportData.Rows(0).Cells(j).Value))
        Next
        ' These roles never become measured values. The empty entry also skips columns with no
        ' role, because Convert.ToString of Nothing gives an empty string.
        Dim lFixed As New List(Of String) From {LocRM.GetString("sLbl13_fASCIIDataImportOption"), LocRM.GetString("myObject"), LocRM.GetString("MetPoint"), LocRM.GetString("myDate"), LocRM.GetString("myTime"), "Comment", ""}
        ' IndexOf gives -1 for a role that is absent. KontrolaDGV requires object, point, date and
        ' time, so only iComment can normally be -1.
        Dim iObj As Integer = lMeaning.IndexOf(LocRM.GetString("myObject")), iMetPoint As Integer = lMeaning.IndexOf(LocRM.GetString("MetPoint"))
        Dim iDate As Integer = lMeaning.IndexOf(LocRM.GetString("myDate")), iTime As Integer = lMeaning.IndexOf(LocRM.GetString("myTime")), iComment As Integer = lMeaning.IndexOf("Comment")
        Dim iStart As Integer = If(chbHeader.Checked, 2, 1)
        Dim sArea As String = cbArea.SelectedItem, sType As String = cbMonit.SelectedItem
        Dim sTube As String = Convert.ToString(cbTunnelTube.SelectedItem), sMouth As String = Convert.ToString(cbTunnelMouth.SelectedItem)
        Return RunInTransaction(
            Sub(tr)
                ' Every command is bound to the same connection and transaction. oPars is a flat
                ' list of name and value pairs, so its length must be even.
                Dim fCmd = Function(sSQL As String, oPars() As Object) As MySqlCommand
                               Dim cmd As New MySqlCommand(sSQL, conn, tr)
                               For p As Integer = 0 To oPars.Length - 1 Step 2
                                   cmd.Parameters.AddWithValue(oPars(p), oPars(p + 1))
                               Next
                               Return cmd
                           End Function
                ' This key is shared by the new-point inserts and the OID lookup, so both use the
                ' same area, type, tube and portal.
                Dim oKey() As Object = {"@Area", sArea, "@Type", sType, "@Tube", sTube, "@Mouth", sMouth}
                If TabControl2.SelectedTab Is tpNew AndAlso Not chbImportFromFile.Checked Then
                    ' Commas become dots so that coordinates typed with a decimal comma reach
                    ' MySQL as dot decimals. The metric point comes from the first data row only.
                    Dim oPnt() As Object = oKey.Concat({"@Name", tbPointIDAdd.Text, "@Lat", tbY.Text.Replace(",", "."), "@Lon", tbX.Text.Replace(",", "."),
                                                        "@MP", CellOrNull(dgvImportData.Rows(iStart), iMetPoint), "@RL", tbZ.Text.Replace(",", "."),
                                                        "@myDate", Format(Now, "yyyy-MM-dd")}).ToArray
                    Dim cmd As MySqlCommand = fCmd("INSERT INTO Objects_pnts ( OID, OrigID, Short_name, Area, Type, Lat_dec, Lon_dec, Tube, Mouth, MetricPoint ) VALUES ( null, null, @Name, @Area, @Type, @Lat, @Lon, @Tube, @Mouth, @MP );", oPnt)
                    cmd.ExecuteNonQuery()
                    oPnt = oPnt.Concat({"@OID", cmd.LastInsertedId}).ToArray
                    ' Ord is the maximum over the whole OrderObjects table plus one, not the
                    ' maximum within the area. On an empty table it is 1.
                    fCmd("INSERT INTO OrderObjects ( OID, Ord, Short_name, Area ) SELECT @OID, IFNULL(Max(Ord), 0) + 1, @Name, @Area FROM OrderObjects;", oPnt).ExecuteNonQuery()
                    fCmd("INSERT INTO ObjectsRL ( OID, Short_name, myDate, RL ) VALUES ( @OID, @Name, @myDate, @RL );", oPnt).ExecuteNonQuery()
                End If
                ' With 10 grid rows and a header, rows 2 to 8 are saved. The last row is never
                ' saved, which matches the range of the input checks.
                For i As Integer = iStart To dgvImportData.Rows.Count - 2
                    Dim oRow As DataGridViewRow = dgvImportData.Rows(i)
                    Dim dValues As New Dictionary(Of String, String)
                    For j As Integer = 0 To dgvImportData.Columns.Count - 1
                        Dim s As String = Convert.ToString(oRow.Cells(j).Value).Trim
                        ' A cell is kept only when its role is not fixed, it is not marked
                        ' LightYellow as already stored, and its text parses as a number.
                        If Not lFixed.Contains(lMeaning(j)) AndAlso oRow.Cells(j).Style.BackColor <> Color.LightYellow AndAlso GetNumberFromString_NoTry(s).HasValue Then dValues(lMeaning(j)) = s
                    Next
                    ' A row with no new values is skipped before its object is looked up, so an
                    ' unknown name in that row raises no error.
                    If dValues.Count = 0 Then Continue For
                    Dim sName As String = Convert.ToString(oRow.Cells(iObj).Value).Trim
                    Dim oOID As Object = fCmd("SELECT OID FROM Objects_pnts WHERE Short_name = @Name AND Area = @Area AND Type = @Type AND Tube = @Tube AND Mouth = @Mouth;", oKey.Concat({"@Name", sName}).ToArray).ExecuteScalar
                    ' An unknown object throws instead of skipping the row, so it stops the whole
                    ' import inside the transaction.
                    If oOID Is Nothing Then Throw New Exception(LocRM.GetString("sMsg31_fConvergence") & ": " & sName)
                    ' The date and time cells are joined with a space and parsed by CDate, which
                    ' follows the current culture.
                    InsertSample(tr, sName, CInt(oOID), CDate(oRow.Cells(iDate).Value & " " & oRow.Cells(iTime).Value), sType, sArea, CStr(cbAuthor.SelectedItem),
                                 LocRM.GetString("sMsg13_fInklinoEdit"), "Soil", CellOrNull(oRow, iComment), DBNull.Value, DBNull.Value, DBNull.Value, dValues)
                Next
            End Sub, "Class: fConvergence; Sub: UlozDataIntoDB, INSERT INTO SampleTab, ValueTab tabs, Area: " & sArea)
    End Function

End Class
