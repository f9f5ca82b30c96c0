' Saves the geological documentation form for one tunnel face as one transaction. It settles
' pending grid edits, decides whether the face object is new or an existing one to overwrite, and
' then builds every delete and insert into a single "$$"-delimited SQL script that runs only at
' the end. For an existing object, the rows read from the per-user sample view are compared with
' the form, so each new row can carry the earlier values and editors. Files listed in the image
' grid are uploaded before the script runs. Old remote files that are no longer referenced are
' deleted only after the commit.
Imports MySql.Data.MySqlClient
Imports System.ComponentModel
Imports System.IO
Partial Public Class fGTMGeolDok
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Click handler that performs the whole save. It returns early without writing when
    ''' validation, the connection check, the overwrite prompt or either Kontrola_Rest call fails.
    ''' Each of the three Try blocks shows fErrorMessage, resets the progress bar and exits. SQL is
    ''' executed only in the last block, so a failure in the first two leaves the database as it
    ''' was.
    ''' </summary>
    Private Sub btSave_Click(sender As Object, e As EventArgs) Handles btSave.Click
        ' EndEdit commits any cell still being edited into the grid's data source. The DataTables
        ' read later through DataSource and SestavDiscontTab4Export would otherwise miss the last
        ' value typed before Save was clicked.
        Me.dgvDiskont.EndEdit()
        Me.dgvImages.EndEdit()
        Me.dgvR1.EndEdit()
        Me.dgvR2.EndEdit()
        Me.dgvR3.EndEdit()
        Me.dgvR4_disc.EndEdit()
        Me.dgvR4_sep.EndEdit()
        Me.dgvR4_inf.EndEdit()
        Me.dgvR4_roug.EndEdit()
        Me.dgvR4_wea.EndEdit()
        Me.dgvR5.EndEdit()
        Me.dgvR6.EndEdit()

        ' The progress bar starts from zero for every save. The sFTP branch below changes the
        ' range temporarily and restores only the value.
        pBar.Minimum = 0
        ' The range is one step per image row plus 21 for the fixed stages. The edit path adds two
        ' more fixed steps than the new-object path, so the bar does not always reach its maximum.
        pBar.Maximum = 21 + dgvImages.Rows.Count

        ' This status text stays visible while validation and the existence check run.
        tsslKec.Text = LocRM.GetString("sMsg6_fGTMGeolDok")
        StatusStrip1.Refresh()

        'ošetření splnění povinných položek
        If Not Me.Kontrola_Object() Then Exit Sub

        ' sSql is reused for every statement and is reported in each error dialog, so after a
        ' failure it holds the last statement built.
        Dim sSql As String
        Dim da As MySqlDataAdapter
        Dim dt As DataTable
        ' On the new-object path dtOldSample stays an empty table. Every history lookup below
        ' first checks its row count, so an empty table means there is nothing to compare and no
        ' Old history is written.
        Dim dtOldSample As New DataTable
        Dim dtObjects As DataTable

        ' These three combo boxes must have a selection at this point. Calling ToString on a
        ' missing SelectedItem throws here, outside any Try block.
        Dim sTunnelTube As String = cbTunnelTube.SelectedItem.ToString
        Dim sTunnelMouth As String = cbTunnelMouth.SelectedItem.ToString
        Dim sStope As String = cbStope.SelectedItem.ToString
        ' Short name, area, tube, mouth and stope together identify the object in the lookup
        ' below. The same five values are written back into Objects_pnts.
        Dim sShortName As String = tbFaceNum.Text

        ' The area is also put into OrderObjects, SampleTab, the error messages and sAreasEdited
        ' at the end.
        Dim sArea As String = CStr(cbArea.SelectedItem)
        ' These are the separators used to split the R5 seeps cell, where a single cell can list
        ' several entities such as "J1;J2".
        Dim sOznOS(1) As Char
        sOznOS(0) = ","c
        sOznOS(1) = ";"c

        ' The value -1 marks that no existing object or sample was found. Later branches test
        ' these values to choose between AUTO_INCREMENT inserts read back with LAST_INSERT_ID and
        ' re-inserting the old keys explicitly.
        Dim lOID As Long = -1
        ' lSID is set only on the overwrite path. It is taken from row 0 of the old sample view.
        Dim lSID As Long = -1

        'hodnoty vkladane do SQL se escapuji
        Dim SqlEsc As Func(Of Object, String) = Function(v As Object) MySqlHelper.EscapeString(If(IsDBNull(v), "", CStr(v)))

        ' The method stops before any query when the shared connection cannot be confirmed. conn
        ' is used by every adapter and by the final script, and using one connection is what keeps
        ' @ioid, @isid and the transaction alive between statements.
        If Not CheckAndUpdateMySQLConnection(conn) Then Exit Sub

        ' The object is looked up by all five identifying fields. The join with ObjectsRL supplies
        ' RL, so the original Z can be compared later. Each value passes through SqlEsc, which
        ' turns DBNull into an empty string and escapes quotes and other special characters for a
        ' MySQL string literal.
        sSql = "SELECT * FROM Objects_pnts INNER JOIN ObjectsRL ON Objects_pnts.OID = ObjectsRL.OID WHERE Area = '" & SqlEsc(sArea) & "' AND Objects_pnts.Short_name = '" & SqlEsc(sShortName) & "' AND Tube = '" & SqlEsc(sTunnelTube) & "' AND Mouth = '" & SqlEsc(sTunnelMouth) & "' AND Stope = '" & SqlEsc(sStope) & "';"
        ' A new adapter is built for each query on the same connection. Fill opens and closes the
        ' connection itself only when it is not already open.
        da = New MySqlDataAdapter(sSql, conn)
        dtObjects = New DataTable
        dtObjects.Clear()
        ' Only row 0 of dtObjects is used later. If several rows match, the first one decides the
        ' OID and the original coordinates.
        da.Fill(dtObjects)

        '-- pokud objekt existuje v DB a je zatrzeno editovat objekt - ukonci sub -----------------------------------
        If dtObjects.Rows.Count > 0 Then
            ' For an existing object the user must confirm that it will be overwritten. Any answer
            ' other than Yes ends the save before anything is written.
            Select Case MsgBox(LocRM.GetString("myObject") & " '" & sShortName & "' " & LocRM.GetString("sMsg41_fGTMGeolDok"), MsgBoxStyle.YesNo, LocRM.GetString("sLbl1_fAdd_Object"))

                Case MsgBoxResult.Yes 'editovat

                    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
                    '-- kontrola zda neni nekdo jiny prave online a pracuje -----------------------------------------------------------------
                    If Not Me.Kontrola_Rest(CInt(dtObjects.Rows(0).Item("OID"))) Then Exit Sub
                    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++

                    tsslKec.Text = LocRM.GetString("sMsg39_fGTMGeolDok")

                    ' The existing OID is kept. The object's rows are deleted and then re-inserted
                    ' under the same key, not given a new one, so rows in other tables that point
                    ' to this OID still match.
                    lOID = CLng(dtObjects.Rows(0).Item("OID"))

                    'ulozim si stara data do dtOldSample
                    sSql = "SELECT * FROM vSampleGeolDok_" & UserName & " WHERE OID = " & lOID & ";"
                    ' vSampleGeolDok_ is followed by the current user name, so each user reads a
                    ' separate view. Its rows carry Param_name, Entity, Value, OldGeolDok and
                    ' EditedGeolDok for each parameter, and sample-level columns such as SID,
                    ' myDate, Staff, OldSample and EditedSample, which are read from row 0.
                    da = New MySqlDataAdapter(sSql, conn)
                    dtOldSample = New DataTable
                    dtOldSample.Clear()
                    da.Fill(dtOldSample)

                    ' Row 0 must exist here, so an existing object needs at least one row in the
                    ' view. Its SID is written again into the re-inserted SampleTab row.
                    lSID = CLng(dtOldSample.Rows(0).Item("SID")) 'ulozim si hodnutu SID, pokud se toto rozhodnu nemazat

                Case Else

                    ' Declining the overwrite leaves both the form and the database unchanged.
                    Exit Sub

            End Select

            ' This progress step is shared by both paths: one increment after the existence
            ' decision.
            tsslKec.Text = LocRM.GetString("sMsg94_fGTMGeolDok")
            pBar.Increment(1)
            StatusStrip1.Refresh()

        Else 'neexistuje v db

            '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
            '-- kontrola zda neni nekdo jiny prave online a pracuje -----------------------------------------------------------------
            If Not Me.Kontrola_Rest(0) Then Exit Sub
            '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++

            tsslKec.Text = LocRM.GetString("sMsg40_fGTMGeolDok")
            ' This is the new-object counterpart of the progress step taken on the overwrite path.
            pBar.Increment(1)
            StatusStrip1.Refresh()

        End If

        ' The wait cursor covers building the script, the upload and the execution. It is set back
        ' to Default at the end of the method.
        Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' The date is formatted as a MySQL DATETIME literal. The same string goes into ObjectsRL
        ' and SampleTab, and it is compared with the old sample date formatted the same way.
        Dim sDateTime As String = Format(dtpDateTime.Value, "yyyy-MM-dd HH:mm:ss")
        ' The monitoring type goes into Objects_pnts.Type, SampleTab.myType and the sAreasEdited
        ' entry.
        Dim sType As String = CStr(cbMonit.SelectedItem)
        Dim sOld As String = ""
        Dim sOldGeolDok As String = ""
        ' This is the default editor stamp, the user name plus the current time. On the overwrite
        ' path each parameter replaces it either with the old editor (value unchanged) or with a
        ' fresh stamp (value changed). Because sEdited is shared, a parameter with no old row
        ' keeps whatever stamp the previous parameter left.
        Dim sEdited As String = UserName & ", " & Now.ToString

        ' The sample-level history and editor are carried forward so the new SampleTab row extends
        ' the old history and does not restart it.
        If dtOldSample.Rows.Count > 0 Then
            sOld = CStr(dtOldSample.Rows(0).Item("OldSample"))
            sEdited = CStr(dtOldSample.Rows(0).Item("EditedSample"))
        End If

        '-- najdu poradi pro tuto sonu --------------------------------------
        sSql = "SELECT Max(Ord) AS Maximum FROM OrderObjects;"
        ' Max(Ord) is read before the delete statements run, so an edited object is placed after
        ' every current object, its own old position included. With a current maximum of 41 the
        ' saved object gets Ord 42, whether it is new or edited.
        dt = New DataTable
        da = New MySqlDataAdapter(sSql, conn)
        dt.Clear()
        da.Fill(dt)

        ' An empty OrderObjects table makes MAX return NULL, which is mapped to Ord 1.
        Dim iOrd As Integer = If(IsDBNull(dt.Rows(0).Item(0)), 1, CInt(dt.Rows(0).Item(0)) + 1)

        '-- ziskam si z DB slovnik fotodokumentace -------------------------------------------------------------------------------
        sSql = "SELECT Kod,
            GROUP_CONCAT(DISTINCT IF(ParamTranslat.Lang = 'EN', ParamTranslat.Parameter, NULL)) AS 'EN',
            GROUP_CONCAT(DISTINCT IF(ParamTranslat.Lang = '" & LangName & "', ParamTranslat.Parameter, NULL)) AS '" & LangName & "'
            FROM ParamTranslat
            WHERE (((ParamTranslat.Kod) like 'Pho%') AND (((ParamTranslat.Lang) = 'EN') OR ((ParamTranslat.Lang) = '" & LangName & "')))
            GROUP BY ParamTranslat.Kod
            ORDER BY ParamTranslat.Kod;"
        ' The photo dictionary turns ParamTranslat into one row per Kod starting with "Pho". Each
        ' row has an EN column and a column named after LangName that holds the local label. The
        ' image loop filters on that LangName column with the grid's displayed type to get the Kod
        ' back.
        da = New MySqlDataAdapter(sSql, conn)
        Dim dt_Phodok As New DataTable
        dt_Phodok.Clear()
        da.Fill(dt_Phodok)

        ' These two strings become SQL IN lists of the object's old GDIDs and SIDs. If one stays
        ' empty, the matching DELETE is not added to the script.
        Dim sIn_WayPlace As String = ""
        Dim sIn_WayPlace2 As String = ""
        ' lOldDocFiles collects the remote paths referenced before this save, and lNewDocFiles the
        ' paths written by it. After the commit, paths found only in the old list are deleted from
        ' the server.
        Dim lOldDocFiles As New List(Of String)
        Dim lNewDocFiles As New List(Of String)

        ' Only an overwritten object has old documentation rows and keys to collect.
        If Not lOID = -1 Then

            '-- Ztahnu si GDID z foto dokumentace pro wayplace pro porizeni novych fotek (pokud jsem neudelal zmenu jmena pole) -----
            '-- a také cislo SID kvuli jmenu obrazku a soubranych foto, protoze se jmenou na sid. ------------------------------------

            sSql = "SELECT Value FROM GeolDokTab WHERE OID = " & lOID & " AND (Param_name = 'Sketch' OR Param_name like 'Photo_doc_%' OR Param_name like 'Final_pdf' OR Param_name like '3D_model_%' OR Param_name like 'Other_doc_%' OR Param_name = 'Outflow_doc');"
            ' The Values returned are the stored remote paths of the document parameters that the
            ' image loop writes: Sketch, Photo_doc_n, Final_pdf, 3D_model_n, Other_doc_n and
            ' Outflow_doc.
            da = New MySqlDataAdapter(sSql, conn)
            dt = New DataTable
            dt.Clear()
            da.Fill(dt)

            ' The object's documentation files are only noted here. They are deleted from the
            ' server after the SQL script has run, unless the new save uses the same path.
            For iR As Integer = 0 To dt.Rows.Count - 1
                ' Each path is only recorded here. The decision to delete it waits until
                ' lNewDocFiles is complete and the script has committed.
                lOldDocFiles.Add(CStr(dt.Rows(iR).Item("Value")))
            Next

            ' Every GeolDokTab row of the object is collected, not only the parameters this form
            ' writes, so the delete below clears the whole old parameter set.
            sSql = "SELECT GDID, SID FROM GeolDokTab WHERE OID = " & lOID & ";"

            da = New MySqlDataAdapter(sSql, conn)
            dt = New DataTable
            dt.Clear()
            da.Fill(dt)

            ' An object with no GeolDokTab rows leaves both IN lists empty, and no GeolDokTab or
            ' SampleTab delete is added.
            If dt.Rows.Count > 0 Then
                ' Rows (GDID 10, SID 5), (11, 5) and (12, 7) build "In (10, 11, 12)". The Left
                ' call removes the trailing ", ".
                sIn_WayPlace = "In ("
                Dim lSIDler As New List(Of Long)
                For i As Integer = 0 To dt.Rows.Count - 1
                    sIn_WayPlace += dt.Rows(i).Item(0) & ", "
                    ' SIDs are collected in the same pass, since each parameter row names the
                    ' sample it belongs to.
                    lSIDler.Add(CLng(dt.Rows(i).Item(1)))
                Next
                sIn_WayPlace = Strings.Left(sIn_WayPlace, Len(sIn_WayPlace) - 2) & ")"

                ' Distinct removes repeated SIDs, so the example above gives "In (5, 7)" for the
                ' SampleTab delete.
                lSIDler = lSIDler.Distinct.ToList

                sIn_WayPlace2 = "In ("
                For Each iTMPsid As Long In lSIDler
                    sIn_WayPlace2 += iTMPsid & ", "
                Next
                ' The same trim of the final ", " closes the SID list.
                sIn_WayPlace2 = Strings.Left(sIn_WayPlace2, Len(sIn_WayPlace2) - 2) & ")"

            End If

        End If

        '-- uvodni tranasakce pro mazani dat podne k potreby -----------------------------
        Dim SQLScript As String = "START TRANSACTION$$"
        ' Every statement ends with "$$", the delimiter set on MySqlScript at the end, and is
        ' followed by a newline. Nothing runs until Execute, so START TRANSACTION and the final
        ' COMMIT enclose all deletes and inserts of this save.
        SQLScript += Environment.NewLine

        ' Failures in this block happen while the script is still only a string, so exiting here
        ' changes nothing in the database.
        Try

            ' Coordinates and the metric point are read as typed. A comma is turned into a dot
            ' only when the value is placed into SQL, so "12,5" is stored as 12.5.
            Dim sX As String = tbX.Text
            Dim sY As String = tbY.Text
            Dim sZ As String = tbZ.Text
            Dim sMPBT As String = tbMPBTX.Text
            ' The description is written as an empty string on both paths.
            Dim sDesc As String = ""

            ' For a new object, OID null lets AUTO_INCREMENT assign the key. LAST_INSERT_ID then
            ' saves it in @ioid for every later insert in the script.
            If lOID = -1 Then 'zapis noveho objektu

                '-- insert data do tabulky Objects_pnts -----------------------------
                sSql = "INSERT INTO Objects_pnts ( OID, OrigID, Short_name, Area, Type, Lat_dec, Lon_dec, Tube, Mouth, Stope, MetricPoint, Description ) " &
                " VALUES ( null, null, '" & SqlEsc(sShortName) & "', '" & SqlEsc(sArea) & "', '" & SqlEsc(sType) & "', '" & SqlEsc(sY.Replace(",", ".")) & "', '" & SqlEsc(sX.Replace(",", ".")) & "', '" & SqlEsc(sTunnelTube) & "', '" & SqlEsc(sTunnelMouth) & "', '" & SqlEsc(sStope) & "', '" & SqlEsc(sMPBT.Replace(",", ".")) & "', '" & SqlEsc(sDesc) & "' )$$"
                ' Y is stored as Lat_dec and X as Lon_dec. Z is not part of Objects_pnts and goes
                ' to ObjectsRL.RL further below.
                SQLScript += sSql
                SQLScript += Environment.NewLine
                ' @ioid is a session user variable. It keeps its value between statements because
                ' the whole script runs on the one connection.
                SQLScript += "SET @ioid = LAST_INSERT_ID()$$"
                SQLScript += Environment.NewLine

            Else 'prepsani stavajiciho objektu

                '-- insert data do tabulky Objects_pnts -------------------------------------------------------------------
                sSql = "DELETE FROM Objects_pnts WHERE OID = " & lOID & "$$"
                ' On the overwrite path the rows for this OID in Objects_pnts, OrderObjects and
                ' ObjectsRL are deleted and inserted again, not updated, so the new values fully
                ' replace the old ones.
                SQLScript += sSql
                SQLScript += Environment.NewLine

                sSql = "DELETE FROM OrderObjects WHERE OID = " & lOID & "$$"
                SQLScript += sSql
                SQLScript += Environment.NewLine

                sSql = "DELETE FROM ObjectsRL WHERE OID = " & lOID & "$$"
                SQLScript += sSql
                SQLScript += Environment.NewLine

                ' Extra progress step taken only on the overwrite path.
                pBar.Increment(1)
                StatusStrip1.Refresh()

                'delete geoldok
                If sIn_WayPlace.Length > 0 Then
                    ' All of the object's old GeolDokTab rows are deleted by GDID. Every parameter
                    ' the form knows is inserted again below, with its history rebuilt from
                    ' dtOldSample.
                    sSql = "DELETE FROM GeolDokTab WHERE GDID " & sIn_WayPlace & "$$"
                    SQLScript += sSql
                    SQLScript += Environment.NewLine
                End If

                pBar.Increment(1)
                StatusStrip1.Refresh()

                'delete sampleTab
                If sIn_WayPlace2.Length > 0 Then
                    ' Every SampleTab row named by the old parameter rows is deleted. The SID from
                    ' the view (lSID) is then inserted again by the next block.
                    sSql = "DELETE FROM SampleTab WHERE SID " & sIn_WayPlace2 & "$$"
                    SQLScript += sSql
                    SQLScript += Environment.NewLine
                End If

                '-- insert data do tabulky Objects_pnts -----------------------------
                sSql = "INSERT INTO Objects_pnts ( OID, OrigID, Short_name, Area, Type, Lat_dec, Lon_dec, Tube, Mouth, Stope, MetricPoint, Description ) " &
                " VALUES ( " & CStr(lOID) & ", null, '" & SqlEsc(sShortName) & "', '" & SqlEsc(sArea) & "', '" & SqlEsc(sType) & "', '" & SqlEsc(sY.Replace(",", ".")) & "', '" & SqlEsc(sX.Replace(",", ".")) & "', '" & SqlEsc(sTunnelTube) & "', '" & SqlEsc(sTunnelMouth) & "', '" & SqlEsc(sStope) & "', '" & SqlEsc(sMPBT.Replace(",", ".")) & "', '" & SqlEsc(sDesc) & "' )$$"
                ' The object is inserted again under the old OID.
                SQLScript += sSql
                SQLScript += Environment.NewLine
                ' @ioid is set to the literal old OID, so the shared inserts below read it the
                ' same way on both paths.
                SQLScript += "SET @ioid = " & CStr(lOID) & "$$"
                SQLScript += Environment.NewLine

            End If

            ' OrderObjects gets the iOrd computed earlier, on both paths.
            sSql = "INSERT INTO OrderObjects ( OID, Ord, Short_name, Area ) VALUES ( @ioid, " & iOrd & ", '" & SqlEsc(sShortName) & "', '" & SqlEsc(sArea) & "' )$$"
            SQLScript += sSql
            SQLScript += Environment.NewLine

            ' ObjectsRL holds the measurement date and the elevation, with a decimal comma in Z
            ' turned into a dot.
            sSql = "INSERT INTO ObjectsRL ( OID, Short_name, myDate, RL ) VALUES ( @ioid, '" & SqlEsc(sShortName) & "', '" & sDateTime & "', '" & SqlEsc(sZ.Replace(",", ".")) & "' )$$"
            SQLScript += sSql
            SQLScript += Environment.NewLine

            ' Step marking that the object-level statements are in the script.
            pBar.Increment(1)
            StatusStrip1.Refresh()

        Catch ex As Exception
            ' The error report carries the last SQL built, the area, the user, the host details
            ' and the program version.
            Dim V As New VersionHelper
            Dim sMsg As String = "Class: fGTMGeolDok; Sub: btSave_Click, INSERT INTO Objects tabs, Additional: " & sSql & ", Area: " & sArea & ", User: " & UserName & getMacAddressHostName() & ", Version: " & V.GetCurrentVersion

            Using fFMe As New fErrorMessage(ex.Message, ex.ToString, sMsg)
                fFMe.ShowDialog()
            End Using

            ' The bar is reset and the save is abandoned; the script was never executed.
            pBar.Value = 0

            tsslKec.Text = LocRM.GetString("sMsg96_fGTMGeolDok")
            StatusStrip1.Refresh()

            Exit Sub

        End Try

        '-- Postupne budu ukladat data do tabulky SampleValue -----------------------------------------------------
        'SID, OID, Short_name, Entity, Param_name, Value, Unit
        Try

            ' The selected author becomes SampleTab.Staff and is compared with the old Staff
            ' below.
            Dim sRozNaz As String = CStr(cbAuthor.SelectedItem)

            ' Material is the fixed text "Geology". Method is the localized label, so the stored
            ' Method depends on the interface language at save time.
            Dim sMetType As String = "Geology"
            Dim sMetNova As String = LocRM.GetString("sLbl23_fGTMGeolDok")

            ' This block runs only on the overwrite path. There the Yes branch has already filled
            ' dtOldSample, so its row 0 exists.
            If dtObjects.Rows.Count > 0 Then

                ' sDiffValues lists the object-level fields whose stored value differs from the
                ' form.
                Dim sDiffValues As String = ""

                ' The Object <> String comparisons here are late-bound. Each differing field adds
                ' "orig <field> = <old value>, ", for example "orig X = 12.5, orig Z = 301.2, ".
                If dtObjects.Rows(0).Item("Lon_dec") <> tbX.Text Then
                    sDiffValues += CStr("orig X = " & dtObjects.Rows(0).Item("Lon_dec") & ", ")
                End If
                ' Y is compared with the stored Lat_dec, matching the way Y is stored above.
                If dtObjects.Rows(0).Item("Lat_dec") <> tbY.Text Then
                    sDiffValues += CStr("orig Y = " & dtObjects.Rows(0).Item("Lat_dec") & ", ")
                End If
                If dtObjects.Rows(0).Item("MetricPoint") <> tbMPBTX.Text Then
                    sDiffValues += CStr("orig MetricPoint = " & dtObjects.Rows(0).Item("MetricPoint") & ", ")
                End If
                ' RL comes from the ObjectsRL half of the join and is the stored Z.
                If dtObjects.Rows(0).Item("RL") <> tbZ.Text Then
                    sDiffValues += CStr("orig Z = " & dtObjects.Rows(0).Item("RL") & ", ")
                End If
                ' Both dates are compared as strings in the same second-precision format, so
                ' differences below one second are ignored.
                If Format(CDate(dtOldSample.Rows(0).Item("myDate")), "yyyy-MM-dd HH:mm:ss") <> sDateTime Then
                    sDiffValues += CStr("orig Date = " & dtOldSample.Rows(0).Item("myDate") & ", ")
                End If
                ' The old Staff is compared with the selected author item.
                If dtOldSample.Rows(0).Item("Staff") <> cbAuthor.SelectedItem Then
                    sDiffValues += CStr("orig Staff = " & dtOldSample.Rows(0).Item("Staff") & ", ")
                End If

                If sDiffValues <> "" Then
                    ' The trailing ", " is cut, which turns the example above into "orig X = 12.5,
                    ' orig Z = 301.2".
                    sDiffValues = Strings.Left(sDiffValues, Len(sDiffValues) - 2)
                    ' The sample history grows by segments separated by "| ". Each segment names
                    ' the previous editor stamp and the values that editor had: "Orig User: <old
                    ' EditedSample>, Orig values: <list>".
                    If sOld = "" Then
                        sOld = "Orig User: " & dtOldSample.Rows(0).Item("EditedSample") & ", Orig values: " & sDiffValues
                    Else
                        sOld += CStr("| Orig User: " & dtOldSample.Rows(0).Item("EditedSample") & ", Orig values: " & sDiffValues)
                    End If

                    ' Any change restamps the sample with the current user and time. With no
                    ' change the old stamp is kept.
                    sEdited = UserName & ", " & Now.ToString
                Else
                    sEdited = CStr(dtOldSample.Rows(0).Item("EditedSample"))
                End If
            End If

            ' A new sample lets AUTO_INCREMENT assign the SID. The Geology column is included only
            ' when the class box has text; when it is empty the column is left out of the insert.
            If lSID = -1 Then
                If tbGeolClass.Text = "" Then
                    ' Lab and LabNum are fixed as n/a. EditedDate is the current time in DATETIME
                    ' form.
                    sSql = "INSERT INTO SampleTab (SID, Short_name, myDate, myType, Area, Staff, Method, Lab, LabNum, Material, Old, Edited, OID, EditedDate) VALUES (null, '" & SqlEsc(sShortName) & "', '" & sDateTime & "', '" & SqlEsc(sType) & "', '" & SqlEsc(sArea) & "', '" & SqlEsc(sRozNaz) & "', '" & SqlEsc(sMetNova) & "', 'n/a', 'n/a', '" & sMetType & "', '" & SqlEsc(sOld) & "', '" & SqlEsc(sEdited) & "', @ioid, '" & CStr(Now.ToString("yyyy-MM-dd HH:mm:ss")) & "')$$"
                Else
                    Dim sFinalValue As String = tbGeolClass.Text
                    sSql = "INSERT INTO SampleTab (SID, Short_name, myDate, myType, Area, Staff, Method, Lab, LabNum, Material, Old, Edited, OID, EditedDate, Geology) VALUES (null, '" & SqlEsc(sShortName) & "', '" & sDateTime & "', '" & SqlEsc(sType) & "', '" & SqlEsc(sArea) & "', '" & SqlEsc(sRozNaz) & "', '" & SqlEsc(sMetNova) & "', 'n/a', 'n/a', '" & sMetType & "', '" & SqlEsc(sOld) & "', '" & SqlEsc(sEdited) & "', @ioid, '" & CStr(Now.ToString("yyyy-MM-dd HH:mm:ss")) & "', '" & SqlEsc(sFinalValue) & "')$$"
                End If

            Else

                ' For an existing sample the old SID is inserted explicitly, after its row was
                ' deleted earlier in the same script.
                If tbGeolClass.Text = "" Then
                    sSql = "INSERT INTO SampleTab (SID, Short_name, myDate, myType, Area, Staff, Method, Lab, LabNum, Material, Old, Edited, OID, EditedDate) VALUES (" & CStr(lSID) & ", '" & SqlEsc(sShortName) & "', '" & sDateTime & "', '" & SqlEsc(sType) & "', '" & SqlEsc(sArea) & "', '" & SqlEsc(sRozNaz) & "', '" & SqlEsc(sMetNova) & "', 'n/a', 'n/a', '" & sMetType & "', '" & SqlEsc(sOld) & "', '" & SqlEsc(sEdited) & "', @ioid, '" & CStr(Now.ToString("yyyy-MM-dd HH:mm:ss")) & "')$$"
                Else
                    Dim sFinalValue As String = tbGeolClass.Text
                    sSql = "INSERT INTO SampleTab (SID, Short_name, myDate, myType, Area, Staff, Method, Lab, LabNum, Material, Old, Edited, OID, EditedDate, Geology) VALUES (" & CStr(lSID) & ", '" & SqlEsc(sShortName) & "', '" & sDateTime & "', '" & SqlEsc(sType) & "', '" & SqlEsc(sArea) & "', '" & SqlEsc(sRozNaz) & "', '" & SqlEsc(sMetNova) & "', 'n/a', 'n/a', '" & sMetType & "', '" & SqlEsc(sOld) & "', '" & SqlEsc(sEdited) & "', @ioid, '" & CStr(Now.ToString("yyyy-MM-dd HH:mm:ss")) & "', '" & SqlEsc(sFinalValue) & "')$$"   'becouse there is option that when user is saving tab and exist the sample (not a status with no samplecode in sample), we will use this SID
                End If

            End If

            SQLScript += sSql
            SQLScript += Environment.NewLine

            ' @isid does for the sample what @ioid does for the object. It ties every GeolDokTab
            ' row below to this sample.
            If lSID = -1 Then
                SQLScript += "SET @isid = LAST_INSERT_ID()$$"
            Else
                SQLScript += "SET @isid = " & CStr(lSID) & "$$"
            End If
            SQLScript += Environment.NewLine

            ' Step marking that the SampleTab statement is in the script.
            pBar.Increment(1)
            StatusStrip1.Refresh()

        Catch ex As Exception
            Dim V As New VersionHelper
            ' Same report as the first block, naming the SampleValue stage and the statement being
            ' built.
            Dim sMsg As String = "Class: fGTMGeolDok; Sub: btSave_Click, INSERT INTO SampleValue, Area: " & sArea & ", SQL: " & sSql & ", User: " & UserName & getMacAddressHostName() & ", Version: " & V.GetCurrentVersion

            Using fFMe As New fErrorMessage(ex.Message, ex.ToString, sMsg)
                fFMe.ShowDialog()
            End Using

            pBar.Value = 0

            tsslKec.Text = LocRM.GetString("sMsg96_fGTMGeolDok")
            StatusStrip1.Refresh()

            ' Nothing has been executed, so leaving here changes nothing in the database.
            Exit Sub

        End Try

        '-- v tomto try budou navazovat aktualizace dat v tabulkach ------------------------------------------------------------------------------
        Try

            'Sheet_num
            Dim sData As String = tbSheetNum.Text
            'MP_face
            Dim sData2 As String = tbMPFace.Text
            ' An empty face metric point is saved as the fixed text ZP.
            If tbMPFace.Text = "" Then sData2 = "ZP"
            'Tech_class
            Dim sData3 As String = tbTechCl.Text
            'Stroke_length
            Dim sData4 As String = tbStrokeLen.Text

            ' sOldGeolDok holds one parameter's history for GeolDokTab.Old. It is cleared before
            ' each parameter, so the Old column is filled only for parameters that have history.
            sOldGeolDok = ""
            Dim drOpravy() As DataRow

            ' Every parameter below follows one pattern. Find its old row by Param_name and
            ' Entity. If the value changed, add "Orig User: <old editor>, Orig <name>: <old
            ' value>" after the old history, with "| " between segments, and restamp sEdited. If
            ' the value is unchanged, keep the old editor and carry the old history forward as it
            ' is.
            If dtOldSample.Rows.Count > 0 Then

                '-- posledni datum a cas editace --------------------------------------------------------
                '-- last but one user and datetime of editation -----------------------------------------
                drOpravy = dtOldSample.Select("Param_name = 'Sheet_num' AND Entity = 'general'")
                ' Without a matching old row, Sheet_num is saved without history, and sEdited
                ' keeps the stamp left by the sample block.
                If drOpravy.Count > 0 Then
                    ' Example: an old value A12 with no earlier history and a new value A13 give
                    ' Old = "Orig User: <old editor>, Orig Sheet_num: A12".
                    If sData <> drOpravy(0).Item("Value") Then

                        ' A DBNull or empty old history starts a new one; otherwise the new
                        ' segment is appended after "| ".
                        If IsDBNull(drOpravy(0).Item("OldGeolDok")) OrElse drOpravy(0).Item("OldGeolDok") = "" Then
                            sOldGeolDok = "Orig User: " & drOpravy(0).Item("EditedGeolDok") & ", Orig Sheet_num: " & drOpravy(0).Item("Value")
                        Else
                            sOldGeolDok = CStr(drOpravy(0).Item("OldGeolDok")) & "| Orig User: " & drOpravy(0).Item("EditedGeolDok") & ", Orig Sheet_num: " & drOpravy(0).Item("Value")
                        End If

                        sEdited = UserName & ", " & Now.ToString
                    Else
                        sEdited = CStr(drOpravy(0).Item("EditedGeolDok"))

                        ' CStr on a DBNull OldGeolDok throws. The empty Catch then leaves
                        ' sOldGeolDok empty, so the row is inserted without an Old column.
                        Try
                            sOldGeolDok = CStr(drOpravy(0).Item("OldGeolDok"))
                        Catch exErr As Exception
                            'pokud funkce dt.select vrati vice vysledku a i jeden z nich nema povinnou hodnotu, tak dojde k chybe
                        End Try

                    End If
                End If
            End If

            ' The statement with the Old column is used only when there is history; otherwise that
            ' column is left out.
            If sOldGeolDok = "" Then
                sSql = "INSERT INTO GeolDokTab ( SID, OID, Short_name, Entity, Param_name, Value, Unit, Edited ) VALUES ( " &
                "@isid, @ioid, '" & SqlEsc(sShortName) & "', " &
                "'general', 'Sheet_num',  '" & SqlEsc(sData) & "', 'n/a', '" & SqlEsc(sEdited) & "')$$"
            Else
                sSql = "INSERT INTO GeolDokTab ( SID, OID, Short_name, Entity, Param_name, Value, Unit, Old, Edited ) VALUES ( " &
                "@isid, @ioid, '" & SqlEsc(sShortName) & "', " &
                "'general', 'Sheet_num',  '" & SqlEsc(sData) & "', 'n/a', '" & SqlEsc(sOldGeolDok) & "', '" & SqlEsc(sEdited) & "')$$"
            End If

            ' Sheet_num is stored as typed, with unit n/a.
            SQLScript += sSql
            SQLScript += Environment.NewLine

            sOldGeolDok = ""

            If dtOldSample.Rows.Count > 0 Then

                '-- posledni datum a cas editace --------------------------------------------------------
                '-- last but one user and datetime of editation -----------------------------------------
                drOpravy = dtOldSample.Select("Param_name = 'MP_face' AND Entity = 'general'")
                If drOpravy.Count > 0 Then
                    ' The comparison uses sData2, which may already be the ZP default, so an empty
                    ' box matches an old ZP row and counts as unchanged.
                    If sData2 <> drOpravy(0).Item("Value") Then

                        If IsDBNull(drOpravy(0).Item("OldGeolDok")) OrElse drOpravy(0).Item("OldGeolDok") = "" Then
                            sOldGeolDok = "Orig User: " & drOpravy(0).Item("EditedGeolDok") & ", Orig MP_face: " & drOpravy(0).Item("Value")
                        Else
                            sOldGeolDok = CStr(drOpravy(0).Item("OldGeolDok")) & "| Orig User: " & drOpravy(0).Item("EditedGeolDok") & ", Orig MP_face: " & drOpravy(0).Item("Value")
                        End If

                        sEdited = UserName & ", " & Now.ToString
                    Else
                        sEdited = CStr(drOpravy(0).Item("EditedGeolDok"))

                        Try
                            sOldGeolDok = CStr(drOpravy(0).Item("OldGeolDok"))
                        Catch exErr As Exception
                            'pokud funkce dt.select vrati vice vysledku a i jeden z nich nema povinnou hodnotu, tak dojde k chybe
                        End Try
                    End If
                End If
            End If

            ' MP_face is stored in metres, with a decimal comma turned into a dot.
            If sOldGeolDok = "" Then
                sSql = "INSERT INTO GeolDokTab ( SID, OID, Short_name, Entity, Param_name, Value, Unit, Edited ) VALUES ( " &
                "@isid, @ioid, '" & SqlEsc(sShortName) & "', " &
                "'general', 'MP_face',  '" & SqlEsc(sData2.Replace(",", ".")) & "', 'm', '" & SqlEsc(sEdited) & "')$$"
            Else
                sSql = "INSERT INTO GeolDokTab ( SID, OID, Short_name, Entity, Param_name, Value, Unit, Old, Edited ) VALUES ( " &
                "@isid, @ioid, '" & SqlEsc(sShortName) & "', " &
                "'general', 'MP_face',  '" & SqlEsc(sData2.Replace(",", ".")) & "', 'm', '" & SqlEsc(sOldGeolDok) & "', '" & SqlEsc(sEdited) & "')$$"
            End If

            SQLScript += sSql
            SQLScript += Environment.NewLine

            sOldGeolDok = ""
            If dtOldSample.Rows.Count > 0 Then

                '-- posledni datum a cas editace --------------------------------------------------------
                '-- last but one user and datetime of editation -----------------------------------------
                drOpravy = dtOldSample.Select("Param_name = 'Tech_class' AND Entity = 'general'")
                If drOpravy.Count > 0 Then
                    ' Tech_class is compared as typed. Without an old row it is saved without
                    ' history, as Sheet_num is.
                    If sData3 <> drOpravy(0).Item("Value") Then

                        If IsDBNull(drOpravy(0).Item("OldGeolDok")) OrElse drOpravy(0).Item("OldGeolDok") = "" Then
                            sOldGeolDok = "Orig User: " & drOpravy(0).Item("EditedGeolDok") & ", Orig Tech_class: " & drOpravy(0).Item("Value")
                        Else
                            sOldGeolDok = CStr(drOpravy(0).Item("OldGeolDok")) & "| Orig User: " & drOpravy(0).Item("EditedGeolDok") & ", Orig Tech_class: " & drOpravy(0).Item("Value")
                        End If

                        sEdited = UserName & ", " & Now.ToString
                    Else
                        sEdited = CStr(drOpravy(0).Item("EditedGeolDok"))

                        Try
                            sOldGeolDok = CStr(drOpravy(0).Item("OldGeolDok"))
                        Catch exErr As Exception
                            'pokud funkce dt.select vrati vice vysledku a i jeden z nich nema povinnou hodnotu, tak dojde k chybe
                        End Try
                    End If
                End If
            End If

            ' Tech_class is stored as typed, with unit n/a.
            If sOldGeolDok = "" Then
                sSql = "INSERT INTO GeolDokTab ( SID, OID, Short_name, Entity, Param_name, Value, Unit, Edited ) VALUES ( " &
                "@isid, @ioid, '" & SqlEsc(sShortName) & "', " &
                "'general', 'Tech_class',  '" & SqlEsc(sData3) & "', 'n/a', '" & SqlEsc(sEdited) & "')$$"
            Else
                sSql = "INSERT INTO GeolDokTab ( SID, OID, Short_name, Entity, Param_name, Value, Unit, Old, Edited ) VALUES ( " &
                "@isid, @ioid, '" & SqlEsc(sShortName) & "', " &
                "'general', 'Tech_class',  '" & SqlEsc(sData3) & "', 'n/a', '" & SqlEsc(sOldGeolDok) & "', '" & SqlEsc(sEdited) & "')$$"
            End If

            SQLScript += sSql
            SQLScript += Environment.NewLine

            sOldGeolDok = ""
            If dtOldSample.Rows.Count > 0 Then

                '-- posledni datum a cas editace --------------------------------------------------------
                '-- last but one user and datetime of editation -----------------------------------------
                drOpravy = dtOldSample.Select("Param_name = 'Stroke_length' AND Entity = 'general'")
                If drOpravy.Count > 0 Then
                    ' Stroke_length is compared using the raw text, before any comma replacement.
                    If sData4 <> drOpravy(0).Item("Value") Then

                        If IsDBNull(drOpravy(0).Item("OldGeolDok")) OrElse drOpravy(0).Item("OldGeolDok") = "" Then
                            sOldGeolDok = "Orig User: " & drOpravy(0).Item("EditedGeolDok") & ", Orig Stroke_length: " & drOpravy(0).Item("Value")
                        Else
                            sOldGeolDok = CStr(drOpravy(0).Item("OldGeolDok")) & "| Orig User: " & drOpravy(0).Item("EditedGeolDok") & ", Orig Stroke_length: " & drOpravy(0).Item("Value")
                        End If

                        sEdited = UserName & ", " & Now.ToString
                    Else
                        sEdited = CStr(drOpravy(0).Item("EditedGeolDok"))

                        Try
                            sOldGeolDok = CStr(drOpravy(0).Item("OldGeolDok"))
                        Catch exErr As Exception
                            'pokud funkce dt.select vrati vice vysledku a i jeden z nich nema povinnou hodnotu, tak dojde k chybe
                        End Try
                    End If
                End If
            End If

            ' Stroke_length is stored in metres, with a decimal comma turned into a dot.
            If sOldGeolDok = "" Then
                sSql = "INSERT INTO GeolDokTab ( SID, OID, Short_name, Entity, Param_name, Value, Unit, Edited ) VALUES ( " &
                "@isid, @ioid, '" & SqlEsc(sShortName) & "', " &
                "'general', 'Stroke_length',  '" & SqlEsc(sData4.Replace(",", ".")) & "', 'm', '" & SqlEsc(sEdited) & "')$$"
            Else
                sSql = "INSERT INTO GeolDokTab ( SID, OID, Short_name, Entity, Param_name, Value, Unit, Old, Edited ) VALUES ( " &
                "@isid, @ioid, '" & SqlEsc(sShortName) & "', " &
                "'general', 'Stroke_length',  '" & SqlEsc(sData4.Replace(",", ".")) & "', 'm', '" & SqlEsc(sOldGeolDok) & "', '" & SqlEsc(sEdited) & "')$$"
            End If

            SQLScript += sSql
            SQLScript += Environment.NewLine

            sOldGeolDok = ""
            If dtOldSample.Rows.Count > 0 Then

                '-- posledni datum a cas editace --------------------------------------------------------
                '-- last but one user and datetime of editation -----------------------------------------
                drOpravy = dtOldSample.Select("Param_name = 'Geol_desc' AND Entity = 'general'")
                If drOpravy.Count > 0 Then
                    ' The geological description comes from a rich text box and is compared using
                    ' its plain Text.
                    If rtbGeolDesc.Text <> drOpravy(0).Item("Value") Then

                        If IsDBNull(drOpravy(0).Item("OldGeolDok")) OrElse drOpravy(0).Item("OldGeolDok") = "" Then
                            sOldGeolDok = "Orig User: " & drOpravy(0).Item("EditedGeolDok") & ", Orig Geol_desc: " & drOpravy(0).Item("Value")
                        Else
                            sOldGeolDok = CStr(drOpravy(0).Item("OldGeolDok")) & "| Orig User: " & drOpravy(0).Item("EditedGeolDok") & ", Orig Geol_desc: " & drOpravy(0).Item("Value")
                        End If

                        sEdited = UserName & ", " & Now.ToString
                    Else
                        sEdited = CStr(drOpravy(0).Item("EditedGeolDok"))

                        Try
                            sOldGeolDok = CStr(drOpravy(0).Item("OldGeolDok"))
                        Catch exErr As Exception
                            'pokud funkce dt.select vrati vice vysledku a i jeden z nich nema povinnou hodnotu, tak dojde k chybe
                        End Try
                    End If
                End If
            End If

            ' The description is stored with SqlEsc applied, so quotes and line breaks inside it
            ' stay within the string literal.
            If sOldGeolDok = "" Then
                sSql = "INSERT INTO GeolDokTab ( SID, OID, Short_name, Entity, Param_name, Value, Unit, Edited ) VALUES ( " &
                "@isid, @ioid, '" & SqlEsc(sShortName) & "', " &
                "'general', 'Geol_desc',  '" & SqlEsc(rtbGeolDesc.Text) & "', 'n/a', '" & SqlEsc(sEdited) & "')$$"
            Else
                sSql = "INSERT INTO GeolDokTab ( SID, OID, Short_name, Entity, Param_name, Value, Unit, Old, Edited ) VALUES ( " &
                "@isid, @ioid, '" & SqlEsc(sShortName) & "', " &
                "'general', 'Geol_desc',  '" & SqlEsc(rtbGeolDesc.Text) & "', 'n/a', '" & SqlEsc(sOldGeolDok) & "', '" & SqlEsc(sEdited) & "')$$"
            End If

            SQLScript += sSql
            SQLScript += Environment.NewLine

            sOldGeolDok = ""
            If dtOldSample.Rows.Count > 0 Then

                '-- posledni datum a cas editace --------------------------------------------------------
                '-- last but one user and datetime of editation -----------------------------------------
                drOpravy = dtOldSample.Select("Param_name = 'Comments' AND Entity = 'general'")
                If drOpravy.Count > 0 Then
                    ' Comments follow the same comparison as the other general parameters.
                    If rtbComments.Text <> drOpravy(0).Item("Value") Then

                        If IsDBNull(drOpravy(0).Item("OldGeolDok")) OrElse drOpravy(0).Item("OldGeolDok") = "" Then
                            sOldGeolDok = "Orig User: " & drOpravy(0).Item("EditedGeolDok") & ", Orig Comments: " & drOpravy(0).Item("Value")
                        Else
                            sOldGeolDok = CStr(drOpravy(0).Item("OldGeolDok")) & "| Orig User: " & drOpravy(0).Item("EditedGeolDok") & ", Orig Comments: " & drOpravy(0).Item("Value")
                        End If

                        sEdited = UserName & ", " & Now.ToString
                    Else
                        sEdited = CStr(drOpravy(0).Item("EditedGeolDok"))

                        Try
                            sOldGeolDok = CStr(drOpravy(0).Item("OldGeolDok"))
                        Catch exErr As Exception
                            'pokud funkce dt.select vrati vice vysledku a i jeden z nich nema povinnou hodnotu, tak dojde k chybe
                        End Try
                    End If
                Else
                    ' Unlike the parameters above, a Comments parameter missing from the old
                    ' sample writes a value-missing marker into Old, so the history shows it was
                    ' absent before.
                    sOldGeolDok = "Orig User: n/a, Orig Comment: value missing"
                End If
            End If

            ' Comments are stored as plain text with unit n/a.
            If sOldGeolDok = "" Then
                sSql = "INSERT INTO GeolDokTab ( SID, OID, Short_name, Entity, Param_name, Value, Unit, Edited ) VALUES ( " &
                "@isid, @ioid, '" & SqlEsc(sShortName) & "', " &
                "'general', 'Comments',  '" & SqlEsc(rtbComments.Text) & "', 'n/a', '" & SqlEsc(sEdited) & "')$$"
            Else
                sSql = "INSERT INTO GeolDokTab ( SID, OID, Short_name, Entity, Param_name, Value, Unit, Old, Edited ) VALUES ( " &
                "@isid, @ioid, '" & SqlEsc(sShortName) & "', " &
                "'general', 'Comments',  '" & SqlEsc(rtbComments.Text) & "', 'n/a', '" & SqlEsc(sOldGeolDok) & "', '" & SqlEsc(sEdited) & "')$$"
            End If

            SQLScript += sSql
            SQLScript += Environment.NewLine

            'survey Tunnelmeter -----------------------------
            sOldGeolDok = ""
            ' The survey parameters are kept under Entity 'survey', so the lookups filter on that
            ' entity and not on 'general'.
            If dtOldSample.Rows.Count > 0 Then

                '-- posledni datum a cas editace --------------------------------------------------------
                '-- last but one user and datetime of editation -----------------------------------------
                drOpravy = dtOldSample.Select("Param_name = 'Tunnelmeter' AND Entity = 'survey'")
                If drOpravy.Count > 0 Then
                    ' The tunnel metre is compared as typed.
                    If tbTunnelmeter.Text <> drOpravy(0).Item("Value") Then

                        If IsDBNull(drOpravy(0).Item("OldGeolDok")) OrElse drOpravy(0).Item("OldGeolDok") = "" Then
                            sOldGeolDok = "Orig User: " & drOpravy(0).Item("EditedGeolDok") & ", Orig Tunnelmeter: " & drOpravy(0).Item("Value")
                        Else
                            sOldGeolDok = CStr(drOpravy(0).Item("OldGeolDok")) & "| Orig User: " & drOpravy(0).Item("EditedGeolDok") & ", Orig Tunnelmeter: " & drOpravy(0).Item("Value")
                        End If

                        sEdited = UserName & ", " & Now.ToString
                    Else
                        sEdited = CStr(drOpravy(0).Item("EditedGeolDok"))

                        Try
                            sOldGeolDok = CStr(drOpravy(0).Item("OldGeolDok"))
                        Catch exErr As Exception
                            'pokud funkce dt.select vrati vice vysledku a i jeden z nich nema povinnou hodnotu, tak dojde k chybe
                        End Try
                    End If
                End If
            End If

            ' The tunnel metre is stored in metres, with a decimal comma turned into a dot.
            If sOldGeolDok = "" Then
                sSql = "INSERT INTO GeolDokTab ( SID, OID, Short_name, Entity, Param_name, Value, Unit, Edited ) VALUES ( " &
                "@isid, @ioid, '" & SqlEsc(sShortName) & "', " &
                "'survey', 'Tunnelmeter',  '" & SqlEsc(tbTunnelmeter.Text.Replace(",", ".")) & "', 'm', '" & SqlEsc(sEdited) & "')$$"
            Else
                sSql = "INSERT INTO GeolDokTab ( SID, OID, Short_name, Entity, Param_name, Value, Unit, Old, Edited ) VALUES ( " &
                "@isid, @ioid, '" & SqlEsc(sShortName) & "', " &
                "'survey', 'Tunnelmeter',  '" & SqlEsc(tbTunnelmeter.Text.Replace(",", ".")) & "', 'm', '" & SqlEsc(sOldGeolDok) & "', '" & SqlEsc(sEdited) & "')$$"
            End If

            SQLScript += sSql
            SQLScript += Environment.NewLine

            'survey ProfileID -----------------------------
            sOldGeolDok = ""
            If dtOldSample.Rows.Count > 0 Then

                '-- posledni datum a cas editace --------------------------------------------------------
                '-- last but one user and datetime of editation -----------------------------------------
                drOpravy = dtOldSample.Select("Param_name = 'ProfileID' AND Entity = 'survey'")
                If drOpravy.Count > 0 Then
                    ' The profile ID is compared and stored as text, with no number conversion.
                    If tbSurveyProfileID.Text <> drOpravy(0).Item("Value") Then

                        If IsDBNull(drOpravy(0).Item("OldGeolDok")) OrElse drOpravy(0).Item("OldGeolDok") = "" Then
                            sOldGeolDok = "Orig User: " & drOpravy(0).Item("EditedGeolDok") & ", Orig ProfileID: " & drOpravy(0).Item("Value")
                        Else
                            sOldGeolDok = CStr(drOpravy(0).Item("OldGeolDok")) & "| Orig User: " & drOpravy(0).Item("EditedGeolDok") & ", Orig ProfileID: " & drOpravy(0).Item("Value")
                        End If

                        sEdited = UserName & ", " & Now.ToString
                    Else
                        sEdited = CStr(drOpravy(0).Item("EditedGeolDok"))

                        Try
                            sOldGeolDok = CStr(drOpravy(0).Item("OldGeolDok"))
                        Catch exErr As Exception
                            'pokud funkce dt.select vrati vice vysledku a i jeden z nich nema povinnou hodnotu, tak dojde k chybe
                        End Try
                    End If
                End If
            End If

            ' ProfileID is written with unit n/a.
            If sOldGeolDok = "" Then
                sSql = "INSERT INTO GeolDokTab ( SID, OID, Short_name, Entity, Param_name, Value, Unit, Edited ) VALUES ( " &
                "@isid, @ioid, '" & SqlEsc(sShortName) & "', " &
                "'survey', 'ProfileID',  '" & SqlEsc(tbSurveyProfileID.Text) & "', 'n/a', '" & SqlEsc(sEdited) & "')$$"
            Else
                sSql = "INSERT INTO GeolDokTab ( SID, OID, Short_name, Entity, Param_name, Value, Unit, Old, Edited ) VALUES ( " &
                "@isid, @ioid, '" & SqlEsc(sShortName) & "', " &
                "'survey', 'ProfileID',  '" & SqlEsc(tbSurveyProfileID.Text) & "', 'n/a', '" & SqlEsc(sOldGeolDok) & "', '" & SqlEsc(sEdited) & "')$$"
            End If

            SQLScript += sSql
            SQLScript += Environment.NewLine

            'survey AverageDistance -----------------------------
            sOldGeolDok = ""
            If dtOldSample.Rows.Count > 0 Then

                '-- posledni datum a cas editace --------------------------------------------------------
                '-- last but one user and datetime of editation -----------------------------------------
                drOpravy = dtOldSample.Select("Param_name = 'AverageDistance' AND Entity = 'survey'")
                If drOpravy.Count > 0 Then
                    ' The average distance is compared as typed.
                    If tbAvgDistance.Text <> drOpravy(0).Item("Value") Then

                        If IsDBNull(drOpravy(0).Item("OldGeolDok")) OrElse drOpravy(0).Item("OldGeolDok") = "" Then
                            sOldGeolDok = "Orig User: " & drOpravy(0).Item("EditedGeolDok") & ", Orig AverageDistance: " & drOpravy(0).Item("Value")
                        Else
                            sOldGeolDok = CStr(drOpravy(0).Item("OldGeolDok")) & "| Orig User: " & drOpravy(0).Item("EditedGeolDok") & ", Orig AverageDistance: " & drOpravy(0).Item("Value")
                        End If

                        sEdited = UserName & ", " & Now.ToString
                    Else
                        sEdited = CStr(drOpravy(0).Item("EditedGeolDok"))

                        Try
                            sOldGeolDok = CStr(drOpravy(0).Item("OldGeolDok"))
                        Catch exErr As Exception
                            'pokud funkce dt.select vrati vice vysledku a i jeden z nich nema povinnou hodnotu, tak dojde k chybe
                        End Try
                    End If
                End If
            End If

            ' AverageDistance keeps its text exactly as typed, with no comma replacement, and unit
            ' m.
            If sOldGeolDok = "" Then
                sSql = "INSERT INTO GeolDokTab ( SID, OID, Short_name, Entity, Param_name, Value, Unit, Edited ) VALUES ( " &
                "@isid, @ioid, '" & SqlEsc(sShortName) & "', " &
                "'survey', 'AverageDistance',  '" & SqlEsc(tbAvgDistance.Text) & "', 'm', '" & SqlEsc(sEdited) & "')$$"
            Else
                sSql = "INSERT INTO GeolDokTab ( SID, OID, Short_name, Entity, Param_name, Value, Unit, Old, Edited ) VALUES ( " &
                "@isid, @ioid, '" & SqlEsc(sShortName) & "', " &
                "'survey', 'AverageDistance',  '" & SqlEsc(tbAvgDistance.Text) & "', 'm', '" & SqlEsc(sOldGeolDok) & "', '" & SqlEsc(sEdited) & "')$$"
            End If

            SQLScript += sSql
            SQLScript += Environment.NewLine

            'survey Azimuth -----------------------------
            sOldGeolDok = ""
            If dtOldSample.Rows.Count > 0 Then

                '-- posledni datum a cas editace --------------------------------------------------------
                '-- last but one user and datetime of editation -----------------------------------------
                drOpravy = dtOldSample.Select("Param_name = 'Azimuth' AND Entity = 'survey'")
                If drOpravy.Count > 0 Then
                    ' The azimuth is compared as typed.
                    If tbAzimuth.Text <> drOpravy(0).Item("Value") Then

                        If IsDBNull(drOpravy(0).Item("OldGeolDok")) OrElse drOpravy(0).Item("OldGeolDok") = "" Then
                            sOldGeolDok = "Orig User: " & drOpravy(0).Item("EditedGeolDok") & ", Orig Azimuth: " & drOpravy(0).Item("Value")
                        Else
                            sOldGeolDok = CStr(drOpravy(0).Item("OldGeolDok")) & "| Orig User: " & drOpravy(0).Item("EditedGeolDok") & ", Orig Azimuth: " & drOpravy(0).Item("Value")
                        End If

                        sEdited = UserName & ", " & Now.ToString
                    Else
                        sEdited = CStr(drOpravy(0).Item("EditedGeolDok"))

                        Try
                            sOldGeolDok = CStr(drOpravy(0).Item("OldGeolDok"))
                        Catch exErr As Exception
                            'pokud funkce dt.select vrati vice vysledku a i jeden z nich nema povinnou hodnotu, tak dojde k chybe
                        End Try
                    End If
                End If
            End If

            ' Azimuth is stored in degrees, with a decimal comma turned into a dot.
            If sOldGeolDok = "" Then
                sSql = "INSERT INTO GeolDokTab ( SID, OID, Short_name, Entity, Param_name, Value, Unit, Edited ) VALUES ( " &
                "@isid, @ioid, '" & SqlEsc(sShortName) & "', " &
                "'survey', 'Azimuth',  '" & SqlEsc(tbAzimuth.Text.Replace(",", ".")) & "', '°', '" & SqlEsc(sEdited) & "')$$"
            Else
                sSql = "INSERT INTO GeolDokTab ( SID, OID, Short_name, Entity, Param_name, Value, Unit, Old, Edited ) VALUES ( " &
                "@isid, @ioid, '" & SqlEsc(sShortName) & "', " &
                "'survey', 'Azimuth',  '" & SqlEsc(tbAzimuth.Text.Replace(",", ".")) & "', '°', '" & SqlEsc(sOldGeolDok) & "', '" & SqlEsc(sEdited) & "')$$"
            End If

            SQLScript += sSql
            SQLScript += Environment.NewLine

            ' Step marking that the fixed general and survey parameters are in the script.
            pBar.Increment(1)
            StatusStrip1.Refresh()

            'dataGridView for table Images ------------------------------------------------------
            Dim iPhotoC, iPhotoE, iPhotoF As Integer
            ' The numbered kinds start at 2. Photo_doc_1 is reserved for the single PhoB entry,
            ' and 3D_model and Other_doc start counting at 2 in the same way.
            iPhotoC = 2
            iPhotoE = 2
            iPhotoF = 2

            ' Each image row becomes one GeolDokTab row whose Value is the remote path. The Kod of
            ' the row's type decides the parameter name.
            For i As Integer = 0 To dgvImages.Rows.Count - 1

                ' Cell 3 holds the displayed type label and cell 2 the local file path.
                Dim sPhotoType As String = CStr(dgvImages.Rows(i).Cells(3).Value)
                ' Single quotes are doubled for the DataTable filter syntax. drT(0) below needs
                ' the label to match a dictionary row; an unmatched label throws, and this Try
                ' block's rollback path handles it.
                Dim drT() As DataRow = dt_Phodok.Select(LangName & " = '" & Replace(sPhotoType, "'", "''") & "'")

                ' Only the file name is kept from the local path, so two local files with the same
                ' name map to the same remote path.
                Dim sFileNameOnly As String = Path.GetFileName(CStr(dgvImages.Rows(i).Cells(2).Value))
                ' The remote path is sFTPLinq for plain FTP or "/" otherwise, then the folder from
                ' GetActualFTPFolderName("Geol_dok"), a slash and the bare file name.
                Dim sFileName As String = If(sFTPType.ToLower = "ftp", sFTPLinq, "/") & GetActualFTPFolderName("Geol_dok") & "/" & sFileNameOnly
                Dim sReturn As String = sFileName
                ' sReturn is a copy of the path just built. The "error" branch stops the save
                ' before the script runs.
                Select Case sReturn
                    Case "error"
                        pBar.Value = 0
                        tsslKec.Text = LocRM.GetString("sMsg96_fGTMGeolDok")
                        StatusStrip1.Refresh()
                        Exit Sub
                End Select
                ' The local path is added to sFileNamesUploaded, whose sizes are summed before the
                ' sFTP upload. The remote path goes into lNewDocFiles, which protects it from the
                ' cleanup step.
                sFileNamesUploaded.Add(CStr(dgvImages.Rows(i).Cells(2).Value))
                lNewDocFiles.Add(sFileName)

                'sPhoType - pokud je prvni nahrazuji, pokud je dalsi, pridavam
                If CStr(drT(0).Item("Kod")) = "PhoA" Then 'modely

                    'načtu si starou hodnotu
                    sOldGeolDok = ""
                    ' The Sketch entry is compared with the old stored path, so saving the same
                    ' file again keeps its editor and history.
                    If dtOldSample.Rows.Count > 0 Then

                        '-- posledni datum a cas editace --------------------------------------------------------
                        '-- last but one user and datetime of editation -----------------------------------------
                        drOpravy = dtOldSample.Select("Param_name = 'Sketch' AND Entity = 'general'")
                        ' Like Photo_doc_1, a missing old Sketch row adds no value-missing marker.
                        If drOpravy.Count > 0 Then
                            If sFileName <> drOpravy(0).Item("Value") Then

                                If IsDBNull(drOpravy(0).Item("OldGeolDok")) OrElse drOpravy(0).Item("OldGeolDok") = "" Then
                                    sOldGeolDok = "Orig User: " & drOpravy(0).Item("EditedGeolDok") & ", Orig Sketch: " & drOpravy(0).Item("Value")
                                Else
                                    sOldGeolDok = CStr(drOpravy(0).Item("OldGeolDok")) & "| Orig User: " & drOpravy(0).Item("EditedGeolDok") & ", Orig Sketch: " & drOpravy(0).Item("Value")
                                End If

                                sEdited = UserName & ", " & Now.ToString
                            Else
                                sEdited = CStr(drOpravy(0).Item("EditedGeolDok"))

                                Try
                                    sOldGeolDok = CStr(drOpravy(0).Item("OldGeolDok"))
                                Catch exErr As Exception
                                    'pokud funkce dt.select vrati vice vysledku a i jeden z nich nema povinnou hodnotu, tak dojde k chybe
                                End Try
                            End If
                        End If
                    End If

                    ' The sketch path is written with unit n/a under the Sketch parameter.
                    If sOldGeolDok = "" Then
                        sSql = "INSERT INTO GeolDokTab ( SID, OID, Short_name, Entity, Param_name, Value, Unit, Edited ) VALUES ( @isid, @ioid, '" & SqlEsc(sShortName) & "', 'general', 'Sketch', '" & SqlEsc(sFileName) & "', 'n/a', '" & SqlEsc(sEdited) & "')$$"
                    Else
                        sSql = "INSERT INTO GeolDokTab ( SID, OID, Short_name, Entity, Param_name, Value, Unit, Old, Edited ) VALUES ( @isid, @ioid, '" & SqlEsc(sShortName) & "', 'general', 'Sketch', '" & SqlEsc(sFileName) & "', 'n/a', '" & SqlEsc(sOldGeolDok) & "', '" & SqlEsc(sEdited) & "')$$"
                    End If

                ElseIf CStr(drT(0).Item("Kod")) = "PhoB" Then 'sections

                    'načtu si starou hodnotu
                    sOldGeolDok = ""
                    ' PhoB always maps to Photo_doc_1, so each row of this kind is matched with
                    ' that single old slot.
                    If dtOldSample.Rows.Count > 0 Then

                        '-- posledni datum a cas editace --------------------------------------------------------
                        '-- last but one user and datetime of editation -----------------------------------------
                        drOpravy = dtOldSample.Select("Param_name = 'Photo_doc_1' AND Entity = 'general'")
                        If drOpravy.Count > 0 Then
                            If sFileName <> drOpravy(0).Item("Value") Then

                                If IsDBNull(drOpravy(0).Item("OldGeolDok")) OrElse drOpravy(0).Item("OldGeolDok") = "" Then
                                    sOldGeolDok = "Orig User: " & drOpravy(0).Item("EditedGeolDok") & ", Orig Photo_doc_1: " & drOpravy(0).Item("Value")
                                Else
                                    sOldGeolDok = CStr(drOpravy(0).Item("OldGeolDok")) & "| Orig User: " & drOpravy(0).Item("EditedGeolDok") & ", Orig Photo_doc_1: " & drOpravy(0).Item("Value")
                                End If

                                sEdited = UserName & ", " & Now.ToString
                            Else
                                sEdited = CStr(drOpravy(0).Item("EditedGeolDok"))

                                Try
                                    sOldGeolDok = CStr(drOpravy(0).Item("OldGeolDok"))
                                Catch exErr As Exception
                                    'pokud funkce dt.select vrati vice vysledku a i jeden z nich nema povinnou hodnotu, tak dojde k chybe
                                End Try
                            End If
                        End If
                    End If

                    ' The first photo slot is written with the remote path as Value.
                    If sOldGeolDok = "" Then
                        sSql = "INSERT INTO GeolDokTab ( SID, OID, Short_name, Entity, Param_name, Value, Unit, Edited ) VALUES ( @isid, @ioid, '" & SqlEsc(sShortName) & "', 'general', 'Photo_doc_1', '" & SqlEsc(sFileName) & "', 'n/a', '" & SqlEsc(sEdited) & "')$$"
                    Else
                        sSql = "INSERT INTO GeolDokTab ( SID, OID, Short_name, Entity, Param_name, Value, Unit, Old, Edited ) VALUES ( @isid, @ioid, '" & SqlEsc(sShortName) & "', 'general', 'Photo_doc_1', '" & SqlEsc(sFileName) & "', 'n/a', '" & SqlEsc(sOldGeolDok) & "', '" & SqlEsc(sEdited) & "')$$"
                    End If

                ElseIf CStr(drT(0).Item("Kod")) = "PhoC" Then 'others fotos

                    'načtu si starou hodnotu
                    sOldGeolDok = ""
                    ' PhoC rows are numbered Photo_doc_2, Photo_doc_3 and so on in grid order,
                    ' each matched with the old row of the same number. Grid rows PhoC, PhoE, PhoC
                    ' give Photo_doc_2, 3D_model_2, Photo_doc_3.
                    If dtOldSample.Rows.Count > 0 Then

                        '-- posledni datum a cas editace --------------------------------------------------------
                        '-- last but one user and datetime of editation -----------------------------------------
                        drOpravy = dtOldSample.Select("Param_name = 'Photo_doc_" & CStr(iPhotoC) & "' AND Entity = 'general'")
                        If drOpravy.Count > 0 Then
                            ' The path comparison tells whether this slot now holds a different
                            ' file than before.
                            If sFileName <> drOpravy(0).Item("Value") Then

                                If IsDBNull(drOpravy(0).Item("OldGeolDok")) OrElse drOpravy(0).Item("OldGeolDok") = "" Then
                                    sOldGeolDok = "Orig User: " & drOpravy(0).Item("EditedGeolDok") & ", Orig Photo_doc_" & iPhotoC & ": " & drOpravy(0).Item("Value")
                                Else
                                    sOldGeolDok = drOpravy(0).Item("OldGeolDok") & "| Orig User: " & drOpravy(0).Item("EditedGeolDok") & ", Orig Photo_doc_" & iPhotoC & ": " & drOpravy(0).Item("Value")
                                End If

                                sEdited = UserName & ", " & Now.ToString
                            Else
                                sEdited = CStr(drOpravy(0).Item("EditedGeolDok"))

                                Try
                                    sOldGeolDok = CStr(drOpravy(0).Item("OldGeolDok"))
                                Catch exErr As Exception
                                    'pokud funkce dt.select vrati vice vysledku a i jeden z nich nema povinnou hodnotu, tak dojde k chybe
                                End Try
                            End If
                        Else
                            ' A new slot number that had no old row is marked as missing in Old.
                            sOldGeolDok = "Orig User: n/a, Orig Photo_doc_" & CStr(iPhotoC) & ": value missing"
                        End If
                    End If

                    If sOldGeolDok = "" Then
                        sSql = "INSERT INTO GeolDokTab ( SID, OID, Short_name, Entity, Param_name, Value, Unit, Edited ) VALUES ( @isid, @ioid, '" & SqlEsc(sShortName) & "', 'general', 'Photo_doc_" & CStr(iPhotoC) & "', '" & SqlEsc(sFileName) & "', 'n/a', '" & SqlEsc(sEdited) & "')$$"
                    Else
                        sSql = "INSERT INTO GeolDokTab ( SID, OID, Short_name, Entity, Param_name, Value, Unit, Old, Edited ) VALUES ( @isid, @ioid, '" & SqlEsc(sShortName) & "', 'general', 'Photo_doc_" & CStr(iPhotoC) & "', '" & SqlEsc(sFileName) & "', 'n/a', '" & SqlEsc(sOldGeolDok) & "', '" & SqlEsc(sEdited) & "')$$"
                    End If

                    ' The counter moves only on PhoC rows, so other kinds do not use up photo
                    ' numbers.
                    iPhotoC += 1

                ElseIf CStr(drT(0).Item("Kod")) = "PhoD" Then 'final pdf

                    'načtu si starou hodnotu
                    sOldGeolDok = ""
                    ' The final PDF is a single slot compared with its old stored path.
                    If dtOldSample.Rows.Count > 0 Then

                        '-- posledni datum a cas editace --------------------------------------------------------
                        '-- last but one user and datetime of editation -----------------------------------------
                        drOpravy = dtOldSample.Select("Param_name = 'Final_pdf' AND Entity = 'general'")
                        If drOpravy.Count > 0 Then
                            If sFileName <> drOpravy(0).Item("Value") Then

                                If IsDBNull(drOpravy(0).Item("OldGeolDok")) OrElse drOpravy(0).Item("OldGeolDok") = "" Then
                                    sOldGeolDok = "Orig User: " & drOpravy(0).Item("EditedGeolDok") & ", Orig Final_pdf: " & drOpravy(0).Item("Value")
                                Else
                                    sOldGeolDok = CStr(drOpravy(0).Item("OldGeolDok")) & "| Orig User: " & drOpravy(0).Item("EditedGeolDok") & ", Orig Final_pdf: " & drOpravy(0).Item("Value")
                                End If

                                sEdited = UserName & ", " & Now.ToString
                            Else
                                sEdited = CStr(drOpravy(0).Item("EditedGeolDok"))

                                Try
                                    sOldGeolDok = CStr(drOpravy(0).Item("OldGeolDok"))
                                Catch exErr As Exception
                                    'pokud funkce dt.select vrati vice vysledku a i jeden z nich nema povinnou hodnotu, tak dojde k chybe
                                End Try
                            End If
                        Else
                            ' A final PDF added on this save records that no earlier one existed.
                            sOldGeolDok = "Orig User: n/a, Orig Final_pdf: value missing"
                        End If
                    End If

                    If sOldGeolDok = "" Then
                        sSql = "INSERT INTO GeolDokTab ( SID, OID, Short_name, Entity, Param_name, Value, Unit, Edited ) VALUES ( @isid, @ioid, '" & SqlEsc(sShortName) & "', 'general', 'Final_pdf', '" & SqlEsc(sFileName) & "', 'n/a', '" & SqlEsc(sEdited) & "')$$"
                    Else
                        sSql = "INSERT INTO GeolDokTab ( SID, OID, Short_name, Entity, Param_name, Value, Unit, Old, Edited ) VALUES ( @isid, @ioid, '" & SqlEsc(sShortName) & "', 'general', 'Final_pdf', '" & SqlEsc(sFileName) & "', 'n/a', '" & SqlEsc(sOldGeolDok) & "', '" & SqlEsc(sEdited) & "')$$"
                    End If

                ElseIf CStr(drT(0).Item("Kod")) = "PhoE" Then 'easy 3D model

                    'načtu si starou hodnotu
                    sOldGeolDok = ""
                    ' 3D models are numbered from 2 by iPhotoE, matched with the old row of the
                    ' same number.
                    If dtOldSample.Rows.Count > 0 Then

                        '-- posledni datum a cas editace --------------------------------------------------------
                        '-- last but one user and datetime of editation -----------------------------------------
                        drOpravy = dtOldSample.Select("Param_name = '3D_model_" & CStr(iPhotoE) & "' AND Entity = 'general'")
                        If drOpravy.Count > 0 Then
                            If sFileName <> drOpravy(0).Item("Value") Then

                                If IsDBNull(drOpravy(0).Item("OldGeolDok")) OrElse drOpravy(0).Item("OldGeolDok") = "" Then
                                    sOldGeolDok = "Orig User: " & drOpravy(0).Item("EditedGeolDok") & ", Orig 3D_model_" & iPhotoE & ": " & drOpravy(0).Item("Value")
                                Else
                                    sOldGeolDok = drOpravy(0).Item("OldGeolDok") & "| Orig User: " & drOpravy(0).Item("EditedGeolDok") & ", Orig 3D_model_" & iPhotoE & ": " & drOpravy(0).Item("Value")
                                End If

                                sEdited = UserName & ", " & Now.ToString
                            Else
                                sEdited = CStr(drOpravy(0).Item("EditedGeolDok"))

                                Try
                                    sOldGeolDok = CStr(drOpravy(0).Item("OldGeolDok"))
                                Catch exErr As Exception
                                    'pokud funkce dt.select vrati vice vysledku a i jeden z nich nema povinnou hodnotu, tak dojde k chybe
                                End Try
                            End If
                        Else
                            sOldGeolDok = "Orig User: n/a, Orig 3D_model_" & CStr(iPhotoE) & ": value missing"
                        End If
                    End If

                    If sOldGeolDok = "" Then
                        sSql = "INSERT INTO GeolDokTab ( SID, OID, Short_name, Entity, Param_name, Value, Unit, Edited ) VALUES ( @isid, @ioid, '" & SqlEsc(sShortName) & "', 'general', '3D_model_" & CStr(iPhotoE) & "', '" & SqlEsc(sFileName) & "', 'n/a', '" & SqlEsc(sEdited) & "')$$"
                    Else
                        sSql = "INSERT INTO GeolDokTab ( SID, OID, Short_name, Entity, Param_name, Value, Unit, Old, Edited ) VALUES ( @isid, @ioid, '" & SqlEsc(sShortName) & "', 'general', '3D_model_" & CStr(iPhotoE) & "', '" & SqlEsc(sFileName) & "', 'n/a', '" & SqlEsc(sOldGeolDok) & "', '" & SqlEsc(sEdited) & "')$$"
                    End If

                    ' Only 3D model rows advance this counter.
                    iPhotoE += 1

                ElseIf CStr(drT(0).Item("Kod")) = "PhoF" Then 'other docs

                    'načtu si starou hodnotu
                    sOldGeolDok = ""
                    ' Other documents are numbered from 2 by iPhotoF, in grid order.
                    If dtOldSample.Rows.Count > 0 Then

                        '-- posledni datum a cas editace --------------------------------------------------------
                        '-- last but one user and datetime of editation -----------------------------------------
                        drOpravy = dtOldSample.Select("Param_name = 'Other_doc_" & CStr(iPhotoF) & "' AND Entity = 'general'")
                        If drOpravy.Count > 0 Then
                            If sFileName <> drOpravy(0).Item("Value") Then

                                If IsDBNull(drOpravy(0).Item("OldGeolDok")) OrElse drOpravy(0).Item("OldGeolDok") = "" Then
                                    sOldGeolDok = "Orig User: " & drOpravy(0).Item("EditedGeolDok") & ", Orig Other_doc_" & iPhotoF & ": " & drOpravy(0).Item("Value")
                                Else
                                    sOldGeolDok = drOpravy(0).Item("OldGeolDok") & "| Orig User: " & drOpravy(0).Item("EditedGeolDok") & ", Orig Other_doc_" & iPhotoF & ": " & drOpravy(0).Item("Value")
                                End If

                                sEdited = UserName & ", " & Now.ToString
                            Else
                                sEdited = CStr(drOpravy(0).Item("EditedGeolDok"))

                                Try
                                    sOldGeolDok = CStr(drOpravy(0).Item("OldGeolDok"))
                                Catch exErr As Exception
                                    'pokud funkce dt.select vrati vice vysledku a i jeden z nich nema povinnou hodnotu, tak dojde k chybe
                                End Try
                            End If
                        Else
                            sOldGeolDok = "Orig User: n/a, Orig Other_doc_" & CStr(iPhotoF) & ": value missing"
                        End If
                    End If

                    If sOldGeolDok = "" Then
                        sSql = "INSERT INTO GeolDokTab ( SID, OID, Short_name, Entity, Param_name, Value, Unit, Edited ) VALUES ( @isid, @ioid, '" & SqlEsc(sShortName) & "', 'general', 'Other_doc_" & CStr(iPhotoF) & "', '" & SqlEsc(sFileName) & "', 'n/a', '" & SqlEsc(sEdited) & "')$$"
                    Else
                        sSql = "INSERT INTO GeolDokTab ( SID, OID, Short_name, Entity, Param_name, Value, Unit, Old, Edited ) VALUES ( @isid, @ioid, '" & SqlEsc(sShortName) & "', 'general', 'Other_doc_" & CStr(iPhotoF) & "', '" & SqlEsc(sFileName) & "', 'n/a', '" & SqlEsc(sOldGeolDok) & "', '" & SqlEsc(sEdited) & "')$$"
                    End If

                    ' Only other-document rows advance this counter.
                    iPhotoF += 1

                ElseIf CStr(drT(0).Item("Kod")) = "PhoG" Then 'corresp drawing for outflows

                    'načtu si starou hodnotu
                    sOldGeolDok = ""
                    ' The outflow drawing is a single slot, Outflow_doc.
                    If dtOldSample.Rows.Count > 0 Then

                        '-- posledni datum a cas editace --------------------------------------------------------
                        '-- last but one user and datetime of editation -----------------------------------------
                        drOpravy = dtOldSample.Select("Param_name = 'Outflow_doc' AND Entity = 'general'")
                        If drOpravy.Count > 0 Then
                            If sFileName <> drOpravy(0).Item("Value") Then

                                If IsDBNull(drOpravy(0).Item("OldGeolDok")) OrElse drOpravy(0).Item("OldGeolDok") = "" Then
                                    sOldGeolDok = "Orig User: " & drOpravy(0).Item("EditedGeolDok") & ", Orig Outflow_doc: " & drOpravy(0).Item("Value")
                                Else
                                    sOldGeolDok = CStr(drOpravy(0).Item("OldGeolDok")) & "| Orig User: " & drOpravy(0).Item("EditedGeolDok") & ", Orig Outflow_doc: " & drOpravy(0).Item("Value")
                                End If

                                sEdited = UserName & ", " & Now.ToString
                            Else
                                sEdited = CStr(drOpravy(0).Item("EditedGeolDok"))

                                Try
                                    sOldGeolDok = CStr(drOpravy(0).Item("OldGeolDok"))
                                Catch exErr As Exception
                                    'pokud funkce dt.select vrati vice vysledku a i jeden z nich nema povinnou hodnotu, tak dojde k chybe
                                End Try
                            End If
                        Else
                            sOldGeolDok = "Orig User: n/a, Orig Outflow_doc: value missing"
                        End If
                    End If

                    If sOldGeolDok = "" Then
                        sSql = "INSERT INTO GeolDokTab ( SID, OID, Short_name, Entity, Param_name, Value, Unit, Edited ) VALUES ( @isid, @ioid, '" & SqlEsc(sShortName) & "', 'general', 'Outflow_doc', '" & SqlEsc(sFileName) & "', 'n/a', '" & SqlEsc(sEdited) & "')$$"
                    Else
                        sSql = "INSERT INTO GeolDokTab ( SID, OID, Short_name, Entity, Param_name, Value, Unit, Old, Edited ) VALUES ( @isid, @ioid, '" & SqlEsc(sShortName) & "', 'general', 'Outflow_doc', '" & SqlEsc(sFileName) & "', 'n/a', '" & SqlEsc(sOldGeolDok) & "', '" & SqlEsc(sEdited) & "')$$"
                    End If

                End If

                ' One statement is appended per image row, after the branch above has chosen it.
                SQLScript += sSql
                SQLScript += Environment.NewLine

                ' One progress step per image row, matching the row count added to the maximum at
                ' the start.
                pBar.Increment(1)
                StatusStrip1.Refresh()

            Next

            '++++++ ZDE SE UPLOADUJI DATA NA FTP ------------------------------------------------
            tsslKec.Text = LocRM.GetString("sMsg8_fGTMGeolDok")

            ' The upload starts before the script is executed. With plain FTP the worker runs in
            ' the background while this method goes on building the script.
            If PublicSubsFcsVars.sFTPType.ToLower = "ftp" Then

                bWorker.RunWorkerAsync()

            Else

                ' The sFTP branch waits for its worker before continuing.
                tsslKec.Text = LocRM.GetString("sMsg10_fDocuments")
                StatusStrip1.Refresh()

                ' The step count reached so far is saved so it can be restored after the upload.
                Dim StoredValue As Integer = pBar.Value
                pBar.Minimum = 0
                pBar.Maximum = 100
                pBar.Value = 0
                StatusStrip1.Refresh()

                ' Local file sizes are added up so the wait time per polling pass grows with the
                ' amount of data.
                Dim SumFileLength As Long = 0
                For Each link As String In sFileNamesUploaded
                    Dim TmpLength As Long
                    TmpLength = ReturnLocalFileSize(link)
                    ' A negative result from ReturnLocalFileSize is left out of the total.
                    If Not TmpLength < 0 Then
                        SumFileLength += TmpLength
                    End If
                Next
                ' CLng rounds to the nearest whole megabyte, with ties to even. 1,572,864 bytes
                ' (1.5 MB) gives 2, and anything up to half a megabyte gives 0, which makes each
                ' polling sleep zero.
                Dim TotalMB As Long = CLng(SumFileLength / 1048576)

                bWorkerSFTP.WorkerReportsProgress = True
                ' The text "upload" is passed as the worker's argument, available to its DoWork
                ' handler.
                bWorkerSFTP.RunWorkerAsync("upload")

                ' The loop polls until the worker finishes. Each pass advances the bar, sleeps
                ' TotalMB × dSleepFatorSFTP milliseconds and calls DoEvents so the form keeps
                ' redrawing. With TotalMB 4 and a factor of 250, each pass sleeps 1000 ms.
                Do While bWorkerSFTP.IsBusy = True
                    pBar.Increment(1)
                    System.Threading.Thread.Sleep(CInt(TotalMB * PublicSubsFcsVars.dSleepFatorSFTP)) 'cim je soubor větší, tim déle sleepim, abych predesel timeoutu serveru
                    Application.DoEvents()
                Loop

                ' The step count is restored while the range stays 0–100 from above.
                pBar.Value = StoredValue
                ' sSFTPstatus is read after the worker has ended. "error" selects the failure
                ' message and anything else the success message; the save continues in both cases.
                If sSFTPstatus = "error" Then
                    tsslKec.Text = LocRM.GetString("sMsg11_fDocuments")
                Else
                    tsslKec.Text = LocRM.GetString("sMsg12_fDocuments")
                End If
                StatusStrip1.Refresh()

            End If


            'dataGridView for table R4_dis Discontinuity 1 and 2, ----------------------
            '+++++++++++++++++++++++++++++
            dt = SestavDiscontTab4Export(dgvDiskont)
            ' The table from SestavDiscontTab4Export has the discontinuity name in column 0 and
            ' one column per parameter after it. Row order gives the priority, written as Order
            ' value i + 1.
            For i As Integer = 0 To dt.Rows.Count - 1

                'Entity
                Dim sEnt As String = ""
                'Entity
                sOldGeolDok = ""

                If dtOldSample.Rows.Count > 0 Then

                    ' The old entity at the same priority is found through its Order row; for i =
                    ' 0 this is the old row with Value '1'. sEnt keeps the old name for the
                    ' parameter lookups below, even if the row was renamed.
                    drOpravy = dtOldSample.Select("Param_name = 'Order' AND Value = '" & CStr(i + 1) & "'")
                    If drOpravy.Count > 0 Then

                        sEnt = CStr(drOpravy(0).Item("Entity"))

                        ' A different name at this priority is recorded as "Orig Entity: <old> at
                        ' Priority <n>".
                        If dt.Rows(i).Item(0) <> drOpravy(0).Item("Entity") Then

                            If IsDBNull(drOpravy(0).Item("OldGeolDok")) OrElse drOpravy(0).Item("OldGeolDok") = "" Then
                                sOldGeolDok = "Orig User: " & drOpravy(0).Item("EditedGeolDok") & ", Orig Entity: " & drOpravy(0).Item("Entity") & " at Priority " & CStr(i + 1)
                            Else
                                sOldGeolDok = CStr(drOpravy(0).Item("OldGeolDok")) & "| Orig User: " & drOpravy(0).Item("EditedGeolDok") & ", Orig Entity: " & drOpravy(0).Item("Entity") & " at Priority " & CStr(i + 1)
                            End If

                            sEdited = UserName & ", " & Now.ToString
                        Else
                            sEdited = CStr(drOpravy(0).Item("EditedGeolDok"))

                            Try
                                sOldGeolDok = CStr(drOpravy(0).Item("OldGeolDok"))
                            Catch exErr As Exception
                                'pokud funkce dt.select vrati vice vysledku a i jeden z nich nema povinnou hodnotu, tak dojde k chybe
                            End Try
                        End If
                    Else
                        ' A priority that had no old Order row is marked as missing.
                        sOldGeolDok = "Orig User: n/a, Orig Entity and Priority: value missing"
                    End If

                End If

                'first one entry
                If sOldGeolDok = "" Then
                    ' The Order row carries the new entity name, with the priority as its Value.
                    sSql = "INSERT INTO GeolDokTab ( SID, OID, Short_name, Entity, Param_name, Value, Unit, Edited ) VALUES ( " &
                    "@isid, @ioid, '" & SqlEsc(sShortName) & "', " &
                    "'" & SqlEsc(dt.Rows(i).Item(0)) & "', 'Order', '" & CStr(i + 1) & "', 'n/a', '" & SqlEsc(sEdited) & "')$$"
                Else
                    sSql = "INSERT INTO GeolDokTab ( SID, OID, Short_name, Entity, Param_name, Value, Unit, Old, Edited ) VALUES ( " &
                    "@isid, @ioid, '" & SqlEsc(sShortName) & "', " &
                    "'" & SqlEsc(dt.Rows(i).Item(0)) & "', 'Order', '" & CStr(i + 1) & "', 'n/a', '" & SqlEsc(sOldGeolDok) & "', '" & SqlEsc(sEdited) & "')$$"
                End If

                SQLScript += sSql
                SQLScript += Environment.NewLine

                ' Each remaining export column becomes one GeolDokTab row named after the column,
                ' under the new entity name.
                For j As Integer = 1 To dt.Columns.Count - 1

                    Dim sUnit As String = "n/a"

                    ' The unit depends on the column name; any column not listed gets n/a.
                    Select Case dt.Columns(j).ColumnName
                        Case "OrientDip"
                            sUnit = "°"
                        Case "Spacing"
                            sUnit = "cm"
                        Case "Persistence"
                            sUnit = "m"
                        Case "Separation"
                            sUnit = "mm"
                        Case "Infilling"
                            sUnit = "mm"
                        Case Else
                            sUnit = "n/a"
                    End Select

                    sOldGeolDok = ""
                    If dtOldSample.Rows.Count > 0 Then

                        ' Old parameter values are looked up under the old entity name sEnt.
                        ' Without an old Order row, sEnt is empty, nothing matches and the
                        ' value-missing marker is written.
                        drOpravy = dtOldSample.Select("Entity = '" & sEnt & "' AND Param_name = '" & dt.Columns(j).ColumnName & "'")
                        If drOpravy.Count > 0 Then
                            ' Each cell is compared with the old value of the same column for the
                            ' entity that held this priority.
                            If dt.Rows(i).Item(j) <> drOpravy(0).Item("Value") Then

                                If IsDBNull(drOpravy(0).Item("OldGeolDok")) OrElse drOpravy(0).Item("OldGeolDok") = "" Then
                                    ' The history names the old entity and column, for example
                                    ' "Orig Entity: J1 at Spacing of 20".
                                    sOldGeolDok = "Orig User: " & drOpravy(0).Item("EditedGeolDok") & ", Orig Entity: " & sEnt & " at " & dt.Columns(j).ColumnName & " of " & drOpravy(0).Item("Value")
                                Else
                                    sOldGeolDok = CStr(drOpravy(0).Item("OldGeolDok")) & "| Orig User: " & drOpravy(0).Item("EditedGeolDok") & ", Orig Entity: " & sEnt & " at " & dt.Columns(j).ColumnName & " of " & drOpravy(0).Item("Value")
                                End If

                                sEdited = UserName & ", " & Now.ToString
                            Else
                                sEdited = CStr(drOpravy(0).Item("EditedGeolDok"))

                                Try
                                    sOldGeolDok = CStr(drOpravy(0).Item("OldGeolDok"))
                                Catch exErr As Exception
                                    'pokud funkce dt.select vrati vice vysledku a i jeden z nich nema povinnou hodnotu, tak dojde k chybe
                                End Try
                            End If
                        Else
                            sOldGeolDok = "Orig User: n/a, Orig Entity and " & dt.Columns(j).ColumnName & ": value missing"
                        End If
                    End If

                    If sOldGeolDok = "" Then
                        ' The new name in column 0 is written, not sEnt, so a rename takes effect
                        ' while Old keeps the previous name.
                        sSql = "INSERT INTO GeolDokTab ( SID, OID, Short_name, Entity, Param_name, Value, Unit, Edited ) VALUES ( " &
                        "@isid, @ioid, '" & SqlEsc(sShortName) & "', " &
                        "'" & SqlEsc(dt.Rows(i).Item(0)) & "', '" & dt.Columns(j).ColumnName & "', '" & SqlEsc(dt.Rows(i).Item(j)) & "', '" & sUnit & "', '" & SqlEsc(sEdited) & "')$$"
                    Else
                        sSql = "INSERT INTO GeolDokTab ( SID, OID, Short_name, Entity, Param_name, Value, Unit, Old, Edited ) VALUES ( " &
                        "@isid, @ioid, '" & SqlEsc(sShortName) & "', " &
                        "'" & SqlEsc(dt.Rows(i).Item(0)) & "', '" & dt.Columns(j).ColumnName & "', '" & SqlEsc(dt.Rows(i).Item(j)) & "', '" & sUnit & "', '" & SqlEsc(sOldGeolDok) & "', '" & SqlEsc(sEdited) & "')$$"
                    End If

                    SQLScript += sSql
                    SQLScript += Environment.NewLine

                Next

            Next

            '------------------------------

            'dataGridView for table GeolBasicInput ----- Stabilityh ------
            If Not IsNothing(cbStability.SelectedItem) Then

                'Stability
                sOldGeolDok = ""

                ' Stability is saved only when an item is selected. Without a selection no row is
                ' written, and because all old rows were deleted, the old stability does not carry
                ' over.
                If dtOldSample.Rows.Count > 0 Then

                    drOpravy = dtOldSample.Select("Param_name = 'Stability' AND Entity = 'general'")
                    If drOpravy.Count > 0 Then
                        ' The comparison uses the displayed, localized item, while the value
                        ' inserted below is its EN translation from TranslateParamLocalToEN.
                        If cbStability.SelectedItem <> drOpravy(0).Item("Value") Then

                            If IsDBNull(drOpravy(0).Item("OldGeolDok")) OrElse drOpravy(0).Item("OldGeolDok") = "" Then
                                sOldGeolDok = "Orig User: " & drOpravy(0).Item("EditedGeolDok") & ", Orig Stability: " & drOpravy(0).Item("Value")
                            Else
                                sOldGeolDok = CStr(drOpravy(0).Item("OldGeolDok")) & "| Orig User: " & drOpravy(0).Item("EditedGeolDok") & ", Orig Stability: " & drOpravy(0).Item("Value")
                            End If

                            sEdited = UserName & ", " & Now.ToString
                        Else
                            sEdited = CStr(drOpravy(0).Item("EditedGeolDok"))

                            Try
                                sOldGeolDok = CStr(drOpravy(0).Item("OldGeolDok"))
                            Catch exErr As Exception
                                'pokud funkce dt.select vrati vice vysledku a i jeden z nich nema povinnou hodnotu, tak dojde k chybe
                            End Try
                        End If
                    Else
                        ' A newly selected stability on an object that had none is marked as
                        ' missing in Old.
                        sOldGeolDok = "Orig User: n/a, Orig Stability: value missing"
                    End If

                End If
                'translate back to EN
                Dim sStab As String = TranslateParamLocalToEN(CStr(cbStability.SelectedItem))

                If sOldGeolDok = "" Then
                    ' The EN form of the stability is written, with unit n/a.
                    sSql = "INSERT INTO GeolDokTab ( SID, OID, Short_name, Entity, Param_name, Value, Unit, Edited ) VALUES ( @isid, @ioid, '" & SqlEsc(sShortName) & "', 'general', 'Stability',  '" & SqlEsc(sStab) & "', 'n/a', '" & SqlEsc(sEdited) & "')$$"
                Else
                    sSql = "INSERT INTO GeolDokTab ( SID, OID, Short_name, Entity, Param_name, Value, Unit, Old, Edited ) VALUES ( @isid, @ioid, '" & SqlEsc(sShortName) & "', 'general', 'Stability',  '" & SqlEsc(sStab) & "', 'n/a', '" & SqlEsc(sOldGeolDok) & "', '" & SqlEsc(sEdited) & "')$$"
                End If

                SQLScript += sSql
                SQLScript += Environment.NewLine
            End If

            ' The Schmidt hammer reading is saved only when the box has text; otherwise the
            ' parameter is not written for the object.
            If tbSchmidt.Text <> "" Then

                'Schmidt ------
                sOldGeolDok = ""

                If dtOldSample.Rows.Count > 0 Then

                    drOpravy = dtOldSample.Select("Param_name = 'Schmidt_Hammer' AND Entity = 'general'")
                    If drOpravy.Count > 0 Then
                        If tbSchmidt.Text <> drOpravy(0).Item("Value") Then

                            If IsDBNull(drOpravy(0).Item("OldGeolDok")) OrElse drOpravy(0).Item("OldGeolDok") = "" Then
                                sOldGeolDok = "Orig User: " & drOpravy(0).Item("EditedGeolDok") & ", Orig Schmidt_Hammer: " & drOpravy(0).Item("Value")
                            Else
                                sOldGeolDok = CStr(drOpravy(0).Item("OldGeolDok")) & "| Orig User: " & drOpravy(0).Item("EditedGeolDok") & ", Orig Schmidt_Hammer: " & drOpravy(0).Item("Value")
                            End If

                            sEdited = UserName & ", " & Now.ToString
                        Else
                            sEdited = CStr(drOpravy(0).Item("EditedGeolDok"))

                            Try
                                sOldGeolDok = CStr(drOpravy(0).Item("OldGeolDok"))
                            Catch exErr As Exception
                                'pokud funkce dt.select vrati vice vysledku a i jeden z nich nema povinnou hodnotu, tak dojde k chybe
                            End Try
                        End If
                    Else
                        sOldGeolDok = "Orig User: n/a, Orig Schmidt_Hammer: value missing"
                    End If

                End If

                If sOldGeolDok = "" Then
                    ' The reading is stored as typed, with unit n/a.
                    sSql = "INSERT INTO GeolDokTab ( SID, OID, Short_name, Entity, Param_name, Value, Unit, Edited ) VALUES ( @isid, @ioid, '" & SqlEsc(sShortName) & "', 'general', 'Schmidt_Hammer',  '" & SqlEsc(tbSchmidt.Text) & "', 'n/a', '" & SqlEsc(sEdited) & "')$$"
                Else
                    sSql = "INSERT INTO GeolDokTab ( SID, OID, Short_name, Entity, Param_name, Value, Unit, Old, Edited ) VALUES ( @isid, @ioid, '" & SqlEsc(sShortName) & "', 'general', 'Schmidt_Hammer',  '" & SqlEsc(tbSchmidt.Text) & "', 'n/a', '" & SqlEsc(sOldGeolDok) & "', '" & SqlEsc(sEdited) & "')$$"
                End If

                SQLScript += sSql
                SQLScript += Environment.NewLine
            End If

            ' Overbreak is written only when the checkbox is ticked, whether or not a quantity was
            ' typed.
            If chbOverbreak.Checked Then

                'Geol_Overbreak -----------------
                sOldGeolDok = ""

                If dtOldSample.Rows.Count > 0 Then

                    drOpravy = dtOldSample.Select("Param_name = 'Geol_Overbreak' AND Entity = 'general'")
                    If drOpravy.Count > 0 Then
                        If tbOverbreak.Text <> drOpravy(0).Item("Value") Then

                            If IsDBNull(drOpravy(0).Item("OldGeolDok")) OrElse drOpravy(0).Item("OldGeolDok") = "" Then
                                sOldGeolDok = "Orig User: " & drOpravy(0).Item("EditedGeolDok") & ", Orig Geol_Overbreak: " & drOpravy(0).Item("Value")
                            Else
                                sOldGeolDok = CStr(drOpravy(0).Item("OldGeolDok")) & "| Orig User: " & drOpravy(0).Item("EditedGeolDok") & ", Orig Geol_Overbreak: " & drOpravy(0).Item("Value")
                            End If

                            sEdited = UserName & ", " & Now.ToString
                        Else
                            sEdited = CStr(drOpravy(0).Item("EditedGeolDok"))

                            Try
                                sOldGeolDok = CStr(drOpravy(0).Item("OldGeolDok"))
                            Catch exErr As Exception
                                'pokud funkce dt.select vrati vice vysledku a i jeden z nich nema povinnou hodnotu, tak dojde k chybe
                            End Try
                        End If
                    Else
                        sOldGeolDok = "Orig User: n/a, Orig Geol_Overbreak: value missing"
                    End If
                End If

                ' With an empty quantity, the localized myYes string is stored as the value, with
                ' unit m3, so the overbreak is still recorded.
                If Me.tbOverbreak.Text <> "" Then
                    If sOldGeolDok = "" Then
                        ' A typed quantity is stored in m3, with a decimal comma turned into a
                        ' dot.
                        sSql = "INSERT INTO GeolDokTab ( SID, OID, Short_name, Entity, Param_name, Value, Unit, Edited ) VALUES ( @isid, @ioid, '" & SqlEsc(sShortName) & "', 'general', 'Geol_Overbreak',  '" & SqlEsc(tbOverbreak.Text.Replace(",", ".")) & "', 'm3', '" & SqlEsc(sEdited) & "')$$"
                    Else
                        sSql = "INSERT INTO GeolDokTab ( SID, OID, Short_name, Entity, Param_name, Value, Unit, Old, Edited ) VALUES ( @isid, @ioid, '" & SqlEsc(sShortName) & "', 'general', 'Geol_Overbreak',  '" & SqlEsc(tbOverbreak.Text.Replace(",", ".")) & "', 'm3', '" & SqlEsc(sOldGeolDok) & "', '" & SqlEsc(sEdited) & "')$$"
                    End If
                Else
                    If sOldGeolDok = "" Then
                        sSql = "INSERT INTO GeolDokTab ( SID, OID, Short_name, Entity, Param_name, Value, Unit, Edited ) VALUES ( @isid, @ioid, '" & SqlEsc(sShortName) & "', 'general', 'Geol_Overbreak',  '" & LocRM.GetString("myYes") & "', 'm3', '" & SqlEsc(sEdited) & "')$$"
                    Else
                        sSql = "INSERT INTO GeolDokTab ( SID, OID, Short_name, Entity, Param_name, Value, Unit, Old, Edited ) VALUES ( @isid, @ioid, '" & SqlEsc(sShortName) & "', 'general', 'Geol_Overbreak',  '" & LocRM.GetString("myYes") & "', 'm3', '" & SqlEsc(sOldGeolDok) & "', '" & SqlEsc(sEdited) & "')$$"
                    End If
                End If

                SQLScript += sSql
                SQLScript += Environment.NewLine
            End If

            ' Free length is saved only when the box has text.
            If tbFreeLen.Text <> "" Then

                'Free length -----------------
                sOldGeolDok = ""

                If dtOldSample.Rows.Count > 0 Then

                    drOpravy = dtOldSample.Select("Param_name = 'Free_length' AND Entity = 'general'")
                    If drOpravy.Count > 0 Then
                        If tbFreeLen.Text <> drOpravy(0).Item("Value") Then

                            If IsDBNull(drOpravy(0).Item("OldGeolDok")) OrElse drOpravy(0).Item("OldGeolDok") = "" Then
                                sOldGeolDok = "Orig User: " & drOpravy(0).Item("EditedGeolDok") & ", Orig Free_length: " & drOpravy(0).Item("Value")
                            Else
                                sOldGeolDok = CStr(drOpravy(0).Item("OldGeolDok")) & "| Orig User: " & drOpravy(0).Item("EditedGeolDok") & ", Orig Free_length: " & drOpravy(0).Item("Value")
                            End If

                            sEdited = UserName & ", " & Now.ToString
                        Else
                            sEdited = CStr(drOpravy(0).Item("EditedGeolDok"))

                            Try
                                sOldGeolDok = CStr(drOpravy(0).Item("OldGeolDok"))
                            Catch exErr As Exception
                                'pokud funkce dt.select vrati vice vysledku a i jeden z nich nema povinnou hodnotu, tak dojde k chybe
                            End Try
                        End If
                    Else
                        sOldGeolDok = "Orig User: n/a, Orig Free_length: value missing"
                    End If
                End If

                If sOldGeolDok = "" Then
                    ' Free length is stored in metres, with a decimal comma turned into a dot.
                    sSql = "INSERT INTO GeolDokTab ( SID, OID, Short_name, Entity, Param_name, Value, Unit, Edited ) VALUES ( @isid, @ioid, '" & SqlEsc(sShortName) & "', 'general', 'Free_length',  '" & SqlEsc(tbFreeLen.Text.Replace(",", ".")) & "', 'm', '" & SqlEsc(sEdited) & "')$$"
                Else
                    sSql = "INSERT INTO GeolDokTab ( SID, OID, Short_name, Entity, Param_name, Value, Unit, Old, Edited ) VALUES ( @isid, @ioid, '" & SqlEsc(sShortName) & "', 'general', 'Free_length',  '" & SqlEsc(tbFreeLen.Text.Replace(",", ".")) & "', 'm', '" & SqlEsc(sOldGeolDok) & "', '" & SqlEsc(sEdited) & "')$$"
                End If

                SQLScript += sSql
                SQLScript += Environment.NewLine
            End If

            ' The hanging-wall thickness is saved only when the box has text.
            If Me.tbThickHangWall.Text <> "" Then

                'Wick of walls / Thick of the hanging wall -----------------
                sOldGeolDok = ""

                If dtOldSample.Rows.Count > 0 Then

                    drOpravy = dtOldSample.Select("Param_name = 'Thick_hang_wall' AND Entity = 'general'")
                    If drOpravy.Count > 0 Then
                        If Me.tbThickHangWall.Text <> drOpravy(0).Item("Value") Then

                            If IsDBNull(drOpravy(0).Item("OldGeolDok")) OrElse drOpravy(0).Item("OldGeolDok") = "" Then
                                sOldGeolDok = "Orig User: " & drOpravy(0).Item("EditedGeolDok") & ", Orig Thick_hang_wall: " & drOpravy(0).Item("Value")
                            Else
                                sOldGeolDok = CStr(drOpravy(0).Item("OldGeolDok")) & "| Orig User: " & drOpravy(0).Item("EditedGeolDok") & ", Orig Thick_hang_wall: " & drOpravy(0).Item("Value")
                            End If

                            sEdited = UserName & ", " & Now.ToString
                        Else
                            sEdited = CStr(drOpravy(0).Item("EditedGeolDok"))

                            Try
                                sOldGeolDok = CStr(drOpravy(0).Item("OldGeolDok"))
                            Catch exErr As Exception
                                'pokud funkce dt.select vrati vice vysledku a i jeden z nich nema povinnou hodnotu, tak dojde k chybe
                            End Try
                        End If
                    Else
                        sOldGeolDok = "Orig User: n/a, Orig Thick_hang_wall: value missing"
                    End If
                End If

                If sOldGeolDok = "" Then
                    ' It is stored in metres, with a decimal comma turned into a dot.
                    sSql = "INSERT INTO GeolDokTab ( SID, OID, Short_name, Entity, Param_name, Value, Unit, Edited ) VALUES ( @isid, @ioid, '" & SqlEsc(sShortName) & "', 'general', 'Thick_hang_wall',  '" & SqlEsc(tbThickHangWall.Text.Replace(",", ".")) & "', 'm', '" & SqlEsc(sEdited) & "')$$"
                Else
                    sSql = "INSERT INTO GeolDokTab ( SID, OID, Short_name, Entity, Param_name, Value, Unit, Old, Edited ) VALUES ( @isid, @ioid, '" & SqlEsc(sShortName) & "', 'general', 'Thick_hang_wall',  '" & SqlEsc(tbThickHangWall.Text.Replace(",", ".")) & "', 'm', '" & SqlEsc(sOldGeolDok) & "', '" & SqlEsc(sEdited) & "')$$"
                End If

                SQLScript += sSql
                SQLScript += Environment.NewLine
            End If

            ' Step marking that the optional general parameters are in the script.
            pBar.Increment(1)
            StatusStrip1.Refresh()

            'ulozeni blasting a outflow
            '----------------------------------
            If Me.tbNumBlast.Text <> "" Then

                'Blasting_number -----------------
                sOldGeolDok = ""

                ' All three blasting parameters are written only when a blasting number is given.
                ' The date and the maximum weight follow that condition even when they were not
                ' filled in.
                If dtOldSample.Rows.Count > 0 Then

                    drOpravy = dtOldSample.Select("Param_name = 'Blasting_number' AND Entity = 'blasting'")
                    If drOpravy.Count > 0 Then
                        If Me.tbNumBlast.Text <> drOpravy(0).Item("Value") Then

                            If IsDBNull(drOpravy(0).Item("OldGeolDok")) OrElse drOpravy(0).Item("OldGeolDok") = "" Then
                                sOldGeolDok = "Orig User: " & drOpravy(0).Item("EditedGeolDok") & ", Orig Blasting_number: " & drOpravy(0).Item("Value")
                            Else
                                sOldGeolDok = CStr(drOpravy(0).Item("OldGeolDok")) & "| Orig User: " & drOpravy(0).Item("EditedGeolDok") & ", Orig Blasting_number: " & drOpravy(0).Item("Value")
                            End If

                            sEdited = UserName & ", " & Now.ToString
                        Else
                            sEdited = CStr(drOpravy(0).Item("EditedGeolDok"))

                            Try
                                sOldGeolDok = CStr(drOpravy(0).Item("OldGeolDok"))
                            Catch exErr As Exception
                                'pokud funkce dt.select vrati vice vysledku a i jeden z nich nema povinnou hodnotu, tak dojde k chybe
                            End Try
                        End If
                    Else
                        sOldGeolDok = "Orig User: n/a, Orig Blasting_number: value missing"
                    End If
                End If

                If sOldGeolDok = "" Then
                    ' The blasting number is stored as typed, under Entity 'blasting'.
                    sSql = "INSERT INTO GeolDokTab ( SID, OID, Short_name, Entity, Param_name, Value, Unit, Edited ) VALUES ( @isid, @ioid, '" & SqlEsc(sShortName) & "', 'blasting', 'Blasting_number',  '" & SqlEsc(tbNumBlast.Text) & "', 'm', '" & SqlEsc(sEdited) & "')$$"
                Else
                    sSql = "INSERT INTO GeolDokTab ( SID, OID, Short_name, Entity, Param_name, Value, Unit, Old, Edited ) VALUES ( @isid, @ioid, '" & SqlEsc(sShortName) & "', 'blasting', 'Blasting_number',  '" & SqlEsc(tbNumBlast.Text) & "', 'm', '" & SqlEsc(sOldGeolDok) & "', '" & SqlEsc(sEdited) & "')$$"
                End If

                SQLScript += sSql
                SQLScript += Environment.NewLine

                'Blasting_datetime -----------------
                sOldGeolDok = ""

                ' Passing the value through the format string drops fractional seconds;
                ' 10:15:30.742 becomes 10:15:30, so the comparison below works in whole seconds.
                Dim IDateTime As Date = CDate(Format(Me.dtpBlast.Value, "yyyy-MM-dd HH:mm:ss"))

                If dtOldSample.Rows.Count > 0 Then

                    drOpravy = dtOldSample.Select("Param_name = 'Blasting_datetime' AND Entity = 'blasting'")
                    If drOpravy.Count > 0 Then
                        ' The stored value is normalized the same way before the comparison.
                        If IDateTime <> CDate(Format(CDate(drOpravy(0).Item("Value")), "yyyy-MM-dd HH:mm:ss")) Then

                            If IsDBNull(drOpravy(0).Item("OldGeolDok")) OrElse drOpravy(0).Item("OldGeolDok") = "" Then
                                ' The old date is written into the history in the same yyyy-MM-dd
                                ' HH:mm:ss form.
                                sOldGeolDok = "Orig User: " & drOpravy(0).Item("EditedGeolDok") & ", Orig Blasting_datetime: " & Format(CDate(drOpravy(0).Item("Value")), "yyyy-MM-dd HH:mm:ss")
                            Else
                                sOldGeolDok = CStr(drOpravy(0).Item("OldGeolDok")) & "| Orig User: " & drOpravy(0).Item("EditedGeolDok") & ", Orig Blasting_datetime: " & Format(CDate(drOpravy(0).Item("Value")), "yyyy-MM-dd HH:mm:ss")
                            End If

                            sEdited = UserName & ", " & Now.ToString
                        Else
                            sEdited = CStr(drOpravy(0).Item("EditedGeolDok"))

                            Try
                                sOldGeolDok = CStr(drOpravy(0).Item("OldGeolDok"))
                            Catch exErr As Exception
                                'pokud funkce dt.select vrati vice vysledku a i jeden z nich nema povinnou hodnotu, tak dojde k chybe
                            End Try
                        End If
                    Else
                        sOldGeolDok = "Orig User: n/a, Orig Blasting_datetime: value missing"
                    End If
                End If

                If sOldGeolDok = "" Then
                    ' The blast time is written back as a DATETIME-style string.
                    sSql = "INSERT INTO GeolDokTab ( SID, OID, Short_name, Entity, Param_name, Value, Unit, Edited ) VALUES ( @isid, @ioid, '" & SqlEsc(sShortName) & "', 'blasting', 'Blasting_datetime',  '" & IDateTime.ToString("yyyy-MM-dd HH:mm:ss") & "', 'm', '" & SqlEsc(sEdited) & "')$$"
                Else
                    sSql = "INSERT INTO GeolDokTab ( SID, OID, Short_name, Entity, Param_name, Value, Unit, Old, Edited ) VALUES ( @isid, @ioid, '" & SqlEsc(sShortName) & "', 'blasting', 'Blasting_datetime',  '" & IDateTime.ToString("yyyy-MM-dd HH:mm:ss") & "', 'm', '" & SqlEsc(sOldGeolDok) & "', '" & SqlEsc(sEdited) & "')$$"
                End If

                SQLScript += sSql
                SQLScript += Environment.NewLine

                'Max_weight_explosives -----------------
                sOldGeolDok = ""

                If dtOldSample.Rows.Count > 0 Then

                    drOpravy = dtOldSample.Select("Param_name = 'Max_weight_explosives' AND Entity = 'blasting'")
                    If drOpravy.Count > 0 Then
                        ' The maximum weight is compared as typed.
                        If Me.tbMaxWeightExpl.Text <> drOpravy(0).Item("Value") Then

                            If IsDBNull(drOpravy(0).Item("OldGeolDok")) OrElse drOpravy(0).Item("OldGeolDok") = "" Then
                                sOldGeolDok = "Orig User: " & drOpravy(0).Item("EditedGeolDok") & ", Orig Max_weight_explosives: " & drOpravy(0).Item("Value")
                            Else
                                sOldGeolDok = CStr(drOpravy(0).Item("OldGeolDok")) & "| Orig User: " & drOpravy(0).Item("EditedGeolDok") & ", Orig Max_weight_explosives: " & drOpravy(0).Item("Value")
                            End If

                            sEdited = UserName & ", " & Now.ToString
                        Else
                            sEdited = CStr(drOpravy(0).Item("EditedGeolDok"))

                            Try
                                sOldGeolDok = CStr(drOpravy(0).Item("OldGeolDok"))
                            Catch exErr As Exception
                                'pokud funkce dt.select vrati vice vysledku a i jeden z nich nema povinnou hodnotu, tak dojde k chybe
                            End Try
                        End If
                    Else
                        sOldGeolDok = "Orig User: n/a, Orig Max_weight_explosives: value missing"
                    End If
                End If

                If sOldGeolDok = "" Then
                    ' The weight is stored with a decimal comma turned into a dot.
                    sSql = "INSERT INTO GeolDokTab ( SID, OID, Short_name, Entity, Param_name, Value, Unit, Edited ) VALUES ( @isid, @ioid, '" & SqlEsc(sShortName) & "', 'blasting', 'Max_weight_explosives',  '" & SqlEsc(tbMaxWeightExpl.Text.Replace(",", ".")) & "', 'm', '" & SqlEsc(sEdited) & "')$$"
                Else
                    sSql = "INSERT INTO GeolDokTab ( SID, OID, Short_name, Entity, Param_name, Value, Unit, Old, Edited ) VALUES ( @isid, @ioid, '" & SqlEsc(sShortName) & "', 'blasting', 'Max_weight_explosives',  '" & SqlEsc(tbMaxWeightExpl.Text.Replace(",", ".")) & "', 'm', '" & SqlEsc(sOldGeolDok) & "', '" & SqlEsc(sEdited) & "')$$"
                End If

                SQLScript += sSql
                SQLScript += Environment.NewLine
            End If

            ' Step marking that the blasting statements are in the script.
            pBar.Increment(1)
            StatusStrip1.Refresh()

            'Outflow -----------------
            If Me.tbOutflow.Text <> "" Then
                ' The outflow is saved only when the box has text.
                sOldGeolDok = ""

                If dtOldSample.Rows.Count > 0 Then

                    drOpravy = dtOldSample.Select("Param_name = 'Outflow' AND Entity = 'general'")
                    If drOpravy.Count > 0 Then
                        If Me.tbOutflow.Text <> drOpravy(0).Item("Value") Then

                            If IsDBNull(drOpravy(0).Item("OldGeolDok")) OrElse drOpravy(0).Item("OldGeolDok") = "" Then
                                sOldGeolDok = "Orig User: " & drOpravy(0).Item("EditedGeolDok") & ", Orig Outflow: " & drOpravy(0).Item("Value")
                            Else
                                sOldGeolDok = CStr(drOpravy(0).Item("OldGeolDok")) & "| Orig User: " & drOpravy(0).Item("EditedGeolDok") & ", Orig Outflow: " & drOpravy(0).Item("Value")
                            End If

                            sEdited = UserName & ", " & Now.ToString
                        Else
                            sEdited = CStr(drOpravy(0).Item("EditedGeolDok"))

                            Try
                                sOldGeolDok = CStr(drOpravy(0).Item("OldGeolDok"))
                            Catch exErr As Exception
                                'pokud funkce dt.select vrati vice vysledku a i jeden z nich nema povinnou hodnotu, tak dojde k chybe
                            End Try
                        End If
                    Else
                        sOldGeolDok = "Orig User: n/a, Orig Outflow: value missing"
                    End If
                End If

                If sOldGeolDok = "" Then
                    ' The outflow is stored with a decimal comma turned into a dot.
                    sSql = "INSERT INTO GeolDokTab ( SID, OID, Short_name, Entity, Param_name, Value, Unit, Edited ) VALUES ( @isid, @ioid, '" & SqlEsc(sShortName) & "', 'general', 'Outflow',  '" & SqlEsc(tbOutflow.Text.Replace(",", ".")) & "', 'm', '" & SqlEsc(sEdited) & "')$$"
                Else
                    sSql = "INSERT INTO GeolDokTab ( SID, OID, Short_name, Entity, Param_name, Value, Unit, Old, Edited ) VALUES ( @isid, @ioid, '" & SqlEsc(sShortName) & "', 'general', 'Outflow',  '" & SqlEsc(tbOutflow.Text.Replace(",", ".")) & "', 'm', '" & SqlEsc(sOldGeolDok) & "', '" & SqlEsc(sEdited) & "')$$"
                End If

                SQLScript += sSql
                SQLScript += Environment.NewLine

            End If

            'RMR_system 1)
            'RMR_system --------------
            sOldGeolDok = ""

            ' RMR_system, RMR_basic and GSI come from labels and are written on every save, with a
            ' decimal comma turned into a dot.
            If dtOldSample.Rows.Count > 0 Then

                drOpravy = dtOldSample.Select("Param_name = 'RMR_system' AND Entity = 'general'")
                If drOpravy.Count > 0 Then
                    ' The label text is compared with the stored value as it appears on the form.
                    If lblRMRsys.Text <> drOpravy(0).Item("Value") Then

                        If IsDBNull(drOpravy(0).Item("OldGeolDok")) OrElse drOpravy(0).Item("OldGeolDok") = "" Then
                            sOldGeolDok = "Orig User: " & drOpravy(0).Item("EditedGeolDok") & ", Orig RMR_system: " & drOpravy(0).Item("Value")
                        Else
                            sOldGeolDok = CStr(drOpravy(0).Item("OldGeolDok")) & "| Orig User: " & drOpravy(0).Item("EditedGeolDok") & ", Orig RMR_system: " & drOpravy(0).Item("Value")
                        End If

                        sEdited = UserName & ", " & Now.ToString
                    Else
                        sEdited = CStr(drOpravy(0).Item("EditedGeolDok"))

                        Try
                            sOldGeolDok = CStr(drOpravy(0).Item("OldGeolDok"))
                        Catch exErr As Exception
                            'pokud funkce dt.select vrati vice vysledku a i jeden z nich nema povinnou hodnotu, tak dojde k chybe
                        End Try
                    End If
                Else
                    sOldGeolDok = "Orig User: n/a, Orig RMR_system: value missing"
                End If
            End If

            If sOldGeolDok = "" Then
                sSql = "INSERT INTO GeolDokTab ( SID, OID, Short_name, Entity, Param_name, Value, Unit, Edited ) VALUES ( @isid, @ioid, '" & SqlEsc(sShortName) & "', 'general', 'RMR_system',  '" & SqlEsc(lblRMRsys.Text.Replace(",", ".")) & "', 'n/a', '" & SqlEsc(sEdited) & "')$$"
            Else
                sSql = "INSERT INTO GeolDokTab ( SID, OID, Short_name, Entity, Param_name, Value, Unit, Old, Edited ) VALUES ( @isid, @ioid, '" & SqlEsc(sShortName) & "', 'general', 'RMR_system',  '" & SqlEsc(lblRMRsys.Text.Replace(",", ".")) & "', 'n/a', '" & SqlEsc(sOldGeolDok) & "', '" & SqlEsc(sEdited) & "')$$"
            End If

            SQLScript += sSql
            SQLScript += Environment.NewLine

            'RMR_basic 1)
            sOldGeolDok = ""

            ' RMR_basic follows the same flow as RMR_system, from its own label.
            If dtOldSample.Rows.Count > 0 Then

                drOpravy = dtOldSample.Select("Param_name = 'RMR_basic' AND Entity = 'general'")
                If drOpravy.Count > 0 Then
                    If lblRMRbas.Text <> drOpravy(0).Item("Value") Then

                        If IsDBNull(drOpravy(0).Item("OldGeolDok")) OrElse drOpravy(0).Item("OldGeolDok") = "" Then
                            sOldGeolDok = "Orig User: " & drOpravy(0).Item("EditedGeolDok") & ", Orig RMR_basic: " & drOpravy(0).Item("Value")
                        Else
                            sOldGeolDok = CStr(drOpravy(0).Item("OldGeolDok")) & "| Orig User: " & drOpravy(0).Item("EditedGeolDok") & ", Orig RMR_basic: " & drOpravy(0).Item("Value")
                        End If

                        sEdited = UserName & ", " & Now.ToString
                    Else
                        sEdited = CStr(drOpravy(0).Item("EditedGeolDok"))

                        Try
                            sOldGeolDok = CStr(drOpravy(0).Item("OldGeolDok"))
                        Catch exErr As Exception
                            'pokud funkce dt.select vrati vice vysledku a i jeden z nich nema povinnou hodnotu, tak dojde k chybe
                        End Try
                    End If
                Else
                    sOldGeolDok = "Orig User: n/a, Orig RMR_basic: value missing"
                End If
            End If

            If sOldGeolDok = "" Then
                sSql = "INSERT INTO GeolDokTab ( SID, OID, Short_name, Entity, Param_name, Value, Unit, Edited ) VALUES ( @isid, @ioid, '" & SqlEsc(sShortName) & "', 'general', 'RMR_basic',  '" & SqlEsc(lblRMRbas.Text.Replace(",", ".")) & "', 'n/a', '" & SqlEsc(sEdited) & "')$$"
            Else
                sSql = "INSERT INTO GeolDokTab ( SID, OID, Short_name, Entity, Param_name, Value, Unit, Old, Edited ) VALUES ( @isid, @ioid, '" & SqlEsc(sShortName) & "', 'general', 'RMR_basic',  '" & SqlEsc(lblRMRbas.Text.Replace(",", ".")) & "', 'n/a', '" & SqlEsc(sOldGeolDok) & "', '" & SqlEsc(sEdited) & "')$$"
            End If

            SQLScript += sSql
            SQLScript += Environment.NewLine

            'GSI 1a)
            sOldGeolDok = ""

            ' GSI follows the same flow, from its own label.
            If dtOldSample.Rows.Count > 0 Then

                drOpravy = dtOldSample.Select("Param_name = 'GSI' AND Entity = 'general'")
                If drOpravy.Count > 0 Then
                    If lblGSI.Text <> drOpravy(0).Item("Value") Then

                        If IsDBNull(drOpravy(0).Item("OldGeolDok")) OrElse drOpravy(0).Item("OldGeolDok") = "" Then
                            sOldGeolDok = "Orig User: " & drOpravy(0).Item("EditedGeolDok") & ", Orig GSI: " & drOpravy(0).Item("Value")
                        Else
                            sOldGeolDok = CStr(drOpravy(0).Item("OldGeolDok")) & "| Orig User: " & drOpravy(0).Item("EditedGeolDok") & ", Orig GSI: " & drOpravy(0).Item("Value")
                        End If

                        sEdited = UserName & ", " & Now.ToString
                    Else
                        sEdited = CStr(drOpravy(0).Item("EditedGeolDok"))

                        Try
                            sOldGeolDok = CStr(drOpravy(0).Item("OldGeolDok"))
                        Catch exErr As Exception
                            'pokud funkce dt.select vrati vice vysledku a i jeden z nich nema povinnou hodnotu, tak dojde k chybe
                        End Try
                    End If
                Else
                    sOldGeolDok = "Orig User: n/a, Orig GSI: value missing"
                End If
            End If

            If sOldGeolDok = "" Then
                sSql = "INSERT INTO GeolDokTab ( SID, OID, Short_name, Entity, Param_name, Value, Unit, Edited ) VALUES ( @isid, @ioid, '" & SqlEsc(sShortName) & "', 'general', 'GSI',  '" & SqlEsc(lblGSI.Text.Replace(",", ".")) & "', 'n/a', '" & SqlEsc(sEdited) & "')$$"
            Else
                sSql = "INSERT INTO GeolDokTab ( SID, OID, Short_name, Entity, Param_name, Value, Unit, Old, Edited ) VALUES ( @isid, @ioid, '" & SqlEsc(sShortName) & "', 'general', 'GSI',  '" & SqlEsc(lblGSI.Text.Replace(",", ".")) & "', 'n/a', '" & SqlEsc(sOldGeolDok) & "', '" & SqlEsc(sEdited) & "')$$"
            End If

            SQLScript += sSql
            SQLScript += Environment.NewLine

            ' Step marking that the rating summary values are in the script.
            pBar.Increment(1)
            StatusStrip1.Refresh()

            'R1 3)
            '-----------------------------
            'dataGridView for table R1 - pro Intact rock and Weathering profile  -------------------------------------------------------------------------
            '----- ukonceno 11.4.2018 ----------------------
            dt = New DataTable
            ' dgvR1 must be bound to a DataTable. TryCast returns Nothing for any other source,
            ' and the loop below would then throw.
            dt = TryCast(dgvR1.DataSource, DataTable)

            ' iRowNum counts the selections found, starting at 1, and becomes the Priority value.
            ' A Byte holds up to 255.
            Dim iRowNum As Byte = 1
            ' Columns from index 4 to the second-to-last are scanned. In each column, the first
            ' row with a non-empty cell gives the selection. If column 4 has text in row 2 and
            ' column 5 is empty in every row, the result is one Priority 1 entry whose strength
            ' comes from row 2, column 2.
            For iC As Integer = 4 To dt.Columns.Count - 2
                For iR As Integer = 0 To dt.Rows.Count - 1
                    ' A cell counts as empty when it is DBNull, Nothing or an empty string.
                    If IsDBNull(dt.Rows(iR).Item(iC)) OrElse IsNothing(dt.Rows(iR).Item(iC)) OrElse dt.Rows(iR).Item(iC) = "" Then
                    Else
                        ' The cell text, after RemoveSpecialCharacters, becomes the Entity of both
                        ' rows written for it.
                        Dim sColName As String = RemoveSpecialCharacters(dt.Rows(iR).Item(iC).ToString)

                        ' The priority is written as an unquoted number. These rows carry no Old
                        ' history, since the whole set is rebuilt on each save.
                        sSql = "INSERT INTO GeolDokTab ( SID, OID, Short_name, Entity, Param_name, Value, Unit, Edited ) VALUES ( @isid, @ioid, '" & SqlEsc(sShortName) & "', '" & SqlEsc(sColName) & "', 'R1_Priority',  " & CStr(iRowNum) & ", 'n/a', '" & SqlEsc(sEdited) & "')$$"
                        SQLScript += sSql

                        ' The strength comes from column 2 of the row where the selection was
                        ' found, stored in MPa.
                        sSql = "INSERT INTO GeolDokTab ( SID, OID, Short_name, Entity, Param_name, Value, Unit, Edited ) VALUES ( @isid, @ioid, '" & SqlEsc(sShortName) & "', '" & SqlEsc(sColName) & "', 'R1_Strength',  '" & SqlEsc(dt.Rows(iR).Item(2)) & "', 'MPa', '" & SqlEsc(sEdited) & "')$$"
                        SQLScript += sSql

                        iRowNum += CByte(1)

                        ' Only the first filled row of each column is used.
                        Exit For
                    End If
                Next

            Next

            'R1 3)
            '------R1_rating
            sOldGeolDok = ""

            If dtOldSample.Rows.Count > 0 Then

                ' The rating row is kept under Entity R1_Strength, so it is looked up by that
                ' entity.
                drOpravy = dtOldSample.Select("Param_name = 'R1_Rating' AND Entity = 'R1_Strength'")
                If drOpravy.Count > 0 Then
                    If tbR1_rating.Text <> drOpravy(0).Item("Value") Then

                        If IsDBNull(drOpravy(0).Item("OldGeolDok")) OrElse drOpravy(0).Item("OldGeolDok") = "" Then
                            sOldGeolDok = "Orig User: " & drOpravy(0).Item("EditedGeolDok") & ", Orig R1_Rating: " & drOpravy(0).Item("Value")
                        Else
                            sOldGeolDok = CStr(drOpravy(0).Item("OldGeolDok")) & "| Orig User: " & drOpravy(0).Item("EditedGeolDok") & ", Orig R1_Rating: " & drOpravy(0).Item("Value")
                        End If

                        sEdited = UserName & ", " & Now.ToString
                    Else
                        sEdited = CStr(drOpravy(0).Item("EditedGeolDok"))

                        Try
                            sOldGeolDok = CStr(drOpravy(0).Item("OldGeolDok"))
                        Catch exErr As Exception
                            'pokud funkce dt.select vrati vice vysledku a i jeden z nich nema povinnou hodnotu, tak dojde k chybe
                        End Try
                    End If
                Else
                    sOldGeolDok = "Orig User: n/a, Orig R1_Rating: value missing"
                End If
            End If

            If sOldGeolDok = "" Then
                ' The R1 rating is stored with a decimal comma turned into a dot.
                sSql = "INSERT INTO GeolDokTab ( SID, OID, Short_name, Entity, Param_name, Value, Unit, Edited ) VALUES ( @isid, @ioid, '" & SqlEsc(sShortName) & "', 'R1_Strength', 'R1_Rating',  '" & SqlEsc(tbR1_rating.Text.Replace(",", ".")) & "', 'n/a', '" & SqlEsc(sEdited) & "')$$"
            Else
                sSql = "INSERT INTO GeolDokTab ( SID, OID, Short_name, Entity, Param_name, Value, Unit, Old, Edited ) VALUES ( @isid, @ioid, '" & SqlEsc(sShortName) & "', 'R1_Strength', 'R1_Rating',  '" & SqlEsc(tbR1_rating.Text.Replace(",", ".")) & "', 'n/a', '" & SqlEsc(sOldGeolDok) & "', '" & SqlEsc(sEdited) & "')$$"
            End If

            SQLScript += sSql
            SQLScript += Environment.NewLine

            pBar.Increment(1)
            StatusStrip1.Refresh()

            'R2 4)
            '------------------
            'dataGridView for table R2 ------------------------------------------------------------------------------
            dt = New DataTable
            ' R2 must also be bound to a DataTable.
            dt = TryCast(dgvR2.DataSource, DataTable)

            iRowNum = 1
            ' R2 scans from column 3. The RQD value comes from column 1 of the matched row and is
            ' stored in vol/vol.
            For iC As Integer = 3 To dt.Columns.Count - 2
                For iR As Integer = 0 To dt.Rows.Count - 1
                    If IsDBNull(dt.Rows(iR).Item(iC)) OrElse IsNothing(dt.Rows(iR).Item(iC)) OrElse dt.Rows(iR).Item(iC) = "" Then
                    Else
                        Dim sColName As String = RemoveSpecialCharacters(dt.Rows(iR).Item(iC).ToString)

                        sSql = "INSERT INTO GeolDokTab ( SID, OID, Short_name, Entity, Param_name, Value, Unit, Edited ) VALUES ( @isid, @ioid, '" & SqlEsc(sShortName) & "', '" & SqlEsc(sColName) & "', 'R2_Priority',  " & CStr(iRowNum) & ", 'n/a', '" & SqlEsc(sEdited) & "')$$"
                        SQLScript += sSql
                        sSql = "INSERT INTO GeolDokTab ( SID, OID, Short_name, Entity, Param_name, Value, Unit, Edited ) VALUES ( @isid, @ioid, '" & SqlEsc(sShortName) & "', '" & SqlEsc(sColName) & "', 'R2_RQD',  '" & SqlEsc(dt.Rows(iR).Item(1)) & "', 'vol/vol', '" & SqlEsc(sEdited) & "')$$"
                        SQLScript += sSql

                        iRowNum += CByte(1)

                        Exit For
                    End If
                Next

            Next

            sOldGeolDok = ""

            If dtOldSample.Rows.Count > 0 Then

                ' The R2 rating is kept under Entity R2_RQD.
                drOpravy = dtOldSample.Select("Param_name = 'R2_Rating' AND Entity = 'R2_RQD'")
                If drOpravy.Count > 0 Then
                    If tbR2_rating.Text <> drOpravy(0).Item("Value") Then

                        If IsDBNull(drOpravy(0).Item("OldGeolDok")) OrElse drOpravy(0).Item("OldGeolDok") = "" Then
                            sOldGeolDok = "Orig User: " & drOpravy(0).Item("EditedGeolDok") & ", Orig R2_Rating: " & drOpravy(0).Item("Value")
                        Else
                            sOldGeolDok = CStr(drOpravy(0).Item("OldGeolDok")) & "| Orig User: " & drOpravy(0).Item("EditedGeolDok") & ", Orig R2_Rating: " & drOpravy(0).Item("Value")
                        End If

                        sEdited = UserName & ", " & Now.ToString
                    Else
                        sEdited = CStr(drOpravy(0).Item("EditedGeolDok"))

                        Try
                            sOldGeolDok = CStr(drOpravy(0).Item("OldGeolDok"))
                        Catch exErr As Exception
                            'pokud funkce dt.select vrati vice vysledku a i jeden z nich nema povinnou hodnotu, tak dojde k chybe
                        End Try
                    End If
                Else
                    sOldGeolDok = "Orig User: n/a, Orig R2_Rating: value missing"
                End If
            End If

            If sOldGeolDok = "" Then
                ' The R2 rating is stored with a decimal comma turned into a dot.
                sSql = "INSERT INTO GeolDokTab ( SID, OID, Short_name, Entity, Param_name, Value, Unit, Edited ) VALUES ( @isid, @ioid, '" & SqlEsc(sShortName) & "', 'R2_RQD', 'R2_Rating',  '" & SqlEsc(tbR2_rating.Text.Replace(",", ".")) & "', 'n/a', '" & SqlEsc(sEdited) & "')$$"
            Else
                sSql = "INSERT INTO GeolDokTab ( SID, OID, Short_name, Entity, Param_name, Value, Unit, Old, Edited ) VALUES ( @isid, @ioid, '" & SqlEsc(sShortName) & "', 'R2_RQD', 'R2_Rating',  '" & SqlEsc(tbR2_rating.Text.Replace(",", ".")) & "', 'n/a', '" & SqlEsc(sOldGeolDok) & "', '" & SqlEsc(sEdited) & "')$$"
            End If

            SQLScript += sSql
            SQLScript += Environment.NewLine

            pBar.Increment(1)
            StatusStrip1.Refresh()

            'R3 7)
            '--------------
            'dataGridView for table R3 - pro Discontinuity spacing -------------------------------------------------------------------------
            dt = New DataTable
            ' R3 must be bound to a DataTable.
            dt = TryCast(dgvR3.DataSource, DataTable)

            iRowNum = 1
            ' R3 scans from column 2. The spacing comes from column 1 and is stored with unit 'm
            ' (cm)'.
            For iC As Integer = 2 To dt.Columns.Count - 2
                For iR As Integer = 0 To dt.Rows.Count - 1
                    If IsDBNull(dt.Rows(iR).Item(iC)) OrElse IsNothing(dt.Rows(iR).Item(iC)) OrElse dt.Rows(iR).Item(iC) = "" Then
                    Else
                        Dim sColName As String = RemoveSpecialCharacters(dt.Rows(iR).Item(iC).ToString)

                        sSql = "INSERT INTO GeolDokTab ( SID, OID, Short_name, Entity, Param_name, Value, Unit, Edited ) VALUES ( @isid, @ioid, '" & SqlEsc(sShortName) & "', '" & SqlEsc(sColName) & "', 'R3_Priority',  " & CStr(iRowNum) & ", 'n/a', '" & SqlEsc(sEdited) & "')$$"
                        SQLScript += sSql
                        SQLScript += Environment.NewLine

                        sSql = "INSERT INTO GeolDokTab ( SID, OID, Short_name, Entity, Param_name, Value, Unit, Edited ) VALUES ( @isid, @ioid, '" & SqlEsc(sShortName) & "', '" & SqlEsc(sColName) & "', 'R3_Spacing',  '" & SqlEsc(dt.Rows(iR).Item(1)) & "', 'm (cm)', '" & SqlEsc(sEdited) & "')$$"
                        SQLScript += sSql
                        SQLScript += Environment.NewLine

                        iRowNum += CByte(1)

                        Exit For
                    End If
                Next
            Next

            sOldGeolDok = ""

            If dtOldSample.Rows.Count > 0 Then

                ' The R3 rating is kept under Entity R3_Spacing.
                drOpravy = dtOldSample.Select("Param_name = 'R3_Rating' AND Entity = 'R3_Spacing'")
                If drOpravy.Count > 0 Then
                    If tbR3_rating.Text <> drOpravy(0).Item("Value") Then

                        If IsDBNull(drOpravy(0).Item("OldGeolDok")) OrElse drOpravy(0).Item("OldGeolDok") = "" Then
                            sOldGeolDok = "Orig User: " & drOpravy(0).Item("EditedGeolDok") & ", Orig R3_Rating: " & drOpravy(0).Item("Value")
                        Else
                            sOldGeolDok = CStr(drOpravy(0).Item("OldGeolDok")) & "| Orig User: " & drOpravy(0).Item("EditedGeolDok") & ", Orig R3_Rating: " & drOpravy(0).Item("Value")
                        End If

                        sEdited = UserName & ", " & Now.ToString
                    Else
                        sEdited = CStr(drOpravy(0).Item("EditedGeolDok"))

                        Try
                            sOldGeolDok = CStr(drOpravy(0).Item("OldGeolDok"))
                        Catch exErr As Exception
                            'pokud funkce dt.select vrati vice vysledku a i jeden z nich nema povinnou hodnotu, tak dojde k chybe
                        End Try
                    End If
                Else
                    sOldGeolDok = "Orig User: n/a, Orig R3_Rating: value missing"
                End If
            End If

            If sOldGeolDok = "" Then
                sSql = "INSERT INTO GeolDokTab ( SID, OID, Short_name, Entity, Param_name, Value, Unit, Edited ) VALUES ( @isid, @ioid, '" & SqlEsc(sShortName) & "', 'R3_Spacing', 'R3_Rating',  '" & SqlEsc(tbR3_rating.Text.Replace(",", ".")) & "', 'n/a', '" & SqlEsc(sEdited) & "')$$"
            Else
                sSql = "INSERT INTO GeolDokTab ( SID, OID, Short_name, Entity, Param_name, Value, Unit, Old, Edited ) VALUES ( @isid, @ioid, '" & SqlEsc(sShortName) & "', 'R3_Spacing', 'R3_Rating',  '" & SqlEsc(tbR3_rating.Text.Replace(",", ".")) & "', 'n/a', '" & SqlEsc(sOldGeolDok) & "', '" & SqlEsc(sEdited) & "')$$"
            End If

            SQLScript += sSql
            SQLScript += Environment.NewLine

            pBar.Increment(1)
            StatusStrip1.Refresh()

            'R4_disc 7a)
            '--------------
            'dataGridView for table R4_disc - pro Rock mass shear strength -------------------------------------------------------------------------
            '----- ukonceno 9.4.2018 ----------------------
            dt = New DataTable
            ' R4_disc must be bound to a DataTable.
            dt = TryCast(dgvR4_disc.DataSource, DataTable)

            iRowNum = 1
            ' R4_disc scans from column 2. The length comes from column 1 and is stored in metres.
            For iC As Integer = 2 To dt.Columns.Count - 2
                For iR As Integer = 0 To dt.Rows.Count - 1
                    If IsDBNull(dt.Rows(iR).Item(iC)) OrElse IsNothing(dt.Rows(iR).Item(iC)) OrElse dt.Rows(iR).Item(iC) = "" Then
                    Else
                        Dim sColName As String = RemoveSpecialCharacters(dt.Rows(iR).Item(iC).ToString)

                        sSql = "INSERT INTO GeolDokTab ( SID, OID, Short_name, Entity, Param_name, Value, Unit, Edited ) VALUES ( @isid, @ioid, '" & SqlEsc(sShortName) & "', '" & SqlEsc(sColName) & "', 'R4_Priority_disc',  " & CStr(iRowNum) & ", 'n/a', '" & SqlEsc(sEdited) & "')$$"
                        SQLScript += sSql
                        SQLScript += Environment.NewLine

                        sSql = "INSERT INTO GeolDokTab ( SID, OID, Short_name, Entity, Param_name, Value, Unit, Edited ) VALUES ( @isid, @ioid, '" & SqlEsc(sShortName) & "', '" & SqlEsc(sColName) & "', 'R4_Length',  '" & SqlEsc(dt.Rows(iR).Item(1)) & "', 'm', '" & SqlEsc(sEdited) & "')$$"
                        SQLScript += sSql
                        SQLScript += Environment.NewLine

                        iRowNum += CByte(1)

                        Exit For
                    End If
                Next
            Next

            sOldGeolDok = ""

            If dtOldSample.Rows.Count > 0 Then

                ' The disc rating is kept under Entity R4_Length.
                drOpravy = dtOldSample.Select("Param_name = 'R4_Rating_disc' AND Entity = 'R4_Length'")
                If drOpravy.Count > 0 Then
                    If tbR4_rating_disc.Text <> drOpravy(0).Item("Value") Then

                        If IsDBNull(drOpravy(0).Item("OldGeolDok")) OrElse drOpravy(0).Item("OldGeolDok") = "" Then
                            sOldGeolDok = "Orig User: " & drOpravy(0).Item("EditedGeolDok") & ", Orig R4_Rating_disc: " & drOpravy(0).Item("Value")
                        Else
                            sOldGeolDok = CStr(drOpravy(0).Item("OldGeolDok")) & "| Orig User: " & drOpravy(0).Item("EditedGeolDok") & ", Orig R4_Rating_disc: " & drOpravy(0).Item("Value")
                        End If

                        sEdited = UserName & ", " & Now.ToString
                    Else
                        sEdited = CStr(drOpravy(0).Item("EditedGeolDok"))

                        Try
                            sOldGeolDok = CStr(drOpravy(0).Item("OldGeolDok"))
                        Catch exErr As Exception
                            'pokud funkce dt.select vrati vice vysledku a i jeden z nich nema povinnou hodnotu, tak dojde k chybe
                        End Try
                    End If
                Else
                    sOldGeolDok = "Orig User: n/a, Orig R4_Rating_disc: value missing"
                End If
            End If

            If sOldGeolDok = "" Then
                sSql = "INSERT INTO GeolDokTab ( SID, OID, Short_name, Entity, Param_name, Value, Unit, Edited ) VALUES ( @isid, @ioid, '" & SqlEsc(sShortName) & "', 'R4_Length', 'R4_Rating_disc',  '" & SqlEsc(tbR4_rating_disc.Text.Replace(",", ".")) & "', 'n/a', '" & SqlEsc(sEdited) & "')$$"
            Else
                sSql = "INSERT INTO GeolDokTab ( SID, OID, Short_name, Entity, Param_name, Value, Unit, Old, Edited ) VALUES ( @isid, @ioid, '" & SqlEsc(sShortName) & "', 'R4_Length', 'R4_Rating_disc',  '" & SqlEsc(tbR4_rating_disc.Text.Replace(",", ".")) & "', 'n/a', '" & SqlEsc(sOldGeolDok) & "', '" & SqlEsc(sEdited) & "')$$"
            End If

            SQLScript += sSql
            SQLScript += Environment.NewLine

            pBar.Increment(1)
            StatusStrip1.Refresh()

            'R4_sep 7b)
            '--------------
            'dataGridView for table R4_sep -------------------------------------------------------------------------
            '----- ukonceno 9.4.2018 ----------------------
            dt = New DataTable
            ' R4_sep must be bound to a DataTable.
            dt = TryCast(dgvR4_sep.DataSource, DataTable)

            iRowNum = 1
            ' R4_sep scans from column 2. The separation comes from column 1 and is stored in mm.
            For iC As Integer = 2 To dt.Columns.Count - 2
                For iR As Integer = 0 To dt.Rows.Count - 1
                    If IsDBNull(dt.Rows(iR).Item(iC)) OrElse IsNothing(dt.Rows(iR).Item(iC)) OrElse dt.Rows(iR).Item(iC) = "" Then
                    Else
                        Dim sColName As String = RemoveSpecialCharacters(dt.Rows(iR).Item(iC).ToString)

                        sSql = "INSERT INTO GeolDokTab ( SID, OID, Short_name, Entity, Param_name, Value, Unit, Edited ) VALUES ( @isid, @ioid, '" & SqlEsc(sShortName) & "', '" & SqlEsc(sColName) & "', 'R4_Priority_sep',  " & CStr(iRowNum) & ", 'n/a', '" & SqlEsc(sEdited) & "')$$"
                        SQLScript += sSql
                        SQLScript += Environment.NewLine

                        sSql = "INSERT INTO GeolDokTab ( SID, OID, Short_name, Entity, Param_name, Value, Unit, Edited ) VALUES ( @isid, @ioid, '" & SqlEsc(sShortName) & "', '" & SqlEsc(sColName) & "', 'R4_Separation',  '" & SqlEsc(dt.Rows(iR).Item(1)) & "', 'mm', '" & SqlEsc(sEdited) & "')$$"
                        SQLScript += sSql
                        SQLScript += Environment.NewLine

                        iRowNum += CByte(1)

                        Exit For
                    End If
                Next
            Next

            sOldGeolDok = ""

            If dtOldSample.Rows.Count > 0 Then

                ' The separation rating is kept under Entity R4_Separation.
                drOpravy = dtOldSample.Select("Param_name = 'R4_Rating_sep' AND Entity = 'R4_Separation'")
                If drOpravy.Count > 0 Then
                    If tbR4_rating_sep.Text <> drOpravy(0).Item("Value") Then

                        If IsDBNull(drOpravy(0).Item("OldGeolDok")) OrElse drOpravy(0).Item("OldGeolDok") = "" Then
                            sOldGeolDok = "Orig User: " & drOpravy(0).Item("EditedGeolDok") & ", Orig R4_Rating_sep: " & drOpravy(0).Item("Value")
                        Else
                            sOldGeolDok = CStr(drOpravy(0).Item("OldGeolDok")) & "| Orig User: " & drOpravy(0).Item("EditedGeolDok") & ", Orig R4_Rating_sep: " & drOpravy(0).Item("Value")
                        End If

                        sEdited = UserName & ", " & Now.ToString
                    Else
                        sEdited = CStr(drOpravy(0).Item("EditedGeolDok"))

                        Try
                            sOldGeolDok = CStr(drOpravy(0).Item("OldGeolDok"))
                        Catch exErr As Exception
                            'pokud funkce dt.select vrati vice vysledku a i jeden z nich nema povinnou hodnotu, tak dojde k chybe
                        End Try
                    End If
                Else
                    sOldGeolDok = "Orig User: n/a, Orig R4_Rating_sep: value missing"
                End If
            End If

            If sOldGeolDok = "" Then
                sSql = "INSERT INTO GeolDokTab ( SID, OID, Short_name, Entity, Param_name, Value, Unit, Edited ) VALUES ( @isid, @ioid, '" & SqlEsc(sShortName) & "', 'R4_Separation', 'R4_Rating_sep',  '" & SqlEsc(tbR4_rating_sep.Text.Replace(",", ".")) & "', 'n/a', '" & SqlEsc(sEdited) & "')$$"
            Else
                sSql = "INSERT INTO GeolDokTab ( SID, OID, Short_name, Entity, Param_name, Value, Unit, Old, Edited ) VALUES ( @isid, @ioid, '" & SqlEsc(sShortName) & "', 'R4_Separation', 'R4_Rating_sep',  '" & SqlEsc(tbR4_rating_sep.Text.Replace(",", ".")) & "', 'n/a', '" & SqlEsc(sOldGeolDok) & "', '" & SqlEsc(sEdited) & "')$$"
            End If

            SQLScript += sSql
            SQLScript += Environment.NewLine

            pBar.Increment(1)
            StatusStrip1.Refresh()

            'R4_Roug 8a)
            '--------------
            'dataGridView for table R4_roug -------------------------------------------------------------------------
            '----- ukonceno 9.4.2018 ----------------------
            dt = New DataTable
            ' R4_roug must be bound to a DataTable.
            dt = TryCast(dgvR4_roug.DataSource, DataTable)

            iRowNum = 1
            ' R4_roug scans from column 2. The roughness comes from column 1 and is stored with
            ' unit n/a.
            For iC As Integer = 2 To dt.Columns.Count - 2
                For iR As Integer = 0 To dt.Rows.Count - 1
                    If IsDBNull(dt.Rows(iR).Item(iC)) OrElse IsNothing(dt.Rows(iR).Item(iC)) OrElse dt.Rows(iR).Item(iC) = "" Then
                    Else
                        Dim sColName As String = RemoveSpecialCharacters(dt.Rows(iR).Item(iC).ToString)

                        sSql = "INSERT INTO GeolDokTab ( SID, OID, Short_name, Entity, Param_name, Value, Unit, Edited ) VALUES ( @isid, @ioid, '" & SqlEsc(sShortName) & "', '" & SqlEsc(sColName) & "', 'R4_Priority_roug',  " & CStr(iRowNum) & ", 'n/a', '" & SqlEsc(sEdited) & "')$$"
                        SQLScript += sSql
                        SQLScript += Environment.NewLine

                        sSql = "INSERT INTO GeolDokTab ( SID, OID, Short_name, Entity, Param_name, Value, Unit, Edited ) VALUES ( @isid, @ioid, '" & SqlEsc(sShortName) & "', '" & SqlEsc(sColName) & "', 'R4_Roughness',  '" & SqlEsc(dt.Rows(iR).Item(1)) & "', 'n/a', '" & SqlEsc(sEdited) & "')$$"
                        SQLScript += sSql
                        SQLScript += Environment.NewLine

                        iRowNum += CByte(1)

                        Exit For
                    End If
                Next
            Next

            sOldGeolDok = ""

            If dtOldSample.Rows.Count > 0 Then

                ' The roughness rating is kept under Entity R4_Roughness.
                drOpravy = dtOldSample.Select("Param_name = 'R4_Rating_roug' AND Entity = 'R4_Roughness'")
                If drOpravy.Count > 0 Then
                    If tbR4_rating_roug.Text <> drOpravy(0).Item("Value") Then

                        If IsDBNull(drOpravy(0).Item("OldGeolDok")) OrElse drOpravy(0).Item("OldGeolDok") = "" Then
                            sOldGeolDok = "Orig User: " & drOpravy(0).Item("EditedGeolDok") & ", Orig R4_Rating_roug: " & drOpravy(0).Item("Value")
                        Else
                            sOldGeolDok = CStr(drOpravy(0).Item("OldGeolDok")) & "| Orig User: " & drOpravy(0).Item("EditedGeolDok") & ", Orig R4_Rating_roug: " & drOpravy(0).Item("Value")
                        End If

                        sEdited = UserName & ", " & Now.ToString
                    Else
                        sEdited = CStr(drOpravy(0).Item("EditedGeolDok"))

                        Try
                            sOldGeolDok = CStr(drOpravy(0).Item("OldGeolDok"))
                        Catch exErr As Exception
                            'pokud funkce dt.select vrati vice vysledku a i jeden z nich nema povinnou hodnotu, tak dojde k chybe
                        End Try
                    End If
                Else
                    sOldGeolDok = "Orig User: n/a, Orig R4_Rating_roug: value missing"
                End If
            End If

            If sOldGeolDok = "" Then
                sSql = "INSERT INTO GeolDokTab ( SID, OID, Short_name, Entity, Param_name, Value, Unit, Edited ) VALUES ( @isid, @ioid, '" & SqlEsc(sShortName) & "', 'R4_Roughness', 'R4_Rating_roug',  '" & SqlEsc(tbR4_rating_roug.Text.Replace(",", ".")) & "', 'n/a', '" & SqlEsc(sEdited) & "')$$"
            Else
                sSql = "INSERT INTO GeolDokTab ( SID, OID, Short_name, Entity, Param_name, Value, Unit, Old, Edited ) VALUES ( @isid, @ioid, '" & SqlEsc(sShortName) & "', 'R4_Roughness', 'R4_Rating_roug',  '" & SqlEsc(tbR4_rating_roug.Text.Replace(",", ".")) & "', 'n/a', '" & SqlEsc(sOldGeolDok) & "', '" & SqlEsc(sEdited) & "')$$"
            End If

            SQLScript += sSql
            SQLScript += Environment.NewLine

            pBar.Increment(1)
            StatusStrip1.Refresh()

            'R4_Inf 8b)
            '--------------
            'dataGridView for table R4_inf -------------------------------------------------------------------------
            '----- ukonceno 9.4.2018 ----------------------
            dt = New DataTable
            ' R4_inf must be bound to a DataTable.
            dt = TryCast(dgvR4_inf.DataSource, DataTable)

            iRowNum = 1
            ' R4_inf scans from column 1, because its value sits in column 0, stored in mm.
            For iC As Integer = 1 To dt.Columns.Count - 2
                For iR As Integer = 0 To dt.Rows.Count - 1
                    If IsDBNull(dt.Rows(iR).Item(iC)) OrElse IsNothing(dt.Rows(iR).Item(iC)) OrElse dt.Rows(iR).Item(iC) = "" Then
                    Else
                        Dim sColName As String = RemoveSpecialCharacters(dt.Rows(iR).Item(iC).ToString)

                        sSql = "INSERT INTO GeolDokTab ( SID, OID, Short_name, Entity, Param_name, Value, Unit, Edited ) VALUES ( @isid, @ioid, '" & SqlEsc(sShortName) & "', '" & SqlEsc(sColName) & "', 'R4_Priority_inf',  " & CStr(iRowNum) & ", 'n/a', '" & SqlEsc(sEdited) & "')$$"
                        SQLScript += sSql
                        SQLScript += Environment.NewLine

                        sSql = "INSERT INTO GeolDokTab ( SID, OID, Short_name, Entity, Param_name, Value, Unit, Edited ) VALUES ( @isid, @ioid, '" & SqlEsc(sShortName) & "', '" & SqlEsc(sColName) & "', 'R4_Infilling',  '" & SqlEsc(dt.Rows(iR).Item(0)) & "', 'mm', '" & SqlEsc(sEdited) & "')$$"
                        SQLScript += sSql
                        SQLScript += Environment.NewLine

                        iRowNum += CByte(1)

                        Exit For
                    End If
                Next
            Next

            sOldGeolDok = ""

            If dtOldSample.Rows.Count > 0 Then

                ' The infilling rating is kept under Entity R4_Infilling.
                drOpravy = dtOldSample.Select("Param_name = 'R4_Rating_inf' AND Entity = 'R4_Infilling'")
                If drOpravy.Count > 0 Then
                    If tbR4_rating_inf.Text <> drOpravy(0).Item("Value") Then

                        If IsDBNull(drOpravy(0).Item("OldGeolDok")) OrElse drOpravy(0).Item("OldGeolDok") = "" Then
                            sOldGeolDok = "Orig User: " & drOpravy(0).Item("EditedGeolDok") & ", Orig R4_Rating_inf: " & drOpravy(0).Item("Value")
                        Else
                            sOldGeolDok = CStr(drOpravy(0).Item("OldGeolDok")) & "| Orig User: " & drOpravy(0).Item("EditedGeolDok") & ", Orig R4_Rating_inf: " & drOpravy(0).Item("Value")
                        End If

                        sEdited = UserName & ", " & Now.ToString
                    Else
                        sEdited = CStr(drOpravy(0).Item("EditedGeolDok"))

                        Try
                            sOldGeolDok = CStr(drOpravy(0).Item("OldGeolDok"))
                        Catch exErr As Exception
                            'pokud funkce dt.select vrati vice vysledku a i jeden z nich nema povinnou hodnotu, tak dojde k chybe
                        End Try
                    End If
                Else
                    sOldGeolDok = "Orig User: n/a, Orig R4_Rating_inf: value missing"
                End If
            End If

            If sOldGeolDok = "" Then
                sSql = "INSERT INTO GeolDokTab ( SID, OID, Short_name, Entity, Param_name, Value, Unit, Edited ) VALUES ( @isid, @ioid, '" & SqlEsc(sShortName) & "', 'R4_Infilling', 'R4_Rating_inf',  '" & SqlEsc(tbR4_rating_inf.Text.Replace(",", ".")) & "', 'n/a', '" & SqlEsc(sEdited) & "')$$"
            Else
                sSql = "INSERT INTO GeolDokTab ( SID, OID, Short_name, Entity, Param_name, Value, Unit, Old, Edited ) VALUES ( @isid, @ioid, '" & SqlEsc(sShortName) & "', 'R4_Infilling', 'R4_Rating_inf',  '" & SqlEsc(tbR4_rating_inf.Text.Replace(",", ".")) & "', 'n/a', '" & SqlEsc(sOldGeolDok) & "', '" & SqlEsc(sEdited) & "')$$"
            End If

            SQLScript += sSql
            SQLScript += Environment.NewLine

            pBar.Increment(1)
            StatusStrip1.Refresh()

            'R4_Wea 8c)
            '--------------
            'dataGridView for table R4_wea -------------------------------------------------------------------------
            '----- ukonceno 9.4.2018 ----------------------
            dt = New DataTable
            ' R4_wea must be bound to a DataTable.
            dt = TryCast(dgvR4_wea.DataSource, DataTable)

            iRowNum = 1
            ' R4_wea also scans from column 1 and takes the weathering value from column 0.
            For iC As Integer = 1 To dt.Columns.Count - 2
                For iR As Integer = 0 To dt.Rows.Count - 1
                    If IsDBNull(dt.Rows(iR).Item(iC)) OrElse IsNothing(dt.Rows(iR).Item(iC)) OrElse dt.Rows(iR).Item(iC) = "" Then
                    Else
                        Dim sColName As String = RemoveSpecialCharacters(dt.Rows(iR).Item(iC).ToString)

                        sSql = "INSERT INTO GeolDokTab ( SID, OID, Short_name, Entity, Param_name, Value, Unit, Edited ) VALUES ( @isid, @ioid, '" & SqlEsc(sShortName) & "', '" & SqlEsc(sColName) & "', 'R4_Priority_wea',  " & CStr(iRowNum) & ", 'n/a', '" & SqlEsc(sEdited) & "')$$"
                        SQLScript += sSql
                        SQLScript += Environment.NewLine

                        sSql = "INSERT INTO GeolDokTab ( SID, OID, Short_name, Entity, Param_name, Value, Unit, Edited ) VALUES ( @isid, @ioid, '" & SqlEsc(sShortName) & "', '" & SqlEsc(sColName) & "', 'R4_Weathering',  '" & SqlEsc(dt.Rows(iR).Item(0)) & "', 'n/a', '" & SqlEsc(sEdited) & "')$$"
                        SQLScript += sSql
                        SQLScript += Environment.NewLine

                        iRowNum += CByte(1)

                        Exit For
                    End If
                Next
            Next

            sOldGeolDok = ""

            If dtOldSample.Rows.Count > 0 Then

                ' The weathering rating is kept under Entity R4_Weathering.
                drOpravy = dtOldSample.Select("Param_name = 'R4_Rating_wea' AND Entity = 'R4_Weathering'")
                If drOpravy.Count > 0 Then
                    If tbR4_rating_wea.Text <> drOpravy(0).Item("Value") Then

                        If IsDBNull(drOpravy(0).Item("OldGeolDok")) OrElse drOpravy(0).Item("OldGeolDok") = "" Then
                            sOldGeolDok = "Orig User: " & drOpravy(0).Item("EditedGeolDok") & ", Orig R4_Rating_wea: " & drOpravy(0).Item("Value")
                        Else
                            sOldGeolDok = CStr(drOpravy(0).Item("OldGeolDok")) & "| Orig User: " & drOpravy(0).Item("EditedGeolDok") & ", Orig R4_Rating_wea: " & drOpravy(0).Item("Value")
                        End If

                        sEdited = UserName & ", " & Now.ToString
                    Else
                        sEdited = CStr(drOpravy(0).Item("EditedGeolDok"))

                        Try
                            sOldGeolDok = CStr(drOpravy(0).Item("OldGeolDok"))
                        Catch exErr As Exception
                            'pokud funkce dt.select vrati vice vysledku a i jeden z nich nema povinnou hodnotu, tak dojde k chybe
                        End Try
                    End If
                Else
                    sOldGeolDok = "Orig User: n/a, Orig R4_Rating_wea: value missing"
                End If
            End If

            If sOldGeolDok = "" Then
                sSql = "INSERT INTO GeolDokTab ( SID, OID, Short_name, Entity, Param_name, Value, Unit, Edited ) VALUES ( @isid, @ioid, '" & SqlEsc(sShortName) & "', 'R4_Weathering', 'R4_Rating_wea',  '" & SqlEsc(tbR4_rating_wea.Text.Replace(",", ".")) & "', 'n/a', '" & SqlEsc(sEdited) & "')$$"
            Else
                sSql = "INSERT INTO GeolDokTab ( SID, OID, Short_name, Entity, Param_name, Value, Unit, Old, Edited ) VALUES ( @isid, @ioid, '" & SqlEsc(sShortName) & "', 'R4_Weathering', 'R4_Rating_wea',  '" & SqlEsc(tbR4_rating_wea.Text.Replace(",", ".")) & "', 'n/a', '" & SqlEsc(sOldGeolDok) & "', '" & SqlEsc(sEdited) & "')$$"
            End If

            SQLScript += sSql
            SQLScript += Environment.NewLine

            pBar.Increment(1)
            StatusStrip1.Refresh()

            'R5 10)
            '--------------
            'dataGridView for table R5 - pro Ground water -------------------------------------------------------------------------
            dt = New DataTable
            ' R5 must be bound to a DataTable.
            dt = TryCast(dgvR5.DataSource, DataTable)

            ' Only column 3 is checked. Each non-empty cell is cleaned, split on ',' and ';', and
            ' every part becomes its own R5_Groundwater row with column 1's value. A cleaned
            ' "J1;J2" with a value of 5 gives two rows, entities J1 and J2, both 5.
            For iR As Integer = 0 To dt.Rows.Count - 1
                If IsDBNull(dt.Rows(iR).Item(3)) OrElse IsNothing(dt.Rows(iR).Item(3)) OrElse dt.Rows(iR).Item(3) = "" Then
                Else
                    Dim sSeeps As String = RemoveSpecialCharacters(dt.Rows(iR).Item(3).ToString)
                    Dim sSeeps2() As String = sSeeps.Split(sOznOS)

                    For Each sitem As String In sSeeps2
                        ' R5 rows have no priority. The inflow is stored with unit l/10m.
                        sSql = "INSERT INTO GeolDokTab ( SID, OID, Short_name, Entity, Param_name, Value, Unit, Edited ) VALUES ( @isid, @ioid, '" & SqlEsc(sShortName) & "', '" & SqlEsc(sitem) & "', 'R5_Groundwater',  '" & SqlEsc(dt.Rows(iR).Item(1)) & "', 'l/10m', '" & SqlEsc(sEdited) & "')$$"
                        SQLScript += sSql
                        SQLScript += Environment.NewLine
                    Next

                End If
            Next

            sOldGeolDok = ""

            If dtOldSample.Rows.Count > 0 Then

                ' The R5 rating is kept under Entity R5_Groundwater.
                drOpravy = dtOldSample.Select("Param_name = 'R5_Rating' AND Entity = 'R5_Groundwater'")
                If drOpravy.Count > 0 Then
                    If tbR5_rating.Text <> drOpravy(0).Item("Value") Then

                        If IsDBNull(drOpravy(0).Item("OldGeolDok")) OrElse drOpravy(0).Item("OldGeolDok") = "" Then
                            sOldGeolDok = "Orig User: " & drOpravy(0).Item("EditedGeolDok") & ", Orig R5_Rating: " & drOpravy(0).Item("Value")
                        Else
                            sOldGeolDok = CStr(drOpravy(0).Item("OldGeolDok")) & "| Orig User: " & drOpravy(0).Item("EditedGeolDok") & ", Orig R5_Rating: " & drOpravy(0).Item("Value")
                        End If

                        sEdited = UserName & ", " & Now.ToString
                    Else
                        sEdited = CStr(drOpravy(0).Item("EditedGeolDok"))

                        Try
                            sOldGeolDok = CStr(drOpravy(0).Item("OldGeolDok"))
                        Catch exErr As Exception
                            'pokud funkce dt.select vrati vice vysledku a i jeden z nich nema povinnou hodnotu, tak dojde k chybe
                        End Try
                    End If
                Else
                    sOldGeolDok = "Orig User: n/a, Orig R5_Rating: value missing"
                End If
            End If

            If sOldGeolDok = "" Then
                sSql = "INSERT INTO GeolDokTab ( SID, OID, Short_name, Entity, Param_name, Value, Unit, Edited ) VALUES ( @isid, @ioid, '" & SqlEsc(sShortName) & "', 'R5_Groundwater', 'R5_Rating',  '" & SqlEsc(tbR5_rating.Text.Replace(",", ".")) & "', 'n/a', '" & SqlEsc(sEdited) & "')$$"
            Else
                sSql = "INSERT INTO GeolDokTab ( SID, OID, Short_name, Entity, Param_name, Value, Unit, Old, Edited ) VALUES ( @isid, @ioid, '" & SqlEsc(sShortName) & "', 'R5_Groundwater', 'R5_Rating',  '" & SqlEsc(tbR5_rating.Text.Replace(",", ".")) & "', 'n/a', '" & SqlEsc(sOldGeolDok) & "', '" & SqlEsc(sEdited) & "')$$"
            End If

            SQLScript += sSql
            SQLScript += Environment.NewLine

            pBar.Increment(1)
            StatusStrip1.Refresh()

            'R6 11)
            '------------
            'dataGridView for table R6 - pro Orientation -------------------------------------------------------------------------
            dt = New DataTable
            ' R6 must be bound to a DataTable.
            dt = TryCast(dgvR6.DataSource, DataTable)

            iRowNum = 1
            ' R6 scans from column 2. Each selection writes three rows: the priority, the strike
            ' from column 0 and the dip from column 1, both in degrees.
            For iC As Integer = 2 To dt.Columns.Count - 2
                For iR As Integer = 0 To dt.Rows.Count - 1
                    If IsDBNull(dt.Rows(iR).Item(iC)) OrElse IsNothing(dt.Rows(iR).Item(iC)) OrElse dt.Rows(iR).Item(iC) = "" Then
                    Else
                        Dim sColName As String = RemoveSpecialCharacters(dt.Rows(iR).Item(iC).ToString)

                        sSql = "INSERT INTO GeolDokTab ( SID, OID, Short_name, Entity, Param_name, Value, Unit, Edited ) VALUES ( @isid, @ioid, '" & SqlEsc(sShortName) & "', '" & SqlEsc(sColName) & "', 'R6_Priority',  " & CStr(iRowNum) & ", 'n/a', '" & SqlEsc(sEdited) & "')$$"
                        SQLScript += sSql
                        SQLScript += Environment.NewLine

                        sSql = "INSERT INTO GeolDokTab ( SID, OID, Short_name, Entity, Param_name, Value, Unit, Edited ) VALUES ( @isid, @ioid, '" & SqlEsc(sShortName) & "', '" & SqlEsc(sColName) & "', 'R6_Strike',  '" & SqlEsc(dt.Rows(iR).Item(0)) & "', '°', '" & SqlEsc(sEdited) & "')$$"
                        SQLScript += sSql
                        SQLScript += Environment.NewLine

                        sSql = "INSERT INTO GeolDokTab ( SID, OID, Short_name, Entity, Param_name, Value, Unit, Edited ) VALUES ( @isid, @ioid, '" & SqlEsc(sShortName) & "', '" & SqlEsc(sColName) & "', 'R6_Dip',  '" & SqlEsc(dt.Rows(iR).Item(1)) & "', '°', '" & SqlEsc(sEdited) & "')$$"
                        SQLScript += sSql
                        SQLScript += Environment.NewLine

                        iRowNum += CByte(1)

                        Exit For
                    End If
                Next
            Next

            sOldGeolDok = ""

            If dtOldSample.Rows.Count > 0 Then

                ' The R6 rating is kept under Entity R6_StrikeDip, not under the strike or dip
                ' rows.
                drOpravy = dtOldSample.Select("Param_name = 'R6_Rating' AND Entity = 'R6_StrikeDip'")
                If drOpravy.Count > 0 Then
                    If tbR6_rating.Text <> drOpravy(0).Item("Value") Then

                        If IsDBNull(drOpravy(0).Item("OldGeolDok")) OrElse drOpravy(0).Item("OldGeolDok") = "" Then
                            sOldGeolDok = "Orig User: " & drOpravy(0).Item("EditedGeolDok") & ", Orig R6_Rating: " & drOpravy(0).Item("Value")
                        Else
                            sOldGeolDok = CStr(drOpravy(0).Item("OldGeolDok")) & "| Orig User: " & drOpravy(0).Item("EditedGeolDok") & ", Orig R6_Rating: " & drOpravy(0).Item("Value")
                        End If

                        sEdited = UserName & ", " & Now.ToString
                    Else
                        sEdited = CStr(drOpravy(0).Item("EditedGeolDok"))

                        Try
                            sOldGeolDok = CStr(drOpravy(0).Item("OldGeolDok"))
                        Catch exErr As Exception
                            'pokud funkce dt.select vrati vice vysledku a i jeden z nich nema povinnou hodnotu, tak dojde k chybe
                        End Try
                    End If
                Else
                    sOldGeolDok = "Orig User: n/a, Orig R6_Rating: value missing"
                End If
            End If

            If sOldGeolDok = "" Then
                sSql = "INSERT INTO GeolDokTab ( SID, OID, Short_name, Entity, Param_name, Value, Unit, Edited ) VALUES ( @isid, @ioid, '" & SqlEsc(sShortName) & "', 'R6_StrikeDip', 'R6_Rating',  '" & SqlEsc(tbR6_rating.Text.Replace(",", ".")) & "', 'n/a', '" & SqlEsc(sEdited) & "')$$"
            Else
                sSql = "INSERT INTO GeolDokTab ( SID, OID, Short_name, Entity, Param_name, Value, Unit, Old, Edited ) VALUES ( @isid, @ioid, '" & SqlEsc(sShortName) & "', 'R6_StrikeDip', 'R6_Rating',  '" & SqlEsc(tbR6_rating.Text.Replace(",", ".")) & "', 'n/a', '" & SqlEsc(sOldGeolDok) & "', '" & SqlEsc(sEdited) & "')$$"
            End If

            SQLScript += sSql
            SQLScript += Environment.NewLine

            'commit pokud vse probehne v poradku, jinak se vse vrati zpatky takjak to bylo
            SQLScript += "COMMIT$$"
            ' MySqlScript splits the text on the "$$" delimiter and runs the statements in order
            ' on conn. The user variables and the transaction started by START TRANSACTION
            ' therefore cover the whole script.
            Dim Script As New MySqlScript(conn)
            ' TrimEnd removes the last newline after the final delimiter.
            Script.Query = SQLScript.TrimEnd()
            Script.Delimiter = ("$$")
            ' A failing statement raises here, and the Catch below rolls back whatever already
            ' ran.
            Script.Execute()

        Catch ex As Exception
            Dim V As New VersionHelper
            Try
                ' ROLLBACK is sent on the same connection to undo the partly executed script. An
                ' error from the rollback itself is ignored so the original error is still
                ' reported.
                Dim cmdRollback As New MySqlCommand("ROLLBACK", conn)
                cmdRollback.ExecuteNonQuery()
            Catch exRb As Exception
            End Try
            ' This report names the GeolDokTab stage; sSql is the last statement built, not
            ' necessarily the one that failed.
            Dim sMsg As String = "Class: fGTMGeolDok; Sub: btSave_Click, INSERT INTO GeolDokTab, Area: " & sArea & ", SQL: " & sSql & ", User: " & UserName & getMacAddressHostName() & ", Version: " & V.GetCurrentVersion

            Using fFMe As New fErrorMessage(ex.Message, ex.ToString, sMsg)
                fFMe.ShowDialog()
            End Using

            pBar.Value = 0

            tsslKec.Text = LocRM.GetString("sMsg96_fGTMGeolDok")
            StatusStrip1.Refresh()

            ' A failure in this block skips the file cleanup, so old remote files stay on the
            ' server.
            Exit Sub
        End Try

        ' After a successful commit, each old remote file that the new save no longer references
        ' and that still exists on the server is deleted. Paths written again by this save are
        ' kept.
        For Each sOldDoc As String In lOldDocFiles
            If Not lNewDocFiles.Contains(sOldDoc) AndAlso CheckIfFtpFileExists(sOldDoc) Then
                DeleteFile(sOldDoc)
            End If
        Next

        ' The area and monitoring type of this save are recorded as a two-item list in
        ' sAreasEdited.
        Dim lSablona(1) As String
        lSablona(0) = sArea
        lSablona(1) = sType

        sAreasEdited.Add(lSablona.ToList)

        ' The bar is reset after a successful save.
        pBar.Value = 0

        tsslKec.Text = LocRM.GetString("sMsg2_fMeteo")
        StatusStrip1.Refresh()

        ' The cursor goes back to normal only on this successful path.
        Windows.Forms.Cursor.Current = Cursors.Default

    End Sub


End Class
