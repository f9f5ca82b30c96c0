' Adds measuring objects (points) to a chosen area and monitoring type, either one at a time from
' text boxes or as a batch from a grid pasted from the clipboard. Load localizes the controls and
' preselects an area, which drives the area and type change handlers that fill the dependent
' lists. A single insert writes one row each to Objects_pnts, OrderObjects, ObjectsRL and
' Objects_data. A batch row writes to the first three only. Both paths record the area and type
' pair in sAreasEdited, which AreasEdited returns without duplicates, and then reload the object
' list through ReadObject.
Imports MySql.Data.MySqlClient
Imports System.IO.File
Imports Renci.SshNet
Imports Renci.SshNet.Sftp
Imports System.Array
Imports System.Text


Partial Public Class fDilatoEdit
    Inherits System.Windows.Forms.Form

#Region "Declarations"

    ''' <summary>
    ''' Each entry is an area and monitoring type pair added after a successful insert; one pair is
    ''' added per single insert and per batch run.
    ''' </summary>
    ReadOnly Property AreasEdited As List(Of List(Of String))
        Get
            ' Pairs are grouped by their values joined with a tab and the first of each group is
            ' kept, so duplicates drop out and first-seen order stays. For example,
            ' [A,X],[A,X],[B,Y] gives [A,X],[B,Y].
            Return sAreasEdited.GroupBy(Function(l) String.Join(vbTab, l)).Select(Function(g) g.First).ToList
        End Get
    End Property

#End Region

#Region "Common form"

    Private Sub fDilatoEdit_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Every caption comes from LocRM resource keys, some borrowed from other forms' keys, so
        ' renaming a key breaks the matching label here.
        Me.Text = LocRM.GetString("sLbl1_fDilatoEdit")


        Label2.Text = LocRM.GetString("Area") & ":"
        Label3.Text = LocRM.GetString("TypMon") & ":"
        Label4.Text = LocRM.GetString("sLbl2_fConvergence") & ":"

        Label31.Text = LocRM.GetString("sLbl11_fHGEdit") & ":"

        gbAlert.Text = LocRM.GetString("Warning")
        btEditRecip.Text = LocRM.GetString("sLbl2_fInklinoEdit")

        tpEditBHs.Text = LocRM.GetString("sMsg21_fInklinoEdit")

        tpAddSingle.Text = LocRM.GetString("sLbl10_fAdd_Object")
        tpAddBatch.Text = LocRM.GetString("sLbl11_fAdd_Object")
        tpDelete.Text = LocRM.GetString("sLbl12_fAdd_Object")

        btRunProcess.Text = LocRM.GetString("sLbl4_fDilatoEdit")

        Label12.Text = LocRM.GetString("sLbl2_fAdd_Object") & ":"
        Label11.Text = LocRM.GetString("sLbl3_fDilatoEdit") & ":"
        Label5.Text = LocRM.GetString("sLbl3_fAdd_Object") & ":"
        Label6.Text = LocRM.GetString("sLbl4_fAdd_Object") & ":"
        Label10.Text = LocRM.GetString("sLbl2_fDilatoEdit") & " (" & LocRM.GetString("mm") & "):"

        Label7.Text = LocRM.GetString("sLbl6_fAdd_Object") & " (" & LocRM.GetString("mamsl") & "):"
        Label8.Text = LocRM.GetString("sLbl7_fAdd_Object") & ":"
        Label13.Text = LocRM.GetString("Stationing") & " (m):"
        Label9.Text = LocRM.GetString("Description") & ":"
        btCreate.Text = LocRM.GetString("sMsg15_fInklinoEdit")
        btPaste.Text = LocRM.GetString("Paste")
        btClear.Text = LocRM.GetString("sLbl14_fAdd_Object")

        btAddBHs.Text = LocRM.GetString("sMsg16_fInklinoEdit")

        Label18.Text = LocRM.GetString("sLbl2_fAdd_Object") & ":"

        btDelete.Text = LocRM.GetString("sMsg17_fInklinoEdit")
        tsmiDelete.Text = LocRM.GetString("sMsg17_fInklinoEdit")

        myStatusLabel.Text = LocRM.GetString("Ready")

        '---------------------------------------------------------------------------------

        ReadArea()

        ' AreaName is matched against the combo items by their text. Setting SelectedItem raises
        ' cbArea_SelectedIndexChanged, which loads the types, CRS and authors for that area.
        If Not IsNothing(AreaName) Or AreaName <> "" Then

            For i = 0 To cbArea.Items.Count - 1
                If cbArea.Items.Item(i).ToString = AreaName Then
                    cbArea.SelectedItem = cbArea.Items.Item(i)
                End If
            Next

        End If

        ' Authors are read here as well as on each area change, so the author list is filled even
        ' when no area gets preselected.
        ReadAuthor()

        ' Only these four roles keep the recipient edit tab; the empty Then branch means any other
        ' role, including an empty one, loses it.
        If UserRole = "Master" Or UserRole = "Localadmin" Or UserRole = "Supervizor" Or UserRole = "Geophysicist" Then
        Else
            TabControl1.TabPages.Remove(tpEditBHs)
        End If

        ' The form's layout was suspended before this handler, so it is resumed only after all
        ' captions and tab removals are done, giving a single layout pass.
        ResumeLayout()

    End Sub

    Private Sub fDilatoEdit_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged
        ' The progress bar fills the right panel minus a 25-pixel margin. For example, a width of
        ' 800 with the splitter at 300 gives 475. The same formula runs on resize and on splitter
        ' moves.
        ProgressBar1.Width = SplitContainer1.Width - SplitContainer1.SplitterDistance - 25
        StatusStrip1.Refresh()
    End Sub

    Private Sub SplitContainer1_SplitterMoved(sender As Object, e As SplitterEventArgs) Handles SplitContainer1.SplitterMoved
        ProgressBar1.Width = SplitContainer1.Width - SplitContainer1.SplitterDistance - 25
        StatusStrip1.Refresh()
    End Sub

    Private Sub cbArea_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbArea.SelectedIndexChanged

        ' Clearing the selection leaves the type list, CRS label and authors as they were.
        If Not IsNothing(cbArea.SelectedItem) Then

            ReadTypMonit(cbArea.SelectedItem)

            Dim myRows As DataRow()
            ' Single quotes are doubled so that an area name such as O'Brien stays a valid
            ' DataTable filter literal. The first matching row is used, so the area is expected to
            ' exist in dtAreaEPSG.
            myRows = dtAreaEPSG.Select("Area = '" & cbArea.SelectedItem.ToString.Replace("'", "''") & "'")

            Dim sCRS As String
            ' The EPSG code and description are preferred. The ESRI pair is shown only when epsgE
            ' is DBNull.
            If IsDBNull(myRows(0).Item("epsgE")) Then
                sCRS = "EPSG: " & myRows(0).Item("esriE") & ", Description: " & myRows(0).Item("esriD")
            Else
                sCRS = "EPSG: " & myRows(0).Item("epsgE") & ", Description: " & myRows(0).Item("epsgD")
            End If
            Label1.Text = "CRS: " & sCRS

            ' Authors and value types are reloaded for each newly chosen area, after the
            ' monitoring types.
            ReadAuthor()
            ReadValueTypes()

        End If

    End Sub

    Private Sub cbMonit_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbMonit.SelectedIndexChanged
        If Not IsNothing(cbMonit.SelectedItem) Then
            ' The current area selection is passed along with the type, so objects and recipients
            ' are always read for the area-and-type pair.
            ReadObject(cbArea.SelectedItem, cbMonit.SelectedItem)
            ReadRecipients(cbArea.SelectedItem, cbMonit.SelectedItem)
        End If
    End Sub

    Private Sub btEditAuthor_Click(sender As Object, e As EventArgs) Handles btEditAuthor.Click

        If Not IsNothing(cbArea.SelectedItem) Then
            ' The dialog is opened in "Authors" mode for the current area. Afterwards the list is
            ' re-read, so an author added in the dialog can be selected.
            Dim fAdd_TypMon As New fAdd_TypMon(cbArea.SelectedItem.ToString, "Authors")
            fAdd_TypMon.ShowDialog()
            Dim sAuthor As String = fAdd_TypMon.sOutputType
            ReadAuthor()
            ' An empty sOutputType, as when nothing was chosen in the dialog, clears the author
            ' selection instead of keeping the old one.
            If sAuthor = "" Then
                cbAuthor.SelectedItem = Nothing
            Else
                cbAuthor.SelectedItem = sAuthor
            End If
        Else
            ' Without an area the dialog still opens, but the author list is not reloaded
            ' afterwards.
            Dim fAdd_TypMon As New fAdd_TypMon("", "Authors")
            fAdd_TypMon.ShowDialog()
        End If

    End Sub

#End Region

#Region "Tab Single"

    Private Sub btCreate_Click(sender As Object, e As EventArgs) Handles btCreate.Click

        ' CheckInput validates the text boxes. On failure only the status text changes and nothing
        ' is written.
        If CheckInput() = False Then
            myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
            StatusStrip1.Refresh()
        Else
            Cursor.Current = Cursors.WaitCursor

            '---------------------------------------------------------------------------------------------------
            'data pre vlozenie
            '---------------------------------------------------------------------------------------------------

            Dim myName As String = tbName.Text
            ' Commas are turned into dots so that coordinates typed with a decimal comma reach
            ' MySQL as valid numbers, for example 48,15 becomes 48.15.
            Dim myX As String = tbX.Text.Replace(",", ".")
            Dim myY As String = tbY.Text.Replace(",", ".")
            Dim myArea As String = cbArea.SelectedItem.ToString
            Dim myMonit As String = cbMonit.SelectedItem.ToString
            Dim myOrigID As String = tbSerialNumber.Text

            '---------------------------------------------------------------------------------------------------
            'kontrola kolajnosti
            '---------------------------------------------------------------------------------------------------

            'nacitanie povodneho maxima kolajnosti
            Dim tmpDtbl As New DataTable

            ' Names must be unique within an area only; the same short name may exist in other
            ' areas.
            Dim sQry As String

            'kontrola bodu v ramci Area

            sQry = "SELECT Short_name FROM Objects_pnts WHERE Area=@Area AND Short_name=@Name;"

            Dim rTmpDA As New MySqlDataAdapter(sQry, conn)
            rTmpDA.SelectCommand.Parameters.AddWithValue("@Area", myArea)
            rTmpDA.SelectCommand.Parameters.AddWithValue("@Name", myName)
            tmpDtbl.Clear()
            rTmpDA.Fill(tmpDtbl)

            ' An existing name stops the insert before any table is touched.
            If tmpDtbl.Rows.Count > 0 Then
                MsgBox(LocRM.GetString("myObject") & " '" & myName & "' " & LocRM.GetString("sMsg3_fAdd_Object"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fDilatoEdit"))
                myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
                StatusStrip1.Refresh()
            Else

                myStatusLabel.Text = LocRM.GetString("sMsg17_fAdd_Object")
                StatusStrip1.Refresh()

                ' An empty stationing or description is stored as SQL NULL rather than an empty
                ' string.
                Dim myStationing As Object = DBNull.Value
                If tbStationing.Text <> "" Then myStationing = tbStationing.Text.Replace(",", ".")
                Dim myDesc As Object = DBNull.Value
                If tbDesc.Text <> "" Then myDesc = tbDesc.Text

                ' INSERT INTO Objects_pnts
                Dim rTmpCmd As New MySqlCommand("START TRANSACTION;", conn)
                ' The connection is opened by hand so that the adapter below reuses this session;
                ' LAST_INSERT_ID is per session and would not return the new OID from another one.
                ' A statement that fails leaves no open connection behind. Close rolls back an
                ' unfinished transaction.
                Try
                conn.Open()
                rTmpCmd.ExecuteNonQuery()

                ' OID is sent as null so that the table assigns it. X is stored as longitude and Y
                ' as latitude.
                sQry = "INSERT INTO Objects_pnts ( OID, OrigID, Short_name, Area, Type, Lat_dec, Lon_dec, MetricPoint, Description ) VALUES ( null, @OrigID, @Name, @Area, @Type, @Lat, @Lon, @MetricPoint, @Desc );"

                rTmpCmd = New MySqlCommand(sQry, conn)
                rTmpCmd.Parameters.AddWithValue("@OrigID", myOrigID)
                rTmpCmd.Parameters.AddWithValue("@Name", myName)
                rTmpCmd.Parameters.AddWithValue("@Area", myArea)
                rTmpCmd.Parameters.AddWithValue("@Type", myMonit)
                rTmpCmd.Parameters.AddWithValue("@Lat", myY)
                rTmpCmd.Parameters.AddWithValue("@Lon", myX)
                rTmpCmd.Parameters.AddWithValue("@MetricPoint", myStationing)
                rTmpCmd.Parameters.AddWithValue("@Desc", myDesc)
                rTmpCmd.ExecuteNonQuery()

                'ziskanie OID vlozeneho bodu

                rTmpDA = New MySqlDataAdapter("SELECT LAST_INSERT_ID() AS OID;", conn)       'potencialne nebezpecne
                tmpDtbl = New DataTable
                tmpDtbl.Clear()
                rTmpDA.Fill(tmpDtbl)

                ' The new OID read here keys every later insert for this point, so these rows are
                ' linked to the point only through this value.
                Dim myOID As Integer = tmpDtbl.Rows(0).Item("OID")

                rTmpCmd = New MySqlCommand("COMMIT;", conn)
                rTmpCmd.ExecuteNonQuery()
                conn.Close()

                '---------------------------------------------------------------------------------------------------
                'zistenie max Ord
                '---------------------------------------------------------------------------------------------------


                sQry = "SELECT Max(Ord) AS Maximum FROM OrderObjects;"
                ' The maximum is read after the Objects_pnts commit, outside that transaction.
                tmpDtbl = New DataTable

                rTmpDA = New MySqlDataAdapter(sQry, conn)
                tmpDtbl.Clear()
                rTmpDA.Fill(tmpDtbl)

                ' New points go after the current highest Ord across all areas; with a maximum of
                ' 40 this point gets 41. Max over an empty table returns NULL, read as 0, so the
                ' point gets 1.
                Dim myOrd As Integer = If(IsDBNull(tmpDtbl.Rows(0).Item(0)), 0, tmpDtbl.Rows(0).Item(0)) + 1

                'INSERT INTO OrderObjects
                sQry = "INSERT INTO OrderObjects ( OID, Ord, Short_name, Area ) VALUES ( " & myOID & ", " & myOrd & ", @Name, @Area );"

                ' OID and Ord are numbers built in code and are concatenated, while the user-typed
                ' name and area go in as parameters.
                rTmpCmd = New MySqlCommand(sQry, conn)
                rTmpCmd.Parameters.AddWithValue("@Name", myName)
                rTmpCmd.Parameters.AddWithValue("@Area", myArea)
                conn.Open()
                rTmpCmd.ExecuteNonQuery()
                conn.Close()

                '---------------------------------------------------------------------------------------------------
                'INSERT INTO ObjectsRL
                '---------------------------------------------------------------------------------------------------

                Dim myDate As String = Format(CDate(tbDatRL.Text), "yyyy-MM-dd")
                ' The date is parsed with the current culture by CDate and rewritten as
                ' yyyy-MM-dd, the form MySQL accepts in a date literal. The RL value gets the same
                ' comma-to-dot change as the coordinates.
                Dim myRL As String = tbRL.Text.Replace(","c, "."c)

                sQry = "INSERT INTO ObjectsRL ( OID, Short_name, myDate, RL ) VALUES ( " & myOID & ", @Name, '" & myDate & "', @RL );"
                rTmpCmd = New MySqlCommand(sQry, conn)
                rTmpCmd.Parameters.AddWithValue("@Name", myName)
                rTmpCmd.Parameters.AddWithValue("@RL", myRL)
                conn.Open()
                rTmpCmd.ExecuteNonQuery()
                conn.Close()

                '---------------------------------------------------------------------------------------------------
                'INSERT INTO Objects_data
                '---------------------------------------------------------------------------------------------------

                Dim myWarning As String = tbWarning.Text.Replace(","c, "."c)
                ' The warning value typed by the user becomes the point's 'displacement' parameter
                ' in Objects_data; only the single insert writes this row.
                sQry = "INSERT INTO Objects_data ( OID, Short_name, Area, Parameter, ValPar ) VALUES ( " & myOID & ", @Name, @Area, 'displacement', @ValPar );"
                rTmpCmd = New MySqlCommand(sQry, conn)
                rTmpCmd.Parameters.AddWithValue("@Name", myName)
                rTmpCmd.Parameters.AddWithValue("@Area", myArea)
                rTmpCmd.Parameters.AddWithValue("@ValPar", myWarning)
                conn.Open()
                rTmpCmd.ExecuteNonQuery()
                conn.Close()
                Finally
                    ' Whatever step fails, the shared connection is never left open for the next
                    ' handler that opens it.
                    If conn.State = ConnectionState.Open Then conn.Close()
                End Try

                '---------------------------------------------------------------------------------------------------
                'fill the list of Areas and Monits edited
                ' the sAreasEdited refresh after close this form
                '---------------------------------------------------------------------------------------------------

                Dim myArray As New List(Of String)
                ' The pair is recorded only after all inserts have succeeded, because an exception
                ' above leaves the handler before this point.
                myArray.Add(myArea)
                myArray.Add(myMonit)
                sAreasEdited.Add(myArray)

                '---------------------------------------------------------------------------------------------------
                'uprava comboboxu v tomto forme
                '---------------------------------------------------------------------------------------------------

                If IsNothing(cbArea.SelectedItem) Or IsNothing(cbMonit.SelectedItem) Then
                Else
                    ' The object list is reloaded so that the new point shows in this form right
                    ' away.
                    ReadObject(cbArea.SelectedItem.ToString, cbMonit.SelectedItem)
                End If

                myStatusLabel.Text = LocRM.GetString("Ready")
                StatusStrip1.Refresh()

                Cursor.Current = Cursors.Default

            End If


        End If

    End Sub

#End Region

#Region "Tab Delete"

#End Region

#Region "Tab Batch"

    Private Sub btPaste_Click(sender As Object, e As EventArgs) Handles btPaste.Click

        ' When PasteClipboardBatch returns Nothing, the grid is left as it is.
        Dim dt As DataTable = PasteClipboardBatch()

        If Not IsNothing(dt) Then
            FillDGVBatchBHs(dt)
            Refresh()
        End If

    End Sub

    Private Sub btClear_Click(sender As Object, e As EventArgs) Handles btClear.Click
        ' DataSource is cleared first because a bound DataGridView does not allow Rows.Clear. Then
        ' its columns are removed, so the next paste starts from an empty grid.
        dgvBatchBHs.DataSource = Nothing
        dgvBatchBHs.Rows.Clear()
        dgvBatchBHs.Columns.Clear()
    End Sub

    Private Sub btAddBHs_Click(sender As Object, e As EventArgs) Handles btAddBHs.Click

        ' Rows 0 and 1 are not data; the insert loop starts at row 2. With fewer than three rows
        ' there is no point to add.
        If dgvBatchBHs.Rows.Count < 3 Then
            MsgBox(LocRM.GetString("sMsg7_fAdd_Object"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fDilatoEdit"))
            myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
            StatusStrip1.Refresh()
        Else

            '---------------------------------------------------------------------------------------------------
            'remove empty rows with null
            '---------------------------------------------------------------------------------------------------

            VycistitDGV(dgvBatchBHs)

            ' CheckInputBatch runs after empty rows are removed, so blank lines do not fail
            ' validation.
            If CheckInputBatch() = False Then

                MsgBox(LocRM.GetString("sMsg9_fAdd_Object") & ".", MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fDilatoEdit"))
                myStatusLabel.Text = LocRM.GetString("sMsg15_fAdd_Object")
                StatusStrip1.Refresh()
            Else

                '---------------------------------------------------------------------------------------------------
                'preved si stlpce dgv na pozicie, ktore potom pouzijes na vycitanie dat z datagridview
                '---------------------------------------------------------------------------------------------------

                Dim myName As Integer
                ' Required column indices start at 0, so any of them whose header is not found
                ' reads column 0. Optional ones start at -1, which CellOrNull and the description
                ' block treat as absent.
                Dim myX As Integer
                Dim myY As Integer
                Dim myZ As Integer
                Dim myDate As Integer

                Dim myTube As Integer = -1
                Dim myMouth As Integer = -1
                Dim myStope As Integer = -1
                Dim myMetricPoint As Integer = -1
                Dim myDesc As Integer = -1

                For i = 0 To dgvBatchBHs.Columns.Count - 1

                    Dim myCbCell As New DataGridViewComboBoxCell
                    ' Row 0 holds a combo cell per column whose value names that column's role. If
                    ' two columns carry the same role, the one further right wins.
                    myCbCell = dgvBatchBHs.Rows(0).Cells(i)

                    If LocRM.GetString("myName") = myCbCell.Value Then myName = i
                    ' X and Y are matched against the fixed strings Longitude_X and Latitude_Y,
                    ' while the other roles are matched against localized resource text.
                    If myCbCell.Value = "Longitude_X" Then myX = i
                    If myCbCell.Value = "Latitude_Y" Then myY = i
                    If myCbCell.Value = LocRM.GetString("sLbl6_fAdd_Object") Then myZ = i
                    If myCbCell.Value = LocRM.GetString("myDate") Then myDate = i

                    If myCbCell.Value = LocRM.GetString("Tube") Then myTube = i
                    If myCbCell.Value = LocRM.GetString("Mouth") Then myMouth = i
                    If myCbCell.Value = LocRM.GetString("Stope") Then myStope = i
                    If myCbCell.Value = LocRM.GetString("Stationing") Then myMetricPoint = i
                    If LocRM.GetString("Description") = myCbCell.Value Then myDesc = i

                Next

                '---------------------------------------------------------------------------------------------------
                'zistenie max ord
                '---------------------------------------------------------------------------------------------------

                Dim sQry As String = "SELECT Max(Ord) AS Maximum FROM OrderObjects;"
                Dim tmpDtbl As New DataTable

                Dim rTmpDA As New MySqlDataAdapter(sQry, conn)
                tmpDtbl.Clear()
                rTmpDA.Fill(tmpDtbl)

                ' The maximum is read once before the loop. Each row then uses myOrd + i with i
                ' starting at 2, so with a maximum of 40 the first data row gets Ord 43 and the
                ' next 44.
                Dim myOrd As Integer = If(IsDBNull(tmpDtbl.Rows(0).Item(0)), 0, tmpDtbl.Rows(0).Item(0)) + 1

                '---------------------------------------------------------------------------------------------------
                'na zaciatku si spravim sNazvyMeraciehoMiesta, aby som mohol tie nove zapisovat do comboboxu mn cbMonitBH
                '---------------------------------------------------------------------------------------------------

                Dim myArea As String = cbArea.SelectedItem
                ' Area and type come from the combo boxes once, so every batch row goes to the
                ' same area and monitoring type.
                Dim myMonit As String = cbMonit.SelectedItem

                '---------------------------------------------------------------------------------------------------
                'loop for all BHs to be added
                '---------------------------------------------------------------------------------------------------

                For i = 2 To dgvBatchBHs.Rows.Count - 1

                    ' The status shows each point's name while it is being written, so a failure
                    ' leaves the failing name visible.
                    myStatusLabel.Text = LocRM.GetString("sMsg25_fAdd_Object") & " " & dgvBatchBHs.Rows(i).Cells(myName).Value.ToString
                    StatusStrip1.Refresh()

                    '---------------------------------------------------------------------------------------------------
                    'data pre vlozenie
                    '---------------------------------------------------------------------------------------------------

                    Dim myNewItem As String = dgvBatchBHs.Rows(i).Cells(myName).Value.ToString
                    Dim myX_str As String = dgvBatchBHs.Rows(i).Cells(myX).Value.ToString.Replace(",", ".")
                    Dim myY_str As String = dgvBatchBHs.Rows(i).Cells(myY).Value.ToString.Replace(",", ".")
                    Dim myZ_str As String = dgvBatchBHs.Rows(i).Cells(myZ).Value.ToString.Replace(",", ".")
                    ' Assigning the cell text to a Date converts it with the current culture, and
                    ' a cell that cannot be converted throws here, before any insert for that row.
                    Dim myDate_str As Date = dgvBatchBHs.Rows(i).Cells(myDate).Value.ToString


                    ' Optional columns that are not chosen (index -1) or empty cells give DBNull.
                    Dim myTube_str As Object = CellOrNull(dgvBatchBHs.Rows(i), myTube)
                    Dim myMouth_str As Object = CellOrNull(dgvBatchBHs.Rows(i), myMouth)
                    Dim myStope_str As Object = CellOrNull(dgvBatchBHs.Rows(i), myStope)
                    Dim myMetricPoint_str As Object = CellOrNull(dgvBatchBHs.Rows(i), myMetricPoint)
                    ' The value is changed only when a stationing was given, turning a decimal
                    ' comma into a dot as with the coordinates.
                    If Not IsDBNull(myMetricPoint_str) Then myMetricPoint_str = myMetricPoint_str.Replace(",", ".")
                    Dim myDesc_str As Object = DBNull.Value
                    ' The description is read like the other optional columns, but its text is
                    ' kept as typed with no comma-to-dot change. A missing column, an empty cell
                    ' or empty text all give NULL.
                    If myDesc >= 0 Then
                        If Not IsNothing(dgvBatchBHs.Rows(i).Cells(myDesc).Value) Then
                            If Not IsDBNull(dgvBatchBHs.Rows(i).Cells(myDesc).Value) Then
                                If dgvBatchBHs.Rows(i).Cells(myDesc).Value.ToString <> "" Then
                                    myDesc_str = dgvBatchBHs.Rows(i).Cells(myDesc).Value.ToString
                                End If
                            End If
                        End If
                    End If

                    '---------------------------------------------------------------------------------------------------
                    'INSERT INTO Objects_pnts, datatable zo vyselektovaneho boreholu
                    '---------------------------------------------------------------------------------------------------

                    ' INSERT INTO Objects_pnts
                    Dim rTmpCmd As New MySqlCommand("START TRANSACTION;", conn)
                    Try
                    conn.Open()
                    rTmpCmd.ExecuteNonQuery()

                    ' OrigID is null for batch rows, because the grid maps no serial number
                    ' column. Tube, Mouth and Stope are stored only by this path.
                    sQry = "INSERT INTO Objects_pnts ( OID, OrigID, Short_name, Area, Type, Lat_dec, Lon_dec, Tube, Mouth, Stope, MetricPoint, Description ) VALUES ( null, null, @Name, @Area, @Type, @Lat, @Lon, @Tube, @Mouth, @Stope, @MetricPoint, @Desc );"

                    rTmpCmd = New MySqlCommand(sQry, conn)
                    rTmpCmd.Parameters.AddWithValue("@Name", myNewItem)
                    rTmpCmd.Parameters.AddWithValue("@Area", myArea)
                    rTmpCmd.Parameters.AddWithValue("@Type", myMonit)
                    rTmpCmd.Parameters.AddWithValue("@Lat", myY_str)
                    rTmpCmd.Parameters.AddWithValue("@Lon", myX_str)
                    rTmpCmd.Parameters.AddWithValue("@Tube", myTube_str)
                    rTmpCmd.Parameters.AddWithValue("@Mouth", myMouth_str)
                    rTmpCmd.Parameters.AddWithValue("@Stope", myStope_str)
                    rTmpCmd.Parameters.AddWithValue("@MetricPoint", myMetricPoint_str)
                    rTmpCmd.Parameters.AddWithValue("@Desc", myDesc_str)
                    rTmpCmd.ExecuteNonQuery()

                    'ziskam OID vlozeneho boreholu

                    rTmpDA = New MySqlDataAdapter("SELECT LAST_INSERT_ID() AS OID;", conn)       'potencialne nebezpecne
                    tmpDtbl = New DataTable
                    tmpDtbl.Clear()
                    rTmpDA.Fill(tmpDtbl)

                    Dim myOID As Integer = tmpDtbl.Rows(0).Item("OID")

                    ' Each row commits its own transaction, so rows already written stay in the
                    ' database if a later row fails.
                    rTmpCmd = New MySqlCommand("COMMIT;", conn)
                    rTmpCmd.ExecuteNonQuery()
                    conn.Close()

                    '---------------------------------------------------------------------------------------------------
                    'INSERT INTO OrderObjects, datatable zo vyselektovaneho boreholu
                    '---------------------------------------------------------------------------------------------------

                    'INSERT INTO OrderObjects
                    sQry = "INSERT INTO OrderObjects ( OID, Ord, Short_name, Area ) VALUES ( " & myOID & ", " & myOrd + i & ", @Name, @Area );"

                    rTmpCmd = New MySqlCommand(sQry, conn)
                    rTmpCmd.Parameters.AddWithValue("@Name", myNewItem)
                    rTmpCmd.Parameters.AddWithValue("@Area", myArea)
                    conn.Open()
                    rTmpCmd.ExecuteNonQuery()
                    conn.Close()

                    '---------------------------------------------------------------------------------------------------
                    'INSERT INTO ObjectsRL, datatable zo vyselektovaneho boreholu
                    '---------------------------------------------------------------------------------------------------

                    'INSERT INTO ObjectsRL
                    Dim myDate_strN As String = Format(myDate_str, "yyyy-MM-dd")

                    ' The row's Z value is stored as its RL for the row's date; batch rows get no
                    ' Objects_data warning row.
                    sQry = "INSERT INTO ObjectsRL ( OID, Short_name, myDate, RL ) VALUES ( " & myOID & ", @Name, '" & myDate_strN & "', @RL );"

                    rTmpCmd = New MySqlCommand(sQry, conn)
                    rTmpCmd.Parameters.AddWithValue("@Name", myNewItem)
                    rTmpCmd.Parameters.AddWithValue("@RL", myZ_str)
                    conn.Open()
                    rTmpCmd.ExecuteNonQuery()
                    conn.Close()
                    Finally
                        ' Closing here keeps the shared connection usable after a row fails. The
                        ' exception still leaves the loop, so later rows are not written.
                        If conn.State = ConnectionState.Open Then conn.Close()
                    End Try

                Next

                '---------------------------------------------------------------------------------------------------
                'fill the list of Areas and Monits edited
                ' the sAreasEdited refresh after close this form
                '---------------------------------------------------------------------------------------------------

                Dim myArray As New List(Of String)
                myArray.Add(myArea)
                myArray.Add(myMonit)
                ' One pair is recorded for the whole batch, since all rows share the same area and
                ' type.
                sAreasEdited.Add(myArray)

                '---------------------------------------------------------------------------------------------------
                'uprava comboboxu v tomto forme
                '---------------------------------------------------------------------------------------------------

                If IsNothing(cbArea.SelectedItem) Or IsNothing(cbMonit.SelectedItem) Then
                Else
                    ' The object list is reloaded once after all rows, so the new points show in
                    ' this form.
                    ReadObject(cbArea.SelectedItem.ToString, cbMonit.SelectedItem)
                End If

                myStatusLabel.Text = LocRM.GetString("Ready")
                StatusStrip1.Refresh()

                Cursor.Current = Cursors.Default

            End If
        End If

    End Sub

#End Region

End Class
