' Handles map form events: picking a WMS layer, picking a background tile source, showing a
' tooltip of attribute values for a highlighted shape, and recording where the mouse is pressed.
' Each handler reads the current control state and pushes changes into AxMap1. The mouse-down
' handler stores the press point in shared extent fields and sets a flag for later mouse-up
' handling.
Option Explicit On

Imports MapWinGIS

Partial Public Class fMap
    Inherits System.Windows.Forms.Form

    ' SAVE MAP EXTENTS

#Region "WMS Services from GeoServer"
    Private Sub cbWMS_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbWMS.SelectedIndexChanged
        ' The selected item's text is passed on as the layer name; a cleared selection does
        ' nothing.
        If IsNothing(cbWMS.SelectedItem) = False Then 'do if Selected Item not empty
            GetWMSIntoMap(cbWMS.SelectedItem.ToString)
        End If
    End Sub

#End Region

#Region "MapWinGIS events - map events, such as MouseMove, MouseDown, MouseUp, etc. comes in this sections"

    'Tooltip over map
    Private Sub AxMap1ShapeHighlighted(ByVal sender As System.Object, ByVal e As AxMapWinGIS._DMapEvents_ShapeHighlightedEvent)

        Dim SFile As Shapefile

        SFile = AxMap1.Shapefile(e.layerHandle)
        ' The tooltip is only updated when a shapefile is returned for the highlighted layer
        ' handle.
        If SFile Is Nothing = False Then
            Dim strTemp As String = ""
            Dim iCounter As Integer
            For iCounter = 0 To SFile.NumFields - 1 Step 1
                Dim strTemp2 As String
                ' Both Nothing and empty cells show as null, so every field still produces a line.
                If IsNothing(SFile.CellValue(iCounter, e.shapeIndex)) OrElse SFile.CellValue(iCounter, e.shapeIndex).ToString = "" Then 'empty value
                    strTemp2 = "null"
                Else
                    strTemp2 = SFile.CellValue(iCounter, e.shapeIndex).ToString
                End If

                ' Cases are tried in order and the first match wins, so a field named
                ' DESCRIPTION_TYPE gets the Description label, not Monitoring.
                Select Case True
                    Case SFile.Field(iCounter).Name.ToString.ToLower.Contains("descriptio") = True
                        strTemp = strTemp & "Description: " & strTemp2 & vbNewLine

                    Case SFile.Field(iCounter).Name.ToString.ToLower.Contains("monitoring") = True
                        strTemp = strTemp & "Monitoring point: " & strTemp2 & vbNewLine

                    Case SFile.Field(iCounter).Name.ToString.ToLower.Contains("type") = True
                        strTemp = strTemp & "Monitoring: " & strTemp2 & vbNewLine

                    ' Any other field is labelled with its own name.
                    Case Else
                        strTemp = strTemp & SFile.Table.Field(iCounter).Name & ": " & strTemp2 & vbNewLine

                End Select

            Next iCounter

            ' vbNewLine is CR+LF, two characters, so this drops only the final line break. If
            ' no field was appended, the text stays empty.
            strTemp = Microsoft.VisualBasic.Left(strTemp, Math.Max(0, Len(strTemp) - 2)) 'remove trailing newline characters, 2
            ToolTip1.SetToolTip(AxMap1, strTemp)
        End If
    End Sub

    'Select background map from combo dropdown
    Private Sub cbBackMap_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbBackMap.SelectedValueChanged
        If IsNothing(cbBackMap.SelectedItem) = False Then 'check if Selected Item if not empty
            Try
                ' The value 9999 selects Bing satellite tiles; any other value is passed straight
                ' on as a tile provider id.
                If cbBackMap.SelectedValue = "9999" Then ' BING MAPS CASE
                    AxMap1.TileProvider = tkTileProvider.BingSatellite

                    Dim gs As GlobalSettings = New GlobalSettings()
                    With gs
                        .BingApiKey = "YOUR_BING_API_KEY"
                        .AllowProjectionMismatch = False
                        .ReprojectLayersOnAdding = True
                        .AllowLayersWithoutProjections = True
                    End With

                    ' Disk caching is switched on for both storing and reading tiles.
                    AxMap1.Tiles.DoCaching(tkCacheType.Disk) = True
                    AxMap1.Tiles.UseCache(tkCacheType.Disk) = True
                    AxMap1.Tiles.Visible = True
                Else
                    AxMap1.Tiles.ProviderId = cbBackMap.SelectedValue
                End If
                ' The redraw runs after either branch; any exception in this block is caught and
                ' discarded.
                AxMap1.Redraw()
            Catch ex As Exception
            End Try
        End If
    End Sub

    Private Sub AxMap1_MouseDownEvent(ByVal sender As Object, ByVal e As AxMapWinGIS._DMapEvents_MouseDownEvent)
        'SAVE MAP EXTENTS
        AxMap1.PixelToProj(e.x, e.y, dDownXmin, dDownYmin)
        ' Both calls convert the same pixel, so the min and max pairs hold one identical point, a
        ' zero-size box at the press location.
        AxMap1.PixelToProj(e.x, e.y, dDownXmax, dDownYmax)

        ' This flag records that a press happened on the map.
        bFireMouseUp = True

    End Sub

#End Region

End Class
