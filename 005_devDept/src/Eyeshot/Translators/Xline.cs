/*
 * Defines a point entity that also carries a direction vector and behaves as a segment from
 * StartPoint to StartPoint + Direction. That end point feeds the bounding box, the direction arrow
 * and drawing. Regen caches whether both ends coincide, and Draw reads that flag, so Regen must
 * run before Draw. Setting Direction requests a regen so the flag is refreshed. Serialization
 * stores the direction under the "direction" key on top of the base point data, and
 * ConvertToSurrogate hands the entity to XlineSurrogate.
 */
using System;
using System.Linq;
using System.Text;
using devDept.Eyeshot.Entities;
using devDept.Geometry;
using devDept.Eyeshot;
using devDept.Graphics;
using devDept.Serialization;
using Point3D = devDept.Geometry.Point3D;

namespace devDept.Eyeshot.Translators
{
	#region Xline

	[Serializable]
	public class Xline: Point
	{

		#region Constructors

		/// <summary>
		/// Clones the source direction instead of taking its reference.
		/// </summary>
		protected Xline(Xline another):base(another)
		{
			this._direction=(Vector3D)another.Direction.Clone();
		}

		public Xline(System.Runtime.Serialization.SerializationInfo info, System.Runtime.Serialization.StreamingContext context): base(info, context)
		{
			// The key must match the one written in GetObjectData, or deserialization cannot find
			// the direction.
			_direction = (Vector3D)info.GetValue("direction", typeof(Vector3D));
		}

		public Xline(Point3D startPoint, Vector3D direction) : base(startPoint)
		{
			this._direction = direction;
		}

		#endregion


		#region Public Properties

		public Vector3D Direction
		{
			get
			{
				return _direction;
			}

			set
			{
				this._direction = value;
				// A new direction moves EndPoint, so the entity is regenerated and Regen
				// recomputes coincidentPoints.
				RegenMode = regenType.RegenAndCompile;
			}
		}
		#endregion

		#region Public Methods

		public Point3D EndPoint
		{ 
			get 
			{ 
				// For example, start (1,2,0) and direction (3,0,0) give an end point of (4,2,0).
				return StartPoint + Direction; 
			}
		}

		public override void GetObjectData(System.Runtime.Serialization.SerializationInfo info, System.Runtime.Serialization.StreamingContext context)
		{
			base.GetObjectData(info, context);
			info.AddValue("direction", _direction);
		}

		public override Point3D[] EstimateBoundingBox(BlockKeyedCollection blocks)
		{
			// The box spans both ends; blocks are not consulted.
			return new Point3D[] { StartPoint, EndPoint };
		}

		protected override bool ComputeBoundingBox(TraversalParams data, out Point3D boxMin, out Point3D boxMax)
		{
			return Entity.ComputeBoundingBox(data, new Point3D[] { StartPoint, EndPoint }, out boxMin, out boxMax);
		}

		public override object Clone()
		{
			return (new Xline(this));
		}

		public override string Dump()
		{
			var sb = new StringBuilder(); ;
			sb.Append(base.Dump());
			sb.AppendLine("Direction x: " + Direction.X);
			sb.AppendLine("Direction y: " + Direction.Y);
			sb.AppendLine("Direction z: " + Direction.Z);
			return sb.ToString();
		}

		/// <summary>Derived classes should implement this method such that they return an instance of the related surrogate class</summary>
		public override EntitySurrogate ConvertToSurrogate()
		{
			return new XlineSurrogate(this);
		}

		protected override void DrawDirection(DrawDirectionParams data)
		{
			// A zero vector has no direction to point an arrow along.
			if (!Direction.IsZero)
				UtilityEx.DrawArrowOnView(data, Direction, EndPoint);
		}

		protected override void DrawForShadow(RenderParams data)
		{
		}

		protected override void Draw(DrawParams data)
		{
			// Set by Regen: with a zero direction both ends are equal, so a point the size of the
			// current line width is drawn instead of a zero-length line.
			if (coincidentPoints)
			{
				data.RenderContext.SetPointSize(data.RenderContext.CurrentLineWidth, true, false);
				data.RenderContext.DrawBufferedPoint(StartPoint);
			}
			else
				data.RenderContext.DrawBufferedLine(StartPoint, EndPoint);
		}

		public override void Regen(RegenParams data)
		{
			base.Regen(data);
			coincidentPoints = (StartPoint == EndPoint);
		}
		#endregion

		#region Private fields

		private Vector3D _direction;
		private bool coincidentPoints=false;

		#endregion
	}
	#endregion
}
