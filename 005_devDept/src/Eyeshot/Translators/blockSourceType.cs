using devDept.Eyeshot;

namespace devDept.Eyeshot.Translators
{
	/// <summary>Normal/Anonymous/Exploded</summary>
	public enum blockSourceType : byte { Default, Anonymous, Exploded };
}
