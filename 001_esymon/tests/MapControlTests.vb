Imports MapWinGIS

''' <summary>
''' The map control as the program uses it: the layer of an area's objects written by
''' fMap, a grid written by fInterpolation, both read back, and a click on the control.
''' </summary>
<Collection("database")>
Public Class MapControlTests
    ''' <summary>
    ''' Each argument is an x, y, value triple, and one point shape is added per triple.
    ''' CreateNewWithShapeID puts the MWShapeID field at index 0, so ValPar added next is field 1.
    ''' EditAddShape returns the new shape's index, and that index is the row whose ValPar cell gets
    ''' the triple's third value.
    ''' </summary>
    Private Shared Function Points(ParamArray xyv()() As Double) As Shapefile
        Dim sf As New Shapefile
        sf.CreateNewWithShapeID("", ShpfileType.SHP_POINT)
        sf.EditAddField("ValPar", FieldType.DOUBLE_FIELD, 6, 10)
        For Each v In xyv
            Dim s As New Shape
            s.Create(ShpfileType.SHP_POINT)
            s.InsertPoint(New MapWinGIS.Point With {.x = v(0), .y = v(1)}, 0)
            sf.EditCellValue(1, sf.EditAddShape(s), v(2))
        Next
        Return sf
    End Function

    <Fact>
    Public Sub LayerOfAnAreaTypeIsSavedInWebMercatorAndReadsBack()
        Using a As New TestArea("T_maplayer", "fBHinfo"), m = StartTests.NewMap()
            Exec("UPDATE Areas SET Proj = 4326 WHERE Area = @A;", "@A", a.Name)
            For Each s In {"L1", "L2", "L3", "L4"} : a.AddObject(s) : Next
            ' L1 and L2 share a spot, L3 is out of operation, L4 has no coordinates.
            Exec("UPDATE Objects_pnts SET Lon_dec = 14.5, Lat_dec = 50, Description = 'well', Monitoring_point = 'MP', Operating = Short_name <> 'L3' WHERE Area = @A AND Short_name <> 'L4';", "@A", a.Name)
            ' With inactive objects hidden, L3 is left out of the layer, and L4 is left out for
            ' lacking coordinates. Only L1 and L2 remain.
            bShowInactiveObjects = False
            m.tsComboArea.Items.Add(a.Name)
            m.tsComboArea.SelectedItem = a.Name
            m.tsComboMonitor.SelectedItem = a.Type
            Dim sf As New Shapefile
            ' Choosing the area and the type writes the layer to the local temp folder as
            ' "<area>_<type>.shp", which is opened here.
            Assert.True(sf.Open(sAppLocalTemp & "\" & a.Name & "_" & a.Type & ".shp"))
            ' dBase field names hold at most ten characters, so Description is stored as
            ' "Descriptio".
            Assert.Equal({"MWShapeID INTEGER_FIELD", "Object STRING_FIELD", "OID INTEGER_FIELD", "Monitoring STRING_FIELD", "Type STRING_FIELD", "Lat_dec DOUBLE_FIELD",
                          "Lon_dec DOUBLE_FIELD", "Descriptio STRING_FIELD", "Operating INTEGER_FIELD", "Multi INTEGER_FIELD"},
                         Enumerable.Range(0, sf.NumFields).Select(Function(f) sf.Field(f).Name & " " & sf.Field(f).Type.ToString))
            ' The values of fields 1 and 3 to 9 are joined in invariant culture, leaving out
            ' MWShapeID and OID, whose numbers vary. The rows are sorted because the shape order
            ' is not fixed. The trailing 1 is the Multi field of the two objects that share a
            ' spot.
            Assert.Equal({"L1 MP T_maplayer_type 50 14.5 well 1 1", "L2 MP T_maplayer_type 50 14.5 well 1 1"},
                         Enumerable.Range(0, sf.NumShapes).Select(Function(r) String.Join(" ", {1, 3, 4, 5, 6, 7, 8, 9}.Select(Function(f) Convert.ToString(sf.CellValue(f, r), Globalization.CultureInfo.InvariantCulture)))).OrderBy(Function(s) s))
            ' The shapes are stored in Web Mercator. x is longitude × 20037508.342789244 / 180, so
            ' 14.5° gives about 1614132.6 m.
            Assert.Equal(14.5 * 20037508.342789244 / 180, sf.Shape(0).Center.x, 3)
            ' y is ln(tan(π/4 + latitude/2)) × 6378137. Latitude 50° gives tan(70°) ≈ 2.7475,
            ' whose logarithm ≈ 1.0106, so y ≈ 6446276 m.
            Assert.Equal(Math.Log(Math.Tan(Math.PI / 4 + 25 * Math.PI / 180)) * 6378137, sf.Shape(0).Center.y, 3)
            Dim iEpsg As Integer
            Assert.True(sf.GeoProjection.TryAutoDetectEpsg(iEpsg))
            Assert.Equal(3857, iEpsg)
        End Using
    End Sub

    ''' <summary>A convergence type whose sampled objects include one without coordinates: the layer holds the other.</summary>
    <Fact>
    Public Sub ConvergenceLayerLeavesOutASampledObjectWithoutCoordinates()
        Using a As New TestArea("T_h1_converg", "fConvergence"), m = StartTests.NewMap()
            Exec("UPDATE Areas SET Proj = 4326 WHERE Area = @A;", "@A", a.Name)
            Dim iOID = a.AddObject("C1")
            Exec("UPDATE Objects_pnts SET Lon_dec = 14.5, Lat_dec = 50 WHERE OID = @O;", "@O", iOID)
            a.Sample(iOID, "2024-05-01", "P", "=", 1)
            ' C2 also has a sample but no coordinates, so it must not enter the layer.
            a.Sample(a.AddObject("C2"), "2024-05-01", "P", "=", 1)
            m.tsComboArea.Items.Add(a.Name)
            m.tsComboArea.SelectedItem = a.Name
            m.tsComboMonitor.SelectedItem = a.Type
            Dim sf As New Shapefile
            Assert.True(sf.Open(sAppLocalTemp & "\" & a.Name & "_" & a.Type & ".shp"))
            Assert.Equal({"C1"}, Enumerable.Range(0, sf.NumShapes).Select(Function(r) CStr(sf.CellValue(1, r))))
        End Using
    End Sub

    ''' <summary>A polygon type of an area in WGS 84 with a conversion EPSG but no Proj4 string: the polygon stays at its coordinates.</summary>
    <Fact>
    Public Sub PolygonLayerWithoutProj4IsPlacedInTheAreaProjection()
        Using a As New TestArea("T_h1_plgs", "fBHinfo"), m = StartTests.NewMap()
            Try
                ' The area is in WGS 84 and has a conversion EPSG, but no Proj4 string is given.
                Exec("UPDATE Areas SET Proj = 4326, Proj2Conv = 5514 WHERE Area = @A;", "@A", a.Name)
                Exec("UPDATE TypMon SET ShapeType = 'plgs' WHERE Area = @A;", "@A", a.Name)
                a.AddObject("G1")   ' the monitoring combo lists types with objects
                ' The polygon spans longitudes 14.4 to 14.6, so its centre, 14.5°, lands at the
                ' same Web Mercator x as the point test if it is read in the area's own
                ' projection.
                Exec("INSERT INTO Objects_plgs (PlgName, Area, Type, CoordLst) VALUES ('G1', @A, @T, '14.4;50;14.6;50;14.6;50.2;14.4;50.2');", "@A", a.Name, "@T", a.Type)
                m.tsComboArea.Items.Add(a.Name)
                m.tsComboArea.SelectedItem = a.Name
                m.tsComboMonitor.SelectedItem = a.Type
                Dim sf As New Shapefile
                Assert.True(sf.Open(sAppLocalTemp & "\" & a.Name & "_" & a.Type & ".shp"))
                Assert.Equal(14.5 * 20037508.342789244 / 180, sf.Shape(0).Center.x, 3)
            Finally
                ' The polygon row is removed whatever the assertions do.
                Exec("DELETE FROM Objects_plgs WHERE Area = @A;", "@A", a.Name)
            End Try
        End Using
    End Sub

    ''' <summary>Two types of an area loaded one after the other: each map event still runs its handler once.</summary>
    <Fact>
    Public Sub LoadingTypesKeepsOneHandlerOnEachMapEvent()
        Using a As New TestArea("T_h1_handlers", "fBHinfo")
            ' A second type of the same area with one object of its own, H2, gives the map a
            ' second type to load.
            Exec("INSERT INTO TypMon (Area, myType, FormWrite, FormRead) VALUES (@A, @T, 'fBHinfo', 'fBHinfo');", "@A", a.Name, "@T", a.Type & "2")
            a.AddObject("H1")
            Exec("INSERT INTO Objects_pnts (Short_name, Area, Type) VALUES ('H2', @A, @T);", "@A", a.Name, "@T", a.Type & "2")
            ' AreaName is cleared before the map is opened.
            AreaName = ""
            Using m = StartTests.OpenMap("esadmin", "Admin.123"), d As New Dialogs
                m.tsComboArea.SelectedItem = a.Name
                m.tsComboMonitor.SelectedItem = a.Type
                m.tsComboMonitor.SelectedItem = a.Type & "2"
                ' Each event's private delegate field on the AxMap is read by reflection. An
                ' invocation list of length 1 after two types were loaded shows that loading a
                ' type does not add another handler on top of the previous one.
                Assert.Equal({1, 1, 1}, {"ShapeHighlighted", "MouseDownEvent", "MouseUpEvent"}.Select(Function(s) CType(GetType(AxMapWinGIS.AxMap).GetField(s, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(m.AxMap1), [Delegate]).GetInvocationList.Length))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub InterpolatedGridAndItsScaleAreSavedAndReadBack()
        UseStrings()
        Dim sDir = IO.Path.Combine(IO.Path.GetTempPath(), "T_grid")
        IO.Directory.CreateDirectory(sDir)
        ' Three corner points of a 100 × 100 square with values 10, 20 and 30.
        Dim sf = Points({0, 0, 10}, {100, 0, 20}, {0, 100, 30})
        Dim p As New GeoProjection
        p.ImportFromEPSG(3857)
        sf.GeoProjection = p
        sf.SaveAs(IO.Path.Combine(sDir, "pts.shp"))
        Dim dt As New DataTable
        dt.Columns.Add("Layer") : dt.Columns.Add("Fields") : dt.Columns.Add("Path")
        dt.Rows.Add("pts", "ValPar", IO.Path.Combine(sDir, "pts.shp"))
        Using d As New Dialogs, f As New fInterpolation(dt)
            f.Show()
            f.cbLayer.SelectedIndex = 0
            f.cbField.SelectedItem = "ValPar"
            f.tbSaveAs.Text = IO.Path.Combine(sDir, "idw.asc")
            f.chbGenerateCont.Checked = False
            f.TabControl1.SelectedTab = f.tpIDW
            f.btRunIDW.PerformClick()
            ' The IDW run ends in the background, and WaitFor polls until the button is enabled
            ' again. The second run checks that the same layer can be interpolated twice.
            Assert.True(WaitFor(Function() f.btRunIDW.Enabled))
            f.btRunIDW.PerformClick()   ' a second run on the same layer
            Assert.True(WaitFor(Function() f.btRunIDW.Enabled))
            f.Close()
            Dim g As New Grid
            Assert.True(g.Open(f.OutputGrid))
            Assert.Equal({100, 100}, {g.Header.NumberCols, g.Header.NumberRows})
            ' Row 99 is the bottom row of the 100-row grid, so Value(0, 99) is the lower-left
            ' cell. Its centre lies on the point (0, 0), whose value 10 the interpolation returns
            ' there.
            Assert.Equal(10, g.Value(0, 99), 3)   ' the lower left cell's centre is the point (0, 0)
            ' An inverse-distance interpolation gives weighted means of the point values, so every
            ' cell lies between the smallest and the largest value, 10 and 30.
            Assert.InRange(g.Minimum, 10, 30)
            Assert.InRange(g.Maximum, 10, 30)
            Assert.Equal(g.Maximum, CDbl(f.Zmaximum), 6)
            Dim iEpsg As Integer
            Assert.True(g.Header.GeoProjection.TryAutoDetectEpsg(iEpsg))
            Assert.Equal(3857, iEpsg)
            Dim gs As New Grid
            Assert.True(gs.Open(f.OutputGrid_scale))
            ' The lower-left cell of the scale grid must hold the main grid's minimum.
            Assert.Equal(g.Minimum, gs.Value(0, 99), 6)
            Assert.Empty(d.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub ClickOnAPointRaisesTheMapEventsWithItsShapeIndex()
        Using f As New Form With {.ClientSize = New Size(400, 300)}, map As New AxMapWinGIS.AxMap With {.Bounds = New Rectangle(0, 0, 400, 300)}
            f.Controls.Add(map)
            f.Show()
            Dim sf = Points({0, 0, 1}, {1000, 500, 2})
            Dim h = map.AddLayer(sf, True)
            map.ZoomToLayer(h)
            ' The map raises its mouse-down and mouse-up events only when these flags are set.
            map.SendMouseDown = True : map.SendMouseUp = True
            Dim log As New List(Of String)
            AddHandler map.MouseDownEvent, Sub(s, e) log.Add($"down {e.x} {e.y}")
            AddHandler map.MouseUpEvent, Sub(s, e) log.Add($"up {e.x} {e.y}")
            AddHandler map.ShapeHighlighted, Sub(s, e) log.Add($"highlighted {e.layerHandle} {e.shapeIndex}")
            AddHandler map.ShapesIdentified, Sub(l, x, y) log.Add($"identified {l.LayerHandle(0)} {l.ShapeIndex(0)} {Math.Round(x)} {Math.Round(y)}")
            ' In selection mode the click raises only down and up. In identify mode the click on
            ' the point adds highlighted and identified between them. The click at (500, 250) hits
            ' no shape and gives only down and up again.
            map.CursorMode = tkCursorMode.cmSelection
            StartTests.ClickAt(map, sf.Shape(1).Center)
            map.CursorMode = tkCursorMode.cmIdentify
            StartTests.ClickAt(map, sf.Shape(1).Center)
            StartTests.ClickAt(map, New MapWinGIS.Point With {.x = 500, .y = 250})
            ' The layer spans 1100 x 600 units with its margin: 2.75 units a pixel, (1000, 500) at pixel (382, 59).
            Assert.Equal({"down 382 59", "up 382 59", "down 382 59", $"highlighted {h} 1", $"identified {h} 1 1000 500", "up 382 59", "down 200 150", "up 200 150"}, log)
        End Using
    End Sub
End Class
