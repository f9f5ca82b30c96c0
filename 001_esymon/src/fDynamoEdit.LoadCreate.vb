' Handles the object-editing form's loading, its cascading area and monitoring-type selection, and
' the creation of one monitored object in MySQL. Load sets the localized captions, calls ReadArea
' and may preselect and lock an area. Choosing an area reloads the monitoring types, the CRS
' label, the authors, the value types and the parameters, and choosing a type reloads the objects.
' btCreate_Click checks that the name is free in the area, then writes Objects_pnts, OrderObjects
' and, optionally, ObjectsRL and Objects_data in one transaction on the shared conn. It then
' records the area and type pair in sAreasEdited, which AreasEdited exposes without duplicates.
Imports MySql.Data.MySqlClient

Partial Public Class fDynamoEdit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rows are grouped by their tab-joined values, so lists with the same area and type collapse
    ''' to the first one, kept in order of first appearance. For example,
    ''' [A,Piezo],[A,Piezo],[B,Piezo] yields [A,Piezo],[B,Piezo]. sAreasEdited itself keeps every
    ''' duplicate.
    ''' </summary>
    Public ReadOnly Property AreasEdited() As List(Of List(Of String))
        Get
            'Return rows if row is not duplicate of another row (remove duplicate names)
            Return sAreasEdited.GroupBy(Function(row) String.Join(vbTab, row)).Select(Function(g) g.First()).ToList
        End Get
    End Property

    Private Sub fDynamoEdit_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'Loading languages
        Me.Text = LocRM.GetString("sLbl1_fDynamoEdit")
        tpEditBHs.Text = LocRM.GetString("sMsg21_fInklinoEdit") & ":"
        tpData.Text = LocRM.GetString("sLbl2_fDynamoEdit") & ":"
        'TAB COMUNS
        Label1.Text = LocRM.GetString("Area") & ":"
        Label2.Text = LocRM.GetString("TypMon") & ":"
        Label3.Text = LocRM.GetString("sLbl26_fGTMGeolDok") & ":"
        Label31.Text = LocRM.GetString("sLbl11_fHGEdit") & ":"
        'TAB ADD OBJECT
        tpAddSingle.Text = LocRM.GetString("sLbl10_fAdd_Object")
        tpAddBatch.Text = LocRM.GetString("sLbl11_fAdd_Object")
        tpDelete.Text = LocRM.GetString("sLbl12_fAdd_Object")
        tpLimits.Text = LocRM.GetString("LimitValues")
        Label12.Text = LocRM.GetString("sLbl2_fAdd_Object") & ":"
        Label4.Text = LocRM.GetString("sLbl3_fAdd_Object") & ":"
        Label5.Text = LocRM.GetString("sLbl4_fAdd_Object") & ":"
        Label7.Text = LocRM.GetString("sLbl6_fAdd_Object") & " (" & LocRM.GetString("mamsl") & ") " & " (" & LocRM.GetString("myOptional") & "):"
        Label8.Text = LocRM.GetString("sLbl7_fAdd_Object") & " (" & LocRM.GetString("myOptional") & "):"
        Label10.Text = LocRM.GetString("Depth") & " (" & LocRM.GetString("myOptional") & ")  (m):"
        Label13.Text = LocRM.GetString("Stationing") & " (" & LocRM.GetString("myOptional") & ")  (m):"
        Label6.Text = LocRM.GetString("Description") & " (" & LocRM.GetString("myOptional") & "):"
        Label20.Text = LocRM.GetString("LimitValue") & " - " & LocRM.GetString("sLbl3_fDynamoEdit") & " (" & LocRM.GetString("myOptional") & "):"
        btCreate.Text = LocRM.GetString("sMsg15_fInklinoEdit")
        btPaste.Text = LocRM.GetString("Paste")
        btClear.Text = LocRM.GetString("sLbl14_fAdd_Object")
        btAddBHs.Text = LocRM.GetString("sMsg16_fInklinoEdit")
        'TAB DELETE
        Label18.Text = LocRM.GetString("sLbl2_fAdd_Object") & ":"
        btDelete.Text = LocRM.GetString("sMsg17_fInklinoEdit")
        tsmiDelete.Text = LocRM.GetString("sMsg17_fInklinoEdit")
        'TAB ADD NEW INCLINO
        btPasteNewData.Text = LocRM.GetString("Paste")
        btClearNewData.Text = LocRM.GetString("sLbl14_fAdd_Object")
        btCheckNewData.Text = LocRM.GetString("sLbl6_fGTMGeolDok")
        btSaveNewData.Text = LocRM.GetString("sMsg20_fInklinoEdit")
        'tab add and delete data
        tpAddNewInclino.Text = LocRM.GetString("sLbl4_fInklinoEdit")
        tpDelInclino.Text = LocRM.GetString("sLbl5_fInklinoEdit")
        Label15.Text = LocRM.GetString("myObject") & ":"
        Label16.Text = LocRM.GetString("myDate") & ":"
        btDeleteData.Text = LocRM.GetString("Delete") & " data"
        'limit values
        Label9.Text = LocRM.GetString("myObject") & ":"
        Label22.Text = LocRM.GetString("LimitValue") & " - " & LocRM.GetString("sLbl3_fDynamoEdit") & "):"
        btSaveDatalog.Text = LocRM.GetString("sLbl3_fTiltEdit")

        'Others
        myStatusLabel.Text = LocRM.GetString("Ready")

        'Read Areas
        ReadArea()

        'If area name is not null and area exit, select the area and monitoring type
        If Not IsNothing(AreaName) Or AreaName <> "" Then
            ' Each item's text is compared with AreaName. A match selects it, which raises
            ' cbArea_SelectedIndexChanged and its reads, and then disables the combo so the area
            ' can't be changed. The loop runs to the end, so if several items match, the last one
            ' stays selected.
            Dim iCount As Integer = 0
            Do Until iCount > cbArea.Items.Count - 1
                If cbArea.Items.Item(iCount).ToString = AreaName Then
                    cbArea.SelectedItem = cbArea.Items.Item(iCount)
                    cbArea.Enabled = False
                End If
                iCount = iCount + 1
            Loop
        End If
    End Sub

    Private Sub fDynamoEdit_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged
        'Setting progress bar width
        ProgressBar1.Width = SplitContainer1.Width - SplitContainer1.SplitterDistance - 25
        StatusStrip1.Refresh()
    End Sub

    Private Sub SplitContainer1_SplitterMoved(sender As Object, e As SplitterEventArgs) Handles SplitContainer1.SplitterMoved
        'Setting progress bar width
        ProgressBar1.Width = SplitContainer1.Width - SplitContainer1.SplitterDistance - 25
        StatusStrip1.Refresh()
    End Sub

    Private Sub cbArea_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbArea.SelectedIndexChanged
        'Change monitoring type for selecting area
        If Not IsNothing(cbArea.SelectedItem) Then
            ' The CRS label and the author, value-type and parameter lists are refreshed only when
            ' an area is actually selected. A cleared selection leaves them as they were.
            ReadTypMonit(cbArea.SelectedItem)

            'Reading crs of the area
            Dim aRowsEPSG As DataRow() = dtAreaEPSG.Select("Area = '" & cbArea.SelectedItem.ToString.Replace("'", "''") & "'")
            Dim sAreaCRS As String
            ' With no row, the label reads just "CRS: ". A null epsgE falls back to the esriE and
            ' esriD columns.
            If aRowsEPSG.Length = 0 Then
                sAreaCRS = ""
            ElseIf IsDBNull(aRowsEPSG(0)("epsgE")) Then
                sAreaCRS = "EPSG: " & aRowsEPSG(0)("esriE") & ", Description: " & aRowsEPSG(0)("esriD")
            Else
                sAreaCRS = "EPSG: " & aRowsEPSG(0)("epsgE") & ", Description: " & aRowsEPSG(0)("epsgD")
            End If
            Label11.Text = "CRS: " & sAreaCRS

            'Read Author
            ReadAuthor()

            'Read Value Types
            ReadValueTypes()

            'Read Parameters
            ReadParameters()
        End If
    End Sub

    Private Sub cbMonit_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbMonit.SelectedIndexChanged
        'Read Name
        If Not IsNothing(cbMonit.SelectedItem) Then
            ReadObject(cbArea.SelectedItem, cbMonit.SelectedItem)
        End If
    End Sub

    Private Sub btEditAuthor_Click(sender As Object, e As EventArgs) Handles btEditAuthor.Click
        'Add/Delete Author to list
        Dim fAuth As fAdd_TypMon

        If Not IsNothing(cbArea.SelectedItem) Then
            ' sOutputType is read before Dispose. ReadAuthor then reloads the list, so the
            ' returned author can be selected in it, and an empty result clears the selection.
            ' Without a selected area, the dialog opens with an empty area and the list is not
            ' reloaded.
            fAuth = New fAdd_TypMon(cbArea.SelectedItem.ToString, "Authors")
            fAuth.ShowDialog()
            Dim sInput As String = fAuth.sOutputType
            fAuth.Dispose()
            ReadAuthor()
            If sInput = "" Then
                cbAuthor.SelectedItem = Nothing
            Else
                cbAuthor.SelectedItem = sInput
            End If
        Else
            fAuth = New fAdd_TypMon("", "Authors")
            fAuth.ShowDialog()
            fAuth.Dispose()
        End If
    End Sub

    'ADD OBJECT
    Private Sub btCreate_Click(sender As Object, e As EventArgs) Handles btCreate.Click
        ' When validation fails, only the status text changes and no database access happens.
        If CheckInput() = False Then
            myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
            Me.Refresh()
        Else
            Cursor.Current = Cursors.WaitCursor

            'Reading usefull info
            Dim sName As String = tbName.Text
            ' Commas become points so decimal-comma input is stored with a point, for example
            ' "14,25" becomes "14.25". The values are passed as strings.
            Dim sX As String = tbX.Text.Replace(",", ".")
            Dim sY As String = tbY.Text.Replace(",", ".")
            Dim sArea As String = cbArea.SelectedItem.ToString
            Dim sType As String = cbMonit.SelectedItem.ToString

            ' Optional fields default to DBNull.Value, so empty text boxes store NULL rather than
            ' an empty string.
            Dim sDesc As Object = DBNull.Value
            If tbDesc.Text <> "" Then sDesc = tbDesc.Text
            Dim sSol As Object = DBNull.Value
            If tbStationing.Text <> "" Then sSol = tbStationing.Text.Replace(",", ".")
            Dim sDepth As Object = DBNull.Value
            If tbDepth.Text <> "" Then sDepth = tbDepth.Text.Replace(",", ".")

            'Check if Name already exists
            Dim DT As New DataTable
            ' Names need to be unique only within an area, so the same short name is accepted in
            ' another area. This check runs before the transaction starts.
            Dim sSQL As String = "SELECT Short_name FROM Objects_pnts WHERE Area=@Area AND Short_name=@Name;"
            Dim DA As New MySqlDataAdapter(sSQL, conn)
            DA.SelectCommand.Parameters.AddWithValue("@Area", sArea)
            DA.SelectCommand.Parameters.AddWithValue("@Name", sName)
            DT.Clear()
            DA.Fill(DT)

            If DT.Rows.Count > 0 Then
                MsgBox(LocRM.GetString("myObject") & " '" & sName & "' " & LocRM.GetString("sMsg3_fAdd_Object"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fDynamoEdit"))
                myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
                Me.Refresh()
            Else
                myStatusLabel.Text = LocRM.GetString("sMsg17_fAdd_Object")
                Me.Refresh()

                'Inserting data in DB
                Dim cmd As MySqlCommand
                ' The transaction is driven by plain SQL statements. Every statement up to COMMIT
                ' or ROLLBACK must therefore run on this one open connection, which is why conn is
                ' opened here and closed only in Finally.
                cmd = New MySqlCommand("START TRANSACTION;", conn)

                conn.Open()
                Try
                cmd.ExecuteNonQuery() '  start transaction

                ' OID is sent as null, and the code relies on the database generating it, because
                ' LAST_INSERT_ID below reads it back.
                sSQL = "INSERT INTO Objects_pnts ( OID, OrigID, Short_name, Area, Type, Lat_dec, Lon_dec, MetricPoint, Depth, Description ) VALUES ( null, null, @Name, @Area, @Type, @Lat, @Lon, @MetricPoint, @Depth, @Description );"
                cmd = New MySqlCommand(sSQL, conn)
                cmd.Parameters.AddWithValue("@Name", sName)
                cmd.Parameters.AddWithValue("@Area", sArea)
                cmd.Parameters.AddWithValue("@Type", sType)
                ' Lat takes the Y text box and Lon takes the X text box.
                cmd.Parameters.AddWithValue("@Lat", sY)
                cmd.Parameters.AddWithValue("@Lon", sX)
                cmd.Parameters.AddWithValue("@MetricPoint", sSol)
                cmd.Parameters.AddWithValue("@Depth", sDepth)
                cmd.Parameters.AddWithValue("@Description", sDesc)
                cmd.ExecuteNonQuery() 'insert

                ' LAST_INSERT_ID is per connection and reflects the latest generated id, so it
                ' must be read here, on the same connection, before any later insert.
                DA = New MySqlDataAdapter("SELECT LAST_INSERT_ID() AS OID;", conn)
                DT = New DataTable
                DT.Clear()
                DA.Fill(DT)
                Dim iOID As Integer = DT.Rows(0).Item("OID")

                'Read order
                sSQL = "SELECT Max(Ord) AS Maximum FROM OrderObjects;"
                DT = New DataTable
                DA = New MySqlDataAdapter(sSQL, conn)
                DT.Clear()
                DA.Fill(DT)

                ' The order number is one above the highest Ord across all areas, not per area.
                ' For example, a maximum of 41 gives 42. When OrderObjects holds no row, Max
                ' returns NULL and the order number is 1.
                Dim iOrd As Integer = 1
                If Not IsDBNull(DT.Rows(0).Item(0)) Then iOrd = DT.Rows(0).Item(0) + 1

                'Insert in Order
                sSQL = "INSERT INTO OrderObjects ( OID, Ord, Short_name, Area ) VALUES ( " & iOID & ", " & iOrd & ", @Name, @Area );"
                cmd = New MySqlCommand(sSQL, conn)
                cmd.Parameters.AddWithValue("@Name", sName)
                cmd.Parameters.AddWithValue("@Area", sArea)
                cmd.ExecuteNonQuery()

                'Checking static level readings
                If tbRL.Text <> "" Then
                    ' The date text is parsed with CDate under the current culture and rewritten
                    ' as yyyy-MM-dd. A text that cannot be parsed throws inside the Try, so the
                    ' whole object insert is rolled back.
                    Dim sDat As String = Format(CDate(tbDatRL.Text), "yyyy-MM-dd")
                    Dim sRl As String = tbRL.Text.Replace(",", ".")
                    sSQL = "INSERT INTO ObjectsRL ( OID, Short_name, myDate, RL ) VALUES ( " & iOID & ", @Name, '" & sDat & "', @RL );"
                    cmd = New MySqlCommand(sSQL, conn)
                    cmd.Parameters.AddWithValue("@Name", sName)
                    cmd.Parameters.AddWithValue("@RL", sRl)
                    cmd.ExecuteNonQuery()
                End If

                'Inserting limit value
                If tbLimitValueAnFor.Text <> "" Then
                    ' The limit value is stored as an Objects_data row with Parameter
                    ' 'limit_anfor' and a NULL Depth.
                    sSQL = "INSERT INTO Objects_data (OID, Short_name, Area, Parameter, Depth, ValPar) VALUES (" & iOID & ", @Name, @Area, 'limit_anfor', null, @ValPar);"
                    cmd = New MySqlCommand(sSQL, conn)
                    cmd.Parameters.AddWithValue("@Name", sName)
                    cmd.Parameters.AddWithValue("@Area", sArea)
                    cmd.Parameters.AddWithValue("@ValPar", tbLimitValueAnFor.Text.Replace(","c, "."c))
                    cmd.ExecuteNonQuery()
                End If

                cmd = New MySqlCommand("COMMIT;", conn)
                cmd.ExecuteNonQuery() ' apply command
                Catch
                    ' The rollback runs only if the connection is still open. The exception is
                    ' then rethrown to the caller, and Finally closes the connection in every
                    ' case.
                    If conn.State = ConnectionState.Open Then
                        cmd = New MySqlCommand("ROLLBACK;", conn)
                        cmd.ExecuteNonQuery()
                    End If
                    Throw
                Finally
                    conn.Close()
                End Try

                'Reading new DGV
                ReadObject(sArea, sType)

                'Registring areas edited
                Dim tList As New List(Of String)
                tList.Add(sArea)
                tList.Add(sType)
                sAreasEdited.Add(tList)

                myStatusLabel.Text = LocRM.GetString("Ready")
                Me.Refresh()

                Cursor.Current = Cursors.Default
            End If
        End If
    End Sub

    Private Sub btPaste_Click(sender As Object, e As EventArgs) Handles btPaste.Click
        ' A Nothing result from PasteClipboard leaves the grid unchanged.
        Dim DT As DataTable = PasteClipboard()
        If Not IsNothing(DT) Then
            FillDGVBatchBHs(DT)
            Me.Refresh()
        End If
    End Sub

    Private Sub btClear_Click(sender As Object, e As EventArgs) Handles btClear.Click
        ' The DataSource is detached first because DataGridView refuses Rows.Clear while it is
        ' data-bound. The columns are then cleared so the next paste can build its own columns.
        dgvBatchBHs.DataSource = Nothing
        dgvBatchBHs.Rows.Clear()
        dgvBatchBHs.Columns.Clear()
    End Sub
End Class
