/*
 * Copies five integers and a native handle between this managed object and StateRecord, a
 * sequential-layout struct for native calls. SaveTo clears the handle and then, if Indices is set,
 * allocates Indices.Length * 4 bytes with AllocHGlobal; for example, 10 indices give 40 bytes.
 * LoadFrom copies the handle back unchanged, and ReleaseState hands cleanup to hpp.
 */
using System;
using System.Runtime.InteropServices;

internal sealed partial class MarshalState
{
	public int[] Indices;
	public int FirstValue;
	public int SecondValue;
	public int ThirdValue;
	public int FourthValue;

	public int FifthValue;
	internal IntPtr NativeHandle;

	public MarshalState()
	{
	}

	internal void ReleaseState(ref StateRecord native)
	{
		native.hpp();
	}

	internal void LoadFrom(ref StateRecord native)
	{
		this.FirstValue = native.FirstValue;
		this.SecondValue = native.SecondValue;
		this.ThirdValue = native.ThirdValue;
		this.FourthValue = native.FourthValue;
		this.FifthValue = native.FifthValue;
		this.NativeHandle = native.NativeHandle;
	}

	internal void SaveTo(ref StateRecord native)
	{
		native.FirstValue = this.FirstValue;
		native.SecondValue = this.SecondValue;
		native.ThirdValue = this.ThirdValue;
		native.FourthValue = this.FourthValue;
		native.FifthValue = this.FifthValue;
		native.NativeHandle = IntPtr.Zero;

		if (this.Indices != null)
		{
			native.NativeHandle = Marshal.AllocHGlobal((this.Indices.Length) * sizeof(int));
		}
	}

	[StructLayout(LayoutKind.Sequential)]
	internal partial struct StateRecord
	{
		public int FirstValue;
		public int SecondValue;
		public int ThirdValue;
		public int FourthValue;
		public int FifthValue;
		public IntPtr NativeHandle;
	}
}
