/*
 * Stores a Teigha Point3d as three doubles and builds a new Point3d from them on conversion back.
 * For example, a Point3d (1, 2, 3) is stored as X=1, Y=2, Z=3 and comes back as Point3d (1, 2, 3).
 * The implicit operators convert in both directions.
 */
using Teigha.Geometry;

namespace devDept.Serialization.Teigha.Geometry
{
	#region Point3d

	public sealed class Point3dSurrogate : Surrogate<Point3d>
	{
		public Point3dSurrogate(Point3d point3d): base(point3d)
		{
		}

		public double X { get; set; }

		public double Y { get; set; }

		public double Z { get; set; }

		protected override Point3d ConvertToObject()
		{
			return new Point3d(X, Y, Z);
		}

		/// <summary>
		/// Nothing to copy: every coordinate is passed to the constructor in ConvertToObject.
		/// </summary>
		protected override void CopyDataToObject(Point3d obj)
		{
		}

		protected override void CopyDataFromObject(Point3d point3d)
		{
			X = point3d.X;
			Y = point3d.Y;
			Z = point3d.Z;
		}

		#region Cast operators
		#region Surrogate to Teigha cast operator and conversion method

		public static implicit operator Point3d(Point3dSurrogate surrogate)
		{
			return surrogate.ConvertToObject();
		}

		#endregion
		
		#region Teigha to Surrogate cast operator and conversion method

		public static implicit operator Point3dSurrogate(Point3d source)
		{
			return source.ToSurrogate();
		}

		#endregion
		#endregion
	}

	#endregion
}
