Imports MySql.Data.MySqlClient
Imports MapWinGIS

''' <summary>
''' Damage records of the convergence points of an area: the damage of a point is its comment in
''' ConvergComment. With edit rights the records can be changed; opened from the map, the damaged points
''' can be shown as a point layer.
''' </summary>
Public Class fConvergDemage
    Private sArea As String
    Private frmOwner As Form
    Private bEdit As Boolean
    Private sShapeFile As String = ""

    ''' <summary>
    ''' bCanEdit allows saving; frmOwner, when it is the map, offers the map layer.
    ''' </summary>
    Public Sub New(AreaName As String, Optional owner As Form = Nothing, Optional bCanEdit As Boolean = False)
        InitializeComponent()
        sArea = If(AreaName, "")
        frmOwner = owner
        bEdit = bCanEdit
    End Sub

    ''' <summary>
    ''' The point shapefile written by btMap (its .prj beside it), "" when none was written.
    ''' </summary>
    Public ReadOnly Property OutputShapeFile As String
        Get
            Return sShapeFile
        End Get
    End Property

    Private Sub fConvergDemage_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = LocRM.GetString("sLbl1_fConvergDemage") & " - " & sArea
        Label1.Text = LocRM.GetString("sLbl3_fSearchObject")
        btSave.Text = LocRM.GetString("myApply")
        btMap.Text = LocRM.GetString("sLbl3_fConvergDemage")
        myStatusLabel.Text = LocRM.GetString("Ready")
        btSave.Enabled = bEdit
        btMap.Visible = TypeOf frmOwner Is fMap
        ReadTypMonits(cbMonit, sArea, "fConvergence")
    End Sub

    Private Sub cbMonit_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbMonit.SelectedIndexChanged
        If IsNothing(cbMonit.SelectedItem) Then Exit Sub
        Dim da As New MySqlDataAdapter("SELECT OID, Short_name, Tube, Mouth, MetricPoint, Lon_dec, Lat_dec, " &
                                       "(SELECT myComment FROM ConvergComment c WHERE c.OID = p.OID AND c.Area = p.Area LIMIT 1) AS Demage " &
                                       "FROM Objects_pnts p WHERE Area = @Area AND Type = @Type ORDER BY Tube, Mouth, Short_name;", conn)
        da.SelectCommand.Parameters.AddWithValue("@Area", sArea)
        da.SelectCommand.Parameters.AddWithValue("@Type", cbMonit.SelectedItem.ToString)
        Dim dt As New DataTable
        da.Fill(dt)
        dgvDemage.DataSource = dt
        Dim sHeaders() As String = {"OID", LocRM.GetString("myObject"), LocRM.GetString("Tube"), LocRM.GetString("Mouth"), LocRM.GetString("Stationing"), "X", "Y", LocRM.GetString("Demage")}
        For c As Integer = 0 To dgvDemage.Columns.Count - 1
            dgvDemage.Columns(c).HeaderText = sHeaders(c)
            dgvDemage.Columns(c).ReadOnly = (c <> 7 OrElse Not bEdit)
        Next
        dgvDemage.Columns(0).Visible = False
        GenerateNumOfRows(dgvDemage)
    End Sub

    ''' <summary>
    ''' Writes the changed damage texts: the comment of the point is replaced, an empty text removes it.
    ''' </summary>
    Private Sub btSave_Click(sender As Object, e As EventArgs) Handles btSave.Click
        Dim dt As DataTable = TryCast(dgvDemage.DataSource, DataTable)
        If dt Is Nothing Then Exit Sub
        dgvDemage.EndEdit()
        dgvDemage.BindingContext(dt).EndCurrentEdit()
        Dim bOK As Boolean = RunInTransaction(
            Sub(tr)
                For Each r As DataRow In dt.Rows
                    If r.RowState <> DataRowState.Modified Then Continue For
                    Dim cmd As New MySqlCommand("DELETE FROM ConvergComment WHERE Area = @Area AND OID = @OID;", conn, tr)
                    cmd.Parameters.AddWithValue("@Area", sArea)
                    cmd.Parameters.AddWithValue("@OID", r("OID"))
                    cmd.ExecuteNonQuery()
                    If r("Demage").ToString.Trim = "" Then Continue For
                    cmd.CommandText = "INSERT INTO ConvergComment ( Area, OID, myComment ) VALUES ( @Area, @OID, @Comment );"
                    cmd.Parameters.AddWithValue("@Comment", r("Demage").ToString)
                    cmd.ExecuteNonQuery()
                Next
            End Sub, "Class: fConvergDemage; Sub: btSave_Click, Area: " & sArea)
        If bOK Then
            dt.AcceptChanges()
            myStatusLabel.Text = LocRM.GetString("sMsg1_fConvergDemage")
        End If
    End Sub

    ''' <summary>
    ''' Writes the damaged points (fields OID, Object, Demage; the map labels field 2) to a shapefile in
    ''' the temporary folder with the projection of the area, and closes the form for the map to load it.
    ''' </summary>
    Private Sub btMap_Click(sender As Object, e As EventArgs) Handles btMap.Click
        Dim dt As DataTable = TryCast(dgvDemage.DataSource, DataTable)
        If dt Is Nothing Then Exit Sub
        Dim sf As New Shapefile
        sf.CreateNewWithShapeID("", ShpfileType.SHP_POINT)
        sf.EditAddField("OID", FieldType.INTEGER_FIELD, 0, 10)
        sf.EditAddField("Object", FieldType.STRING_FIELD, 0, 50)
        sf.EditAddField("Demage", FieldType.STRING_FIELD, 0, 254)
        For Each r As DataRow In dt.Rows
            If r("Demage").ToString.Trim = "" OrElse IsDBNull(r("Lon_dec")) OrElse IsDBNull(r("Lat_dec")) Then Continue For
            Dim pnt As New MapWinGIS.Point With {.x = CDbl(r("Lon_dec")), .y = CDbl(r("Lat_dec"))}
            Dim shp As New Shape
            shp.Create(ShpfileType.SHP_POINT)
            shp.InsertPoint(pnt, 0)
            Dim i As Integer = sf.NumShapes
            sf.EditInsertShape(shp, i)
            sf.EditCellValue(1, i, r("OID"))
            sf.EditCellValue(2, i, r("Short_name").ToString)
            sf.EditCellValue(3, i, r("Demage").ToString)
        Next
        If sf.NumShapes = 0 Then
            MsgBox(LocRM.GetString("sMsg2_fConvergDemage"), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fConvergDemage"))
            Exit Sub
        End If
        Dim da As New MySqlDataAdapter("SELECT Proj FROM `vUser_areas_" & UserName.Replace("`", "``") & "` WHERE Area = @Area;", conn)
        da.SelectCommand.Parameters.AddWithValue("@Area", sArea)
        Dim dtProj As New DataTable
        da.Fill(dtProj)
        IO.Directory.CreateDirectory(sAppLocalTemp)
        Dim sFile As String = IO.Path.Combine(sAppLocalTemp, sArea & "_" & cbMonit.SelectedItem.ToString & "_Demage.shp")
        If Not sf.SaveAs(sFile) Then
            MsgBox(sf.ErrorMsg(sf.LastErrorCode), MsgBoxStyle.Exclamation, LocRM.GetString("sLbl1_fConvergDemage"))
            Exit Sub
        End If
        Dim prj As New GeoProjection
        If dtProj.Rows.Count > 0 AndAlso Not IsDBNull(dtProj.Rows(0)("Proj")) AndAlso prj.ImportFromEPSG(CInt(dtProj.Rows(0)("Proj"))) Then prj.WriteToFile(IO.Path.ChangeExtension(sFile, ".prj"))
        sShapeFile = sFile
        Close()
    End Sub

End Class
