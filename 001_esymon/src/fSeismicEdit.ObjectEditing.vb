' Runs the parts of the seismic editing form that add, inspect and record changes to monitoring
' objects in a MySQL database through the shared connection conn. Choosing an area loads its
' monitoring types, authors, value types and parameters, and choosing a type loads its objects
' through ReadObject. New objects come either from the single-entry fields or from a pasted grid
' whose first row holds column labels. Each new object is written to Objects_pnts inside a
' transaction, then given an order entry and an optional RL entry. Every area and type pair that
' receives new objects is appended to sAreasEdited, which AreasEdited exposes without duplicates.
Imports System.ComponentModel
Imports MySql.Data.MySqlClient

Partial Public Class fSeismicEdit
    Inherits Form

    ''' <summary>
    ''' Each inner list is turned into one tab-joined key, and the first list of each group is kept,
    ''' so the result keeps the order of first insertion.
    ''' </summary>
    Public ReadOnly Property AreasEdited As List(Of List(Of String))
        Get
            ' The inner lists are compared by their strings, so an area and type pair added twice
            ' is returned once.
            Return sAreasEdited.GroupBy(Function(l) String.Join(vbTab, l)).Select(Function(g) g.First()).ToList()
        End Get
    End Property

    ''' <summary>
    ''' Sets every caption from the localized resources, then fills the area list; when AreaName
    ''' matches an item, that area is preselected and the combo is locked.
    ''' </summary>
    Private Sub fSeismicEdit_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Me.Text = LocRM.GetString("sLbl1_fSeismicEdit")
        tpEditBHs.Text = LocRM.GetString("sMsg21_fInklinoEdit")
        tpSeismicData.Text = LocRM.GetString("sLbl2_fSeismicEdit")

        Label1.Text = LocRM.GetString("Area") & ":"
        Label2.Text = LocRM.GetString("TypMon") & ":"
        Label3.Text = LocRM.GetString("sLbl26_fGTMGeolDok") & ":"
        Label31.Text = LocRM.GetString("sLbl11_fHGEdit") & ":"
        tpAddSingle.Text = LocRM.GetString("sLbl10_fAdd_Object")
        tpAddBatch.Text = LocRM.GetString("sLbl11_fAdd_Object")
        tpDelete.Text = LocRM.GetString("sLbl12_fAdd_Object")

        Label12.Text = LocRM.GetString("sLbl2_fAdd_Object") & ":"
        Label4.Text = LocRM.GetString("sLbl3_fAdd_Object") & ":"
        Label5.Text = LocRM.GetString("sLbl4_fAdd_Object") & ":"
        Label7.Text = LocRM.GetString("sLbl6_fAdd_Object") & " (" & LocRM.GetString("mamsl") & "):"
        Label8.Text = LocRM.GetString("sLbl7_fAdd_Object") & ":"
        Label6.Text = LocRM.GetString("Description") & ":"
        btCreate.Text = LocRM.GetString("sMsg15_fInklinoEdit")
        btPaste.Text = LocRM.GetString("Paste")
        btClear.Text = LocRM.GetString("sLbl14_fAdd_Object")
        btAddBHs.Text = LocRM.GetString("sMsg16_fInklinoEdit")

        Label18.Text = LocRM.GetString("sLbl2_fAdd_Object") & ":"
        btDelete.Text = LocRM.GetString("sMsg17_fInklinoEdit")
        tsmiDelete.Text = LocRM.GetString("sMsg17_fInklinoEdit")

        tpAddSeisdata.Text = LocRM.GetString("sLbl4_fInklinoEdit")
        btPasSeisData.Text = LocRM.GetString("Paste")
        btCleSeisData.Text = LocRM.GetString("sLbl14_fAdd_Object")
        btCheckSeisData.Text = LocRM.GetString("sLbl6_fGTMGeolDok")
        btSaveSeisData.Text = LocRM.GetString("sMsg20_fInklinoEdit")

        Label9.Text = "* " & LocRM.GetString("sMsg5_fSeismicEdit")

        myStatusLabel.Text = LocRM.GetString("Ready")


        ' ReadArea must run before the matching loop below, because the loop only looks at items
        ' already in cbArea.
        ReadArea()

        If Not IsNothing(AreaName) Or AreaName <> "" Then
            For i As Integer = 0 To cbArea.Items.Count - 1
                If cbArea.Items(i).ToString = AreaName Then
                    ' Assigning SelectedItem raises cbArea_SelectedIndexChanged, so the matching
                    ' area's monitoring types, CRS, authors and tables load here too; with several
                    ' equal items, the last match stays selected.
                    cbArea.SelectedItem = cbArea.Items(i)
                    cbArea.Enabled = False
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Stretches the progress bar over the right-hand part of the split container, less a 25 pixel
    ''' margin; a width of 1000 with the splitter at 300 gives 675.
    ''' </summary>
    Private Sub fSeismicEdit_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged
        ProgressBar1.Width = SplitContainer1.Width - SplitContainer1.SplitterDistance - 25
        StatusStrip1.Refresh()
    End Sub

    ''' <summary>
    ''' Uses the same width formula as the resize handler, so the bar also follows the splitter when
    ''' it is dragged.
    ''' </summary>
    Private Sub SplitContainer1_SplitterMoved(sender As Object, e As SplitterEventArgs) Handles SplitContainer1.SplitterMoved
        ProgressBar1.Width = SplitContainer1.Width - SplitContainer1.SplitterDistance - 25
        StatusStrip1.Refresh()
    End Sub

    ''' <summary>
    ''' Reloads everything that depends on the area: monitoring types, the CRS label, authors, value
    ''' types and the parameter table.
    ''' </summary>
    Private Sub cbArea_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbArea.SelectedIndexChanged
        If Not IsNothing(cbArea.SelectedItem) Then
            ReadTypMonit(cbArea.SelectedItem)

            ' Single quotes are doubled because DataTable.Select parses the filter as an
            ' expression; an area named O'Hara becomes 'O''Hara'. The code then reads row 0, so it
            ' expects dtAreaEPSG to hold a row for every listed area.
            Dim myRowArea() As DataRow = dtAreaEPSG.Select("Area = '" & cbArea.SelectedItem.ToString.Replace("'", "''") & "'")
            Dim myCRS As String

            ' The EPSG code and description are used when present; a null epsgE falls back to the
            ' ESRI code and description of the same row.
            If IsDBNull(myRowArea(0)("epsgE")) Then
                myCRS = "EPSG: " & myRowArea(0)("esriE") & ", Description: " & myRowArea(0)("esriD")
            Else
                myCRS = "EPSG: " & myRowArea(0)("epsgE") & ", Description: " & myRowArea(0)("epsgD")
            End If

            Label11.Text = "CRS: " & myCRS

            ReadAuthor()
            ReadValueTypes()
            ReadParamTable()
        End If
    End Sub

    ''' <summary>
    ''' Lists the objects of the chosen area and monitoring type; the area is read from cbArea at
    ''' this moment.
    ''' </summary>
    Private Sub cbMonit_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbMonit.SelectedIndexChanged
        If Not IsNothing(cbMonit.SelectedItem) Then
            ReadObject(cbArea.SelectedItem, cbMonit.SelectedItem)
        End If
    End Sub

    ''' <summary>
    ''' Opens the author editor for the current area, then reloads the authors and selects the entry
    ''' the dialog returned, or clears the selection when it returned an empty string.
    ''' </summary>
    Private Sub btEditAuthor_Click(sender As Object, e As EventArgs) Handles btEditAuthor.Click

        If Not IsNothing(cbArea.SelectedItem) Then
            Dim myAddTypMonit = New fAdd_TypMon(cbArea.SelectedItem.ToString, "Authors")
            myAddTypMonit.ShowDialog()
            Dim myOrigSelection As String = myAddTypMonit.sOutputType

            ReadAuthor()

            If myOrigSelection = "" Then
                cbAuthor.SelectedItem = Nothing
            Else
                cbAuthor.SelectedItem = myOrigSelection
            End If

        Else
            ' With no area chosen, the editor still opens with an empty area, but the author list
            ' is not reloaded afterwards.
            Dim myAddTypMonit = New fAdd_TypMon("", "Authors")
            myAddTypMonit.ShowDialog()
        End If

    End Sub

    ''' <summary>
    ''' Adds one object from the single-entry fields: checks the input, refuses a name already used
    ''' in the area, inserts the object, appends it to the display order, optionally stores its RL,
    ''' and then refreshes the object list.
    ''' </summary>
    Private Sub btCreate_Click(sender As Object, e As EventArgs) Handles btCreate.Click

        If CheckInput() = False Then
            myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
            StatusStrip1.Refresh()
        Else
            Cursor.Current = Cursors.WaitCursor

            Dim myXname As String = tbName.Text
            ' Commas become dots so values typed with a decimal comma are sent in dot-decimal
            ' form; 12,5 is sent as 12.5.
            Dim myX As String = tbX.Text.Replace(",", ".")
            Dim myY As String = tbY.Text.Replace(",", ".")

            Dim myArea As String = cbArea.SelectedItem.ToString
            Dim myTyp As String = cbMonit.SelectedItem.ToString

            ' These strings are placed straight into the SQL text, where they act as NULL literals
            ' for Tube, Mouth and Stope.
            Dim myTube As String = "null"
            Dim myMouth As String = "null"
            Dim myStope As String = "null"

            Dim mySQL As String
            Dim myDT As DataTable
            Dim myDA As MySqlDataAdapter

            'check for duplicate
            mySQL = "SELECT Short_name FROM Objects_pnts WHERE Area=@Area AND Short_name=@Short_name;"
            myDA = New MySqlDataAdapter(mySQL, conn)
            myDA.SelectCommand.Parameters.AddWithValue("@Area", myArea)
            myDA.SelectCommand.Parameters.AddWithValue("@Short_name", myXname)
            myDT = New DataTable
            myDT.Clear()
            myDA.Fill(myDT)

            If myDT.Rows.Count > 0 Then
                MsgBox(LocRM.GetString("myObject") & " '" & myXname & "' " & LocRM.GetString("sMsg3_fAdd_Object"), vbExclamation + vbOKOnly, LocRM.GetString("sLbl1_fSeismicEdit"))
                myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
                StatusStrip1.Refresh()
            Else
                myStatusLabel.Text = LocRM.GetString("sMsg17_fAdd_Object")
                StatusStrip1.Refresh()

                ' An empty description is stored as NULL instead of an empty string.
                Dim myDesc As Object = DBNull.Value
                If tbDesc.Text <> "" Then
                    myDesc = tbDesc.Text
                End If

                ' The insert and LAST_INSERT_ID must run on the same open session, because MySQL
                ' returns the id generated on that connection; the transaction keeps them together
                ' until COMMIT.
                Dim MyCMD As New MySqlCommand("START TRANSACTION;", conn)
                Dim myOID As Integer
                Try
                conn.Open()
                MyCMD.ExecuteNonQuery()

                mySQL = "INSERT INTO Objects_pnts ( OID, OrigID, Short_name, Area, Type, Lat_dec, Lon_dec, Tube, Mouth, Stope, Description ) VALUES ( null, null, @Short_name, @Area, @Type, @Lat_dec, @Lon_dec, " & myTube & ", " & myMouth & ", " & myStope & ", @Description );"
                MyCMD = New MySqlCommand(mySQL, conn)
                MyCMD.Parameters.AddWithValue("@Short_name", myXname)
                MyCMD.Parameters.AddWithValue("@Area", myArea)
                MyCMD.Parameters.AddWithValue("@Type", myTyp)
                ' Y is stored as latitude and X as longitude.
                MyCMD.Parameters.AddWithValue("@Lat_dec", myY)
                MyCMD.Parameters.AddWithValue("@Lon_dec", myX)
                MyCMD.Parameters.AddWithValue("@Description", myDesc)
                MyCMD.ExecuteNonQuery()

                myDA = New MySqlDataAdapter("SELECT LAST_INSERT_ID() AS OID;", conn)
                myDT = New DataTable
                myDT.Clear()
                myDA.Fill(myDT)
                myOID = myDT.Rows(0)("OID")

                MyCMD = New MySqlCommand("COMMIT;", conn)
                MyCMD.ExecuteNonQuery()
                conn.Close()
                Catch
                    RollbackOpenTransaction()
                    Throw
                End Try

                ' The new object goes after the current highest order; an empty OrderObjects gives
                ' a NULL maximum, treated as 0, so the first object gets order 1.
                mySQL = "SELECT Max(Ord) AS Maximum FROM OrderObjects;"
                myDT = New DataTable
                myDA = New MySqlDataAdapter(mySQL, conn)
                myDT.Clear()
                myDA.Fill(myDT)
                Dim myOrder As Integer = If(IsDBNull(myDT.Rows(0)(0)), 0, myDT.Rows(0)(0)) + 1

                ' This insert and the RL insert below run after the commit on their own connection
                ' openings, so the Objects_pnts row is already stored if either of them throws.
                mySQL = "INSERT INTO OrderObjects ( OID, Ord, Short_name, Area ) VALUES ( " & myOID & ", " & myOrder & ", @Short_name, @Area );"
                MyCMD = New MySqlCommand(mySQL, conn)
                MyCMD.Parameters.AddWithValue("@Short_name", myXname)
                MyCMD.Parameters.AddWithValue("@Area", myArea)
                conn.Open()
                MyCMD.ExecuteNonQuery()
                conn.Close()

                ' An RL row is written only when an RL value was entered; the date text is parsed
                ' with CDate under the current culture and stored as yyyy-MM-dd.
                If tbRL.Text <> "" Then
                    Dim myDate As String = Format(CDate(tbDatRL.Text), "yyyy-MM-dd")
                    Dim myRL As String = tbRL.Text.Replace(",", ".")

                    mySQL = "INSERT INTO ObjectsRL ( OID, Short_name, myDate, RL ) VALUES ( " & myOID & ", @Short_name, @myDate, @RL );"
                    MyCMD = New MySqlCommand(mySQL, conn)
                    MyCMD.Parameters.AddWithValue("@Short_name", myXname)
                    MyCMD.Parameters.AddWithValue("@myDate", myDate)
                    MyCMD.Parameters.AddWithValue("@RL", myRL)
                    conn.Open()
                    MyCMD.ExecuteNonQuery()
                    conn.Close()
                End If

                ReadObject(myArea, myTyp)

                ' Records the area and type pair so callers reading AreasEdited know which lists
                ' changed.
                Dim myLS As New List(Of String)
                myLS.Add(myArea)
                myLS.Add(myTyp)
                sAreasEdited.Add(myLS)

                myStatusLabel.Text = LocRM.GetString("Ready")
                StatusStrip1.Refresh()

                Cursor.Current = Cursors.Default
            End If
        End If

    End Sub

    ''' <summary>
    ''' Loads clipboard data into the batch grid; when PasteClipboard returns Nothing the grid is
    ''' left as it was.
    ''' </summary>
    Private Sub btPaste_Click(sender As Object, e As EventArgs) Handles btPaste.Click
        Dim myDataFromClipboard As DataTable = PasteClipboard()

        If Not IsNothing(myDataFromClipboard) Then
            FillDGVBatchBHs(myDataFromClipboard)
            Me.Refresh()
        End If
    End Sub

    Private Sub btClear_Click(sender As Object, e As EventArgs) Handles btClear.Click
        ' The data source is cleared first, because Rows.Clear throws while a DataGridView is
        ' bound.
        dgvBatchBHs.DataSource = Nothing
        dgvBatchBHs.Rows.Clear()
        dgvBatchBHs.Columns.Clear()
    End Sub

    ''' <summary>
    ''' Adds many objects from the pasted grid. Row 0 names the columns, data is read from row 2
    ''' onward, and each object gets the same three steps as a single insert.
    ''' </summary>
    Private Sub btAddBHs_Click(sender As Object, e As EventArgs) Handles btAddBHs.Click

        ' With fewer than three rows there is no row at index 2 or later to import.
        If dgvBatchBHs.Rows.Count < 3 Then
            MsgBox(LocRM.GetString("sMsg7_fAdd_Object"), vbExclamation + vbOKOnly, LocRM.GetString("sLbl1_fSeismicEdit"))
            myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
            StatusStrip1.Refresh()
        Else
            VycistitDGV(dgvBatchBHs)

            If CheckInputBatch() = False Then
                MsgBox(LocRM.GetString("sMsg9_fAdd_Object") & ".", vbExclamation + vbOKOnly, LocRM.GetString("sLbl1_fSeismicEdit"))
                myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
                StatusStrip1.Refresh()
            Else
                Dim myColNameIdx As Integer
                Dim myColXIdx As Integer
                Dim myColYIdx As Integer

                ' The optional columns start at -1 so that a missing RL, date or description
                ' column is skipped during import.
                Dim myColMDIdx As Integer = -1
                Dim myColDateIdx As Integer = -1
                Dim myColDescIdx As Integer = -1

                ' Maps columns by the labels in row 0. Name, description, RL and date are matched
                ' against localized labels, while X and Y must carry the fixed labels Longitude_X
                ' and Latitude_Y.
                For i = 0 To dgvBatchBHs.Columns.Count - 1
                    Dim myCell = New DataGridViewComboBoxCell()
                    myCell = dgvBatchBHs.Rows(0).Cells(i)

                    If LocRM.GetString("myName") = myCell.Value Then
                        myColNameIdx = i
                    End If
                    If myCell.Value = "Longitude_X" Then
                        myColXIdx = i
                    End If
                    If myCell.Value = "Latitude_Y" Then
                        myColYIdx = i
                    End If

                    If myCell.Value = LocRM.GetString("sLbl6_fAdd_Object") Then
                        myColMDIdx = i
                    End If
                    If myCell.Value = LocRM.GetString("myDate") Then
                        myColDateIdx = i
                    End If
                    If LocRM.GetString("Description") = myCell.Value Then
                        myColDescIdx = i
                    End If
                Next

                ProgressBar1.Minimum = 0
                ' The loop below runs once per row from index 2, which is Rows.Count - 2 times, so
                ' the bar reaches its maximum on the last row; 5 rows give indices 2 to 4 and a
                ' maximum of 3.
                ProgressBar1.Maximum = dgvBatchBHs.Rows.Count - 2

                Dim mySQL As String = "SELECT Max(Ord) AS Maximum FROM OrderObjects;"
                Dim myDT As New DataTable
                Dim myDA As New MySqlDataAdapter(mySQL, conn)
                myDT.Clear()
                myDA.Fill(myDT)
                ' The base order is read once for the whole batch. If the highest order is 10,
                ' myOrder is 11.
                Dim myOrder As Integer = If(IsDBNull(myDT.Rows(0)(0)), 0, myDT.Rows(0)(0)) + 1

                Dim myArea As String = cbArea.SelectedItem
                Dim myTyp As String = cbMonit.SelectedItem

                For actItem As Integer = 2 To dgvBatchBHs.Rows.Count - 1
                    myStatusLabel.Text = LocRM.GetString("sMsg25_fAdd_Object") & " " & dgvBatchBHs.Rows(actItem).Cells(myColNameIdx).Value.ToString
                    StatusStrip1.Refresh()

                    Dim myXname As String = dgvBatchBHs.Rows(actItem).Cells(myColNameIdx).Value.ToString
                    Dim myX As String = dgvBatchBHs.Rows(actItem).Cells(myColXIdx).Value.ToString.Replace(",", ".")
                    Dim myY As String = dgvBatchBHs.Rows(actItem).Cells(myColYIdx).Value.ToString.Replace(",", ".")

                    Dim myDesc As Object = DBNull.Value

                    ' A description cell that is Nothing, DBNull or empty leaves the value as
                    ' NULL.
                    If myColDescIdx >= 0 Then
                        If Not IsNothing(dgvBatchBHs.Rows(actItem).Cells(myColDescIdx).Value) Then
                            If Not IsDBNull(dgvBatchBHs.Rows(actItem).Cells(myColDescIdx).Value) Then
                                If dgvBatchBHs.Rows(actItem).Cells(myColDescIdx).Value.ToString <> "" Then
                                    myDesc = dgvBatchBHs.Rows(actItem).Cells(myColDescIdx).Value.ToString
                                End If

                            End If
                        End If
                    End If

                    ' Each row gets its own transaction, so rows imported before a failing row
                    ' stay committed and the exception stops the loop.
                    Dim MyCMD As New MySqlCommand("START TRANSACTION;", conn)
                    Dim myOID As Integer
                    Try
                    conn.Open()
                    MyCMD.ExecuteNonQuery()

                    mySQL = "INSERT INTO Objects_pnts ( OID, OrigID, Short_name, Area, Type, Lat_dec, Lon_dec, Description ) VALUES ( null, null, @Short_name, @Area, @Type, @Lat_dec, @Lon_dec, @Description );"
                    MyCMD = New MySqlCommand(mySQL, conn)
                    MyCMD.Parameters.AddWithValue("@Short_name", myXname)
                    MyCMD.Parameters.AddWithValue("@Area", myArea)
                    MyCMD.Parameters.AddWithValue("@Type", myTyp)
                    MyCMD.Parameters.AddWithValue("@Lat_dec", myY)
                    MyCMD.Parameters.AddWithValue("@Lon_dec", myX)
                    MyCMD.Parameters.AddWithValue("@Description", myDesc)

                    MyCMD.ExecuteNonQuery()

                    myDA = New MySqlDataAdapter("SELECT LAST_INSERT_ID() AS OID;", conn)
                    myDT = New DataTable
                    myDT.Clear()
                    myDA.Fill(myDT)
                    myOID = myDT.Rows(0)("OID")

                    MyCMD = New MySqlCommand("COMMIT;", conn)
                    MyCMD.ExecuteNonQuery()
                    conn.Close()
                    Catch
                        RollbackOpenTransaction()
                        Throw
                    End Try

                    ' The order adds the grid row index to the base, so with a base of 11 the
                    ' first data row at index 2 gets 13 and the next gets 14.
                    mySQL = "INSERT INTO OrderObjects ( OID, Ord, Short_name, Area ) VALUES ( " & myOID & ", " & myOrder + actItem & ", @Short_name, @Area );"
                    MyCMD = New MySqlCommand(mySQL, conn)
                    MyCMD.Parameters.AddWithValue("@Short_name", myXname)
                    MyCMD.Parameters.AddWithValue("@Area", myArea)
                    conn.Open()
                    MyCMD.ExecuteNonQuery()
                    conn.Close()

                    ' An RL row is written only when both the RL and date columns exist and both
                    ' cells of this row hold values; the string null marks a missing value and
                    ' causes the row to be skipped.
                    If myColMDIdx >= 0 Then
                        If myColDateIdx >= 0 Then
                            Dim myRL As String = "null"

                            If Not IsNothing(dgvBatchBHs.Rows(actItem).Cells(myColMDIdx).Value) Then
                                If Not IsDBNull(dgvBatchBHs.Rows(actItem).Cells(myColMDIdx).Value) Then
                                    If dgvBatchBHs.Rows(actItem).Cells(myColMDIdx).Value.ToString <> "" Then
                                        myRL = dgvBatchBHs.Rows(actItem).Cells(myColMDIdx).Value.ToString.Replace(",", ".")
                                    End If
                                End If
                            End If


                            Dim myDatum As String = "null"

                            If Not IsNothing(dgvBatchBHs.Rows(actItem).Cells(myColDateIdx).Value) Then
                                If Not IsDBNull(dgvBatchBHs.Rows(actItem).Cells(myColDateIdx).Value) Then
                                    If dgvBatchBHs.Rows(actItem).Cells(myColDateIdx).Value.ToString <> "" Then
                                        ' The date cell is parsed with CDate under the current
                                        ' culture and stored as yyyy-MM-dd.
                                        myDatum = Format(CDate(dgvBatchBHs.Rows(actItem).Cells(myColDateIdx).Value.ToString), "yyyy-MM-dd")
                                    End If
                                End If
                            End If

                            If myRL = "null" Or myDatum = "null" Then
                                'ignore
                            Else
                                mySQL = "INSERT INTO ObjectsRL ( OID, Short_name, myDate, RL ) VALUES ( " & myOID & ", @Short_name, @myDate, @RL );"
                                MyCMD = New MySqlCommand(mySQL, conn)
                                MyCMD.Parameters.AddWithValue("@Short_name", myXname)
                                MyCMD.Parameters.AddWithValue("@myDate", myDatum)
                                MyCMD.Parameters.AddWithValue("@RL", myRL)
                                conn.Open()
                                MyCMD.ExecuteNonQuery()
                                conn.Close()
                            End If
                        End If
                    End If

                    ProgressBar1.Increment(1)
                    StatusStrip1.Refresh()
                Next

                ' The pair is recorded once for the whole batch, after every row has been
                ' inserted.
                Dim myLS As New List(Of String)
                myLS.Add(myArea)
                myLS.Add(myTyp)
                sAreasEdited.Add(myLS)

                If Not IsNothing(cbArea.SelectedItem) Then
                    ReadObject(cbArea.SelectedItem.ToString, cbMonit.SelectedItem)
                End If

                myStatusLabel.Text = LocRM.GetString("Ready")
                StatusStrip1.Refresh()

                Cursor.Current = Cursors.Default
            End If

        End If
    End Sub

    ''' <summary>
    ''' Shows every stored field of the chosen object as a transposed table. Each column of
    ''' Objects_pnts becomes a row, the Item column holds the field name, and each matching record
    ''' adds a Value_n column.
    ''' </summary>
    Private Sub cbObject_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbObject.SelectedIndexChanged

        If Not IsNothing(cbObject.SelectedItem) Then
            Dim myArea As String = cbArea.SelectedItem.ToString
            Dim myObjec As String = cbObject.SelectedItem.ToString
            Dim mySQL As String = "SELECT * FROM Objects_pnts WHERE Area = @Area AND Short_name = @Short_name;"
            Dim myDA As New MySqlDataAdapter(mySQL, conn)
            myDA.SelectCommand.Parameters.AddWithValue("@Area", myArea)
            myDA.SelectCommand.Parameters.AddWithValue("@Short_name", myObjec)
            Dim myDT As New DataTable

            myDT.Clear()
            myDA.Fill(myDT)

            Dim newDT = New DataTable
            Dim newCol = New DataColumn
            newCol.ColumnName = "Item"
            newCol.DataType = Type.GetType("System.String")
            newDT.Columns.Add(newCol)

            Dim myCount As Integer = 0

            ' One Value_n column is added per returned record; a single match gives the columns
            ' Item and Value_1.
            For Each row As DataRow In myDT.Rows
                myCount += 1
                newCol = New DataColumn
                newCol.ColumnName = "Value_" & myCount
                newCol.DataType = Type.GetType("System.String")
                newDT.Columns.Add(newCol)
            Next

            ' For each source column a row is built; the value of record k goes into Value_k, so
            ' the numbering matches the columns made above.
            For actColumn As Integer = 0 To myDT.Columns.Count - 1
                Dim newRow = newDT.NewRow

                newRow("Item") = myDT.Columns(actColumn).ColumnName

                For actRow As Integer = 0 To myDT.Rows.Count - 1
                    newRow("Value_" & actRow + 1) = myDT.Rows(actRow).Item(actColumn)
                Next
                newDT.Rows.Add(newRow)
            Next

            ' Selection is set to row headers before binding and switched to column headers at the
            ' end, because ColumnHeaderSelect cannot be set while any column still uses automatic
            ' sorting.
            dgvObject.SelectionMode = DataGridViewSelectionMode.RowHeaderSelect

            dgvObject.DataSource = newDT

            For Each col As DataGridViewColumn In dgvObject.Columns
                col.SortMode = DataGridViewColumnSortMode.NotSortable
            Next

            ' Field names are copied into the row headers so the Item column can be hidden and
            ' still be read.
            For Each myRow As DataGridViewRow In dgvObject.Rows
                myRow.HeaderCell.Value = myRow.Cells(0).Value
            Next

            dgvObject.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders

            dgvObject.Columns(0).Visible = False

            dgvObject.SelectionMode = DataGridViewSelectionMode.ColumnHeaderSelect

        End If

    End Sub

    ''' <summary>
    ''' A right click on the header of any value column assigns the delete context menu. Index 0 is
    ''' the hidden Item column, so it is excluded, and nothing here clears the menu again.
    ''' </summary>
    Private Sub dgvObject_MouseDown(sender As Object, e As MouseEventArgs) Handles dgvObject.MouseDown
        If e.Button = MouseButtons.Right Then
            Dim hti As DataGridView.HitTestInfo = dgvObject.HitTest(e.X, e.Y)
            If hti.Type = DataGridViewHitTestType.ColumnHeader Then
                If hti.ColumnIndex > 0 Then
                    dgvObject.ContextMenuStrip = ContextMenuStrip1
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rolls back only when the connection is still open, which is the case when a step failed
    ''' between START TRANSACTION and the close after COMMIT.
    ''' </summary>
    Private Sub RollbackOpenTransaction()
        If conn.State = ConnectionState.Open Then
            Try
                Dim myRB As New MySqlCommand("ROLLBACK;", conn)
                myRB.ExecuteNonQuery()
            Finally
                conn.Close()
            End Try
        End If
    End Sub
End Class
