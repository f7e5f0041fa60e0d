/*
 * Extension methods that wrap Teigha handles and 3D points in their serialization surrogates,
 * replacing direct surrogate construction.
 */
using devDept.Serialization.Teigha.DatabaseServices;
using devDept.Serialization.Teigha.Geometry;
using Teigha.DatabaseServices;
using Teigha.Geometry;

internal static class SurrogateExtensions
{
	public static HandleSurrogate ToSurrogate(this Handle A)
	{
		return new HandleSurrogate(A);
	}

	public static Point3dSurrogate ToSurrogate(this Point3d A)
	{
		return new Point3dSurrogate(A);
	}
}
