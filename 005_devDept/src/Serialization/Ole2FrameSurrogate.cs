/*
 * Rebuilds an Ole2Frame from the stored plane, width and height, then copies the stored image and
 * the inherited picture data onto it.
 */
using devDept.Eyeshot.Entities;
using devDept.Eyeshot.Translators;

namespace devDept.Serialization
{
	public class Ole2FrameSurrogate : PictureSurrogate
	{
		#region Constructors

		public Ole2FrameSurrogate(Ole2Frame ole2Frame) : base(ole2Frame)
		{
		}
		#endregion

		#region Methods

		protected override Entity ConvertToObject()
		{
			var ole2Frame = new Ole2Frame(Plane, Width, Height);
			CopyDataToObject(ole2Frame);
			return ole2Frame;
		}

		protected override void CopyDataToObject(Entity entity)
		{
			var ole2Frame = entity as Ole2Frame;
			// Entities that are not an Ole2Frame skip the image assignment and receive only the
			// base data.
			if (ole2Frame != null)
				ole2Frame.Image = Image;

			base.CopyDataToObject(entity);
		}
		#endregion
	}
}
