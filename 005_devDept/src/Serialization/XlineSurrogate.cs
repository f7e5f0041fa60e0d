/*
 * Serializes an Xline as point data plus its direction vector. On reading back, the first stored
 * vertex becomes the start point, and CopyDataToObject then assigns the direction and the
 * inherited point data.
 */
using devDept.Eyeshot.Entities;
using devDept.Eyeshot.Translators;
using devDept.Geometry;
using devDept.Serialization;
using Spline = devDept.Eyeshot.Entities.Spline;

namespace devDept.Serialization
{
	public class XlineSurrogate : PointSurrogate
	{
		private Vector3D _direction;

		public XlineSurrogate(Xline xLine) : base(xLine) {}

		public Vector3D Direction
		{
			get { return _direction; }
			set { _direction = value; }
		}

		#region Methods

		protected override Entity ConvertToObject()
		{
			// Needs at least one stored vertex, the start point captured by the point surrogate.
			var xLine = new Xline(Vertices[0], Direction);
			CopyDataToObject(xLine);
			return xLine;
		}

		protected override void CopyDataToObject(Entity entity)
		{
			((Xline)entity).Direction = Direction;
		
			base.CopyDataToObject(entity);
		}

		protected override void CopyDataFromObject(Entity entity)
		{
			var xLine = entity as Xline;
			Direction = xLine.Direction;

			base.CopyDataFromObject(entity);
		}

		#endregion
	}
}
