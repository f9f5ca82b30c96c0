Imports System.Reflection

''' <summary>
''' The map window's tools: Select by polygon round objects of a layer, and the WMS
''' services of an area, listed, added as a layer and removed.
''' </summary>
<Collection("database")>
Public Class MapWindowTests
    <Fact>
    Public Sub PolygonRoundTwoObjectsOpensBoth()
        Using a As New TestArea("T_mappoly", "fBHinfo")
            Using m = PolygonMap(a), d As New Dialogs
                ' Corners from 14.34 to 14.56 E round P1 and P2, short of P3, each moved in x and y from the
                ' last (a click that keeps either is dropped); Shift on the fourth closes the polygon.
                Dim y = m.AxMap1.Shapefile(m.AxMap1.LayerHandle(0)).Shape(0).Center.y
                Dim X = Function(dLon As Double) dLon * 20037508.342789244 / 180
                For Each c In {({X(14.35), y - 5000}), ({X(14.55), y - 4000}), ({X(14.56), y + 5000})}
                    StartTests.ClickAt(m.AxMap1, New MapWinGIS.Point With {.x = c(0), .y = c(1)})
                Next
                Dim e = m.AxMap1.Extents
                Dim up = CType(GetType(AxMapWinGIS.AxMap).GetField("MouseUpEvent", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(m.AxMap1), AxMapWinGIS._DMapEvents_MouseUpEventHandler)
                up(m.AxMap1, New AxMapWinGIS._DMapEvents_MouseUpEvent(1, 1, CInt((X(14.34) - e.xMin) / (e.xMax - e.xMin) * m.AxMap1.Width), CInt((e.yMax - y - 4000) / (e.yMax - e.yMin) * m.AxMap1.Height)))
                Dim info = Application.OpenForms.OfType(Of fBHinfo).Single
                Assert.Equal({"P1", "P2"}, info.cbBHs4Links.Items.Cast(Of String).OrderBy(Function(s) s))
                info.Close()
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub PolygonAfterOneThatCatchesNothingOpensOnlyWhatLiesInIt()
        Using a As New TestArea("T_mappoly2", "fBHinfo")
            Using m = PolygonMap(a), d As New Dialogs
                ' First a polygon from 14.64 to 14.76 E that holds nothing, then one from 14.34 to 14.46 E round
                ' P1; their corners in one ring would hold P2 as well. Shift on each fourth corner closes one.
                Dim y = m.AxMap1.Shapefile(m.AxMap1.LayerHandle(0)).Shape(0).Center.y
                Dim e = m.AxMap1.Extents
                Dim up = CType(GetType(AxMapWinGIS.AxMap).GetField("MouseUpEvent", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(m.AxMap1), AxMapWinGIS._DMapEvents_MouseUpEventHandler)
                Dim c = {14.65, -5000, 14.75, -4000, 14.76, 5000, 14.64, 4000, 14.45, 5000, 14.35, 4000, 14.34, -5000, 14.46, -4000}
                For i = 0 To 7
                    up(m.AxMap1, New AxMapWinGIS._DMapEvents_MouseUpEvent(1, If(i Mod 4 = 3, 1, 0), CInt((c(2 * i) * 20037508.342789244 / 180 - e.xMin) / (e.xMax - e.xMin) * m.AxMap1.Width), CInt((e.yMax - y - c(2 * i + 1)) / (e.yMax - e.yMin) * m.AxMap1.Height)))
                Next
                Dim info = Application.OpenForms.OfType(Of fBHinfo).Single
                Assert.Equal({"P1"}, info.cbBHs4Links.Items.Cast(Of String))
                info.Close()
            End Using
        End Using
    End Sub

    ''' <summary>Releases in Select by polygon mode with no layer selected in the legend: before any corner, and with Shift after three corners.</summary>
    <Fact>
    Public Sub PolygonReleaseWithNoLayerSelectedIsIgnored()
        Using a As New TestArea("T_h1_polynone", "fBHinfo")
            Using m = PolygonMap(a), d As New Dialogs
                Dim up = CType(GetType(AxMapWinGIS.AxMap).GetField("MouseUpEvent", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(m.AxMap1), AxMapWinGIS._DMapEvents_MouseUpEventHandler)
                m.lvLegend.Items(0).Selected = False
                up(m.AxMap1, New AxMapWinGIS._DMapEvents_MouseUpEvent(1, 0, 10, 10))
                m.lvLegend.Items(0).Selected = True
                For i = 0 To 2 : up(m.AxMap1, New AxMapWinGIS._DMapEvents_MouseUpEvent(1, 0, 10 + 40 * i, 10 + 30 * (i Mod 2) + 5 * i)) : Next
                m.lvLegend.Items(0).Selected = False
                up(m.AxMap1, New AxMapWinGIS._DMapEvents_MouseUpEvent(1, 1, 20, 90))
                Assert.Empty(Application.OpenForms.OfType(Of fBHinfo))
                Assert.Empty(d.Texts)
            End Using
        End Using
    End Sub

    ''' <summary>A click in Create mode after a second documentation-point type was loaded, which leaves no legend layer selected.</summary>
    <Fact>
    Public Sub CreateClickWithNoLayerSelectedIsIgnored()
        Using a As New TestArea("T_h1_create", "fDocuLorralin")
            Exec("UPDATE Areas SET Proj = 4326 WHERE Area = @A;", "@A", a.Name)
            Exec("INSERT INTO TypMon (Area, myType, FormWrite, FormRead) VALUES (@A, @T, 'fDocuLorralin', 'fDocuLorralin');", "@A", a.Name, "@T", a.Name & "_other")
            For Each s In {a.Type, a.Name & "_other"}
                Exec("INSERT INTO Objects_pnts (Short_name, Area, Type, Lon_dec, Lat_dec) VALUES ('D1', @A, @T, 14.4, 50.1);", "@A", a.Name, "@T", s)
            Next
            AreaName = ""
            Using m = StartTests.OpenMap("esadmin", "Admin.123"), d As New Dialogs
                m.tsComboArea.SelectedItem = a.Name
                m.tsComboMonitor.SelectedItem = a.Type
                m.tsmiCreate.PerformClick()
                m.tsComboMonitor.SelectedItem = a.Name & "_other"
                StartTests.ClickAt(m.AxMap1, m.AxMap1.Shapefile(m.AxMap1.LayerHandle(0)).Shape(0).Center)
                Assert.Equal({0, 0}, {m.lvLegend.SelectedItems.Count, Application.OpenForms.OfType(Of fDocuLorralinEdit).Count})
                Assert.Empty(d.Texts)
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' An object of a type read by GeolPDF picked by a click or by a polygon: the documentation editor
    ''' reports the type edited, as its save does, and the layer is loaded again for the area.
    ''' </summary>
    <Theory>
    <InlineData(False)>
    <InlineData(True)>
    Public Sub LayerEditedInTheDocumentationEditorIsLoadedAgain(bPolygon As Boolean)
        Using a As New TestArea("T_h1_geolpdf", "GeolPDF")
            Exec("UPDATE Areas SET Proj = 4326 WHERE Area = @A;", "@A", a.Name)
            Exec("UPDATE Objects_pnts SET Lon_dec = 14.4, Lat_dec = 50.1 WHERE OID = @O;", "@O", a.AddObject("G1"))
            ' A second layer of the area on the map, so that the reloaded one is not selected as the only one.
            Exec("INSERT INTO TypMon (Area, myType, FormWrite, FormRead) VALUES (@A, @T, 'fBHinfo', 'fBHinfo');", "@A", a.Name, "@T", a.Name & "_other")
            Exec("INSERT INTO Objects_pnts (Short_name, Area, Type, Lon_dec, Lat_dec) VALUES ('B1', @A, @T, 14.9, 50.1);", "@A", a.Name, "@T", a.Name & "_other")
            AreaName = ""
            Using m = StartTests.OpenMap("esadmin", "Admin.123"), t As New Timer With {.Interval = 50}
                ' Closes the editor (and what it shows) at once, with the area and type in its edited list.
                AddHandler t.Tick, Sub()
                                       For Each f In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal).ToList
                                           If TypeOf f Is fGTMGeolDok Then CType(GetType(fGTMGeolDok).GetField("sAreasEdited", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f), List(Of List(Of String))).Add({a.Name, a.Type}.ToList)
                                           f.Close()
                                       Next
                                   End Sub
                t.Start()
                m.tsComboArea.SelectedItem = a.Name
                m.tsComboMonitor.SelectedItem = a.Type
                m.tsComboMonitor.SelectedItem = a.Name & "_other"
                Dim itm = m.lvLegend.Items.Cast(Of ListViewItem).Single(Function(i) i.SubItems(1).Text = a.Name & " | " & a.Type)
                itm.Selected = True
                Dim p = m.AxMap1.Shapefile(CInt(itm.SubItems(2).Text)).Shape(0).Center
                If bPolygon Then
                    m.tsmiPolySelect.PerformClick()
                    Dim up = CType(GetType(AxMapWinGIS.AxMap).GetField("MouseUpEvent", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(m.AxMap1), AxMapWinGIS._DMapEvents_MouseUpEventHandler)
                    Dim e = m.AxMap1.Extents
                    Dim c = {-3000, -2000, 3000, -1000, 2000, 3000, -2000, 2000}
                    For i = 0 To 3
                        up(m.AxMap1, New AxMapWinGIS._DMapEvents_MouseUpEvent(1, If(i = 3, 1, 0), CInt((p.x + c(2 * i) - e.xMin) / (e.xMax - e.xMin) * m.AxMap1.Width), CInt((e.yMax - p.y - c(2 * i + 1)) / (e.yMax - e.yMin) * m.AxMap1.Height)))
                    Next
                Else
                    StartTests.ClickAt(m.AxMap1, p)
                End If
                Assert.Equal(a.Name, CStr(m.tsComboArea.SelectedItem))
                Assert.Equal({a.Name & " | " & a.Name & "_other", a.Name & " | " & a.Type}, m.lvLegend.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(1).Text).OrderBy(Function(s) s))
            End Using
        End Using
    End Sub

    ''' <summary>P1, P2 and P3 at 14.4, 14.5 and 14.9 E on the map of the area, in Select by polygon mode.</summary>
    Private Shared Function PolygonMap(a As TestArea) As fMap
        Exec("UPDATE Areas SET Proj = 4326 WHERE Area = @A;", "@A", a.Name)
        For Each s In {"P1", "P2", "P3"} : a.AddObject(s) : Next
        Exec("UPDATE Objects_pnts SET Lon_dec = IF(Short_name = 'P1', 14.4, IF(Short_name = 'P2', 14.5, 14.9)), Lat_dec = 50.1 WHERE Area = @A;", "@A", a.Name)
        AreaName = ""
        Dim m = StartTests.OpenMap("esadmin", "Admin.123")
        m.tsComboArea.SelectedItem = a.Name
        m.tsComboMonitor.SelectedItem = a.Type
        m.lvLegend.Items(0).Selected = True
        ' Without adjusted selection the objects open at once, not through the picker.
        blnAdjSelect = False
        m.tsmiPolySelect.PerformClick()
        Return m
    End Function

    ''' <summary>A shapefile of one point, without fields.</summary>
    Private Shared Function OnePoint() As MapWinGIS.Shapefile
        Dim sf As New MapWinGIS.Shapefile
        sf.CreateNew("", MapWinGIS.ShpfileType.SHP_POINT)
        Dim s As New MapWinGIS.Shape
        s.Create(MapWinGIS.ShpfileType.SHP_POINT)
        s.InsertPoint(New MapWinGIS.Point With {.x = 0, .y = 0}, 0)
        sf.EditAddShape(s)
        Return sf
    End Function

    ''' <summary>A point layer P1 (2024-08-01, True) on the map, with a date and a logical field unless bNoFields, selected in the legend.</summary>
    Private Shared Function PointLayer(m As fMap, Optional bNoFields As Boolean = False) As Integer
        Dim sf = OnePoint(), i = 0
        If Not bNoFields Then
            sf.EditAddField("Name", MapWinGIS.FieldType.STRING_FIELD, 0, 10)
            sf.EditAddField("Measured", MapWinGIS.FieldType.DATE_FIELD, 0, 8)
            sf.EditAddField("Active", MapWinGIS.FieldType.BOOLEAN_FIELD, 0, 1)
            sf.EditCellValue(0, i, "P1") : sf.EditCellValue(1, i, #8/1/2024#) : sf.EditCellValue(2, i, True)
        End If
        Dim h = m.AxMap1.AddLayer(sf, True)
        m.lvLegend.Items.Add(New ListViewItem({"0", "pts", CStr(h), "0", "0"})).Selected = True
        Return h
    End Function

    <Fact>
    Public Sub AttributeTableOfALayerWithDateAndLogicalFieldsOpens()
        AreaName = ""
        Using m = StartTests.OpenMap("esadmin", "Admin.123"), d As New Dialogs
            PointLayer(m)
            m.cmiAttrTab.PerformClick()
            Assert.Equal({"fViewTable_mini: "}, d.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub TooltipOfAShapeOnALayerWithoutFieldsIsEmpty()
        AreaName = ""
        Using m = StartTests.OpenMap("esadmin", "Admin.123"), d As New Dialogs
            Dim h = PointLayer(m, True)
            Dim hl = CType(GetType(AxMapWinGIS.AxMap).GetField("ShapeHighlighted", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(m.AxMap1), AxMapWinGIS._DMapEvents_ShapeHighlightedEventHandler)
            hl(m.AxMap1, New AxMapWinGIS._DMapEvents_ShapeHighlightedEvent(h, 0))
            Assert.Equal("", m.ToolTip1.GetToolTip(m.AxMap1))
            Assert.Empty(d.Texts)
        End Using
    End Sub

    ''' <summary>The user unchecks Adjacent selection with a layer of the area selected; a layer read by fInklino keeps it on, as its legend selection turns it on.</summary>
    <Theory>
    <InlineData("fBHinfo", False)>
    <InlineData("fInklino", True)>
    Public Sub AdjacentSelectionUncheckedStaysOffUnlessTheLayerTypeNeedsIt(sFormRead As String, bOn As Boolean)
        Using a As New TestArea("T_mapadj", sFormRead)
            Exec("UPDATE Areas SET Proj = 4326 WHERE Area = @A;", "@A", a.Name)
            Exec("UPDATE Objects_pnts SET Lon_dec = 14.4, Lat_dec = 50.1 WHERE OID = @O;", "@O", a.AddObject("P1"))
            AreaName = ""
            Using m = StartTests.OpenMap("esadmin", "Admin.123"), d As New Dialogs
                m.tsComboArea.SelectedItem = a.Name
                m.tsComboMonitor.SelectedItem = a.Type
                m.tsmiAdjSelect.PerformClick()
                Assert.Equal({bOn, bOn}, {m.tsmiAdjSelect.Checked, blnAdjSelect})
            End Using
        End Using
    End Sub

    ''' <summary>A point shapefile whose .prj is in a projection that the map cannot transform to Web Mercator, added by the menu or the toolbar button.</summary>
    <Theory>
    <InlineData("tsmiAddLyr")>
    <InlineData("tbtAddLyr")>
    Public Sub LayerThatCannotBeReprojectedIsRefusedWithAMessage(sItem As String)
        Dim sFile = IO.Path.Combine(NewDir(), "pts.shp")
        OnePoint().SaveAs(sFile)
        IO.File.WriteAllText(IO.Path.ChangeExtension(sFile, ".prj"), "PROJCS[""Sinusoidal"",GEOGCS[""WGS 84"",DATUM[""WGS_1984"",SPHEROID[""WGS 84"",6378137,298.257223563]],PRIMEM[""Greenwich"",0],UNIT[""degree"",0.0174532925199433]],PROJECTION[""Sinusoidal""],PARAMETER[""central_meridian"",0],PARAMETER[""false_easting"",0],PARAMETER[""false_northing"",0],UNIT[""metre"",1]]")
        AreaName = ""
        Using m = StartTests.OpenMap("esadmin", "Admin.123"), d As New Dialogs
            d.Files.Enqueue(sFile)
            Call If(sItem = "tsmiAddLyr", CType(m.tsmiAddLyr, ToolStripItem), m.tbtAddLyr).PerformClick()
            Assert.StartsWith(LocRM.GetString("sMsg8_fMap"), d.Texts.Single)
            Assert.Equal({0, 0}, {m.AxMap1.NumLayers, m.lvLegend.Items.Count})
        End Using
    End Sub

    <Fact>
    Public Sub ServiceIsShownWithItsConfiguredTransparentColor()
        Using a As New TestArea("T_mapwmsc", "fBHinfo")
            Try
                Dim iWID = Exec("INSERT INTO WMS_services (Area, WMS_name, WMS_address) VALUES (@A, 'W1', 'http://wms.example/ows');", "@A", a.Name)
                For Each p In {"service|WMS", "version|1.1.1", "epsg|3857", "format|image/png", "usetransparentcolor|1", "transparentcolor|255,0,0,0", "layers|ortho"}
                    Exec("INSERT INTO WMS_params (WID, Param_name, Param_value) VALUES (@W, @P, @V);", "@W", iWID, "@P", p.Split("|"c)(0), "@V", p.Split("|"c)(1))
                Next
                AreaName = ""
                Using m = StartTests.OpenMap("esadmin", "Admin.123"), d As New Dialogs
                    m.tsComboArea.SelectedItem = a.Name
                    m.cbWMS.SelectedItem = "W1"
                    Assert.Equal(&HFF000000UI, m.AxMap1.get_Image(m.AxMap1.LayerHandle(0)).TransparencyColor)   ' opaque black
                    Assert.Empty(d.Texts)
                End Using
            Finally
                Exec("DELETE FROM WMS_params WHERE WID IN (SELECT WID FROM WMS_services WHERE Area = @A);", "@A", a.Name)
                Exec("DELETE FROM WMS_services WHERE Area = @A;", "@A", a.Name)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub ServicesOfTheAreaAreListedAndOneIsAddedAndRemoved()
        Using a As New TestArea("T_mapwms", "fBHinfo")
            Dim RemoveWMS = Sub()
                                Exec("DELETE FROM WMS_params WHERE WID IN (SELECT WID FROM WMS_services WHERE Area = @A);", "@A", a.Name)
                                Exec("DELETE FROM WMS_services WHERE Area = @A;", "@A", a.Name)
                            End Sub
            RemoveWMS()
            Try
                ' W2 lacks its layers parameter.
                For Each s In {"W1", "W2"}
                    Dim iWID = Exec("INSERT INTO WMS_services (Area, WMS_name, WMS_address) VALUES (@A, @N, 'http://wms.example/ows');", "@A", a.Name, "@N", s)
                    For Each p In {"service|WMS", "version|1.1.1", "epsg|3857", "format|image/png", "usetransparentcolor|0", "layers|ortho"}.Take(If(s = "W1", 6, 5))
                        Exec("INSERT INTO WMS_params (WID, Param_name, Param_value) VALUES (@W, @P, @V);", "@W", iWID, "@P", p.Split("|"c)(0), "@V", p.Split("|"c)(1))
                    Next
                Next
                AreaName = ""
                Using m = StartTests.OpenMap("esadmin", "Admin.123"), d As New Dialogs
                    m.tsComboArea.SelectedItem = a.Name
                    Assert.Equal({"W1", "W2"}, m.cbWMS.Items.Cast(Of String))
                    m.cbWMS.SelectedItem = "W2"
                    Assert.StartsWith("fErrorMessage: ", d.Texts.Single)
                    m.cbWMS.SelectedItem = "W1"
                    Assert.Equal({"WMS | W1"}, m.lvLegend.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(1).Text))
                    Assert.Equal({"WMS | W1"}, Enumerable.Range(0, m.AxMap1.NumLayers).Select(Function(i) m.AxMap1.LayerName(m.AxMap1.LayerHandle(i))))
                    m.lvLegend.Items(0).Selected = True
                    m.cmiRemLyr.PerformClick()
                    Assert.Equal({0, 0}, {m.lvLegend.Items.Count, m.AxMap1.NumLayers})
                    Assert.Null(m.cbWMS.SelectedItem)
                End Using
            Finally
                RemoveWMS()
            End Try
        End Using
    End Sub
End Class
