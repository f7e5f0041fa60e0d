// Stand-in for SharpMap.Data (SharpMap is not served): feature tables whose rows carry a geometry.
using System;
using System.Data;
using NetTopologySuite.Geometries;

namespace SharpMap.Data
{
    public class FeatureDataSet : DataSet
    {
        public new FeatureTableCollection Tables => new FeatureTableCollection(base.Tables);
    }

    /// <summary>The tables of a FeatureDataSet, typed as feature tables.</summary>
    public class FeatureTableCollection : System.Collections.Generic.IEnumerable<FeatureDataTable>
    {
        private readonly DataTableCollection tables;
        internal FeatureTableCollection(DataTableCollection tables) { this.tables = tables; }
        public int Count => tables.Count;
        public FeatureDataTable this[int index] => (FeatureDataTable)tables[index];
        public FeatureDataTable this[string name] => (FeatureDataTable)tables[name];
        public void Add(FeatureDataTable table) => tables.Add(table);
        public void Clear() => tables.Clear();
        public void Remove(FeatureDataTable table) => tables.Remove(table);
        public System.Collections.Generic.IEnumerator<FeatureDataTable> GetEnumerator()
        {
            foreach (DataTable t in tables) yield return (FeatureDataTable)t;
        }
        System.Collections.IEnumerator System.Collections.IEnumerable.GetEnumerator() => GetEnumerator();
    }

    public class FeatureDataTable : DataTable
    {
        public FeatureDataTable() : base() { }
        public FeatureDataTable(string tableName) : base(tableName) { }

        /// <summary>A table with the columns (not the rows) of another.</summary>
        public FeatureDataTable(DataTable table) : base(table.TableName)
        {
            foreach (DataColumn c in table.Columns) Columns.Add(c.ColumnName, c.DataType);
        }

        public new FeatureDataRow NewRow() => (FeatureDataRow)base.NewRow();
        public new FeatureDataRow this[int index] => (FeatureDataRow)Rows[index];
        public int Count => Rows.Count;

        public void AddRow(FeatureDataRow row) => Rows.Add(row);
        public void RemoveRow(FeatureDataRow row) => Rows.Remove(row);

        protected override Type GetRowType() => typeof(FeatureDataRow);
        protected override DataRow NewRowFromBuilder(DataRowBuilder builder) => new FeatureDataRow(builder);
        protected override DataTable CreateInstance() => new FeatureDataTable();

        /// <summary>A copy keeps each row's geometry.</summary>
        public new FeatureDataTable Copy()
        {
            var t = (FeatureDataTable)base.Copy();
            for (int i = 0; i < Rows.Count; i++) t[i].Geometry = this[i].Geometry;
            return t;
        }

        public new FeatureDataTable Clone() => (FeatureDataTable)base.Clone();

        /// <summary>Adds a copy of a row with its geometry.</summary>
        public new void ImportRow(DataRow row)
        {
            base.ImportRow(row);
            if (row is FeatureDataRow f) this[Rows.Count - 1].Geometry = f.Geometry;
        }
    }

    public class FeatureDataRow : DataRow
    {
        public FeatureDataRow(DataRowBuilder rb) : base(rb) { }
        public Geometry Geometry { get; set; }
        public FeatureDataTable FeatureTable => (FeatureDataTable)Table;

        /// <summary>Whether the row's geometry meets the envelope.</summary>
        public bool IsFeatureVisible(Envelope envelope) => Geometry != null && envelope.Intersects(Geometry.EnvelopeInternal);
    }
}
