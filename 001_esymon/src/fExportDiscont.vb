Imports System.IO

''' <summary>
''' Export of the discontinuities (one row per discontinuity of a documentation) or of the RMR
''' ratings (one row per documentation) of the faces that match the filter of fExportGeolDok, to
''' an XLSX, text or point shapefile. A shapefile is handed to the map through OutputShapeFile.
''' </summary>
Public Class fExportDiscont

    ''' <summary>
    ''' Nothing until a shapefile is written; then item 0 is the table kind ("discont" or "rmr")
    ''' and item 1 the shapefile path.
    ''' </summary>
    Public Property OutputShapeFile As List(Of String)

    Public Sub New(Optional ByVal sAreaName As String = "")
        MyBase.New(sAreaName)
        InitializeComponent()
        sFilter &= "|Shapefile (*.shp)|*.shp"
    End Sub

    Private Sub fExportDiscont_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = LocRM.GetString("sLbl1_fExportDiscont")
        rbDiscont.Text = LocRM.GetString("Disconts")
        rbRMR.Text = LocRM.GetString("sLbl5_fExportDiscont")
    End Sub

    Private Sub rbDiscont_CheckedChanged(sender As Object, e As EventArgs) Handles rbDiscont.CheckedChanged
        dgvData.DataSource = Nothing
    End Sub

    ''' <summary>
    ''' Takes the rows of fExportGeolDok and keeps fixed columns, so the map can label a
    ''' discontinuity layer by field 5 (OrientDip) and colour an RMR layer by field 10 (RMR_system).
    ''' A discontinuity is an entity with an 'Order' parameter.
    ''' </summary>
    Protected Overrides Function ReadData(sWhere As String) As DataTable
        Dim dtAll As DataTable = MyBase.ReadData(sWhere)
        Dim dt As New DataTable
        Dim sCols() As String
        If rbRMR.Checked Then
            sCols = {"OID", "Object", "myDate", "Tube", "Mouth", "Stope", "MetricPoint", "Tech_class", "GSI", "RMR_basic", "RMR_system", "X", "Y"}
        Else
            sCols = {"OID", "Object", "myDate", "MetricPoint", "Discont", "OrientDip", "Spacing", "Persistence", "Separation", "Roughness", "Infilling", "Weathering", "Shape", "Water", "X", "Y"}
        End If
        Dim sNum() As String = {"MetricPoint", "GSI", "RMR_basic", "RMR_system", "X", "Y"}
        For Each sCol As String In sCols
            dt.Columns.Add(sCol, If(sCol = "OID", GetType(Integer), If(sCol = "myDate", GetType(Date), If(sNum.Contains(sCol), GetType(Double), GetType(String)))))
        Next
        For Each oRow As DataRow In dtAll.Rows
            Dim lEnt As New List(Of String)
            If rbRMR.Checked Then
                lEnt.Add("")
            Else
                For Each col As DataColumn In dtAll.Columns
                    If col.ColumnName.EndsWith("_Order") AndAlso Not IsDBNull(oRow(col)) Then lEnt.Add(col.ColumnName.Substring(0, col.ColumnName.Length - 6))
                Next
            End If
            For Each sEnt As String In lEnt
                Dim dr As DataRow = dt.NewRow
                For Each col As DataColumn In dt.Columns
                    ' Discontinuity parameters are stored as <entity>_<parameter>.
                    Dim sSrc As String = If(sEnt <> "" AndAlso Array.IndexOf(sCols, col.ColumnName) >= 5 AndAlso col.ColumnName <> "X" AndAlso col.ColumnName <> "Y", sEnt & "_" & col.ColumnName, col.ColumnName)
                    If col.ColumnName = "Discont" Then
                        dr(col) = sEnt
                    ElseIf dtAll.Columns.Contains(sSrc) AndAlso Not IsDBNull(oRow(sSrc)) Then
                        If col.DataType Is GetType(Double) Then
                            Dim d As Double
                            If Double.TryParse(oRow(sSrc).ToString.Replace(",", "."), Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, d) Then dr(col) = d
                        Else
                            dr(col) = oRow(sSrc)
                        End If
                    End If
                Next
                dt.Rows.Add(dr)
            Next
        Next
        Return dt
    End Function

    ''' <summary>
    ''' A .shp file gets one point per row at X, Y in the projection of the area, with the other
    ''' columns as fields in the same order; other files are written by fExportGeolDok.
    ''' </summary>
    Protected Overrides Sub SaveData(dt As DataTable, sFile As String)
        If Path.GetExtension(sFile).ToLower <> ".shp" Then
            MyBase.SaveData(dt, sFile)
            Exit Sub
        End If
        Dim shp As New MapWinGIS.Shapefile
        shp.CreateNew("", MapWinGIS.ShpfileType.SHP_POINT)
        shp.StartEditingShapes(True)
        For Each col As DataColumn In dt.Columns
            shp.EditAddField(col.ColumnName, If(col.DataType Is GetType(Double), MapWinGIS.FieldType.DOUBLE_FIELD, If(col.DataType Is GetType(Integer), MapWinGIS.FieldType.INTEGER_FIELD, MapWinGIS.FieldType.STRING_FIELD)), 6, 20)
        Next
        For j As Integer = 0 To dt.Rows.Count - 1
            If IsDBNull(dt.Rows(j)("X")) OrElse IsDBNull(dt.Rows(j)("Y")) Then Continue For
            Dim pnt As New MapWinGIS.Point
            pnt.x = CDbl(dt.Rows(j)("X"))
            pnt.y = CDbl(dt.Rows(j)("Y"))
            Dim shape As New MapWinGIS.Shape
            shape.Create(MapWinGIS.ShpfileType.SHP_POINT)
            shape.InsertPoint(pnt, 0)
            Dim iShp As Integer = shp.NumShapes
            shp.EditInsertShape(shape, iShp)
            For c As Integer = 0 To dt.Columns.Count - 1
                Dim oVal As Object = dt.Rows(j)(c)
                If IsDBNull(oVal) Then
                    shp.EditCellValue(c, iShp, If(dt.Columns(c).DataType Is GetType(String) OrElse dt.Columns(c).DataType Is GetType(Date), CObj(""), CObj(0)))
                ElseIf TypeOf oVal Is Date Then
                    shp.EditCellValue(c, iShp, CDate(oVal).ToString("yyyy-MM-dd HH:mm"))
                Else
                    shp.EditCellValue(c, iShp, oVal)
                End If
            Next
        Next
        Dim dr() As DataRow = dtAreas.Select("Area = '" & CStr(cbArea.SelectedItem).Replace("'", "''") & "'")
        If dr.Length > 0 AndAlso Not IsDBNull(dr(0)("Proj")) Then
            Dim proj As New MapWinGIS.GeoProjection
            proj.ImportFromEPSG(CInt(dr(0)("Proj")))
            shp.GeoProjection = proj
        End If
        If Not shp.SaveAs(sFile) Then Throw New IOException(shp.ErrorMsg(shp.LastErrorCode))
        shp.Close()
        OutputShapeFile = New List(Of String) From {If(rbRMR.Checked, "rmr", "discont"), sFile}
    End Sub

End Class
