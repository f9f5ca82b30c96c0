// Stand-in for the map control's types (the real control is an ActiveX map renderer that can't be had here).
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using ProjNet.CoordinateSystems;
using ProjNet.CoordinateSystems.Transformations;

namespace MapWinGIS
{
    /// <summary>A coordinate system (from an EPSG code, a proj4 string or a WKT .prj file), transformed with ProjNet.</summary>
    public class GeoProjection
    {
        const string Wgs84 = "+proj=longlat +datum=WGS84 +no_defs";
        const string Krovak = "+proj=krovak +lat_0=49.5 +lon_0=24.83333333333333 +alpha=30.28813972222222 +k=0.9999 +x_0=0 +y_0=0 +ellps=bessel +towgs84=589,76,480,0,0,0,0 +units=m +no_defs";
        static readonly Dictionary<int, string> Epsg = new Dictionary<int, string>
        {
            { 4326, Wgs84 }, { 4258, "+proj=longlat +ellps=GRS80 +no_defs" }, { 5514, Krovak }, { 102067, Krovak },
            { 3857, "+proj=merc +a=6378137 +b=6378137 +lat_ts=0 +lon_0=0 +x_0=0 +y_0=0 +k=1 +units=m +nadgrids=@null +no_defs" },
        };
        internal CoordinateSystem Cs;
        string wkt = "", proj4 = "";
        int epsg;
        ICoordinateTransformation tr;

        internal bool IsEmpty => Cs == null;

        bool SetWkt(string w, string p4, int code)
        {
            try { Cs = (CoordinateSystem)new CoordinateSystemFactory().CreateFromWkt(w); }
            catch (System.Exception) { return false; }
            wkt = w; proj4 = p4; epsg = code > 0 ? code : Cs.AuthorityCode > 0 ? (int)Cs.AuthorityCode
                : Cs is GeographicCoordinateSystem g && System.Math.Abs(g.HorizontalDatum.Ellipsoid.SemiMajorAxis - 6378137) < 1 ? 4326 : 0;
            if (proj4 == "" && Epsg.ContainsKey(epsg)) proj4 = Epsg[epsg];
            return true;
        }

        public bool ImportFromEPSG(int projection)
        {
            // Only the codes in Epsg and the UTM zones 326xx and 327xx are known here, and any
            // other code returns false. MapWinGIS looks codes up in a full EPSG database.
            string p = Epsg.TryGetValue(projection, out var s) ? s
                : projection / 100 == 326 || projection / 100 == 327 ? "+proj=utm +zone=" + projection % 100 + (projection / 100 == 327 ? " +south" : "") + " +datum=WGS84 +units=m +no_defs" : null;
            var w = p == null ? null : ToWkt(p);
            return w != null && SetWkt(w.Contains("AUTHORITY") ? w : w.Substring(0, w.Length - 1) + ",AUTHORITY[\"EPSG\",\"" + projection + "\"]]", p, projection);
        }

        /// <summary>
        /// A definition whose projection ToWkt cannot build returns false here. MapWinGIS accepts
        /// proj4 strings for many other projections as well.
        /// </summary>
        public bool ImportFromProj4(string proj) { var w = ToWkt(proj ?? ""); return w != null && SetWkt(w, proj.Trim(), 0); }

        public bool ReadFromFile(string Filename)
        {
            if (!File.Exists(Filename)) return false;
            var t = File.ReadAllText(Filename).Trim();
            return t.StartsWith("+") ? ImportFromProj4(t) : SetWkt(t, "", 0);
        }

        public bool WriteToFile(string Filename)
        {
            if (IsEmpty) return false;
            File.WriteAllText(Filename, wkt);
            return true;
        }

        /// <summary>
        /// This gives back the stored proj4 text, so a projection read from a WKT file yields an
        /// empty string unless its EPSG code is one of those in Epsg. MapWinGIS converts any loaded
        /// projection to proj4.
        /// </summary>
        public string ExportToProj4() => proj4;

        public bool TryAutoDetectEpsg(out int epsgCode) { epsgCode = epsg; return epsg > 0; }

        public tkUnitsOfMeasure LinearUnits => Cs is GeographicCoordinateSystem ? tkUnitsOfMeasure.umDecimalDegrees : tkUnitsOfMeasure.umMeters;

        public bool StartTransform(GeoProjection target) => (tr = Transformation(target)) != null;
        public bool Transform(ref double x, ref double y)
        {
            if (tr == null) return false;
            (x, y) = tr.MathTransform.Transform(x, y);
            return true;
        }
        public void StopTransform() => tr = null;

        internal ICoordinateTransformation Transformation(GeoProjection target)
        {
            if (IsEmpty || target == null || target.IsEmpty) return null;
            try { return new CoordinateTransformationFactory().CreateFromCoordinateSystems(Cs, target.Cs); }
            catch (System.Exception) { return null; }
        }

        /// <summary>Builds the WKT of a proj4 definition; the projections known here are longlat, merc, utm, tmerc, krovak and sterea.</summary>
        static string ToWkt(string p4)
        {
            var d = p4.Split(new[] { ' ' }, System.StringSplitOptions.RemoveEmptyEntries).Select(s => s.TrimStart('+').Split('='))
                .GroupBy(a => a[0]).ToDictionary(g => g.Key, g => g.First().Length > 1 ? g.First()[1] : "");
            string V(string k, string def) => d.TryGetValue(k, out var v) ? v : def;
            double N(string k, double def) => double.TryParse(V(k, ""), NumberStyles.Float, CultureInfo.InvariantCulture, out var v) ? v : def;
            var ell = new Dictionary<string, (double, double)> { { "bessel", (6377397.155, 299.1528128) }, { "GRS80", (6378137, 298.257222101) }, { "krass", (6378245, 298.3) }, { "intl", (6378388, 297) } };
            var (a, rf) = ell.TryGetValue(V("ellps", ""), out var e) ? e : (6378137.0, 298.257223563);
            if (d.ContainsKey("a")) { a = N("a", a); rf = d.ContainsKey("rf") ? N("rf", rf) : d.ContainsKey("b") ? (N("b", a) == a ? 0 : a / (a - N("b", a))) : rf; }
            var tw = V("towgs84", "").Split(',').Where(s => s != "").ToList();
            while (tw.Count > 0 && tw.Count < 7) tw.Add("0");
            string F(double v) => v.ToString("R", CultureInfo.InvariantCulture);
            string geog = "GEOGCS[\"GCS\",DATUM[\"D_" + V("ellps", V("datum", "WGS84")) + "\",SPHEROID[\"S\"," + F(a) + "," + F(rf) + "]" + (tw.Count > 0 ? ",TOWGS84[" + string.Join(",", tw) + "]" : "")
                + "],PRIMEM[\"Greenwich\",0],UNIT[\"degree\",0.0174532925199433]]";
            string proj = V("proj", "");
            if (proj == "longlat" || proj == "latlong") return geog;
            if (proj == "merc" && (rf == 0 || V("nadgrids", "") == "@null")) return ProjectedCoordinateSystem.WebMercator.WKT;
            string name; var par = new List<(string, double)>();
            int zone = (int)N("zone", 0);
            switch (proj)
            {
                case "merc": name = "Mercator_1SP"; par.Add(("latitude_of_origin", N("lat_ts", 0))); par.Add(("central_meridian", N("lon_0", 0))); par.Add(("scale_factor", N("k", 1))); break;
                case "utm": name = "Transverse_Mercator"; par.Add(("latitude_of_origin", 0)); par.Add(("central_meridian", zone * 6 - 183)); par.Add(("scale_factor", 0.9996)); d["x_0"] = "500000"; d["y_0"] = d.ContainsKey("south") ? "10000000" : "0"; break;
                case "tmerc": case "sterea": name = proj == "tmerc" ? "Transverse_Mercator" : "Oblique_Stereographic"; par.Add(("latitude_of_origin", N("lat_0", 0))); par.Add(("central_meridian", N("lon_0", 0))); par.Add(("scale_factor", N("k", N("k_0", 1)))); break;
                case "krovak": name = "Krovak"; par.Add(("latitude_of_center", N("lat_0", 49.5))); par.Add(("longitude_of_center", N("lon_0", 24.83333333333333))); par.Add(("azimuth", N("alpha", 30.28813972222222))); par.Add(("pseudo_standard_parallel_1", 78.5)); par.Add(("scale_factor", N("k", 0.9999))); break;
                default: return null;
            }
            par.Add(("false_easting", N("x_0", 0))); par.Add(("false_northing", N("y_0", 0)));
            return "PROJCS[\"" + proj + "\"," + geog + ",PROJECTION[\"" + name + "\"]" + string.Concat(par.Select(p => ",PARAMETER[\"" + p.Item1 + "\"," + F(p.Item2) + "]")) + ",UNIT[\"metre\",1]]";
        }
    }
}
