// Stand-in for ADOX (Microsoft ADO Ext. for DDL and Security, a COM library for Windows, not to
// be had here). Only the members the callers use. A catalog is reached only through an open
// ADODB connection or Catalog.Create, and both fail here as with a missing OLE DB provider, so
// the collections hold only what a caller appends.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using System.Runtime.InteropServices;

namespace ADOX
{
    public enum KeyTypeEnum { adKeyPrimary = 1, adKeyForeign = 2, adKeyUnique = 3 }

    public enum RuleEnum { adRINone = 0, adRICascade = 1, adRISetNull = 2, adRISetDefault = 3 }

    public enum DataTypeEnum
    {
        adEmpty = 0, adSmallInt = 2, adInteger = 3, adSingle = 4, adDouble = 5, adCurrency = 6, adDate = 7, adBSTR = 8,
        adIDispatch = 9, adError = 10, adBoolean = 11, adVariant = 12, adIUnknown = 13, adDecimal = 14, adTinyInt = 16,
        adUnsignedTinyInt = 17, adUnsignedSmallInt = 18, adUnsignedInt = 19, adBigInt = 20, adUnsignedBigInt = 21,
        adFileTime = 64, adGUID = 72, adBinary = 128, adChar = 129, adWChar = 130, adNumeric = 131, adUserDefined = 132,
        adDBDate = 133, adDBTime = 134, adDBTimeStamp = 135, adChapter = 136, adPropVariant = 138, adVarNumeric = 139,
        adVarChar = 200, adLongVarChar = 201, adVarWChar = 202, adLongVarWChar = 203, adVarBinary = 204, adLongVarBinary = 205
    }

    /// <summary>A collection looked up by position or by name, as the ADOX collections are.</summary>
    public class NamedCollection<T> : IEnumerable where T : class
    {
        internal readonly List<T> Items = new List<T>();
        private readonly Func<T, string> name;

        internal NamedCollection(Func<T, string> name) { this.name = name; }

        public int Count => Items.Count;

        public T this[object Index]
        {
            get
            {
                T found = Index is string s
                    ? Items.FirstOrDefault(i => string.Equals(name(i), s, StringComparison.OrdinalIgnoreCase))
                    : Convert.ToInt32(Index) >= 0 && Convert.ToInt32(Index) < Items.Count ? Items[Convert.ToInt32(Index)] : null;
                // ADO error 3265 (adErrItemNotFound).
                if (found == null)
                    throw new COMException("Item cannot be found in the collection corresponding to the requested name or ordinal.", unchecked((int)0x800A0CC1));
                return found;
            }
        }

        /// <summary>
        /// Delete only takes the entry out of this list. In ADOX, Delete also drops the table,
        /// column, key, index or view from the database.
        /// </summary>
        public void Delete(object Item) => Items.Remove(this[Item]);

        public IEnumerator GetEnumerator() => Items.GetEnumerator();
    }

    public class Property
    {
        public string Name { get; set; }
        public object Value { get; set; }
    }

    /// <summary>Provider properties, created on first use (the Jet link properties are set by name).</summary>
    public class Properties : IEnumerable
    {
        private readonly List<Property> items = new List<Property>();

        public int Count => items.Count;

        public Property this[object Index]
        {
            get
            {
                string key = Convert.ToString(Index);
                Property p = items.FirstOrDefault(i => string.Equals(i.Name, key, StringComparison.OrdinalIgnoreCase));
                if (p == null) { p = new Property { Name = key }; items.Add(p); }
                return p;
            }
        }

        public IEnumerator GetEnumerator() => items.GetEnumerator();
    }

    public class Column
    {
        public string Name { get; set; }
        public DataTypeEnum Type { get; set; } = DataTypeEnum.adVarWChar;
        public int DefinedSize { get; set; }
        public int Precision { get; set; }
        public byte NumericScale { get; set; }
        public string RelatedColumn { get; set; } = "";
        public Properties Properties { get; } = new Properties();
    }

    public class Columns : NamedCollection<Column>
    {
        public Columns() : base(c => c.Name) { }
        /// <summary>
        /// Append only adds to this list. In ADOX, appending to the Columns of a table already in
        /// the catalog also adds the column to the database table, and Append takes optional Type
        /// and DefinedSize arguments as well.
        /// </summary>
        public void Append(object Item) => Items.Add(Item as Column ?? new Column { Name = Convert.ToString(Item) });
    }

    public class Key
    {
        public string Name { get; set; }
        public KeyTypeEnum Type { get; set; } = KeyTypeEnum.adKeyPrimary;
        public string RelatedTable { get; set; } = "";
        public RuleEnum UpdateRule { get; set; }
        public RuleEnum DeleteRule { get; set; }
        public Columns Columns { get; } = new Columns();
    }

    public class Index
    {
        public string Name { get; set; }
        public bool PrimaryKey { get; set; }
        public bool Unique { get; set; }
        public Columns Columns { get; } = new Columns();
    }

    public class Table
    {
        public string Name { get; set; }
        /// <summary>
        /// Type is always TABLE here. In ADOX the provider reports each table's kind, such as VIEW,
        /// SYSTEM TABLE or LINK.
        /// </summary>
        public string Type { get; internal set; } = "TABLE";
        public Catalog ParentCatalog { get; set; }
        public Columns Columns { get; } = new Columns();
        public NamedCollection<Key> Keys { get; } = new NamedCollection<Key>(k => k.Name);
        public NamedCollection<Index> Indexes { get; } = new NamedCollection<Index>(i => i.Name);
        public Properties Properties { get; } = new Properties();
    }

    public class Tables : NamedCollection<Table>
    {
        public Tables() : base(t => t.Name) { }
        /// <summary>
        /// Append only adds to this list. In ADOX, Append also creates the table in the database.
        /// </summary>
        public void Append(object Item) => Items.Add(Item as Table ?? new Table { Name = Convert.ToString(Item) });
    }

    public class View
    {
        public string Name { get; set; }
        public object Command { get; set; }
    }

    public class Views : NamedCollection<View>
    {
        public Views() : base(v => v.Name) { }
        /// <summary>
        /// Append only adds to this list. In ADOX, Append also creates the view in the database
        /// from the given Command.
        /// </summary>
        public void Append(string Name, object Command) => Items.Add(new View { Name = Name, Command = Command });
    }

    public class Catalog
    {
        private object activeConnection;

        public Tables Tables { get; } = new Tables();
        public Views Views { get; } = new Views();

        /// <summary>Takes an ADODB.Connection or a connect string; a string is opened, and that fails here.</summary>
        public object ActiveConnection
        {
            get => activeConnection;
            set
            {
                if (value is string s) new ADODB.Connection().Open(s);
                activeConnection = value;
            }
        }

        /// <summary>Creates a new database and connects to it; no provider here can make one.</summary>
        public object Create(string ConnectString)
        {
            var connection = new ADODB.Connection { ConnectionString = ConnectString };
            connection.Open();
            return connection;
        }
    }
}
