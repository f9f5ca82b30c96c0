// Stand-in for the map control's types (the real control is an ActiveX map renderer that can't be had here).
using System;
using System.Collections.Generic;
using System.Data;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.IO;
using System.Linq;
using System.Runtime.CompilerServices;
using System.Text.RegularExpressions;
using NetTopologySuite.Geometries;
using NetTopologySuite.IO.Esri.Dbf;
using NetTopologySuite.IO.Esri.Dbf.Fields;
using NetTopologySuite.IO.Esri.Shapefiles.Writers;
using Esri = NetTopologySuite.IO.Esri;

namespace MapWinGIS
{
    public class Field
    {
        public string Name { get; set; }
        public FieldType Type { get; set; }
        public int Width { get; set; }
        public int Precision { get; set; }
    }

    /// <summary>Shapes with an attribute table (kept in a DataTable), read and written as .shp/.shx/.dbf with NetTopologySuite.</summary>
    public class Shapefile
    {
        internal readonly List<Shape> Shapes = new List<Shape>();
        internal readonly List<bool> Selected = new List<bool>();
        internal DataTable Data = new DataTable();
        internal readonly List<Field> Fields = new List<Field>();
        GeoProjection proj = new GeoProjection();
        bool withId;
        int nextId;
        string error = "";

        public Shapefile() { Labels = new Labels(this); Categories = new Categories(this); }

        public ShpfileType ShapefileType { get; private set; }
        public string Filename { get; private set; } = "";
        public GeoProjection GeoProjection { get => proj; set => proj = value ?? new GeoProjection(); }
        public Labels Labels { get; }
        public Categories Categories { get; }
        public ShapeDrawingOptions DefaultDrawingOptions { get; set; } = new ShapeDrawingOptions();
        public tkCollisionMode CollisionMode { get; set; }
        public int LastErrorCode { get; private set; }
        public string ErrorMsg(int ErrorCode) => ErrorCode == 0 ? "No error" : error;
        public Table Table => new Table(this);
        public int NumShapes => Shapes.Count;
        public int NumFields => Fields.Count;
        public Shape Shape(int ShapeIndex) => ShapeIndex >= 0 && ShapeIndex < Shapes.Count ? Shapes[ShapeIndex] : null;
        public Field Field(int FieldIndex) => FieldIndex >= 0 && FieldIndex < Fields.Count ? Fields[FieldIndex] : null;
        public int FieldIndexByName(string FieldName) => Fields.FindIndex(f => string.Equals(f.Name, FieldName, StringComparison.OrdinalIgnoreCase));
        public Field FieldByName(string FieldName) => Field(FieldIndexByName(FieldName));
        public object CellValue(int FieldIndex, int ShapeIndex)
        {
            if (FieldIndex < 0 || FieldIndex >= Fields.Count || ShapeIndex < 0 || ShapeIndex >= Shapes.Count) return null;
            var v = Data.Rows[ShapeIndex][FieldIndex];
            return v is DBNull ? null : v;
        }

        [IndexerName("ShapeSelected")]
        public bool this[int ShapeIndex]
        {
            get => ShapeIndex >= 0 && ShapeIndex < Selected.Count && Selected[ShapeIndex];
            set { if (ShapeIndex >= 0 && ShapeIndex < Selected.Count) Selected[ShapeIndex] = value; }
        }
        public void SelectNone() { for (int i = 0; i < Selected.Count; i++) Selected[i] = false; }
        public void SelectAll() { for (int i = 0; i < Selected.Count; i++) Selected[i] = true; }
        public void InvertSelection() { for (int i = 0; i < Selected.Count; i++) Selected[i] = !Selected[i]; }

        public Extents Extents => Extents.Of(Envelope(Enumerable.Range(0, Shapes.Count)));
        internal Envelope Envelope(IEnumerable<int> shapes)
        {
            var e = new Envelope();
            foreach (int i in shapes) foreach (var p in Shapes[i].Points) e.ExpandToInclude(p.x, p.y);
            return e;
        }

        bool Fail(string message) { error = message; LastErrorCode = 1; return false; }

        public bool CreateNew(string ShapefileName, ShpfileType ShapefileType)
        {
            Close();
            this.ShapefileType = ShapefileType;
            Filename = ShapefileName ?? "";
            return true;
        }

        public bool CreateNewWithShapeID(string ShapefileName, ShpfileType ShapefileType)
        {
            CreateNew(ShapefileName, ShapefileType);
            EditAddField("MWShapeID", FieldType.INTEGER_FIELD, 0, 10);
            return withId = true;
        }

        public int EditAddField(string Name, FieldType Type, int Precision, int Width)
        {
            var t = Type == FieldType.STRING_FIELD ? typeof(string) : Type == FieldType.INTEGER_FIELD ? typeof(int) : Type == FieldType.BOOLEAN_FIELD ? typeof(bool) : Type == FieldType.DATE_FIELD ? typeof(DateTime) : typeof(double);
            try { Data.Columns.Add(new DataColumn(Name, t) { DefaultValue = t == typeof(string) ? "" : t == typeof(DateTime) ? (object)DBNull.Value : Convert.ChangeType(0, t) }); }
            catch (Exception ex) { Fail(ex.Message); return -1; }
            Fields.Add(new Field { Name = Name, Type = Type, Precision = Precision, Width = Width });
            return Fields.Count - 1;
        }

        public bool EditCellValue(int FieldIndex, int ShapeIndex, object NewVal)
        {
            if (FieldIndex < 0 || FieldIndex >= Fields.Count || ShapeIndex < 0 || ShapeIndex >= Shapes.Count) return false;
            try { Data.Rows[ShapeIndex][FieldIndex] = NewVal ?? DBNull.Value; return true; }
            catch (Exception ex) { return Fail(ex.Message); }
        }

        public bool EditInsertShape(Shape Shape, ref int ShapeIndex)
        {
            ShapeIndex = Math.Max(0, Math.Min(ShapeIndex, Shapes.Count));
            Shapes.Insert(ShapeIndex, Shape);
            Selected.Insert(ShapeIndex, false);
            var row = Data.NewRow();
            if (withId) row[0] = nextId++;
            Data.Rows.InsertAt(row, ShapeIndex);
            Categories.Shape = null;
            return true;
        }

        public int EditAddShape(Shape Shape) { int i = Shapes.Count; EditInsertShape(Shape, ref i); return i; }

        /// <summary>
        /// This returns true without changing any state, so edits work whether or not it was
        /// called; MapWinGIS refuses EditInsertShape, EditAddField and EditCellValue on a shapefile
        /// that is not in editing mode.
        /// </summary>
        public bool StartEditingShapes(bool StartEditTable = true, object cBack = null) => true;

        /// <summary>A shapefile opened from disk writes its changes back, as the real control does.</summary>
        public bool StopEditingShapes(bool ApplyChanges = true, bool StopEditTable = true, object cBack = null) => !ApplyChanges || Filename == "" || SaveAs(Filename);

        public bool Close()
        {
            Shapes.Clear(); Selected.Clear(); Fields.Clear(); Data = new DataTable();
            Labels.Clear(); Categories.Clear();
            withId = false; nextId = 0; Filename = ""; LastErrorCode = 0;
            return true;
        }

        public bool Open(string ShapefileName, object cBack = null)
        {
            try
            {
                using (var r = Esri.Shapefile.OpenRead(ShapefileName))
                {
                    CreateNew("", (ShpfileType)(int)r.ShapeType);
                    foreach (var f in r.Fields)
                        EditAddField(f.Name, f.FieldType == DbfType.Character ? FieldType.STRING_FIELD : f.FieldType == DbfType.Date ? FieldType.DATE_FIELD : f.FieldType == DbfType.Logical ? FieldType.BOOLEAN_FIELD
                            : f.FieldType == DbfType.Numeric && f.NumericScale == 0 && f.Length <= 10 ? FieldType.INTEGER_FIELD : FieldType.DOUBLE_FIELD, f.NumericScale, f.Length);
                    while (r.Read())
                    {
                        int i = EditAddShape(MapWinGIS.Shape.FromGeometry(r.Geometry, ShapefileType));
                        for (int j = 0; j < r.Fields.Count; j++) if (r.Fields[j].Value != null) EditCellValue(j, i, r.Fields[j].Value);
                    }
                }
                Filename = ShapefileName;
                proj = new GeoProjection();
                proj.ReadFromFile(Path.ChangeExtension(ShapefileName, ".prj"));
                return true;
            }
            catch (Exception ex) { return Fail(ex.Message); }
        }

        public bool SaveAs(string ShapefileName, object cBack = null)
        {
            try
            {
                string N(Field f) => f.Name.Length > 10 ? f.Name.Substring(0, 10) : f.Name;
                int Len(int c) => Math.Min(254, Math.Max(Math.Max(1, Fields[c].Width), Data.Rows.Cast<DataRow>().Select(r => System.Text.Encoding.UTF8.GetByteCount(r[c].ToString())).DefaultIfEmpty(0).Max()));
                // Width is used only for string fields: numeric and date fields get
                // NetTopologySuite's default sizes, and Precision is never used, whereas MapWinGIS
                // writes numeric fields with the width and precision given to EditAddField.
                var dbf = Fields.Select((f, c) => f.Type == FieldType.STRING_FIELD ? new DbfCharacterField(N(f), Len(c)) : f.Type == FieldType.INTEGER_FIELD ? new DbfNumericInt32Field(N(f))
                    : f.Type == FieldType.DATE_FIELD ? new DbfDateField(N(f)) : f.Type == FieldType.BOOLEAN_FIELD ? new DbfLogicalField(N(f)) : (DbfField)new DbfNumericDoubleField(N(f))).ToArray();
                // Only the last digit of the type is kept, so a Z or M type is written as its
                // plain 2D type and its Z and M values are lost; MapWinGIS writes the Z and M
                // variants as they are.
                var type = (Esri.ShapeType)((int)ShapefileType % 10 == 0 ? 1 : (int)ShapefileType % 10);
                using (var w = Esri.Shapefile.OpenWrite(ShapefileName, new ShapefileWriterOptions(type, dbf) { Encoding = System.Text.Encoding.UTF8 }))
                    for (int i = 0; i < Shapes.Count; i++)
                    {
                        w.Geometry = Shapes[i].Geometry();
                        for (int j = 0; j < Fields.Count; j++) w.Fields[j].Value = Data.Rows[i][j] is DBNull ? null : Data.Rows[i][j];
                        w.Write();
                    }
                Filename = ShapefileName;
                if (!proj.IsEmpty) proj.WriteToFile(Path.ChangeExtension(ShapefileName, ".prj"));
                return true;
            }
            catch (Exception ex) { return Fail(ex.Message); }
        }

        /// <summary>A new shapefile in memory with the same table, every point transformed into the given projection.</summary>
        public Shapefile Reproject(GeoProjection newProjection, ref int reprojectedCount)
        {
            reprojectedCount = 0;
            var t = proj.Transformation(newProjection);
            if (t == null) { Fail("The source or the target projection is missing or unknown."); return null; }
            var sf = new Shapefile { ShapefileType = ShapefileType, Data = Data.Copy(), withId = withId, nextId = nextId, GeoProjection = newProjection };
            sf.Fields.AddRange(Fields.Select(f => new Field { Name = f.Name, Type = f.Type, Width = f.Width, Precision = f.Precision }));
            foreach (var s in Shapes)
            {
                sf.Shapes.Add(new Shape { Type = s.Type, Key = s.Key, Parts = s.Parts.ToList(), Points = s.Points.Select(p => { var (x, y) = t.MathTransform.Transform(p.x, p.y); return new Point(x, y) { Key = p.Key }; }).ToList() });
                sf.Selected.Add(false);
                reprojectedCount++;
            }
            return sf;
        }

        bool Result(IEnumerable<int> hits, ref object result)
        {
            var a = hits.ToArray();
            result = a.Length > 0 ? a : null;
            return a.Length > 0;
        }

        public bool SelectShapes(Extents BoundBox, double Tolerance, SelectMode SelectMode, ref object Result)
        {
            var box = MapWinGIS.Shape.Factory.ToGeometry(new Envelope(BoundBox.xMin - Tolerance, BoundBox.xMax + Tolerance, BoundBox.yMin - Tolerance, BoundBox.yMax + Tolerance));
            return this.Result(Enumerable.Range(0, Shapes.Count).Where(i => { var g = Shapes[i].Geometry(); return SelectMode == SelectMode.INTERSECTION ? g.Intersects(box) : box.Covers(g); }), ref Result);
        }

        public bool SelectByShapefile(Shapefile sf, tkSpatialRelation Relation, bool SelectedOnly, ref object Result, object cBack = null)
        {
            var mask = NetTopologySuite.Operation.Union.UnaryUnionOp.Union(sf.Shapes.Select(s => s.Geometry()).ToList());
            Func<Geometry, bool> test;
            switch (Relation)
            {
                case tkSpatialRelation.srContains: test = g => g.Contains(mask); break;
                case tkSpatialRelation.srCrosses: test = g => g.Crosses(mask); break;
                case tkSpatialRelation.srDisjoint: test = g => g.Disjoint(mask); break;
                case tkSpatialRelation.srEquals: test = g => g.EqualsTopologically(mask); break;
                case tkSpatialRelation.srIntersects: test = g => g.Intersects(mask); break;
                case tkSpatialRelation.srOverlaps: test = g => g.Overlaps(mask); break;
                case tkSpatialRelation.srTouches: test = g => g.Touches(mask); break;
                default: test = g => g.Within(mask); break;
            }
            return this.Result(Enumerable.Range(0, Shapes.Count).Where(i => mask != null && (!SelectedOnly || Selected[i]) && test(Shapes[i].Geometry())), ref Result);
        }

        /// <summary>Draws the shapes (with their category's options, selected ones in yellow) and the labels.</summary>
        internal void Draw(Graphics g, Func<double, double, PointF> px)
        {
            for (int i = 0; i < Shapes.Count; i++)
            {
                var o = Categories.Of(i) ?? DefaultDrawingOptions;
                var s = Shapes[i];
                var pts = s.Points.Select(p => px(p.x, p.y)).ToArray();
                var fc = Selected[i] ? Color.Yellow : ShapeDrawingOptions.C(o.FillColor);
                fc = Color.FromArgb((int)(fc.A * Math.Max(0, Math.Min(255, o.FillTransparency)) / 255), fc);
                using (var pen = new Pen(Selected[i] ? Color.Orange : ShapeDrawingOptions.C(o.LineColor), Math.Max(0.1f, o.LineWidth)) { DashStyle = o.LineStipple == tkDashStyle.dsCustom ? DashStyle.Solid : (DashStyle)o.LineStipple })
                using (Brush br = o.FillType == tkFillType.ftHatch ? new HatchBrush((HatchStyle)o.FillHatchStyle, fc, Color.Transparent) : (Brush)new SolidBrush(fc))
                {
                    int b = (int)ShapefileType % 10;
                    if (b == 1 || b == 8)
                        foreach (var p in pts) { var sym = o.Symbol(p); g.FillPolygon(br, sym); g.DrawPolygon(pen, sym); }
                    else
                        using (var path = new GraphicsPath())
                        {
                            var starts = s.Parts.Count > 0 ? s.Parts : new List<int> { 0 };
                            for (int k = 0; k < starts.Count; k++)
                            {
                                var part = pts.Skip(starts[k]).Take((k + 1 < starts.Count ? starts[k + 1] : pts.Length) - starts[k]).ToArray();
                                if (part.Length < 2) continue;
                                if (b == 3) g.DrawLines(pen, part); else path.AddPolygon(part);
                            }
                            if (b == 5 && path.PointCount > 0) { g.FillPath(br, path); g.DrawPath(pen, path); }
                        }
                }
            }
            if (!Labels.Visible || Labels.Items.Count == 0) return;
            var style = (Labels.FontBold ? FontStyle.Bold : 0) | (Labels.FontItalic ? FontStyle.Italic : 0) | (Labels.FontUnderline ? FontStyle.Underline : 0) | (Labels.FontStrikeOut ? FontStyle.Strikeout : 0);
            using (var font = new Font(Labels.FontName, Math.Max(1, Labels.FontSize), style))
            using (var br = new SolidBrush(ShapeDrawingOptions.C(Labels.FontColor)))
            using (var halo = new SolidBrush(ShapeDrawingOptions.C(Labels.HaloColor)))
                foreach (var (text, x, y) in Labels.Items)
                {
                    var p = px(x, y); var sz = g.MeasureString(text, font);
                    var at = new PointF(p.X - sz.Width / 2, p.Y - sz.Height / 2);
                    if (Labels.FrameVisible) { g.FillRectangle(halo, at.X, at.Y, sz.Width, sz.Height); g.DrawRectangle(Pens.Gray, at.X, at.Y, sz.Width, sz.Height); }
                    else if (Labels.HaloVisible) foreach (var d in new[] { -1, 1 }) { g.DrawString(text, font, halo, at.X + d, at.Y); g.DrawString(text, font, halo, at.X, at.Y + d); }
                    g.DrawString(text, font, br, at);
                }
        }
    }

    /// <summary>The attribute table of a shapefile.</summary>
    public class Table
    {
        readonly Shapefile sf;
        internal Table(Shapefile sf) { this.sf = sf; }
        public int NumFields => sf.NumFields;
        public int NumRows => sf.NumShapes;
        public Field Field(int FieldIndex) => sf.Field(FieldIndex);
        public object CellValue(int FieldIndex, int RowIndex) => sf.CellValue(FieldIndex, RowIndex);
        public int FieldIndexByName(string FieldName) => sf.FieldIndexByName(FieldName);
        object Extreme(int f, bool max)
        {
            if (f < 0 || f >= sf.NumFields) return null;
            var v = sf.Data.Rows.Cast<DataRow>().Select(r => r[f]).Where(x => !(x is DBNull)).ToList();
            return v.Count == 0 ? null : max ? v.Max() : v.Min();
        }
        public object MinValue(int FieldIndex) => Extreme(FieldIndex, false);
        public object MaxValue(int FieldIndex) => Extreme(FieldIndex, true);

        /// <summary>Rows matching an expression such as "[Field] > 100" (DataTable expression syntax); Result gets their indexes.</summary>
        public bool Query(string Expression, ref object Result, ref string ErrorString)
        {
            try
            {
                var rows = sf.Data.Select(Expression).Select(r => sf.Data.Rows.IndexOf(r)).ToArray();
                Result = rows.Length > 0 ? rows : null;
                return true;
            }
            catch (Exception ex) { ErrorString = ex.Message; return false; }
        }
    }

    public class ShapeDrawingOptions
    {
        internal static Color C(uint argb) => Color.FromArgb(unchecked((int)argb));
        internal static uint U(Color c) => unchecked((uint)c.ToArgb());
        public uint FillColor { get; set; } = U(Color.LightSkyBlue);
        public uint LineColor { get; set; } = U(Color.DimGray);
        public float LineWidth { get; set; } = 1;
        public tkDashStyle LineStipple { get; set; }
        public tkFillType FillType { get; set; }
        public tkGDIPlusHatchStyle FillHatchStyle { get; set; }
        public float FillTransparency { get; set; } = 255;
        public float PointSize { get; set; } = 8;
        public tkPointShapeType PointShape { get; set; }
        public tkPointSymbolType PointType { get; set; }
        tkDefaultPointSymbol symbol = tkDefaultPointSymbol.dpsSquare;
        public void SetDefaultPointSymbol(tkDefaultPointSymbol Symbol)
        {
            symbol = Symbol;
            PointShape = Symbol == tkDefaultPointSymbol.dpsStar ? tkPointShapeType.ptShapeStar : tkPointShapeType.ptShapeRegular;
        }
        internal ShapeDrawingOptions Clone() => (ShapeDrawingOptions)MemberwiseClone();

        /// <summary>The outline of the point symbol centred on c, as a polygon.</summary>
        internal PointF[] Symbol(PointF c)
        {
            var s = PointShape == tkPointShapeType.ptShapeStar ? tkDefaultPointSymbol.dpsStar : symbol == tkDefaultPointSymbol.dpsStar ? tkDefaultPointSymbol.dpsCircle : symbol;
            int n = 24; double rot = 0;
            switch (s)
            {
                // Cross and X-cross symbols come out as the same rotated square as dpsSquare here,
                // while MapWinGIS draws them as crosses.
                case tkDefaultPointSymbol.dpsSquare: case tkDefaultPointSymbol.dpsCross: case tkDefaultPointSymbol.dpsXCross: n = 4; rot = 45; break;
                case tkDefaultPointSymbol.dpsDiamond: n = 4; break;
                case tkDefaultPointSymbol.dpsTriangleUp: n = 3; rot = -90; break;
                case tkDefaultPointSymbol.dpsTriangleDown: n = 3; rot = 90; break;
                case tkDefaultPointSymbol.dpsTriangleLeft: n = 3; rot = 180; break;
                case tkDefaultPointSymbol.dpsTriangleRight: n = 3; break;
                case tkDefaultPointSymbol.dpsPentagon: n = 5; rot = -90; break;
                case tkDefaultPointSymbol.dpsStar: n = 10; rot = -90; break;
            }
            float r = Math.Max(1, PointSize) / 2;
            return Enumerable.Range(0, n).Select(k =>
            {
                double a = (rot + 360.0 * k / n) * Math.PI / 180, rr = s == tkDefaultPointSymbol.dpsStar && k % 2 == 1 ? r * 0.45 : r;
                return new PointF(c.X + (float)(rr * Math.Cos(a)), c.Y + (float)(rr * Math.Sin(a)));
            }).ToArray();
        }
    }

    public class Labels
    {
        readonly Shapefile sf;
        internal readonly List<(string text, double x, double y)> Items = new List<(string, double, double)>();
        internal Labels(Shapefile sf) { this.sf = sf; }
        public string Expression { get; set; } = "";
        public string FontName { get; set; } = "Arial";
        public int FontSize { get; set; } = 8;
        public bool FontBold { get; set; }
        public bool FontItalic { get; set; }
        public bool FontUnderline { get; set; }
        public bool FontStrikeOut { get; set; }
        public uint FontColor { get; set; } = ShapeDrawingOptions.U(Color.Black);
        public bool FrameVisible { get; set; }
        public bool HaloVisible { get; set; }
        public uint HaloColor { get; set; } = ShapeDrawingOptions.U(Color.White);
        /// <summary>
        /// HaloSize, Synchronized and TextRenderingHint are only stored; Draw offsets the halo by
        /// one pixel whatever HaloSize holds, while MapWinGIS draws the halo at the given size.
        /// </summary>
        public int HaloSize { get; set; }
        public bool Synchronized { get; set; }
        public tkTextRenderingHint TextRenderingHint { get; set; }
        public bool Visible { get; set; } = true;
        /// <summary>
        /// Rotation and Category are dropped, so every added label is drawn upright in the shared
        /// label style, unlike MapWinGIS, which rotates the label and uses the category's style.
        /// </summary>
        public void AddLabel(string Text, double x, double y, double Rotation = 0, int Category = -1) => Items.Add((Text, x, y));
        public void Clear() => Items.Clear();

        /// <summary>One label per shape: the expression with each [Field] replaced by the shape's value.</summary>
        public int Generate(string Expression, tkLabelPositioning Method, bool LargestPartOnly)
        {
            // LargestPartOnly is ignored, and a multipart shape gets one label placed on its whole
            // geometry, while MapWinGIS can put the label on the largest part only.
            this.Expression = Expression;
            Items.Clear();
            for (int i = 0; i < sf.NumShapes; i++)
            {
                string text = Regex.Replace(Expression, @"\[([^\]]+)\]", m => Convert.ToString(sf.CellValue(sf.FieldIndexByName(m.Groups[1].Value), i)));
                var g = sf.Shapes[i].Geometry();
                if (g.IsEmpty) continue;
                var c = Method == tkLabelPositioning.lpInteriorPoint ? g.InteriorPoint.Coordinate
                    : g is ILineal ? new NetTopologySuite.LinearReferencing.LengthIndexedLine(g).ExtractPoint(g.Length / 2) : g.Centroid.Coordinate;
                Items.Add((text, c.X, c.Y));
            }
            return Items.Count;
        }
    }

    /// <summary>Value ranges of one field, each drawn with its own options once ApplyExpressions has sorted the shapes into them.</summary>
    public class Categories
    {
        readonly Shapefile sf;
        readonly List<(int field, double min, double max, ShapeDrawingOptions options)> items = new List<(int, double, double, ShapeDrawingOptions)>();
        internal int[] Shape;
        internal Categories(Shapefile sf) { this.sf = sf; }
        public int Count => items.Count;
        public void Clear() { items.Clear(); Shape = null; }
        internal ShapeDrawingOptions Of(int shape) => Shape != null && shape < Shape.Length && Shape[shape] >= 0 ? items[Shape[shape]].options : null;

        /// <summary>Adds numClasses categories that split minValue..maxValue into equal ranges.</summary>
        public bool AddRange(int FieldIndex, tkClassificationType ClassificationType, int numClasses, object minValue, object maxValue)
        {
            // ClassificationType is ignored and the ranges always have equal widths, whereas
            // MapWinGIS uses it to choose between natural breaks, unique values, standard
            // deviation and other classifications.
            if (FieldIndex < 0 || FieldIndex >= sf.NumFields || numClasses < 1 || minValue == null || maxValue == null) return false;
            double lo = Convert.ToDouble(minValue), hi = Convert.ToDouble(maxValue), step = (hi - lo) / numClasses;
            for (int k = 0; k < numClasses; k++) items.Add((FieldIndex, lo + k * step, k == numClasses - 1 ? hi : lo + (k + 1) * step, sf.DefaultDrawingOptions.Clone()));
            return true;
        }

        public void ApplyColorScheme(tkColorSchemeType Type, ColorScheme ColorScheme) => ApplyColorScheme3(Type, ColorScheme, tkShapeElements.shElementDefault, 0, items.Count - 1);
        public void ApplyColorScheme2(tkColorSchemeType Type, ColorScheme ColorScheme, tkShapeElements ShapeElement) => ApplyColorScheme3(Type, ColorScheme, ShapeElement, 0, items.Count - 1);
        public void ApplyColorScheme3(tkColorSchemeType Type, ColorScheme ColorScheme, tkShapeElements ShapeElement, int CategoryStartIndex, int CategoryEndIndex)
        {
            var rnd = new Random();
            int a = Math.Max(0, CategoryStartIndex), b = Math.Min(items.Count - 1, CategoryEndIndex);
            for (int i = a; i <= b; i++)
            {
                var c = Type == tkColorSchemeType.ctSchemeRandom ? Color.FromArgb(rnd.Next(256), rnd.Next(256), rnd.Next(256)) : ColorScheme.GraduatedColor(b > a ? (i - a) / (double)(b - a) : 0);
                if (ShapeElement == tkShapeElements.shElementLines || ShapeElement == tkShapeElements.shElementDefault && (int)sf.ShapefileType % 10 == 3) items[i].options.LineColor = ShapeDrawingOptions.U(c);
                else items[i].options.FillColor = ShapeDrawingOptions.U(c);
            }
        }

        /// <summary>Puts each shape into the first category whose range holds its value.</summary>
        public void ApplyExpressions()
        {
            // Shapes are matched against each category's numeric range, because these categories
            // have no expression string; MapWinGIS evaluates each category's Expression against
            // the attribute table.
            Shape = Enumerable.Range(0, sf.NumShapes).Select(s => items.FindIndex(c =>
            {
                var v = sf.CellValue(c.field, s);
                try { double d = Convert.ToDouble(v); return v != null && d >= c.min && d <= c.max; } catch (Exception) { return false; }
            })).ToArray();
        }
    }
}
