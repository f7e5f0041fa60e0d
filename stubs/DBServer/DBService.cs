// Stand-in for the maker's database web service (DBServer.asmx): runs the SQL that the program's
// client wwwDBServer.Service sends on one SQLite file per DBShort (<DataFolder>/<DBShort>.sqlite).
// Sign-in is not checked (any Username/Password passes); GetToken hands out a token for one DBShort.
using System.Collections.Concurrent;
using System.Data;
using System.Globalization;
using System.Text.RegularExpressions;
using Microsoft.Data.Sqlite;

public class DBService : IDBService
{
    readonly string dataFolder;
    readonly ConcurrentDictionary<string, string> tokens = new();

    public DBService(string dataFolder) { this.dataFolder = Path.GetFullPath(dataFolder); }

    // ---- SOAP operations -------------------------------------------------------------------

    public DataSet GetDS(string DBShort, string Username, string Password, string SQL, ref string ErrMessage)
        => Run(DBShort, ref ErrMessage, c => { var ds = new WireDataSet(); ds.Tables.Add(Read(c, SQL, "Table")); return ds; });

    public DataSet GetDS2(string DBShort, string Username, string Password, string UserId, string SQL, ref string ErrMessage)
        => GetDS(DBShort, Username, Password, SQL, ref ErrMessage);

    public DataSet GetDS3(string DBShort, string Token, string SQL, ref string ErrMessage)
        => CheckToken(DBShort, Token, ref ErrMessage) ? GetDS(DBShort, "", "", SQL, ref ErrMessage) : null;

    public bool PutDS(string DBShort, string Username, string Password, DataSetParam DS, string SQLUpdate, ref string ErrMessage, ref int[] ReturnIdentity)
    {
        int[] ids = null;
        var ok = Run(DBShort, ref ErrMessage, c => { ids = Write(c, DS?.DataSet, SQLUpdate); return true; });
        if (ids != null && ids.Length > 0) ReturnIdentity = ids;
        return ok;
    }

    public bool PutDS2(string DBShort, string Username, string Password, string UserId, DataSetParam DS, string SQLUpdate, ref string ErrMessage, ref int[] ReturnIdentity)
        => PutDS(DBShort, Username, Password, DS, SQLUpdate, ref ErrMessage, ref ReturnIdentity);

    public bool PutDS3(string DBShort, string Username, string Password, string UserId, DataSetParam DS, ref string ErrMessage)
    {
        int[] ids = null;
        return PutDS(DBShort, Username, Password, DS, "", ref ErrMessage, ref ids);
    }

    public bool PutDS4(string DBShort, string Token, DataSetParam DS, string SQLUpdate, ref string ErrMessage, ref int[] ReturnIdentity)
        => CheckToken(DBShort, Token, ref ErrMessage) && PutDS(DBShort, "", "", DS, SQLUpdate, ref ErrMessage, ref ReturnIdentity);

    public object ExecuteSQL(string DBShort, string Username, string Password, string SQL, ref string ErrMessage)
        => Run<object>(DBShort, ref ErrMessage, c => { using var cmd = Command(c, SQL); return new TypedValue(cmd.ExecuteNonQuery()); });

    public object ExecuteSQL2(string DBShort, string Username, string Password, string UserId, string SQL, ref string ErrMessage)
        => ExecuteSQL(DBShort, Username, Password, SQL, ref ErrMessage);

    public object ExecuteSQL3(string DBShort, string Token, string SQL, ref string ErrMessage)
        => CheckToken(DBShort, Token, ref ErrMessage) ? ExecuteSQL(DBShort, "", "", SQL, ref ErrMessage) : null;

    public object GetVal(string DBShort, string Username, string Password, string SQL, ref string ErrMessage)
        => Run<object>(DBShort, ref ErrMessage, c =>
        {
            var t = Read(c, SQL, "Table");
            return new TypedValue(t.Rows.Count == 0 || t.Columns.Count == 0 ? null : t.Rows[0][0]);
        });

    public object GetVal2(string DBShort, string Username, string Password, string UserId, string SQL, ref string ErrMessage)
        => GetVal(DBShort, Username, Password, SQL, ref ErrMessage);

    public object GetVal3(string DBShort, string Token, string SQL, ref string ErrMessage)
        => CheckToken(DBShort, Token, ref ErrMessage) ? GetVal(DBShort, "", "", SQL, ref ErrMessage) : null;

    public DataSet GetDBList()
    {
        var t = new DataTable("Table");
        t.Columns.Add("DBShort", typeof(string));
        t.Columns.Add("DBType", typeof(string));
        t.Columns.Add("Descr", typeof(string));
        if (Directory.Exists(dataFolder))
            foreach (var f in Directory.GetFiles(dataFolder, "*.sqlite").OrderBy(f => f))
                t.Rows.Add(Path.GetFileNameWithoutExtension(f), "SQLite", Path.GetFileName(f));
        var ds = new WireDataSet();
        ds.Tables.Add(t);
        return ds;
    }

    public string GetToken(string DBShort, Guid CompanyId, string CompanyName, string CompanyCode, Guid UserId, string UserName, string UserMail)
    {
        string err = "";
        if (FileOf(DBShort, ref err) == null) return "";
        var token = Guid.NewGuid().ToString();
        tokens[token] = DBShort;
        return token;
    }

    // ---- helpers ------------------------------------------------------------------------------

    bool CheckToken(string DBShort, string Token, ref string ErrMessage)
    {
        if (Token != null && tokens.TryGetValue(Token, out var db) && string.Equals(db, DBShort, StringComparison.OrdinalIgnoreCase)) return true;
        ErrMessage = "Invalid token for database " + DBShort;
        return false;
    }

    string FileOf(string DBShort, ref string ErrMessage)
    {
        var file = string.IsNullOrEmpty(DBShort) || DBShort.IndexOfAny(new[] { '/', '\\', ':' }) >= 0 || DBShort.Contains("..")
            ? null : Path.Combine(dataFolder, DBShort + ".sqlite");
        if (file != null && File.Exists(file)) return file;
        ErrMessage = "Unknown database: " + DBShort;
        return null;
    }

    /// <summary>Opens the DBShort's file and runs the job; any error ends in ErrMessage.</summary>
    T Run<T>(string DBShort, ref string ErrMessage, Func<SqliteConnection, T> job)
    {
        ErrMessage = "";
        var file = FileOf(DBShort, ref ErrMessage);
        if (file == null) return default;
        try
        {
            using var c = new SqliteConnection(new SqliteConnectionStringBuilder { DataSource = file, Mode = SqliteOpenMode.ReadWrite }.ToString());
            c.Open();
            SqlTranslator.RegisterFunctions(c);
            return job(c);
        }
        catch (Exception ex)
        {
            ErrMessage = ex.Message;
            return default;
        }
    }

    static SqliteCommand Command(SqliteConnection c, string sql)
    {
        var cmd = c.CreateCommand();
        cmd.CommandText = SqlTranslator.Translate(sql);
        return cmd;
    }

    /// <summary>Maps a declared SQLite column type (as the schema scripts write Access/SQL Server types) to a .NET type.</summary>
    static Type TypeOfDecl(string decl)
    {
        if (string.IsNullOrEmpty(decl)) return null;
        var d = decl.ToUpperInvariant();
        if (d.Contains("GUID") || d.Contains("UNIQUEIDENTIFIER")) return typeof(Guid);
        if (d.Contains("DATE") || d.Contains("TIME")) return typeof(DateTime);
        if (d.Contains("BIT") || d.Contains("BOOL") || d.Contains("YESNO")) return typeof(bool);
        if (d.Contains("BIGINT")) return typeof(long);
        if (d.Contains("SMALLINT")) return typeof(short);
        if (d.Contains("TINYINT") || d == "BYTE") return typeof(byte);
        if (d.Contains("INT") || d.Contains("COUNTER") || d == "LONG") return typeof(int);
        if (d.Contains("DECIMAL") || d.Contains("CURRENCY") || d.Contains("MONEY")) return typeof(decimal);
        if (d.Contains("REAL") || d.Contains("DOUBLE") || d.Contains("FLOAT") || d.Contains("SINGLE") || d.Contains("NUMERIC")) return typeof(double);
        if (d.Contains("BLOB") || d.Contains("BINARY") || d.Contains("IMAGE") || d.Contains("OLE")) return typeof(byte[]);
        return typeof(string);
    }

    static object FromDb(object v, Type t)
    {
        if (v == null || v is DBNull) return DBNull.Value;
        if (t == typeof(Guid)) return v is byte[] b ? new Guid(b) : Guid.Parse(v.ToString());
        if (t == typeof(DateTime)) return v is string s ? DateTime.Parse(s, CultureInfo.InvariantCulture) : DateTime.FromOADate(Convert.ToDouble(v));
        if (t == typeof(bool)) return v is string s2 ? s2 != "0" && !s2.Equals("false", StringComparison.OrdinalIgnoreCase) : Convert.ToDouble(v) != 0;
        if (t == typeof(string)) return Convert.ToString(v, CultureInfo.InvariantCulture);
        if (t == typeof(byte[])) return v;
        return Convert.ChangeType(v, t, CultureInfo.InvariantCulture);
    }

    static object ToDb(object v) => v switch
    {
        null or DBNull => DBNull.Value,
        Guid g => g.ToString(),
        DateTime d => d.ToString(d.TimeOfDay.Ticks % TimeSpan.TicksPerSecond == 0 ? "yyyy-MM-dd HH:mm:ss" : "yyyy-MM-dd HH:mm:ss.FFFFFFF", CultureInfo.InvariantCulture),
        bool b => b ? 1 : 0,
        _ => v,
    };

    /// <summary>Runs a select and returns its rows typed by the columns' declared types.</summary>
    static DataTable Read(SqliteConnection c, string sql, string tableName)
    {
        using var cmd = Command(c, sql);
        using var r = cmd.ExecuteReader();
        var rows = new List<object[]>();
        var n = r.FieldCount;
        var types = new Type[n];
        for (int i = 0; i < n; i++)
        {
            try { types[i] = TypeOfDecl(r.GetDataTypeName(i)); } catch { }
        }
        while (r.Read())
        {
            var vals = new object[n];
            r.GetValues(vals);
            rows.Add(vals);
        }
        var t = new DataTable(tableName);
        for (int i = 0; i < n; i++)
        {
            // Columns without a declared type (expressions) take the type of their first value.
            var type = types[i];
            if (type == null)
            {
                var first = rows.Select(v => v[i]).FirstOrDefault(v => v is not DBNull);
                type = first switch { long => typeof(int), double => typeof(double), byte[] => typeof(byte[]), _ => typeof(string) };
                if (first is long l && (l > int.MaxValue || l < int.MinValue)) type = typeof(long);
            }
            // SQLite names a column of a nested join that repeats a name "Name:1"; the program reads it as Name.
            var name = Regex.Replace(r.GetName(i), @":\d+$", "");
            var unique = name;
            for (int k = 1; t.Columns.Contains(unique); k++) unique = name + k;
            var col = t.Columns.Add(unique, type);
            if (type == typeof(DateTime)) col.DateTimeMode = DataSetDateTime.Unspecified;
        }
        t.BeginLoadData();
        foreach (var vals in rows)
            t.LoadDataRow(vals.Select((v, i) => FromDb(v, t.Columns[i].DataType)).ToArray(), true);
        t.EndLoadData();
        return t;
    }

    static readonly Regex FromTable = new(@"\bfrom\s+(\[[^\]]+\]|[\w.]+)", RegexOptions.IgnoreCase);

    /// <summary>
    /// Writes a DataSet's changes (a diffgram: inserted, modified and deleted rows) to the table
    /// that SQLUpdate selects from, or to the DataSet table's own name; updates and deletes find
    /// their row by the table's primary key (by all original values where it has none).
    /// Returns the new keys of inserted rows when the key is an integer row id.
    /// </summary>
    static int[] Write(SqliteConnection c, DataSet ds, string sqlUpdate)
    {
        var ids = new List<int>();
        if (ds == null) return null;
        using var tx = c.BeginTransaction();
        foreach (DataTable t in ds.Tables)
        {
            var m = string.IsNullOrEmpty(sqlUpdate) ? null : FromTable.Match(sqlUpdate);
            var table = (m != null && m.Success ? m.Groups[1].Value : t.TableName).Trim('[', ']');
            var cols = new List<(string Name, bool Pk, string Type)>();
            using (var info = c.CreateCommand())
            {
                info.Transaction = tx;
                info.CommandText = "PRAGMA table_info(\"" + table.Replace("\"", "\"\"") + "\")";
                using var r = info.ExecuteReader();
                while (r.Read()) cols.Add((r.GetString(1), r.GetInt32(5) > 0, r.GetString(2)));
            }
            if (cols.Count == 0) throw new InvalidOperationException("no such table: " + table);
            var written = cols.Where(k => t.Columns.Contains(k.Name)).ToList();
            var keys = cols.Where(k => k.Pk).ToList();
            if (keys.Count == 0) keys = written;
            var rowid = keys.Count == 1 && keys[0].Type.Equals("INTEGER", StringComparison.OrdinalIgnoreCase);

            foreach (DataRow row in t.Rows)
            {
                using var cmd = c.CreateCommand();
                cmd.Transaction = tx;
                int p = 0;
                string Par(object v) { var n = "@p" + p++; cmd.Parameters.AddWithValue(n, ToDb(v)); return n; }
                string Where() => string.Join(" AND ", keys.Select(k =>
                    row[k.Name, DataRowVersion.Original] is DBNull ? "[" + k.Name + "] IS NULL" : "[" + k.Name + "] = " + Par(row[k.Name, DataRowVersion.Original])));
                switch (row.RowState)
                {
                    case DataRowState.Added:
                        var ins = written.Where(k => !(row[k.Name] is DBNull)).ToList();
                        cmd.CommandText = ins.Count == 0 ? "INSERT INTO [" + table + "] DEFAULT VALUES"
                            : "INSERT INTO [" + table + "] (" + string.Join(", ", ins.Select(k => "[" + k.Name + "]")) + ") VALUES (" + string.Join(", ", ins.Select(k => Par(row[k.Name]))) + ")";
                        cmd.ExecuteNonQuery();
                        if (rowid)
                        {
                            using var last = c.CreateCommand();
                            last.Transaction = tx;
                            last.CommandText = "SELECT last_insert_rowid()";
                            ids.Add(Convert.ToInt32(last.ExecuteScalar()));
                        }
                        break;
                    case DataRowState.Modified:
                        var set = string.Join(", ", written.Select(k => "[" + k.Name + "] = " + Par(row[k.Name])));
                        cmd.CommandText = "UPDATE [" + table + "] SET " + set + " WHERE " + Where();
                        if (cmd.ExecuteNonQuery() == 0) throw new DBConcurrencyException("Concurrency violation: the UpdateCommand affected 0 of the expected 1 records.");
                        break;
                    case DataRowState.Deleted:
                        cmd.CommandText = "DELETE FROM [" + table + "] WHERE " + Where();
                        if (cmd.ExecuteNonQuery() == 0) throw new DBConcurrencyException("Concurrency violation: the DeleteCommand affected 0 of the expected 1 records.");
                        break;
                }
            }
        }
        tx.Commit();
        return ids.ToArray();
    }
}
