Imports MySql.Data.MySqlClient

''' <summary>
''' Lets the user pick one of their areas, narrow its monitored objects by depth, geology and value
''' type, and open fBHinfo, fInklino or fDeformo windows for the objects checked in the per-type
''' tabs.
''' </summary>
Public Class fGeneralSelect

    Dim iTpl As Integer = 9

    ''' <summary>
    ''' Rows of Area and Lang from the user's area view; looked up whenever the area changes to set
    ''' sLang.
    ''' </summary>
    Dim dtAreas As DataTable

    ''' <summary>
    ''' Language of the selected area. It is used to match ValueType descriptions and is copied into
    ''' the global LangName just before a child window is created.
    ''' </summary>
    Dim sLang As String

    Dim dtValueType As DataTable
    ''' <summary>
    ''' Rebuilt by each GetAvailData call. It maps a list's myType (its Tag) to FormWrite, which
    ''' decides whether the list counts as inclino ("fInklinoEdit"), deformo ("fDeformoEdit") or
    ''' graph.
    ''' </summary>
    Dim dtTypMon As DataTable

    ''' <summary>
    ''' True while lvItemChecked itself unchecks items, so the ItemChecked events raised by those
    ''' changes do not start the uncheck loop again.
    ''' </summary>
    Dim bCodeChecked As Boolean = False

    ''' <summary>
    ''' Global LangName as it was at load time. FormClosing restores it, because opening a child
    ''' window overwrites LangName with sLang.
    ''' </summary>
    Dim sLangNameTemp As String = ""

    ''' <summary>
    ''' Counts of open child windows of each kind; cbArea stays disabled while any of the three is
    ''' above zero.
    ''' </summary>
    Dim iNumOfInclino As Integer = 0
    Dim iNumOfGraph As Integer = 0
    Dim iNumOfDeformo As Integer = 0

    ''' <summary>
    ''' True from the start of GetAvailData until its UI part finishes or fails; the column-click
    ''' and item-checked handlers do nothing meanwhile.
    ''' </summary>
    Dim bUploading As Boolean = False

    ''' <summary>
    ''' Serialises background loads that share the global conn, so a second area change waits for
    ''' the running load instead of using the same connection at once.
    ''' </summary>
    Dim oConnLock As New Object

    ''' <summary>
    ''' Every child window opened from here, so FormClosing can close them all; entries are not
    ''' removed when a child closes.
    ''' </summary>
    Dim lfchilds As New List(Of Form)

    ' definovat sort order
    Dim bSortOID As Boolean = True
    ''' <summary>
    ''' Sort direction flags shared by all tab lists: True means the next click on that column sorts
    ''' ascending, and each click flips the flag.
    ''' </summary>
    Dim bSortName As Boolean = True

    ''' <summary>
    ''' Localises the captions, loads areas and value types, and starts with the depth, geology and
    ''' value-type inputs disabled until their check boxes are ticked.
    ''' </summary>
    Private Sub fGeneralSelect_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Me.Text = LocRM.GetString("sLbl1_fGeneralSelect")

        Label3.Text = LocRM.GetString("Area")

        chbDepth.Text = LocRM.GetString("sLbl2_fGeneralSelect")
        chbGeology.Text = LocRM.GetString("sLbl3_fGeneralSelect")
        chbValueType.Text = LocRM.GetString("sLbl4_fGeneralSelect")
        Label1.Text = LocRM.GetString("sLbl5_fGeneralSelect")
        Label2.Text = LocRM.GetString("sLbl6_fGeneralSelect")

        btGetAvailData.Text = LocRM.GetString("sLbl7_fGeneralSelect")
        btShowGraph.Text = LocRM.GetString("sLbl8_fGeneralSelect")
        btShowInclino.Text = LocRM.GetString("sLbl9_fGeneralSelect")
        btShowDeformo.Text = LocRM.GetString("sLbl10_fGeneralSelect")

        ssInfo.Text = LocRM.GetString("Ready")

        ReadArea()

        ReadValueType()

        tbDepth.Enabled = False

        Label1.Enabled = False
        lbGeology.Enabled = False

        Label1.Enabled = False
        lbGeology.Enabled = False
        Label2.Enabled = False
        lbValueType.Enabled = False

        ' Keep the caller's language so FormClosing can put it back.
        If LangName <> "" Then
            Me.sLangNameTemp = LangName
        End If

    End Sub

    Private Sub cbArea_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbArea.SelectedIndexChanged

        If (Not IsNothing(cbArea.SelectedItem)) Then
            Dim foundRows() As DataRow

            ' Apostrophes are doubled so an area name containing one still forms a valid
            ' DataTable.Select filter; the first matching row's Lang becomes sLang.
            foundRows = dtAreas.Select("Area = '" & cbArea.SelectedItem.ToString.Replace("'", "''") & "'")
            sLang = foundRows(0)("Lang")

            'nacteni source objektu dle Area - provazani s vTypMon - bez vyplnene hodnoty ve sloupci Depth
            GetAvailData()

            ' Preview of the filter; the check-box and list handlers below rebuild it as this same
            ' prefix plus SestavWhere. GetAvailData above returns before its data arrives.
            lblSQL.Text = "WHERE Area = '" & cbArea.SelectedItem & "'"

        End If

    End Sub

    ''' <summary>
    ''' Validates the ticked filters, then reloads the tabs with the filter fragment.
    ''' </summary>
    Private Sub btGetAvailData_Click(sender As Object, e As EventArgs) Handles btGetAvailData.Click

        If (Not IsNothing(cbArea.SelectedItem)) Then

            If CheckInput() Then

                'sestavit where podminku
                Dim sWhere As String = SestavWhere()

                ' With a non-empty fragment GetAvailData keeps the geology and value-type lists,
                ' so the user's selections survive. When no filter is ticked the fragment is empty
                ' and those lists are rebuilt, clearing the selections.
                GetAvailData(sWhere)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Each filter check box enables its input and refreshes only the preview label; nothing is
    ''' queried until btGetAvailData is clicked.
    ''' </summary>
    Private Sub chbDepth_CheckedChanged(sender As Object, e As EventArgs) Handles chbDepth.CheckedChanged

        Dim sTempWhere As String = "WHERE Area = '" & cbArea.SelectedItem & "'"

        If chbDepth.Checked Then
            tbDepth.Enabled = True
        Else
            tbDepth.Enabled = False
        End If

        lblSQL.Text = sTempWhere + SestavWhere()
    End Sub

    Private Sub chbGeology_CheckedChanged(sender As Object, e As EventArgs) Handles chbGeology.CheckedChanged

        Dim sTempWhere As String = "WHERE Area = '" & cbArea.SelectedItem & "'"

        If chbGeology.Checked Then
            Label1.Enabled = True
            lbGeology.Enabled = True
        Else
            Label1.Enabled = False
            lbGeology.Enabled = False
        End If

        lblSQL.Text = sTempWhere + SestavWhere()
    End Sub

    Private Sub chbValueType_CheckedChanged(sender As Object, e As EventArgs) Handles chbValueType.CheckedChanged

        Dim sTempWhere As String = "WHERE Area = '" & cbArea.SelectedItem & "'"

        If chbValueType.Checked Then
            Label2.Enabled = True
            lbValueType.Enabled = True
        Else
            Label2.Enabled = False
            lbValueType.Enabled = False
        End If

        lblSQL.Text = sTempWhere + SestavWhere()
    End Sub

    ''' <summary>
    ''' The preview follows typing, so a half-typed depth condition is shown as it stands.
    ''' </summary>
    Private Sub tbDepth_TextChanged(sender As Object, e As EventArgs) Handles tbDepth.TextChanged

        Dim sTempWhere As String = "WHERE Area = '" & cbArea.SelectedItem & "'"

        lblSQL.Text = sTempWhere + SestavWhere()

    End Sub

    Private Sub lbGeology_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lbGeology.SelectedIndexChanged

        Dim sTempWhere As String = "WHERE Area = '" & cbArea.SelectedItem & "'"

        lblSQL.Text = sTempWhere + SestavWhere()

    End Sub

    Private Sub lbValueType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lbValueType.SelectedIndexChanged

        Dim sTempWhere As String = "WHERE Area = '" & cbArea.SelectedItem & "'"

        lblSQL.Text = sTempWhere + SestavWhere()

    End Sub

    ''' <summary>
    ''' Opens one fBHinfo window for every checked object in lists that are neither inclino nor
    ''' deformo.
    ''' </summary>
    Private Sub btShowGraph_Click(sender As Object, e As EventArgs) Handles btShowGraph.Click

        Dim lOIDs As New List(Of Integer)

        ' False is passed to a String parameter as "False", which matches neither "Inclino" nor
        ' "Deformo", so GetOIDs takes its graph branch.
        Dim liTemp As List(Of ObjectTypMon) = GetOIDs(False)

        Dim arrsOID(liTemp.Count - 1) As String

        Dim lsTypMon As New List(Of String)

        For i = 0 To liTemp.Count - 1
            arrsOID(i) = liTemp(i).sObject
            lOIDs.Add(liTemp(i).iOID)
            lsTypMon.Add(liTemp(i).sTypMon)
        Next

        ' The child is created after the global language is switched to the area's language;
        ' FormClosing restores the earlier value.
        LangName = sLang
        ' Type names are de-duplicated: for example, three checked objects from two tabs give two
        ' entries.
        Dim fShowBHs As New fBHinfo(arrsOID, cbArea.SelectedItem, lsTypMon.Distinct.ToList, Nothing, Nothing, Nothing, "", lOIDs)
        lfchilds.Add(fShowBHs)
        AddHandler fShowBHs.FormClosed, AddressOf ChildFormGraphClosed

        iNumOfGraph += 1

        ' The area cannot change while a child window is open; the FormClosed handlers unlock it
        ' when the last one closes.
        cbArea.Enabled = False

        fShowBHs.Show()

    End Sub

    ''' <summary>
    ''' Only the first checked inclino object is shown. lvItemChecked keeps at most one item checked
    ''' per inclino list, but if several inclino tabs each have one, the earliest tab wins.
    ''' </summary>
    Private Sub btShowInclino_Click(sender As Object, e As EventArgs) Handles btShowInclino.Click

        Dim liTemp As List(Of ObjectTypMon) = GetOIDs("Inclino")

        If liTemp.Count = 0 Then Exit Sub

        LangName = sLang

        Dim fInclino As New fInklino(liTemp(0).iOID)
        lfchilds.Add(fInclino)
        AddHandler fInclino.FormClosed, AddressOf ChildFormInclinoClosed

        iNumOfInclino += 1

        cbArea.Enabled = False

        fInclino.Show()

    End Sub

    ''' <summary>
    ''' Deformo lists have no single-check rule, so the first checked item in tab order is used and
    ''' the others are ignored.
    ''' </summary>
    Private Sub btShowDeformo_Click(sender As Object, e As EventArgs) Handles btShowDeformo.Click

        Dim liTemp As List(Of ObjectTypMon) = GetOIDs("Deformo")

        If liTemp.Count = 0 Then Exit Sub

        LangName = sLang

        Dim fDeformoForm As New fDeformo(liTemp(0).iOID)

        lfchilds.Add(fDeformoForm)
        AddHandler fDeformoForm.FormClosed, AddressOf ChildFormDeformoClosed

        iNumOfDeformo += 1

        cbArea.Enabled = False

        fDeformoForm.Show()

    End Sub

    ''' <summary>
    ''' Each close handler decrements its own counter and unlocks the area only when all three kinds
    ''' have no open windows.
    ''' </summary>
    Private Sub ChildFormGraphClosed(sender As System.Object, e As System.EventArgs)
        iNumOfGraph -= 1

        If ((iNumOfGraph < 1) And (iNumOfInclino < 1) And (iNumOfDeformo < 1)) Then
            cbArea.Enabled = True
        End If
    End Sub

    Private Sub ChildFormInclinoClosed(sender As System.Object, e As System.EventArgs)
        iNumOfInclino -= 1

        If ((iNumOfGraph < 1) And (iNumOfInclino < 1) And (iNumOfDeformo < 1)) Then
            cbArea.Enabled = True
        End If
    End Sub

    Private Sub ChildFormDeformoClosed(sender As System.Object, e As System.EventArgs)
        iNumOfDeformo -= 1

        If ((iNumOfGraph < 1) And (iNumOfInclino < 1) And (iNumOfDeformo < 1)) Then
            cbArea.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Column 0 sorts as numbers and column 1 as text. For example, the first OID click sorts
    ''' ascending and the second descending. Clicks on the depth column leave the order unchanged.
    ''' </summary>
    Private Sub lvColumnClick(sender As Object, e As ColumnClickEventArgs)

        If Not bUploading Then

            Dim lv As ListView = TryCast(sender, ListView)
            Dim sorter As ListViewItemLongComparer

            If e.Column = 1 Then
                If bSortName Then
                    sorter = New ListViewItemLongComparer(e.Column, "string", SortOrder.Ascending)
                    bSortName = False
                Else
                    sorter = New ListViewItemLongComparer(e.Column, "string", SortOrder.Descending)
                    bSortName = True
                End If

                ' Assign the new sorter.
                lv.ListViewItemSorter = sorter
            ElseIf (e.Column = 0) Then
                If bSortOID Then
                    sorter = New ListViewItemLongComparer(e.Column, "number", SortOrder.Ascending)
                    bSortOID = False
                Else
                    sorter = New ListViewItemLongComparer(e.Column, "number", SortOrder.Descending)
                    bSortOID = True
                End If

                ' Assign the new sorter.
                lv.ListViewItemSorter = sorter
            End If

        End If
    End Sub

    ''' <summary>
    ''' Enforces one check per inclino list, then recomputes which Show buttons are enabled from the
    ''' checked items in every tab.
    ''' </summary>
    Private Sub lvItemChecked(sender As Object, e As ItemCheckedEventArgs)
        If Not bUploading Then

            Dim lv As ListView = TryCast(sender, ListView)

            Dim foundRows() As DataRow

            'pokud byl ctverecek zaskrtnut & zrovna zaskrtavam Inklino, odskrtnout vsecko ostatni

            If e.Item.Checked Then

                ' The list's Tag holds its myType, set when GetAvailData built the tab.
                foundRows = dtTypMon.Select("myType = '" + lv.Tag.ToString + "'")

                If foundRows(0)("FormWrite") = "fInklinoEdit" Then

                    ' Unchecking items below raises this handler again. The flag stops those
                    ' nested calls from repeating the loop, though they still run the button scan.
                    If Not bCodeChecked Then
                        bCodeChecked = True

                        For Each i As ListViewItem In lv.Items
                            i.Checked = False
                        Next

                        ' The loop also unchecked the item just ticked, so it is checked again
                        ' here.
                        e.Item.Checked = True

                        bCodeChecked = False
                    End If


                End If


            End If

            'projit vsechny taby a zjistit dle myType, ve kterych jsou zaskrtnute polozky

            Dim bInclinoChecked As Boolean = False
            Dim bGraphichecked As Boolean = False
            Dim bDeformoChecked As Boolean = False

            ' Every tab is scanned, not just the sender, because a button stays enabled if any
            ' list of its kind still has a checked item.
            For Each tp As TabPage In tcMonitObj.TabPages
                For Each ctl As Control In tp.Controls
                    Dim lvTemp As ListView = TryCast(ctl, ListView)
                    If Not IsNothing(lvTemp) Then

                        foundRows = dtTypMon.Select("myType = '" + lvTemp.Tag.ToString + "'")

                        If foundRows(0)("FormWrite") = "fInklinoEdit" Then
                            If lvTemp.CheckedItems.Count > 0 Then
                                bInclinoChecked = True
                            End If
                        ElseIf foundRows(0)("FormWrite") = "fDeformoEdit" Then
                            If lvTemp.CheckedItems.Count > 0 Then
                                bDeformoChecked = True
                            End If
                        Else
                            If lvTemp.CheckedItems.Count > 0 Then
                                bGraphichecked = True
                            End If
                        End If
                    End If
                Next
            Next

            'pokud nejsou zaskrtnuty zadne polozky, tlacitka zakazat
            If bGraphichecked = True Then
                btShowGraph.Enabled = True
            Else
                btShowGraph.Enabled = False
            End If

            If bInclinoChecked = True Then
                btShowInclino.Enabled = True
            Else
                btShowInclino.Enabled = False
            End If

            If bDeformoChecked = True Then
                btShowDeformo.Enabled = True
            Else
                btShowDeformo.Enabled = False
            End If

        End If
    End Sub

    ''' <summary>
    ''' Closing the children fires their FormClosed handlers, which decrement the counters.
    ''' </summary>
    Private Sub fGeneralSelect_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        If sLangNameTemp <> "" Then
            LangName = sLangNameTemp
        End If

        For Each fTemp As Form In lfchilds
            fTemp.Close()
        Next

    End Sub

    ''' <summary>
    ''' Reads the areas available to the current user from a per-user view and fills the area combo
    ''' box.
    ''' </summary>
    Private Sub ReadArea()
        Dim sSql As String

        ' Backticks in the user name are doubled so the name stays inside the quoted identifier.
        sSql = "SELECT Area, Lang FROM `vUser_areas_" + Replace(UserName, "`", "``") + "`;"

        Dim adaptArea As New MySqlDataAdapter(sSql, conn)

        ' A new table each call keeps areas from accumulating if this runs again.
        dtAreas = New DataTable
        dtAreas.Clear()

        adaptArea.Fill(dtAreas)

        cbArea.Items.Clear()

        ' Vyplneni comboboxu oblastmi
        For i = 0 To dtAreas.Rows.Count - 1
            cbArea.Items.Add(dtAreas.Rows(i)("Area").ToString)
        Next

    End Sub

    ''' <summary>
    ''' Loads every value-type code with its description per language; SestavWhere and GetAvailData
    ''' look descriptions and codes up here.
    ''' </summary>
    Private Sub ReadValueType()
        Dim sSql As String

        sSql = "SELECT ValueType, Description, LangName FROM ValueType;"

        Dim adapt As New MySqlDataAdapter(sSql, conn)

        dtValueType = New DataTable
        dtValueType.Clear()

        adapt.Fill(dtValueType)

    End Sub

    ''' <summary>
    ''' All three checks run, so several messages can appear in a row; the result is False if any
    ''' ticked filter has no input.
    ''' </summary>
    Private Function CheckInput() As Boolean

        Dim bInputOK As Boolean = True

        If chbDepth.Checked Then
            If tbDepth.Text = "" Then
                MsgBox(LocRM.GetString("sMsg3_fGeneralSelect"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fGeneralSelect"))
                bInputOK = False
            End If
        End If

        If chbGeology.Checked Then
            If lbGeology.SelectedItems.Count = 0 Then
                MsgBox(LocRM.GetString("sMsg4_fGeneralSelect"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fGeneralSelect"))
                bInputOK = False
            End If
        End If

        If chbValueType.Checked Then
            If lbValueType.SelectedItems.Count = 0 Then
                MsgBox(LocRM.GetString("sMsg5_fGeneralSelect"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fGeneralSelect"))
                bInputOK = False
            End If
        End If

        Return bInputOK

    End Function

    ''' <summary>
    ''' Builds a fragment of conditions, each starting with " AND", that follows the area condition
    ''' in the preview and is passed to the stored procedure. It returns an empty string when no
    ''' filter is ticked.
    ''' </summary>
    Private Function SestavWhere() As String

        Dim sWhere As String = ""

        If chbDepth.Checked Then
            ' The depth text is inserted as typed, operator included, with commas turned into
            ' dots: "> 5,5" becomes " AND Depth > 5.5".
            sWhere = " AND Depth " + tbDepth.Text.Replace(",", ".")
        End If

        If chbGeology.Checked Then
            Dim sPodminka As String = "In ("

            For Each o In lbGeology.SelectedItems
                sPodminka = sPodminka + "'" + o.ToString.Replace("'", "''") + "', "
            Next

            ' Drops the trailing ", " and closes the list: "In ('A', 'B', " becomes "In ('A',
            ' 'B')".
            sPodminka = Strings.Left(sPodminka, Len(sPodminka) - 2) + ")"
            sWhere = sWhere + " AND Geology " + sPodminka
        End If

        If chbValueType.Checked Then
            Dim sPodminka As String = "In ("
            Dim foundRows() As DataRow

            For Each o In lbValueType.SelectedItems

                ' Each selected description is mapped back to its numeric code in the area's
                ' language. For example, descriptions with codes 3 and 7 give " AND ValueType In
                ' (3, 7)".
                foundRows = dtValueType.Select("Description = '" + o.ToString().Replace("'", "''") + "' AND LangName = '" + sLang + "'")

                sPodminka = sPodminka + (foundRows(0)("ValueType") & ", ")


            Next

            sPodminka = Strings.Left(sPodminka, Len(sPodminka) - 2) + ")"
            sWhere = sWhere + " AND ValueType " + sPodminka
        End If

        Return sWhere

    End Function

    ''' <summary>
    ''' Starts a background task and returns at once. The task runs the selection procedure, then
    ''' marshals back to the UI thread to rebuild the filter lists and one checkbox list tab per
    ''' monitoring type.
    ''' </summary>
    Private Sub GetAvailData(Optional ByVal sWhere As String = "")

        Cursor.Current = Cursors.WaitCursor
        bUploading = True
        ssInfo.Text = LocRM.GetString("sMsg6_fGeneralSelect")
        ToolStripProgressBar1.Style = ProgressBarStyle.Marquee
        ToolStripProgressBar1.MarqueeAnimationSpeed = 30

        StatusStrip1.Refresh()

        ' The area is read on the UI thread before the task starts.
        Dim sArea As String = cbArea.SelectedItem

        Dim dtTemp As New DataTable

        Dim sSqlTypMon As String

        Task.Run(
            Sub()
                ' Held for the whole task, including the synchronous Invoke below, so the UI
                ' part's use of conn cannot overlap another load.
                SyncLock oConnLock
                Try

                'Nacteni
                Dim myCmd As MySqlCommand
                ' The area and the filter fragment go to the procedure as parameters. Its results
                ' are then read from tmp_result on the same still-open connection.
                myCmd = New MySqlCommand("CALL prepare_general_select(@area, @where);", conn)

                myCmd.Parameters.AddWithValue("@area", sArea)
                myCmd.Parameters.AddWithValue("@where", sWhere)

                ' Value in seconds, raised for slow selections.
                myCmd.CommandTimeout = 180

                conn.Open()
                myCmd.ExecuteNonQuery()

                Dim cmdResults As New MySqlCommand("SELECT * FROM tmp_result;", conn)

                Using readerTemp = cmdResults.ExecuteReader()
                    dtTemp.Load(readerTemp)
                End Using

                conn.Close()

                ' Invoke blocks until the UI work is done, so the lock is released only after the
                ' tabs are built.
                Me.Invoke(Sub()

                              'Nacteni typMonTabs
                              sSqlTypMon = "SELECT myType, Area, FormWrite, FormRead FROM " + "`vTypMon_" + Replace(UserName, "`", "``") + "` WHERE Area = @area;"

                              Dim adaptTypMon As New MySqlDataAdapter(sSqlTypMon, conn)
                              ' This uses the combo box value at this moment, not the sArea
                              ' captured before the task.
                              adaptTypMon.SelectCommand.Parameters.AddWithValue("@area", cbArea.SelectedItem)

                              dtTypMon = New DataTable
                              dtTypMon.Clear()

                              ' The adapter opens and closes conn itself because the connection
                              ' was closed above.
                              adaptTypMon.Fill(dtTypMon)


                              'geology
                              'value type

                              Dim lGeology As New List(Of String)
                              Dim lValueType As New List(Of Integer)
                              Dim lTypes As New List(Of String)


                              ' Each result row contributes its type, and its geology and value
                              ' type when present; the three lists are de-duplicated afterwards.
                              For i As Integer = 0 To dtTemp.Rows.Count - 1
                                  lTypes.Add(dtTemp.Rows(i)("myType"))

                                  If Not IsDBNull(dtTemp.Rows(i)("Geology")) Then
                                      lGeology.Add(dtTemp.Rows(i)("Geology"))
                                  End If

                                  If Not IsDBNull(dtTemp.Rows(i)("ValueType")) Then
                                      lValueType.Add(dtTemp.Rows(i)("ValueType"))
                                  End If

                              Next

                              lTypes = lTypes.Distinct.ToList
                              lGeology = lGeology.Distinct.ToList
                              lValueType = lValueType.Distinct.ToList


                              Dim foundRows() As DataRow

                              ' The filter lists are only refilled for an unfiltered load, so
                              ' filtering never narrows the choices offered.
                              If sWhere = "" Then

                                  'Geology
                                  lbGeology.Items.Clear()

                                  lGeology.Sort()

                                  For Each sGeo As String In lGeology
                                      lbGeology.Items.Add(sGeo)
                                  Next

                                  'Value type
                                  lbValueType.Items.Clear()

                                  lValueType.Sort()

                                  ' The integer codes are iterated as strings to build the Select
                                  ' filter. Each code needs a dtValueType row in sLang, or
                                  ' foundRows(0) fails.
                                  For Each iVt As String In lValueType
                                      foundRows = dtValueType.Select("ValueType = " + iVt + " AND LangName = '" + sLang + "'")
                                      lbValueType.Items.Add(foundRows(0)("Description"))
                                  Next

                              End If

                              'vyprazdnit tabcontrol
                              tcMonitObj.TabPages.Clear()

                              ' Tabs are named tp1, tp2 and so on in the order of the distinct
                              ' types.
                              Dim byNumOftabs As Byte = 1

                              For Each s As String In lTypes

                                  foundRows = dtTypMon.Select("myType = '" + s + "'")


                                  ' There is always at least one row here, because s came from
                                  ' dtTemp, so liObjectDepth(0) below exists.
                                  Dim dtJustOneType As DataRow() = dtTemp.Select("myType = '" + s + "'")

                                  Dim liObjectDepth As New List(Of ObjectDepth)

                                  'projet vsecky radky pro danej typ mon., pokud v depth vytvorit slozeny key
                                  For i = 0 To dtJustOneType.Count - 1
                                      Dim oObjectDepth As New ObjectDepth
                                      oObjectDepth.iOID = dtJustOneType(i)("OID")
                                      oObjectDepth.sObject = dtJustOneType(i)("Object")
                                      ' A missing depth leaves dDepth at 0, which the fill loop
                                      ' below shows as an empty depth cell.
                                      If Not IsDBNull(dtJustOneType(i)("Depth")) Then
                                          oObjectDepth.dDepth = dtJustOneType(i)("Depth")
                                      End If

                                      liObjectDepth.Add(oObjectDepth)
                                  Next

                                  ' udelat distinct pro Inklino a Deformo, bez zachovani TooDeep a TooHigh
                                  Dim lio As New List(Of ObjectDepth)

                                  ' For inclino and deformo types, each run of rows with the same
                                  ' OID collapses to one entry holding the greatest depth. For
                                  ' example, (5,A,2.0),(5,A,7.5),(9,B,3.0) becomes
                                  ' (5,A,7.5),(9,B,3.0).
                                  If (foundRows(0)("FormWrite") = "fInklinoEdit") Or (foundRows(0)("FormWrite") = "fDeformoEdit") Then

                                      Dim dMaxDept As Double = liObjectDepth(0).dDepth
                                      Dim oObjectHM As New ObjectDepth

                                      For i = 1 To liObjectDepth.Count - 1

                                          ' Only adjacent rows are merged, so an OID whose rows
                                          ' are not consecutive in tmp_result yields one entry per
                                          ' run.
                                          If liObjectDepth(i - 1).iOID = liObjectDepth(i).iOID Then
                                              If dMaxDept < liObjectDepth(i).dDepth Then
                                                  dMaxDept = liObjectDepth(i).dDepth
                                              End If

                                          Else
                                              'zpracuj
                                              oObjectHM = New ObjectDepth
                                              oObjectHM.iOID = liObjectDepth(i - 1).iOID
                                              oObjectHM.sObject = liObjectDepth(i - 1).sObject
                                              oObjectHM.dDepth = dMaxDept
                                              lio.Add(oObjectHM)
                                              ' The new OID's first depth starts the next maximum.
                                              dMaxDept = liObjectDepth(i).dDepth
                                          End If

                                      Next

                                      'přidej poslední
                                      oObjectHM = New ObjectDepth
                                      oObjectHM.iOID = liObjectDepth(liObjectDepth.Count - 1).iOID
                                      oObjectHM.sObject = liObjectDepth(liObjectDepth.Count - 1).sObject
                                      oObjectHM.dDepth = dMaxDept
                                      lio.Add(oObjectHM)

                                      'distinct cause OID a Depth mohlo byt dvakrat za sebou
                                      lio = lio.Distinct.ToList()

                                  Else

                                      'else distinct no ohled na nic v liObjectDepth
                                      lio = liObjectDepth.Distinct.ToList()

                                  End If


                                  'nove sort by object
                                  Dim lSortedByName As List(Of ObjectDepth) = lio.OrderBy(Function(o) o.sObject).ToList

                                  ' Each type gets its own list; Tag links it back to dtTypMon for
                                  ' the check and column handlers.
                                  Dim lvtemp As New ListView

                                  lvtemp.Clear()

                                  'nastaveni listview
                                  lvtemp.View = View.Details
                                  lvtemp.LabelEdit = False
                                  lvtemp.AllowColumnReorder = True
                                  lvtemp.CheckBoxes = True
                                  lvtemp.FullRowSelect = True
                                  lvtemp.GridLines = True

                                  lvtemp.Tag = s

                                  lvtemp.Columns.Add("OID", 100, HorizontalAlignment.Left)
                                  lvtemp.Columns.Add(LocRM.GetString("myObject"), 200, HorizontalAlignment.Left)
                                  lvtemp.Columns.Add(LocRM.GetString("Depth"), 100, HorizontalAlignment.Left)

                                  lvtemp.Dock = DockStyle.Fill

                                  ' All lists share the same handlers, and with them the sort
                                  ' flags and the inclino check rule.
                                  AddHandler lvtemp.ColumnClick, New ColumnClickEventHandler(AddressOf lvColumnClick)
                                  AddHandler lvtemp.ItemChecked, New ItemCheckedEventHandler(AddressOf lvItemChecked)

                                  'fill with object
                                  For i As Integer = 0 To lSortedByName.Count - 1

                                      ' The OID becomes the item text; GetOIDs parses it back to
                                      ' an integer.
                                      Dim liTemp As New ListViewItem(lSortedByName.Item(i).iOID)

                                      liTemp.SubItems.Add(lSortedByName.Item(i).sObject)

                                      ' Only positive depths get a third cell, so 0 and missing
                                      ' depths show blank.
                                      If lSortedByName.Item(i).dDepth > 0 Then
                                          liTemp.SubItems.Add(lSortedByName.Item(i).dDepth)
                                      End If

                                      lvtemp.Items.Add(liTemp)

                                  Next


                                  Dim tpTemp As New TabPage

                                  tpTemp.Name = "tp" & byNumOftabs
                                  tpTemp.Text = s
                                  tpTemp.Controls.Add(lvtemp)

                                  tcMonitObj.TabPages.Add(tpTemp)

                                  byNumOftabs += 1

                              Next

                              ToolStripProgressBar1.MarqueeAnimationSpeed = 0
                              ssInfo.Text = LocRM.GetString("Ready")

                              StatusStrip1.Refresh()

                              ' Clearing the flag re-enables the list handlers; events raised
                              ' while the lists were filled were ignored.
                              bUploading = False

                              Cursor.Current = Cursors.Default

                          End Sub)

                Catch ex As Exception
                    ' On failure the busy state is undone and the exception message is shown in
                    ' the status bar; the old tabs stay as they were.
                    Me.Invoke(Sub()
                                  ToolStripProgressBar1.MarqueeAnimationSpeed = 0
                                  ssInfo.Text = ex.Message
                                  StatusStrip1.Refresh()
                                  bUploading = False
                                  Cursor.Current = Cursors.Default
                              End Sub)
                Finally
                    ' Runs on success too, where the connection is already closed.
                    conn.Close()
                End Try
                End SyncLock

            End Sub)

    End Sub

    ''' <summary>
    ''' Collects the checked items of every tab list of one kind: "Inclino" takes fInklinoEdit
    ''' lists, "Deformo" takes fDeformoEdit lists, and any other value takes all remaining lists.
    ''' </summary>
    Private Function GetOIDs(ByVal sTypMon As String) As List(Of ObjectTypMon)

        Dim liToReturn As New List(Of ObjectTypMon)

        Dim foundRows() As DataRow

        For Each tp As TabPage In tcMonitObj.TabPages
            For Each ctl As Control In tp.Controls
                Dim lv As ListView = TryCast(ctl, ListView)
                If Not IsNothing(lv) Then

                    foundRows = dtTypMon.Select("myType = '" + lv.Tag.ToString + "'")

                    If sTypMon = "Inclino" Then
                        If foundRows(0)("FormWrite") = "fInklinoEdit" Then
                            For Each oTemp As ListViewItem In lv.CheckedItems
                                Dim oTempObjTypMon As New ObjectTypMon

                                ' The OID is parsed back from the item text written by
                                ' GetAvailData.
                                oTempObjTypMon.iOID = oTemp.SubItems.Item(0).Text
                                oTempObjTypMon.sObject = oTemp.SubItems.Item(1).Text
                                ' The tab text is the type name, so the caller learns which type
                                ' each object came from.
                                oTempObjTypMon.sTypMon = tp.Text

                                liToReturn.Add(oTempObjTypMon)

                            Next
                        End If
                    ElseIf sTypMon = "Deformo" Then
                        If foundRows(0)("FormWrite") = "fDeformoEdit" Then
                            For Each oTemp As ListViewItem In lv.CheckedItems
                                Dim oTempObjTypMon As New ObjectTypMon

                                oTempObjTypMon.iOID = oTemp.SubItems.Item(0).Text
                                oTempObjTypMon.sObject = oTemp.SubItems.Item(1).Text
                                oTempObjTypMon.sTypMon = tp.Text

                                liToReturn.Add(oTempObjTypMon)

                            Next
                        End If
                    Else
                        ' Inclino and deformo lists are skipped in this branch.
                        If foundRows(0)("FormWrite") = "fInklinoEdit" Or foundRows(0)("FormWrite") = "fDeformoEdit" Then

                        Else
                            For Each oTemp As ListViewItem In lv.CheckedItems
                                Dim oTempObjTypMon As New ObjectTypMon

                                oTempObjTypMon.iOID = oTemp.SubItems.Item(0).Text
                                oTempObjTypMon.sObject = oTemp.SubItems.Item(1).Text
                                oTempObjTypMon.sTypMon = tp.Text

                                liToReturn.Add(oTempObjTypMon)
                            Next
                        End If
                    End If
                End If
            Next
        Next

        Return liToReturn

    End Function

    ''' <summary>
    ''' One checked object: its OID, name and monitoring type (tab text).
    ''' </summary>
    Private Structure ObjectTypMon
        Dim iOID As Integer
        Dim sObject As String
        Dim sTypMon As String
    End Structure

    ''' <summary>
    ''' One result row for a list entry; dDepth stays 0 when the row has no depth.
    ''' </summary>
    Private Structure ObjectDepth
        Dim iOID As Integer
        Dim sObject As String
        Dim dDepth As Double
    End Structure

    ''' <summary>
    ''' Inserts the IDs into tmp_sids with a single multi-row statement: for example, [4, 9] gives
    ''' "VALUES (4),(9)". INSERT IGNORE skips rows that clash with existing keys. The caller
    ''' supplies the connection, which must be open for ExecuteNonQuery.
    ''' </summary>
    Public Sub InsertBatchSIDs(myconn As MySqlConnection, sids As List(Of Long))

        Dim sqlstr As String = "INSERT IGNORE INTO tmp_sids (SID) VALUES "
        sqlstr += String.Join(",", sids.Select(Function(s) "(" + s.ToString + ")"))

        Using sqlcmd As New MySqlCommand(sqlstr, myconn)
            sqlcmd.ExecuteNonQuery()
        End Using

    End Sub

End Class
