/*
 * A fixed-size struct whose copy and release are both delegated to NativeModule through raw
 * pointers.
 */
using System.Runtime.InteropServices;

/// <summary>
/// No fields are declared, so Size alone reserves the 2056 bytes.
/// </summary>
[StructLayout(LayoutKind.Sequential, Size = 2056)]
internal struct LMSTRING
{
    public static unsafe void CopyFrom(LMSTRING* target, LMSTRING* source)
    {
        NativeModule.CopyLmString(target, source);
    }

    public static unsafe void Release(LMSTRING* target)
    {
        NativeModule.ReleaseLmString(target);
    }
}
