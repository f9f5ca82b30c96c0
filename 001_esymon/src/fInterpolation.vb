' Builds an inverse-distance-weighted raster from the point values of one attribute of a shapefile
' chosen from the input table, and hands the result paths back through the read-only properties
' once the form closes. Picking a layer opens the shapefile, copies its attribute table into the
' grid view and proposes a grid size. Picking a field fills in the value range, a default contour
' interval and a histogram. The run button validates the input, sets the shape selection from the
' filter and passes the settings to MakeGridIDW on a worker thread, which writes the grid and a
' companion colour-scale grid and updates the status bar, progress bar and button through the
' Invoke helpers. The Escape key sets a flag that the worker checks after every cell, and
' bCalcFinish, which only a finished run sets, decides which outputs FormClosing exposes.
Imports MapWinGIS
Imports ZedGraph

Public Class fInterpolation
    'general variables
    Private dtInputTable As DataTable
    ''' <summary>
    ''' Copy of the selected layer's attribute table, with one column per shapefile field; the value
    ''' range, the histogram and the parameter name are all read from it.
    ''' </summary>
    Private dtData As DataTable
    ''' <summary>
    ''' Open shapefile of the current layer; its selection flags decide which points the worker
    ''' uses, so it must stay open while thGrid runs.
    ''' </summary>
    Private sfSelected As Shapefile
    Private sOutput As String = ""
    Private sOutput_scale As String = ""
    Private sOutputContour As String = ""
    Private dOutputInterval As Double
    ''' <summary>
    ''' Set True only at the end of a full MakeGridIDW run; FormClosing returns output paths only
    ''' when it is True.
    ''' </summary>
    Private bCalcFinish As Boolean = False
    Private gProj As GeoProjection
    ''' <summary>
    ''' Value range of the finished grid, read back from the saved grid and also used to fill the
    ''' scale grid.
    ''' </summary>
    Private Zmin As Double
    Private Zmax As Double
    Private sParameter As String = ""
    ''' <summary>
    ''' Cancel flag written by the UI thread on Escape and polled by the worker after each cell.
    ''' </summary>
    Private ESCPress As Boolean = False
    Private thGrid As Threading.Thread
    ''' <summary>
    ''' True while the user is editing a grid count or cell size box, so that value changes made by
    ''' code do not start the count/size recalculation.
    ''' </summary>
    Private bUser As Boolean = False
    ''' <summary>
    ''' Cell sizes remembered on entering the size boxes; -999 means none was recorded, and an
    ''' invalid entry is either reverted to this value or cleared.
    ''' </summary>
    Private dXSizeOld As Double = -999
    Private dYSizeOld As Double = -999

    ''' <summary>
    ''' One candidate point for a grid node: the shape index, its distance to the node and the
    ''' attribute value used as z.
    ''' </summary>
    Private Structure IDW
        Dim index As Integer
        Dim distance As Double
        Dim zvalue As Double
    End Structure

    ''' <summary>
    ''' Delegate types used to re-invoke the shared helpers on the UI thread when the worker calls
    ''' them.
    ''' </summary>
    Public Delegate Sub BtRunIDWEnable(ctrl As Button, enabled As Boolean)
    Public Delegate Sub ChangeTextTSS(ctrl As StatusStrip, text As String)
    Public Delegate Sub IncreaseProgressBar(ctrl As Object, value As Integer)

    Friend ReadOnly Property OutputGrid As String
        Get
            Return sOutput
        End Get
    End Property

    Friend ReadOnly Property OutputGrid_scale As String
        Get
            Return sOutput_scale
        End Get
    End Property

    Friend ReadOnly Property OutputContour As String
        Get
            Return sOutputContour
        End Get
    End Property

    ''' <summary>
    ''' Returns the contour interval as text; after FormClosing it is NaN when no contour output was
    ''' requested or the run did not finish.
    ''' </summary>
    Friend ReadOnly Property OutputContourInterval As String
        Get
            Return CStr(dOutputInterval)
        End Get
    End Property

    Friend ReadOnly Property Zminimum As String
        Get
            Return CStr(Zmin)
        End Get
    End Property

    Friend ReadOnly Property Zmaximum As String
        Get
            Return CStr(Zmax)
        End Get
    End Property

    Friend ReadOnly Property Parameter As String
        Get
            Return sParameter
        End Get
    End Property

    ''' <summary>
    ''' Takes a table whose rows carry Layer, Fields (comma-separated field names) and Path columns;
    ''' the form keeps the passed table itself.
    ''' </summary>
    Public Sub New(dtInput As DataTable)
        InitializeComponent()
        dtInputTable = New DataTable
        dtInputTable = dtInput
    End Sub

    Private Sub fInterpolation_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Fills the layer list from the input table's Layer column; the remaining lines set
        ' localized captions.
        For i As Integer = 0 To dtInputTable.Rows.Count - 1
            cbLayer.Items.Add(dtInputTable.Rows(i)("Layer"))
        Next
        Label1.Text = PublicSubsFcsVars.LocRM.GetString("sLbl2_fInterpolation")
        Label2.Text = PublicSubsFcsVars.LocRM.GetString("sLbl3_fInterpolation")
        Label3.Text = PublicSubsFcsVars.LocRM.GetString("sLbl4_fInterpolation")
        Label5.Text = PublicSubsFcsVars.LocRM.GetString("sLbl5_fInterpolation")
        Label6.Text = PublicSubsFcsVars.LocRM.GetString("sLbl6_fInterpolation")
        ' The unit in the brackets is filled in once a layer's projection is known.
        Label7.Text = PublicSubsFcsVars.LocRM.GetString("sLbl7_fInterpolation") & " ()"
        Label8.Text = PublicSubsFcsVars.LocRM.GetString("sLbl8_fInterpolation")
        Label9.Text = PublicSubsFcsVars.LocRM.GetString("sLbl9_fInterpolation")
        Label4.Text = PublicSubsFcsVars.LocRM.GetString("sLbl10_fInterpolation")
        chbAddGrid.Text = PublicSubsFcsVars.LocRM.GetString("sLbl11_fInterpolation")
        chbGenerateCont.Text = PublicSubsFcsVars.LocRM.GetString("sLbl12_fInterpolation")
        Label14.Text = PublicSubsFcsVars.LocRM.GetString("sLbl13_fInterpolation")
        Label18.Text = PublicSubsFcsVars.LocRM.GetString("sLbl14_fInterpolation")
        Label17.Text = PublicSubsFcsVars.LocRM.GetString("sLbl15_fInterpolation")
        chbAddCont.Text = PublicSubsFcsVars.LocRM.GetString("sLbl16_fInterpolation")
        tpTable.Text = PublicSubsFcsVars.LocRM.GetString("sLbl17_fInterpolation")
        GroupBox1.Text = PublicSubsFcsVars.LocRM.GetString("sLbl18_fInterpolation")
        rbAll.Text = PublicSubsFcsVars.LocRM.GetString("sLbl19_fInterpolation")
        rbFixedDist.Text = PublicSubsFcsVars.LocRM.GetString("sLbl20_fInterpolation")
        Label11.Text = PublicSubsFcsVars.LocRM.GetString("sLbl21_fInterpolation")
        rbFixedCount.Text = PublicSubsFcsVars.LocRM.GetString("sLbl22_fInterpolation")
        Label13.Text = PublicSubsFcsVars.LocRM.GetString("sLbl23_fInterpolation")
        btRunIDW.Text = PublicSubsFcsVars.LocRM.GetString("sLbl24_fInterpolation")
        tssLabel.Text = PublicSubsFcsVars.LocRM.GetString("sLbl25_fInterpolation")
    End Sub

    ''' <summary>
    ''' Loads the layer whose Layer value matches the selection: it fills the field list from the
    ''' layer's Fields entry, opens the shapefile, resolves its projection, copies the attribute
    ''' table into dtData, and proposes grid counts and cell sizes.
    ''' </summary>
    Private Sub cbLayer_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbLayer.SelectedIndexChanged
        cbField.Items.Clear()
        Dim cSeparator() As Char = {","c}
        For i As Integer = 0 To dtInputTable.Rows.Count - 1
            If dtInputTable.Rows(i)("Layer") = cbLayer.SelectedItem Then
                Dim sFields() As String = dtInputTable.Rows(i)("Fields").ToString.Split(cSeparator)
                For Each sField As String In sFields
                    cbField.Items.Add(sField)
                Next
                ' The previous shapefile is closed only when no run is in progress, because the
                ' worker still reads from it.
                If sfSelected IsNot Nothing AndAlso (thGrid Is Nothing OrElse Not thGrid.IsAlive) Then sfSelected.Close()
                sfSelected = New Shapefile
                sfSelected.Open(dtInputTable.Rows(i)("Path").ToString, Nothing)
                gProj = New GeoProjection
                ' The projection is read from the .prj file next to the shapefile. Without one,
                ' the user picks an EPSG code, and cancelling leaves the loop with the field list
                ' emptied and no table or grid size loaded.
                If Not gProj.ReadFromFile(IO.Path.Combine(IO.Path.GetDirectoryName(dtInputTable.Rows(i)("Path").ToString), IO.Path.GetFileNameWithoutExtension(dtInputTable.Rows(i)("Path").ToString) & ".prj")) Then
                    Dim fCRS As New fDef_CRS
                    Dim iEPSG As Integer
                    If fCRS.ShowDialog = DialogResult.OK Then
                        iEPSG = CInt(fCRS.iEPSG)
                    Else
                        cbField.Items.Clear()
                        Exit For
                    End If
                    gProj.ImportFromEPSG(iEPSG)
                End If
                ' The cell-size label shows metres for projected layers in metres and decimal
                ' degrees otherwise, which matches how MakeGridIDW measures distances.
                If gProj.LinearUnits = tkUnitsOfMeasure.umMeters Then
                    Label7.Text = PublicSubsFcsVars.LocRM.GetString("sLbl7_fInterpolation") & " (m)"
                Else
                    Label7.Text = PublicSubsFcsVars.LocRM.GetString("sLbl7_fInterpolation") & " (dec deg)"
                End If
                If sfSelected IsNot Nothing Then
                    dtData = New DataTable
                    Dim dGridSize() As Double
                    Dim iField As Integer
                    Dim fType As FieldType
                    Dim dcColumn As DataColumn
                    For iField = 0 To sfSelected.Table.NumFields - 1
                        fType = sfSelected.Table.Field(iField).Type
                        dcColumn = New DataColumn
                        dcColumn.ColumnName = sfSelected.Table.Field(iField).Name
                        ' String fields stay text; every other field type is stored as Double so
                        ' that the value range and the histogram can treat it as a number.
                        If fType = FieldType.STRING_FIELD Then
                            dcColumn.DataType = Type.GetType("System.String")
                        Else
                            dcColumn.DataType = Type.GetType("System.Double")
                        End If
                        dtData.Columns.Add(dcColumn)
                    Next
                    For iRow As Integer = 0 To sfSelected.Table.NumRows - 1
                        Dim drRow As DataRow = dtData.NewRow
                        For iCol As Integer = 0 To sfSelected.Table.NumFields - 1
                            drRow(iCol) = sfSelected.CellValue(iCol, iRow)
                        Next
                        dtData.Rows.Add(drRow)
                    Next
                    DataGridView1.DataSource = dtData
                    dGridSize = IniGridSize(sfSelected)
                    ' Setting the counts here runs their ValueChanged handlers, but bUser is False
                    ' at this point, so the sizes from IniGridSize are kept as computed.
                    nudXCount.Value = CInt(dGridSize(0))
                    nudYCount.Value = CInt(dGridSize(1))
                    tbXSize.Text = CStr(PublicSubsFcsVars.RoundValid(dGridSize(2), 5))
                    tbYSize.Text = CStr(PublicSubsFcsVars.RoundValid(dGridSize(3), 5))
                    ' The neighbour count is clamped before the maximum is lowered, so it can
                    ' never exceed the number of shapes.
                    If nudCountIDW.Value > sfSelected.NumShapes Then nudCountIDW.Value = sfSelected.NumShapes
                    nudCountIDW.Maximum = sfSelected.NumShapes
                End If
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Scans the chosen field over every row for its minimum and maximum, shows them with the
    ''' range, and proposes a contour interval of one tenth of the range (a minimum of 2 and a
    ''' maximum of 52 give 5). It then redraws the histogram.
    ''' </summary>
    Private Sub cbField_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbField.SelectedIndexChanged
        Dim dMin As Double = Double.MaxValue
        Dim dMax As Double = Double.MinValue
        Dim dRange As Double
        Dim dtHist As DataTable
        For Each drRow As DataRow In dtData.Rows
            dMin = Math.Min(dMin, CDbl(drRow.Item(cbField.SelectedItem)))
            dMax = Math.Max(dMax, CDbl(drRow.Item(cbField.SelectedItem)))
        Next
        dRange = dMax - dMin
        tbDataMin.Text = CStr(PublicSubsFcsVars.RoundValid(dMin, 5))
        tbDataMax.Text = CStr(PublicSubsFcsVars.RoundValid(dMax, 5))
        tbDataRange.Text = CStr(PublicSubsFcsVars.RoundValid(dRange, 5))
        tbIntervalCont.Text = CStr(PublicSubsFcsVars.RoundValid(dRange / 10, 2))
        dtHist = New DataTable
        dtHist = CreateHistogram(CStr(cbField.SelectedItem))
        ' For a field named ValPar in a table that also has a Parameter column, the chart is
        ' titled with the first row's Parameter value instead of the field name.
        If cbField.SelectedItem = "ValPar" And dtData.Columns.Contains("Parameter") Then
            dtHist.TableName = CStr(dtData.Rows(0)("Parameter"))
        Else
            dtHist.TableName = CStr(cbField.SelectedItem)
        End If
        CreateGraphObjTyp(zgc1, dtHist)
        SetSize(zgc1)
    End Sub

    Private Sub btSaveAs_Click(sender As Object, e As EventArgs) Handles btSaveAs.Click
        ' The chosen extension decides the output format, because the grid is created and saved
        ' with GridFileType.UseExtension.
        Dim sFilter As String = "All Supported Grid Formats|*.tif;*.bgd;*.asc;*.arc;*.pix;*.dem;*.img;*.bil;*.nc|ASCII Text (ESRI Ascii Grid) (*.asc, *.arc)" & vbCrLf & "|*.asc;*.arc|BIL (ESRI HDR/BIL Images) (*.bil)|*.bil|ERDAS Imagine (*.img)|*.img|GeoTIFF (*.tif)|*.tif|PIX (PCIDSK Database File) (*.pix)|*.pix|USGS ASCII DEM (*.dem)|*.dem|NetCDF (*.nc)|*.nc|USU Binary (*.bgd)|*.bgd"
        SaveFileDialog1.Filter = sFilter
        SaveFileDialog1.FileName = ""
        If SaveFileDialog1.ShowDialog = DialogResult.OK Then tbSaveAs.Text = SaveFileDialog1.FileName
    End Sub

    Private Sub chbGenerateCont_CheckedChanged(sender As Object, e As EventArgs) Handles chbGenerateCont.CheckedChanged
        ' The contour settings can be used only while contour generation is ticked; unticking it
        ' also clears the option to add contours.
        If chbGenerateCont.Checked Then
            Panel3.Enabled = True
        Else
            Panel3.Enabled = False
            chbAddCont.Checked = False
        End If
    End Sub

    Private Sub btSaveAsCont_Click(sender As Object, e As EventArgs) Handles btSaveAsCont.Click
        SaveFileDialog1.Filter = "Shapefile (*.shp)|*.shp"
        SaveFileDialog1.FileName = ""
        If SaveFileDialog1.ShowDialog = DialogResult.OK Then tbSaveAsCont.Text = SaveFileDialog1.FileName
    End Sub

    ''' <summary>
    ''' Validates the form, locks the run button and starts MakeGridIDW on a new thread, with the
    ''' settings packed into an object array.
    ''' </summary>
    Private Sub btRunIDW_Click(sender As Object, e As EventArgs) Handles btRunIDW.Click
        bCalcFinish = False
        If Not CheckInput() Then Exit Sub
        tssLabel.Text = PublicSubsFcsVars.LocRM.GetString("sLbl26_fInterpolation")
        btRunIDW.Enabled = False
        Me.Refresh()
        tsProgress.Minimum = 0
        ' The worker reports the index of each finished column, so the bar runs from 0 up to the
        ' column count.
        tsProgress.Maximum = Convert.ToInt32(nudXCount.Value)
        thGrid = New Threading.Thread(AddressOf MakeGridIDW)
        ' Each slot is read back with DirectCast in MakeGridIDW, so the boxed types must match
        ' exactly: Integer for slots 2, 3 and 6, Byte for the exponent in slot 4 and Double for
        ' the distance in slot 7.
        Dim oInput(8) As Object
        oInput(0) = sfSelected
        oInput(1) = cbField.SelectedItem.ToString
        oInput(2) = Convert.ToInt32(nudXCount.Value)
        oInput(3) = Convert.ToInt32(nudYCount.Value)
        oInput(4) = Convert.ToByte(nudExpIDW.Value)
        oInput(5) = tbSaveAs.Text
        ' The first checked radio button decides the neighbour mode. The slot that this mode does
        ' not use is filled with -999, and the worker reads a slot only when its matching radio
        ' button is checked.
        Select Case True
            Case rbAll.Checked
                oInput(6) = -999
                oInput(7) = -999.0
            Case rbFixedCount.Checked
                oInput(6) = Convert.ToInt32(nudCountIDW.Value)
                oInput(7) = -999.0
            Case rbFixedDist.Checked
                oInput(6) = -999
                oInput(7) = CDbl(tbDistanceIDW.Text)
        End Select
        ' Cleared before each start, so an Escape from an earlier run does not stop this one.
        ESCPress = False
        thGrid.Start(oInput)
    End Sub

    ''' <summary>
    ''' Publishes output paths for the caller. The grid and its _scale companion are returned only
    ''' when adding the grid is ticked, the grid file exists and the run finished; otherwise the
    ''' paths are empty strings.
    ''' </summary>
    Private Sub fInterpolation_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        If chbAddGrid.Checked Then
            If IO.File.Exists(tbSaveAs.Text) And bCalcFinish Then
                sOutput = tbSaveAs.Text
                ' Builds the same <name>_scale<ext> path in the grid's folder that MakeGridIDW
                ' writes the colour scale to.
                sOutput_scale = IO.Path.GetDirectoryName(sOutput) & "\" & IO.Path.GetFileNameWithoutExtension(sOutput) & "_scale" & IO.Path.GetExtension(sOutput)
            Else
                sOutput = ""
                sOutput_scale = ""
            End If
        Else
            sOutput = ""
            sOutput_scale = ""
        End If
        If chbAddCont.Checked Then
            ' The contour path and interval are passed on under the same condition on the grid
            ' file; they are only read from the boxes here, and no contours are made.
            If IO.File.Exists(tbSaveAs.Text) And bCalcFinish Then
                sOutputContour = tbSaveAsCont.Text
                dOutputInterval = CDbl(tbIntervalCont.Text)
            Else
                sOutputContour = ""
                dOutputInterval = Double.NaN
            End If
        Else
            sOutputContour = ""
            dOutputInterval = Double.NaN
        End If
        ' Aborts the worker thread, if one was started, before the shapefile it reads is closed
        ' below.
        If Not IsNothing(thGrid) Then thGrid.Abort()
        If Not IsNothing(dtData) Then
            If Not IsNothing(cbField.SelectedItem) Then
                sParameter = CStr(cbField.SelectedItem)
                With dtData.Columns
                    ' Uses the same ValPar/Parameter substitution as the histogram title.
                    If sParameter = "ValPar" And .Contains("Parameter") Then sParameter = CStr(dtData.Rows(0)("Parameter"))
                End With
            End If
        End If
        ' Errors on closing the shapefile are ignored, so that the form can always close.
        Try
            If Not IsNothing(sfSelected) Then sfSelected.Close()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Sets the progress bar value, re-invoking itself on the UI thread when it is called from the
    ''' worker.
    ''' </summary>
    Public Shared Sub IncProgBar(ctrl As Object, value As Integer)
        Dim tsp As ToolStripProgressBar = CType(ctrl, ToolStripProgressBar)
        If tsp.ProgressBar.InvokeRequired Then
            Dim d As New IncreaseProgressBar(AddressOf IncProgBar)
            tsp.ProgressBar.Invoke(d, New Object() {ctrl, value})
        Else
            tsp.ProgressBar.Value = value
        End If
    End Sub

    ''' <summary>
    ''' Sets the status label text on the UI thread. The lambda goes through InlineAssignHelper
    ''' because the assignment has to be an expression there, and the property is written back
    ''' through the ByRef argument.
    ''' </summary>
    Public Shared Sub ChaTeTSS(ctrl As StatusStrip, text As String)
        If ctrl.InvokeRequired Then
            Dim d As New ChangeTextTSS(AddressOf ChaTeTSS)
            ctrl.Invoke(New MethodInvoker(Function() InlineAssignHelper(ctrl.Items("tssLabel").Text, text)))
        Else
            ctrl.Items("tssLabel").Text = text
        End If
    End Sub

    ''' <summary>
    ''' Assigns value to target and returns it, which lets an assignment appear inside a single-line
    ''' lambda.
    ''' </summary>
    Private Shared Function InlineAssignHelper(Of T)(ByRef target As T, value As T) As T
        target = value
        Return value
    End Function

    ''' <summary>
    ''' Enables or disables the button, moving the call to the UI thread when needed.
    ''' </summary>
    Public Shared Sub BtRunIDWEn(ctrl As Button, enabled As Boolean)
        If ctrl.InvokeRequired Then
            Dim d As New BtRunIDWEnable(AddressOf BtRunIDWEn)
            ctrl.Invoke(d, New Object() {ctrl, enabled})
        Else
            ctrl.Enabled = enabled
        End If
    End Sub

    ''' <summary>
    ''' Escape matters only while a run is active. After the user confirms, the flag is polled by
    ''' the worker, which then stops without saving the grid.
    ''' </summary>
    Private Sub fInterpolation_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If Not IsNothing(thGrid) Then
            If thGrid.IsAlive Then
                If e.KeyCode = Keys.Escape Then
                    If MsgBox(PublicSubsFcsVars.LocRM.GetString("sMsg1_fInterpolation"), MsgBoxStyle.YesNo, PublicSubsFcsVars.LocRM.GetString("sLbl1_fInterpolation")) = MsgBoxResult.Yes Then ESCPress = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Entering either count box marks the value changes that follow as user edits.
    ''' </summary>
    Private Sub nudXCount_Enter(sender As Object, e As EventArgs) Handles nudXCount.Enter
        bUser = True
    End Sub

    Private Sub nudYCount_Enter(sender As Object, e As EventArgs) Handles nudYCount.Enter
        bUser = True
    End Sub

    ''' <summary>
    ''' While the user edits, the cell width is recalculated as the extent width over the column
    ''' count; a width of 200 with 80 columns gives 2.5.
    ''' </summary>
    Private Sub nudXCount_ValueChanged(sender As Object, e As EventArgs) Handles nudXCount.ValueChanged
        If bUser Then
            If Not IsNothing(sfSelected) Then tbXSize.Text = CStr(PublicSubsFcsVars.RoundValid((sfSelected.Extents.xMax - sfSelected.Extents.xMin) / Convert.ToDouble(nudXCount.Value), 5))
        End If
    End Sub

    Private Sub nudYCount_ValueChanged(sender As Object, e As EventArgs) Handles nudYCount.ValueChanged
        If bUser Then
            If Not IsNothing(sfSelected) Then tbYSize.Text = CStr(PublicSubsFcsVars.RoundValid((sfSelected.Extents.yMax - sfSelected.Extents.yMin) / Convert.ToDouble(nudYCount.Value), 5))
        End If
    End Sub

    ''' <summary>
    ''' Leaving the box ends user editing, so later changes made by code leave the size boxes alone.
    ''' </summary>
    Private Sub nudXCount_Leave(sender As Object, e As EventArgs) Handles nudXCount.Leave
        bUser = False
    End Sub

    Private Sub nudYCount_Leave(sender As Object, e As EventArgs) Handles nudYCount.Leave
        bUser = False
    End Sub

    ''' <summary>
    ''' Remembers the current size on entry, so that an invalid entry can be reverted on leave.
    ''' </summary>
    Private Sub tbXSize_Enter(sender As Object, e As EventArgs) Handles tbXSize.Enter
        bUser = True
        If Not IsNothing(sfSelected) Then
            If tbXSize.Text <> "" Then dXSizeOld = CDbl(tbXSize.Text)
        End If
    End Sub

    ''' <summary>
    ''' On leave, a numeric size becomes a column count of extent width over size, rounded by CInt
    ''' (a width of 200 and a size of 3 give 67). bUser is cleared first, so the count change does
    ''' not rewrite the size the user typed.
    ''' </summary>
    Private Sub tbXSize_Leave(sender As Object, e As EventArgs) Handles tbXSize.Leave
        If bUser Then
            bUser = False
            If Not IsNothing(sfSelected) Then
                If IsNumeric(tbXSize.Text) Then
                    nudXCount.Value = CInt((sfSelected.Extents.xMax - sfSelected.Extents.xMin) / CDbl(tbXSize.Text))
                Else
                    If dXSizeOld = -999 Then
                        tbXSize.Text = ""
                    Else
                        tbXSize.Text = CStr(dXSizeOld)
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub tbYSize_Enter(sender As Object, e As EventArgs) Handles tbYSize.Enter
        bUser = True
        If Not IsNothing(sfSelected) Then
            If tbYSize.Text <> "" Then dYSizeOld = CDbl(tbYSize.Text)
        End If
    End Sub

    ''' <summary>
    ''' Same handling as tbXSize_Leave, applied to the row count and the extent height.
    ''' </summary>
    Private Sub tbYSize_Leave(sender As Object, e As EventArgs) Handles tbYSize.Leave
        If bUser Then
            bUser = False
            If Not IsNothing(sfSelected) Then
                If IsNumeric(tbYSize.Text) Then
                    nudYCount.Value = CInt((sfSelected.Extents.yMax - sfSelected.Extents.yMin) / CDbl(tbYSize.Text))
                Else
                    If dYSizeOld = -999 Then
                        tbYSize.Text = ""
                    Else
                        tbYSize.Text = CStr(dYSizeOld)
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Each neighbour mode enables only its own input: all points uses none, fixed distance uses
    ''' the distance box and fixed count uses the count box.
    ''' </summary>
    Private Sub rbAll_CheckedChanged(sender As Object, e As EventArgs) Handles rbAll.CheckedChanged
        Label11.Enabled = False
        Label12.Enabled = False
        Label13.Enabled = False
        tbDistanceIDW.Enabled = False
        nudCountIDW.Enabled = False
    End Sub

    Private Sub rbFixedDist_CheckedChanged(sender As Object, e As EventArgs) Handles rbFixedDist.CheckedChanged
        Label11.Enabled = True
        Label12.Enabled = True
        Label13.Enabled = False
        tbDistanceIDW.Enabled = True
        nudCountIDW.Enabled = False
    End Sub

    Private Sub rbFixedCount_CheckedChanged(sender As Object, e As EventArgs) Handles rbFixedCount.CheckedChanged
        Label11.Enabled = False
        Label12.Enabled = False
        Label13.Enabled = True
        tbDistanceIDW.Enabled = False
        nudCountIDW.Enabled = True
    End Sub

    ''' <summary>
    ''' Checks the inputs in order (layer, field, filter, grid path, contour path and interval,
    ''' search distance) and shows a message on the first failure. The filter step also sets the
    ''' shapefile selection that MakeGridIDW uses, and it runs before the later checks, so a failed
    ''' check can still leave the selection changed.
    ''' </summary>
    Private Function CheckInput() As Boolean
        If IsNothing(cbLayer.SelectedItem) Then
            MsgBox(PublicSubsFcsVars.LocRM.GetString("sMsg2_fInterpolation"), MsgBoxStyle.Exclamation, PublicSubsFcsVars.LocRM.GetString("sLbl1_fInterpolation"))
            Return False
        ElseIf IsNothing(cbField.SelectedItem) Then
            MsgBox(PublicSubsFcsVars.LocRM.GetString("sMsg3_fInterpolation"), MsgBoxStyle.Exclamation, PublicSubsFcsVars.LocRM.GetString("sLbl1_fInterpolation"))
            Return False
        Else
            If tbFilter.Text <> "" Then
                ' Every z in the lowercased filter is replaced by the bracketed field name; with a
                ' field Depth, the filter z > 5 becomes [Depth] > 5.
                Dim sQuery As String = Replace(tbFilter.Text.ToLower, "z", "[" & cbField.SelectedItem & "]")
                Dim sError As String = ""
                Dim oResult As Object = Nothing
                sfSelected.SelectNone()
                sfSelected.Table.Query(sQuery, oResult, sError)
                If sError <> "" Then
                    MsgBox(PublicSubsFcsVars.LocRM.GetString("sMsg4_fInterpolation"), MsgBoxStyle.Exclamation, PublicSubsFcsVars.LocRM.GetString("sLbl1_fInterpolation"))
                    Return False
                End If
                Dim iShapes() As Integer = TryCast(oResult, Integer())
                If iShapes IsNot Nothing Then
                    For i As Integer = 0 To iShapes.Length - 1
                        sfSelected.ShapeSelected(iShapes(i)) = True
                    Next
                End If
                ' Shapes that match the filter are selected and the selection is then inverted, so
                ' matching shapes are left out of the interpolation and all others are used.
                sfSelected.InvertSelection()
            Else
                ' Without a filter, every shape takes part.
                sfSelected.SelectAll()
            End If
            If tbSaveAs.Text = "" Then
                MsgBox(PublicSubsFcsVars.LocRM.GetString("sMsg5_fInterpolation"), MsgBoxStyle.Exclamation, PublicSubsFcsVars.LocRM.GetString("sLbl1_fInterpolation"))
                Return False
            Else
                If chbGenerateCont.Checked Then
                    If tbSaveAsCont.Text = "" Then
                        MsgBox(PublicSubsFcsVars.LocRM.GetString("sMsg6_fInterpolation"), MsgBoxStyle.Exclamation, PublicSubsFcsVars.LocRM.GetString("sLbl1_fInterpolation"))
                        Return False
                    End If
                    If Not IsNumeric(tbIntervalCont.Text) Then
                        MsgBox(PublicSubsFcsVars.LocRM.GetString("sMsg7_fInterpolation"), MsgBoxStyle.Exclamation, PublicSubsFcsVars.LocRM.GetString("sLbl1_fInterpolation"))
                        Return False
                    End If
                End If
                If rbFixedDist.Checked Then
                    If Not IsNumeric(tbDistanceIDW.Text) Then
                        MsgBox(PublicSubsFcsVars.LocRM.GetString("sMsg8_fInterpolation"), MsgBoxStyle.Exclamation, PublicSubsFcsVars.LocRM.GetString("sLbl1_fInterpolation"))
                        Return False
                    End If
                End If
                Return True
            End If
        End If
    End Function

    ''' <summary>
    ''' Proposes a grid of 100 cells along the longer side of the extent and a proportional count
    ''' along the shorter side, returning {xCount, yCount, xSize, ySize}. A 200 by 50 extent gives
    ''' 100 by 25 cells, each 2 by 2.
    ''' </summary>
    Private Function IniGridSize(sf As Shapefile) As Double()
        Dim iXCount, iYCount As Integer
        Dim dXSize, dYSize As Double
        Dim dWidth As Double = sf.Extents.xMax - sf.Extents.xMin
        Dim dHeight As Double = sf.Extents.yMax - sf.Extents.yMin
        If dWidth > dHeight Then
            iXCount = 100
            iYCount = CInt(100 * dHeight / dWidth)
            dXSize = dWidth / 100
            dYSize = dHeight / iYCount
        Else
            iYCount = 100
            iXCount = CInt(100 * dWidth / dHeight)
            dYSize = dHeight / 100
            dXSize = dWidth / iXCount
        End If
        Return New Double() {iXCount, iYCount, dXSize, dYSize}
    End Function

    ''' <summary>
    ''' Runs on the worker thread. It creates the grid file, computes each node's value by inverse
    ''' distance weighting from the selected shapes, saves the grid and then writes a colour-scale
    ''' grid beside it. It returns False and saves nothing when Escape was confirmed, and True after
    ''' a full run.
    ''' </summary>
    Private Function MakeGridIDW(oInput() As Object) As Boolean
        Dim sf As Shapefile = DirectCast(oInput(0), Shapefile)
        Dim sField As String = DirectCast(oInput(1), String)
        Dim iCols As Integer = DirectCast(oInput(2), Integer)
        Dim iRows As Integer = DirectCast(oInput(3), Integer)
        Dim bExp As Byte = DirectCast(oInput(4), Byte)
        Dim sGridFile As String = DirectCast(oInput(5), String)
        Dim iCount As Integer = DirectCast(oInput(6), Integer)
        Dim dDistance As Double = DirectCast(oInput(7), Double)
        bCalcFinish = False
        Dim gHeader As New GridHeader
        Dim dXmin As Double = sf.Extents.xMin
        Dim dXmax As Double
        Dim dYmin As Double = sf.Extents.yMin
        dXmax = sf.Extents.xMax
        Dim dYmax As Double = sf.Extents.yMax
        ' The header spans the shapefile extent; the cell size is the extent divided by the chosen
        ' counts, and the lower-left centre sits at the extent's minimum corner.
        gHeader.NumberCols = iCols
        gHeader.NumberRows = iRows
        gHeader.dX = (dXmax - dXmin) / iCols
        gHeader.dY = (dYmax - dYmin) / iRows
        gHeader.XllCenter = dXmin
        gHeader.YllCenter = dYmin
        gHeader.GeoProjection = gProj
        Dim grd As New Grid
        ' Creates the grid with every cell starting at 0; the format follows the file extension.
        grd.CreateNew(sGridFile, gHeader, GridDataType.DoubleDataType, 0, True, GridFileType.UseExtension, Nothing)
        Dim gScheme As New GridColorScheme
        gScheme.UsePredefined(CDbl(grd.Minimum), CDbl(grd.Maximum), PredefinedColorScheme.Rainbow)
        gScheme.ApplyColoringType(ColoringType.Gradient)
        Dim iField As Integer = sf.FieldIndexByName(sField)
        Dim lTimeDist As Long = 0
        Dim lTimeSort As Long = 0
        Dim lTimeSum As Long = 0
        Dim bMeters As Boolean
        ' Layers projected in metres use straight-line distance; any other unit is treated as
        ' geographic degrees and measured with GetDistance.
        If gProj.LinearUnits = tkUnitsOfMeasure.umMeters Then
            bMeters = True
        Else
            bMeters = False
        End If
        Dim gHeaderScale As GridHeader
        Dim grdScale As Grid
        Dim gSchemeScale As GridColorScheme
        Dim dStep As Double
        Dim iStep As Integer

        For iCol As Integer = 0 To iCols - 1
            For iRow As Integer = 0 To iRows - 1
                ' For every node, all selected shapes are measured and sorted, so the cost grows
                ' with columns times rows times shape count.
                Dim lstIDW As New List(Of IDW)
                Dim sw As Stopwatch = Stopwatch.StartNew
                For iShape As Integer = 0 To sf.NumShapes - 1
                    If sf.ShapeSelected(iShape) Then
                        Dim pIDW As IDW
                        pIDW.index = iShape
                        If bMeters Then
                            ' Grid node positions run from dXmin eastward by column and from one row
                            ' height below dYmax southward by row, so row 0 is the top row of cell
                            ' centres. With 100 columns over a 2-unit width, column 50 sits at dXmin + 1.
                            pIDW.distance = Math.Sqrt(Math.Pow(sf.Shape(iShape).Center.x - ((dXmax - dXmin) / iCols * iCol + dXmin), 2) + Math.Pow(sf.Shape(iShape).Center.y - (dYmax - (dYmax - dYmin) / iRows * (iRow + 1)), 2))
                        Else
                            ' Ordering each coordinate pair as min and max does not change the
                            ' result, since GetDistance uses only the differences and the product
                            ' of both latitudes' cosines; the distance comes out in metres.
                            pIDW.distance = Math.Abs(GetDistance(Math.Min(sf.Shape(iShape).Center.x, (dXmax - dXmin) / iCols * iCol + dXmin), Math.Max(sf.Shape(iShape).Center.x, (dXmax - dXmin) / iCols * iCol + dXmin), Math.Min(sf.Shape(iShape).Center.y, dYmax - (dYmax - dYmin) / iRows * (iRow + 1)), Math.Max(sf.Shape(iShape).Center.y, dYmax - (dYmax - dYmin) / iRows * (iRow + 1))))
                        End If
                        pIDW.zvalue = CDbl(sf.CellValue(iField, iShape))
                        lstIDW.Add(pIDW)
                    End If
                Next
                lTimeDist += sw.ElapsedMilliseconds
                sw.Stop()
                sw.Start()
                ' Sorted by distance, so the count and distance limits below can stop at the first
                ' point that falls outside them.
                lstIDW = lstIDW.OrderBy(Function(x As IDW) x.distance).ToList
                lTimeSort += sw.ElapsedMilliseconds
                sw.Stop()
                sw.Start()
                Dim iAdd As Integer = 0
                Dim dSum As Double = 0
                Dim dWeightSum As Double = 0
                ' Weighted mean with weight 1/d^p. With distances 1 and 2, exponent 2 and values
                ' 10 and 20, the weights are 1 and 0.25, and the node gets (10 + 5) / 1.25 = 12.
                For iPoint As Integer = 0 To lstIDW.Count - 1
                    iAdd += 1
                    ' iAdd is incremented before the test, so exactly the iCount nearest points
                    ' are used.
                    If rbFixedCount.Checked AndAlso iAdd > iCount Then Exit For
                    If rbFixedDist.Checked AndAlso lstIDW(iPoint).distance > dDistance Then Exit For
                    Dim dPow As Double = Math.Pow(lstIDW(iPoint).distance, bExp)
                    ' A point on the node would give a power of zero. The floor turns it into a
                    ' very large weight, so the node takes almost exactly that point's value
                    ' instead of dividing by zero.
                    If dPow < 0.00000001 Then dPow = 0.00000001
                    Dim dWeight As Double = 1 / dPow
                    dSum += lstIDW(iPoint).zvalue * dWeight
                    dWeightSum += dWeight
                Next
                lTimeSum += sw.ElapsedMilliseconds
                sw.Stop()
                ' When no point lies within the search distance, or no shape is selected, the
                ' weight sum stays 0 and the node is set to NaN.
                If dWeightSum = 0 Then
                    grd.Value(iCol, iRow) = Double.NaN
                Else
                    grd.Value(iCol, iRow) = dSum / dWeightSum
                End If
                ' Checked after every node, so a cancel takes effect within one cell; the grid is
                ' closed without saving and the UI is reset as after a normal run.
                If ESCPress Then
                    IncProgBar(tsProgress, 0)
                    ChaTeTSS(StatusStrip1, PublicSubsFcsVars.LocRM.GetString("sLbl25_fInterpolation"))
                    BtRunIDWEn(btRunIDW, True)
                    grd.Close()
                    Return False
                End If
            Next
            ' Reported once per finished column, matching the bar maximum set in btRunIDW_Click.
            IncProgBar(tsProgress, iCol)
        Next
        grd.Save(Nothing, GridFileType.UseExtension, Nothing)
        ' The saved grid's value range feeds the caller's Zminimum and Zmaximum properties and the
        ' scale grid.
        Zmin = CDbl(grd.Minimum)
        Zmax = CDbl(grd.Maximum)
        grd.Close()

        ' The scale grid has one row per main-grid row and one eighth as many columns, and it sits
        ' beyond the east edge of the data extent.
        gHeaderScale = New GridHeader
        gHeaderScale.NumberCols = CInt(iRows / 8)
        gHeaderScale.NumberRows = iRows
        gHeaderScale.dX = (dXmax - dXmin) / 20
        gHeaderScale.dY = (dYmax - dYmin) / iRows
        gHeaderScale.XllCenter = dXmax + 1000
        gHeaderScale.YllCenter = dYmin
        gHeaderScale.GeoProjection = gProj
        grdScale = New Grid
        grdScale.CreateNew(IO.Path.GetDirectoryName(sGridFile) & "\" & IO.Path.GetFileNameWithoutExtension(sGridFile) & "_scale" & IO.Path.GetExtension(sGridFile), gHeaderScale, GridDataType.DoubleDataType, 0, True, GridFileType.UseExtension, Nothing)
        gSchemeScale = New GridColorScheme
        gSchemeScale.UsePredefined(CDbl(grd.Minimum), CDbl(grd.Maximum), PredefinedColorScheme.Rainbow)
        gSchemeScale.ApplyColoringType(ColoringType.Gradient)
        ' Filled from the bottom row upward in equal steps, so the bottom row holds Zmin and each
        ' row above adds dStep. With 80 rows, Zmin 0 and Zmax 80, the rows run from 0 at the
        ' bottom to 79 at the top, across 10 columns.
        dStep = (Zmax - Zmin) / iRows
        iStep = 0
        For iRow As Integer = iRows - 1 To 0 Step -1
            For iCol As Integer = 0 To CInt(iRows / 8) - 1
                grdScale.Value(iCol, iRow) = Zmin + dStep * iStep
            Next
            iStep += 1
        Next
        grdScale.Save(Nothing, GridFileType.UseExtension, Nothing)
        grdScale.Close()
        ' Set only here, after both grids are saved, so FormClosing will publish the outputs.
        bCalcFinish = True
        IncProgBar(tsProgress, 0)
        ChaTeTSS(StatusStrip1, PublicSubsFcsVars.LocRM.GetString("sLbl25_fInterpolation"))
        BtRunIDWEn(btRunIDW, True)
        Return bCalcFinish
    End Function

    ''' <summary>
    ''' Haversine great-circle distance between two longitude/latitude points given in degrees, on a
    ''' sphere of radius 6,371,000 m, returned in metres. The arguments are the two longitudes and
    ''' the two latitudes.
    ''' </summary>
    Private Function GetDistance(Xmin As Double, Xmax As Double, Ymin As Double, Ymax As Double) As Double
        Dim iRadius As Integer = 6371000
        Dim dLat As Double = ToRadians(Ymax - Ymin)
        Dim dLon As Double = ToRadians(Xmax - Xmin)
        Dim dLat1 As Double = ToRadians(Ymin)
        Dim dLat2 As Double = ToRadians(Ymax)
        Dim dA As Double = Math.Sin(dLat / 2) * Math.Sin(dLat / 2) + Math.Sin(dLon / 2) * Math.Sin(dLon / 2) * Math.Cos(dLat1) * Math.Cos(dLat2)
        Dim dC As Double = 2 * Math.Atan2(Math.Sqrt(dA), Math.Sqrt(1 - dA))
        Dim dDist As Double = iRadius * dC
        Return dDist
    End Function

    Private Function ToRadians(angle As Double) As Double
        Return angle * Math.PI / 180
    End Function

    ''' <summary>
    ''' Builds a frequency table for a field. The class count is 1 + 3.32·log10(row count), rounded
    ''' by CInt; the classes have equal width over the value range, and each row's Class holds the
    ''' class centre. With 100 rows this gives 8 classes, and for values 0 to 80 the width is 10 and
    ''' the centres are 5, 15, ... 75.
    ''' </summary>
    Private Function CreateHistogram(zField As String) As DataTable
        Dim dtHist As New DataTable
        dtHist.Clear()
        Dim dcColumn As New DataColumn
        dcColumn.ColumnName = "Class"
        dcColumn.DataType = Type.GetType("System.Double")
        dtHist.Columns.Add(dcColumn)
        dcColumn = New DataColumn
        dcColumn.ColumnName = "Frequency"
        dcColumn.DataType = Type.GetType("System.Double")
        dtHist.Columns.Add(dcColumn)
        Dim dMin As Double = CDbl(dtData.Rows(0)(zField))
        Dim dMax As Double = CDbl(dtData.Rows(0)(zField))
        Dim dRange As Double
        Dim iClasses As Integer
        Dim dWidth As Double
        Dim drRow As DataRow
        Dim dClass As Double
        For i As Integer = 0 To dtData.Rows.Count - 1
            If dMin > dtData.Rows(i)(zField) Then dMin = CDbl(dtData.Rows(i)(zField))
            If dMax < dtData.Rows(i)(zField) Then dMax = CDbl(dtData.Rows(i)(zField))
        Next
        dRange = dMax - dMin
        iClasses = CInt(1 + 3.32 * Math.Log10(dtData.Rows.Count))
        dWidth = dRange / iClasses
        dClass = dMin + dWidth / 2
        For iClass As Integer = 1 To iClasses
            Dim iFreq As Integer = 0
            ' Each class test excludes its lower edge, so the minimum value itself would fall in
            ' no class; the first class starts with the count of rows at the minimum.
            If iClass = 1 Then iFreq = dtData.Rows.Cast(Of DataRow)().Count(Function(r As DataRow) CDbl(r(zField)) = dMin)
            For i As Integer = 0 To dtData.Rows.Count - 1
                ' A value counts in class k when it lies above min + width·(k-1) and at or below
                ' min + width·k, so the maximum lands in the last class.
                If dtData.Rows(i)(zField) > dMin + dWidth * (iClass - 1) And dtData.Rows(i)(zField) <= dMin + dWidth * iClass Then iFreq += 1
            Next
            If iClass > 1 Then dClass += dWidth
            drRow = dtHist.NewRow
            drRow("Class") = dClass
            drRow("Frequency") = iFreq
            dtHist.Rows.Add(drRow)
        Next
        Return dtHist
    End Function

    ''' <summary>
    ''' Redraws the histogram: it clears the curves and replaces the Y axes, plots Frequency against
    ''' Class as bars, and picks the label format from the smallest class centre.
    ''' </summary>
    Private Sub CreateGraphObjTyp(zgc As ZedGraphControl, dt As DataTable)
        Dim myPane As GraphPane = zgc.GraphPane
        Dim cBarColor As New Color
        Dim newYAxis As New YAxis
        Dim newY2Axis As New Y2Axis
        myPane.CurveList.Clear()
        zgc.ZoomOutAll(myPane)
        myPane.Title.Text = "Histogram: " & dt.TableName
        myPane.IsFontsScaled = False
        myPane.XAxis.Title.Text = PublicSubsFcsVars.LocRM.GetString("Classes")
        Dim pp As PointPair
        Dim ppList As PointPairList
        Dim dMinClass As Double
        Dim sFormat As String
        Dim bar As BarItem
        Try
            myPane.YAxisList.Clear()
            myPane.Y2AxisList.Clear()
            myPane.YAxisList.Add(newYAxis)
            myPane.Y2AxisList.Add(newY2Axis)
            zgc.Refresh()
        Catch ex As Exception
            MsgBox(ex.Message.ToString, MsgBoxStyle.OkOnly)
        End Try
        pp = New PointPair
        ppList = New PointPairList
        dMinClass = CDbl(dt.Rows(0)("Class"))
        For i As Integer = 0 To dt.Rows.Count - 1
            pp.X = CDbl(dt.Rows(i)("Class").ToString)
            pp.Y = CDbl(dt.Rows(i)("Frequency"))
            ppList.Add(pp)
            If dMinClass > dt.Rows(i)("Class") Then dMinClass = CDbl(dt.Rows(i)("Class"))
        Next
        sFormat = "F0"
        ' Class centres with a magnitude up to 10 get their decimals from the log of that value.
        ' For 0.05, log10 is -1.3, CInt gives -1 and the format is F1; for 5, log10 is 0.7, also
        ' giving F1; larger centres keep F0.
        If dMinClass <> 0 AndAlso Math.Log10(Math.Abs(dMinClass)) <= 1 Then sFormat = "F" & Math.Abs(CInt(Math.Log10(Math.Abs(dMinClass))))
        bar = myPane.AddBar(PublicSubsFcsVars.LocRM.GetString("Frequency") & ": " & dt.TableName, ppList, Color.Red)
        cBarColor = PublicSubsFcsVars.myColor(0)
        bar.Bar.Fill = New Fill(cBarColor)
        bar.Bar.Border = New Border(True, Color.Black, 1)
        ' LinearAsOrdinal spaces the bars evenly and labels each one with its class centre.
        myPane.XAxis.Type = AxisType.LinearAsOrdinal
        myPane.XAxis.Scale.Format = sFormat
        myPane.XAxis.Scale.MajorStepAuto = True
        myPane.XAxis.Scale.MinorStepAuto = True
        myPane.XAxis.Scale.FontSpec.Angle = 0
        myPane.XAxis.MajorGrid.IsVisible = True
        myPane.YAxis.Title.Text = PublicSubsFcsVars.LocRM.GetString("Frequency")
        myPane.YAxis.MajorTic.IsOpposite = False
        myPane.YAxis.MinorTic.IsOpposite = False
        myPane.YAxis.MajorGrid.IsZeroLine = True
        myPane.YAxis.MajorGrid.IsVisible = True
        myPane.YAxis.Scale.Align = AlignP.Inside
        zgc.AxisChange()
        zgc.Invalidate()
        zgc.IsShowPointValues = True
    End Sub

    ''' <summary>
    ''' Makes the chart fill the form's client area, leaving a 10-pixel margin.
    ''' </summary>
    Private Sub SetSize(zgc As ZedGraphControl)
        Dim ptLocation As New System.Drawing.Point(10, 10)
        zgc.Location = ptLocation
        Dim szSize As New System.Drawing.Size(Me.ClientRectangle.Width - 20, Me.ClientRectangle.Height - 20)
        zgc.Size = szSize
    End Sub
End Class
