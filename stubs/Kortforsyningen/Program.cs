// Stand-in for the national height-model service (Datafordeler DHMTerraen/DHMKoter 1.0.0, GEOREST
// HentKoter) that KortforsyningenUtilities.DHMReader calls. Answers
//   GET /DHMTerraen/DHMKoter/1.0.0/GEOREST/HentKoter?format=json&geop=POINT(x y)|POINT(x y)[&georef=EPSG:25832]
// with a flat JSON array [{"geop":"x,y","kote":z}, ...] in the order asked, the heights interpolated
// bilinearly from the terrain grid shipped beside it (terrain.asc, ESRI ASCII grid in EPSG:25832).
// A point outside the grid gets "kote":null. Start: dotnet Kortforsyningen.dll --urls http://127.0.0.1:PORT
using System.Globalization;
using System.Text;

var builder = WebApplication.CreateBuilder(args);
var gridFile = builder.Configuration["Grid"] ?? Path.Combine(AppContext.BaseDirectory, "terrain.asc");
var grid = TerrainGrid.Load(gridFile);
var app = builder.Build();

app.MapGet("/DHMTerraen/DHMKoter/1.0.0/GEOREST/HentKoter", (HttpRequest request) =>
{
    string georef = request.Query["georef"];
    if (!string.IsNullOrEmpty(georef) && !georef.Equals(TerrainGrid.Georef, StringComparison.OrdinalIgnoreCase))
        return Results.BadRequest("Unsupported georef: " + georef + " (the grid is in " + TerrainGrid.Georef + ")");
    string geop = request.Query["geop"];
    if (string.IsNullOrWhiteSpace(geop))
        return Results.BadRequest("geop is missing");

    var json = new StringBuilder("[");
    foreach (var item in geop.Split('|', StringSplitOptions.RemoveEmptyEntries))
    {
        if (!TryParsePoint(item, out double x, out double y))
            return Results.BadRequest("Not a point: " + item);
        double? z = grid.Height(x, y);
        if (json.Length > 1) json.Append(',');
        json.Append("{\"geop\":\"").Append(Num(x)).Append(',').Append(Num(y)).Append("\",\"kote\":")
            .Append(z.HasValue ? Num(Math.Round(z.Value, 3)) : "null").Append('}');
    }
    json.Append(']');
    return Results.Text(json.ToString(), "application/json");
});
app.Run();

static string Num(double v) => v.ToString("0.###", CultureInfo.InvariantCulture);

// "POINT(x y)" in any case; the space may arrive as "%20" or "+" already decoded.
static bool TryParsePoint(string s, out double x, out double y)
{
    x = y = 0;
    s = s.Trim();
    int p1 = s.IndexOf('('), p2 = s.LastIndexOf(')');
    if (!s.StartsWith("POINT", StringComparison.OrdinalIgnoreCase) || p1 < 0 || p2 < p1) return false;
    var c = s.Substring(p1 + 1, p2 - p1 - 1).Split(new[] { ' ', '+' }, StringSplitOptions.RemoveEmptyEntries);
    return c.Length == 2
        && double.TryParse(c[0], NumberStyles.Float, CultureInfo.InvariantCulture, out x)
        && double.TryParse(c[1], NumberStyles.Float, CultureInfo.InvariantCulture, out y);
}

// ESRI ASCII grid: ncols, nrows, xllcorner, yllcorner, cellsize, NODATA_value, then rows from north to
// south. Values stand at cell centres; between centres the height is interpolated bilinearly.
class TerrainGrid
{
    public const string Georef = "EPSG:25832";
    int ncols, nrows;
    double xll, yll, cell, nodata = -9999;
    double[,] z;

    public static TerrainGrid Load(string file)
    {
        var g = new TerrainGrid();
        var tokens = File.ReadAllText(file).Split((char[])null, StringSplitOptions.RemoveEmptyEntries);
        int i = 0;
        while (i < tokens.Length && char.IsLetter(tokens[i][0]))
        {
            double v = double.Parse(tokens[i + 1], CultureInfo.InvariantCulture);
            switch (tokens[i].ToLowerInvariant())
            {
                case "ncols": g.ncols = (int)v; break;
                case "nrows": g.nrows = (int)v; break;
                case "xllcorner": g.xll = v; break;
                case "yllcorner": g.yll = v; break;
                case "cellsize": g.cell = v; break;
                case "nodata_value": g.nodata = v; break;
            }
            i += 2;
        }
        g.z = new double[g.nrows, g.ncols];
        for (int r = 0; r < g.nrows; r++)
            for (int c = 0; c < g.ncols; c++)
                g.z[r, c] = double.Parse(tokens[i++], CultureInfo.InvariantCulture);
        return g;
    }

    public double? Height(double x, double y)
    {
        if (x < xll || y < yll || x > xll + ncols * cell || y > yll + nrows * cell) return null;
        // Column/row position measured between cell centres, clamped at the grid's outer half cells.
        double fc = Math.Clamp((x - xll) / cell - 0.5, 0, ncols - 1);
        double fr = Math.Clamp((yll + nrows * cell - y) / cell - 0.5, 0, nrows - 1);
        int c0 = (int)Math.Floor(fc), r0 = (int)Math.Floor(fr);
        int c1 = Math.Min(c0 + 1, ncols - 1), r1 = Math.Min(r0 + 1, nrows - 1);
        double tc = fc - c0, tr = fr - r0;
        double z00 = z[r0, c0], z01 = z[r0, c1], z10 = z[r1, c0], z11 = z[r1, c1];
        if (z00 == nodata || z01 == nodata || z10 == nodata || z11 == nodata) return null;
        return (z00 * (1 - tc) + z01 * tc) * (1 - tr) + (z10 * (1 - tc) + z11 * tc) * tr;
    }
}
