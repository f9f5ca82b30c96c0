// Stand-in for the map control's types (the real control is an ActiveX map renderer that can't be had here).
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Imaging;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Runtime.CompilerServices;

namespace MapWinGIS
{
    /// <summary>Colours spread evenly from 0 to 1; GraduatedColor blends between them.</summary>
    public class ColorScheme
    {
        Color[] colors = { Color.White, Color.Black };
        public void SetColors(uint Color1, uint Color2) => colors = new[] { ShapeDrawingOptions.C(Color1), ShapeDrawingOptions.C(Color2) };
        public void SetColors2(tkMapColor Color1, tkMapColor Color2) => colors = new[] { Color.FromName(Color1.ToString()), Color.FromName(Color2.ToString()) };
        public void SetColors4(PredefinedColorScheme Scheme)
        {
            var r = new[] { Color.Blue, Color.Cyan, Color.Lime, Color.Yellow, Color.Red };
            switch (Scheme)
            {
                case PredefinedColorScheme.FallLeaves: colors = new[] { Color.ForestGreen, Color.Gold, Color.OrangeRed, Color.SaddleBrown }; break;
                case PredefinedColorScheme.SummerMountains: colors = new[] { Color.DarkGreen, Color.YellowGreen, Color.Tan, Color.White }; break;
                case PredefinedColorScheme.Desert: colors = new[] { Color.SandyBrown, Color.Wheat, Color.LightYellow }; break;
                case PredefinedColorScheme.Glaciers: colors = new[] { Color.White, Color.LightBlue, Color.SteelBlue }; break;
                case PredefinedColorScheme.Meadow: colors = new[] { Color.LightGreen, Color.Yellow, Color.Green }; break;
                case PredefinedColorScheme.ValleyFires: colors = new[] { Color.Yellow, Color.Orange, Color.Red, Color.DarkRed }; break;
                case PredefinedColorScheme.DeadSea: colors = new[] { Color.LightBlue, Color.MediumBlue, Color.DarkSlateGray }; break;
                case PredefinedColorScheme.Highway1: colors = new[] { Color.Gray, Color.Yellow, Color.Red }; break;
                case PredefinedColorScheme.ReversedRainbow: colors = Enumerable.Reverse(r).ToArray(); break;
                default: colors = r; break;
            }
        }
        internal Color GraduatedColor(double t)
        {
            t = Math.Max(0, Math.Min(1, double.IsNaN(t) ? 0 : t)) * (colors.Length - 1);
            int i = Math.Min((int)t, colors.Length - 2); double f = t - i;
            Color a = colors[i], b = colors[i + 1];
            return Color.FromArgb((int)(a.A + (b.A - a.A) * f), (int)(a.R + (b.R - a.R) * f), (int)(a.G + (b.G - a.G) * f), (int)(a.B + (b.B - a.B) * f));
        }
    }

    public class GridColorScheme
    {
        double low, high;
        readonly ColorScheme scheme = new ColorScheme();
        ColoringType coloring = ColoringType.Gradient;
        public void UsePredefined(double LowValue, double HighValue, PredefinedColorScheme Preset) { low = LowValue; high = HighValue; scheme.SetColors4(Preset); }
        /// <summary>
        /// The coloring type is only stored, and ColorOf always blends a plain gradient, while
        /// MapWinGIS shades the cells as a hillshade when that type is chosen.
        /// </summary>
        public void ApplyColoringType(ColoringType Coloring) => coloring = Coloring;
        internal Color ColorOf(double v) => scheme.GraduatedColor(high > low ? (v - low) / (high - low) : 0);
    }

    public class GridHeader
    {
        public int NumberCols { get; set; }
        public int NumberRows { get; set; }
        public double dX { get; set; } = 1;
        public double dY { get; set; } = 1;
        public double XllCenter { get; set; }
        public double YllCenter { get; set; }
        public object NodataValue { get; set; } = -9999.0;
        public GeoProjection GeoProjection { get; set; } = new GeoProjection();
        public string Projection { get; set; } = "";
    }

    /// <summary>A grid of doubles, kept in memory and stored as an ASCII grid (ncols/nrows/xllcenter/yllcenter/dx/dy header, rows from the top).</summary>
    public class Grid
    {
        double[,] v;
        double min, max;
        internal string Error = "";
        public GridHeader Header { get; private set; } = new GridHeader();
        public string Filename { get; private set; } = "";
        public GridDataType DataType { get; private set; } = GridDataType.InvalidDataType;

        [IndexerName("Value")]
        public double this[int Column, int Row]
        {
            get => v != null && Column >= 0 && Row >= 0 && Column < v.GetLength(0) && Row < v.GetLength(1) ? v[Column, Row] : double.NaN;
            set { if (v != null && Column >= 0 && Row >= 0 && Column < v.GetLength(0) && Row < v.GetLength(1)) v[Column, Row] = value; }
        }

        void Range()
        {
            if (v == null) return;
            var a = v.Cast<double>().Where(x => !double.IsNaN(x)).DefaultIfEmpty(0).ToList();
            min = a.Min(); max = a.Max();
        }
        public double Minimum { get { Range(); return min; } }
        public double Maximum { get { Range(); return max; } }

        public bool CreateNew(string Filename, GridHeader Header, GridDataType DataType, object InitialValue, bool InRam = true, GridFileType fileType = GridFileType.UseExtension, object cBack = null)
        {
            this.Filename = Filename; this.Header = Header; this.DataType = DataType;
            v = new double[Math.Max(0, Header.NumberCols), Math.Max(0, Header.NumberRows)];
            double init = Convert.ToDouble(InitialValue ?? 0);
            for (int c = 0; c < v.GetLength(0); c++) for (int r = 0; r < v.GetLength(1); r++) v[c, r] = init;
            return true;
        }

        /// <summary>
        /// Only ASCII grids open in this stub, and the data-type, RAM and file-type arguments are
        /// ignored; MapWinGIS also opens the other GDAL-readable raster formats as grids.
        /// </summary>
        public bool Open(string Filename, GridDataType DataType = GridDataType.UnknownDataType, bool InRam = true, GridFileType FileType = GridFileType.UseExtension, object cBack = null)
        {
            try
            {
                var tok = File.ReadAllText(Filename).Split((char[])null, StringSplitOptions.RemoveEmptyEntries);
                var h = new Dictionary<string, double>();
                int i = 0;
                for (; i + 1 < tok.Length && char.IsLetter(tok[i][0]); i += 2) h[tok[i].ToLowerInvariant()] = double.Parse(tok[i + 1], CultureInfo.InvariantCulture);
                double D(string k, double d) => h.TryGetValue(k, out var x) ? x : d;
                var hd = new GridHeader { NumberCols = (int)h["ncols"], NumberRows = (int)h["nrows"], dX = D("dx", D("cellsize", 1)), dY = D("dy", D("cellsize", 1)), NodataValue = D("nodata_value", -9999) };
                hd.XllCenter = D("xllcenter", D("xllcorner", 0) + hd.dX / 2);
                hd.YllCenter = D("yllcenter", D("yllcorner", 0) + hd.dY / 2);
                hd.GeoProjection.ReadFromFile(Path.ChangeExtension(Filename, ".prj"));
                CreateNew(Filename, hd, GridDataType.DoubleDataType, 0);
                double nd = (double)hd.NodataValue;
                for (int r = 0; r < hd.NumberRows; r++)
                    for (int c = 0; c < hd.NumberCols; c++, i++) { double x = double.Parse(tok[i], CultureInfo.InvariantCulture); v[c, r] = x == nd ? double.NaN : x; }
                return true;
            }
            catch (Exception ex) { Error = "Failed to open the grid: " + ex.Message; DataType = GridDataType.InvalidDataType; return false; }
        }

        /// <summary>Writes the grid (and the header's projection as a .prj beside it).</summary>
        public bool Save(string Filename = null, GridFileType GridFileType = GridFileType.UseExtension, object cBack = null)
        {
            // The file-type argument is ignored, so an ASCII grid is written whatever the
            // extension, while MapWinGIS picks the output format from it.
            if (v == null) return false;
            if (!string.IsNullOrEmpty(Filename)) this.Filename = Filename;
            var h = Header; var ci = CultureInfo.InvariantCulture; double nd = Convert.ToDouble(h.NodataValue);
            using (var w = new StreamWriter(this.Filename))
            {
                w.WriteLine("ncols " + h.NumberCols + "\nnrows " + h.NumberRows + "\nxllcenter " + h.XllCenter.ToString("R", ci) + "\nyllcenter " + h.YllCenter.ToString("R", ci)
                    + "\ndx " + h.dX.ToString("R", ci) + "\ndy " + h.dY.ToString("R", ci) + "\nNODATA_value " + nd.ToString("R", ci));
                for (int r = 0; r < v.GetLength(1); r++)
                    w.WriteLine(string.Join(" ", Enumerable.Range(0, v.GetLength(0)).Select(c => (double.IsNaN(v[c, r]) ? nd : v[c, r]).ToString("R", ci))));
            }
            var p = h.GeoProjection;
            if (p.IsEmpty && h.Projection != "") (p = new GeoProjection()).ImportFromProj4(h.Projection);
            p.WriteToFile(Path.ChangeExtension(this.Filename, ".prj"));
            return true;
        }

        public void Close() { Range(); v = null; }

        /// <summary>
        /// Method is ignored and every call gives a gradient over the grid's minimum to maximum,
        /// while in MapWinGIS gsgUniqueValues gives one break per distinct value.
        /// </summary>
        public GridColorScheme GenerateColorScheme(tkGridSchemeGeneration Method, PredefinedColorScheme Colors)
        {
            var s = new GridColorScheme();
            s.UsePredefined(Minimum, Maximum, Colors);
            return s;
        }
        /// <summary>
        /// Nothing is retrieved: the retrieval method is ignored and a scheme is always generated,
        /// whereas MapWinGIS first looks for a colour scheme saved beside the grid.
        /// </summary>
        public GridColorScheme RetrieveOrGenerateColorScheme(tkGridSchemeRetrieval Method, tkGridSchemeGeneration GenerateMethod, PredefinedColorScheme Colors) => GenerateColorScheme(GenerateMethod, Colors);

        /// <summary>Colours the cells into a bitmap saved as [grid]_proxy.bmp (no-data cells transparent) and returns it as an image layer.</summary>
        public Image CreateImageProxy(GridColorScheme ColorScheme)
        {
            if (v == null || v.Length == 0) { Error = "The grid holds no values."; return null; }
            var bmp = new Bitmap(v.GetLength(0), v.GetLength(1), PixelFormat.Format32bppArgb);
            for (int c = 0; c < bmp.Width; c++) for (int r = 0; r < bmp.Height; r++) bmp.SetPixel(c, r, double.IsNaN(v[c, r]) ? Color.Transparent : ColorScheme.ColorOf(v[c, r]));
            string file = Path.Combine(Path.GetDirectoryName(Path.GetFullPath(Filename)), Path.GetFileNameWithoutExtension(Filename) + "_proxy.bmp");
            bmp.Save(file, ImageFormat.Bmp);
            if (File.Exists(Path.ChangeExtension(Filename, ".prj"))) File.Copy(Path.ChangeExtension(Filename, ".prj"), Path.ChangeExtension(file, ".prj"), true);
            return new Image { Bmp = bmp, Filename = file, GridFile = Filename, IsGridProxy = true, Dx = Header.dX, Dy = Header.dY,
                X0 = Header.XllCenter - Header.dX / 2, Y1 = Header.YllCenter + (Header.NumberRows - 0.5) * Header.dY, GeoProjection = Header.GeoProjection };
        }
        /// <summary>
        /// ProxyMode is ignored and a proxy bitmap is always written, while MapWinGIS can also draw
        /// the grid directly with no proxy file (gpmNoProxy).
        /// </summary>
        public Image OpenAsImage(GridColorScheme Scheme, tkGridProxyMode ProxyMode = tkGridProxyMode.gpmAuto, object cBack = null) => CreateImageProxy(Scheme);
    }

    /// <summary>A raster layer: a bitmap placed by its world file (or by a grid's header).</summary>
    public class Image
    {
        internal Bitmap Bmp;
        internal double X0, Y1, Dx = 1, Dy = 1;
        internal string GridFile = "";
        public string Filename { get; internal set; } = "";
        public bool IsGridProxy { get; internal set; }
        /// <summary>
        /// Brightness, contrast, gamma, hue and saturation are only stored here, and Draw applies
        /// none of them, whereas MapWinGIS adjusts the drawn picture with them.
        /// </summary>
        public float Brightness { get; set; }
        public float Contrast { get; set; } = 1;
        public float Gamma { get; set; } = 1;
        public float Hue { get; set; }
        public float Saturation { get; set; } = 1;
        public bool UseTransparencyColor { get; set; }
        public uint TransparencyColor { get; set; }
        public double TransparencyPercent { get; set; } = 1;
        public tkGridRendering AllowGridRendering { get; set; }
        public GeoProjection GeoProjection { get; set; } = new GeoProjection();
        public bool SetProjection(string Proj4) => (GeoProjection = new GeoProjection()).ImportFromProj4(Proj4);
        public void SetTransparentColor(uint Color) => TransparencyColor = Color;

        public bool Open(string ImageFileName, ImageType FileType = ImageType.USE_FILE_EXTENSION, bool InRam = false, object cBack = null)
        {
            // A GDAL WMS description opens as a layer; no map service is called here, so it has no picture to draw.
            if (Path.GetExtension(ImageFileName).ToLowerInvariant() == ".xml" && File.Exists(ImageFileName) && File.ReadAllText(ImageFileName).TrimStart().StartsWith("<GDAL_WMS>"))
            {
                Filename = ImageFileName;
                return true;
            }
            try { using (var b = new Bitmap(ImageFileName)) Bmp = new Bitmap(b); }
            catch (Exception) { return false; }
            Filename = ImageFileName;
            X0 = 0; Y1 = Bmp.Height; Dx = Dy = 1;
            string e = Path.GetExtension(ImageFileName);
            var world = new[] { e.Length > 2 ? e.Substring(0, 2) + e[e.Length - 1] + "w" : e + "w", e + "w", ".wld" }.Select(x => Path.ChangeExtension(ImageFileName, x)).FirstOrDefault(File.Exists);
            if (world != null)
            {
                var w = File.ReadAllLines(world).Where(l => l.Trim() != "").Select(l => double.Parse(l, CultureInfo.InvariantCulture)).ToArray();
                Dx = w[0]; Dy = -w[3]; X0 = w[4] - Dx / 2; Y1 = w[5] + Dy / 2;
            }
            return true;
        }

        /// <summary>
        /// WriteWorldFile is ignored, so no world file is written beside the picture, unlike
        /// MapWinGIS, which writes one when it is true.
        /// </summary>
        public bool Save(string ImageFileName, bool WriteWorldFile = false, ImageType FileType = ImageType.USE_FILE_EXTENSION, object cBack = null)
        {
            if (Bmp == null) return false;
            var e = Path.GetExtension(ImageFileName).ToLowerInvariant();
            Bmp.Save(ImageFileName, e == ".png" ? ImageFormat.Png : e == ".jpg" || e == ".jpeg" ? ImageFormat.Jpeg : e == ".gif" ? ImageFormat.Gif : e == ".tif" || e == ".tiff" ? ImageFormat.Tiff : ImageFormat.Bmp);
            return true;
        }

        public void Close() { Bmp?.Dispose(); Bmp = null; }

        public Grid OpenAsGrid()
        {
            var g = new Grid();
            g.Open(GridFile != "" ? GridFile : Filename);
            return g;
        }

        internal Extents Extents { get { var x = new Extents(); if (Bmp != null) x.SetBounds(X0, Y1 - Bmp.Height * Dy, 0, X0 + Bmp.Width * Dx, Y1, 0); return x; } }

        internal void Draw(Graphics g, Func<double, double, PointF> px)
        {
            if (Bmp == null) return;
            PointF a = px(X0, Y1), b = px(X0 + Bmp.Width * Dx, Y1 - Bmp.Height * Dy);
            using (var ia = new ImageAttributes())
            {
                g.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.NearestNeighbor;
                g.PixelOffsetMode = System.Drawing.Drawing2D.PixelOffsetMode.Half;
                ia.SetColorMatrix(new ColorMatrix { Matrix33 = (float)Math.Max(0, Math.Min(1, TransparencyPercent)) });
                if (UseTransparencyColor) { var c = ShapeDrawingOptions.C(TransparencyColor); ia.SetColorKey(c, c); }
                g.DrawImage(Bmp, new[] { a, new PointF(b.X, a.Y), new PointF(a.X, b.Y) }, new RectangleF(0, 0, Bmp.Width, Bmp.Height), GraphicsUnit.Pixel, ia);
            }
        }
    }

    public class ImageClass : Image { }

    /// <summary>A WMS layer's settings; no map service is called here, so it draws nothing.</summary>
    public class WmsLayer
    {
        public float Brightness { get; set; }
        public float Contrast { get; set; } = 1;
        public float Gamma { get; set; } = 1;
        public float Hue { get; set; }
        public float Saturation { get; set; } = 1;
        public bool UseTransparentColor { get; set; }
        public uint TransparentColor { get; set; }
    }

    public class FileManager
    {
        static readonly string[] Rasters = { ".asc", ".arc", ".tif", ".tiff", ".jpg", ".jpeg", ".png", ".bmp", ".gif" };
        public string CdlgFilter => "All supported formats|*.shp;*.asc;*.arc;*.tif;*.tiff;*.jpg;*.jpeg;*.png;*.bmp;*.gif|Shapefiles (*.shp)|*.shp|Grids (*.asc, *.arc, *.tif)|*.asc;*.arc;*.tif;*.tiff|Images|*.jpg;*.jpeg;*.png;*.bmp;*.gif";
        public bool IsSupported(string Filename) { var e = Path.GetExtension(Filename).ToLowerInvariant(); return e == ".shp" || Rasters.Contains(e); }
        public bool LastOpenIsSuccess { get; private set; }
        public tkFileOpenStrategy LastOpenStrategy { get; private set; }
        public int LastErrorCode { get; private set; }
        /// <summary>
        /// Every non-zero code gives the same text here, while MapWinGIS has its own message for
        /// each error code.
        /// </summary>
        public string ErrorMsg(int ErrorCode) => ErrorCode == 0 ? "No error" : "The file is missing or its format is not supported.";

        /// <summary>A .shp opens as a Shapefile, an ASCII grid as a coloured proxy image, any other picture as an Image.</summary>
        public object Open(string Filename, tkFileOpenStrategy OpenStrategy = tkFileOpenStrategy.fosAutoDetect, object cBack = null)
        {
            object o = null;
            if (Path.GetExtension(Filename).ToLowerInvariant() == ".shp") { var sf = new Shapefile(); if (sf.Open(Filename)) { o = sf; LastOpenStrategy = tkFileOpenStrategy.fosVectorLayer; } }
            else
            {
                var g = new Grid(); var im = new Image();
                if (g.Open(Filename)) { o = g.CreateImageProxy(g.GenerateColorScheme(tkGridSchemeGeneration.gsgGradient, PredefinedColorScheme.SummerMountains)); LastOpenStrategy = tkFileOpenStrategy.fosProxyForGrid; }
                else if (im.Open(Filename)) { o = im; LastOpenStrategy = tkFileOpenStrategy.fosRgbImage; }
            }
            LastOpenIsSuccess = o != null;
            LastErrorCode = o != null ? 0 : 1;
            return o;
        }
    }

    public class Utils
    {
        public uint ColorByName(tkMapColor Name) => ShapeDrawingOptions.U(Color.FromName(Name.ToString()));
        public string ErrorMsgFromObject(object comClass) => comClass is Grid g ? g.Error : comClass is Shapefile s ? s.ErrorMsg(s.LastErrorCode) : "";
    }

    public class UtilsClass : Utils
    {
        /// <summary>Writes the contour lines of a grid (one two-point line per cell crossing, field "Value") as a polyline shapefile.</summary>
        public bool GenerateContour(string pathGrid, string pathShapefile, double interval, double noData, bool Optimize, object Fields = null, object cBack = null)
        {
            // The noData, Optimize and Fields arguments are ignored, so only the grid file's own
            // no-data value keeps cells out of the lines; MapWinGIS hands noData to GDAL's contour
            // generation.
            var g = new Grid();
            if (interval <= 0 || !g.Open(pathGrid)) return false;
            var h = g.Header;
            var sf = new Shapefile();
            sf.CreateNew("", ShpfileType.SHP_POLYLINE);
            sf.EditAddField("Value", FieldType.DOUBLE_FIELD, 6, 18);
            for (double lev = Math.Ceiling(g.Minimum / interval) * interval; lev <= g.Maximum; lev += interval)
                for (int c = 0; c + 1 < h.NumberCols; c++)
                    for (int r = 0; r + 1 < h.NumberRows; r++)
                    {
                        var cc = new[] { (c, r), (c + 1, r), (c + 1, r + 1), (c, r + 1) };
                        var pts = new List<Point>();
                        for (int k = 0; k < 4; k++)
                        {
                            var (c1, r1) = cc[k]; var (c2, r2) = cc[(k + 1) % 4];
                            double a = g[c1, r1], b = g[c2, r2];
                            if (double.IsNaN(a) || double.IsNaN(b) || (a < lev) == (b < lev)) continue;
                            double f = (lev - a) / (b - a), col = c1 + (c2 - c1) * f, row = r1 + (r2 - r1) * f;
                            pts.Add(new Point(h.XllCenter + col * h.dX, h.YllCenter + (h.NumberRows - 1 - row) * h.dY));
                        }
                        for (int k = 0; k + 1 < pts.Count; k += 2)
                        {
                            var s = new Shape { Type = ShpfileType.SHP_POLYLINE };
                            s.Points.AddRange(new[] { pts[k], pts[k + 1] });
                            sf.EditCellValue(0, sf.EditAddShape(s), lev);
                        }
                    }
            sf.GeoProjection = h.GeoProjection;
            return sf.SaveAs(pathShapefile);
        }
    }

    public class GlobalSettings
    {
        public string BingApiKey { get; set; } = "";
        public bool AllowProjectionMismatch { get; set; }
        public bool ReprojectLayersOnAdding { get; set; }
        public bool AllowLayersWithoutProjections { get; set; }
        /// <summary>No tiles are requested here, so there is nothing to log.</summary>
        public bool StartLogTileRequests(string Filename, bool ErrorsOnly = false) => true;
    }

    public class GlobalSettingsClass : GlobalSettings { }

    public class TileProviders
    {
        readonly List<(int id, string name)> list = new List<(int, string)>();
        /// <summary>
        /// Only the id and name are kept, and the URL pattern, projection and zoom limits are
        /// dropped, whereas MapWinGIS uses them to fetch tiles from the custom provider.
        /// </summary>
        public bool Add(int Id, string Name, string UrlPattern, tkTileProjection Projection, int MinZoom = 0, int MaxZoom = 17)
        {
            if (list.Any(p => p.id == Id)) return false;
            list.Add((Id, Name));
            return true;
        }
        public int Count => list.Count;
        public int Id(int Index) => list[Index].id;
        public string Name(int Index) => list[Index].name;
    }

    /// <summary>Tile settings; no tiles are fetched or cached here.</summary>
    public class Tiles
    {
        readonly Dictionary<tkCacheType, bool> doCaching = new Dictionary<tkCacheType, bool>(), useCache = new Dictionary<tkCacheType, bool>();
        public Tiles()
        {
            DoCaching = new Indexed<tkCacheType, bool>(k => doCaching.TryGetValue(k, out var v) && v, (k, v) => doCaching[k] = v);
            UseCache = new Indexed<tkCacheType, bool>(k => useCache.TryGetValue(k, out var v) && v, (k, v) => useCache[k] = v);
        }
        public TileProviders Providers { get; } = new TileProviders();
        public int ProviderId { get; set; } = -1;
        public bool Visible { get; set; } = true;
        public Indexed<tkCacheType, bool> DoCaching { get; }
        public Indexed<tkCacheType, bool> UseCache { get; }
        /// <summary>
        /// The body is empty in this stub, while MapWinGIS deletes the cached tiles of the given
        /// cache type.
        /// </summary>
        public void ClearCache(tkCacheType CacheType) { }
    }

    /// <summary>A property with an argument, as `X.Foo(key)` and `X.Foo(key) = value` bind in Visual Basic.</summary>
    public class Indexed<TKey, TValue>
    {
        readonly Func<TKey, TValue> get;
        readonly Action<TKey, TValue> set;
        internal Indexed(Func<TKey, TValue> get, Action<TKey, TValue> set) { this.get = get; this.set = set; }
        public TValue this[TKey key] { get => get(key); set => set(key, value); }
    }
}
