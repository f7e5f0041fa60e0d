using System;
using System.Runtime.InteropServices;

[Guid("7ed943dd-52e8-40b5-a8d8-76685c406330")]
internal partial class ComWrapper : NativeObject
{
	public ComWrapper(IntPtr handle)
		: base(handle)
	{
	}

	#region Operators
	/// <summary>
	/// Explicitly converts the value of a <see cref="IntPtr"/> to a <see cref="ComWrapper"/>.
	/// </summary>
	/// <param name="value">The <see cref="IntPtr"/> value to convert.</param>
	/// <returns>A <see cref="ComWrapper"/> containing the value of <paramref name="value"/>.</returns>
	public static explicit operator ComWrapper(IntPtr value)
	{
		// A zero handle yields null instead of a wrapper, so callers can test the result for null.
		return value != IntPtr.Zero ? new ComWrapper(value) : null;
	}
	#endregion

	public int GetPrimaryCount()
	{
		return this.hob();
	}

	public int GetSecondaryCount()
	{
		return this.hoc();
	}

	public int GetTertiaryCount()
	{
		return this.hod();
	}

	public FirstComObject QueryFirst()
	{
		this.hnt(out FirstComObject result);
		return result;
	}

	public SecondComObject QuerySecond()
	{
		this.hnt(out SecondComObject result);
		return result;
	}

	public ThirdComObject QueryThird()
	{
		this.hnt(out ThirdComObject result);
		return result;
	}
}
