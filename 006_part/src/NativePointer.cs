/*
 * Wraps a single IntPtr in a reference type with sequential layout, converting implicitly from
 * IntPtr and to void*, and explicitly in the other directions. Equality and hashing go by the
 * address alone, and Equals also requires the exact NativePointer type.
 */
using System;
using System.Globalization;
using System.Runtime.InteropServices;

[StructLayout(LayoutKind.Sequential)]
internal sealed class NativePointer
{
    public IntPtr Value;

    public NativePointer(IntPtr value)
    {
        this.Value = value;
    }

    public unsafe NativePointer(void* value)
    {
        this.Value = new IntPtr(value);
    }

    public static explicit operator IntPtr(NativePointer val)
    {
        return val.Value;
    }

    /// <summary>
    /// Each conversion allocates a new wrapper, so two conversions of one address give different
    /// objects that still compare equal through Equals.
    /// </summary>
    public static implicit operator NativePointer(IntPtr val)
    {
        return new NativePointer(val);
    }

    public static unsafe implicit operator void*(NativePointer val)
    {
        return (void*)val.Value;
    }

    public static unsafe explicit operator NativePointer(void* val)
    {
        return new NativePointer(val);
    }

    public override string ToString()
    {
        return string.Format(CultureInfo.CurrentCulture, ResourceText.eaj(1921719418), this.Value);
    }

    public string ToFormattedString(string superFormat)
    {
        // A null format falls back to ToString; otherwise the address is first formatted with it
        // and then placed in the same outer pattern.
        if (superFormat == null)
            return this.ToString();

        return string.Format(CultureInfo.CurrentCulture, ResourceText.eaj(1921719418), this.Value.ToString(superFormat));
    }

    public override int GetHashCode()
    {
        return this.Value.GetHashCode();
    }

    public bool IsSameAddress(NativePointer p)
    {
        return (IntPtr)this.Value == p.Value;
    }

    public override bool Equals(object o)
    {
        if (o == null)
            return false;

        if (o.GetType() != typeof(NativePointer))
            return false;

        return this.IsSameAddress((NativePointer)o);
    }
}
