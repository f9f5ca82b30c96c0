' Saves an edited survey grid to a MySQL database in one pass. The method first finds each
' column's role by matching header row 0 against localized labels and parameter names. It then
' creates any point objects missing for the selected area and type. Finally it writes one sample
' per data row, with one value row for each white-backed cell. Point creation must run before the
' sample pass, because that pass reloads point IDs and each row's name must resolve to one. The
' method shares the form's conn, dtParameters, LocRM and lOIDs fields, and reports failure by
' showing an error dialog, closing the connection and returning False.
Imports MySql.Data.MySqlClient

Partial Public Class fSurveyEdit
    Inherits System.Windows.Forms.Form

#Region "Functions"

    ''' <summary>
    ''' Returns True when every step succeeds and False at the first caught failure, after showing
    ''' it in fErrorMessage. Rows committed before that failure stay in the database. The grid is
    ''' only read; the area, type and author come from the form's combo boxes.
    ''' </summary>
    Private Function UlozDataIntoDB(dgv As DataGridView) As Boolean

        ' Holds the grid column index of each role, with -1 marking a role whose header was not
        ' found. Only the date-time (ED) and description (EDT) indices are tested against -1
        ' later; the others are used directly as cell indices.
        Dim SloupHeadeQvNazev As Integer = -1
        Dim SloupHeadeQvFlg As Integer = -1
        Dim SloupHeadeQvDBE As Integer = -1
        Dim SloupHeadeQvYN As Integer = -1
        Dim SloupHeadeQvZN As Integer = -1
        Dim SloupHeadeQvSM As Integer = -1
        Dim SloupHeadeQvSN As Integer = -1
        Dim SloupHeadeQvHZ As Integer = -1
        Dim SloupHeadeQvMN As Integer = -1
        Dim SloupHeadeQvMM As Integer = -1
        Dim SloupHeadeQvED As Integer = -1
        Dim SloupHeadeQvEDT As Integer = -1

        ' Rows 0 and 1 are header rows. Row 0 holds the combo cells whose chosen text names each
        ' column's role, so data starts at row 2.
        Const PocetZahlavi As Integer = 2

        Dim PocatekDat As Integer = PocetZahlavi

        ' Each scan keeps the first column whose header text contains the label, ignoring case, so
        ' a header with extra text around the label still matches.
        For i As Integer = 0 To dgv.Columns.Count - 1

            Dim HlavEbene As New DataGridViewComboBoxCell
            ' The new cell is replaced at once by the grid's own header cell; only the cast to
            ' DataGridViewComboBoxCell matters here.
            HlavEbene = dgv.Rows.Item(0).Cells(i)

            If Not IsNothing(HlavEbene.Value) Then

                If HlavEbene.Value.ToString.ToLower.Contains(LocRM.GetString("myName").ToLower) Then
                    SloupHeadeQvNazev = i
                    Exit For
                End If

            End If

        Next

        ' The date, time and combined date-time columns are found the same way. Which of them is
        ' used is decided per row further down, by testing SloupHeadeQvED.
        For i As Integer = 0 To dgv.Columns.Count - 1

            Dim HlavEbene As New DataGridViewComboBoxCell
            HlavEbene = dgv.Rows.Item(0).Cells(i)

            If Not IsNothing(HlavEbene.Value) Then

                If HlavEbene.Value.ToString.ToLower.Contains(LocRM.GetString("myDate").ToLower) Then
                    SloupHeadeQvMN = i
                    Exit For
                End If

            End If

        Next

        For i As Integer = 0 To dgv.Columns.Count - 1

            Dim HlavEbene As New DataGridViewComboBoxCell
            HlavEbene = dgv.Rows.Item(0).Cells(i)

            If Not IsNothing(HlavEbene.Value) Then

                If HlavEbene.Value.ToString.ToLower.Contains(LocRM.GetString("myTime").ToLower) Then
                    SloupHeadeQvMM = i
                    Exit For
                End If

            End If

        Next

        For i As Integer = 0 To dgv.Columns.Count - 1

            Dim HlavEbene As New DataGridViewComboBoxCell
            HlavEbene = dgv.Rows.Item(0).Cells(i)

            If Not IsNothing(HlavEbene.Value) Then

                If HlavEbene.Value.ToString.ToLower.Contains(LocRM.GetString("myDateTime").ToLower) Then
                    SloupHeadeQvED = i
                    Exit For
                End If

            End If

        Next

        'SloupHeadeQvFlg
        Dim Flgs() As DataRow = dtParameters.Select("Uni_name = 'Zero_flag'")

        ' The flag and coordinate columns are matched against the Param_name of the dtParameters
        ' row with the given Uni_name. Flgs(0) and the similar lookups take the first such row,
        ' and an empty selection throws before anything is written.
        For i As Integer = 0 To dgv.Columns.Count - 1

            Dim HlavEbene As New DataGridViewComboBoxCell
            HlavEbene = dgv.Rows.Item(0).Cells(i)

            If Not IsNothing(HlavEbene.Value) Then

                If HlavEbene.Value.ToString.ToLower.Contains(Flgs(0).Item("Param_name").ToString.ToLower) Then
                    SloupHeadeQvFlg = i
                    Exit For
                End If

            End If

        Next

        'SloupHeadeQvDBE
        Dim DBEs() As DataRow = dtParameters.Select("Uni_name = 'X_survey'")

        ' The column found for X_survey is stored later as Lon_dec, and the one for Y_survey as
        ' Lat_dec.
        For i As Integer = 0 To dgv.Columns.Count - 1

            Dim HlavEbene As New DataGridViewComboBoxCell
            HlavEbene = dgv.Rows.Item(0).Cells(i)

            If Not IsNothing(HlavEbene.Value) Then

                If HlavEbene.Value.ToString.ToLower.Contains(DBEs(0).Item("Param_name").ToString.ToLower) Then
                    SloupHeadeQvDBE = i
                    Exit For
                End If

            End If

        Next

        'SloupHeadeQvYN
        Dim YNs() As DataRow = dtParameters.Select("Uni_name = 'Y_survey'")

        For i As Integer = 0 To dgv.Columns.Count - 1

            Dim HlavEbene As New DataGridViewComboBoxCell
            HlavEbene = dgv.Rows.Item(0).Cells(i)

            If Not IsNothing(HlavEbene.Value) Then

                If HlavEbene.Value.ToString.ToLower.Contains(YNs(0).Item("Param_name").ToString.ToLower) Then
                    SloupHeadeQvYN = i
                    Exit For
                End If

            End If

        Next

        'SloupHeadeQvZN
        Dim ZNs() As DataRow = dtParameters.Select("Uni_name = 'Z_survey'")

        For i As Integer = 0 To dgv.Columns.Count - 1

            Dim HlavEbene As New DataGridViewComboBoxCell
            HlavEbene = dgv.Rows.Item(0).Cells(i)

            If Not IsNothing(HlavEbene.Value) Then

                If HlavEbene.Value.ToString.ToLower.Contains(ZNs(0).Item("Param_name").ToString.ToLower) Then
                    SloupHeadeQvZN = i
                    Exit For
                End If

            End If

        Next

        'SloupHeadeQvSM
        Dim SMXs() As DataRow = dtParameters.Select("Uni_name = 'mx_survey'")

        For i As Integer = 0 To dgv.Columns.Count - 1

            Dim HlavEbene As New DataGridViewComboBoxCell
            HlavEbene = dgv.Rows.Item(0).Cells(i)

            If Not IsNothing(HlavEbene.Value) Then

                If HlavEbene.Value.ToString.ToLower.Contains(SMXs(0).Item("Param_name").ToString.ToLower) Then
                    SloupHeadeQvSM = i
                    Exit For
                End If

            End If

        Next

        'SloupHeadeQvSN
        Dim SMYs() As DataRow = dtParameters.Select("Uni_name = 'my_survey'")

        For i As Integer = 0 To dgv.Columns.Count - 1

            Dim HlavEbene As New DataGridViewComboBoxCell
            HlavEbene = dgv.Rows.Item(0).Cells(i)

            If Not IsNothing(HlavEbene.Value) Then

                If HlavEbene.Value.ToString.ToLower.Contains(SMYs(0).Item("Param_name").ToString.ToLower) Then
                    SloupHeadeQvSN = i
                    Exit For
                End If

            End If

        Next

        'SloupHeadeQvHZ
        Dim HZs() As DataRow = dtParameters.Select("Uni_name = 'mz_survey'")

        For i As Integer = 0 To dgv.Columns.Count - 1

            Dim HlavEbene As New DataGridViewComboBoxCell
            HlavEbene = dgv.Rows.Item(0).Cells(i)

            If Not IsNothing(HlavEbene.Value) Then

                If HlavEbene.Value.ToString.ToLower.Contains(HZs(0).Item("Param_name").ToString.ToLower) Then
                    SloupHeadeQvHZ = i
                    Exit For
                End If

            End If

        Next

        For i As Integer = 0 To dgv.Columns.Count - 1

            Dim HlavEbene As New DataGridViewComboBoxCell
            HlavEbene = dgv.Rows.Item(0).Cells(i)

            If Not IsNothing(HlavEbene.Value) Then

                If HlavEbene.Value.ToString.ToLower.Contains(LocRM.GetString("Description").ToLower) Then
                    SloupHeadeQvEDT = i
                    Exit For
                End If

            End If

        Next

        '1. Insert First New Points (Monitoring at least)

        Dim QvNewPointsList As New List(Of String)

        ' Collects the point name of every data row. Duplicates are dropped in the next step, so
        ' each name is looked up and created only once.
        For i As Integer = PocatekDat To dgv.Rows.Count - 1
            QvNewPointsList.Add(dgv.Rows.Item(i).Cells(SloupHeadeQvNazev).Value)
        Next

        Dim QvNewPointsDistinct As New List(Of String)
        QvNewPointsDistinct = QvNewPointsList.Distinct.ToList

        ' Builds one numbered placeholder per distinct name so the names travel as parameters. For
        ' example, @qv0 is bound to QvNewPointsDistinct(0).
        Dim strQV As String = "In ("
        For i As Integer = 0 To QvNewPointsDistinct.Count - 1

            strQV = strQV & "@qv" & i & ", "

        Next

        ' Cuts the trailing ", " and closes the list. For example, three distinct names give "In
        ' (@qv0, @qv1, @qv2)".
        strQV = Microsoft.VisualBasic.Left(strQV, Len(strQV) - 2) & ")"

        'start if points exists
        Dim sSQL As String = "SELECT OID, Short_name FROM Objects_pnts WHERE Short_name " & strQV & " AND Area = @Area AND Type = @Type;"
        ' Only points of the area and monitoring type chosen in the combos count as existing. The
        ' same name under another area or type is treated as new.
        Dim dSD As New MySqlDataAdapter(sSQL, conn)
        For i As Integer = 0 To QvNewPointsDistinct.Count - 1
            dSD.SelectCommand.Parameters.AddWithValue("@qv" & i, QvNewPointsDistinct.Item(i))
        Next
        dSD.SelectCommand.Parameters.AddWithValue("@Area", CStr(cbArea.SelectedItem))
        dSD.SelectCommand.Parameters.AddWithValue("@Type", CStr(cbMonit.SelectedItem))
        Dim dTb As New DataTable

        dTb.Clear()
        Try
            ' Fill opens and closes the connection itself when it is closed, so this query needs
            ' no explicit Open.
            dSD.Fill(dTb)
        Catch ex As Exception
            Dim ver As New VersionHelper
            Using aError As New fErrorMessage(ex.Message, ex.ToString, "Class: fSurveyEdit; Sub: UlozDataIntoDB, SELECT Objects_pnts, Additional: " & sSQL & ", Area: " & cbArea.SelectedItem & ", User: " & UserName & getMacAddressHostName() & ", Version: " & ver.GetCurrentVersion)
                aError.ShowDialog()
            End Using

            If conn.State = ConnectionState.Open Then conn.Close()
            Return False
        End Try

        Dim PointExists As Boolean = False
        If dTb.Rows.Count > 0 Then PointExists = True

        Dim DTExists As Object = False

        Dim NewPoints As New List(Of String)

        ' NewPoints ends up holding the distinct names that have no Objects_pnts row yet. For
        ' example, file names A, B and C with A and C already found give NewPoints = {B}.
        If PointExists = True Then

            Dim PointEx As New List(Of String)
            For i As Integer = 0 To dTb.Rows.Count - 1

                PointEx.Add(dTb.Rows.Item(i).Item("Short_name"))

            Next

            'Check: if PointEx contains all points from the File
            For i As Integer = 0 To QvNewPointsDistinct.Count - 1

                If Not PointEx.Contains(QvNewPointsDistinct.Item(i)) Then
                    NewPoints.Add(QvNewPointsDistinct.Item(i))
                    DTExists = True
                End If

            Next

        Else ' No one of the points exists

            ' NewPoints now refers to the same list as QvNewPointsDistinct; neither list is
            ' changed afterwards.
            NewPoints = QvNewPointsDistinct
            DTExists = True

        End If

        'Insert Points
        For k As Integer = 0 To NewPoints.Count - 1

            'For each New Point is inserted one row
            For n As Integer = PocatekDat To dgv.Rows.Count - 1

                ' Only rows flagged 1 create points. The first matching row supplies the
                ' coordinates, height and date for the new point.
                If dgv.Rows.Item(n).Cells(SloupHeadeQvNazev).Value = NewPoints.Item(k) _
                    And dgv.Rows.Item(n).Cells(SloupHeadeQvFlg).Value = 1 Then
                    'So this point is new & is flaged by 1 in QV

                    Try

                        Dim objPOID As Long = -1
                        Dim dCmd As New MySqlCommand("START TRANSACTION;", conn)

                        ' Opens the connection explicitly so that the transaction, the insert and
                        ' LAST_INSERT_ID all run on one open session. LAST_INSERT_ID reports the
                        ' id generated on that same connection.
                        If conn.State = ConnectionState.Closed Then conn.Open()
                        dCmd.ExecuteNonQuery()

                        'insert Header
                        sSQL = "INSERT INTO Objects_pnts ( OID, OrigID, Short_name, Area, Type, Lat_dec, Lon_dec, Tube, Mouth, Stope, MetricPoint, Description ) " &
                            " VALUES ( null, null, @Short_name, @Area, @Type, @Lat_dec, @Lon_dec, null, null, null, null, null );"
                        dCmd = New MySqlCommand(sSQL, conn)
                        dCmd.Parameters.AddWithValue("@Short_name", NewPoints.Item(k))
                        dCmd.Parameters.AddWithValue("@Area", CStr(cbArea.SelectedItem))
                        dCmd.Parameters.AddWithValue("@Type", CStr(cbMonit.SelectedItem))
                        ' Decimal commas become dots because the value is passed as text; for
                        ' example, 49,8123 is sent as 49.8123.
                        dCmd.Parameters.AddWithValue("@Lat_dec", dgv.Rows.Item(n).Cells(SloupHeadeQvYN).Value.ToString.Replace(",", "."))
                        dCmd.Parameters.AddWithValue("@Lon_dec", dgv.Rows.Item(n).Cells(SloupHeadeQvDBE).Value.ToString.Replace(",", "."))
                        dCmd.ExecuteNonQuery()

                        sSQL = "SELECT LAST_INSERT_ID() AS OID;"
                        dSD = New MySqlDataAdapter(sSQL, conn)
                        dTb = New DataTable

                        dTb.Clear()
                        dSD.Fill(dTb)

                        ' The generated OID becomes the key for the OrderObjects and ObjectsRL
                        ' rows below.
                        objPOID = dTb.Rows(0).Item("OID")
                        ' COMMIT ends the transaction after the header row only, so the
                        ' OrderObjects and ObjectsRL inserts that follow are issued outside it.
                        dCmd = New MySqlCommand("COMMIT;", conn)
                        dCmd.ExecuteNonQuery()

                        'insert OrderObj
                        sSQL = "SELECT Max(Ord) AS Maximum FROM OrderObjects;"
                        dTb = New DataTable
                        dSD = New MySqlDataAdapter(sSQL, conn)

                        dTb.Clear()
                        dSD.Fill(dTb)
                        ' The next order number is one above the table's current maximum, or 1
                        ' when the table is empty and Max returns NULL. A maximum of 41 gives 42.
                        Dim iOrdObj As Integer = If(IsDBNull(dTb.Rows(0).Item(0)), 0, dTb.Rows(0).Item(0)) + 1

                        ' objPOID and iOrdObj are numbers, so they are concatenated into the SQL,
                        ' while the names are passed as parameters.
                        sSQL = "INSERT INTO OrderObjects ( OID, Ord, Short_name, Area ) VALUES ( " & objPOID & ", " & iOrdObj & ", @Short_name, @Area );"
                        dCmd = New MySqlCommand(sSQL, conn)
                        dCmd.Parameters.AddWithValue("@Short_name", NewPoints.Item(k))
                        dCmd.Parameters.AddWithValue("@Area", CStr(cbArea.SelectedItem))
                        dCmd.ExecuteNonQuery()

                        Dim DTDb As String

                        'Moznost: ve sloupci je DateTime
                        If SloupHeadeQvED >= 0 Then
                            ' A combined date-time column is used when found.
                            ' Otherwise the separate date and time cells are joined with a space
                            ' and parsed together by CDate in the current culture. The fixed
                            ' output format lets MySQL read the value the same way in any locale.
                            DTDb = Format(CDate(dgv.Rows.Item(n).Cells(SloupHeadeQvED).Value), "yyyy-MM-dd HH:mm:ss")

                        Else
                            'jinak je datum zvlast a cas zvlast
                            DTDb = Format(CDate(dgv.Rows.Item(n).Cells(SloupHeadeQvMN).Value & " " & dgv.Rows.Item(n).Cells(SloupHeadeQvMM).Value), "yyyy-MM-dd HH:mm:ss")
                        End If

                        ' The first height reading for the new point comes from the Z column of
                        ' the same row that supplied its coordinates.
                        sSQL = "INSERT INTO ObjectsRL ( OID, Short_name, myDate, RL ) VALUES ( " & objPOID & ", @Short_name, '" & DTDb & "', @RL );"
                        dCmd = New MySqlCommand(sSQL, conn)
                        dCmd.Parameters.AddWithValue("@Short_name", NewPoints.Item(k))
                        dCmd.Parameters.AddWithValue("@RL", dgv.Rows.Item(n).Cells(SloupHeadeQvZN).Value.ToString.Replace(",", "."))
                        dCmd.ExecuteNonQuery()

                    Catch ex As Exception

                        Dim ver As New VersionHelper
                        Using aError As New fErrorMessage(ex.Message, ex.ToString, "Class: fSurveyEdit; Sub: UlozDataIntoDB, INSERT INTO Objects tabs, Additional: " & sSQL & ", Area: " & cbArea.SelectedItem & ", User: " & UserName & getMacAddressHostName() & ", Version: " & ver.GetCurrentVersion)
                            aError.ShowDialog()
                        End Using

                        If conn.State = ConnectionState.Open Then conn.Close()
                        Return False

                    End Try

                    ' Stops after the first flagged row for this name. A new name with no row
                    ' flagged 1 gets no point created.
                    Exit For

                End If
            Next

        Next

        '---------------------------------------------------------------
        ' start new sample there are ready points

        sSQL = "SELECT OID, Short_name FROM Objects_pnts WHERE Short_name " & strQV & " AND Area = @Area AND Type = @Type;"
        ' Runs the same query again so that the points created above are included with their new
        ' OIDs.
        dSD = New MySqlDataAdapter(sSQL, conn)
        For i As Integer = 0 To QvNewPointsDistinct.Count - 1
            dSD.SelectCommand.Parameters.AddWithValue("@qv" & i, QvNewPointsDistinct.Item(i))
        Next
        dSD.SelectCommand.Parameters.AddWithValue("@Area", CStr(cbArea.SelectedItem))
        dSD.SelectCommand.Parameters.AddWithValue("@Type", CStr(cbMonit.SelectedItem))
        dTb = New DataTable

        dTb.Clear()
        dSD.Fill(dTb)

        Dim QVObjsID As New List(Of myObjektOID)

        For i As Integer = 0 To dTb.Rows.Count - 1
            ' Pairs each name with its OID for the per-row lookup below.
            QVObjsID.Add(New myObjektOID(dTb.Rows.Item(i).Item("Short_name"), dTb.Rows.Item(i).Item("OID")))
        Next

        ' The bar counts data rows. With 10 grid rows it runs from 2 to 9 and advances once per
        ' row, whether the row is saved or skipped.
        ProgressBar1.Minimum = PocatekDat
        ProgressBar1.Maximum = dgv.Rows.Count - 1
        For j As Integer = PocatekDat To dgv.Rows.Count - 1

            ' A row is saved only if at least one value column has a white cell in it. Name, date,
            ' time, date-time, description and the column labeled by sLbl13_fASCIIDataImportOption
            ' never count. Unlike the searches above, these labels must match the header exactly,
            ' ignoring case only for the first five.
            Dim Nechat As Boolean = False

            For i As Integer = 0 To dgv.Columns.Count - 1

                Dim HlavEbene As New DataGridViewComboBoxCell
                HlavEbene = dgv.Rows.Item(0).Cells(i)

                If Not IsNothing(HlavEbene.Value) Then

                    If HlavEbene.Value.ToString.ToLower = LocRM.GetString("myName").ToLower OrElse HlavEbene.Value.ToString.ToLower = LocRM.GetString("myDateTime").ToLower _
                        OrElse HlavEbene.Value.ToString.ToLower = LocRM.GetString("myDate").ToLower OrElse HlavEbene.Value.ToString.ToLower = LocRM.GetString("myTime").ToLower _
                        OrElse HlavEbene.Value.ToString.ToLower = LocRM.GetString("Description").ToLower Then

                    ElseIf HlavEbene.Value = LocRM.GetString("sLbl13_fASCIIDataImportOption") Then

                    ElseIf dgv.Rows.Item(j).Cells(i).Style.BackColor = System.Drawing.Color.White Then
                        Nechat = True
                        Exit For

                    End If

                End If

            Next

            If Nechat = True Then

                Try

                    Dim myQVName As String = dgv.Rows.Item(j).Cells(SloupHeadeQvNazev).Value
                    ' Takes the OID of the first loaded point with this row's name. If the name
                    ' has no point, the indexing throws and the row ends in the Catch below, so
                    ' the method returns False.
                    Dim myQVID As Long = (From qv As myObjektOID In QVObjsID Where qv.ObjData = myQVName)(0).OIDData
                    Dim myQVStav As String = LocRM.GetString("sMsg34_fConvergence")
                    Dim myQVTyp As String = "Soil"
                    ' The same edit stamp, made of the user name and the local time, goes into
                    ' SampleTab and into every ValueTab row of this sample.
                    Dim myQVEdited As String = UserName & ", " & Now.ToString

                    Dim myQVDescription As Object = DBNull.Value
                    ' Description stays DBNull when no description column was found, so @Old is
                    ' written as NULL.
                    If SloupHeadeQvEDT >= 0 Then myQVDescription = CStr(dgv.Rows.Item(j).Cells(SloupHeadeQvEDT).Value)

                    ' The OID is narrowed to Integer before it is recorded in the form's lOIDs
                    ' list. This happens once per saved row, so a point with several rows appears
                    ' several times.
                    Dim zvOidQV As Integer = myQVID

                    lOIDs.Add(zvOidQV)

                    ' insert survey event for objects
                    If conn.State = ConnectionState.Closed Then conn.Open()
                    ' As with the points, the SampleTab insert and LAST_INSERT_ID share one
                    ' transaction on the open connection, so sampleID is the id of this row.
                    Dim dCmd As New MySqlCommand("START TRANSACTION;", conn)
                    dCmd.ExecuteNonQuery()

                    Dim myQVDT As String

                    'Moznost: ve sloupci je DateTime
                    If SloupHeadeQvED >= 0 Then
                        ' Same date rule as for the point height. The combined column counts when
                        ' found, else date and time are joined and parsed together.
                        myQVDT = Format(CDate(dgv.Rows.Item(j).Cells(SloupHeadeQvED).Value), "yyyy-MM-dd HH:mm:ss")

                    Else
                        'jinak je datum zvlast a cas zvlast
                        myQVDT = Format(CDate(dgv.Rows.Item(j).Cells(SloupHeadeQvMN).Value & " " & dgv.Rows.Item(j).Cells(SloupHeadeQvMM).Value), "yyyy-MM-dd HH:mm:ss")
                    End If

                    ' Uses fixed values: Lab and LabNum are 'n/a', ValueType is 2, EditedDate is
                    ' the current time, and the point OID is concatenated as a number.
                    sSQL = "INSERT INTO SampleTab (SID, Short_name, myDate, myType, Area, Staff, Method, Lab, LabNum, Material, Old, Edited, OID, EditedDate, ValueType) " _
                           & "VALUES (null, @Short_name, '" & myQVDT & "', @myType, @Area, @Staff, " _
                           & "@Method, '" & "n/a" & "', '" & "n/a" & "', @Material, " _
                           & "@Old, @Edited, " & myQVID & ", '" & Now.ToString("yyyy-MM-dd HH:mm:ss") & "', 2);"

                    dCmd = New MySqlCommand(sSQL, conn)
                    dCmd.Parameters.AddWithValue("@Short_name", myQVName)
                    dCmd.Parameters.AddWithValue("@myType", CStr(cbMonit.SelectedItem))
                    dCmd.Parameters.AddWithValue("@Area", CStr(cbArea.SelectedItem))
                    dCmd.Parameters.AddWithValue("@Staff", CStr(cbAuthor.SelectedItem))
                    dCmd.Parameters.AddWithValue("@Method", myQVStav)
                    dCmd.Parameters.AddWithValue("@Material", myQVTyp)
                    dCmd.Parameters.AddWithValue("@Old", myQVDescription)
                    dCmd.Parameters.AddWithValue("@Edited", myQVEdited)
                    dCmd.ExecuteNonQuery()

                    sSQL = "SELECT LAST_INSERT_ID();"
                    dSD = New MySqlDataAdapter(sSQL, conn)
                    dTb = New DataTable

                    dTb.Clear()
                    dSD.Fill(dTb)
                    Dim sampleID As Long = dTb.Rows(0).Item(0)

                    ' The ValueTab rows below are written after COMMIT, each as its own statement
                    ' keyed by sampleID.
                    dCmd = New MySqlCommand("COMMIT;", conn)
                    dCmd.ExecuteNonQuery()

                    ' Walks the columns with the same exclusion test as above and writes one
                    ' ValueTab row for each white cell in this data row.
                    For i As Integer = 0 To dgv.Columns.Count - 1

                        Dim HlavEbene As New DataGridViewComboBoxCell
                        HlavEbene = dgv.Rows.Item(0).Cells(i)

                        If Not IsNothing(HlavEbene.Value) Then

                            If HlavEbene.Value.ToString.ToLower = LocRM.GetString("myName").ToLower OrElse HlavEbene.Value.ToString.ToLower = LocRM.GetString("myDateTime").ToLower _
                                    OrElse HlavEbene.Value.ToString.ToLower = LocRM.GetString("myDate").ToLower OrElse HlavEbene.Value.ToString.ToLower = LocRM.GetString("myTime").ToLower _
                                    OrElse HlavEbene.Value.ToString.ToLower = LocRM.GetString("Description").ToLower Then

                            ElseIf HlavEbene.Value = LocRM.GetString("sLbl13_fASCIIDataImportOption") Then

                            ElseIf dgv.Rows.Item(j).Cells(i).Style.BackColor = System.Drawing.Color.White Then

                                Dim myDataPar As String = HlavEbene.Value.ToString

                                ' Looks up the header text in dtParameters by the column named by
                                ' sLbl4_fSurveyEdit, passing the text through FilterLiteral for
                                ' the filter. Exactly one match replaces the text with Param_name;
                                ' otherwise the header text itself is stored as the parameter.
                                Dim dtrows() As DataRow = dtParameters.Select(LocRM.GetString("sLbl4_fSurveyEdit") & " = '" & FilterLiteral(HlavEbene.Value.ToString) & "'")
                                If dtrows.Count = 1 Then
                                    myDataPar = dtrows(0).Item("Param_name")
                                End If

                                Dim myVal As String = dgv.Rows.Item(j).Cells(i).Value

                                sSQL = "INSERT INTO ValueTab (SID, Parameter, Operator, ValPar, Edited) VALUES (" & sampleID & ", @Parameter, '=', @ValPar, @Edited);"
                                dCmd = New MySqlCommand(sSQL, conn)
                                dCmd.Parameters.AddWithValue("@Parameter", myDataPar)
                                ' Stores the cell as text with decimal commas turned into dots;
                                ' the operator is always '='.
                                dCmd.Parameters.AddWithValue("@ValPar", myVal.Replace(",", "."))
                                dCmd.Parameters.AddWithValue("@Edited", myQVEdited)
                                dCmd.ExecuteNonQuery()

                            End If

                        End If

                    Next

                Catch ex As Exception
                    ' A failure in this row stops the whole save, while samples and values already
                    ' committed for earlier rows remain.
                    Dim ver As New VersionHelper
                    Using aError As New fErrorMessage(ex.Message, ex.ToString, "Class: fSurveyEdit; Sub: UlozDataIntoDB, INSERT INTO Sample & Value tabs, Additional: " & sSQL & ", Area: " & cbArea.SelectedItem & ", User: " & UserName & getMacAddressHostName() & ", Version: " & ver.GetCurrentVersion)
                        aError.ShowDialog()
                    End Using

                    If conn.State = ConnectionState.Open Then conn.Close()

                    Return False

                End Try

            End If

            ' Refreshing the status strip redraws the bar while the loop is still running.
            ProgressBar1.Increment(1)
            StatusStrip1.Refresh()

        Next

        myStatusLabel.Text = LocRM.GetString("sMsg4_fSurveyEdit")
        ' Resets the bar once the save is done.
        ProgressBar1.Value = ProgressBar1.Minimum
        StatusStrip1.Refresh()

        If conn.State = ConnectionState.Open Then conn.Close()
        ' Checking chbWarnEditObjs is the last step before success is reported.
        chbWarnEditObjs.Checked = True

        Return True

    End Function

#End Region

End Class
