' Reshapes a spreadsheet import held in the form-level dtImportTable into a table of named text
' columns, with one method per logger layout. Each method first builds the target columns, then
' walks every imported row, copying cells by fixed source position and deriving extra values from
' numeric cells, and finally points dtImportTable at the new table. The ZL6 method also reads the
' selected object's Objects_data rows from MySQL through conn, keeps them in dtObjectData, and
' adds one soil column pair for each Parameter value from 1 to 5 that it finds. dtImportTable must
' already hold the raw import in the column order these methods index before either is called.
Imports MySql.Data.MySqlClient

Partial Public Class fMeteo
    Inherits Form

#Region "Meteo data import - ZENTRA Cloud sensor"
    ''' <summary>
    ''' Fixed output columns 0 to 8 must keep this order, because the row loop writes them by index.
    ''' Source cells 0, 1 and 2 go to outputs 0, 1 and 2; sources 5, 6, 7, 8 and 10 go to outputs 3
    ''' to 7; sources 9 and 15 produce output 8. Source cells 3, 4 and 11 to 14 are never copied.
    ''' </summary>
    Private Sub OrganizeZentraZL6XLSXTable()
        ' ------------------------------------
        ' Crea tabella adeguata al suo utilizzo
        ' ------------------------------------
        Dim dtTempTable As New DataTable
        Dim dcColumnNew As DataColumn

        dtTempTable.Clear()

        ' Every column is typed String, so copied cells and computed numbers are stored as text in
        ' the current culture's format.
        dcColumnNew = New DataColumn
        dcColumnNew.ColumnName = "Date/Time"   ' 0
        dcColumnNew.DataType = Type.GetType("System.String")
        dtTempTable.Columns.Add(dcColumnNew)

        dcColumnNew = New DataColumn
        dcColumnNew.ColumnName = "Solar Radiation W/m2 ATMOS 41 P1"
        dcColumnNew.DataType = Type.GetType("System.String")
        dtTempTable.Columns.Add(dcColumnNew)

        dcColumnNew = New DataColumn
        dcColumnNew.ColumnName = "Precipitation mm ATMOS 41 P1"
        dcColumnNew.DataType = Type.GetType("System.String")
        dtTempTable.Columns.Add(dcColumnNew)


        dcColumnNew = New DataColumn
        dcColumnNew.ColumnName = "Wind Direction° ATMOS 41 P1"
        dcColumnNew.DataType = Type.GetType("System.String")
        dtTempTable.Columns.Add(dcColumnNew)

        dcColumnNew = New DataColumn
        dcColumnNew.ColumnName = "Wind Speed m/s ATMOS 41 P1"
        dcColumnNew.DataType = Type.GetType("System.String")
        dtTempTable.Columns.Add(dcColumnNew)

        dcColumnNew = New DataColumn
        dcColumnNew.ColumnName = "Gust Speed m/s ATMOS 41 P1"
        dcColumnNew.DataType = Type.GetType("System.String")
        dtTempTable.Columns.Add(dcColumnNew)

        dcColumnNew = New DataColumn
        dcColumnNew.ColumnName = "Air Temperature °C ATMOS 41 P1"
        dcColumnNew.DataType = Type.GetType("System.String")
        dtTempTable.Columns.Add(dcColumnNew)


        dcColumnNew = New DataColumn
        dcColumnNew.ColumnName = "Atmospheric Pressure kPa ATMOS 41 P1"
        dcColumnNew.DataType = Type.GetType("System.String")
        dtTempTable.Columns.Add(dcColumnNew)

        dcColumnNew = New DataColumn
        dcColumnNew.ColumnName = "Relative Humidity calculated" ' calcolata da Air temperature e Vapor pressure
        dcColumnNew.DataType = Type.GetType("System.String")
        dtTempTable.Columns.Add(dcColumnNew)

        ' .. per tutti i livelli di Teros 11 inserite ....
        Dim id_obj As Long = dgvSensors.Tag

        Dim sqlObjData As String = "SELECT OID, Short_name, Parameter, ValPar FROM Objects_data WHERE OID = " & id_obj & " ORDER BY Parameter;"
        'Create a data adapter object to retrieve the data from the database
        Dim MyObjectDataAdapter As New MySqlDataAdapter(sqlObjData, conn)
        ' dtObjectData is a form-level field. It is rebuilt on each call and read again for every
        ' row in the loop below, so the columns added here and the cells filled there stay in
        ' step.
        dtObjectData = New DataTable
        dtObjectData.Clear()
        MyObjectDataAdapter.Fill(dtObjectData)
        ' With no Objects_data rows, the table keeps only the nine fixed columns. Each soil Select
        ' in the row loop then finds nothing, so no soil cells are written.
        If dtObjectData.Rows.Count > 0 Then

            Dim drSelectObjData() As DataRow

            ' Parameter value k from 1 to 5 adds the column pair for probe P(k+1). Several rows
            ' with the same Parameter still add the pair once, since only Count > 0 is tested.
            ' Gaps are allowed: if only '1' and '3' are present, P2 and P4 are added and P3 is
            ' not.
            drSelectObjData = dtObjectData.Select("Parameter = " & "'1'")
            If drSelectObjData.Count > 0 Then

                dcColumnNew = New DataColumn
                dcColumnNew.ColumnName = "Water Content m3/m3 TEROS 11 P2"
                dcColumnNew.DataType = Type.GetType("System.String")
                dtTempTable.Columns.Add(dcColumnNew)

                dcColumnNew = New DataColumn
                dcColumnNew.ColumnName = "Soil Temperature °C TEROS 11 P2"
                dcColumnNew.DataType = Type.GetType("System.String")
                dtTempTable.Columns.Add(dcColumnNew)
            End If

            drSelectObjData = dtObjectData.Select("Parameter = " & "'2'")
            If drSelectObjData.Count > 0 Then

                dcColumnNew = New DataColumn
                dcColumnNew.ColumnName = "Water Content m3/m3 TEROS 11 P3"
                dcColumnNew.DataType = Type.GetType("System.String")
                dtTempTable.Columns.Add(dcColumnNew)

                dcColumnNew = New DataColumn
                dcColumnNew.ColumnName = "Soil Temperature °C TEROS 11 P3"
                dcColumnNew.DataType = Type.GetType("System.String")
                dtTempTable.Columns.Add(dcColumnNew)
            End If

            drSelectObjData = dtObjectData.Select("Parameter = " & "'3'")
            If drSelectObjData.Count > 0 Then

                dcColumnNew = New DataColumn
                dcColumnNew.ColumnName = "Water Content m3/m3 TEROS 11 P4"
                dcColumnNew.DataType = Type.GetType("System.String")
                dtTempTable.Columns.Add(dcColumnNew)


                dcColumnNew = New DataColumn
                dcColumnNew.ColumnName = "Soil Temperature °C TEROS 11 P4"
                dcColumnNew.DataType = Type.GetType("System.String")
                dtTempTable.Columns.Add(dcColumnNew)
            End If

            drSelectObjData = dtObjectData.Select("Parameter = " & "'4'")
            If drSelectObjData.Count > 0 Then


                dcColumnNew = New DataColumn
                dcColumnNew.ColumnName = "Water Content m3/m3 TEROS 11 P5"
                dcColumnNew.DataType = Type.GetType("System.String")
                dtTempTable.Columns.Add(dcColumnNew)

                dcColumnNew = New DataColumn
                dcColumnNew.ColumnName = "Soil Temperature °C TEROS 11 P5"
                dcColumnNew.DataType = Type.GetType("System.String")
                dtTempTable.Columns.Add(dcColumnNew)
            End If

            drSelectObjData = dtObjectData.Select("Parameter = " & "'5'")
            If drSelectObjData.Count > 0 Then

                dcColumnNew = New DataColumn
                dcColumnNew.ColumnName = "Water Content m3/m3 TEROS 11 P6"
                dcColumnNew.DataType = Type.GetType("System.String")
                dtTempTable.Columns.Add(dcColumnNew)


                dcColumnNew = New DataColumn
                dcColumnNew.ColumnName = "Soil Temperature °C TEROS 11 P6"
                dcColumnNew.DataType = Type.GetType("System.String")
                dtTempTable.Columns.Add(dcColumnNew)
            End If
        End If

        '=============================
        Try
            Dim dTemp As Double
            Dim dRh As Double

            Dim objectData As DataRow()
            Dim drNew As DataRow


            ' Each source row yields exactly one output row, even when all its cells are DBNull.
            ' Output cells that are never assigned stay DBNull.
            For i As Integer = 0 To dtImportTable.Rows.Count - 1

                ' -999 marks a missing value. When TryParse fails the value is set back to
                ' -999, so a non-numeric cell is treated as missing. Parsing uses the
                ' current culture's decimal separator.
                dTemp = -999
                ' Source cells 9 and 15 are parsed only to derive output column 8; neither is
                ' copied directly.
                If Not (IsDBNull(dtImportTable.Rows(i)(9))) Then
                    If Not Double.TryParse(dtImportTable.Rows(i)(9), dTemp) Then dTemp = -999
                End If

                dRh = -999
                If Not (IsDBNull(dtImportTable.Rows(i)(15))) Then
                    If Not Double.TryParse(dtImportTable.Rows(i)(15), dRh) Then dRh = -999
                End If

                drNew = dtTempTable.NewRow

                ' Cells are copied as they are, with no parsing. A DBNull source is skipped, which
                ' leaves the target cell DBNull.
                If Not (IsDBNull(dtImportTable.Rows(i)(0))) Then
                    drNew(0) = dtImportTable.Rows(i)(0)
                End If

                If Not (IsDBNull(dtImportTable.Rows(i)(1))) Then
                    drNew(1) = dtImportTable.Rows(i)(1)
                End If

                If Not (IsDBNull(dtImportTable.Rows(i)(2))) Then
                    drNew(2) = dtImportTable.Rows(i)(2)
                End If

                ' Source cells 3 and 4 are skipped, so from here on the output index is behind the
                ' source index.
                If Not (IsDBNull(dtImportTable.Rows(i)(5))) Then
                    drNew(3) = dtImportTable.Rows(i)(5)
                End If

                If Not (IsDBNull(dtImportTable.Rows(i)(6))) Then
                    drNew(4) = dtImportTable.Rows(i)(6)
                End If

                If Not (IsDBNull(dtImportTable.Rows(i)(7))) Then
                    drNew(5) = dtImportTable.Rows(i)(7)
                End If

                If Not (IsDBNull(dtImportTable.Rows(i)(8))) Then
                    drNew(6) = dtImportTable.Rows(i)(8)
                End If

                If Not (IsDBNull(dtImportTable.Rows(i)(10))) Then
                    drNew(7) = dtImportTable.Rows(i)(10)
                End If

                ' When either input is missing or unparsable, output 8 is left DBNull. A source
                ' value of exactly -999 is also treated as missing.
                If dTemp = -999 Or dRh = -999 Then
                Else
                    ' Worked example: dTemp 20 and dRh 5 give 20 / 25 * 100 = 80, stored as "80".
                    ' When the two sum to zero, Double division raises no exception: 5 and -5 give
                    ' Infinity and 0 and 0 give NaN, and that text is stored.
                    drNew(8) = (dTemp / (dTemp + dRh)) * 100.0
                End If

                ' Output soil cells are addressed by column name, so they line up with the added
                ' columns whatever depths are configured.
                objectData = dtObjectData.Select("Parameter = " & "'1'")
                ' Parameter k reads source cells 14+2k and 15+2k: k=1 uses 16 and 17, and k=5 uses
                ' 24 and 25. If a configured level points past the end of the source columns, the
                ' index throws and the Catch ends the whole conversion.
                If objectData.Count > 0 Then
                    If Not (IsDBNull(dtImportTable.Rows(i)(16))) Then
                        drNew("Water Content m3/m3 TEROS 11 P2") = dtImportTable.Rows(i)(16)
                    End If

                    If Not (IsDBNull(dtImportTable.Rows(i)(17))) Then
                        drNew("Soil Temperature °C TEROS 11 P2") = dtImportTable.Rows(i)(17)
                    End If
                End If

                objectData = dtObjectData.Select("Parameter = " & "'2'")
                If objectData.Count > 0 Then
                    If Not (IsDBNull(dtImportTable.Rows(i)(18))) Then
                        drNew("Water Content m3/m3 TEROS 11 P3") = dtImportTable.Rows(i)(18)
                    End If

                    If Not (IsDBNull(dtImportTable.Rows(i)(19))) Then
                        drNew("Soil Temperature °C TEROS 11 P3") = dtImportTable.Rows(i)(19)
                    End If
                End If

                objectData = dtObjectData.Select("Parameter = " & "'3'")
                If objectData.Count > 0 Then
                    If Not (IsDBNull(dtImportTable.Rows(i)(20))) Then
                        drNew("Water Content m3/m3 TEROS 11 P4") = dtImportTable.Rows(i)(20)
                    End If

                    If Not (IsDBNull(dtImportTable.Rows(i)(21))) Then
                        drNew("Soil Temperature °C TEROS 11 P4") = dtImportTable.Rows(i)(21)
                    End If
                End If

                objectData = dtObjectData.Select("Parameter = " & "'4'")
                If objectData.Count > 0 Then
                    If Not (IsDBNull(dtImportTable.Rows(i)(22))) Then
                        drNew("Water Content m3/m3 TEROS 11 P5") = dtImportTable.Rows(i)(22)
                    End If

                    If Not (IsDBNull(dtImportTable.Rows(i)(23))) Then
                        drNew("Soil Temperature °C TEROS 11 P5") = dtImportTable.Rows(i)(23)
                    End If
                End If


                objectData = dtObjectData.Select("Parameter = " & "'5'")
                If objectData.Count > 0 Then
                    If Not (IsDBNull(dtImportTable.Rows(i)(24))) Then
                        drNew("Water Content m3/m3 TEROS 11 P6") = dtImportTable.Rows(i)(24)
                    End If

                    If Not (IsDBNull(dtImportTable.Rows(i)(25))) Then
                        drNew("Soil Temperature °C TEROS 11 P6") = dtImportTable.Rows(i)(25)
                    End If
                End If

                ' The row is added only after all of its cells are set, so a row that throws part
                ' way through is never added.
                dtTempTable.Rows.Add(drNew)

            Next

            ' This point is reached only if every row converted. Any exception is shown by the
            ' Catch, and dtImportTable keeps the original import and the partial table is
            ' discarded.
            dtImportTable = New DataTable
            dtImportTable.Clear()


            ' From here on, dtImportTable refers to the reshaped table, so later readers see the
            ' new column names and positions instead of the raw import.
            dtImportTable = dtTempTable


        Catch ex As Exception
            ' The method name passed here tells ShowError which conversion failed.
            ShowError(ex, "OrganizeZentraZL6XLSXTable")
        End Try
    End Sub

    ''' <summary>
    ''' Em50G layout: eleven fixed columns and no database lookup. Source 0 goes to output 0,
    ''' sources 2 and 3 to outputs 1 and 2, sources 5 to 9 to outputs 3 to 7, and source 11 to
    ''' output 10. Sources 1 and 4 produce output 8, and source 10 produces output 9.
    ''' </summary>
    Private Sub OrganizeZentraEm50GXLSXTable()
        ' ------------------------------------
        ' Crea tabella adeguata al suo utilizzo
        ' ------------------------------------
        Dim dtTempTable As New DataTable
        Dim dcColumnNew As DataColumn

        dtTempTable.Clear()

        dcColumnNew = New DataColumn
        dcColumnNew.ColumnName = "Date/Time"   ' 0
        dcColumnNew.DataType = Type.GetType("System.String")
        dtTempTable.Columns.Add(dcColumnNew)

        dcColumnNew = New DataColumn
        dcColumnNew.ColumnName = "Air Temperature °C VP-4 P1"   ' 2
        dcColumnNew.DataType = Type.GetType("System.String")
        dtTempTable.Columns.Add(dcColumnNew)

        dcColumnNew = New DataColumn
        dcColumnNew.ColumnName = "Atmospheric Pressure kPa VP-4 P1"    ' 3
        dcColumnNew.DataType = Type.GetType("System.String")
        dtTempTable.Columns.Add(dcColumnNew)


        dcColumnNew = New DataColumn
        dcColumnNew.ColumnName = "Precipitation mm ECRN-100 P2"
        dcColumnNew.DataType = Type.GetType("System.String")
        dtTempTable.Columns.Add(dcColumnNew)

        dcColumnNew = New DataColumn
        dcColumnNew.ColumnName = "Photon Flux umol/m2/s Q50-S PAR P3"
        dcColumnNew.DataType = Type.GetType("System.String")
        dtTempTable.Columns.Add(dcColumnNew)

        dcColumnNew = New DataColumn
        ' Direction, gust and wind speed are added in this order because the loop fills outputs 5,
        ' 6 and 7 from source cells 7, 8 and 9 in the same sequence.
        dcColumnNew.ColumnName = "Wind Direction ° Davis Cup P4"
        dcColumnNew.DataType = Type.GetType("System.String")
        dtTempTable.Columns.Add(dcColumnNew)

        dcColumnNew = New DataColumn
        dcColumnNew.ColumnName = "Gust Speed m/s Davis Cup P4"
        dcColumnNew.DataType = Type.GetType("System.String")
        dtTempTable.Columns.Add(dcColumnNew)

        dcColumnNew = New DataColumn
        dcColumnNew.ColumnName = "Wind Speed m/s Davis Cup P4"
        dcColumnNew.DataType = Type.GetType("System.String")
        dtTempTable.Columns.Add(dcColumnNew)

        ' Output 8 comes from the same formula as in the ZL6 layout, but its inputs are source
        ' cells 1 and 4.
        dcColumnNew = New DataColumn
        dcColumnNew.ColumnName = "Relative Humidity calculated" ' calcolata da Air temperature e Vapor pressure
        dcColumnNew.DataType = Type.GetType("System.String")
        dtTempTable.Columns.Add(dcColumnNew)

        dcColumnNew = New DataColumn
        dcColumnNew.ColumnName = "Water Content m3/m3 5TM P5"
        dcColumnNew.DataType = Type.GetType("System.String")
        dtTempTable.Columns.Add(dcColumnNew)

        dcColumnNew = New DataColumn
        dcColumnNew.ColumnName = "Soil Temperature °C 5TM P5"
        dcColumnNew.DataType = Type.GetType("System.String")
        dtTempTable.Columns.Add(dcColumnNew)
        '=============================
        Try
            Dim dTemp As Double
            Dim dRh As Double

            For i As Integer = 0 To dtImportTable.Rows.Count - 1

                ' Source cells 1 and 4 are parsed only for the derived column 8 and are never
                ' copied directly.
                dTemp = -999
                If Not (IsDBNull(dtImportTable.Rows(i)(1))) Then
                    If Not Double.TryParse(dtImportTable.Rows(i)(1), dTemp) Then dTemp = -999
                End If

                dRh = -999
                If Not (IsDBNull(dtImportTable.Rows(i)(4))) Then
                    If Not Double.TryParse(dtImportTable.Rows(i)(4), dRh) Then dRh = -999
                End If


                ' Same -999 rule as the inputs above. A non-parsable water content stays -999 and
                ' is left empty.
                Dim dR As Double = -999
                If Not (IsDBNull(dtImportTable.Rows(i)(10))) Then
                    If Not Double.TryParse(dtImportTable.Rows(i)(10), dR) Then dR = -999
                End If

                Dim drNew As DataRow
                ' A new row is built on every pass, so values from the previous source row never
                ' carry over.
                drNew = dtTempTable.NewRow
                If Not (IsDBNull(dtImportTable.Rows(i)(0))) Then
                    drNew(0) = dtImportTable.Rows(i)(0)
                End If
                ' Source cells 2 and 3 fill outputs 1 and 2. Source 1 is skipped because it is
                ' used only for the derived value.
                If Not (IsDBNull(dtImportTable.Rows(i)(2))) Then
                    drNew(1) = dtImportTable.Rows(i)(2)
                End If
                If Not (IsDBNull(dtImportTable.Rows(i)(3))) Then
                    drNew(2) = dtImportTable.Rows(i)(3)
                End If
                ' Source 4 is skipped for the same reason, so sources 5 to 9 land in outputs 3 to
                ' 7.
                If Not (IsDBNull(dtImportTable.Rows(i)(5))) Then
                    drNew(3) = dtImportTable.Rows(i)(5)
                End If
                If Not (IsDBNull(dtImportTable.Rows(i)(6))) Then
                    drNew(4) = dtImportTable.Rows(i)(6)
                End If
                If Not (IsDBNull(dtImportTable.Rows(i)(7))) Then
                    drNew(5) = dtImportTable.Rows(i)(7)
                End If
                If Not (IsDBNull(dtImportTable.Rows(i)(8))) Then
                    drNew(6) = dtImportTable.Rows(i)(8)
                End If
                If Not (IsDBNull(dtImportTable.Rows(i)(9))) Then
                    drNew(7) = dtImportTable.Rows(i)(9)
                End If
                If dTemp = -999 Or dRh = -999 Then
                Else
                    ' Same computation as the ZL6 method: dTemp 15 and dRh 1.5 give 15 / 16.5 *
                    ' 100 ≈ 90.9. A zero sum stores Infinity or NaN as text.
                    drNew(8) = (dTemp / (dTemp + dRh)) * 100.0
                End If
                If dR = -999 Then
                Else
                    ' The parsed source 10 is scaled by 100, so 0.253 is stored as "25.3".
                    ' Unparsable, DBNull or exactly -999 input leaves output 9 DBNull.
                    drNew(9) = dR * 100.0
                End If
                ' No DBNull test is needed here, since a DataRow accepts DBNull.Value in a column
                ' that allows nulls, which is the default. A source table with fewer than twelve
                ' columns throws at this index, and the Catch stops the conversion.
                drNew(10) = dtImportTable.Rows(i)(11)
                dtTempTable.Rows.Add(drNew)
            Next

            dtImportTable = New DataTable
            dtImportTable.Clear()

            ' dtImportTable is replaced only after the loop completes, so a failure at any row
            ' leaves the raw import in place.
            dtImportTable = dtTempTable


        Catch ex As Exception
            ' The method name passed here tells ShowError which conversion failed.
            ShowError(ex, "OrganizeZentraEm50GXLSXTable")
        End Try
    End Sub
#End Region
End Class
