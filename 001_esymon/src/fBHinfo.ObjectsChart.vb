Imports MySql.Data.MySqlClient
Imports ZedGraph

Partial Public Class fBHinfo
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' One chart column: object, depth and parameter, with the limit fields set only for limit
    ''' lines. A structure, so Distinct compares the fields.
    ''' </summary>
    Private Structure ObjDepPar
        Public sObject As String
        Public dDepth As Double
        Public sParameter As String
        Public iPID As Long
        Public sUnit As String
        Public sMaterial As String
        Public sColName As String
        Public dMyValue As Double
        Public sMyType As String
        Public sDescription As String
    End Structure

    Private Structure PIDParamName
        Public iPID As Integer
        Public sParamName As String
    End Structure

    Private Structure ParamMaterial
        Public sParam As String
        Public sMater As String
        Public Sub New(ByVal Param As String, ByVal Material As String)
            sParam = Param
            sMater = Material
        End Sub
    End Structure

    Private Delegate Sub SetTextCallback(ByVal responseText As String)

    ''' <summary>
    ''' The value a chart shows for one measured value: "=" as it is, any other operator after
    ''' cbLimitValues (0 doubles ">" and halves "&lt;", 1 keeps the limit, 2 leaves a gap).
    ''' </summary>
    Private Function LimitValue(ByVal sOper As String, ByVal dVal As Double, ByVal iMode As Integer) As Object
        If sOper = "=" Then Return dVal
        Select Case iMode
            Case 0
                If sOper = ">" Then Return dVal * 2 Else Return dVal / 2
            Case 1
                Return dVal
        End Select
        Return DBNull.Value
    End Function

    Private Sub ShowTabGraf_OP_M1()
        ShowTabGraf_OP_M(True)
    End Sub

    Private Sub ShowTabGraf_OP_MN()
        ShowTabGraf_OP_M(False)
    End Sub

    ''' <summary>
    ''' Several objects (or one object at all depths): with bOneParam the selected parameter of each
    ''' tab and a column per object and depth, otherwise all checked parameters and a column per
    ''' object, depth and parameter.
    ''' </summary>
    Private Sub ShowTabGraf_OP_M(ByVal bOneParam As Boolean)
        bEditMode = False
        Dim sDate As String = CheckDate("`vSampleValue_" & UserName & "`")
        If sDate = "" Then
            If MsgBox(LocRM.GetString("sMsg9_fBHinfo") & vbCrLf & LocRM.GetString("sMsg30_fBHinfo"), MsgBoxStyle.YesNo, LocRM.GetString("sMsgTitle_fBHinfo")) = MsgBoxResult.No Then Exit Sub
        End If

        Dim lPars As New List(Of String)
        For Each tp As TabPage In tcParameter.TabPages
            Dim lv As ListView = If(tp.Name = "tpAir", lvParametr, If(tp.Name = "tpSoil", lvParametr_soil, lvParametr_water))
            If bOneParam Then
                If lv.SelectedItems.Count > 0 Then lPars.Add(lv.SelectedItems(0).SubItems(1).Text)
            Else
                For Each item As ListViewItem In lv.CheckedItems
                    lPars.Add(item.SubItems(1).Text)
                Next
            End If
        Next
        If lPars.Count = 0 Then
            MsgBox(LocRM.GetString("sMsg11_fBHinfo"), MsgBoxStyle.Exclamation, LocRM.GetString("sMsgTitle_fBHinfo"))
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor
        ToolStripStatusLabel1.Text = LocRM.GetString("Processing")

        Dim da As New MySqlDataAdapter("", conn)
        Dim sObj As String = "", sPar As String = ""
        For i As Integer = 0 To strBHs.Length - 1
            sObj &= ",@obj" & i
            da.SelectCommand.Parameters.AddWithValue("@obj" & i, strBHs(i))
        Next
        For i As Integer = 0 To lPars.Count - 1
            sPar &= ",@par" & i
            da.SelectCommand.Parameters.AddWithValue("@par" & i, lPars(i))
        Next
        da.SelectCommand.Parameters.AddWithValue("@Area", strArea)

        ' A chosen depth is written into the SQL text with a decimal point, as the other queries do.
        Dim sDepth As String = ""
        If Not IsNothing(cbDepth.SelectedItem) AndAlso IsNumeric(cbDepth.SelectedItem.ToString.Replace(",", ".")) Then
            sDepth = " AND Depth = " & cbDepth.SelectedItem.ToString.Replace(",", ".")
        End If
        Dim sDateCol As String = If(chbShortDate.Checked, "DATE_FORMAT(myDate, '%Y-%m-%d') AS myDate", "myDate")
        da.SelectCommand.CommandText = "SELECT Object, Depth, Parameter, " & sDateCol & ", Operator, ValPar, Material FROM `vSampleValue_" & UserName &
            "` WHERE Object In (" & sObj.Substring(1) & ") AND Area = @Area AND Parameter In (" & sPar.Substring(1) & ")" & sDepth & " " & sDate &
            " ORDER BY Object, Depth, Parameter, myDate;"
        Dim dt As New DataTable
        da.Fill(dt)
        If dt.Rows.Count = 0 Then
            zg1.MasterPane.PaneList.Clear()
            zg1.MasterPane.Add(New GraphPane())
            zg1.Refresh()
            DataGridView1.DataSource = Nothing
            ToolStripStatusLabel1.Text = LocRM.GetString("sMsg4_fBHinfo")
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        lColumns4Graf = New List(Of ObjDepPar)
        Dim lDates As New List(Of Date)
        Dim lPID As New List(Of PIDParamName)
        For Each row As DataRow In dt.Rows
            Dim odp As New ObjDepPar
            odp.sObject = row("Object")
            odp.sParameter = row("Parameter")
            ' A missing depth, or every depth when one is chosen, becomes -999 in the row too, so
            ' rows and columns compare equal below.
            If sDepth = "" AndAlso Not IsDBNull(row("Depth")) Then
                odp.dDepth = CDbl(row("Depth"))
                odp.sColName = odp.sObject & "_" & row("Depth").ToString.Replace(",", "_").Replace(".", "_")
            Else
                row("Depth") = -999
                odp.dDepth = -999
                odp.sColName = odp.sObject
            End If
            If Not bOneParam Then odp.sColName &= "_" & odp.sParameter
            Dim drPar() As DataRow = dtParametry.Select("Param_name = '" & odp.sParameter.Replace("'", "''") & "'")
            odp.iPID = drPar(0)("PID")
            odp.sMaterial = row("Material").ToString.ToLower
            odp.sUnit = drPar(0)("Unit_" & odp.sMaterial).ToString
            lColumns4Graf.Add(odp)
            lPID.Add(New PIDParamName With {.iPID = drPar(0)("PID"), .sParamName = odp.sParameter})
            lDates.Add(CDate(row("myDate")))
        Next
        lColumns4Graf = lColumns4Graf.Distinct.ToList
        lDates = lDates.Distinct.OrderBy(Function(x) x).ToList

        Dim dtNum As New DataTable, dtText As New DataTable
        If bOneParam Then
            dtNum.Columns.Add("Parameter", GetType(String))
            dtText.Columns.Add("Parameter", GetType(String))
        End If
        dtNum.Columns.Add("myDate", GetType(DateTime))
        dtText.Columns.Add("myDate", GetType(DateTime))
        For Each odp As ObjDepPar In lColumns4Graf
            dtNum.Columns.Add(odp.sColName, GetType(Double))
            dtText.Columns.Add(odp.sColName, GetType(String))
        Next

        For Each d As Date In lDates
            Dim rNum As DataRow = dtNum.NewRow, rText As DataRow = dtText.NewRow
            rNum("myDate") = d
            rText("myDate") = d
            If bOneParam Then
                rNum("Parameter") = lColumns4Graf(0).sParameter
                rText("Parameter") = lColumns4Graf(0).sParameter
            End If
            For Each row As DataRow In dt.Select("myDate = #" & d.ToString("yyyy-MM-dd HH:mm:ss") & "#")
                For Each odp As ObjDepPar In lColumns4Graf
                    If row("Object") = odp.sObject AndAlso row("Depth") = odp.dDepth AndAlso row("Parameter") = odp.sParameter Then
                        rNum(odp.sColName) = LimitValue(row("Operator"), row("ValPar"), cbLimitValues.SelectedIndex)
                        rText(odp.sColName) = If(row("Operator") = "=", "", row("Operator")) & row("ValPar")
                    End If
                Next
            Next
            dtNum.Rows.Add(rNum)
            dtText.Rows.Add(rText)
        Next

        If chbAxfuse.Checked = False Then CreateAxesNumTab(lPID.Distinct.ToList)
        CreateGraphPar(zg1, dtNum, False)
        SetSize(zg1)

        DataGridView1.DataSource = Nothing
        DataGridView1.Columns.Clear()
        DataGridView1.DataSource = dtText
        For Each column As DataGridViewColumn In DataGridView1.Columns
            column.SortMode = DataGridViewColumnSortMode.NotSortable
            If column.Name = "myDate" Then
                column.DefaultCellStyle.Format = "yyyy-MM-dd HH:mm:ss"
                column.HeaderText = LocRM.GetString("myDate")
            ElseIf column.Name = "Parameter" Then
                column.HeaderText = LocRM.GetString("Parameter")
            End If
        Next
        DataGridView1.ReadOnly = True
        GenerateNumOfRows(DataGridView1)
        bEditSave = False
        zg1.IsEnableSelection = False
        zg1.IsEnableVEdit = False

        ToolStripStatusLabel1.Text = LocRM.GetString("Ready")
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Points of one table column against myDate. Text cells (edit mode) lose a leading &lt; or &gt;;
    ''' a row's SID, when the table has one, becomes the point's Z. Empty cells break the line,
    ''' or are left out when bInterconnect is set.
    ''' </summary>
    Private Function MakePoints(ByVal dt As DataTable, ByVal sCol As String, ByVal bInterconnect As Boolean) As PointPairList
        Dim ppl As New PointPairList
        For Each row As DataRow In dt.Rows
            Dim s As String = row(sCol).ToString.TrimStart("<"c, ">"c)
            Dim dZ As Double = If(dt.Columns.Contains("SID"), CDbl(row("SID")), 0)
            If IsNumeric(s) Then
                ppl.Add(CDate(row("myDate")).ToOADate, CDbl(s), dZ)
            ElseIf Not bInterconnect Then
                ppl.Add(CDate(row("myDate")).ToOADate, PointPairBase.Missing, dZ)
            End If
        Next
        Return ppl
    End Function

    ''' <summary>
    ''' New date pane with the shared look of the time series charts.
    ''' </summary>
    Private Function NewDatePane(ByVal sTitle As String) As GraphPane
        Dim pane As New GraphPane()
        pane.Title.Text = sTitle
        pane.IsFontsScaled = False
        pane.XAxis.Type = AxisType.Date
        pane.XAxis.Scale.Format = "yyyy-MM-dd"
        pane.XAxis.Title.Text = LocRM.GetString("myDate")
        pane.XAxis.MajorGrid.IsVisible = True
        pane.YAxis.MajorGrid.IsVisible = True
        Return pane
    End Function

    ''' <summary>
    ''' Puts the panes into the control, one above the other, and redraws it.
    ''' </summary>
    Private Sub ShowPanes(ByVal zgc As ZedGraphControl, ByVal lPanes As List(Of GraphPane))
        zgc.MasterPane.PaneList.Clear()
        zgc.MasterPane.GraphObjList.Clear()
        For Each pane As GraphPane In lPanes
            zgc.MasterPane.Add(pane)
        Next
        Using g As Graphics = zgc.CreateGraphics()
            zgc.MasterPane.SetLayout(g, PaneLayout.SingleColumn)
        End Using
        zgc.AxisChange()
        zgc.Refresh()
    End Sub

    ''' <summary>
    ''' Draws every value column of dtInput (lColumns4Graf names them) as a curve on the Y axis the
    ''' AxesNum table gives its parameter: 1 left, 2 right, 3 a second left axis. Limit columns are
    ''' drawn dashed when bLimits is set. With chbSeparate each object gets its own pane.
    ''' </summary>
    Private Sub CreateGraphPar(ByVal zgc As ZedGraphControl, ByVal dtInput As DataTable, ByVal bLimits As Boolean)
        Dim dtAxes As New DataTable
        Dim da As New MySqlDataAdapter("SELECT PID, Param_name, Axis FROM `AxesNum_" & UserName & "`;", cous)
        da.Fill(dtAxes)

        Dim bSeparate As Boolean = chbSeparate.Enabled AndAlso chbSeparate.Checked
        Dim dPanes As New Dictionary(Of String, GraphPane)
        Dim lPanes As New List(Of GraphPane)
        Dim iCurve As Integer = 0
        For Each col As DataColumn In dtInput.Columns
            If {"SID", "Object", "Parameter", "myDate", "myComment"}.Contains(col.ColumnName) Then Continue For
            Dim sName As String = col.ColumnName
            Dim odp As ObjDepPar = lColumns4Graf.FirstOrDefault(Function(c) c.sColName = sName)
            Dim bLimit As Boolean = bLimits AndAlso Not String.IsNullOrEmpty(odp.sMyType)

            ' Limit lines belong to the pane of the object they were made for, or to the first pane.
            Dim sKey As String = If(bSeparate AndAlso Not bLimit, If(odp.sObject, ""), "")
            If bSeparate AndAlso bLimit Then sKey = If(dPanes.Keys.FirstOrDefault(Function(k) odp.sObject.StartsWith(k & "_")), "")
            If Not dPanes.ContainsKey(sKey) Then
                dPanes(sKey) = NewDatePane(If(sKey = "", String.Join(", ", strBHs), sKey))
                lPanes.Add(dPanes(sKey))
            End If
            Dim pane As GraphPane = dPanes(sKey)

            Dim clr As Color = cShapeColor(iCurve Mod cShapeColor.Count)
            iCurve += 1
            Dim curve As LineItem = pane.AddCurve(sName & If(String.IsNullOrEmpty(odp.sUnit), "", " [" & odp.sUnit & "]"), MakePoints(dtInput, sName, chbInterconnect.Checked), clr, SymbolType.Circle)
            curve.Tag = sName
            If bLimit Then
                curve.Symbol.IsVisible = False
                curve.Line.Style = Drawing2D.DashStyle.Dash
            End If

            Dim iAxis As Integer = 1
            Dim drAxis() As DataRow = dtAxes.Select("PID = " & odp.iPID)
            If drAxis.Length > 0 Then iAxis = CInt(drAxis(0)("Axis"))
            Dim ax As Axis
            If iAxis = 2 Then
                curve.IsY2Axis = True
                ax = pane.Y2Axis
                ax.IsVisible = True
            ElseIf iAxis = 3 Then
                If pane.YAxisList.Count < 2 Then pane.YAxisList.Add(New YAxis())
                curve.YAxisIndex = 1
                ax = pane.YAxisList(1)
            Else
                ax = pane.YAxis
            End If
            ' Each axis is titled with the parameters drawn on it and takes the tag of its first
            ' curve, so SetGraphColor can colour it with that curve.
            Dim sAxTitle As String = odp.sParameter & If(String.IsNullOrEmpty(odp.sUnit), "", " [" & odp.sUnit & "]")
            If ax.Tag Is Nothing Then
                ax.Tag = sName
                ax.Title.Text = sAxTitle
            ElseIf Not bLimit AndAlso Not ax.Title.Text.Split(","c).Select(Function(t) t.Trim).Contains(sAxTitle) Then
                ax.Title.Text &= ", " & sAxTitle
            End If
        Next
        If lPanes.Count = 0 Then lPanes.Add(NewDatePane(String.Join(", ", strBHs)))
        ShowPanes(zgc, lPanes)
    End Sub

End Class
