/*
 * Adapts a .NET Stream to Teigha's StreamBuf so that native Teigha code can read, write and seek
 * through it. Each call forwards straight to the wrapped stream, and truncating or copying throws
 * NotSupportedException. The length is captured once in the constructor and is not refreshed after
 * writes.
 */
using System;
using System.IO;
using Teigha.Runtime;

internal sealed class StreamBufferAdapter : StreamBuf
{
	private Stream cq;

	private long cr;

	private ulong cs;

	public StreamBufferAdapter(Stream A)
	{
		cq = A;
		cr = A.Length - 1;
		cs = (ulong)A.Length;
	}

	public override void Truncate()
	{
		throw new NotSupportedException();
	}

	public override void Rewind()
	{
		Seek(0L, FilerSeekType.SeekFromStart);
	}

	public override ulong Seek(long A, FilerSeekType B)
	{
		// Seek types other than start and end fall through to seeking from the current position.
		return B switch
		{
			FilerSeekType.SeekFromStart => (ulong)cq.Seek(A, SeekOrigin.Begin), 
			FilerSeekType.SeekFromEnd => (ulong)cq.Seek(A, SeekOrigin.End), 
			_ => (ulong)cq.Seek(A, SeekOrigin.Current), 
		};
	}

	public override byte[] Read(uint A)
	{
		byte[] array = new byte[A];
		cq.Read(array, 0, (int)A);
		return array;
	}

	public override byte Read()
	{
		return (byte)cq.ReadByte();
	}

	public override void Write(byte[] A, uint B)
	{
		cq.Write(A, 0, (int)B);
	}

	public override void Write(byte A)
	{
		cq.Write(new byte[1] { A }, 0, 1);
	}

	public override void CopyTo(StreamBuf A, ulong B, ulong C)
	{
		throw new NotSupportedException();
	}

	public override bool IsEof
	{
		get
		{
			return cq.Position == cr;
		}
	}

	public override ulong Length
	{
		get
		{
			return cs;
		}
	}

	public override ulong Tell
	{
		get
		{
			return (ulong)cq.Position;
		}
	}
}
