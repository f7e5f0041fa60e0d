using System;
using System.Runtime.InteropServices;

/// <summary>
/// A block of native memory.
/// </summary>
public sealed class NativeBuffer : NativeResource
{
    /// <summary>
    /// Owned memory is freed on dispose. A pinned handle is always released. A wrapped block is
    /// disposed only on explicit Dispose.
    /// </summary>
    private unsafe sbyte* pointer;

    private GCHandle handle;

    private NativeHandle memoryBlock;
    private readonly bool ownsMemory;
    private readonly int length;

    /// <summary>
    /// Initializes a new instance of the <see cref="NativeBuffer"/> class.
    /// </summary>
    /// <param name="length">
    /// Size in bytes of the memory block.
    /// </param>
    public unsafe NativeBuffer(int length)
    {
        // Allocated here, so this instance owns the block and frees it when disposed.
        this.pointer = (sbyte*)(void*)NativeHelpers.dxj(length, 16);
        this.length = length;
        this.ownsMemory = true;
    }

    /// <summary>
    /// Initializes a new instance of the <see cref="NativeBuffer"/> class.
    /// </summary>
    /// <param name="range">
    /// The memory range.
    /// </param>
    public NativeBuffer(NativeRange range) 
        : this(range.mvo, range.mvp)
    {
    }

    /// <summary>
    /// Initializes a new instance of the <see cref="NativeBuffer"/> class.
    /// </summary>
    /// <param name="pointer">
    /// The memory block pointer.
    /// </param>
    /// <param name="length">
    /// The memory block length.
    /// </param>
    public unsafe NativeBuffer(IntPtr pointer, int length) 
        : this((void*)pointer, length, false)
    {
    }

    /// <summary>
    /// The memory belongs to the pinned object. Dispose frees the pin but never the memory.
    /// </summary>
    internal unsafe NativeBuffer(void* pointer, int length, GCHandle gch)
    {
        this.pointer = (sbyte*)pointer;
        this.length = length;
        this.handle = gch;
        this.ownsMemory = false;
    }

    /// <summary>
    /// With copy, the data goes into a new block that this instance owns. Without copy, the
    /// caller's memory must outlive this buffer.
    /// </summary>
    internal unsafe NativeBuffer(void* pointer, int length, bool copy)
    {
        if (copy)
        {
            this.pointer = (sbyte*)(void*)NativeHelpers.dxj(length, 16);
            NativeHelpers.dxj((IntPtr)this.pointer, (IntPtr)pointer, length);
        }
        else
        {
            this.pointer = (sbyte*)pointer;
        }
        this.length = length;
        this.ownsMemory = copy;
    }

    /// <summary>
    /// The block's lifetime follows mb, which is disposed with this buffer. Its size is truncated
    /// to int.
    /// </summary>
    internal unsafe NativeBuffer(NativeHandle mb)
    {
        this.pointer = (sbyte*)(void*)mb.mzt();
        this.length = (int)mb.mzu();
        this.memoryBlock = mb;
    }

    /// <summary>
    /// Releases all the resources used by this instance.
    /// </summary>
    /// <param name="disposing">
    /// Indicates whether this instance is being disposed.
    /// </param>
    protected override unsafe void __n0c71d257eaa565add5fb97de(bool disposing)
    {
        // The wrapped block is a managed object, so it is released only on explicit disposal and
        // never from the finalizer path.
        if (disposing && (this.memoryBlock != null))
        {
            this.memoryBlock.Dispose();
            this.memoryBlock = null;
        }

        if (this.handle.IsAllocated)
        {
            this.handle.Free();
        }

        if (this.ownsMemory && ((IntPtr)this.pointer != IntPtr.Zero))
        {
            NativeHelpers.dxj((IntPtr)this.pointer);
            // Clearing the pointer keeps a second dispose from freeing the same memory again.
            this.pointer = null;
        }
    }

    /// <summary>
    /// Initializes the memory with the specified value.
    /// </summary>
    /// <param name="val">The value to fill the memory with.</param>
    public unsafe void Fill(byte val)
    {
        NativeHelpers.dxj((IntPtr)this.pointer, val, this.GetLength());
    }

    /// <summary>
    /// Gets the value from the specified offset in the memory block.
    /// </summary>
    /// <typeparam name="T">The Type of the value to retrieve.</typeparam>
    /// <param name="offset">The requested value offset, in bytes.</param>
    /// <returns>The requested value.</returns>
    public unsafe T ReadValue<T>(int offset) where T : struct
    {
        // Offsets are not checked. Offset plus value size must stay within the buffer length.
        T result;

        result = default(T);
        NativeHelpers.dxq<T>((IntPtr)(void*)(this.pointer + offset), ref result);

        return result;
    }

    public unsafe void ReadInto<T>(int offset, out T output) where T : struct
    {
        NativeHelpers.dxr<T>((IntPtr)(void*)(this.pointer + offset), out output);
    }

    public unsafe T[] ReadArray<T>(int offset, int length) where T : struct
    {
        var res = new T[length];
        NativeHelpers.dxt<T>((IntPtr)(void*)(this.pointer + offset), res, 0, length);
        return res;
    }

    /// <summary>
    /// Gets an array from a specific offset.
    /// </summary>
    /// <typeparam name="T">The type of the elements of <paramref name="res"/>.</typeparam>
    /// <param name="offset">The requested array offset, in bytes.</param>
    /// <param name="res">The array with the retrieved values.</param>
    /// <param name="startIndex">The start index in the retrieved array to output the info.</param>
    /// <param name="length">The length of the result.</param>
    public unsafe void ReadArrayInto<T>(int offset, T[] res, int startIndex, int length) where T : struct
    {
        NativeHelpers.dxt<T>((IntPtr)(void*)(this.pointer + offset), res, startIndex, length);
    }

    /// <summary>
    /// Sets the value in a specific offset.
    /// </summary>
    /// <typeparam name="T">The type of the data.</typeparam>
    /// <param name="offset">The offset, in bytes</param>
    /// <param name="data">The data.</param>
    public unsafe void WriteValueRef<T>(int offset, ref T data) where T : struct
    {
        *(T*)(this.pointer + offset) = data;
    }

    public unsafe void WriteValue<T>(int offset, T data) where T : struct
    {
        *(T*)(this.pointer + offset) = data;
    }

    /// <summary>
    /// Stored as a 4-byte int, 1 or 0.
    /// </summary>
    public unsafe void WriteBool(int offset, bool data)
    {
        *(int*)(this.pointer + offset) = data ? 1 : 0;
    }

    public void WriteArray<T>(int offset, T[] data) where T : struct
    {
        this.WriteArrayRange<T>(offset, data, 0, data.Length);
    }

    /// <summary>
    /// Copies the values from the specified buffer to a specifc offset.
    /// </summary>
    /// <param name="offset">The requested memory offset, in bytes.</param>
    /// <param name="buffer">The buffer containing the data to be copied.</param>
    /// <param name="length">The length of the data.</param>
    public unsafe void WritePointer(int offset, IntPtr buffer, long length)
    {
        // The length is truncated to int before copying.
        NativeHelpers.dxj((IntPtr)(void*)(this.pointer + offset), buffer, (int)length);
    }

    /// <summary>
    /// Sets an array at a specific offset.
    /// </summary>
    /// <typeparam name="T">The type of the data.</typeparam>
    /// <param name="offset">The offset.</param>
    /// <param name="data">The data.</param>
    /// <param name="startIndex">The start index.</param>
    /// <param name="length">The length.</param>
    public unsafe void WriteArrayRange<T>(int offset, T[] data, int startIndex, int length) where T : struct
    {
        NativeHelpers.dxw<T>((IntPtr)(void*)(this.pointer + offset), data, startIndex, length);
    }

    /// <summary>
    /// Gets the memory block pointer.
    /// </summary>
    public unsafe IntPtr GetAddress()
    {
        return new IntPtr(this.pointer);
    }

    /// <summary>
    /// The memory block length
    /// </summary>
    public int GetLength()
    {
        return this.length;
    }

    /// <summary>
    /// The range only refers to this memory; disposing the buffer still frees it.
    /// </summary>
    public static implicit operator NativeRange(NativeBuffer buffer)
    {
        return new NativeRange(buffer.GetAddress(), buffer.GetLength());
    }
}
