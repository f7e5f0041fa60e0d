/*
 * Rebuilds a LinearPathEx from the stored vertices, then applies the remaining inherited data
 * through CopyDataToObject.
 */
using devDept.Eyeshot.Entities;
using devDept.Eyeshot.Translators;
using devDept.Geometry;

namespace devDept.Serialization
{
	public class LinearPathExSurrogate : LinearPathSurrogate
	{
		public LinearPathExSurrogate(LinearPathEx linearPathEx): base(linearPathEx)
		{
		}

		#region Methods

		protected override Entity ConvertToObject()
		{
			var lpEx = new LinearPathEx(Vertices);
			CopyDataToObject(lpEx);
			return lpEx;
		}
		#endregion
	}
}
