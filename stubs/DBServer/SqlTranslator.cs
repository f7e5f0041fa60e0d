// Stand-in for the maker's database web service (DBServer.asmx): reads the Access/SQL Server SQL
// forms that the program's own SQL uses in SQLite's terms. Only these:
//   SELECT [DISTINCT] TOP n ...      -> SELECT [DISTINCT] ... LIMIT n   (outermost select)
//   {guid} '{guid}' "guid" {guid {guid}} -> 'guid' (lower case, as the stand-in stores Guid columns)
//   #MM/dd/yyyy [HH:mm[:ss]]#         -> 'yyyy-MM-dd HH:mm:ss' (as the stand-in stores dates)
//   BETWEEN 'yyyyMMdd' AND 'yyyyMMdd' -> BETWEEN 'yyyy-MM-dd 00:00:00' AND ... (SQL Server date strings)
//   Tbl.Table, Tbl.Group ...          -> Tbl.[Table], Tbl.[Group] (keywords as qualified column names)
//   Nz(), Now(), NEWID(), GETDATE()   -> functions registered on the connection
using System.Globalization;
using System.Text.RegularExpressions;
using Microsoft.Data.Sqlite;

public static class SqlTranslator
{
    const string Hex = "[0-9a-fA-F]{8}-[0-9a-fA-F]{4}-[0-9a-fA-F]{4}-[0-9a-fA-F]{4}-[0-9a-fA-F]{12}";
    static readonly Regex GuidLiteral = new(@"\{guid\s*\{(" + Hex + @")\}\s*\}|'\{(" + Hex + @")\}'|\{(" + Hex + @")\}|'(" + Hex + ")'|\"(" + Hex + ")\"", RegexOptions.IgnoreCase);
    static readonly Regex DateLiteral = new(@"#(\d{1,2})/(\d{1,2})/(\d{4})(?:\s+(\d{1,2}):(\d{2})(?::(\d{2}))?)?#");
    static readonly Regex BetweenDates = new(@"\bBETWEEN\s+'(\d{4})(\d{2})(\d{2})'\s+AND\s+'(\d{4})(\d{2})(\d{2})'", RegexOptions.IgnoreCase);
    static readonly Regex Top = new(@"^(\s*select\s+(?:distinct\s+)?)top\s+(\d+)\s+", RegexOptions.IgnoreCase);

    static readonly Regex QualifiedKeyword = new(@"(?<=[A-Za-z_\]]\.)(Table|Group|Order|Index|Default|Check|Key|Values|Unique|References|Primary|Constraint|Transaction)\b", RegexOptions.IgnoreCase);

    public static string Translate(string sql)
    {
        if (string.IsNullOrEmpty(sql)) return sql;
        sql = QualifiedKeyword.Replace(sql, "[$1]");
        sql = GuidLiteral.Replace(sql, m =>
        {
            var g = m.Groups[1].Success ? m.Groups[1].Value : m.Groups[2].Success ? m.Groups[2].Value : m.Groups[3].Success ? m.Groups[3].Value : m.Groups[4].Success ? m.Groups[4].Value : m.Groups[5].Value;
            return "'" + g.ToLowerInvariant() + "'";
        });
        sql = DateLiteral.Replace(sql, m =>
        {
            var d = new DateTime(int.Parse(m.Groups[3].Value), int.Parse(m.Groups[1].Value), int.Parse(m.Groups[2].Value),
                m.Groups[4].Success ? int.Parse(m.Groups[4].Value) : 0, m.Groups[5].Success ? int.Parse(m.Groups[5].Value) : 0, m.Groups[6].Success ? int.Parse(m.Groups[6].Value) : 0);
            return "'" + d.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture) + "'";
        });
        sql = BetweenDates.Replace(sql, "BETWEEN '$1-$2-$3 00:00:00' AND '$4-$5-$6 00:00:00'");
        var top = Top.Match(sql);
        if (top.Success)
            sql = top.Groups[1].Value + sql.Substring(top.Length).TrimEnd().TrimEnd(';') + " LIMIT " + top.Groups[2].Value;
        return sql;
    }

    public static void RegisterFunctions(SqliteConnection c)
    {
        c.CreateFunction("Nz", (object v) => v ?? "");
        c.CreateFunction("Nz", (object v, object d) => v ?? d);
        c.CreateFunction("Now", () => DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture), isDeterministic: false);
        c.CreateFunction("GETDATE", () => DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture), isDeterministic: false);
        c.CreateFunction("NEWID", () => Guid.NewGuid().ToString(), isDeterministic: false);
    }
}
