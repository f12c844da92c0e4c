/*
 * Declares native-layout structs and a public ImageControl class. Each struct's static CopyFrom
 * hands its target and source pointers to a Module1 helper. ImageControl's static methods pass
 * their arguments straight to Module1 and return its results unchanged. No state lives in this
 * file.
 */
using System.Runtime.CompilerServices;
using System.Runtime.ConstrainedExecution;
using Microsoft.VisualC;

[DebugInfoInPDB]
[MiscellaneousBits(64)]
[NativeCppClass]
internal struct CppStructZ
{
	[SpecialName]
	public unsafe static void CopyFrom(CppStructZ* target, CppStructZ* source)
	{
		// Module1.CopyStructZ only returns target, so this call leaves both structs' bytes
		// unchanged.
		Module1.CopyStructZ(target, source);
	}
}

[NativeCppClass]
[DebugInfoInPDB]
[MiscellaneousBits(64)]
internal struct CppStructAa
{
	[SpecialName]
	public unsafe static void CopyFrom(CppStructAa* target, CppStructAa* source)
	{
		// The pointers go to MergeByteBuffers with target first and source second.
		Module1.MergeByteBuffers(target, source);
	}
}

[MiscellaneousBits(64)]
[NativeCppClass]
[DebugInfoInPDB]
internal struct CppStructAb
{
	[SpecialName]
	public unsafe static void CopyFrom(CppStructAb* target, CppStructAb* source)
	{
		// This struct and the six after it call Module1.ᜀ. The compiler picks the overload from
		// the pointer type of the arguments.
		Module1.ᜀ(target, source);
	}
}

[NativeCppClass]
[MiscellaneousBits(64)]
[DebugInfoInPDB]
internal struct CppStructDa
{
	[SpecialName]
	public unsafe static void CopyFrom(CppStructDa* target, CppStructDa* source)
	{
		Module1.ᜀ(target, source);
	}
}

[MiscellaneousBits(64)]
[DebugInfoInPDB]
[NativeCppClass]
internal struct CppStructDc
{
	[SpecialName]
	public unsafe static void CopyFrom(CppStructDc* target, CppStructDc* source)
	{
		Module1.ᜀ(target, source);
	}
}

[MiscellaneousBits(64)]
[DebugInfoInPDB]
[NativeCppClass]
internal struct CppStructDe
{
	[SpecialName]
	public unsafe static void CopyFrom(CppStructDe* target, CppStructDe* source)
	{
		Module1.ᜀ(target, source);
	}
}

[NativeCppClass]
[DebugInfoInPDB]
[MiscellaneousBits(64)]
internal struct CppStructCc
{
	[SpecialName]
	public unsafe static void CopyFrom(CppStructCc* target, CppStructCc* source)
	{
		Module1.ᜀ(target, source);
	}
}

[DebugInfoInPDB]
[MiscellaneousBits(64)]
[NativeCppClass]
internal struct CppStructCj
{
	[SpecialName]
	public unsafe static void CopyFrom(CppStructCj* target, CppStructCj* source)
	{
		Module1.ᜀ(target, source);
	}
}

[MiscellaneousBits(64)]
[NativeCppClass]
[DebugInfoInPDB]
internal struct CppStructCq
{
	[SpecialName]
	public unsafe static void CopyFrom(CppStructCq* target, CppStructCq* source)
	{
		Module1.ᜀ(target, source);
	}
}

namespace NorvoZo
{
	/// <summary>
	/// Holds no fields or instance state, so callers use it only through its static methods.
	/// </summary>
	public class ImageControl
	{
		public unsafe static NativeWindow* CreateControl(NativeWindow* hWndParent, uint uiId, NativeRect* lprWnd, bo* lpExParams)
		{
			// None of the four pointers is checked here; they reach Module1 exactly as given.
			return Module1.ᜀ(hWndParent, uiId, lprWnd, lpExParams);
		}

		public static int FreeAllLibraries()
		{
			return Module1.tb();
		}

		public static int GetErrorCode()
		{
			return Module1.sc();
		}

		public static int GetVersion()
		{
			return Module1.tc();
		}

		public unsafe static void* GetImportFilters()
		{
			return Module1.sb();
		}

		public unsafe static void* GetExportFilters()
		{
			return Module1.vb();
		}

		public unsafe static ushort GetAvailableClipboardFormats(ushort wKindOfClipboard, ushort* arFormats, ushort wArraySize)
		{
			// The caller owns arFormats and states its capacity in wArraySize; this wrapper checks
			// neither.
			return Module1.ᜀ(wKindOfClipboard, arFormats, wArraySize);
		}

		public static int CanPaste(ushort wKindOfClipboard)
		{
			// The single ushort argument selects the one-parameter ᜀ overload, whose int result is
			// returned as is.
			return Module1.ᜀ(wKindOfClipboard);
		}

		public static void ClearInternalClipboard()
		{
			Module1.ᜁ();
		}
	}
}
