// Stand-in for the map control's types (the real control is an ActiveX map renderer that can't be had here).
namespace MapWinGIS
{
    // tkDashStyle and tkGDIPlusHatchStyle keep the order of GDI+ DashStyle and HatchStyle, so they convert by value.
    public enum ShpfileType { SHP_NULLSHAPE = 0, SHP_POINT = 1, SHP_POLYLINE = 3, SHP_POLYGON = 5, SHP_MULTIPOINT = 8, SHP_POINTZ = 11, SHP_POLYLINEZ = 13, SHP_POLYGONZ = 15, SHP_MULTIPOINTZ = 18, SHP_POINTM = 21, SHP_POLYLINEM = 23, SHP_POLYGONM = 25, SHP_MULTIPOINTM = 28 }
    public enum FieldType { STRING_FIELD, INTEGER_FIELD, DOUBLE_FIELD, BOOLEAN_FIELD, DATE_FIELD }
    public enum GridDataType { ShortDataType, LongDataType, FloatDataType, DoubleDataType, InvalidDataType, UnknownDataType, ByteDataType }
    public enum GridFileType { Ascii, Binary, Esri, GeoTiff, Sdts, PAux, PCIDsk, DTed, Bil, Ecw, MrSid, Flt, Dem, UseExtension, InvalidGridFileType }
    public enum ColoringType { Hillshade, Gradient, Random, GradientType = Gradient, GradientColoring = Gradient }
    public enum PredefinedColorScheme { FallLeaves, SummerMountains, Desert, Glaciers, Meadow, ValleyFires, DeadSea, Highway1, Rainbow, ReversedRainbow }
    public enum ImageType { BITMAP_FILE, GIF_FILE, USE_FILE_EXTENSION, TIFF_FILE, JPEG_FILE, PNG_FILE }
    public enum SelectMode { INTERSECTION, INCLUSION }
    public enum tkMapColor { Black, White, Red, Yellow, GreenYellow, Aqua, LightBlue, Indigo }
    public enum tkCursorMode { cmZoomIn, cmZoomOut, cmPan, cmSelection, cmNone, cmMeasure, cmAddShape, cmIdentify, cmSelectByPolygon, cmEraseByPolygon }
    public enum tkLockMode { lmUnlock, lmLock }
    public enum tkDefaultPointSymbol { dpsSquare, dpsCircle, dpsDiamond, dpsTriangleUp, dpsTriangleDown, dpsTriangleLeft, dpsTriangleRight, dpsCross, dpsXCross, dpsStar, dpsPentagon }
    public enum tkPointSymbolType { ptSymbolStandard, ptSymbolFontCharacter, ptSymbolPicture }
    public enum tkPointShapeType { ptShapeRegular, ptShapeStar, ptShapeArrow, ptShapeFlag }
    public enum tkClassificationType { ctEqualRanges, ctEqualIntervals, ctQuantiles, ctNaturalBreaks, ctUniqueValues, ctStandardDeviation, ctEqualSumOfValues, ctEqualRange = ctEqualRanges, ctEqualCount = ctQuantiles }
    public enum tkLabelPositioning { lpNone, lpCentroid, lpCenter, lpFirstSegment, lpLastSegment, lpMiddleSegment, lpLongestSegement, lpInteriorPoint, lpAllVerticesNotRotated }
    public enum tkColorSchemeType { ctSchemeRandom, ctSchemeGraduated }
    public enum tkShapeElements { shElementDefault, shElementFill, shElementFill2, shElementLines, shElementFillBackground }
    public enum tkGridSchemeGeneration { gsgGradient, gsgUniqueValues, gsgUniqueValuesOrGradient, gsgEqualIntervals }
    public enum tkGridSchemeRetrieval { gsrAuto, gsrDiskBased, gsrDiskBasedForProxy, gsrGdalColorTable }
    public enum tkGridRendering { grForceForAllFormats, grForGridsOnly, grNone }
    public enum tkGridProxyMode { gpmAuto, gpmUseProxy, gpmNoProxy }
    public enum tkCacheType { RAM, Disk, Both }
    public enum tkTextRenderingHint { SystemDefault, SingleBitPerPixelGridFit, SingleBitPerPixel, AntiAliasGridFit, HintAntiAlias, ClearTypeGridFit, tkTRHAntiAlias = HintAntiAlias }
    public enum tkFileOpenStrategy { fosAutoDetect, fosRgbImage, fosDirectGrid, fosProxyForGrid, fosVectorLayer }
    public enum tkUnitsOfMeasure { umDecimalDegrees, umMiliMeters, umCentimeters, umInches, umFeets, umYards, umMeters, umMiles, umKilometers }
    /// <summary>
    /// MapWinGIS's tkTileProvider lists more providers than these four, so a number other than 0 or
    /// -1 need not name the same provider in both.
    /// </summary>
    public enum tkTileProvider { OpenStreetMap, BingMaps, BingSatellite, BingHybrid, ProviderNone = -1 }
    public enum tkTileProjection { SphericalMercator, Amersfoort }
    public enum tkRedrawType { RedrawAll, RedrawSkipDataLayers, RedrawMinimal, RedrawSkipAllLayers }
    public enum tkCollisionMode { AllowCollisions, LocalList, GlobalList }
    public enum tkSpatialRelation { srContains, srCrosses, srDisjoint, srEquals, srIntersects, srOverlaps, srTouches, srWithin }
    public enum tkFillType { ftStandard, ftHatch, ftGradient, ftPicture }
    public enum tkDashStyle { dsSolid, dsDash, dsDot, dsDashDot, dsDashDotDot, dsCustom }
    public enum tkGDIPlusHatchStyle { hsHorizontal, hsVertical, hsForwardDiagonal, hsBackwardDiagonal, hsCross, hsDiagonalCross, hsPercent05, hsPercent10, hsPercent20, hsPercent25, hsPercent30, hsPercent40, hsPercent50 }
}
