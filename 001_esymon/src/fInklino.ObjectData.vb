' Loads the data for the object identified by iOID from MySQL into the form's fields and controls.
' GetObjectInfo returns the object's name, azimuth, depth and latest RL as a list indexed by
' position. ZiskejTabulkuDat fills dtInputTable from the per-user view, chooses Horizontal or
' Vertical from the unit of the first parameter, and for Vertical adds derived total and angle
' rows before filling the depth, date and parameter combo boxes and the date pickers.
' ZjistiAreaTypMonit stores area, type and name in fields and sets the operating selector. The
' default combo selections depend on a blank item being added at index 0 first.
Imports MySql.Data.MySqlClient

Partial Public Class fInklino
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Zjištění informací o objektu
    ''' </summary>
    Private Function GetObjectInfo() As List(Of String)
        ' Positions are fixed: 0 short name, 1 azimuth, 2 depth, 3 latest RL. Missing values
        ' become "" so the list always has four items.
        Dim myList As New List(Of String)

        Dim sql1 = "SELECT Short_name, Azimuth, Depth FROM Objects_pnts WHERE OID = " & iOID & ";"
        Dim da1 As New MySqlDataAdapter(sql1, conn)
        Dim dt1 As New DataTable
        dt1.Clear()
        da1.Fill(dt1)

        ' Requires an Objects_pnts row for iOID; on an empty table Rows(0) throws.
        myList.Add(dt1.Rows(0).Item("Short_name"))
        If IsDBNull(dt1.Rows(0).Item("Azimuth")) = False Then
            myList.Add(dt1.Rows(0).Item("Azimuth"))
        Else
            myList.Add("")
        End If
        If IsDBNull(dt1.Rows(0).Item("Depth")) = False Then
            myList.Add(dt1.Rows(0).Item("Depth"))
        Else
            ' A missing depth shows a critical message and closes the form, but "" is still added
            ' so index 2 exists.
            MsgBox(LocRM.GetString("sMsg3_fInklino"), MsgBoxStyle.Critical, LocRM.GetString("sLbl35_fMap"))
            Me.Close()
            myList.Add("")
        End If

        ' Descending date order puts the most recent RL in Rows(0); with no rows, index 3 is "".
        Dim sql2 = "SELECT RL FROM ObjectsRL WHERE OID = " & iOID & " ORDER BY myDate DESC;"
        Dim da2 As New MySqlDataAdapter(sql2, conn)
        Dim dt2 As New DataTable
        dt2.Clear()
        da2.Fill(dt2)
        If dt2.Rows.Count > 0 Then
            myList.Add(dt2.Rows(0).Item("RL"))
        Else
            myList.Add("")
        End If

        Return myList
    End Function

    Private Sub ZiskejTabulkuDat()
        ' DATE_FORMAT yields a culture-independent text such as year-month-day_hour-minute-second.
        ' It becomes part of the grouping key and is parsed back with the matching
        ' "yyyy-MM-dd_HH-mm-ss" pattern.
        Dim sql1 = "SELECT OID, Object, myDate, DATE_FORMAT(myDate,'%Y-%m-%d_%H-%i-%s') AS myDate_str" &
            ", Parameter, Depth, ValPar FROM vSampleValue_" & UserName &
            " WHERE OID = " & iOID & " ORDER BY myDate, Parameter, Depth;"

        Dim da1 As New MySqlDataAdapter(sql1, conn)
        ' A new table on each call, so rows from an earlier load are dropped.
        dtInputTable = New DataTable
        dtInputTable.Clear()
        da1.Fill(dtInputTable)

        ' With no rows, the combo boxes, pickers and defaults stay unset.
        If dtInputTable.Rows.Count = 0 Then Exit Sub

        ' The type is decided from the first row's parameter only: if its Uni_name in dtParameters
        ' contains "displacement" it is Horizontal. A matching dtParameters row must exist, or
        ' dataRows(0) throws.
        Dim dataRows = dtParameters.Select("Param_name = '" & dtInputTable.Rows(0).Item("Parameter") & "'")
        If dataRows(0).Item("Uni_name").ToString.Contains("displacement") Then
            sTypInklino = "Horizontal"
            rbCumulative.Text = LocRM.GetString("sLbl4_fInklino")
            rbIncremental.Text = LocRM.GetString("sLbl10_fInklino")
        Else
            sTypInklino = "Vertical"
            rbCumulative.Text = LocRM.GetString("sLbl4_fInklino")   ' "Cumulative"
            rbIncremental.Text = LocRM.GetString("sLbl5_fInklino")  '"Incremental"
        End If

        ' Pokud je třeba dopočítat hodnoty absolutního posunu a jeho sklonu
        ' ========================================================================

        If sTypInklino = "Vertical" Then
            ' 1) Vytvoříme pomocný slovník pro skupinování
            Dim pivotSource As New Dictionary(Of String, Dictionary(Of String, Double))

            ' Groups rows by OID|date text|depth, so each key collects one value per parameter
            ' name. A repeated parameter for the same key overwrites the earlier value.
            For Each row As DataRow In dtInputTable.Rows
                Dim key = row.Field(Of Integer)("OID").ToString() & "|" &
                          row.Field(Of String)("myDate_str") & "|" &
                          row.Field(Of Double)("Depth").ToString()

                If Not pivotSource.ContainsKey(key) Then
                    pivotSource(key) = New Dictionary(Of String, Double)
                End If

                Dim paramName = row.Field(Of String)("Parameter")
                Dim val = row.Field(Of Double)("ValPar")
                pivotSource(key)(paramName) = val
            Next

            ' 2) Projdeme všechny unikátní hloubko-datové kombinace
            For Each comboItem In pivotSource.Keys _
                .Select(Function(k)
                            ' The key parts are turned back into typed values; Depth is read with
                            ' CDbl in the same culture that formatted it with ToString.
                            Dim parts = k.Split("|"c)
                            Return New ComboKey With {
                        .OID = CInt(parts(0)),
                        .myDate_str = parts(1),
                        .Depth = CDbl(parts(2))
                        }
                        End Function).ToList()

                ' Zjistíme hodnoty CumA/CumB/IncA/IncB
                Dim lookupKey = comboItem.OID.ToString() & "|" & comboItem.myDate_str & "|" & comboItem.Depth.ToString()
                Dim vals = pivotSource(lookupKey)

                ' A missing component counts as 0, so a combination with only CumA still gets
                ' totals.
                Dim cumA = If(vals.ContainsKey("CumA"), vals("CumA"), 0.0)
                Dim cumB = If(vals.ContainsKey("CumB"), vals("CumB"), 0.0)
                Dim incA = If(vals.ContainsKey("IncA"), vals("IncA"), 0.0)
                Dim incB = If(vals.ContainsKey("IncB"), vals("IncB"), 0.0)

                ' Výpočet absolutního posunu
                Dim cumTotal = Math.Sqrt(cumA * cumA + cumB * cumB)
                ' Atan2 gives degrees in -180..180, measured from the A axis toward B. Example:
                ' cumA 3, cumB 4 gives total 5 and angle about 53.13.
                Dim cumAngle = Math.Atan2(cumB, cumA) * 180 / Math.PI
                Dim incTotal = Math.Sqrt(incA * incA + incB * incB)
                Dim incAngle = Math.Atan2(incB, incA) * 180 / Math.PI

                ' Přidáme 4 nové řádky do dtInputTable (CumTotal, CumAngle, IncTotal, IncAngle)
                Dim calcMap = New Dictionary(Of String, Double) From {
                    {"CumTotal", cumTotal},
                    {"CumAngle", cumAngle},
                    {"IncTotal", incTotal},
                    {"IncAngle", incAngle}
                }

                ' Each combination adds four rows with parameters CumTotal, CumAngle, IncTotal and
                ' IncAngle, all with the same OID, date and depth.
                For Each kvp As KeyValuePair(Of String, Double) In calcMap
                    Dim newRow = dtInputTable.NewRow()
                    newRow("OID") = comboItem.OID
                    ' The object name is taken from the first row whose Object is not null,
                    ' scanning the whole table for every new row.
                    newRow("Object") = dtInputTable.AsEnumerable() _
                                        .Where(Function(r) r.Field(Of String)("Object") IsNot Nothing) _
                                        .Select(Function(r) r.Field(Of String)("Object")) _
                                        .FirstOrDefault()
                    ' The date comes from the text key, so derived rows keep time only to whole
                    ' seconds.
                    Dim d2 = DateTime.ParseExact(comboItem.myDate_str, "yyyy-MM-dd_HH-mm-ss", Globalization.CultureInfo.InvariantCulture)
                    newRow("myDate") = d2
                    newRow("myDate_str") = comboItem.myDate_str
                    newRow("Depth") = comboItem.Depth
                    newRow("Parameter") = kvp.Key
                    newRow("ValPar") = kvp.Value
                    dtInputTable.Rows.Add(newRow)
                Next
            Next
        End If

        ' Seznam hloubek a dat
        ' ========================================================================

        Dim sDepth As New List(Of String) ' vložení hloubek do Listu
        Dim dDate As New List(Of Date)  ' Vložení dat do Listu
        Dim sParameter As New List(Of String)  ' Vložení dat do Listu
        For i = 0 To dtInputTable.Rows.Count - 1
            ' Commas become dots so depths show a dot decimal whatever the culture; identical
            ' depths collapse in the Distinct below.
            sDepth.Add(dtInputTable.Rows(i).Item("Depth").ToString.Replace(","c, "."c))
            ' The stored value is converted to text and parsed back with Date.Parse under the
            ' current culture.
            dDate.Add(Date.Parse(dtInputTable.Rows(i).Item("myDate")))
            sParameter.Add(dtInputTable.Rows(i).Item("Parameter"))
        Next

        ' Vložení neopakujících se hloubek do Combo boxu
        Dim sDepthDistinct = sDepth.Distinct().ToList
        For i = 0 To sDepthDistinct.Count - 1
            cbDepth.Items.Add(sDepthDistinct(i))
        Next

        ' Datum
        ' Vložení neopakujících se datumů do Combo boxu
        Dim dDateDistinct = (From d In dDate Select d).Distinct().ToList()
        ' The blank entry keeps index 0 empty, so real dates start at index 1.
        cbDate.Items.Add("")    ' Tato záložka ve ComboBoxu je prázdná

        For i = 0 To dDateDistinct.Count - 1
            cbDate.Items.Add(Format(dDateDistinct(i), "yyyy-MM-dd HH:mm:ss"))
        Next
        ' Hodnoty v dateTimePickr pro časový rozsah time serie
        dtpFrom.Value = dDate.Min
        ' The pickers span the earliest to the latest date, and dMinDate/dMaxDate keep that range.
        dtpTo.Value = dDate.Max
        dMinDate = dDate.Min
        dMaxDate = dDate.Max

        ' Parameter
        ' Vložení neopakujících se parametrů do Combo boxu
        Dim sParameterDistinct = (From s In sParameter Select s).Distinct().ToList
        ' A blank entry at index 0 here too; the first real parameter is at index 1.
        cbParameter.Items.Add("")   ' Tato záložka je prázdná
        For i = 0 To sParameterDistinct.Count - 1
            cbParameter.Items.Add(sParameterDistinct(i))
        Next

        '======================================================
        ' Nastavení defaultní Hloubky na nejhlubší pozici
        If dDepth = 0 Then
            ' Only when dDepth is still 0 is it raised to the greatest depth in the table; a
            ' preset nonzero depth is kept.
            For i = 0 To dtInputTable.Rows.Count - 1
                If dDepth < dtInputTable.Rows(i).Item("Depth") Then
                    dDepth = dtInputTable.Rows(i).Item("Depth")
                End If
            Next
        End If

        ' Nastavení defaultního datumu na nejstarší datum z Combo boxu: cbDate
        If sTypInklino = "Vertical" Then
            ' Vertical selects the first real date, the oldest because rows were read in date
            ' order, with a blank parameter. Horizontal selects a blank date with the first
            ' parameter.
            cbDate.SelectedItem = cbDate.Items(1)
            cbParameter.SelectedItem = cbParameter.Items(0)
        Else ' Typ Inklina = "Horizontal"
            cbDate.SelectedItem = cbDate.Items(0)
            cbParameter.SelectedItem = cbParameter.Items(1)
        End If
    End Sub


    Public Sub ZjistiAreaTypMonit()
        Dim sql1 = "SELECT Short_name, Area, Type, Operating FROM Objects_pnts WHERE OID = " & iOID & ";"
        Dim da1 As New MySqlDataAdapter(sql1, conn)
        Dim dt1 As New DataTable
        dt1.Clear()
        da1.Fill(dt1)

        ' The fields change only when the object row exists, and the operating flag is applied
        ' only for exactly one row.
        If dt1.Rows.Count > 0 Then
            sArea = dt1.Rows(0).Item("Area")
            sMonitor = dt1.Rows(0).Item("Type")
            sBHname = dt1.Rows(0).Item("Short_name")
            If dt1.Rows.Count = 1 Then
                ' Operating true or 1 selects index 0; anything else selects index 1.
                If dt1.Rows(0).Item("Operating") = True OrElse dt1.Rows(0).Item("Operating") = 1 Then
                    tsmiOperating.SelectedIndex = 0
                Else
                    tsmiOperating.SelectedIndex = 1
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Založení záhlaví v levém sloupci
    ''' </summary>
    Private Sub GenerateNumOfRow_zero(ByVal dgv As DataGridView)
        Dim i As Integer
        For i = 0 To dgv.Rows.Count - 1
            ' Row headers count from zero, so the first row shows "0", and the header column is
            ' widened to 60 pixels.
            dgv.Rows(i).HeaderCell.Value = Format(i, "0")
        Next
        dgv.RowHeadersWidth = 60
    End Sub
End Class
