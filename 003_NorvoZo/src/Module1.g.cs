using System;
using System.Diagnostics;
using System.Runtime.CompilerServices;
using System.Runtime.ConstrainedExecution;
using System.Runtime.InteropServices;
using System.Security.Permissions;
using System.Security.Policy;
using System.Security.Principal;
using System.Threading;
using Microsoft.VisualC;
using Microsoft.Win32.SafeHandles;

internal partial class Module1
{
	internal static int GetDibStride(int width, int bitCount)
	{
		int num = default(int);
		int num3 = bitCount;
		num3--;
		switch (num3)
		{
		default:
		{
			num = 0;
			int result = num * 4;
			return result;
		}
		case 0:
		{
			num = (width + 31) / 32;
			int result = num * 4;
			return result;
		}
		case 1:
		case 2:
		{
			num = 0;
			int result = num * 4;
			return result;
		}
		case 3:
		{
			num = (width + 7) / 8;
			int result = num * 4;
			return result;
		}
		case 4:
		case 5:
		case 6:
		{
			num = 0;
			int result = num * 4;
			return result;
		}
		case 7:
		{
			num = (width + 3) / 4;
			int result = num * 4;
			return result;
		}
		case 8:
		case 9:
		case 10:
		case 11:
		case 12:
		case 13:
		{
			num = 0;
			int result = num * 4;
			return result;
		}
		case 14:
		case 15:
		{
			num = (width + 1) / 2;
			int result = num * 4;
			return result;
		}
		case 16:
		case 17:
		case 18:
		case 19:
		case 20:
		case 21:
		case 22:
		{
			num = 0;
			int result = num * 4;
			return result;
		}
		case 23:
		{
			num = (width * 3 + 3) / 4;
			int result = num * 4;
			return result;
		}
		case 24:
		case 25:
		case 26:
		case 27:
		case 28:
		case 29:
		case 30:
		{
			num = 0;
			int result = num * 4;
			return result;
		}
		case 31:
		{
			num = width;
			int result = num * 4;
			return result;
		}
		}
	}

	internal unsafe static int GetModuleDirectory(char* path, uint size)
	{
		int num = (int)ᜀ(la, path, size);
		if (num != 0)
		{
			char* ptr = (char*)((nint)path + num * 2);
			while (ptr > path && *(ushort*)ptr != 92)
			{
				ptr = (char*)((nint)ptr - 2);
			}
			*(short*)((nint)ptr + 2) = 0;
			num = (int)(((nint)ptr - (nint)path >> 1) + 1);
		}
		int result = num;
		return result;
	}

	[return: MarshalAs(UnmanagedType.U1)]
	internal unsafe static bool ValidatePlaceableHeader(byte* data, uint size)
	{
		bool result;
		if (size < 22u)
		{
			result = false;
		}
		else
		{
			ម* ptr = (ម*)data;
			if (*(int*)ptr == -1698247209)
			{
				ushort num = ᜀ(ptr);
				if (*(ushort*)((nint)ptr + 20) == 0)
				{
					*(ushort*)((nint)ptr + 20) = num;
					result = true;
				}
				else if (num == *(ushort*)((nint)ptr + 20))
				{
					result = true;
				}
				else
				{
					result = false;
				}
			}
			else
			{
				result = false;
			}
		}
		return result;
	}

	internal unsafe static void NotifyWindow(NativeWindow* window, uint value)
	{
		nk = value;
		ᜁ(window, (ushort)1794);
	}

	internal unsafe static void LoadFormatData(NativeContext* context, NativeFormat* format, NativeOptions* options)
	{
		uint num = ReadBytes(options, 0u, null);
		if (num == 0u)
		{
			ᜀ(*(int*)((nint)context + 132), ᜀ(3u, 19u, 1u));
		}
		else
		{
			ᜀ(format, num);
			ReadBytes(options, num, tk(format, 0u));
		}
	}

	internal unsafe static uint GetColorDepthFlag(NativeContext* context, ColorDepthKind kind)
	{
		uint result;
		switch (kind)
		{
		case (ColorDepthKind)0:
		case (ColorDepthKind)1:
			result = 2u;
			break;
		case (ColorDepthKind)2:
			result = 8u;
			break;
		case (ColorDepthKind)3:
			result = 4u;
			break;
		case (ColorDepthKind)4:
			result = 1u;
			break;
		case (ColorDepthKind)7:
			result = 16u;
			break;
		default:
			result = 0u;
			break;
		}
		return result;
	}

	internal unsafe static ColorDepthKind GetColorDepthKind(uint* flags)
	{
		ColorDepthKind result;
		if ((*flags & 0x10) != 0)
		{
			*flags = 16u;
			result = (ColorDepthKind)7;
			return result;
		}
		if ((*flags & 1) != 0)
		{
			*flags = 1u;
			result = (ColorDepthKind)4;
			return result;
		}
		if ((*flags & 2) != 0)
		{
			*flags = 2u;
			result = (ColorDepthKind)1;
			return result;
		}
		if ((*flags & 4) != 0)
		{
			*flags = 4u;
			result = (ColorDepthKind)3;
			return result;
		}
		if ((*flags & 8) != 0)
		{
			*flags = 8u;
			result = (ColorDepthKind)2;
			return result;
		}
		result = (ColorDepthKind)(-1);
		return result;
	}

	internal unsafe static ColorDepthKind GetKindForValue(NativeContext* context, uint value)
	{
		ColorDepthKind result;
		if (value == 0u)
		{
			result = (ColorDepthKind)(-1);
		}
		else
		{
			result = ᜀ((ᜁ.ធ.ᜀ.bj)1, (int)value);
		}
		return result;
	}

	internal unsafe static uint SelectDefaultSize(NativeContext* context, ប* info)
	{
		int num;
		if ((*(int*)((nint)info + 28) & 0x200) != 0)
		{
			num = 120;
		}
		else
		{
			num = 220;
		}
		uint result = (uint)num;
		return result;
	}

	internal static int ScaleValue(int value, int scale, int numerator, int denominator)
	{
		int result = ComputeChecksum(value * numerator, denominator, scale * 100);
		return result;
	}

	internal unsafe static int* MaxPointer(int* first, int* second)
	{
		int* result;
		if (*first < *second)
		{
			result = second;
		}
		else
		{
			result = first;
		}
		return result;
	}

	internal unsafe static void NativeCppTypes(ᜁ.du* item)
	{
		ᜀ(*(int*)((nint)item + 4), uint.MaxValue);
	}

	internal unsafe static uint MeasureAnyName(char* name)
	{
		sbyte* ptr;
		uint result;
		if (ᢪ == 1)
		{
			result = MeasureWideName(name);
		}
		else
		{
			ptr = WideToAnsi(name, null);
			uint num = MeasureName(ptr);
			if (ptr != null)
			{
				ReserveRegion(ptr);
			}
			result = num;
		}
		return result;
	}

	internal unsafe static int LookupName(char* name, bq* target)
	{
		sbyte* ptr;
		int result;
		if (ᢪ == 1)
		{
			result = LookupWideName(name, target);
		}
		else
		{
			ptr = WideToAnsi(name, null);
			int num = BindName(ptr, target);
			if (ptr != null)
			{
				ReserveRegion(ptr);
			}
			result = num;
		}
		return result;
	}

	internal unsafe static NativeWindow* CreateSession(uint exStyle, char* className, char* windowName, uint style, int x, int y, int width, int height, NativeWindow* parent, ct* menu, bq* instance, void* parameter)
	{
		sbyte* ptr2;
		sbyte* ptr;
		NativeWindow* result;
		if (ᢪ == 1)
		{
			result = OpenWideSession(exStyle, className, windowName, style, x, y, width, height, parent, menu, instance, parameter);
		}
		else
		{
			ptr2 = WideToAnsi(className, null);
			ptr = WideToAnsi(windowName, null);
			NativeWindow* ptr3 = ᜀ(exStyle, ptr2, ptr, style, x, y, width, height, parent, menu, instance, parameter);
			if (ptr2 != null)
			{
				ReserveRegion(ptr2);
			}
			if (ptr != null)
			{
				ReserveRegion(ptr);
			}
			result = ptr3;
		}
		return result;
	}

	internal unsafe static void* ProcessChars(char* name, uint access, uint shareMode, គ* attributes, uint disposition, uint flags, void* template)
	{
		void* result;
		if (ᢪ == 1)
		{
			result = ProcessWideChars(name, access, shareMode, attributes, disposition, flags, template);
		}
		else
		{
			sbyte* ptr2 = WideToAnsi(name, null);
			void* ptr = MapNamedRegion(ptr2, access, shareMode, attributes, disposition, flags, template);
			if (ptr2 != null)
			{
				ReserveRegion(ptr2);
			}
			result = ptr;
		}
		return result;
	}

	internal unsafe static int GetObjectInfo(void* handle, int size, void* buffer)
	{
		int result;
		if (ᢪ == 1)
		{
			result = SignalRegion(handle, size, buffer);
		}
		else
		{
			int num = CompareNamedRegion(handle, size, buffer);
			if (num == 60)
			{
				if (GetRegionFlags(handle) == 6u)
				{
					if (buffer != null)
					{
						if ((uint)size >= 92u)
						{
							ConvertAnsiToWide((void*)((nint)buffer + 28), null);
							num = 92;
						}
					}
					else
					{
						num = 92;
					}
				}
			}
			result = num;
		}
		return result;
	}

	internal unsafe static ᜪ* OpenNamed(char* name)
	{
		sbyte* ptr;
		ᜪ* result;
		if (ᢪ == 1)
		{
			result = OpenNamedBlock(name);
		}
		else
		{
			ptr = WideToAnsi(name, null);
			ᜪ* ptr2 = OpenNamedEntry(ptr);
			if (ptr != null)
			{
				ReserveRegion(ptr);
			}
			result = ptr2;
		}
		return result;
	}

	internal unsafe static bi* ResolveWideName(bi* context, char* name)
	{
		sbyte* ptr;
		bi* result;
		if (ᢪ == 1)
		{
			result = LookupEntry(context, name);
		}
		else
		{
			ptr = WideToAnsi(name, null);
			bi* ptr2 = ResolveName(context, ptr);
			if (ptr != null)
			{
				ReserveRegion(ptr);
			}
			result = ptr2;
		}
		return result;
	}

	internal unsafe static sbyte* WideToAnsi(char* source, sbyte* destination)
	{
		sbyte* result = null;
		if (source != null)
		{
			uint num = 0u;
			for (char* ptr = source; *(ushort*)ptr != 0; ptr = (char*)((nint)ptr + 2))
			{
				num++;
			}
			if (destination != null && (nint)destination != (nint)source)
			{
				if (ReadRecord(0u, 0u, source, (int)num + 1, destination, (int)num * 2 + 1, null, null) == 0)
				{
					*destination = 0;
				}
			}
			else
			{
				result = (sbyte*)ᜁ(64u, (num + 1u) * 2u);
				if (result != null)
				{
					num = (uint)ReadRecord(0u, 0u, source, (int)num + 1, result, ((int)num + 1) * 2, null, null);
					if (num == 0u)
					{
						if (destination != null)
						{
							*destination = 0;
						}
						ReserveRegion(result);
						result = null;
					}
					else if (destination != null)
					{
						CreateRegion(destination, result, num);
						ReserveRegion(result);
						result = null;
					}
				}
			}
		}
		return result;
	}

	internal unsafe static void* CopyGlobalWideToAnsi(void* handle, int useStatusLength)
	{
		void* result = null;
		if (handle != null)
		{
			char* ptr = (char*)OpenRegion(handle);
			if (ptr != null)
			{
				uint num;
				if (useStatusLength != 0)
				{
					num = (uint)GetWideStatus(ptr);
				}
				else
				{
					num = 0u;
					for (char* ptr2 = ptr; *(ushort*)ptr2 != 0; ptr2 = (char*)((nint)ptr2 + 2))
					{
						num++;
					}
				}
				result = MapRegion(2u, (num + 1u) * 2u);
				if (result != null)
				{
					sbyte* ptr3 = (sbyte*)OpenRegion(result);
					num = (uint)ReadRecord(0u, 0u, ptr, (int)num + 1, ptr3, ((int)num + 1) * 2, null, null);
					CountRegionItems(result);
					if (num == 0u)
					{
						DuplicateHandle(result);
						result = null;
					}
				}
				CountRegionItems(handle);
			}
			DuplicateHandle(handle);
		}
		return result;
	}

	internal unsafe static int ConvertAnsiToWide(void* source, char* destination)
	{
		int result = 1;
		if (source != null)
		{
			uint num = (uint)CountNamedItems((sbyte*)source);
			if (destination != null)
			{
				uint num2 = CountCharacters((sbyte*)source);
				if (FormatMessage(0u, 0u, (sbyte*)source, (int)num + 1, destination, (int)num2 + 1) == 0)
				{
					result = 0;
					*(short*)destination = 0;
				}
			}
			else
			{
				char* ptr = (char*)ᜁ(64u, (num + 1u) * 2u);
				if (ptr != null)
				{
					int num3 = FormatMessage(0u, 0u, (sbyte*)source, (int)num + 1, ptr, (int)num + 1);
					if (num3 != 0)
					{
						CreateRegion(source, ptr, (uint)(num3 * 2));
					}
					else
					{
						result = 0;
						*(short*)source = 0;
					}
					ReserveRegion(ptr);
				}
				else
				{
					result = 0;
				}
			}
		}
		else if (destination != null)
		{
			*(short*)destination = 0;
		}
		return result;
	}

	internal unsafe static char* AnsiToWide(uint codePage, sbyte* source)
	{
		char* result = null;
		if (source != null)
		{
			uint num = (uint)CountNamedItems(source);
			result = (char*)ᜁ(64u, (num + 1u) * 2u);
			if (result != null)
			{
				if (*source != 0)
				{
					if (FormatMessage(codePage, 0u, source, (int)num + 1, result, (int)num + 1) == 0)
					{
						ReserveRegion(result);
						result = null;
					}
				}
				else
				{
					*(short*)result = 0;
				}
			}
		}
		return result;
	}

	internal unsafe static char* AllocateWideChars(uint count)
	{
		char* result = (char*)ᜁ(64u, count * 2u);
		return result;
	}

	internal unsafe static uint CountCharacters(sbyte* text)
	{
		uint num = 0u;
		while (*text != 0)
		{
			num++;
			text = ResolveNamedEntry(text);
		}
		uint result = num;
		return result;
	}

	internal unsafe static void* DestroyContext(NativeContext* context, uint flags)
	{
		ᜂ(context);
		if ((flags & 1u) != 0)
		{
			ᜁ((void*)context);
		}
		void* result = (void*)context;
		return result;
	}

	internal unsafe static void ScaleRect(NativeContext* context, NativeRect* rect, int numerator, int denominator)
	{
		*(int*)rect = ComputeChecksum(*(int*)rect, numerator, denominator);
		*(int*)((nint)rect + 4) = ComputeChecksum(*(int*)((nint)rect + 4), numerator, denominator);
		*(int*)((nint)rect + 8) = ComputeChecksum(*(int*)((nint)rect + 8), numerator, denominator);
		*(int*)((nint)rect + 12) = ComputeChecksum(*(int*)((nint)rect + 12), numerator, denominator);
	}

	internal unsafe static int GetFormatVersion(NativeContext* context, uint format)
	{
		int num = 0;
		if ((ng & 1u) == 0u)
		{
			ng |= 1u;
			bool computed = false;
			try
			{
				nh = ᜀ(3u, 5u, 4u);
				computed = true;
			}
			finally
			{
				if (!computed)
				{
					ng &= 4294967294u;
				}
			}
		}
		if ((ng & 2u) == 0u)
		{
			ng |= 2u;
			bool computed = false;
			try
			{
				nj = ᜀ(3u, 5u, 5u);
				computed = true;
			}
			finally
			{
				if (!computed)
				{
					ng &= 4294967293u;
				}
			}
		}
		if ((ng & 4u) == 0u)
		{
			ng |= 4u;
			bool computed = false;
			try
			{
				nm = ᜀ(3u, 5u, 6u);
				computed = true;
			}
			finally
			{
				if (!computed)
				{
					ng &= 4294967291u;
				}
			}
		}
		uint num2 = qt(format);
		switch (num2)
		{
		case 3u:
			if (format == nm)
			{
				num = 65536;
			}
			else if (format == nh)
			{
				num = 393216;
			}
			else if (format == nj)
			{
				num = 458752;
			}
			else
			{
				num = 65536;
			}
			break;
		case 4u:
		{
			uint num3 = ᜂ(format) + 5300u;
			switch (num3 - 5301u)
			{
			case 0u:
				num = 65536;
				break;
			case 6u:
				num = 131072;
				break;
			case 40u:
				num = 196608;
				break;
			case 41u:
				num = 262144;
				break;
			case 42u:
				num = 327680;
				break;
			case 54u:
				num = 2097152;
				break;
			}
			break;
		}
		}
		return num;
	}

	[return: MarshalAs(UnmanagedType.U1)]
	internal static bool CheckLoaderState()
	{
		if (ᥣ == uint.MaxValue)
		{
			return true;
		}
		if (ᥝ != uint.MaxValue)
		{
			return true;
		}
		bool result;
		if (ᥣ != 1u && ᥣ != 0u)
		{
			result = true;
		}
		else
		{
			result = false;
		}
		return result;
	}

	internal unsafe static int KeepAliveStub(void* context)
	{
		GC.KeepAlive(int.MaxValue);
		return 0;
	}

	[return: MarshalAs(UnmanagedType.U1)]
	internal static bool NeedsInitialization()
	{
		bool result;
		if ((oy() && !oh) || (oz() && !oj && (int)ᥠ == 0))
		{
			result = true;
		}
		else
		{
			result = false;
		}
		return result;
	}

	internal static void ResetRetries()
	{
		Retries = 0;
	}

	internal static void ResetFlags()
	{
		Flags = 0;
	}

	internal static void ResetInitialized()
	{
		IsInitialized = false;
	}

	internal static void ResetTempHandle()
	{
		TempHandle = 0;
	}

	internal static void ResetMainHandle()
	{
		MainHandle = 0;
	}

	internal static void ResetSavedHandle()
	{
		SavedHandle = 0;
	}

	internal static void ResetHeapHandle()
	{
		HeapHandle = 0;
	}

	internal unsafe static void InitializeDefaultDomain(DomainHandle* handle)
	{
		SetHandleTarget((HandleHolder*)handle, "The C++ module failed to load while attempting to initialize the default appdomain.\n");
		pb();
	}

	[DebuggerStepThrough]
	internal unsafe static void RegisterUnloadEvents(DomainHandle* handle)
	{
		SetHandleTarget((HandleHolder*)handle, "The C++ module failed to load during registration for the unload events.\n");
		RegisterHandler(new EventHandler(OnDomainUnload));
	}

	internal static void RunTermination()
	{
		aau();
	}

	internal unsafe static int ResetModuleState(void* context)
	{
		aai();
		oh = false;
		if (oo)
		{
			ShutdownLogger();
			ᥠ = 0;
			oo = false;
		}
		oj = false;
		return 0;
	}

	[ReliabilityContract(Consistency.WillNotCorruptState, Cer.Success)]
	[PrePrepareMethod]
	internal static void OnDomainUnload(object sender, EventArgs e)
	{
		if (Retries != 0 && Interlocked.Exchange(ref Flags, 1) == 0)
		{
			bool flag = Interlocked.Decrement(ref ok) == 0;
			aau();
			if (flag)
			{
				pl();
			}
		}
	}

	[DebuggerStepThrough]
	[ReliabilityContract(Consistency.WillNotCorruptState, Cer.Success)]
	internal unsafe static void CleanupAfterFailure(DomainHandle* handle, Exception exception)
	{
		try
		{
			bool flag = Interlocked.Decrement(ref ok) == 0;
			RunTermination();
			if (flag)
			{
				pl();
			}
		}
		catch (Exception e)
		{
			LogNestedError(exception, e);
		}
		catch
		{
			LogNestedError(exception, null);
		}
	}

	[DebuggerStepThrough]
	[ReliabilityContract(Consistency.WillNotCorruptState, Cer.Success)]
	internal unsafe static void InitializeModule(DomainHandle* handle)
	{
		bool flag = false;
		RuntimeHelpers.PrepareConstrainedRegions();
		try
		{
			SetHandleTarget((HandleHolder*)handle, "The C++ module failed to load.\n");
			RuntimeHelpers.PrepareConstrainedRegions();
			try
			{
			}
			finally
			{
				Interlocked.Increment(ref ok);
				flag = true;
			}
			pi(handle);
		}
		catch (Exception e)
		{
			if (flag)
			{
				CleanupAfterFailure(handle, e);
			}
			LogError(GetHandleTarget((HandleHolder*)handle), e);
		}
		catch
		{
			if (flag)
			{
				CleanupAfterFailure(handle, null);
			}
			LogError(GetHandleTarget((HandleHolder*)handle), null);
		}
	}

	internal unsafe static DomainHandle* ConstructDomainHandle(DomainHandle* handle)
	{
		AllocateHandle((HandleHolder*)handle);
		return handle;
	}

	internal unsafe static void DestroyDomainHandle(DomainHandle* handle)
	{
		FreeHandle((HandleHolder*)handle);
	}

	[DebuggerStepThrough]
	internal unsafe static HandleHolder* AllocateHandle(HandleHolder* holder)
	{
		IntPtr value = GCHandle.ToIntPtr(GCHandle.Alloc(null));
		*(int*)holder = (int)value;
		return holder;
	}

	[DebuggerStepThrough]
	internal unsafe static void FreeHandle(HandleHolder* holder)
	{
		IntPtr value = new IntPtr(*(int*)holder);
		GCHandle gCHandle = (GCHandle)value;
		gCHandle.Free();
		*(int*)holder = 0;
	}

	[DebuggerStepThrough]
	internal unsafe static HandleHolder* SetHandleTarget(HandleHolder* holder, string text)
	{
		IntPtr value = new IntPtr(*(int*)holder);
		GCHandle gCHandle = (GCHandle)value;
		gCHandle.Target = text;
		return holder;
	}

	internal unsafe static string GetHandleTarget(HandleHolder* holder)
	{
		IntPtr value = new IntPtr(*(int*)holder);
		GCHandle gCHandle = (GCHandle)value;
		return (string)gCHandle.Target;
	}

	[SpecialName]
	internal unsafe static CppStructZ* CopyStructZ(CppStructZ* target, CppStructZ* source)
	{
		return target;
	}

	[DebuggerStepThrough]
	internal unsafe static ValueType GetUserDataHandle()
	{
		if (UserData != null)
		{
			IntPtr value = new IntPtr(UserData);
			return (ValueType)GCHandle.FromIntPtr(value);
		}
		return null;
	}

	[DebuggerStepThrough]
	[return: MarshalAs(UnmanagedType.U1)]
	internal static bool HasUserData()
	{
		int num;
		if (pt() == null)
		{
			num = 0;
		}
		else
		{
			num = 1;
		}
		return num != 0;
	}

	[DebuggerStepThrough]
	internal unsafe static void AcquireUserData()
	{
		if (!HasUserData())
		{
			object o = new object();
			UserData = null;
			ps(o);
			ErrorCode = 0;
		}
		ErrorCode++;
	}

	[DebuggerStepThrough]
	[return: MarshalAs(UnmanagedType.U1)]
	internal static bool EnsureUserData()
	{
		AcquireUserData();
		return HasUserData();
	}

	[DebuggerStepThrough]
	internal static void ReleaseUserData()
	{
		ErrorCode--;
		if (ErrorCode == 0)
		{
			pu();
		}
	}

	[DebuggerStepThrough]
	internal unsafe static int InitializeAtExitTable()
	{
		bool flag = true;
		int result = 0;
		if (EnsureUserData() == flag)
		{
			IntPtr intPtr = Marshal.AllocHGlobal(128);
			ᥔ = (delegate*<void>*)OpenLogSink(intPtr.ToPointer());
			ᥕ = ᥔ;
			ᥒ = 32u;
			result = 1;
		}
		return result;
	}

	[DebuggerStepThrough]
	internal unsafe static int InitializeProcessExitTable()
	{
		bool flag = true;
		if (EnsureUserData() == flag)
		{
			IntPtr intPtr = Marshal.AllocHGlobal(128);
			OnStart = (delegate*<void>*)OpenLogSink(intPtr.ToPointer());
			OnStop = OnStart;
			Timestamp = 32u;
		}
		return 1;
	}

	[DebuggerStepThrough]
	internal static ModuleHandle GetRuntimeModuleHandle()
	{
		return typeof(NativeEntryType).Module.ModuleHandle;
	}

	[DebuggerStepThrough]
	internal unsafe static delegate*<void*> ResolveFunctionPointer(delegate*<void*> function)
	{
		ModuleHandle moduleHandle = GetRuntimeModuleHandle();
		RuntimeMethodHandle methodHandle = moduleHandle.ResolveMethodHandle((int)function);
		IntPtr functionPointer = methodHandle.GetFunctionPointer();
		return (delegate*<void*>)functionPointer.ToPointer();
	}
}
