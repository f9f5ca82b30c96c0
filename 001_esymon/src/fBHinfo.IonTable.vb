' Builds an ion table for one sampled object from the rows of dtData4Geochem, for one date or
' across all dates. Each major ion's stored value becomes a ValConc through a fixed divisor,
' sometimes with a multiplier. The loop keeps cation and anion totals and the Na+K and Cl+NO3
' sums, and adds three derived rows. A last pass turns each ion into a percentage of its group
' total in ProConc. The function reads dtData4Geochem, dDatesGeochem and sAggregate from the form,
' so these must be filled before the call, and it returns Nothing unless exactly seven counted
' ions were found.
Imports MySql.Data.MySqlClient
Imports System.Globalization
Imports System.Math
Imports Renci.SshNet

Partial Public Class fBHinfo
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' sObject is matched against the Object column. sAggreg is prefixed to "ValPar" to pick the
    ''' value column, so an empty sAggreg reads "ValPar" itself. dDate is used only in the
    ''' single-date branch. When omitted it is Nothing, which is DateTime.MinValue, and that would
    ''' match no stored date.
    ''' </summary>
    Public Function CreateTab4GeochemVrt(ByVal sObject As String, ByVal sAggreg As String, Optional ByVal dDate As DateTime = Nothing) As DataTable
        Dim rowsFilter() As DataRow
        Dim tNew = New DataTable()
        Dim columnnew As DataColumn
        Dim rowNew As DataRow
        ' dtotCat sums converted Na, K, Ca and Mg, and dtotAn sums Cl, HCO3 and SO4. dNaK and
        ' dCl_NO3 feed the derived rows, and dCl_NO3 also takes NO3 and NO3-N. dRMax is the
        ' largest of selected values and feeds the Max row.
        Dim dRMax, dNaK, dCl_NO3, dtotCat, dtotAn As Double
        ' iCount goes up only for Na, K, Ca, Mg, Cl, HCO3 and SO4. The final check needs it to be
        ' exactly 7.
        Dim iCount As Integer = 0
        Dim dVal0 As Double = 0
        Dim bAggrExist As Boolean

        ' The flag comes from the form-level sAggregate, not from the sAggreg argument. It decides
        ' both which filter is used and whether "<" readings are zeroed.
        If sAggregate = "" Then bAggrExist = False Else bAggrExist = True

        tNew.Clear()
        ' Six columns are defined: Parameter, ValConc, ProConc, Poradi, MinOfDate and MaxOfDate.
        ' ProConc stays empty until the percentage pass after all rows, including the derived
        ' ones, exist.
        columnnew = New DataColumn()
        columnnew.ColumnName = "Parameter"
        columnnew.DataType = Type.GetType("System.String")
        tNew.Columns.Add(columnnew)

        columnnew = New DataColumn()
        columnnew.ColumnName = "ValConc"
        columnnew.DataType = Type.GetType("System.Double")
        tNew.Columns.Add(columnnew)

        columnnew = New DataColumn()
        columnnew.ColumnName = "ProConc"
        columnnew.DataType = Type.GetType("System.Double")
        tNew.Columns.Add(columnnew)

        columnnew = New DataColumn()
        columnnew.ColumnName = "Poradi"
        columnnew.DataType = Type.GetType("System.Double")
        tNew.Columns.Add(columnnew)

        columnnew = New DataColumn()
        columnnew.ColumnName = "MinOfDate"
        columnnew.DataType = Type.GetType("System.DateTime")
        tNew.Columns.Add(columnnew)

        columnnew = New DataColumn()
        columnnew.ColumnName = "MaxOfDate"
        columnnew.DataType = Type.GetType("System.DateTime")
        tNew.Columns.Add(columnnew)

        dRMax = 0
        dNaK = 0
        dCl_NO3 = 0
        dtotCat = 0
        dtotAn = 0


        ' A single date is picked only when no aggregate is set and dDatesGeochem holds more than
        ' one entry. With one entry or an aggregate set, every row of the object is used and dDate
        ' is ignored.
        If bAggrExist = False And dDatesGeochem.Length > 1 Then
            ' The date literal carries milliseconds, so myDate must equal dDate to the
            ' millisecond. Otherwise nothing matches and the function returns Nothing.
            rowsFilter = dtData4Geochem.Select("Object='" & sObject & "' and myDate=#" & dDate.ToString("yyyy-MM-dd HH:mm:ss.fff") & "#")
            ' The table name joins the object and the date in the current culture's short date
            ' pattern, for example "X, 3/5/2020" under an en-US culture.
            tNew.TableName = sObject & ", " & dDate.ToString(CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern)
        Else
            rowsFilter = dtData4Geochem.Select("Object='" & sObject & "'")
            tNew.TableName = sObject
        End If

        ' Leaving early here also protects the derived rows below, which read rowsFilter(0).
        If rowsFilter.Length = 0 Then
            Return Nothing
        End If

        ' Parameter names are lowercased, so "Na", "NA" and "na" all match. Names not listed in
        ' the Select Case are skipped silently.
        For i As Integer = 0 To rowsFilter.Count - 1
            Select Case rowsFilter(i)("Parameter").ToString.ToLower
                Case "na"
                    rowNew = tNew.NewRow
                    rowNew("Parameter") = rowsFilter(i)("Parameter").ToString
                    rowNew("Poradi") = 10

                    ' Every case uses this same pattern. Without aggregation, a row whose Operator
                    ' is "<" counts as 0. With aggregation, the stored aggregate value is used as
                    ' it is, whatever the operator.
                    If bAggrExist = False Then
                        If rowsFilter(i)("Operator") = "<" Then
                            dVal0 = 0
                        Else
                            dVal0 = rowsFilter(i)(sAggreg & "ValPar")
                        End If
                    Else
                        dVal0 = rowsFilter(i)(sAggreg & "ValPar")
                    End If

                    ' Na is divided without a charge factor. It feeds both the cation total and
                    ' the Na+K sum, for example 60 / 23 ≈ 2.61.
                    rowNew("ValConc") = dVal0 / 23
                    ' The dates are copied as text into DateTime columns, and the DataRow converts
                    ' them back on assignment.
                    rowNew("MinOfDate") = rowsFilter(i)("MinOfDate").ToString
                    rowNew("MaxOfDate") = rowsFilter(i)("MaxOfDate").ToString
                    tNew.Rows.Add(rowNew)
                    ' Na enters the cation total and the Na+K sum but never competes alone for
                    ' dRMax. Only the Na+K sum does, after the loop.
                    dtotCat = dtotCat + dVal0 / 23
                    dNaK = dNaK + dVal0 / 23
                    iCount = iCount + 1
                Case "k"
                    rowNew = tNew.NewRow
                    rowNew("Parameter") = rowsFilter(i)("Parameter").ToString
                    rowNew("Poradi") = 11
                    If bAggrExist = False Then
                        If rowsFilter(i)("Operator") = "<" Then
                            dVal0 = 0
                        Else
                            dVal0 = rowsFilter(i)(sAggreg & "ValPar")
                        End If
                    Else
                        dVal0 = rowsFilter(i)(sAggreg & "ValPar")
                    End If

                    ' K uses the same path as Na. For example, 7.82 / 39.1 = 0.2, which is added
                    ' to both dtotCat and dNaK.
                    rowNew("ValConc") = dVal0 / 39.1
                    rowNew("MinOfDate") = rowsFilter(i)("MinOfDate").ToString
                    rowNew("MaxOfDate") = rowsFilter(i)("MaxOfDate").ToString
                    tNew.Rows.Add(rowNew)
                    dtotCat = dtotCat + dVal0 / 39.1
                    dNaK = dNaK + dVal0 / 39.1
                    iCount = iCount + 1
                Case "ca"
                    rowNew = tNew.NewRow
                    rowNew("Parameter") = rowsFilter(i)("Parameter").ToString
                    rowNew("Poradi") = 1
                    If bAggrExist = False Then
                        If rowsFilter(i)("Operator") = "<" Then
                            dVal0 = 0
                        Else
                            dVal0 = rowsFilter(i)(sAggreg & "ValPar")
                        End If
                    Else
                        dVal0 = rowsFilter(i)(sAggreg & "ValPar")
                    End If

                    ' Ca is doubled before dividing: 80.2 * 2 / 40.1 = 4.0. Unlike Na and K, it
                    ' competes on its own for dRMax.
                    rowNew("ValConc") = dVal0 * 2 / 40.1
                    rowNew("MinOfDate") = rowsFilter(i)("MinOfDate").ToString
                    rowNew("MaxOfDate") = rowsFilter(i)("MaxOfDate").ToString
                    tNew.Rows.Add(rowNew)
                    dtotCat = dtotCat + dVal0 * 2 / 40.1
                    If dVal0 * 2 / 40.1 > dRMax Then
                        dRMax = dVal0 * 2 / 40.1
                    End If
                    iCount = iCount + 1
                Case "mg"
                    rowNew = tNew.NewRow
                    rowNew("Parameter") = rowsFilter(i)("Parameter").ToString
                    rowNew("Poradi") = 2
                    If bAggrExist = False Then
                        If rowsFilter(i)("Operator") = "<" Then
                            dVal0 = 0
                        Else
                            dVal0 = rowsFilter(i)(sAggreg & "ValPar")
                        End If
                    Else
                        dVal0 = rowsFilter(i)(sAggreg & "ValPar")
                    End If

                    ' Mg follows the Ca pattern: 24.3 * 2 / 24.3 = 2.0, which goes to dtotCat and
                    ' is a dRMax candidate.
                    rowNew("ValConc") = dVal0 * 2 / 24.3
                    rowNew("MinOfDate") = rowsFilter(i)("MinOfDate").ToString
                    rowNew("MaxOfDate") = rowsFilter(i)("MaxOfDate").ToString
                    tNew.Rows.Add(rowNew)
                    dtotCat = dtotCat + dVal0 * 2 / 24.3
                    If dVal0 * 2 / 24.3 > dRMax Then
                        dRMax = dVal0 * 2 / 24.3
                    End If

                    iCount = iCount + 1
                ' This ammonium row is displayed only. It adds to no total and no count, yet it
                ' still gets a cation percentage later. For example, 14 * 1.28786 / 18 ≈ 1.0017.
                Case "n_ammonium"
                    rowNew = tNew.NewRow
                    rowNew("Parameter") = rowsFilter(i)("Parameter").ToString
                    rowNew("Poradi") = 4
                    If bAggrExist = False Then
                        If rowsFilter(i)("Operator") = "<" Then
                            dVal0 = 0
                        Else
                            dVal0 = rowsFilter(i)(sAggreg & "ValPar")
                        End If
                    Else
                        dVal0 = rowsFilter(i)(sAggreg & "ValPar")
                    End If

                    rowNew("ValConc") = dVal0 * 1.28786 / 18
                    rowNew("MinOfDate") = rowsFilter(i)("MinOfDate").ToString
                    rowNew("MaxOfDate") = rowsFilter(i)("MaxOfDate").ToString
                    tNew.Rows.Add(rowNew)
                ' This row shares Poradi 4 with n_ammonium, so data holding both names gives two
                ' rows with the same Poradi. Here the value is only divided by 18.
                Case "nh4"
                    rowNew = tNew.NewRow
                    rowNew("Parameter") = rowsFilter(i)("Parameter").ToString
                    rowNew("Poradi") = 4
                    If bAggrExist = False Then
                        If rowsFilter(i)("Operator") = "<" Then
                            dVal0 = 0
                        Else
                            dVal0 = rowsFilter(i)(sAggreg & "ValPar")
                        End If
                    Else
                        dVal0 = rowsFilter(i)(sAggreg & "ValPar")
                    End If

                    rowNew("ValConc") = dVal0 / 18
                    rowNew("MinOfDate") = rowsFilter(i)("MinOfDate").ToString
                    rowNew("MaxOfDate") = rowsFilter(i)("MaxOfDate").ToString
                    tNew.Rows.Add(rowNew)
                ' Cl goes to both dtotAn and dCl_NO3 and is counted, but only the Cl+NO3 sum
                ' competes for dRMax. For example, 71 / 35.5 = 2.0.
                Case "cl"
                    rowNew = tNew.NewRow
                    rowNew("Parameter") = rowsFilter(i)("Parameter").ToString
                    rowNew("Poradi") = 6
                    If bAggrExist = False Then
                        If rowsFilter(i)("Operator") = "<" Then
                            dVal0 = 0
                        Else
                            dVal0 = rowsFilter(i)(sAggreg & "ValPar")
                        End If
                    Else
                        dVal0 = rowsFilter(i)(sAggreg & "ValPar")
                    End If

                    rowNew("ValConc") = dVal0 / 35.5
                    rowNew("MinOfDate") = rowsFilter(i)("MinOfDate").ToString
                    rowNew("MaxOfDate") = rowsFilter(i)("MaxOfDate").ToString
                    tNew.Rows.Add(rowNew)
                    dtotAn = dtotAn + dVal0 / 35.5
                    dCl_NO3 = dCl_NO3 + dVal0 / 35.5
                    iCount = iCount + 1
                ' The NO3-N value is scaled by 4.4268 and then divided by 62, so 14 gives about
                ' 0.9996. It raises only the Cl+NO3 sum, not dtotAn or iCount.
                Case "no3-n"
                    rowNew = tNew.NewRow
                    rowNew("Parameter") = rowsFilter(i)("Parameter").ToString
                    rowNew("Poradi") = 8
                    If bAggrExist = False Then
                        If rowsFilter(i)("Operator") = "<" Then
                            dVal0 = 0
                        Else
                            dVal0 = rowsFilter(i)(sAggreg & "ValPar")
                        End If
                    Else
                        dVal0 = rowsFilter(i)(sAggreg & "ValPar")
                    End If

                    rowNew("ValConc") = dVal0 * 4.4268 / 62
                    rowNew("MinOfDate") = rowsFilter(i)("MinOfDate").ToString
                    rowNew("MaxOfDate") = rowsFilter(i)("MaxOfDate").ToString
                    tNew.Rows.Add(rowNew)
                    dCl_NO3 = dCl_NO3 + dVal0 * 4.4268 / 62
                ' Plain NO3 is divided by 62 only, so 62 gives 1.0. Like NO3-N it shares Poradi 8
                ' and stays out of dtotAn.
                Case "no3"
                    rowNew = tNew.NewRow
                    rowNew("Parameter") = rowsFilter(i)("Parameter").ToString
                    rowNew("Poradi") = 8
                    If bAggrExist = False Then
                        If rowsFilter(i)("Operator") = "<" Then
                            dVal0 = 0
                        Else
                            dVal0 = rowsFilter(i)(sAggreg & "ValPar")
                        End If
                    Else
                        dVal0 = rowsFilter(i)(sAggreg & "ValPar")
                    End If

                    rowNew("ValConc") = dVal0 / 62
                    rowNew("MinOfDate") = rowsFilter(i)("MinOfDate").ToString
                    rowNew("MaxOfDate") = rowsFilter(i)("MaxOfDate").ToString
                    tNew.Rows.Add(rowNew)
                    dCl_NO3 = dCl_NO3 + dVal0 / 62
                ' HCO3 is multiplied by 1.22 and then divided by 61, so 122 gives 2.44. It is
                ' counted, enters dtotAn and competes for dRMax.
                Case "hco3"
                    rowNew = tNew.NewRow
                    rowNew("Parameter") = rowsFilter(i)("Parameter").ToString
                    rowNew("Poradi") = 5
                    If bAggrExist = False Then
                        If rowsFilter(i)("Operator") = "<" Then
                            dVal0 = 0
                        Else
                            dVal0 = rowsFilter(i)(sAggreg & "ValPar")
                        End If
                    Else
                        dVal0 = rowsFilter(i)(sAggreg & "ValPar")
                    End If

                    rowNew("ValConc") = dVal0 * 1.22 / 61
                    rowNew("MinOfDate") = rowsFilter(i)("MinOfDate").ToString
                    rowNew("MaxOfDate") = rowsFilter(i)("MaxOfDate").ToString
                    tNew.Rows.Add(rowNew)
                    dtotAn = dtotAn + dVal0 * 1.22 / 61
                    If dVal0 * 1.22 / 61 > dRMax Then
                        dRMax = dVal0 * 1.22 / 61
                    End If
                    iCount = iCount + 1
                ' SO4 is doubled before dividing: 96.1 * 2 / 96.1 = 2.0. It is counted, enters
                ' dtotAn and competes for dRMax.
                Case "so4"
                    rowNew = tNew.NewRow
                    rowNew("Parameter") = rowsFilter(i)("Parameter").ToString
                    rowNew("Poradi") = 7
                    If bAggrExist = False Then
                        If rowsFilter(i)("Operator") = "<" Then
                            dVal0 = 0
                        Else
                            dVal0 = rowsFilter(i)(sAggreg & "ValPar")
                        End If
                    Else
                        dVal0 = rowsFilter(i)(sAggreg & "ValPar")
                    End If

                    rowNew("ValConc") = dVal0 * 2 / 96.1
                    rowNew("MinOfDate") = rowsFilter(i)("MinOfDate").ToString
                    rowNew("MaxOfDate") = rowsFilter(i)("MaxOfDate").ToString
                    tNew.Rows.Add(rowNew)
                    dtotAn = dtotAn + dVal0 * 2 / 96.1
                    If dVal0 * 2 / 96.1 > dRMax Then
                        dRMax = dVal0 * 2 / 96.1
                    End If
                    iCount = iCount + 1
                ' The TDS variants and the pH variants below keep their raw value with no
                ' conversion. They take Poradi 20 to 25 and receive ProConc -999 in the last pass.
                Case "tds"
                    rowNew = tNew.NewRow
                    rowNew("Parameter") = rowsFilter(i)("Parameter").ToString
                    rowNew("Poradi") = 20
                    If bAggrExist = False Then
                        If rowsFilter(i)("Operator") = "<" Then
                            dVal0 = 0
                        Else
                            dVal0 = rowsFilter(i)(sAggreg & "ValPar")
                        End If
                    Else
                        dVal0 = rowsFilter(i)(sAggreg & "ValPar")
                    End If
                    rowNew("ValConc") = dVal0
                    rowNew("MinOfDate") = rowsFilter(i)("MinOfDate").ToString
                    rowNew("MaxOfDate") = rowsFilter(i)("MaxOfDate").ToString
                    tNew.Rows.Add(rowNew)
                Case "tds_lab"
                    rowNew = tNew.NewRow
                    rowNew("Parameter") = rowsFilter(i)("Parameter").ToString
                    rowNew("Poradi") = 21
                    If bAggrExist = False Then
                        If rowsFilter(i)("Operator") = "<" Then
                            dVal0 = 0
                        Else
                            dVal0 = rowsFilter(i)(sAggreg & "ValPar")
                        End If
                    Else
                        dVal0 = rowsFilter(i)(sAggreg & "ValPar")
                    End If
                    rowNew("ValConc") = dVal0
                    rowNew("MinOfDate") = rowsFilter(i)("MinOfDate").ToString
                    rowNew("MaxOfDate") = rowsFilter(i)("MaxOfDate").ToString
                    tNew.Rows.Add(rowNew)
                Case "tds_field"
                    rowNew = tNew.NewRow
                    rowNew("Parameter") = rowsFilter(i)("Parameter").ToString
                    rowNew("Poradi") = 22
                    If bAggrExist = False Then
                        If rowsFilter(i)("Operator") = "<" Then
                            dVal0 = 0
                        Else
                            dVal0 = rowsFilter(i)(sAggreg & "ValPar")
                        End If
                    Else
                        dVal0 = rowsFilter(i)(sAggreg & "ValPar")
                    End If
                    rowNew("ValConc") = dVal0
                    rowNew("MinOfDate") = rowsFilter(i)("MinOfDate").ToString
                    rowNew("MaxOfDate") = rowsFilter(i)("MaxOfDate").ToString
                    tNew.Rows.Add(rowNew)
                ' pH keeps the zeroing rule for "<" like every other parameter, so a censored pH
                ' reads 0.
                Case "ph"
                    rowNew = tNew.NewRow
                    rowNew("Parameter") = rowsFilter(i)("Parameter").ToString
                    rowNew("Poradi") = 23
                    If bAggrExist = False Then
                        If rowsFilter(i)("Operator") = "<" Then
                            dVal0 = 0
                        Else
                            dVal0 = rowsFilter(i)(sAggreg & "ValPar")
                        End If
                    Else
                        dVal0 = rowsFilter(i)(sAggreg & "ValPar")
                    End If
                    rowNew("ValConc") = dVal0
                    rowNew("MinOfDate") = rowsFilter(i)("MinOfDate").ToString
                    rowNew("MaxOfDate") = rowsFilter(i)("MaxOfDate").ToString
                    tNew.Rows.Add(rowNew)
                Case "ph_lab"
                    rowNew = tNew.NewRow
                    rowNew("Parameter") = rowsFilter(i)("Parameter").ToString
                    rowNew("Poradi") = 24
                    If bAggrExist = False Then
                        If rowsFilter(i)("Operator") = "<" Then
                            dVal0 = 0
                        Else
                            dVal0 = rowsFilter(i)(sAggreg & "ValPar")
                        End If
                    Else
                        dVal0 = rowsFilter(i)(sAggreg & "ValPar")
                    End If
                    rowNew("ValConc") = dVal0
                    rowNew("MinOfDate") = rowsFilter(i)("MinOfDate").ToString
                    rowNew("MaxOfDate") = rowsFilter(i)("MaxOfDate").ToString
                    tNew.Rows.Add(rowNew)
                Case "ph_field"
                    rowNew = tNew.NewRow
                    rowNew("Parameter") = rowsFilter(i)("Parameter").ToString
                    rowNew("Poradi") = 25
                    If bAggrExist = False Then
                        If rowsFilter(i)("Operator") = "<" Then
                            dVal0 = 0
                        Else
                            dVal0 = rowsFilter(i)(sAggreg & "ValPar")
                        End If
                    Else
                        dVal0 = rowsFilter(i)(sAggreg & "ValPar")
                    End If
                    rowNew("ValConc") = dVal0
                    rowNew("MinOfDate") = rowsFilter(i)("MinOfDate").ToString
                    rowNew("MaxOfDate") = rowsFilter(i)("MaxOfDate").ToString
                    tNew.Rows.Add(rowNew)
            End Select
        Next

        ' After the loop, the two sums compete with the individual Ca, Mg, HCO3 and SO4 values.
        ' Since dRMax starts at 0, Max is never negative.
        If dNaK > dRMax Then dRMax = dNaK
        If dCl_NO3 > dRMax Then dRMax = dCl_NO3

        ' All three derived rows take their dates from the first filtered row, whichever parameter
        ' that row holds.
        rowNew = tNew.NewRow
        rowNew("Parameter") = "Na+K"
        rowNew("Poradi") = 3
        rowNew("ValConc") = dNaK
        rowNew("MinOfDate") = rowsFilter(0)("MinOfDate").ToString
        rowNew("MaxOfDate") = rowsFilter(0)("MaxOfDate").ToString
        tNew.Rows.Add(rowNew)

        rowNew = tNew.NewRow
        rowNew("Parameter") = "Cl+NO3"
        rowNew("Poradi") = 12
        rowNew("ValConc") = dCl_NO3
        rowNew("MinOfDate") = rowsFilter(0)("MinOfDate").ToString
        rowNew("MaxOfDate") = rowsFilter(0)("MaxOfDate").ToString
        tNew.Rows.Add(rowNew)

        ' The Max row's name lowercases to "max", which falls to Case Else, so its ProConc becomes
        ' -999.
        rowNew = tNew.NewRow
        rowNew("Parameter") = "Max"
        rowNew("Poradi") = 30
        rowNew("ValConc") = dRMax
        rowNew("MinOfDate") = rowsFilter(0)("MinOfDate").ToString
        rowNew("MaxOfDate") = rowsFilter(0)("MaxOfDate").ToString
        tNew.Rows.Add(rowNew)

        ' Cations are divided by dtotCat and anions by dtotAn. For example, Ca 4.0 with dtotCat
        ' 10.0 gives 40. The Na+K, NH4 and NO3 rows are also expressed against totals they are not
        ' part of, so a group's percentages can sum above 100. The division is floating-point, so
        ' a zero total gives NaN or infinity rather than an error.
        For i As Integer = 0 To tNew.Rows.Count - 1
            Select Case tNew.Rows(i)("Parameter").ToString.ToLower
                Case "na", "k", "ca", "mg", "na+k", "n_ammonium", "nh4"
                    tNew.Rows(i)("ProConc") = tNew.Rows(i)("ValConc") / dtotCat * 100
                Case "hco3", "cl", "so4", "cl+no3", "no3-n", "no3"
                    tNew.Rows(i)("ProConc") = tNew.Rows(i)("ValConc") / dtotAn * 100
                ' -999 marks rows that have no group percentage: TDS, pH and Max.
                Case Else
                    tNew.Rows(i)("ProConc") = -999
            End Select
        Next

        ' Exactly seven counted ions are needed. A missing ion or a duplicated one, for example
        ' two Na rows, discards the whole table and returns Nothing.
        If iCount = 7 Then
            Return tNew
        Else
            Return Nothing
        End If

    End Function
End Class
