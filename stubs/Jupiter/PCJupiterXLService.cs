// Stand-in for the national borehole database's PCJupiterXL web service: runs the program's select
// statements on a SQLite file of its own and writes the rows of the CUD calls (action I, U or D) into
// it. A CUD call is all or nothing: when a row fails, no row is written, its status says why, and
// the total status counts the failures. Sign-in is not checked.
using System.Globalization;
using System.Xml;
using Microsoft.Data.Sqlite;

public class PCJupiterXLService : IPCJupiterXL
{
    // Table, the id the service hands out on insert, the key that finds a row for U and D, the
    // table and column that a new row must refer to, and the order of the object's elements on the
    // wire (the client's serializer reads them only in this order).
    record Def(string Table, string Id, string[] Key, string ParentTable, string ParentColumn, string Order);

    static readonly Def Borehole = new("BOREHOLE", "BOREHOLEID", new[] { "BOREHOLEID" }, null, null,
        "boreholeid boreholeno location comments xutm yutm utmzone datum municipal driller drilstdate drilendate guid insertdate updatedate insertuser updateuser dataowner namingsys purpose use status drilldepth elevation");
    static readonly Def Intake = new("INTAKE", "INTAKEID", new[] { "BOREHOLEID", "INTAKENO" }, "BOREHOLE", "BOREHOLEID",
        "boreholeid boreholeno guid intakeid intakeno stringno depositno reservoirrock reservoirtype insertdate updatedate insertuser updateuser");
    static readonly Def GrwChemSample = new("GRWCHEMSAMPLE", "SAMPLEID", new[] { "SAMPLEID" }, "BOREHOLE", "BOREHOLEID",
        "bottom sampledate project laboratory purpose remark insertdate updatedate insertuser updateuser boreholeno boreholeid intakeno guid sampleid top");
    static readonly Def GrwChemAnalysis = new("GRWCHEMANALYSIS", "ANALYSISID", new[] { "SAMPLEID", "COMPOUNDNO" }, "GRWCHEMSAMPLE", "SAMPLEID",
        "unit laboratory remark detectionlimit analysisid analysisdate insertdate updatedate insertuser updateuser sampleid guid compoundno attribute amount");

    const string Schema = @"
CREATE TABLE IF NOT EXISTS BOREHOLE (BOREHOLEID INTEGER PRIMARY KEY, GUID RAW UNIQUE, BOREHOLENO VARCHAR2 NOT NULL UNIQUE,
  NAMINGSYS VARCHAR2, PURPOSE VARCHAR2, USE VARCHAR2, STATUS VARCHAR2, DRILLDEPTH NUMBER, ELEVATION NUMBER, XUTM NUMBER, YUTM NUMBER,
  UTMZONE INTEGER, DATUM VARCHAR2, LOCATION VARCHAR2, MUNICIPAL VARCHAR2, DRILLER VARCHAR2, DRILSTDATE DATE, DRILENDATE DATE,
  COMMENTS VARCHAR2, DATAOWNER VARCHAR2, INSERTDATE DATE, UPDATEDATE DATE, INSERTUSER VARCHAR2, UPDATEUSER VARCHAR2);
CREATE TABLE IF NOT EXISTS INTAKE (INTAKEID INTEGER PRIMARY KEY, GUID RAW UNIQUE, BOREHOLEID INTEGER NOT NULL, BOREHOLENO VARCHAR2,
  INTAKENO INTEGER NOT NULL, STRINGNO INTEGER, DEPOSITNO INTEGER, RESERVOIRROCK VARCHAR2, RESERVOIRTYPE VARCHAR2,
  INSERTDATE DATE, UPDATEDATE DATE, INSERTUSER VARCHAR2, UPDATEUSER VARCHAR2, UNIQUE (BOREHOLEID, INTAKENO));
CREATE TABLE IF NOT EXISTS GRWCHEMSAMPLE (SAMPLEID INTEGER PRIMARY KEY, GUID RAW UNIQUE, BOREHOLEID INTEGER NOT NULL, BOREHOLENO VARCHAR2,
  INTAKENO INTEGER, SAMPLEDATE DATE, TOP NUMBER, BOTTOM NUMBER, PROJECT VARCHAR2, LABORATORY VARCHAR2, PURPOSE VARCHAR2, REMARK VARCHAR2,
  INSERTDATE DATE, UPDATEDATE DATE, INSERTUSER VARCHAR2, UPDATEUSER VARCHAR2);
CREATE TABLE IF NOT EXISTS GRWCHEMANALYSIS (ANALYSISID INTEGER PRIMARY KEY, GUID RAW UNIQUE, SAMPLEID INTEGER NOT NULL, COMPOUNDNO INTEGER NOT NULL,
  AMOUNT NUMBER, UNIT INTEGER, ATTRIBUTE VARCHAR2, DETECTIONLIMIT NUMBER, ANALYSISDATE DATE, LABORATORY VARCHAR2, REMARK VARCHAR2,
  INSERTDATE DATE, UPDATEDATE DATE, INSERTUSER VARCHAR2, UPDATEUSER VARCHAR2, UNIQUE (SAMPLEID, COMPOUNDNO));";

    readonly string connect;
    readonly object gate = new();

    public PCJupiterXLService(string database)
    {
        connect = new SqliteConnectionStringBuilder { DataSource = Path.GetFullPath(database) }.ToString();
        using var c = Open();
        using var cmd = c.CreateCommand();
        cmd.CommandText = Schema;
        cmd.ExecuteNonQuery();
    }

    SqliteConnection Open() { var c = new SqliteConnection(connect); c.Open(); return c; }

    // ---- select --------------------------------------------------------------------------------

    public selectResponse select(selectRequest request)
    {
        var result = new selectResult { status = new responseStatus { resultReason = "OK", resultCode = "0" } };
        try
        {
            lock (gate)
            {
                using var c = Open();
                using var cmd = c.CreateCommand();
                cmd.CommandText = request.sql;
                using var r = cmd.ExecuteReader();
                var set = new selectResultSet { numCols = r.FieldCount, columnNames = new string[r.FieldCount], columnTypes = new string[r.FieldCount] };
                for (int i = 0; i < r.FieldCount; i++)
                {
                    set.columnNames[i] = r.GetName(i).ToUpperInvariant();
                    set.columnTypes[i] = OracleType(r.GetDataTypeName(i));
                }
                var records = new List<dataRecord>();
                while (r.Read())
                {
                    var data = new string[r.FieldCount];
                    for (int i = 0; i < r.FieldCount; i++)
                    {
                        if (r.IsDBNull(i)) continue;
                        if (set.columnTypes[i] == "VARCHAR2" && r.GetDataTypeName(i) == "" && r.GetFieldType(i) != typeof(string))
                            set.columnTypes[i] = "NUMBER";
                        data[i] = Convert.ToString(r.GetValue(i), CultureInfo.InvariantCulture);
                    }
                    records.Add(new dataRecord { data = data });
                }
                set.records = records.ToArray();
                set.numRows = records.Count;
                result.resultset = set;
            }
        }
        catch (Exception ex)
        {
            // The statement the database refuses comes back in the error element and the status.
            result.error = new elementError { elementName = "sql", errorMesage = ex.Message };
            result.status = new responseStatus { resultReason = "ERROR", resultDetail = ex.Message, resultCode = "1" };
        }
        return new selectResponse { @return = result };
    }

    // The Oracle type names that the client turns into column types; an expression (no declared
    // type) is text unless its values are numbers.
    static string OracleType(string declared)
    {
        var t = (declared ?? "").ToUpperInvariant();
        if (t == "INTEGER") return "INTEGER";
        if (t.Contains("CHAR") || t.Contains("TEXT") || t == "") return "VARCHAR2";
        if (t == "DATE" || t == "RAW") return t;
        if (t.Contains("FLOA") || t.Contains("REAL") || t.Contains("DOUB")) return "FLOAT";
        return "NUMBER";
    }

    // ---- CUD -----------------------------------------------------------------------------------

    public boreholeCUDResponse boreholeCUD(boreholeCUDRequest request) =>
        new() { totalResponse = CUD(Borehole, request.boreholeRequest, (s, o) => new boreholeResponse { status = s, borehole = o }) };

    public intakeCUDResponse intakeCUD(intakeCUDRequest request) =>
        new() { totalResponse = CUD(Intake, request.intakeRequest, (s, o) => new intakeResponse { status = s, intake = o }) };

    public grwchemsampleCUDResponse grwchemsampleCUD(grwchemsampleCUDRequest request) =>
        new() { totalResponse = CUD(GrwChemSample, request.grwchemsampleRequest, (s, o) => new grwchemsampleResponse { status = s, grwchemsample = o }) };

    public grwchemanalysisCUDResponse grwchemanalysisCUD(grwchemanalysisCUDRequest request) =>
        new() { totalResponse = CUD(GrwChemAnalysis, request.grwchemanalysisRequest, (s, o) => new grwchemanalysisResponse { status = s, grwchemanalysis = o }) };

    responseAll CUD(Def def, JRequest[] requests, Func<responseStatus, JObject, object> row)
    {
        requests ??= Array.Empty<JRequest>();
        var rows = new object[requests.Length];
        int failed = 0;
        lock (gate)
        {
            using var c = Open();
            using var tx = c.BeginTransaction();
            var columns = Columns(c, def.Table);
            for (int i = 0; i < requests.Length; i++)
            {
                string detail = "";
                JObject answer = null;
                try
                {
                    var fields = Fields(requests[i]?.Item, columns);
                    answer = Write(c, def, requests[i]?.action, fields);
                }
                catch (Exception ex) { detail = ex.Message; failed++; }
                rows[i] = row(new responseStatus { resultReason = detail == "" ? "OK" : "ERROR", resultDetail = detail, resultCode = detail == "" ? "0" : "1" }, answer);
            }
            if (failed == 0) tx.Commit(); else tx.Rollback();
        }
        var total = failed == 0
            ? new responseStatus { resultReason = "", resultDetail = "", resultCode = "0" }
            : new responseStatus { resultReason = $"{failed} of {requests.Length} rows failed; nothing was saved", resultDetail = "", resultCode = "1" };
        return new responseAll { responseRow = rows, totalStatus = total };
    }

    // The object's fields by upper-case column name; fields that the table has no column for
    // are not kept.
    static Dictionary<string, string> Fields(JObject item, HashSet<string> columns)
    {
        if (item == null) throw new InvalidOperationException("The request holds no object.");
        var fields = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);
        foreach (var e in item.Fields ?? Array.Empty<XmlElement>())
        {
            var name = e.LocalName.ToUpperInvariant();
            if (!columns.Contains(name)) continue;
            var nil = e.GetAttribute("nil", "http://www.w3.org/2001/XMLSchema-instance") == "true";
            fields[name] = nil ? null : e.InnerText;
        }
        return fields;
    }

    static HashSet<string> Columns(SqliteConnection c, string table)
    {
        var set = new HashSet<string>(StringComparer.OrdinalIgnoreCase);
        using var cmd = c.CreateCommand();
        cmd.CommandText = $"PRAGMA table_info({table})";
        using var r = cmd.ExecuteReader();
        while (r.Read()) set.Add(r.GetString(1));
        return set;
    }

    JObject Write(SqliteConnection c, Def def, string action, Dictionary<string, string> f)
    {
        var now = DateTime.Now.ToString("yyyy-MM-ddTHH:mm:ss", CultureInfo.InvariantCulture);
        switch ((action ?? "").Trim().ToUpperInvariant())
        {
            case "I":
                if (def.ParentTable != null)
                {
                    // A borehole may be named by its number; the service fills in its id.
                    if (!f.TryGetValue(def.ParentColumn, out var parent) || parent == null)
                        if (def.ParentTable == "BOREHOLE" && f.TryGetValue("BOREHOLENO", out var no) && no != null)
                            f[def.ParentColumn] = parent = Scalar(c, "SELECT BOREHOLEID FROM BOREHOLE WHERE BOREHOLENO = $v", no)?.ToString();
                    if (parent == null || Scalar(c, $"SELECT COUNT(*) FROM {def.ParentTable} WHERE {def.ParentColumn} = $v", parent) is long n && n == 0)
                        throw new InvalidOperationException($"{def.ParentTable} {def.ParentColumn}={parent ?? f.GetValueOrDefault("BOREHOLENO")} does not exist.");
                }
                if (!f.TryGetValue(def.Id, out var id) || id == null)
                    f[def.Id] = Convert.ToString(Scalar(c, $"SELECT IFNULL(MAX({def.Id}), 0) + 1 FROM {def.Table}", null), CultureInfo.InvariantCulture);
                if (!f.TryGetValue("GUID", out var guid) || string.IsNullOrEmpty(guid)) f["GUID"] = Guid.NewGuid().ToString();
                f["INSERTDATE"] = now;
                Execute(c, $"INSERT INTO {def.Table} ({string.Join(", ", f.Keys)}) VALUES ({string.Join(", ", f.Keys.Select(k => "$" + k))})", f);
                break;
            case "U":
                f["UPDATEDATE"] = now;
                var set = string.Join(", ", f.Keys.Where(k => !def.Key.Contains(k)).Select(k => $"{k} = ${k}"));
                if (Execute(c, $"UPDATE {def.Table} SET {set} WHERE {KeyWhere(def, f)}", f) == 0) throw NotFound(def, f);
                break;
            case "D":
                if (Execute(c, $"DELETE FROM {def.Table} WHERE {KeyWhere(def, f)}", f) == 0) throw NotFound(def, f);
                return Answer(def, f, null);
            default:
                throw new InvalidOperationException($"Unknown action '{action}'.");
        }
        return Answer(def, f, c);
    }

    static string KeyWhere(Def def, Dictionary<string, string> f)
    {
        foreach (var k in def.Key)
            if (!f.ContainsKey(k) || f[k] == null) throw NotFound(def, f);
        return string.Join(" AND ", def.Key.Select(k => $"{k} = ${k}"));
    }

    static Exception NotFound(Def def, Dictionary<string, string> f) =>
        new InvalidOperationException($"{def.Table} {string.Join(", ", def.Key.Select(k => k + "=" + f.GetValueOrDefault(k)))} does not exist.");

    // The row as the database now holds it (or, after a delete, as it was sent).
    static JObject Answer(Def def, Dictionary<string, string> f, SqliteConnection c)
    {
        var values = new Dictionary<string, string>(f, StringComparer.OrdinalIgnoreCase);
        if (c != null)
        {
            using var cmd = c.CreateCommand();
            cmd.CommandText = $"SELECT * FROM {def.Table} WHERE {string.Join(" AND ", def.Key.Select(k => $"{k} = ${k}"))}";
            foreach (var k in def.Key) cmd.Parameters.AddWithValue("$" + k, (object)f.GetValueOrDefault(k) ?? DBNull.Value);
            using var r = cmd.ExecuteReader();
            if (r.Read())
                for (int i = 0; i < r.FieldCount; i++)
                    values[r.GetName(i)] = r.IsDBNull(i) ? null : Convert.ToString(r.GetValue(i), CultureInfo.InvariantCulture);
        }
        var doc = new XmlDocument();
        return new JObject
        {
            Fields = def.Order.Split(' ').Where(n => values.GetValueOrDefault(n) != null)
                .Select(n => { var e = doc.CreateElement(n); e.InnerText = values[n]; return e; }).ToArray()
        };
    }

    static object Scalar(SqliteConnection c, string sql, string value)
    {
        using var cmd = c.CreateCommand();
        cmd.CommandText = sql;
        if (value != null) cmd.Parameters.AddWithValue("$v", value);
        return cmd.ExecuteScalar();
    }

    static int Execute(SqliteConnection c, string sql, Dictionary<string, string> f)
    {
        using var cmd = c.CreateCommand();
        cmd.CommandText = sql;
        foreach (var (k, v) in f) cmd.Parameters.AddWithValue("$" + k, (object)v ?? DBNull.Value);
        return cmd.ExecuteNonQuery();
    }
}
