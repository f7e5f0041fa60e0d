/*
 * Declares a read-only XRefName string for implementing types to expose.
 */
namespace devDept.Eyeshot
{
	public interface IDataEx
	{
		string XRefName { get; }
	}
}
