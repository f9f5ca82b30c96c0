Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports MySql.Data.MySqlClient
Imports MapWinGIS

Partial Public Class fExtenzoEdit
    Inherits System.Windows.Forms.Form

    Private Sub ReadLimits()
        'pomocná fce pro načtení limitů
        Cursor.Current = Cursors.WaitCursor
        ' The grid is unbound and its rows and columns are dropped before re-binding, so columns
        ' from an earlier area or type do not carry over.
        VycistitDGV(dgvLimits)
        dgvLimits.DataSource = Nothing
        dgvLimits.Rows.Clear()
        dgvLimits.Columns.Clear()
        dgvLimits.Refresh()

        'načtení všech vynucených limitů a k nim přidat jen ty nastavené pro moji oblast (jinak se tahaj i managment limity)
        Dim sSQL = "SELECT ParamObjectLimit.LID, Objects_pnts.OID, Objects_pnts.Short_name, Objects_pnts.Area, Objects_pnts.Type, ParamObjectLimit.PID, ParamObjectLimit.Param_name, ParamObjectLimit.Max FROM Objects_pnts LEFT JOIN ParamObjectLimit ON Objects_pnts.OID = ParamObjectLimit.OID" _
            & " WHERE Objects_pnts.Area = @Area AND Objects_pnts.Type = @Type ORDER BY Objects_pnts.OID"

        Dim sQuery As String = sSQL & ";"
        Dim myDA As New MySqlDataAdapter(sQuery, conn)
        ' The area and type are passed as parameters, so whatever text the combo boxes hold goes
        ' in as a value.
        myDA.SelectCommand.Parameters.AddWithValue("@Area", Convert.ToString(cbArea.SelectedItem))
        myDA.SelectCommand.Parameters.AddWithValue("@Type", Convert.ToString(cbMonit.SelectedItem))
        Dim dtMonObjectLim As New DataTable
        dtMonObjectLim.Clear()
        myDA.Fill(dtMonObjectLim)
        ' btSaveDatalog_Click reads the Max cells as text (an empty one clears the limit), so Max is held as text here.
        Dim dtText As DataTable = dtMonObjectLim.Clone
        dtText.Columns("Max").DataType = GetType(String)
        For Each r As DataRow In dtMonObjectLim.Rows : dtText.ImportRow(r) : Next
        dtMonObjectLim = dtText

        'vyfiltruju jazyk
        Dim drs() As DataRow = dtAreaEPSG.Select($"Area = '{cbArea.SelectedItem.ToString.Replace("'", "''")}'")
        ' drs(0) requires the selected area to have a row in dtAreaEPSG; with no match this throws
        ' before the parameter query runs.
        Dim Lang As String = drs(0)("Lang")

        'načtení všech parametrů z očekávané hodnoty
        sSQL = "SELECT PID, Param_name, Unit_soil" _
            & " FROM Parameter_" & Lang _
            & " WHERE Uni_name = 'displacement';"

        ' Lang picks the Parameter_ table; only parameters whose Uni_name is 'displacement' are
        ' loaded.
        sQuery = sSQL
        myDA = New MySqlDataAdapter(sQuery, conn)
        Dim dtDisplacement As New DataTable
        dtDisplacement.Clear()
        myDA.Fill(dtDisplacement)

        ' Without a displacement parameter, points without a limit cannot be given one, so the
        ' grid is left empty.
        If dtDisplacement.Rows.Count = 0 Then
            'jsou nastaveny nějaké limity, které nemaj vazbu na e-kyblík - nelze z řádku import zjistit limity
            MsgBox(LocRM.GetString("sMsg2_fExtenzoEdit") & ".", vbExclamation + vbOKOnly, LocRM.GetString("sLbl1_fExtenzoEdit"))
            Exit Sub
        End If

        'pokud nejsou podle vazby na laboratoř, tak tam přidám alespoň správný parametr..poresim pak pri importu
        For i = 0 To dtMonObjectLim.Rows.Count - 1
            ' The LEFT JOIN returns a point even when it has no limit row, with PID and Param_name
            ' null. Such rows get the first displacement parameter so every point shows a
            ' parameter to set a limit for.
            If IsDBNull(dtMonObjectLim.Rows(i)("Param_name")) OrElse dtMonObjectLim.Rows(i)("Param_name") = "" Then
                dtMonObjectLim.Rows(i)("PID") = dtDisplacement.Rows(0)("PID")
                dtMonObjectLim.Rows(i)("Param_name") = dtDisplacement.Rows(0)("Param_name")
            End If
        Next


        'připojíme datagridview
        dgvLimits.DataSource = dtMonObjectLim

        'zamknu eo řádky
        For i = 0 To dgvLimits.Columns.Count - 2
            dgvLimits.Columns(i).ReadOnly = True
        Next

        'nastavení units
        Dim units As String = "-"
        ' The unit comes from the first displacement parameter and "-" is used when it is null.
        ' For example, Unit_soil "mm" gives the header LimitValue text followed by "(mm)".
        If Not IsDBNull(dtDisplacement.Rows(0)("Unit_soil")) Then units = dtDisplacement.Rows(0)("Unit_soil")

        ' These indices follow the SELECT order: 0 LID, 1 OID, 2 Short_name, 3 Area, 4 Type, 5
        ' PID, 6 Param_name, 7 Max.
        dgvLimits.Columns(2).HeaderText = LocRM.GetString("myName")
        dgvLimits.Columns(3).HeaderText = LocRM.GetString("Area")
        dgvLimits.Columns(4).HeaderText = LocRM.GetString("myType")
        dgvLimits.Columns(6).HeaderText = LocRM.GetString("Parameter")
        dgvLimits.Columns(7).HeaderText = LocRM.GetString("LimitValue") & "(" & units & ")"
        Cursor.Current = Cursors.Default
    End Sub

    Private Function CheckInput() As Boolean
        'vstupy a parametry měřících bodů a sond
        myStatusLabel.Text = LocRM.GetString("sMsg16_fAdd_Object")
        Refresh()

        'prázdnost vstupní jednotky
        If IsNothing(cbArea.SelectedItem) Then
            MsgBox(LocRM.GetString("sLbl2_fAdd_TypMon") + ".", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, LocRM.GetString("sLbl1_fExtenzoEdit"))
            Return False
        End If

        'prázdnost vstupní jednotky
        If IsNothing(cbMonit.SelectedItem) Then
            MsgBox(LocRM.GetString("sMsg5_fAdd_Object") + ".", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, LocRM.GetString("sLbl1_fExtenzoEdit"))
            Return False
        End If

        'zda není prázdný název a souřadnice X,Y - v těchto názvech musí být vyplněný náz a xy v double
        If tbName.Text = "" Or tbX.Text = "" Or tbY.Text = "" Then

            MsgBox(LocRM.GetString("sMsg1_fAdd_Object") + ".", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, LocRM.GetString("sLbl1_fExtenzoEdit"))
            Return False
        Else
            'zadán název, X i Y, ale může tam být znak, který nelze použít pro název
            Dim ch() As Char = ("+?:*/\|¨@#$%^&()!¤={}[]°ˇ´';<>,").ToArray

            'kontrola na nezákonné znaky
            For Each c In ch
                If tbName.Text.Contains(c) Then

                    'není povolený znak
                    MsgBox(LocRM.GetString("sMsg6_fAdd_Object"), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, LocRM.GetString("sLbl1_fExtenzoEdit"))

                    'focus na chybnou TB
                    tbName.Focus()
                    tbName.SelectAll()
                    Return False
                End If
            Next

            'reserved name: Monitoring_Objects
            If sKeyWords.Contains(tbName.Text.ToUpper) Then
                'reserved názvy
                MsgBox(LocRM.GetString("sMsg4_fAdd_Object") + ".", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, LocRM.GetString("sLbl1_fExtenzoEdit"))
                Return False
            End If

            ' IsNumeric follows the current culture, so the accepted decimal separator depends on
            ' regional settings.
            If Not IsNumeric(tbX.Text) Or Not IsNumeric(tbY.Text) Then
                'transform X,Y to double
                MsgBox(LocRM.GetString("sMsg2_fAdd_Object") + ".", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, LocRM.GetString("sLbl1_fExtenzoEdit"))
                Return False
            End If
        End If

        'absolutní nadmořská výška a datum
        If tbRL.Text = "" Then
            'není nutné
        Else
            If Not IsNumeric(tbRL.Text) Then
                'transform to double
                MsgBox(LocRM.GetString("sMsg2_fAdd_Object") + ".", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, LocRM.GetString("sLbl1_fExtenzoEdit"))
                Return False

            ElseIf Not IsDate(tbDatRL.Text) Then
                'without date
                MsgBox(LocRM.GetString("sMsg8_fBHinfo") + ".", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, LocRM.GetString("sLbl1_fExtenzoEdit"))
                Return False

            End If
        End If

        ' This block and the one above check the same pair. Filling in either the elevation or the
        ' date makes both required: a numeric elevation and a valid date.
        If tbDatRL.Text = "" Then
            'není nutné
        Else
            If Not IsNumeric(tbRL.Text) Then
                'transform to double
                MsgBox(LocRM.GetString("sMsg2_fAdd_Object") + ".", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, LocRM.GetString("sLbl1_fExtenzoEdit"))
                Return False

            ElseIf Not IsDate(tbDatRL.Text) Then
                'without date
                MsgBox(LocRM.GetString("sMsg8_fBHinfo") + ".", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, LocRM.GetString("sLbl1_fExtenzoEdit"))
                Return False

            End If
        End If

        If tbDepth.Text = "" Then
            'není nutné
        Else
            If Not IsNumeric(tbDepth.Text) Then
                'transform depth/alt to double
                MsgBox(LocRM.GetString("sMsg24_fInklinoEdit") + ".", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, LocRM.GetString("sLbl1_fExtenzoEdit"))
                Return False

            End If
        End If

        If tbStationing.Text = "" Then
            'není nutné
        Else
            If Not IsNumeric(tbStationing.Text) Then
                'transform depth/alt to double
                MsgBox(LocRM.GetString("sMsg25_fInklinoEdit") + ".", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, LocRM.GetString("sLbl1_fExtenzoEdit"))
                Return False

            End If
        End If


        'vstupy jsou Ok
        Return True
    End Function

    Private Function PasteClipboard() As DataTable
        'create the datatable here
        Dim myDataTable As New DataTable()

        Try
            'first set the format you want, everything will be converted
            'to a string
            '...so here I set the DataType of each DataColumn to string
            Dim isFirstRow As Boolean = True

            'get the text in the clipboard
            Dim s As String = Clipboard.GetText()

            ' With no text on the clipboard the result is Nothing rather than an empty table, so
            ' callers must check for Nothing.
            If s.Length = 0 Then
                'nothing in the clipboard!
                Beep()
                Return Nothing
            End If

            'split it into lines
            Dim tableRows As String() = s.Split(ControlChars.Cr)

            'parse each line in the string into the dt
            For Each dr As String In tableRows
                'split the row at the tabs into a temporary array
                Dim drRowArray As String() = dr.TrimStart(ControlChars.Lf).Split(ControlChars.Tab)

                'based on the first row, recreate the datatype for each column
                'the number of columns will be determined by the number of items
                'of data in the first row
                If isFirstRow Then
                    ' The first line fixes the column count. For example, a first line of 4
                    ' tab-separated values gives the columns Column0 to Column3.
                    For i As Integer = 0 To drRowArray.GetLength(0) - 1
                        'create a new datacolumn for every item in the first row
                        Dim dc As New DataColumn()

                        dc.ColumnName = LocRM.GetString("Column") & i

                        dc.DataType = System.Type.GetType("System.String")

                        'add the new column to the datatable
                        myDataTable.Columns.Add(dc)
                    Next

                    isFirstRow = False
                End If

                'now add the values to the dt just like the column
                'header code, except now loop through the TableRows
                'and not the columns
                If drRowArray.Length = myDataTable.Columns.Count Then
                    ' An empty line only reaches this point when the table has one column.
                    If drRowArray.Length = 1 And drRowArray(0) = "" Then
                        'pokud je řádek prázdný
                    Else
                        Dim newDR As DataRow = myDataTable.NewRow

                        For i As Integer = 0 To drRowArray.GetLength(0) - 1
                            newDR(i) = drRowArray(i)
                        Next

                        myDataTable.Rows.Add(newDR)
                    End If
                End If
            Next

        Catch ex As FormatException
            'handle the error here
            MsgBox(LocRM.GetString("sMsg5_fASCIIDataImportOption"), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, LocRM.GetString("sLbl1_fExtenzoEdit"))

            'return nothing
            Return Nothing
        End Try

        'send the dt back
        Return myDataTable
    End Function

    Private Sub FillDGVBatchBHs(ByVal dtInput As DataTable)
        'pomocná fce pro přidání měřících bodů a jejich parametrů do datagridview
        dgvBatchBHs.DataSource = Nothing
        dgvBatchBHs.Rows.Clear()
        dgvBatchBHs.Columns.Clear()
        dgvBatchBHs.EditMode = DataGridViewEditMode.EditOnEnter

        'ziskání monit. parametrů
        Dim drs() As DataRow

        'pridani sloupcu jako v dtInput
        For i = 0 To dtInput.Columns.Count - 1
            dgvBatchBHs.Columns.Add("Col" & i + 1, "")
            ' Sorting is disabled so row 0, the mapping row, stays on top.
            dgvBatchBHs.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
        Next

        'HlavnI řádek
        dgvBatchBHs.Rows.Add(1)

        'do r0 budu davat list hodnot
        Dim cell As DataGridViewComboBoxCell
        For i = 0 To dtInput.Columns.Count - 1
            cell = New DataGridViewComboBoxCell
            ' Row 0 holds one combo box per input column, where the user chooses what that column
            ' means.
            dgvBatchBHs.Rows(0).Cells(i) = cell
        Next

        'nejprve vyfiltruju, že existuje parametr displacement
        drs = dtParameters.Select("Uni_name = 'displacement'")

        If drs.Count = 0 Then
            myStatusLabel.Text = LocRM.GetString("sMsg2_fExtenzoEdit")
            myStatusLabel.ForeColor = Color.Red
        Else
            myStatusLabel.ForeColor = Color.Black
        End If

        'vyplnění sloupců v horním hlavním řádku
        For i = 0 To dtInput.Columns.Count - 1
            cell = New DataGridViewComboBoxCell
            cell = DirectCast(dgvBatchBHs.Rows(0).Cells(i), DataGridViewComboBoxCell)

            cell.Items.Add(LocRM.GetString("sLbl13_fASCIIDataImportOption"))
            cell.Items.Add(LocRM.GetString("myName"))
            cell.Items.Add("Longitude_X")
            cell.Items.Add("Latitude_Y")
            cell.Items.Add(LocRM.GetString("sLbl6_fAdd_Object"))
            cell.Items.Add(LocRM.GetString("myDate"))
            cell.Items.Add(LocRM.GetString("Depth"))
            cell.Items.Add(LocRM.GetString("Stationing"))
            cell.Items.Add(LocRM.GetString("Description"))
            ' The limit item is offered only when dtParameters has at least one displacement row.
            If drs.Count > 0 Then
                cell.Items.Add(LocRM.GetString("LimitValue") & " - " & drs(0)("Param_name").ToString)
            End If
        Next

        'vyplněním hlavní sloupců v druhém řádku
        For i = 0 To dtInput.Rows.Count - 1
            'celková nová
            dgvBatchBHs.Rows.Add(1)
            'prvky v rámci jedné nové
            For j = 0 To dtInput.Columns.Count - 1
                ' Data starts at grid row 1, so input row i goes to grid row i + 1. The first
                ' input row is treated as the header.
                dgvBatchBHs.Rows(i + 1).Cells(j).Value = dtInput.Rows(i)(j)
            Next

            ' Only row 0 can be edited, and with EditOnEnter its combo box opens on the first
            ' click.
            dgvBatchBHs.Rows(i + 1).ReadOnly = True
        Next


        'automatická detekce hodnoty v combech v r0 - dt načtený ze struktury fPieList z pvodního dgvBHs - sloupce jsou ale pojmenované stejně
        For i = 0 To dtInput.Columns.Count - 1
            Dim mycombo As New DataGridViewComboBoxCell

            mycombo = dgvBatchBHs.Rows(0).Cells(i)

            Dim gotvalue As Boolean = False

            'sem se uloží aktuální header z r1 tohoto sloupce
            For j = 0 To mycombo.Items.Count - 1
                ' A column whose header text in row 1 equals one of the combo items is pre-mapped
                ' to that item. Any other column falls back to the first item.
                If dtInput.Rows.Count > 0 AndAlso mycombo.Items(j) = dgvBatchBHs.Rows(1).Cells(i).Value Then
                    gotvalue = True
                    Exit For
                End If
            Next

            If gotvalue Then
                'je v seznamu podporovaných hodnot header z prvního řádku
                mycombo.Value = dgvBatchBHs.Rows(1).Cells(i).Value
            Else
                'není v seznamu podporovaných hodnot header z prvního řádku
                mycombo.Value = mycombo.Items(0)
            End If
        Next

        dgvBatchBHs.Rows(0).HeaderCell.Value = LocRM.GetString("Parameter")
        If dtInput.Rows.Count > 0 Then dgvBatchBHs.Rows(1).HeaderCell.Value = LocRM.GetString("Header")

        dgvBatchBHs.RowHeadersWidth = 80
        dgvBatchBHs.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        ' The grid's own column headers are left blank and kept low, because rows 0 and 1 carry
        ' the mapping and the header text.
        dgvBatchBHs.ColumnHeadersHeight = 12
    End Sub

End Class
