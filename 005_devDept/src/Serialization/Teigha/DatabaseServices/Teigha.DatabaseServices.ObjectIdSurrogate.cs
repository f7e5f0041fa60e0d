/*
 * Stores a Teigha Handle as its long Value and rebuilds it from that value alone. The implicit
 * operators convert in both directions, so the surrogate and the Handle can be used in place of
 * each other.
 */
using Teigha.DatabaseServices;
using Teigha.Geometry;

namespace devDept.Serialization.Teigha.DatabaseServices
{
	#region Handle

	public sealed class HandleSurrogate : Surrogate<Handle>
	{
		public HandleSurrogate(Handle handle) : base(handle)
		{
		}

		public long Value { get; set; }

		protected override Handle ConvertToObject()
		{
			return new Handle(Value);
		}

		/// <summary>
		/// Nothing to copy: the Handle is built whole from Value in ConvertToObject.
		/// </summary>
		protected override void CopyDataToObject(Handle obj)
		{
		}

		protected override void CopyDataFromObject(Handle handle)
		{
			Value = handle.Value;
		}

		#region Cast operators
		#region Surrogate to Teigha cast operator and conversion method

		public static implicit operator Handle(HandleSurrogate surrogate)
		{
			return surrogate.ConvertToObject();
		}

		#endregion

		#region Teigha to Surrogate cast operator and conversion method

		/// <summary>
		/// The conversion goes through the Handle's ToSurrogate method.
		/// </summary>
		public static implicit operator HandleSurrogate(Handle source)
		{
			return source.ToSurrogate();
		}

		#endregion
		#endregion
	}

	#endregion
}
