/*
 * Defines an opaque 2056-byte native value type whose two static helpers pass struct pointers
 * unchanged to Module1 functions, in the order received.
 */
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using Microsoft.VisualC;

namespace IxveVel;

[NativeCppClass]
[DebugInfoInPDB]
[UnsafeValueType]
[StructLayout(LayoutKind.Sequential, Size = 2056)]
[MiscellaneousBits(64)]
internal struct LMSTRING
{
	[SpecialName]
	public static unsafe void wp(LMSTRING* b, LMSTRING* c)
	{
		Module1.wg(b, c);
	}

	[SpecialName]
	public static unsafe void wq(LMSTRING* b)
	{
		Module1.wh(b);
	}
}
