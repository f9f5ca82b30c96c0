' Loads one documentation object, chosen by its OID, from MySQL into the form's controls and
' grids. It reads the point row, then the RL row, then the per-user view
' `vSampleGeolDok_<UserName>`. That view is held in `dt` as name/value rows and searched with
' `DataTable.Select` for the rest of the method. From it come the header fields, the discontinuity
' grid, the document grid and the R1–R6 rating grids. Discontinuity terms and document captions
' are translated through a `ParamTranslat` lookup table. The rating grids also use a second
' pivoted query, `dt2`, with one row per entity. Collected document links are deduplicated and
' passed to `DownloadAsync` with the Downloads folder as target. `bUploading` and the wait cursor
' stay set for the whole load and are reset on every exit path.
Imports System.Globalization
Imports System.IO
Imports MySql.Data.MySqlClient

Partial Public Class fGTMGeolDok
    Inherits Form

    ''' <summary>
    ''' Metoda pro nahrani udaju z vybraneho objektu.
    ''' </summary>
    Private Sub NactiObjekt(iOID As Integer)
        ' The wait cursor is shown while the several queries and grid fills run on the UI thread.
        Cursor.Current = Cursors.WaitCursor
        ' `bUploading` stays True for the whole load. It is reset on the early return below and in
        ' the `Finally` block, so it cannot stay set after this method exits.
        bUploading = True

        'Test spojeni a pripadne obnoveni
        If Not CheckAndUpdateMySQLConnection(conn) Then
            ' This return happens before the `Try` is entered, so the `Finally` does not run. The
            ' cursor and flag are restored here by hand for the same reason.
            Cursor.Current = Cursors.Default
            bUploading = False
            Return
        End If

        ' Every `Rows(0)` or `rows(0)` below assumes a matching row exists. A missing row raises
        ' `IndexOutOfRangeException`, which the `Catch` at the end turns into a short user message
        ' instead of the full error dialog.
        Try

            Dim mySQLcommand As String
            Dim adapter As MySqlDataAdapter
            Dim dt As DataTable

            mySQLcommand = "SELECT * FROM Objects_pnts WHERE OID = " & iOID & ";"
            adapter = New MySqlDataAdapter(mySQLcommand, conn)
            dt = New DataTable
            dt.Clear()

            ' `DataAdapter.Fill` opens the connection if it is closed and closes it again
            ' afterwards, so the same `conn` can be reused for each query here.
            adapter.Fill(dt)
            ' `Short_name` is assigned without a `DBNull` check; only `MetricPoint` is guarded.
            ' Both go into the header fields that identify the face.
            tbFaceNum.Text = dt.Rows(0)("Short_name")
            If Not IsDBNull(dt.Rows(0)("MetricPoint")) Then tbMPBTX.Text = GetNumberFromString(dt.Rows(0)("MetricPoint"))
            ' Longitude goes into `tbX` and latitude into `tbY`.
            tbX.Text = GetNumberFromString(dt.Rows(0)("Lon_dec"))
            tbY.Text = GetNumberFromString(dt.Rows(0)("Lat_dec"))
            ' The tube, mouth and stope combos are selected by the stored value itself, so the
            ' value must match one of the combo's items exactly.
            cbTunnelTube.SelectedItem = dt.Rows(0)("Tube")
            cbTunnelMouth.SelectedItem = dt.Rows(0)("Mouth")
            cbStope.SelectedItem = dt.Rows(0)("Stope")

            ' A separate table holds the elevation for the same OID. If the column is `DBNull`,
            ' `tbZ` keeps whatever text it had.
            mySQLcommand = "SELECT * FROM ObjectsRL WHERE OID = " & iOID & ";"
            adapter = New MySqlDataAdapter(mySQLcommand, conn)
            dt = New DataTable
            dt.Clear()

            adapter.Fill(dt)
            If Not IsDBNull(dt.Rows(0)("RL")) Then tbZ.Text = GetNumberFromString(dt.Rows(0)("RL"))

            ' The view name is built from the current `UserName`. Each returned row carries a
            ' `Param_name`, a `Value` and an `Entity`, plus the `Staff`, `myDate` and `Geology`
            ' columns read below. All parameter lookups that follow filter this one table in
            ' memory rather than querying again.
            mySQLcommand = "SELECT * FROM vSampleGeolDok_" & UserName & " WHERE OID = " & iOID & ";"
            adapter = New MySqlDataAdapter(mySQLcommand, conn)
            dt = New DataTable
            dt.Clear()

            adapter.Fill(dt)

            ' `Select` takes a filter expression and returns the matches as an array. Here and
            ' below only the first match, `rows(0)`, is used for single-valued parameters.
            Dim rows As DataRow() = dt.Select("Param_name = 'MP_face'")
            If rows.Count > 0 Then
                ' A value of "ZP" switches the form to block-number mode. The labels and panel
                ' colour change, the menu toggles flip, `bBTXNumber` becomes False, and the face
                ' and free-length fields are cleared and disabled. Any other value is treated as a
                ' number and the opposite mode is set. With no `MP_face` row, the current mode is
                ' left untouched.
                If rows(0)("Value") = "ZP" Then
                    Label2.Text = LocRM.GetString("sLbl83_fGTMGeolDok") & ":"
                    Label11.Text = LocRM.GetString("sLbl84_fGTMGeolDok") & ":"
                    Panel2.BackColor = Color.Beige
                    tsmiBTXNumber.Checked = False
                    tsmiBlockNumber.Checked = True
                    bBTXNumber = False
                    tbMPFace.Text = ""
                    tbMPFace.Enabled = False
                    Label12.Enabled = False
                    tbFreeLen.Text = ""
                    tbFreeLen.Enabled = False
                    Label60.Enabled = False
                Else
                    ' In BTX mode the stored value is converted with `GetNumberFromString` before
                    ' display. The labels, colour, toggles and enabled state are the mirror image
                    ' of the "ZP" branch.
                    tbMPFace.Text = GetNumberFromString(rows(0)("Value"))
                    Label2.Text = LocRM.GetString("sLbl5_fGTMGeolDok") & ":"
                    Label11.Text = LocRM.GetString("sLbl12_fGTMGeolDok") & ":"
                    Panel2.BackColor = Color.Azure
                    tsmiBTXNumber.Checked = True
                    tsmiBlockNumber.Checked = False
                    bBTXNumber = True
                    tbMPFace.Enabled = True
                    Label12.Enabled = True
                    tbFreeLen.Enabled = True
                    Label60.Enabled = True
                End If
            End If

            ' The scalar parameters all follow one pattern. If a row exists, its `Value` goes into
            ' the control, numeric ones through `GetNumberFromString`. A missing row leaves the
            ' control as it was, so values from a previously loaded object can remain.
            rows = dt.Select("Param_name = 'Stroke_length'")
            If rows.Count > 0 Then
                tbStrokeLen.Text = GetNumberFromString(rows(0)("Value"))
            End If
            rows = dt.Select("Param_name = 'Tech_class'")
            If rows.Count > 0 Then
                tbTechCl.Text = rows(0)("Value")
            End If
            rows = dt.Select("Param_name = 'Sheet_num'")
            If rows.Count > 0 Then
                tbSheetNum.Text = rows(0)("Value")
            End If

            ' `Staff`, `myDate` and `Geology` are read only from the first row of the view. Each
            ' read is guarded by `Rows.Count`, because the view can return no rows for this OID
            ' even when the point exists.
            If dt.Rows.Count > 0 Then
                If Not IsDBNull(dt.Rows(0)("Staff")) Then cbAuthor.SelectedItem = dt.Rows(0)("Staff")
            End If
            If dt.Rows.Count > 0 Then
                ' Assigning the raw column to `DateTimePicker.Value` relies on an implicit
                ' conversion to `Date`. A value that cannot convert raises an exception and goes
                ' to the general error dialog.
                If Not IsDBNull(dt.Rows(0)("myDate")) Then dtpDateTime.Value = dt.Rows(0)("myDate")
            End If
            If dt.Rows.Count > 0 Then
                If Not IsDBNull(dt.Rows(0)("Geology")) Then tbGeolClass.Text = dt.Rows(0)("Geology")
            End If
            rows = dt.Select("Param_name = 'Geol_desc'")
            If rows.Count > 0 Then
                rtbGeolDesc.Text = rows(0)("Value")
            End If
            rows = dt.Select("Param_name = 'Comments'")
            If rows.Count > 0 Then
                rtbComments.Text = rows(0)("Value")
            End If
            rows = dt.Select("Param_name = 'Tunnelmeter'")
            If rows.Count > 0 Then
                tbTunnelmeter.Text = GetNumberFromString(rows(0)("Value"))
            Else
                tbTunnelmeter.Text = tbMPBTX.Text
            End If
            rows = dt.Select("Param_name = 'ProfileID'")
            If rows.Count > 0 Then
                tbSurveyProfileID.Text = rows(0)("Value")
            End If
            rows = dt.Select("Param_name = 'AverageDistance'")
            If rows.Count > 0 Then
                tbAvgDistance.Text = GetNumberFromString(rows(0)("Value"))
            End If
            rows = dt.Select("Param_name = 'Azimuth'")
            If rows.Count > 0 Then
                tbAzimuth.Text = GetNumberFromString(rows(0)("Value"))
            End If
            rows = dt.Select("Param_name = 'Blasting_number'")
            If rows.Count > 0 Then
                tbNumBlast.Text = rows(0)("Value")
            End If
            rows = dt.Select("Param_name = 'Blasting_datetime'")
            If rows.Count > 0 Then
                ' The stored text is converted implicitly to `Date`, which parses it using the
                ' current culture.
                dtpBlast.Value = rows(0)("Value")
            End If
            rows = dt.Select("Param_name = 'Max_weight_explosives'")
            If rows.Count > 0 Then
                tbMaxWeightExpl.Text = rows(0)("Value")
            End If

            'naplneni diskontinuit
            'nacteni informaci z DB - diskontinuity
            SestavDiskontTab()

            'nacteni prekladovych kodu
            mySQLcommand = "SELECT Kod,
            GROUP_CONCAT(DISTINCT IF(ParamTranslat.Lang = 'EN', ParamTranslat.Parameter, NULL)) AS 'EN',
            GROUP_CONCAT(DISTINCT IF(ParamTranslat.Lang = '" & LangName & "', ParamTranslat.Parameter, NULL)) AS '" & LangName & "'
            FROM ParamTranslat
            WHERE (((ParamTranslat.Lang) = 'EN') OR ((ParamTranslat.Lang) = '" & LangName & "'))
            GROUP BY ParamTranslat.Kod
            ORDER BY ParamTranslat.Kod;"
            ' The translation table has one row per `Kod`. Its column `EN` holds the English term
            ' and a column named after `LangName` holds the local term. It is used both to
            ' translate discontinuity values and to caption document rows.
            adapter = New MySqlDataAdapter(mySQLcommand, conn)
            Dim dtTranslat As New DataTable
            dtTranslat.Clear()

            adapter.Fill(dtTranslat)

            ' Each `Order` row defines one discontinuity entity, and rows are taken in `Value`
            ' order. Each entity becomes one new grid row, and all of its other parameters are
            ' looked up by entity name plus parameter name.
            rows = dt.Select("Param_name = 'Order'", "Value ASC")
            If rows.Count > 0 Then
                Dim rows2 As DataRow()
                For i As Integer = 0 To rows.Count - 1
                    Dim myEntity As String = rows(i)("Entity")
                    ' `Rows.Add` with no arguments appends an empty row and returns its index.
                    ' That index is then used to fill the row cell by cell.
                    Dim wRow As Integer = dgvDiskont.Rows.Add
                    With dgvDiskont.Rows(wRow)
                        .Cells(0).Value = myEntity
                        rows2 = dt.Select("Entity = '" & myEntity & "' AND Param_name = 'OrientDip'")
                        ' Cells 1–4 get the stored orientation/dip, spacing, persistence and
                        ' separation values as they are. Every one of these parameters must exist
                        ' for the entity, otherwise `rows2(0)` throws and the whole load ends in
                        ' the `Catch`.
                        .Cells(1).Value = rows2(0)("Value")
                        rows2 = dt.Select("Entity = '" & myEntity & "' AND Param_name = 'Spacing'")
                        .Cells(2).Value = rows2(0)("Value")
                        rows2 = dt.Select("Entity = '" & myEntity & "' AND Param_name = 'Persistence'")
                        .Cells(3).Value = rows2(0)("Value")
                        rows2 = dt.Select("Entity = '" & myEntity & "' AND Param_name = 'Separation'")
                        .Cells(4).Value = rows2(0)("Value")
                        rows2 = dt.Select("Entity = '" & myEntity & "' AND Param_name = 'Roughness'")
                        Dim rows3 As DataRow()
                        ' Cells 5–9 are stored as English terms. Each one is matched against the
                        ' `EN` column of `dtTranslat`, and the local-language column of the match
                        ' is shown. A term with no translation row throws in the same way as a
                        ' missing parameter.
                        rows3 = dtTranslat.Select("EN = '" & rows2(0)("Value") & "'")
                        .Cells(5).Value = rows3(0)(LangName)
                        rows2 = dt.Select("Entity = '" & myEntity & "' AND Param_name = 'Infilling'")
                        rows3 = dtTranslat.Select("EN = '" & rows2(0)("Value") & "'")
                        .Cells(6).Value = rows3(0)(LangName)
                        rows2 = dt.Select("Entity = '" & myEntity & "' AND Param_name = 'Weathering'")
                        rows3 = dtTranslat.Select("EN = '" & rows2(0)("Value") & "'")
                        .Cells(7).Value = rows3(0)(LangName)
                        rows2 = dt.Select("Entity = '" & myEntity & "' AND Param_name = 'Shape'")
                        rows3 = dtTranslat.Select("EN = '" & rows2(0)("Value") & "'")
                        .Cells(8).Value = rows3(0)(LangName)
                        rows2 = dt.Select("Entity = '" & myEntity & "' AND Param_name = 'Water'")
                        rows3 = dtTranslat.Select("EN = '" & rows2(0)("Value") & "'")
                        .Cells(9).Value = rows3(0)(LangName)
                    End With
                Next
            End If
            rows = dt.Select("Param_name = 'Stability'")
            If rows.Count > 0 Then
                ' Stability is stored in English and translated before selection, so the combo can
                ' match its local-language items.
                cbStability.SelectedItem = TranslateParamENtoLocal(rows(0)("Value"))
            End If
            rows = dt.Select("Param_name = 'Schmidt_Hammer'")
            If rows.Count > 0 Then
                tbSchmidt.Text = GetNumberFromString(rows(0)("Value"))
            End If
            ' Any `Geol_Overbreak` row ticks the checkbox, even when the value cannot be shown.
            rows = dt.Select("Param_name = 'Geol_Overbreak'")
            If rows.Count > 0 Then
                chbOverbreak.Checked = True
                Dim tmpOverbreak As String
                ' If the value is not numeric under the current culture, its decimal separator is
                ' swapped to the culture's form. For example, stored "0.5" becomes "0,5" where the
                ' separator is a comma, and "0,5" becomes "0.5" where it is a point. If the result
                ' is still not numeric, `tbOverbreak` is left unchanged.
                If Not IsNumeric(rows(0)("Value")) Then
                    If CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator <> "." Then
                        tmpOverbreak = rows(0)("Value").ToString.Replace("."c, ","c)
                    Else
                        tmpOverbreak = rows(0)("Value").ToString.Replace(",", ".")
                    End If
                Else
                    tmpOverbreak = rows(0)("Value")
                End If

                If IsNumeric(tmpOverbreak) Then
                    tbOverbreak.Text = tmpOverbreak
                End If
            End If
            rows = dt.Select("Param_name = 'Free_length'")
            If rows.Count > 0 Then
                tbFreeLen.Text = GetNumberFromString(rows(0)("Value"))
            End If
            rows = dt.Select("Param_name = 'Thick_hang_wall'")
            If rows.Count > 0 Then
                tbThickHangWall.Text = GetNumberFromString(rows(0)("Value"))
            End If

            'obrazkova dokumentace
            Dim dokList As New List(Of String)
            ' `SestavImgTab` prepares the document grid before any rows are added to it. Every
            ' document type below adds one grid row per stored link.
            SestavImgTab()
            rows = dt.Select("Param_name = 'Sketch'")
            If rows.Count > 0 Then
                Dim link As String = rows(0)("Value")
                ' The file name is the part after the last "/". For ".../doc/a.jpg", `lastIndex`
                ' points just past the final slash, giving "a.jpg". With no slash, `LastIndexOf`
                ' returns -1, so `lastIndex` is 0 and the whole value is used. The local path is
                ' that name inside the user's Downloads folder.
                Dim lastIndex As Integer = link.LastIndexOf("/") + 1
                Dim tmpString As String = link.Substring(lastIndex, link.Length - lastIndex)
                Dim tmpFileName As String = Path.Combine(KnownFolders.GetPath(KnownFolder.Downloads), tmpString)
                ' A stored link of "error" is reported to the user and not queued for download. A
                ' grid row is still added for it, showing the name "error".
                If link = "error" Then
                    MsgBox(LocRM.GetString("myFile") & ": " & tmpString & " " & LocRM.GetString("sMsg98_fGTMGeolDok"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                Else
                    dokList.Add(link)
                End If
                Dim wRow As Integer = dgvImages.Rows.Add
                With dgvImages.Rows(wRow)
                    .Cells(1).Value = tmpString
                    .Cells(2).Value = tmpFileName
                    ' `rows` is reused here for the caption lookup, so it no longer holds the
                    ' sketch rows. It is reassigned at the next `Select`.
                    rows = dtTranslat.Select("Kod = 'PhoA'")
                    .Cells(3).Value = rows(0)(LangName)
                    ' Only the sketch gets a preview. The preview is read from the local Downloads
                    ' path, and any failure is swallowed so a file that is not there yet does not
                    ' stop the load.
                    Try
                        PictureBox1.Image = myGetImage(tmpFileName)
                    Catch ex2 As Exception

                    End Try
                End With
            End If
            ' `LIKE 'Photo_doc%'` matches every suffix. The row named exactly `Photo_doc_1` gets
            ' the `PhoB` caption, and all other matches get `PhoC`.
            rows = dt.Select("Param_name like 'Photo_doc%'")
            If rows.Count > 0 Then
                Dim rows2 As DataRow()
                For Each itms As DataRow In rows
                    Dim link As String = itms("Value")
                    Dim lastIndex As Integer = link.LastIndexOf("/") + 1
                    Dim tmpString As String = link.Substring(lastIndex, link.Length - lastIndex)
                    Dim tmpFileName As String = Path.Combine(KnownFolders.GetPath(KnownFolder.Downloads), tmpString)
                    If link = "error" Then
                        MsgBox(LocRM.GetString("myFile") & ": " & tmpString & " " & LocRM.GetString("sMsg98_fGTMGeolDok"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                    Else
                        dokList.Add(link)
                    End If
                    Dim wRow As Integer = dgvImages.Rows.Add
                    With dgvImages.Rows(wRow)
                        .Cells(1).Value = tmpString
                        .Cells(2).Value = tmpFileName
                        If itms("Param_name") = "Photo_doc_1" Then
                            rows2 = dtTranslat.Select("Kod = 'PhoB'")
                        Else
                            rows2 = dtTranslat.Select("Kod = 'PhoC'")
                        End If
                        .Cells(3).Value = rows2(0)(LangName)
                    End With
                Next
            End If
            ' Only the first `Final_pdf` row is used. It is captioned `PhoD` and gets no preview.
            rows = dt.Select("Param_name = 'Final_pdf'")
            If rows.Count > 0 Then
                Dim link As String = rows(0)("Value")
                Dim lastIndex As Integer = link.LastIndexOf("/") + 1
                Dim tmpString As String = link.Substring(lastIndex, link.Length - lastIndex)
                Dim tmpFileName As String = Path.Combine(KnownFolders.GetPath(KnownFolder.Downloads), tmpString)
                If link = "error" Then
                    MsgBox(LocRM.GetString("myFile") & ": " & tmpString & " " & LocRM.GetString("sMsg98_fGTMGeolDok"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                Else
                    dokList.Add(link)
                End If
                Dim wRow As Integer = dgvImages.Rows.Add
                With dgvImages.Rows(wRow)
                    .Cells(1).Value = tmpString
                    .Cells(2).Value = tmpFileName
                    rows = dtTranslat.Select("Kod = 'PhoD'")
                    .Cells(3).Value = rows(0)(LangName)
                End With
            End If
            ' Every parameter starting with `3D_model` adds a row captioned `PhoE`. Other
            ' documents below get `PhoF`, and outflow documents get `PhoG`.
            rows = dt.Select("Param_name like '3D_model%'")
            If rows.Count > 0 Then
                Dim rows2 As DataRow()
                For Each itms As DataRow In rows
                    Dim link As String = itms("Value")
                    Dim lastIndex As Integer = link.LastIndexOf("/") + 1
                    Dim tmpString As String = link.Substring(lastIndex, link.Length - lastIndex)
                    Dim tmpFileName As String = Path.Combine(KnownFolders.GetPath(KnownFolder.Downloads), tmpString)
                    If link = "error" Then
                        MsgBox(LocRM.GetString("myFile") & ": " & tmpString & " " & LocRM.GetString("sMsg98_fGTMGeolDok"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                    Else
                        dokList.Add(link)
                    End If
                    Dim wRow As Integer = dgvImages.Rows.Add
                    With dgvImages.Rows(wRow)
                        .Cells(1).Value = tmpString
                        .Cells(2).Value = tmpFileName
                        rows2 = dtTranslat.Select("Kod = 'PhoE'")
                        .Cells(3).Value = rows2(0)(LangName)
                    End With
                Next
            End If
            rows = dt.Select("Param_name like 'Other_doc%'")
            If rows.Count > 0 Then
                Dim rows2 As DataRow()
                For Each itms As DataRow In rows
                    Dim link As String = itms("Value")
                    Dim lastIndex As Integer = link.LastIndexOf("/") + 1
                    Dim tmpString As String = link.Substring(lastIndex, link.Length - lastIndex)
                    Dim tmpFileName As String = Path.Combine(KnownFolders.GetPath(KnownFolder.Downloads), tmpString)
                    If link = "error" Then
                        MsgBox(LocRM.GetString("myFile") & ": " & tmpString & " " & LocRM.GetString("sMsg98_fGTMGeolDok"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                    Else
                        dokList.Add(link)
                    End If
                    Dim wRow As Integer = dgvImages.Rows.Add
                    With dgvImages.Rows(wRow)
                        .Cells(1).Value = tmpString
                        .Cells(2).Value = tmpFileName
                        rows2 = dtTranslat.Select("Kod = 'PhoF'")
                        .Cells(3).Value = rows2(0)(LangName)
                    End With
                Next
            End If
            ' This is an exact-name filter, but the loop still adds a row for each match.
            rows = dt.Select("Param_name = 'Outflow_doc'")
            If rows.Count > 0 Then
                Dim rows2 As DataRow()
                For Each itms As DataRow In rows
                    Dim link As String = itms("Value")
                    Dim lastIndex As Integer = link.LastIndexOf("/") + 1
                    Dim tmpString As String = link.Substring(lastIndex, link.Length - lastIndex)
                    Dim tmpFileName As String = Path.Combine(KnownFolders.GetPath(KnownFolder.Downloads), tmpString)
                    If link = "error" Then
                        MsgBox(LocRM.GetString("myFile") & ": " & tmpString & " " & LocRM.GetString("sMsg98_fGTMGeolDok"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
                    Else
                        dokList.Add(link)
                    End If
                    Dim wRow As Integer = dgvImages.Rows.Add
                    With dgvImages.Rows(wRow)
                        .Cells(1).Value = tmpString
                        .Cells(2).Value = tmpFileName
                        rows2 = dtTranslat.Select("Kod = 'PhoG'")
                        .Cells(3).Value = rows2(0)(LangName)
                    End With
                Next
            End If
            ' Duplicate links are removed before the progress bar's maximum is set, so the range 0
            ' to count has one step per distinct file. The grid rows added above are not
            ' deduplicated.
            If dokList.Count > 0 Then
                dokList = dokList.Distinct.ToList
                tsslKec.Text = LocRM.GetString("sMsg35_fBHinfo")
                pBar.Minimum = 0
                pBar.Maximum = dokList.Count
                pBar.Step = 1
                pBar.Value = 0
                DownloadAsync(dokList, KnownFolders.GetPath(KnownFolder.Downloads))
            End If

            'naplneni hodnoceni masivu horniny
            'nacteni informaci z DB - hodnoceni
            mySQLcommand = "SELECT OID, Entity,
                GROUP_CONCAT(DISTINCT IF(`vSampleGeolDok_" & UserName & "`.Param_name = 'R1_Priority', `vSampleGeolDok_" & UserName & "`.Value, NULL)) AS 'R1_Priority', 
                GROUP_CONCAT(DISTINCT IF(`vSampleGeolDok_" & UserName & "`.Param_name = 'R2_Priority', `vSampleGeolDok_" & UserName & "`.Value, NULL)) AS 'R2_Priority', 
                GROUP_CONCAT(DISTINCT IF(`vSampleGeolDok_" & UserName & "`.Param_name = 'R3_Priority', `vSampleGeolDok_" & UserName & "`.Value, NULL)) AS 'R3_Priority', 
                GROUP_CONCAT(DISTINCT IF(`vSampleGeolDok_" & UserName & "`.Param_name = 'R4_Priority_disc', `vSampleGeolDok_" & UserName & "`.Value, NULL)) AS 'R4_Priority_disc', 
                GROUP_CONCAT(DISTINCT IF(`vSampleGeolDok_" & UserName & "`.Param_name = 'R4_Priority_sep', `vSampleGeolDok_" & UserName & "`.Value, NULL)) AS 'R4_Priority_sep', 
                GROUP_CONCAT(DISTINCT IF(`vSampleGeolDok_" & UserName & "`.Param_name = 'R4_Priority_roug', `vSampleGeolDok_" & UserName & "`.Value, NULL)) AS 'R4_Priority_roug', 
                GROUP_CONCAT(DISTINCT IF(`vSampleGeolDok_" & UserName & "`.Param_name = 'R4_Priority_inf', `vSampleGeolDok_" & UserName & "`.Value, NULL)) AS 'R4_Priority_inf', 
                GROUP_CONCAT(DISTINCT IF(`vSampleGeolDok_" & UserName & "`.Param_name = 'R4_Priority_wea', `vSampleGeolDok_" & UserName & "`.Value, NULL)) AS 'R4_Priority_wea', 
                GROUP_CONCAT(DISTINCT IF(`vSampleGeolDok_" & UserName & "`.Param_name = 'R6_Priority', `vSampleGeolDok_" & UserName & "`.Value, NULL)) AS 'R6_Priority', 
                GROUP_CONCAT(DISTINCT IF(`vSampleGeolDok_" & UserName & "`.Param_name = 'R1_Strength', `vSampleGeolDok_" & UserName & "`.Value, NULL)) AS 'R1_Strength', 
                GROUP_CONCAT(DISTINCT IF(`vSampleGeolDok_" & UserName & "`.Param_name = 'R2_RQD', `vSampleGeolDok_" & UserName & "`.Value, NULL)) AS 'R2_RQD', 
                GROUP_CONCAT(DISTINCT IF(`vSampleGeolDok_" & UserName & "`.Param_name = 'R3_Spacing', `vSampleGeolDok_" & UserName & "`.Value, NULL)) AS 'R3_Spacing', 
                GROUP_CONCAT(DISTINCT IF(`vSampleGeolDok_" & UserName & "`.Param_name = 'R4_Length', `vSampleGeolDok_" & UserName & "`.Value, NULL)) AS 'R4_Length', 
                GROUP_CONCAT(DISTINCT IF(`vSampleGeolDok_" & UserName & "`.Param_name = 'R4_Separation', `vSampleGeolDok_" & UserName & "`.Value, NULL)) AS 'R4_Separation', 
                GROUP_CONCAT(DISTINCT IF(`vSampleGeolDok_" & UserName & "`.Param_name = 'R4_Roughness', `vSampleGeolDok_" & UserName & "`.Value, NULL)) AS 'R4_Roughness', 
                GROUP_CONCAT(DISTINCT IF(`vSampleGeolDok_" & UserName & "`.Param_name = 'R4_Infilling', `vSampleGeolDok_" & UserName & "`.Value, NULL)) AS 'R4_Infilling', 
                GROUP_CONCAT(DISTINCT IF(`vSampleGeolDok_" & UserName & "`.Param_name = 'R4_Weathering', `vSampleGeolDok_" & UserName & "`.Value, NULL)) AS 'R4_Weathering', 
                GROUP_CONCAT(DISTINCT IF(`vSampleGeolDok_" & UserName & "`.Param_name = 'R6_Strike', `vSampleGeolDok_" & UserName & "`.Value, NULL)) AS 'R6_Strike', 
                GROUP_CONCAT(DISTINCT IF(`vSampleGeolDok_" & UserName & "`.Param_name = 'R6_Dip', `vSampleGeolDok_" & UserName & "`.Value, NULL)) AS 'R6_Dip'
                FROM `vSampleGeolDok_" & UserName & "`
                WHERE (((`vSampleGeolDok_" & UserName & "`.OID) = " & iOID & ") 
                AND (((`vSampleGeolDok_" & UserName & "`.Param_name) = 'R1_Priority') 
                OR ((`vSampleGeolDok_" & UserName & "`.Param_name) = 'R2_Priority') 
                OR ((`vSampleGeolDok_" & UserName & "`.Param_name) = 'R3_Priority') 
                OR ((`vSampleGeolDok_" & UserName & "`.Param_name) = 'R4_Priority_disc') 
                OR ((`vSampleGeolDok_" & UserName & "`.Param_name) = 'R4_Priority_sep') 
                OR ((`vSampleGeolDok_" & UserName & "`.Param_name) = 'R4_Priority_roug') 
                OR ((`vSampleGeolDok_" & UserName & "`.Param_name) = 'R4_Priority_inf') 
                OR ((`vSampleGeolDok_" & UserName & "`.Param_name) = 'R4_Priority_wea') 
                OR ((`vSampleGeolDok_" & UserName & "`.Param_name) = 'R6_Priority') 
                OR ((`vSampleGeolDok_" & UserName & "`.Param_name) = 'R1_Strength') 
                OR ((`vSampleGeolDok_" & UserName & "`.Param_name) = 'R2_RQD') 
                OR ((`vSampleGeolDok_" & UserName & "`.Param_name) = 'R3_Spacing') 
                OR ((`vSampleGeolDok_" & UserName & "`.Param_name) = 'R4_Length') 
                OR ((`vSampleGeolDok_" & UserName & "`.Param_name) = 'R4_Separation') 
                OR ((`vSampleGeolDok_" & UserName & "`.Param_name) = 'R4_Roughness') 
                OR ((`vSampleGeolDok_" & UserName & "`.Param_name) = 'R4_Infilling') 
                OR ((`vSampleGeolDok_" & UserName & "`.Param_name) = 'R4_Weathering') 
                OR ((`vSampleGeolDok_" & UserName & "`.Param_name) = 'R6_Strike') 
                OR ((`vSampleGeolDok_" & UserName & "`.Param_name) = 'R6_Dip'))) 
                GROUP BY `vSampleGeolDok_" & UserName & "`.OID, `vSampleGeolDok_" & UserName & "`.Entity
                ORDER BY R3_Priority;"
            ' `dt2` is the pivot of the rating parameters. There is one row per (OID, Entity), and
            ' each `R*` parameter is a column, NULL where the entity has no such row.
            ' `GROUP_CONCAT(DISTINCT …)` collapses repeated rows of the same parameter into one
            ' value.
            Dim dt2 As New DataTable
            adapter = New MySqlDataAdapter(mySQLcommand, conn)
            dt2.Clear()

            adapter.Fill(dt2)

            'R1_Rating
            rows = dt.Select("Param_name = 'R1_Rating'")
            ' Each rating section has the same shape. The summary value goes into its textbox, the
            ' grid's entity columns are cleared, and entities are placed by their priority.
            If rows.Count > 0 Then
                tbR1_rating.Text = GetNumberFromString(rows(0)("Value"))
            End If
            'Smazani dat z tabulky
            For i As Integer = 0 To dgvR1.Rows.Count - 1
                ' The clear runs from column 4 to the second-to-last column, so the first four
                ' columns and the last column keep their contents. For example, with 8 columns
                ' only columns 4, 5 and 6 are cleared.
                For j As Integer = 4 To dgvR1.Columns.Count - 2
                    dgvR1.Rows(i).Cells(j).Value = ""
                Next
            Next
            'naplneni tabulky hodnocenimi
            rows = dt2.Select("R1_Priority <> '' AND R1_Priority <> ''", "R1_Priority ASC")
            ' Entities come sorted by `R1_Priority`. The k-th entity (from 0) is written into
            ' column k+4 of every grid row whose cell 2 equals that entity's `R1_Strength`. For
            ' example, A with priority 1 lands in column 4 and B with priority 2 in column 5 of
            ' their matching rows.
            If rows.Count > 0 Then
                For r1pr As Integer = 0 To rows.Count - 1
                    For i As Integer = 0 To dgvR1.Rows.Count - 1
                        If rows(r1pr)("R1_Strength") = dgvR1.Rows(i).Cells(2).Value Then dgvR1.Rows(i).Cells(r1pr + 4).Value = rows(r1pr)("Entity")
                    Next
                Next
            Else
                ' Without any priorities, the grid row is chosen by the first `R1_Strength` value
                ' only. All entities that have an `R1_Strength` row are then written into that
                ' grid row from column 4 onwards, in the order `Select` returned them.
                rows = dt.Select("Param_name = 'R1_Strength'")
                If rows.Count > 0 Then
                    For i As Integer = 0 To dgvR1.Rows.Count - 1
                        If dgvR1.Rows(i).Cells(2).Value = rows(0)("Value") Then
                            Dim c As Integer = 0
                            For Each rw In rows
                                dgvR1.Rows(i).Cells(4 + c).Value = rw("Entity")
                                c += 1
                            Next
                        End If
                    Next
                End If
            End If

            'R2_Rating
            rows = dt.Select("Param_name = 'R2_Rating'")
            If rows.Count > 0 Then
                tbR2_rating.Text = GetNumberFromString(rows(0)("Value"))
            End If
            'Smazani dat z tabulky
            For i As Integer = 0 To dgvR2.Rows.Count - 1
                ' For R2, the entity columns start at 3 and the match is on cell 1 against
                ' `R2_RQD`. Otherwise it works like R1, including the fallback.
                For j As Integer = 3 To dgvR2.Columns.Count - 2
                    dgvR2.Rows(i).Cells(j).Value = ""
                Next
            Next
            'naplneni tabulky hodnocenimi
            rows = dt2.Select("R2_Priority <> '' AND R2_Priority <> ''", "R2_Priority ASC")
            If rows.Count > 0 Then
                For r2pr As Integer = 0 To rows.Count - 1
                    For i As Integer = 0 To dgvR2.Rows.Count - 1
                        If rows(r2pr)("R2_RQD") = dgvR2.Rows(i).Cells(1).Value Then dgvR2.Rows(i).Cells(r2pr + 3).Value = rows(r2pr)("Entity")
                    Next
                Next
            Else
                rows = dt.Select("Param_name = 'R2_RQD'")
                If rows.Count > 0 Then
                    For i As Integer = 0 To dgvR2.Rows.Count - 1
                        If dgvR2.Rows(i).Cells(1).Value = rows(0)("Value") Then
                            Dim c As Integer = 0
                            For Each rw In rows
                                dgvR2.Rows(i).Cells(3 + c).Value = rw("Entity")
                                c += 1
                            Next
                        End If
                    Next
                End If
            End If

            'R3_Rating
            rows = dt.Select("Param_name = 'R3_Rating'")
            If rows.Count > 0 Then
                tbR3_rating.Text = GetNumberFromString(rows(0)("Value"))
            End If
            'Smazani dat z tabulky
            For i As Integer = 0 To dgvR3.Rows.Count - 1
                ' R3, and the four R4 grids for length, separation and roughness, start at column
                ' 2 and match on cell 1. None of these has a fallback, so without priorities their
                ' grids stay cleared.
                For j As Integer = 2 To dgvR3.Columns.Count - 2
                    dgvR3.Rows(i).Cells(j).Value = ""
                Next
            Next
            'naplneni tabulky hodnocenimi
            rows = dt2.Select("R3_Priority <> '' AND R3_Priority <> ''", "R3_Priority ASC")
            If rows.Count > 0 Then
                For r3pr As Integer = 0 To rows.Count - 1
                    For i As Integer = 0 To dgvR3.Rows.Count - 1
                        If rows(r3pr)("R3_Spacing") = dgvR3.Rows(i).Cells(1).Value Then dgvR3.Rows(i).Cells(r3pr + 2).Value = rows(r3pr)("Entity")
                    Next
                Next
            End If

            'R4_Rating_disc
            rows = dt.Select("Param_name = 'R4_Rating_disc'")
            If rows.Count > 0 Then
                tbR4_rating_disc.Text = GetNumberFromString(rows(0)("Value"))
            End If
            'Smazani dat z tabulky
            For i As Integer = 0 To dgvR4_disc.Rows.Count - 1
                For j As Integer = 2 To dgvR4_disc.Columns.Count - 2
                    dgvR4_disc.Rows(i).Cells(j).Value = ""
                Next
            Next
            'naplneni tabulky hodnocenimi
            rows = dt2.Select("R4_Priority_disc <> '' AND R4_Priority_disc <> ''", "R4_Priority_disc ASC")
            If rows.Count > 0 Then
                For r4pr_disc As Integer = 0 To rows.Count - 1
                    For i As Integer = 0 To dgvR4_disc.Rows.Count - 1
                        If rows(r4pr_disc)("R4_Length") = dgvR4_disc.Rows(i).Cells(1).Value Then dgvR4_disc.Rows(i).Cells(r4pr_disc + 2).Value = rows(r4pr_disc)("Entity")
                    Next
                Next
            End If

            'R4_Rating_sep
            rows = dt.Select("Param_name = 'R4_Rating_sep'")
            If rows.Count > 0 Then
                tbR4_rating_sep.Text = GetNumberFromString(rows(0)("Value"))
            End If
            'Smazani dat z tabulky
            For i As Integer = 0 To dgvR4_sep.Rows.Count - 1
                For j As Integer = 2 To dgvR4_sep.Columns.Count - 2
                    dgvR4_sep.Rows(i).Cells(j).Value = ""
                Next
            Next
            'naplneni tabulky hodnocenimi
            rows = dt2.Select("R4_Priority_sep <> '' AND R4_Priority_sep <> ''", "R4_Priority_sep ASC")
            If rows.Count > 0 Then
                For r4pr_sep As Integer = 0 To rows.Count - 1
                    For i As Integer = 0 To dgvR4_sep.Rows.Count - 1
                        If rows(r4pr_sep)("R4_Separation") = dgvR4_sep.Rows(i).Cells(1).Value Then dgvR4_sep.Rows(i).Cells(r4pr_sep + 2).Value = rows(r4pr_sep)("Entity")
                    Next
                Next
            End If

            'R4_Rating_roug
            rows = dt.Select("Param_name = 'R4_Rating_roug'")
            If rows.Count > 0 Then
                tbR4_rating_roug.Text = GetNumberFromString(rows(0)("Value"))
            End If
            'Smazani dat z tabulky
            For i As Integer = 0 To dgvR4_roug.Rows.Count - 1
                For j As Integer = 2 To dgvR4_roug.Columns.Count - 2
                    dgvR4_roug.Rows(i).Cells(j).Value = ""
                Next
            Next
            'naplneni tabulky hodnocenimi
            rows = dt2.Select("R4_Priority_roug <> '' AND R4_Priority_roug <> ''", "R4_Priority_roug ASC")
            If rows.Count > 0 Then
                For r4pr_roug As Integer = 0 To rows.Count - 1
                    For i As Integer = 0 To dgvR4_roug.Rows.Count - 1
                        If rows(r4pr_roug)("R4_Roughness") = dgvR4_roug.Rows(i).Cells(1).Value Then dgvR4_roug.Rows(i).Cells(r4pr_roug + 2).Value = rows(r4pr_roug)("Entity")
                    Next
                Next
            End If

            'R4_Rating_inf
            rows = dt.Select("Param_name = 'R4_Rating_inf'")
            If rows.Count > 0 Then
                tbR4_rating_inf.Text = GetNumberFromString(rows(0)("Value"))
            End If
            'Smazani dat z tabulky
            For i As Integer = 0 To dgvR4_inf.Rows.Count - 1
                ' The infilling and weathering grids start their entity columns at 1 and match on
                ' cell 0.
                For j As Integer = 1 To dgvR4_inf.Columns.Count - 2
                    dgvR4_inf.Rows(i).Cells(j).Value = ""
                Next
            Next
            'naplneni tabulky hodnocenimi
            rows = dt2.Select("R4_Priority_inf <> '' AND R4_Priority_inf <> ''", "R4_Priority_inf ASC")
            If rows.Count > 0 Then
                For r4pr_inf As Integer = 0 To rows.Count - 1
                    For i As Integer = 0 To dgvR4_inf.Rows.Count - 1
                        If rows(r4pr_inf)("R4_Infilling") = dgvR4_inf.Rows(i).Cells(0).Value Then dgvR4_inf.Rows(i).Cells(r4pr_inf + 1).Value = rows(r4pr_inf)("Entity")
                    Next
                Next
            End If

            'R4_Rating_wea
            rows = dt.Select("Param_name = 'R4_Rating_wea'")
            If rows.Count > 0 Then
                tbR4_rating_wea.Text = GetNumberFromString(rows(0)("Value"))
            End If
            'Smazani dat z tabulky
            For i As Integer = 0 To dgvR4_wea.Rows.Count - 1
                For j As Integer = 1 To dgvR4_wea.Columns.Count - 2
                    dgvR4_wea.Rows(i).Cells(j).Value = ""
                Next
            Next
            'naplneni tabulky hodnocenimi
            rows = dt2.Select("R4_Priority_wea <> '' AND R4_Priority_wea <> ''", "R4_Priority_wea ASC")
            If rows.Count > 0 Then
                For r4pr_wea As Integer = 0 To rows.Count - 1
                    For i As Integer = 0 To dgvR4_wea.Rows.Count - 1
                        If rows(r4pr_wea)("R4_Weathering") = dgvR4_wea.Rows(i).Cells(0).Value Then dgvR4_wea.Rows(i).Cells(r4pr_wea + 1).Value = rows(r4pr_wea)("Entity")
                    Next
                Next
            End If

            'R5_Rating
            rows = dt.Select("Param_name = 'R5_Rating'")
            If rows.Count > 0 Then
                tbR5_rating.Text = GetNumberFromString(rows(0)("Value"))
            End If
            For i As Integer = 0 To dgvR5.Rows.Count - 1
                ' For R5 only cell 3 is cleared, because that one cell holds a comma-separated
                ' list of entities per groundwater class.
                dgvR5.Rows(i).Cells(3).Value = ""
            Next
            Dim myStr As String
            rows = dt.Select("Param_name = 'R5_Groundwater'", "Value ASC")
            If rows.Count > 0 Then
                ' Rows are sorted by `Value`, so entities with the same groundwater value are
                ' adjacent and are collected into one string. When the value changes, the finished
                ' list is written to the first grid row whose cell 1 equals the previous value,
                ' and a new list starts. For example, W1:A, W1:B, W2:C writes "A,B" to the W1 row
                ' here, and "C" after the loop.
                Dim tmpVal As String = rows(0)("Value")
                myStr = ""
                For r5pr_wat As Integer = 0 To rows.Count - 1
                    If tmpVal = rows(r5pr_wat)("Value") Then
                        myStr += rows(r5pr_wat)("Entity") & ","

                    Else
                        ' The trailing comma is dropped before writing. The string always ends
                        ' with one at this point.
                        myStr = Strings.Left(myStr, Len(myStr) - 1)
                        For i As Integer = 0 To dgvR5.Rows.Count - 1
                            If dgvR5.Rows(i).Cells(1).Value = tmpVal Then
                                dgvR5.Rows(i).Cells(3).Value = myStr
                                Exit For
                            End If
                        Next
                        tmpVal = rows(r5pr_wat)("Value")
                        myStr = rows(r5pr_wat)("Entity") & ","
                    End If
                Next
                ' The last group is never written inside the loop, because no value change follows
                ' it, so it is flushed here.
                myStr = Strings.Left(myStr, Len(myStr) - 1)
                For i As Integer = 0 To dgvR5.Rows.Count - 1
                    If dgvR5.Rows(i).Cells(1).Value = tmpVal Then
                        dgvR5.Rows(i).Cells(3).Value = myStr
                        Exit For
                    End If
                Next

            End If

            'R6_Rating
            rows = dt.Select("Param_name = 'R6_Rating'")
            If rows.Count > 0 Then
                tbR6_rating.Text = GetNumberFromString(rows(0)("Value"))
            End If
            'Smazani dat z tabulky
            For i As Integer = 0 To dgvR6.Rows.Count - 1
                For j As Integer = 2 To dgvR6.Columns.Count - 2
                    dgvR6.Rows(i).Cells(j).Value = ""
                Next
            Next
            'naplneni tabulky hodnocenimi
            rows = dt2.Select("R6_Priority <> '' AND R6_Priority <> ''", "R6_Priority ASC")
            If rows.Count > 0 Then
                For r6pr As Integer = 0 To rows.Count - 1
                    For i As Integer = 0 To dgvR6.Rows.Count - 1
                        ' An R6 grid row matches only when both strike (cell 0) and dip (cell 1)
                        ' equal the entity's values. `And` evaluates both comparisons.
                        If dgvR6.Rows(i).Cells(0).Value = rows(r6pr)("R6_Strike") And dgvR6.Rows(i).Cells(1).Value = rows(r6pr)("R6_Dip") Then dgvR6.Rows(i).Cells(r6pr + 2).Value = rows(r6pr)("Entity")
                    Next
                Next
            Else
                ' The fallback picks the grid row from the first `R6_Strike` and first `R6_Dip`
                ' values. It then lists every entity having an `R6_Strike` from column 2 onwards.
                rows = dt.Select("Param_name = 'R6_Strike'")
                If rows.Count > 0 Then
                    Dim rows2 As DataRow() = dt.Select("Param_name = 'R6_Dip'")
                    For i As Integer = 0 To dgvR6.Rows.Count - 1
                        If dgvR6.Rows(i).Cells(0).Value = rows(0)("Value") And dgvR6.Rows(i).Cells(1).Value = rows2(0)("Value") Then
                            Dim c As Integer = 0
                            For Each rw In rows
                                dgvR6.Rows(i).Cells(2 + c).Value = rw("Entity")
                                c += 1
                            Next
                        End If
                    Next
                End If
            End If

        Catch ex As Exception
            ' The exception text is searched rather than its type, so an
            ' `IndexOutOfRangeException` anywhere in the text, including a wrapped inner
            ' exception, gets the short missing-data message.
            If ex.ToString.Contains("System.IndexOutOfRangeException") Then
                MsgBox(LocRM.GetString("sMsg99_fGTMGeolDok"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fGTMGeolDok"))
            Else
                Dim ver2 As New VersionHelper
                ' The full error dialog is given the area, the user, the host/MAC information and
                ' the program version along with the exception details.
                Dim strDebugInfo As String = "Class: fGTMGeolDok; Sub: NactiObjekt" & ", Area: " & cbArea.SelectedItem.ToString & ", User: " & UserName & getMacAddressHostName() & ", Version: " & ver2.GetCurrentVersion()
                Using fer As New fErrorMessage(ex.Message, ex.ToString, strDebugInfo)
                    fer.ShowDialog()
                End Using
            End If
        Finally
            ' This runs after success and after any handled error, restoring the cursor and
            ' clearing `bUploading`.
            Cursor.Current = Cursors.Default
            bUploading = False
        End Try
    End Sub

End Class
