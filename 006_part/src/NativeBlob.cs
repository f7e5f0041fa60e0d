/*
 * Wraps a block of unmanaged bytes, either copied into memory this object allocates or borrowed
 * from a caller's pointer or native handle. It exposes static loaders that turn text, byte arrays
 * or files into a LoadedBlob, and readers that turn source text into result text through
 * NativeMethods. Instance methods read the bytes back through the native layer as info, counts,
 * item arrays, names, views and exported text, or copy them out to streams and files. Whether
 * ReleaseResource frees the pointer depends on the isFromText flag, which only CopyFrom sets.
 */
using System;
using System.IO;
using System.Runtime.InteropServices;
using System.Text;

internal sealed partial class NativeBlob : NativeResource
{
	/// <summary>
	/// For finalizer to know if it should release.
	/// </summary>
	private bool isFromText;

	/// <summary>
	/// Native handle this blob was built from, if any; disposed and cleared only on an explicit
	/// dispose.
	/// </summary>
	private NativeHandle detail;

	/// <summary>
	/// Cached result of GetInfo, filled on first call and disposed on an explicit dispose.
	/// </summary>
	private NativeInfo info;

	/// <summary>
	/// Address of the first byte; GetSize gives how many bytes from here belong to the blob.
	/// </summary>
	private IntPtr pointer;

	private ByteSize size;

	/// <summary>
	/// Copies the remaining Length - Position bytes, starting at the pointer the stream reports,
	/// into memory this blob allocates and owns.
	/// </summary>
	public NativeBlob(NativeStream stream)
	{
		this.CopyFrom(stream.GetPointer(), (int)(stream.Length - stream.Position));
	}

	/// <summary>
	/// Reads the stream's remaining bytes into a managed buffer, then copies that buffer; the count
	/// is cast to int.
	/// </summary>
	public NativeBlob(Stream stream)
	{
		int count = (int)(stream.Length - stream.Position);
		byte[] buffer = new byte[count];
		stream.Read(buffer, 0, count);
		this.CopyFrom(buffer);
	}

	public NativeBlob(byte[] bytes)
	{
		this.CopyFrom(bytes);
	}

	/// <summary>
	/// Borrows the pointer without copying and leaves isFromText false, so this blob never frees
	/// that memory.
	/// </summary>
	public NativeBlob(IntPtr handle, int length)
	{
		this.SetHandle(handle);
		this.SetSize((ByteSize)length);
	}

	/// <summary>
	/// Keeps the handle so that disposing the blob also disposes it; the memory itself is not
	/// copied.
	/// </summary>
	protected internal NativeBlob(NativeHandle handle)
	{
		this.detail = handle;
		this.SetHandle(handle.GetPointer());
		this.SetSize(handle.GetSize());
	}

	/// <summary>
	/// Gets the handle of this.
	/// </summary>
	public IntPtr GetHandle()
	{
		return this.pointer;
	}

	private void SetHandle(IntPtr value)
	{
		this.pointer = value;
	}

	/// <summary>
	/// Gets the byte length of this.
	/// </summary>
	public ByteSize GetSize()
	{
		return this.size;
	}

	public void SetSize(ByteSize value)
	{
		this.size = value;
	}

	public NativeInfo GetInfo()
	{
		if (this.info != null)
		{
			return this.info;
		}
		// Only the first call asks the native layer; later calls return the cached object until it
		// is released.
		return this.info = NativeMethods.GetInfo(this.GetHandle());
	}

	public int GetCount()
	{
		return NativeMethods.GetCount(this.GetHandle());
	}

	public static int CountFromHandle(IntPtr handle)
	{
		return NativeMethods.GetCountFromHandle(handle);
	}

	public static LoadedBlob Load(byte[] bytes, ReadOptions options)
	{
		// Forwards with no config entries and no parse options.
		return NativeBlob.Load(bytes, (ConfigEntry[])null, (ParseOptions)null, options);
	}

	public static LoadedBlob LoadText(string text, ReadOptions options)
	{
		return NativeBlob.LoadText(text, (ConfigEntry[])null, (ParseOptions)null, options);
	}

	public static LoadedBlob LoadText(string text, ConfigEntry[] entries, ParseOptions parseOptions, ReadOptions options)
	{
		// Encoding.ASCII turns any non-ASCII character into '?' before the bytes reach the loader.
		return NativeBlob.Load(Encoding.ASCII.GetBytes(text), entries, parseOptions, options);
	}

	public static LoadedBlob LoadFile(string path, ReadOptions options)
	{
		return NativeBlob.LoadFile(path, (ConfigEntry[])null, (ParseOptions)null, options);
	}

	public static LoadedBlob LoadFile(string path, ConfigEntry[] entries, ParseOptions parseOptions, ReadOptions options)
	{
		// Reads the whole file as text, then loads its ASCII bytes.
		return NativeBlob.LoadText(File.ReadAllText(path), entries, parseOptions, options);
	}

	/// <summary>
	/// Unlike the overloads without an entry point, this throws on null or empty text before
	/// encoding.
	/// </summary>
	public static LoadedBlob LoadText(string text, string entryPoint, ReadOptions options)
	{
		if (string.IsNullOrEmpty(text))
		{
			throw new ArgumentNullException(ResourceText.GetString(1921720287));
		}
		return NativeBlob.Load(Encoding.ASCII.GetBytes(text), (string)null, entryPoint, options, (ConfigEntry[])null, (ParseOptions)null);
	}

	public static LoadedBlob Load(byte[] bytes, string entryPoint, ReadOptions options)
	{
		return NativeBlob.Load(bytes, (string)null, entryPoint, options, (ConfigEntry[])null, (ParseOptions)null);
	}

	public static LoadedBlob LoadText(string text, string name, string entryPoint, ReadOptions options)
	{
		if (string.IsNullOrEmpty(text))
		{
			throw new ArgumentNullException(ResourceText.GetString(1921720276));
		}
		return NativeBlob.Load(Encoding.ASCII.GetBytes(text), name, entryPoint, options, (ConfigEntry[])null, (ParseOptions)null);
	}

	public static LoadedBlob Load(byte[] bytes, string name, string entryPoint, ReadOptions options)
	{
		return NativeBlob.Load(bytes, name, entryPoint, options, (ConfigEntry[])null, (ParseOptions)null);
	}

	public static LoadedBlob LoadText(string text, string entryPoint, ReadOptions options, ConfigEntry[] entries, ParseOptions parseOptions)
	{
		if (string.IsNullOrEmpty(text))
		{
			throw new ArgumentNullException(ResourceText.GetString(1921720265));
		}
		return NativeBlob.Load(Encoding.ASCII.GetBytes(text), (string)null, entryPoint, options, entries, parseOptions);
	}

	public static LoadedBlob Load(byte[] bytes, string entryPoint, ReadOptions options, ConfigEntry[] entries, ParseOptions parseOptions)
	{
		return NativeBlob.Load(bytes, (string)null, entryPoint, options, entries, parseOptions);
	}

	public static LoadedBlob LoadText(string text, string name, string entryPoint, ReadOptions options, ConfigEntry[] entries, ParseOptions parseOptions)
	{
		if (string.IsNullOrEmpty(text))
		{
			throw new ArgumentNullException(ResourceText.GetString(1921720254));
		}
		return NativeBlob.Load(Encoding.ASCII.GetBytes(text), name, entryPoint, options, entries, parseOptions);
	}

	public static LoadedBlob LoadFile(string path, string entryPoint, ReadOptions options, ConfigEntry[] entries, ParseOptions parseOptions)
	{
		return NativeBlob.LoadFile(path, (string)null, entryPoint, options, entries, parseOptions);
	}

	/// <summary>
	/// Checks path, entry point and file existence in that order, then appends a terminating entry
	/// to the config list before loading.
	/// </summary>
	public static LoadedBlob LoadFile(string path, string name, string entryPoint, ReadOptions options, ConfigEntry[] entries, ParseOptions parseOptions)
	{
		if (path == null)
		{
			throw new ArgumentNullException(ResourceText.GetString(1921720243));
		}
		if (entryPoint == null)
		{
			throw new ArgumentNullException(ResourceText.GetString(1921720232));
		}
		if (!File.Exists(path))
		{
			throw new FileNotFoundException(ResourceText.GetString(1921720221), path);
		}
		return NativeBlob.LoadText(File.ReadAllText(path), name, entryPoint, options, NativeBlob.WithTerminator(entries), parseOptions);
	}

	public string ExportText()
	{
		return this.ExportText(false, (string)null);
	}

	public string ExportText(bool flag)
	{
		return this.ExportText(flag, (string)null);
	}

	/// <summary>
	/// The flag is passed to the native export as 1 or 0; the returned handle is converted to a
	/// managed string.
	/// </summary>
	public string ExportText(bool flag, string name)
	{
		NativeHandle result;
		NativeMethods.ExportText(this.GetHandle(), (FlagKind)(flag ? 1 : 0), name, out result);
		return NativeHelpers.ToText(result);
	}

	/// <summary>
	/// The native call supplies both the address and the length of the view, and the returned
	/// stream wraps that memory without copying it.
	/// </summary>
	public NativeStream GetView(ViewKind kind)
	{
		IntPtr viewPointer;
		int length;
		NativeMethods.GetView(this.GetHandle(), (int)kind, out viewPointer, out length);
		return new NativeStream(viewPointer, (long)length, true, true);
	}

	/// <summary>
	/// Calls the native method twice: first with a null array so it reports the count, then with an
	/// array of that size to fill it. A count of zero gives null, not an empty array.
	/// </summary>
	public NativeItem[] GetItems()
	{
		int num = 0;
		NativeMethods.GetItems(this.GetHandle(), null, ref num);
		if (num == 0)
		{
			return null;
		}
		NativeItem[] array = new NativeItem[num];
		NativeMethods.GetItems(this.GetHandle(), array, ref num);
		return array;
	}

	/// <summary>
	/// Uses the same two-call count-then-fill pattern as GetItems, and also returns null when the
	/// count is zero.
	/// </summary>
	public NativeItem[] GetItemList()
	{
		int num = 0;
		NativeMethods.GetItemList(this.GetHandle(), null, ref num);
		if (num == 0)
		{
			return null;
		}
		NativeItem[] array = new NativeItem[num];
		NativeMethods.GetItemList(this.GetHandle(), array, ref num);
		return array;
	}

	/// <summary>
	/// After the count query, the native layer writes one ANSI string pointer per name into a
	/// caller buffer, and each pointer is copied into a managed string.
	/// </summary>
	public unsafe string[] GetNames()
	{
		int num = 0;
		NativeMethods.GetNames(this.GetHandle(), IntPtr.Zero, ref num);
		if (num == 0)
		{
			return null;
		}
		string[] array = new string[num];
		// Fewer than 1024 pointers go on the stack; larger counts use a heap array pinned with
		// fixed for the duration of the call.
		if (num < 1024)
		{
			IntPtr* ptr = stackalloc IntPtr[num];
			NativeMethods.GetNames(this.GetHandle(), (IntPtr)((void*)ptr), ref num);
			for (int i = 0; i < num; i++)
			{
				array[i] = Marshal.PtrToStringAnsi(ptr[i]);
			}
		}
		else
		{
			IntPtr[] array2 = new IntPtr[num];
			fixed (IntPtr* ptr2 = array2)
			{
				NativeMethods.GetNames(this.GetHandle(), (IntPtr)((void*)ptr2), ref num);
			}
			for (int j = 0; j < num; j++)
			{
				array[j] = Marshal.PtrToStringAnsi(array2[j]);
			}
		}
		return array;
	}

	/// <summary>
	/// Bits 8 to 15 hold the major part; for v = 258 (0x0102) this gives 1.
	/// </summary>
	public static int GetMajor(int v)
	{
		return v >> 8 & 255;
	}

	/// <summary>
	/// The low 8 bits hold the minor part; for v = 258 this gives 2.
	/// </summary>
	public static int GetMinor(int v)
	{
		return v & 255;
	}

	/// <summary>
	/// Combines GetMajor and GetMinor, so v = 258 gives Version 1.2; bits above 15 are ignored.
	/// </summary>
	public static Version ToVersion(int v)
	{
		return new Version(v >> 8 & 255, v & 255);
	}

	public static NativeBlob ReadFrom(Stream stream)
	{
		byte[] bytes = NativeHelpers.ToByteArray(stream);
		return new NativeBlob(bytes);
	}

	public void SaveAs(string filename)
	{
		// FileMode.Create truncates an existing file, so a zero-size blob leaves an empty file.
		using (FileStream stream = new FileStream(filename, FileMode.Create, FileAccess.Write))
		{
			this.WriteTo(stream);
		}
	}

	public void WriteTo(Stream stream)
	{
		// An empty blob writes nothing to the stream.
		if (this.GetSize() == (ByteSize)0)
		{
			return;
		}
		byte[] array = new byte[(int)this.GetSize()];
		// Copies the unmanaged bytes into a managed array first, because Stream.Write only accepts
		// managed buffers.
		NativeHelpers.CopyTo<byte>(this.GetHandle(), array, 0, array.Length);
		stream.Write(array, 0, array.Length);
	}

	public static NativeBlob FromHandle(IntPtr handle)
	{
		return new NativeBlob(new NativeHandle(handle));
	}

	/// <summary>
	/// Copies the string into unmanaged ANSI memory for the native reader and frees that memory in
	/// finally, even when the reader throws.
	/// </summary>
	public static string ReadText(string source, ConfigEntry[] entries, ParseOptions parseOptions)
	{
		string text = null;
		if (string.IsNullOrEmpty(source))
		{
			throw new ArgumentNullException(ResourceText.GetString(1921720173));
		}
		IntPtr intPtr = Marshal.StringToHGlobalAnsi(source);
		try
		{
			// The length passed is the string's character count.
			return NativeBlob.ReadHandleText(intPtr, source.Length, entries, parseOptions, out text);
		}
		finally
		{
			if (intPtr != IntPtr.Zero)
			{
				Marshal.FreeHGlobal(intPtr);
			}
		}
	}

	public static string ReadText(byte[] source, ConfigEntry[] entries, ParseOptions parseOptions)
	{
		string text = null;
		return NativeBlob.ReadText(source, entries, parseOptions, out text);
	}

	/// <summary>
	/// If the native reader throws and has set a log handle, the log text goes into the out
	/// parameter and is attached to a WrappedException; with no log, the original exception is
	/// rethrown unchanged.
	/// </summary>
	public static string ReadHandleText(IntPtr source, int length, ConfigEntry[] entries, ParseOptions parseOptions, out string text)
	{
		NativeHandle result = null;
		NativeHandle log = null;
		text = null;
		try
		{
			// Config entries get a terminating entry appended before they reach the native call,
			// and parse options are converted to their native form.
			NativeMethods.ReadText(source, length, NativeBlob.WithTerminator(entries), Converter.ToNative(parseOptions), out result, out log);
		}
		catch (NativeException ex)
		{
			if (log != null)
			{
				text = NativeHelpers.ToText(log);
				throw new WrappedException(ex.GetMessage(), text);
			}
			throw;
		}
		return NativeHelpers.ToText(result);
	}

	public static string ReadText(string source, ConfigEntry[] entries, ParseOptions parseOptions, out string text)
	{
		if (string.IsNullOrEmpty(source))
		{
			throw new ArgumentNullException(ResourceText.GetString(1921720162));
		}
		IntPtr intPtr = Marshal.StringToHGlobalAnsi(source);
		try
		{
			return NativeBlob.ReadHandleText(intPtr, source.Length, entries, parseOptions, out text);
		}
		finally
		{
			if (intPtr != IntPtr.Zero)
			{
				Marshal.FreeHGlobal(intPtr);
			}
		}
	}

	public static string ReadFileText(string path)
	{
		string result = null;
		if (path == null)
		{
			throw new ArgumentNullException(ResourceText.GetString(1921720151));
		}
		if (!File.Exists(path))
		{
			throw new FileNotFoundException(ResourceText.GetString(1921720221), path);
		}
		string text = File.ReadAllText(path);
		// An existing but empty file is rejected here, before any native call.
		if (string.IsNullOrEmpty(text))
		{
			throw new ArgumentNullException(ResourceText.GetString(1921720140));
		}
		return NativeBlob.ReadText(Encoding.ASCII.GetBytes(text), (ConfigEntry[])null, (ParseOptions)null, out result);
	}

	public static string ReadFileText(string path, ConfigEntry[] entries, ParseOptions parseOptions)
	{
		string result = null;
		return NativeBlob.ReadFileText(path, entries, parseOptions, out result);
	}

	/// <summary>
	/// Unlike the single-argument overload, this passes the file text as a string rather than as
	/// ASCII bytes.
	/// </summary>
	public static string ReadFileText(string path, ConfigEntry[] entries, ParseOptions parseOptions, out string text)
	{
		if (path == null)
		{
			throw new ArgumentNullException(ResourceText.GetString(1921720129));
		}
		if (!File.Exists(path))
		{
			throw new FileNotFoundException(ResourceText.GetString(1921720221), path);
		}
		return NativeBlob.ReadText(File.ReadAllText(path), entries, parseOptions, out text);
	}

	/// <summary>
	/// Wraps this blob's own memory without copying, so the stream is only usable while the blob's
	/// memory is still allocated.
	/// </summary>
	public NativeStream GetStream()
	{
		return new NativeStream(this.GetHandle(), (long)this.GetSize(), true, true);
	}

	public static NativeBlob FromStream(Stream stream)
	{
		return new NativeBlob(stream);
	}

	public static NativeBlob FromFile(string path)
	{
		return new NativeBlob(File.ReadAllBytes(path));
	}

	/// <summary>
	/// Null or empty input gives null. A list that already ends with an entry whose Name and Value
	/// are both null is returned as is; otherwise a copy with one such entry appended is returned,
	/// so two entries become three.
	/// </summary>
	internal static ConfigEntry[] WithTerminator(ConfigEntry[] entries)
	{
		if (entries == null)
		{
			return null;
		}
		if (entries.Length == 0)
		{
			return null;
		}
		if (entries[entries.Length - 1].Name == null && entries[entries.Length - 1].Value == null)
		{
			return entries;
		}
		ConfigEntry[] array = new ConfigEntry[entries.Length + 1];
		Array.Copy(entries, array, entries.Length);
		array[entries.Length] = new ConfigEntry(null, null);
		return array;
	}

	/// <summary>
	/// Managed handles are disposed only when disposing is true. Unmanaged memory is freed on
	/// either path, but only if this blob allocated it; size is then reset to 0, so WriteTo writes
	/// nothing afterwards.
	/// </summary>
	protected override void ReleaseResource(bool disposing)
	{
		if (disposing)
		{
			if (this.detail != null)
			{
				this.detail.Dispose();
				this.detail = null;
			}
			if (this.info != null)
			{
				this.info.Dispose();
				this.info = null;
			}
		}
		if (this.isFromText && this.GetHandle() != IntPtr.Zero)
		{
			Marshal.FreeHGlobal(this.GetHandle());
			this.SetHandle(IntPtr.Zero);
			this.SetSize((ByteSize)0);
		}
	}

	/// <summary>
	/// Allocates length bytes of unmanaged memory, records pointer and size, and marks the memory
	/// as owned before copying the source bytes into it.
	/// </summary>
	private void CopyFrom(IntPtr source, int length)
	{
		this.SetHandle(Marshal.AllocHGlobal(length));
		this.SetSize((ByteSize)length);
		this.isFromText = true;
		NativeHelpers.Copy(this.GetHandle(), source, length);
	}
}
