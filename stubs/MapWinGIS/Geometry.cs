// Stand-in for the map control's types (the real control is an ActiveX map renderer that can't be had here).
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using NetTopologySuite.Geometries;
using NtsPoint = NetTopologySuite.Geometries.Point;

namespace MapWinGIS
{
    public class Point
    {
        public double x { get; set; }
        public double y { get; set; }
        public string Key { get; set; } = "";
        public Point() { }
        internal Point(double X, double Y) { x = X; y = Y; }
    }

    public class Extents
    {
        public double xMin { get; private set; }
        public double yMin { get; private set; }
        public double xMax { get; private set; }
        public double yMax { get; private set; }
        /// <summary>
        /// zMin and zMax are dropped here, while MapWinGIS's Extents keeps them and returns them as
        /// zMin and zMax.
        /// </summary>
        public void SetBounds(double xMin, double yMin, double zMin, double xMax, double yMax, double zMax)
        { this.xMin = xMin; this.yMin = yMin; this.xMax = xMax; this.yMax = yMax; }
        internal static Extents Of(Envelope e) { var x = new Extents(); if (!e.IsNull) x.SetBounds(e.MinX, e.MinY, 0, e.MaxX, e.MaxY, 0); return x; }
    }

    /// <summary>One shape: its points, split into parts (rings or line parts) by the starting indexes in Parts.</summary>
    public class Shape
    {
        internal static readonly GeometryFactory Factory = new GeometryFactory();
        internal ShpfileType Type;
        internal List<Point> Points = new List<Point>();
        internal List<int> Parts = new List<int>();
        public string Key { get; set; } = "";

        public bool Create(ShpfileType shpType) { Type = shpType; Points.Clear(); Parts.Clear(); return true; }

        public bool InsertPoint(Point NewPoint, ref int PointIndex)
        {
            Points.Insert(System.Math.Max(0, System.Math.Min(PointIndex, Points.Count)), NewPoint);
            return true;
        }

        public Point Center { get { var e = Geometry().EnvelopeInternal; return new Point((e.MinX + e.MaxX) / 2, (e.MinY + e.MaxY) / 2); } }
        public Point Centroid { get { var c = Geometry().Centroid; return c.IsEmpty ? Center : new Point(c.X, c.Y); } }

        /// <summary>"type;0;x|y|x|y|..." as the program builds it for CreateFromString.</summary>
        public string SerializeToString() => (int)Type + ";0;" + string.Concat(Points.Select(p => p.x.ToString(CultureInfo.CurrentCulture) + "|" + p.y.ToString(CultureInfo.CurrentCulture) + "|"));

        public bool CreateFromString(string Serialized)
        {
            var s = Serialized.Split(';');
            if (s.Length < 3 || !int.TryParse(s[0], out int t)) return false;
            var v = s[2].Split(new[] { '|' }, System.StringSplitOptions.RemoveEmptyEntries).Select(a => double.Parse(a, CultureInfo.CurrentCulture)).ToList();
            Create((ShpfileType)t);
            for (int i = 0; i + 1 < v.Count; i += 2) Points.Add(new Point(v[i], v[i + 1]));
            return true;
        }

        int Base => (int)Type % 10;
        IEnumerable<Coordinate[]> PartCoords()
        {
            var starts = Parts.Count > 0 ? Parts : new List<int> { 0 };
            for (int i = 0; i < starts.Count; i++)
            {
                int end = i + 1 < starts.Count ? starts[i + 1] : Points.Count;
                yield return Points.Skip(starts[i]).Take(end - starts[i]).Select(p => new Coordinate(p.x, p.y)).ToArray();
            }
        }

        /// <summary>The shape as a geometry: rings that turn counter-clockwise are holes of the polygon before them.</summary>
        internal Geometry Geometry()
        {
            try
            {
                if (Base == 1 || Base == 8 || Points.Count == 1)
                    return Points.Count == 1 ? (Geometry)Factory.CreatePoint(new Coordinate(Points[0].x, Points[0].y)) : Factory.CreateMultiPointFromCoords(Points.Select(p => new Coordinate(p.x, p.y)).ToArray());
                if (Base == 3) return Factory.CreateMultiLineString(PartCoords().Select(c => Factory.CreateLineString(c)).ToArray());
                var polys = new List<(LinearRing shell, List<LinearRing> holes)>();
                foreach (var c in PartCoords())
                {
                    var ring = Factory.CreateLinearRing(c[0].Equals2D(c[c.Length - 1]) ? c : c.Concat(new[] { c[0].Copy() }).ToArray());
                    if (polys.Count > 0 && NetTopologySuite.Algorithm.Orientation.IsCCW(ring.Coordinates)) polys[polys.Count - 1].holes.Add(ring);
                    else polys.Add((ring, new List<LinearRing>()));
                }
                var pg = polys.Select(p => Factory.CreatePolygon(p.shell, p.holes.ToArray())).ToArray();
                return pg.Length == 1 ? (Geometry)pg[0] : Factory.CreateMultiPolygon(pg);
            }
            catch (System.ArgumentException) { return Factory.CreateMultiPointFromCoords(Points.Select(p => new Coordinate(p.x, p.y)).ToArray()); }
        }

        internal static Shape FromGeometry(Geometry g, ShpfileType type)
        {
            var s = new Shape { Type = type };
            void Add(IEnumerable<Coordinate> cs) { s.Parts.Add(s.Points.Count); s.Points.AddRange(cs.Select(c => new Point(c.X, c.Y))); }
            for (int i = 0; i < g.NumGeometries; i++)
            {
                var gi = g.GetGeometryN(i);
                if (gi is Polygon p) { Add(p.Shell.Coordinates); foreach (var h in p.Holes) Add(h.Coordinates); }
                else if (gi is NtsPoint pt) s.Points.Add(new Point(pt.X, pt.Y));
                else Add(gi.Coordinates);
            }
            return s;
        }
    }

    /// <summary>The shapes found by the identify cursor (layer handle and shape index of each).</summary>
    public class SelectionList
    {
        internal readonly List<(int layer, int shape)> Items = new List<(int, int)>();
        public int Count => Items.Count;
        public int LayerHandle(int Index) => Items[Index].layer;
        public int ShapeIndex(int Index) => Items[Index].shape;
    }
}
