/*
 * Carries a hatch region's name, scale and angle along with the base region data. On reading back,
 * linear-approximation content becomes a mesh or ghost entity built from the stored vertices and
 * triangles. Otherwise a HatchRegion is built with no curves and gets the hatch fields and
 * inherited data through CopyDataToObject.
 */
using System.Collections.Generic;
using devDept.Eyeshot.Entities;
using devDept.Eyeshot.Translators;
using devDept.Geometry;
using Teigha.Geometry;
using Point3D = Teigha.Geometry.Point3d;

namespace devDept.Serialization
{
	public class HatchRegionSurrogate : RegionSurrogate
	{
		private string hatchName;
		private double hatchScale;
		private double hatchAngle;

		#region Constructors

		public HatchRegionSurrogate(HatchRegion hatchRegion): base(hatchRegion)
		{
		}
		#endregion
		#region Methods
		protected override Entity ConvertToObject()
		{
			if (DeserializationContent == contentType.LinearApproximation)
				return CreateMeshOrGhostEntity(Vertices, Triangles, typeof(HatchRegion));

			// The region starts with an empty curve list; every other value is applied by
			// CopyDataToObject.
			var hatchRegion = new HatchRegion(new List<ICurve>());
			CopyDataToObject(hatchRegion);
			return hatchRegion;
		}

		protected override void CopyDataToObject(Entity entity)
		{
			// Entities of other types skip the hatch fields and receive only the base data.
			if (entity is HatchRegion)
			{
				var hatchRegion = (HatchRegion)entity;

				hatchRegion.HatchName = HatchName;
				hatchRegion.HatchScale = HatchScale;
				hatchRegion.HatchAngle = HatchAngle;
			}

			base.CopyDataToObject(entity);
		}

		/// <summary>
		/// Captures the hatch fields here, then lets the base class capture the region data.
		/// </summary>
		protected override void CopyDataFromObject(Entity entity)
		{
			var hatchRegion = entity as HatchRegion;

			HatchName = hatchRegion.HatchName;
			HatchScale = hatchRegion.HatchScale;
			HatchAngle = hatchRegion.HatchAngle;
			
			base.CopyDataFromObject(entity);
		}
		#endregion

		#region Properties

		public string HatchName
		{
			get { return hatchName; }
			set { hatchName = value; }
		}

		public double HatchScale
		{
			get { return hatchScale; }
			set { hatchScale = value; }
		}

		public double HatchAngle
		{
			get { return hatchAngle; }
			set { hatchAngle = value; }
		}

		#endregion
	}
}
