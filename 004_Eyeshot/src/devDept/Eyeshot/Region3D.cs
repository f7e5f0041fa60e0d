/*
 * Holds an axis-aligned 3D box as min and max corners; the two-point constructor copies both
 * corners into new points.
 */
using System;
using devDept.Geometry;

namespace devDept.Eyeshot
{
    [Serializable]
	sealed class Region3D {
		public Point3D min;
		public Point3D max;

		public Region3D() {
            min = new Point3D();
            max = new Point3D();
		}

		public Region3D(Point3D min, Point3D max) {
            this.min = new Point3D(min.X, min.Y, min.Z);
            this.max = new Point3D(max.X, max.Y, max.Z);
        }
	}
}
