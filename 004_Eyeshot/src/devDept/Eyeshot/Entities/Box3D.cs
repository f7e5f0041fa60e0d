/*
 * Holds two corner points, read and replaced through paired getter and setter methods.
 */
using devDept.Geometry;


namespace devDept.Eyeshot.Entities
{
	sealed class Box3D
	{
		Point3D pMin;
		Point3D pMax;

		/// <summary>
		/// Stores p0 and p1 as the min and max corners as given, without comparing or swapping
		/// them.
		/// </summary>
		public Box3D(Point3D p0, Point3D p1)
		{
			this.MinCorner(p0);
			this.MaxCorner(p1);
		}
		
		public Point3D MinCorner()
		{
			return pMin;
		}

		public void MinCorner(Point3D value)
		{
			pMin = value;
		}

		public Point3D MaxCorner()
		{
			return pMax;
		}

		public void MaxCorner(Point3D value)
		{
			pMax = value;
		}
	}
}
