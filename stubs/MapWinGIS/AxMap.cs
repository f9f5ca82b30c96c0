// Stand-in for the map control's types (the real control is an ActiveX map renderer that can't be had here).
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using MapWinGIS;
using MwImage = MapWinGIS.Image;

namespace AxMapWinGIS
{
    public delegate void _DMapEvents_MouseDownEventHandler(object sender, _DMapEvents_MouseDownEvent e);
    public delegate void _DMapEvents_MouseUpEventHandler(object sender, _DMapEvents_MouseUpEvent e);
    public delegate void _DMapEvents_SelectBoxDragEventHandler(object sender, _DMapEvents_SelectBoxDragEvent e);
    public delegate void _DMapEvents_ShapeHighlightedEventHandler(object sender, _DMapEvents_ShapeHighlightedEvent e);

    public class _DMapEvents_MouseDownEvent
    {
        public short button, shift; public int x, y;
        public _DMapEvents_MouseDownEvent(short button, short shift, int x, int y) { this.button = button; this.shift = shift; this.x = x; this.y = y; }
    }
    public class _DMapEvents_MouseUpEvent
    {
        public short button, shift; public int x, y;
        public _DMapEvents_MouseUpEvent(short button, short shift, int x, int y) { this.button = button; this.shift = shift; this.x = x; this.y = y; }
    }
    public class _DMapEvents_SelectBoxDragEvent
    {
        public int left, right, bottom, top;
        public _DMapEvents_SelectBoxDragEvent(int left, int right, int bottom, int top) { this.left = left; this.right = right; this.bottom = bottom; this.top = top; }
    }
    public class _DMapEvents_ShapeHighlightedEvent
    {
        public int layerHandle, shapeIndex;
        public _DMapEvents_ShapeHighlightedEvent(int layerHandle, int shapeIndex) { this.layerHandle = layerHandle; this.shapeIndex = shapeIndex; }
    }

    /// <summary>
    /// The map: keeps its layers (shapefiles, images, WMS settings), draws them with GDI+ from the bottom layer up,
    /// converts between pixels and map units, and turns mouse input into zoom, pan, selection box and identify events.
    /// </summary>
    public class AxMap : Control, ISupportInitialize
    {
        class Layer { public int Handle; public object Obj; public string Name; public bool Visible; }
        readonly List<Layer> layers = new List<Layer>();
        int nextHandle, hlLayer = -1, hlShape = -1;
        double cx, cy, upp = 1;
        bool locked;
        System.Drawing.Point? down;
        System.Drawing.Point last;
        Rectangle box;

        public AxMap()
        {
            DoubleBuffered = true;
            BackColor = Color.White;
            SetStyle(ControlStyles.ResizeRedraw | ControlStyles.Selectable, true);
            LayerName = new Indexed<int, string>(h => L(h)?.Name ?? "", (h, v) => { var l = L(h); if (l != null) l.Name = v; });
            LayerVisible = new Indexed<int, bool>(h => L(h)?.Visible ?? false, (h, v) => { var l = L(h); if (l != null) { l.Visible = v; Redraw(); } });
        }

        public AxHost.State OcxState { get; set; }
        public void BeginInit() { }
        public void EndInit() { }

        public event _DMapEvents_MouseDownEventHandler MouseDownEvent;
        public event _DMapEvents_MouseUpEventHandler MouseUpEvent;
        public event _DMapEvents_SelectBoxDragEventHandler SelectBoxDrag;
        public event _DMapEvents_ShapeHighlightedEventHandler ShapeHighlighted;
        public event _DMapEvents_ShapesIdentifiedEventHandler ShapesIdentified;
        public event EventHandler ExtentsChanged;

        public bool SendMouseDown { get; set; }
        public bool SendMouseUp { get; set; }
        public bool SendMouseMove { get; set; }
        public bool SendSelectBoxDrag { get; set; }
        public tkCursorMode CursorMode { get; set; } = tkCursorMode.cmZoomIn;
        /// <summary>
        /// ZoomPercent is only stored here: clicks in cmZoomIn and cmZoomOut and the mouse wheel
        /// always halve or double the units per pixel. MapWinGIS uses this property as its zoom
        /// step.
        /// </summary>
        public double ZoomPercent { get; set; } = 0.3;
        public GeoProjection GeoProjection { get; set; } = new GeoProjection();
        /// <summary>
        /// TileProvider and Tiles are only kept here, and Render draws no background tiles.
        /// MapWinGIS downloads tiles from the chosen provider and draws them beneath the data
        /// layers.
        /// </summary>
        public tkTileProvider TileProvider { get; set; } = tkTileProvider.OpenStreetMap;
        public Tiles Tiles { get; } = new Tiles();

        // ---- layers
        Layer L(int handle) => layers.Find(l => l.Handle == handle);
        static string FileOf(object o) => (o as MapWinGIS.Shapefile)?.Filename ?? (o as MwImage)?.Filename ?? "";

        public int AddLayer(object Object, bool Visible)
        {
            if (!(Object is MapWinGIS.Shapefile || Object is MwImage || Object is WmsLayer)) return -1;
            var l = new Layer { Handle = nextHandle++, Obj = Object, Visible = Visible, Name = Path.GetFileNameWithoutExtension(FileOf(Object)) };
            layers.Add(l);
            if (layers.Count == 1) ZoomToLayer(l.Handle); else Redraw();
            return l.Handle;
        }
        public void RemoveLayer(int LayerHandle) { layers.RemoveAll(l => l.Handle == LayerHandle); Redraw(); }
        public void RemoveAllLayers() { layers.Clear(); Redraw(); }
        public bool MoveLayer(int InitialPosition, int TargetPosition)
        {
            if (InitialPosition < 0 || InitialPosition >= layers.Count) return false;
            var l = layers[InitialPosition];
            layers.RemoveAt(InitialPosition);
            layers.Insert(Math.Max(0, Math.Min(TargetPosition, layers.Count)), l);
            Redraw();
            return true;
        }
        public bool MoveLayerBottom(int InitialPosition) => MoveLayer(InitialPosition, 0);
        public int NumLayers => layers.Count;
        public int LayerHandle(int LayerPosition) => LayerPosition >= 0 && LayerPosition < layers.Count ? layers[LayerPosition].Handle : -1;
        public int LayerPosition(int LayerHandle) => layers.FindIndex(l => l.Handle == LayerHandle);
        public int get_LayerPosition(int LayerHandle) => LayerPosition(LayerHandle);
        public Indexed<int, string> LayerName { get; }
        public string get_LayerName(int LayerHandle) => LayerName[LayerHandle];
        public Indexed<int, bool> LayerVisible { get; }
        public string LayerFilename(int LayerHandle) => FileOf(L(LayerHandle)?.Obj);
        public object GetObject(int LayerHandle) => L(LayerHandle)?.Obj;
        public MapWinGIS.Shapefile Shapefile(int LayerHandle) => GetObject(LayerHandle) as MapWinGIS.Shapefile;
        public MapWinGIS.Shapefile get_Shapefile(int LayerHandle) => Shapefile(LayerHandle);
        public MwImage Image(int LayerHandle) => GetObject(LayerHandle) as MwImage;
        public MwImage get_Image(int LayerHandle) => Image(LayerHandle);

        // ---- view: centre (cx, cy) in map units and map units per pixel (upp)
        public void PixelToProj(double pixelX, double pixelY, ref double projX, ref double projY)
        {
            projX = cx + (pixelX - Width / 2.0) * upp;
            projY = cy - (pixelY - Height / 2.0) * upp;
        }

        public Extents Extents
        {
            get { var e = new Extents(); e.SetBounds(cx - Width / 2.0 * upp, cy - Height / 2.0 * upp, 0, cx + Width / 2.0 * upp, cy + Height / 2.0 * upp, 0); return e; }
            set { SetView(value.xMin, value.yMin, value.xMax, value.yMax); }
        }

        void SetView(double xMin, double yMin, double xMax, double yMax)
        {
            cx = (xMin + xMax) / 2; cy = (yMin + yMax) / 2;
            upp = Math.Max((xMax - xMin) / Math.Max(1, Width), (yMax - yMin) / Math.Max(1, Height));
            if (!(upp > 0)) upp = 1;
            ViewChanged();
        }

        void ViewChanged() { Redraw(); ExtentsChanged?.Invoke(this, EventArgs.Empty); }

        void ZoomTo(NetTopologySuite.Geometries.Envelope e)
        {
            if (e.IsNull) return;
            double s = Math.Max(e.Width, e.Height), pad = s > 0 ? s * 0.05 : Math.Abs(e.MinX) <= 180 && Math.Abs(e.MinY) <= 90 ? 0.01 : 500;
            SetView(e.MinX - pad, e.MinY - pad, e.MaxX + pad, e.MaxY + pad);
        }

        public void ZoomToLayer(int LayerHandle)
        {
            var o = GetObject(LayerHandle);
            if (o is MapWinGIS.Shapefile sf) ZoomTo(sf.Envelope(Enumerable.Range(0, sf.NumShapes)));
            else if (o is MwImage im && im.Bmp != null) { var x = im.Extents; ZoomTo(new NetTopologySuite.Geometries.Envelope(x.xMin, x.xMax, x.yMin, x.yMax)); }
        }

        public bool ZoomToSelected(int LayerHandle)
        {
            var sf = Shapefile(LayerHandle);
            if (sf == null || !sf.Selected.Contains(true)) return false;
            ZoomTo(sf.Envelope(Enumerable.Range(0, sf.NumShapes).Where(i => sf.Selected[i])));
            return true;
        }

        Extents Convert(Extents e, bool toGeographic)
        {
            var wgs = new GeoProjection();
            wgs.ImportFromEPSG(4326);
            var t = toGeographic ? GeoProjection.Transformation(wgs) : wgs.Transformation(GeoProjection);
            if (t == null) return e;
            var (a, b) = t.MathTransform.Transform(e.xMin, e.yMin);
            var (c, d) = t.MathTransform.Transform(e.xMax, e.yMax);
            var r = new Extents();
            r.SetBounds(a, b, 0, c, d, 0);
            return r;
        }
        public Extents GeographicExtents => Convert(Extents, true);
        public bool SetGeographicExtents(Extents pVal) { Extents = Convert(pVal, false); return true; }

        /// <summary>The scale 1:N at 96 dpi (a degree taken as 111 320 m).</summary>
        public double CurrentScale => upp * (GeoProjection.LinearUnits == tkUnitsOfMeasure.umDecimalDegrees ? 111320 : 1) * 96 / 0.0254;

        public void LockWindow(tkLockMode LockMode) { locked = LockMode == tkLockMode.lmLock; Redraw(); }
        public void Redraw() { if (!locked) Invalidate(); }
        /// <summary>
        /// The redraw type is ignored, and the whole map is invalidated as in Redraw. MapWinGIS's
        /// Redraw2 can skip redrawing the data layers for the lighter redraw types.
        /// </summary>
        public void Redraw2(tkRedrawType RedrawType) => Redraw();

        /// <summary>The map within the given bounds drawn into a new image Width pixels wide.</summary>
        public MwImage SnapShot3(double left, double right, double top, double bottom, int Width)
        {
            double x0 = Math.Min(left, right), x1 = Math.Max(left, right), y0 = Math.Min(top, bottom), y1 = Math.Max(top, bottom), u = (x1 - x0) / Math.Max(1, Width);
            if (!(u > 0)) return null;
            var bmp = new Bitmap(Math.Max(1, Width), Math.Max(1, (int)Math.Round((y1 - y0) / u)));
            using (var g = Graphics.FromImage(bmp)) Render(g, bmp.Size, (x0 + x1) / 2, (y0 + y1) / 2, u);
            return new MwImage { Bmp = bmp, X0 = x0, Y1 = y1, Dx = u, Dy = u };
        }

        void Render(Graphics g, Size size, double cx, double cy, double upp)
        {
            g.Clear(BackColor);
            g.SmoothingMode = SmoothingMode.AntiAlias;
            float F(double v) => (float)Math.Max(-1e6, Math.Min(1e6, v));
            PointF Px(double x, double y) => new PointF(F((x - cx) / upp + size.Width / 2.0), F((cy - y) / upp + size.Height / 2.0));
            // Only Shapefile and Image layers are painted. A WmsLayer stays in the list and counts
            // in NumLayers but is never drawn, unlike MapWinGIS, which requests the service's
            // images and shows them.
            foreach (var l in layers.Where(l => l.Visible).ToList())
                if (l.Obj is MapWinGIS.Shapefile sf) sf.Draw(g, Px); else if (l.Obj is MwImage im) im.Draw(g, Px);
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            Render(e.Graphics, ClientSize, cx, cy, upp);
            if (!box.IsEmpty) using (var p = new Pen(Color.Red) { DashStyle = DashStyle.Dash }) e.Graphics.DrawRectangle(p, box);
            base.OnPaint(e);
        }

        // ---- mouse
        static short Shift() => (short)(((Control.ModifierKeys & Keys.Shift) != 0 ? 1 : 0) | ((Control.ModifierKeys & Keys.Control) != 0 ? 2 : 0) | ((Control.ModifierKeys & Keys.Alt) != 0 ? 4 : 0));
        static short Button(MouseEventArgs e) => (short)(e.Button == MouseButtons.Left ? 1 : e.Button == MouseButtons.Right ? 2 : e.Button == MouseButtons.Middle ? 4 : 0);

        /// <summary>The shapes of the visible shapefile layers within 5 pixels of a point, top layer first.</summary>
        List<(int layer, int shape)> HitsAt(int x, int y)
        {
            double x0 = 0, y0 = 0, x1 = 0, y1 = 0;
            PixelToProj(x - 5, y + 5, ref x0, ref y0);
            PixelToProj(x + 5, y - 5, ref x1, ref y1);
            var e = new Extents();
            e.SetBounds(x0, y0, 0, x1, y1, 0);
            var hits = new List<(int, int)>();
            foreach (var l in Enumerable.Reverse(layers).Where(l => l.Visible && l.Obj is MapWinGIS.Shapefile).ToList())
            {
                object r = null;
                if (((MapWinGIS.Shapefile)l.Obj).SelectShapes(e, 0, SelectMode.INTERSECTION, ref r)) hits.AddRange(((int[])r).Select(i => (l.Handle, i)));
            }
            return hits;
        }

        void ZoomAt(System.Drawing.Point p, double factor)
        {
            double x = 0, y = 0;
            PixelToProj(p.X, p.Y, ref x, ref y);
            cx = x + (cx - x) * factor; cy = y + (cy - y) * factor; upp *= factor;
            ViewChanged();
        }

        protected override void OnMouseDown(MouseEventArgs e)
        {
            base.OnMouseDown(e);
            Focus();
            down = last = e.Location;
            box = Rectangle.Empty;
            if (SendMouseDown) MouseDownEvent?.Invoke(this, new _DMapEvents_MouseDownEvent(Button(e), Shift(), e.X, e.Y));
        }

        protected override void OnMouseMove(MouseEventArgs e)
        {
            base.OnMouseMove(e);
            if (down is System.Drawing.Point d)
            {
                if (CursorMode == tkCursorMode.cmPan) { cx -= (e.X - last.X) * upp; cy += (e.Y - last.Y) * upp; Redraw(); }
                else if (CursorMode == tkCursorMode.cmSelection || CursorMode == tkCursorMode.cmZoomIn)
                { box = Rectangle.FromLTRB(Math.Min(d.X, e.X), Math.Min(d.Y, e.Y), Math.Max(d.X, e.X), Math.Max(d.Y, e.Y)); Invalidate(); }
            }
            else if (SendMouseMove)
            {
                var h = HitsAt(e.X, e.Y).DefaultIfEmpty((layer: -1, shape: -1)).First();
                if (h.layer >= 0 && (h.layer != hlLayer || h.shape != hlShape)) ShapeHighlighted?.Invoke(this, new _DMapEvents_ShapeHighlightedEvent(h.layer, h.shape));
                (hlLayer, hlShape) = h;
            }
            last = e.Location;
        }

        protected override void OnMouseUp(MouseEventArgs e)
        {
            base.OnMouseUp(e);
            if (down == null) return;
            var b = box;
            bool drag = b.Width > 3 || b.Height > 3;
            down = null;
            box = Rectangle.Empty;
            // Only pan, zoom in, zoom out, selection and identify act here. Other modes such as
            // cmMeasure and cmAddShape do nothing on release in this stub, while MapWinGIS runs
            // its measuring and shape-editing tools for them.
            switch (CursorMode)
            {
                case tkCursorMode.cmPan: ViewChanged(); break;
                case tkCursorMode.cmZoomIn:
                    if (drag)
                    {
                        double x0 = 0, y0 = 0, x1 = 0, y1 = 0;
                        PixelToProj(b.Left, b.Bottom, ref x0, ref y0);
                        PixelToProj(b.Right, b.Top, ref x1, ref y1);
                        SetView(x0, y0, x1, y1);
                    }
                    else ZoomAt(e.Location, 0.5);
                    break;
                case tkCursorMode.cmZoomOut: ZoomAt(e.Location, 2); break;
                case tkCursorMode.cmSelection: if (drag && SendSelectBoxDrag) SelectBoxDrag?.Invoke(this, new _DMapEvents_SelectBoxDragEvent(b.Left, b.Right, b.Bottom, b.Top)); break;
                case tkCursorMode.cmIdentify:
                    var list = new SelectionList();
                    list.Items.AddRange(HitsAt(e.X, e.Y));
                    double px = 0, py = 0;
                    PixelToProj(e.X, e.Y, ref px, ref py);
                    if (list.Count == 0) break;
                    ShapeHighlighted?.Invoke(this, new _DMapEvents_ShapeHighlightedEvent(list.LayerHandle(0), list.ShapeIndex(0)));
                    ShapesIdentified?.Invoke(list, px, py);
                    break;
            }
            if (SendMouseUp) MouseUpEvent?.Invoke(this, new _DMapEvents_MouseUpEvent(Button(e), Shift(), e.X, e.Y));
            Invalidate();
        }

        protected override void OnMouseWheel(MouseEventArgs e)
        {
            base.OnMouseWheel(e);
            ZoomAt(e.Location, e.Delta > 0 ? 0.5 : 2);
        }
    }
}
