/*
 * Rebuilds a Table from the stored transformation and block name, then applies the inherited block
 * reference data to it.
 */
using devDept.Eyeshot.Entities;
using devDept.Eyeshot.Translators;
using devDept.Geometry;

namespace devDept.Serialization
{
	public class TableSurrogate: BlockReferenceSurrogate
	{
	  
		#region Constructors

		public TableSurrogate(Table table): base(table)
		{ }
		#endregion

		#region Methods

		protected override Entity ConvertToObject()
			{
				var table = new Table(Transformation, BlockName);
				CopyDataToObject(table);
				return table;
			}
		#endregion
	}
}
