/*
 * Provides pointer-level helpers over unmanaged records whose fields are read and written at fixed
 * byte offsets. The helpers cover allocation wrappers, single-pointer holders, vector-like ranges
 * and their checked iterators, and a record that owns a handle tagged with a format code. There is
 * also a shared instance record in ᝄ, guarded by claim and pending flags. Many methods take a
 * useInstance flag: when it is set they act on ᝄ and return 0 if ᝄ is null, and otherwise they
 * call free functions such as vg, vd, qw and qv. ro and the handle-loading method fill sizing
 * fields of a ᜁ.ᜄ record from a small header.
 */
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

internal unsafe partial class Module1
{
    /// <summary>
    /// Placement form: the size is ignored and the caller's own memory is handed back, so an object
    /// can be built in storage the caller already owns.
    /// </summary>
    internal unsafe static void* ᜀ(uint size, void* place)
    {
        void* result;
        var ptr = place;
        result = ptr;
        return result;
    }

    /// <summary>
    /// The matching placement release does nothing, because the memory belongs to whoever supplied
    /// it.
    /// </summary>
    internal unsafe static void ᜀ(void* memory, void* place)
    {
    }

    /// <summary>
    /// Heap form: the requested size goes straight to yt, and the block is later returned through
    /// the single-argument release below, which passes it to ᜁ.
    /// </summary>
    internal unsafe static void* ᜀ(uint size)
    {
        void* result;
        var ptr = yt(size);
        result = ptr;
        return result;
    }

    internal unsafe static void ᜀ(void* memory)
    {
        ᜁ(memory);
    }

    /// <summary>
    /// The pointer is stored as a 32-bit int in the first field, and the same record is returned so
    /// calls can be chained.
    /// </summary>
    internal unsafe static ᜂ.f* ᜀ(ᜂ.f* self, ᜂ.g* value)
    {
        ᜂ.f* result;
        *((int*)self) = (int)value;
        result = self;
        return result;
    }

    /// <summary>
    /// Reads back the container pointer written by the setter above.
    /// </summary>
    internal unsafe static ᜂ.g* ᜀ(ᜂ.f* self)
    {
        ᜂ.g* result;
        var ptr = (ᜂ.g*)*((int*)self);
        result = ptr;
        return result;
    }

    internal unsafe static ᜂ.g* ᜀ(ᜂ.g* self)
    {
        ᜂ.g* result;
        result = self;
        return result;
    }

    internal unsafe static void ri(ᜂ.g* self)
    {
    }

    /// <summary>
    /// A zero first field marks the record as detached; rk reports false for it, and the iterator
    /// checks below call ᜐ in that case.
    /// </summary>
    internal unsafe static ᜂ.h* ᜀ(ᜂ.h* self)
    {
        ᜂ.h* result;
        *((int*)self) = 0;
        result = self;
        return result;
    }

    /// <summary>
    /// Copies the container's first int into self, so self's first field then holds whatever the
    /// container's first field holds.
    /// </summary>
    internal unsafe static void ᜀ(ᜂ.h* self, ᜂ.g* container)
    {
        *((int*)self) = *((int*)container);
    }

    [return: MarshalAs(UnmanagedType.U1)]
    internal static unsafe bool ᜀ(ᜂ.h* self, ᜂ.h* other)
    {
        bool result;
        // Two records are equal only when their first fields match, which is how iterators check
        // that they belong to the same container.
        var flag = *((int*)self) == *((int*)other);
        result = flag;
        return result;
    }

    [return: MarshalAs(UnmanagedType.U1)]
    internal static unsafe bool rk(ᜂ.h* self)
    {
        bool result;
        var flag = *((int*)self) != 0;
        result = flag;
        return result;
    }

    internal unsafe static void qq(void* memory, void* place)
    {
    }

    /// <summary>
    /// Hands the sub-record that starts 12 bytes in to aew and returns its character pointer.
    /// </summary>
    internal unsafe static sbyte* rm(ᜂ.l* self)
    {
        sbyte* result;
        result = aew((ᜂ.m*)((byte*)self + 12));
        return result;
    }

    /// <summary>
    /// Releases a tagged value. The int at 0 is the value and the int at 4 is its kind; kinds 0 and
    /// 1 both pass the value to ᜀ(int), and any other kind is reset without being released.
    /// Afterwards the value is 0 and the kind is -1, so a second call does nothing.
    /// </summary>
    internal unsafe static void ᜀ(ᜁ.ᜦ* self)
    {
        if (*((int*)self) != 0)
        {
            var num2 = *((int*)((byte*)self + 4));
            switch (num2)
            {
            case 0:
                ᜀ(*((int*)self));
                break;
            case 1:
                ᜀ(*((int*)self));
                break;
            }
            *((int*)self) = 0;
            *((int*)((byte*)self + 4)) = -1;
        }
    }

    [return: MarshalAs(UnmanagedType.U1)]
    internal static unsafe bool ᜀ(ᜁ.ᜄ* self)
    {
        bool result;
        // True when bit 8192 is set in the flag word at offset 144.
        var flag = (*((int*)((byte*)self + 144)) & 8192) != 0;
        result = flag;
        return result;
    }

    /// <summary>
    /// Reads the ᜪ pointer from the first field of a ᜩ holder; the setter below writes it and
    /// returns the holder, and rt reports whether it is nonzero.
    /// </summary>
    internal unsafe static ᜪ* ᜀ(ᜁ.ᜩ* self)
    {
        ᜪ* result;
        var ptr = (ᜪ*)*((int*)self);
        result = ptr;
        return result;
    }

    internal unsafe static ᜁ.ᜩ* ᜀ(ᜁ.ᜩ* self, ᜪ* value)
    {
        ᜁ.ᜩ* result;
        *((int*)self) = (int)value;
        var ptr2 = self;
        result = ptr2;
        return result;
    }

    [return: MarshalAs(UnmanagedType.U1)]
    internal static unsafe bool rt(ᜁ.ᜩ* self) => (*((int*)self)) != 0;

    /// <summary>
    /// Loads sizing data from a handle whose block starts with a header of four ints. It returns
    /// true only when that header has a nonzero fourth field and ᜀ(self, field, true) returns
    /// non-null.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    internal unsafe static bool ᜀ(ᜁ.ᜄ* self, void* handle, ᜬ* source, uint flags)
    {
        ឆ* header = null;
        var flag = false;
        // The header is read as four ints, so a block smaller than 16 bytes is rejected before ᜂ
        // is called.
        if (aeb(handle) >= 16u)
        {
            header = (ឆ*)ᜂ(handle);
            if (header != null && *((int*)((byte*)header + 12)) != 0)
            {
                *((int*)((byte*)self + 68)) = *((int*)header);
                *((int*)((byte*)self + 72)) = *((int*)((byte*)header + 4));
                *((int*)((byte*)self + 76)) = *((int*)((byte*)header + 8));
                *((int*)((byte*)self + 240)) = 4;
                *((int*)((byte*)self + 140)) = *((int*)((byte*)self + 140)) | 2;
                // Bit 2 of the flags at 140 is set before ro and the load. If the load returns
                // null, the bit is cleared again so the record does not keep the new state.
                ro(self);
                if (ᜀ(self, *((int*)((byte*)header + 12)), true) == null)
                {
                    *((int*)((byte*)self + 140)) = *((int*)((byte*)self + 140)) & -3;
                }
                else
                {
                    // ᜊ runs only after a successful load, just before the result becomes true.
                    ᜊ(self);
                    flag = true;
                }
            }
        }
        // adz undoes the ᜂ call above whether the load succeeded or not; it is skipped only when
        // no header was obtained.
        if (header != null)
        {
            adz(handle);
        }
        bool result = flag;
        return result;
    }

    /// <summary>
    /// Fills the sizing fields from the mode at 68 and the two extents at 72 and 76. The fields at
    /// 8 and 12 are cleared, the extents are copied to 16 and 20, and the mode then chooses the
    /// value at 24. For example, mode 3 lands in case 2 and stores 2540. A mode of 0 becomes -1 and
    /// falls to the default branch, which forces the mode to 8.
    /// </summary>
    internal unsafe static void ro(ᜁ.ᜄ* self)
    {
        *((int*)((byte*)self + 8)) = 0;
        *((int*)((byte*)self + 12)) = 0;
        *((int*)((byte*)self + 16)) = *((int*)((byte*)self + 72));
        *((int*)((byte*)self + 20)) = *((int*)((byte*)self + 76));
        // Each branch that gets dc from ᜀ(field at 132) passes it back through ᜀ(field at 132, dc)
        // before break, so it is held only while ᜀ(dc, 88) is read.
        ᜪ* dc;
        switch (*((int*)((byte*)self + 68)) - 1)
        {
        case 0:
            dc = ᜀ(*((int*)((byte*)self + 132)));
            *((int*)((byte*)self + 24)) = (ushort)ᜀ(dc, 88);
            ᜀ(*((int*)((byte*)self + 132)), dc);
            break;
        case 1:
            *((int*)((byte*)self + 24)) = 254;
            break;
        case 2:
            *((int*)((byte*)self + 24)) = 2540;
            break;
        case 3:
            *((int*)((byte*)self + 24)) = 100;
            break;
        case 4:
            *((int*)((byte*)self + 24)) = 1000;
            break;
        case 5:
            *((int*)((byte*)self + 24)) = 1440;
            break;
        case 6:
        case 7:
            // Modes 7 and 8 use 300 only when both extents are positive, for example 100 and 50.
            // Otherwise the value is read from dc and doubled into the field at 20: a read of 96
            // gives 192.
            if (*((int*)((byte*)self + 72)) > 0 && *((int*)((byte*)self + 76)) > 0)
            {
                *((int*)((byte*)self + 24)) = 300;
            }
            else
            {
                dc = ᜀ(*((int*)((byte*)self + 132)));
                *((int*)((byte*)self + 24)) = (ushort)ᜀ(dc, 88);
                *((int*)((byte*)self + 20)) = *((int*)((byte*)self + 24)) * 2;
                // Only when both extents are negative is the field at 16 computed by ᜀ(value at
                // 20, extent at 72, extent at 76). Mixed signs or zeros copy the field at 20
                // instead.
                if (*((int*)((byte*)self + 72)) < 0 && *((int*)((byte*)self + 76)) < 0)
                {
                    *((int*)((byte*)self + 16)) = ᜀ(*((int*)((byte*)self + 20)), *((int*)((byte*)self + 72)), *((int*)((byte*)self + 76)));
                }
                else
                {
                    *((int*)((byte*)self + 16)) = *((int*)((byte*)self + 20));
                }
                ᜀ(*((int*)((byte*)self + 132)), dc);
            }
            break;
        default:
            *((int*)((byte*)self + 68)) = 8;
            dc = ᜀ(*((int*)((byte*)self + 132)));
            *((int*)((byte*)self + 24)) = (ushort)ᜀ(dc, 88);
            ᜀ(*((int*)((byte*)self + 132)), dc);
            break;
        }
    }

    /// <summary>
    /// Moves the stored format at 196 only when the handle at 132 equals su(useInstance), and
    /// clears the format otherwise. On the success path the order is: sy and sw succeed, rx copies
    /// the data, ᜁ(useInstance), then ᜀ(format, copy, useInstance), then st(useInstance). If any of
    /// the checks fails, the format is cleared and ᜀ(useInstance) runs.
    /// </summary>
    internal unsafe static void ᜁ(ᜁ.ᜄ* self, [MarshalAs(UnmanagedType.U1)] bool useInstance)
    {
        void* ptr = null;
        if (*((int*)((byte*)self + 132)) == 0 || *((int*)((byte*)self + 132)) != (int)su(useInstance))
        {
            *((int*)((byte*)self + 196)) = 0;
        }
        else if (*((int*)((byte*)self + 196)) != 0 && sy((uint)*((int*)((byte*)self + 196)), useInstance) != 0 && sw((ᜯ*)*((int*)((byte*)self + 132)), useInstance) != 0)
        {
            ptr = rx(self, useInstance);
            ᜁ(useInstance);
            if (ptr != null)
            {
                ᜀ((uint)*((int*)((byte*)self + 196)), ptr, useInstance);
            }
            st(useInstance);
        }
        else
        {
            *((int*)((byte*)self + 196)) = 0;
            ᜀ(useInstance);
        }
    }

    /// <summary>
    /// Copies the block returned by sx(format) into a new block of the same size, using aeb's size,
    /// ᜀ(0x42, size) to allocate and ᜀ(dest, src, size) to copy.
    /// </summary>
    internal unsafe static void* rx(ᜁ.ᜄ* self, [MarshalAs(UnmanagedType.U1)] bool useInstance)
    {
        void* result = null;
        byte* ptr = null;
        byte* ptr2 = null;
        void* ptr3 = null;
        var flag = false;
        if (*((int*)((byte*)self + 196)) != 0)
        {
            ptr3 = sx((uint)*((int*)((byte*)self + 196)), useInstance);
            if (ptr3 != null)
            {
                var num = aeb(ptr3);
                result = ᜀ(0x42u, num);
                if (result != null)
                {
                    ptr = (byte*)ᜂ(result);
                    if (ptr != null)
                    {
                        ptr2 = (byte*)ᜂ(ptr3);
                        if (ptr2 != null)
                        {
                            ᜀ((void*)ptr, (void*)ptr2, num);
                            flag = true;
                        }
                    }
                }
            }
        }
        // Each ᜂ that yielded a pointer is matched by one adz, and this holds on both the success
        // path and the failure path.
        if (ptr2 != null)
        {
            adz(ptr3);
        }
        if (result != null)
        {
            if (ptr != null)
            {
                adz(result);
            }
            // On any failure the new block is freed with ady and null is returned. The format at
            // 196 is also cleared, so the caller in ᜁ skips the copy.
            if (!flag)
            {
                ady(result);
                result = null;
            }
        }
        if (!flag)
        {
            *((int*)((byte*)self + 196)) = 0;
        }
        void* result2 = result;
        return result2;
    }

    /// <summary>
    /// Stores the format code in the first field and the handle pointer four bytes in; sk does the
    /// same and returns self.
    /// </summary>
    internal unsafe static void ᜀ(ᜄ.ᜭ* self, uint format, void* handle)
    {
        *((int*)self) = (int)format;
        *((void**)((byte*)self + 4)) = handle;
    }

    internal unsafe static ᜄ.ᜭ* sk(ᜄ.ᜭ* self, uint format, void* handle)
    {
        ᜀ(self, format, handle);
        return self;
    }

    /// <summary>
    /// Releasing goes through ᜁ, which frees according to the format code.
    /// </summary>
    internal unsafe static void ᜀ(ᜄ.ᜭ* self)
    {
        ᜁ(self);
    }

    /// <summary>
    /// Frees the handle according to its format, using the code minus 2 as the switch key. Format 2
    /// goes to rf, format 3 goes through its header, formats 6 and 8 go to ady, format 14 goes to
    /// ᜀ(int), and codes 49152 to 65535 go to ady. For example, format 8 becomes key 6 and ends in
    /// ady; format 5 matches no case and falls to the default, where it is not released.
    /// </summary>
    internal unsafe static void ᜁ(ᜄ.ᜭ* self)
    {
        if (*((int*)((byte*)self + 4)) != 0)
        {
            var num = (uint)*((int*)self);
            switch (num - 2u)
            {
            case 0:
                rf(*((int*)((byte*)self + 4)));
                break;
            case 1:
            {
                // Format 3's handle holds a header. Its int at 12 is released first, then adz
                // undoes the ᜂ call and ady frees the handle itself.
                var ptr2 = (ឆ*)ᜂ(*((void**)((byte*)self + 4)));
                if (ptr2 != null)
                {
                    if (*((int*)((byte*)ptr2 + 12)) != 0)
                    {
                        ᜀ(*((int*)((byte*)ptr2 + 12)));
                    }
                    adz(*((void**)((byte*)self + 4)));
                    ady(*((void**)((byte*)self + 4)));
                }
                break;
            }
            case 4:
            case 6:
                ady(*((void**)((byte*)self + 4)));
                break;
            case 12:
                ᜀ(*((int*)((byte*)self + 4)));
                break;
            default:
                if (num >= 49152u && num <= 65535u)
                {
                    ady(*((void**)((byte*)self + 4)));
                }
                break;
            }
        }
        // Resetting to format 0 with a null handle makes a repeated call skip the release.
        ᜀ(self, 0u, null);
    }

    /// <summary>
    /// The owner currently holding the instance is kept at offset 28.
    /// </summary>
    internal unsafe static ᜯ* ᜀ(ᜄ.ᜮ* self)
    {
        ᜯ* result;
        var owner = (ᜯ*)*((int*)((byte*)self + 28));
        result = owner;
        return result;
    }

    /// <summary>
    /// Calls ᜂ and then ᜃ with nothing between them; every method below brackets its field changes
    /// with the same pair.
    /// </summary>
    internal unsafe static void sl(ᜄ.ᜮ* self)
    {
        ᜂ(self);
        ᜃ(self);
    }

    /// <summary>
    /// Succeeds only while the claim byte at 36 is set. It promotes the claimant at 24 into the
    /// owner slot at 28, clears the field at 32, runs ᜁ on the record and returns 1; otherwise it
    /// returns 0 and changes nothing.
    /// </summary>
    internal unsafe static int sn(ᜄ.ᜮ* self)
    {
        int result = 0;
        ᜂ(self);
        if (*((byte*)self + 36) != 0)
        {
            *((int*)((byte*)self + 28)) = *((int*)((byte*)self + 24));
            *((int*)((byte*)self + 32)) = 0;
            ᜁ((ᜂ.v*)self);
            result = 1;
        }
        ᜃ(self);
        int result2 = result;
        return result2;
    }

    /// <summary>
    /// Returns 0 if nothing is claimed. Otherwise it drops the claim and its claimant, and if the
    /// pending byte at 37 is set, it runs ᜅ so that the deferred request is served now.
    /// </summary>
    internal unsafe static int sp(ᜄ.ᜮ* self)
    {
        int result = 1;
        ᜂ(self);
        if (*((byte*)self + 36) == 0)
        {
            result = 0;
        }
        else
        {
            *((sbyte*)self + 36) = 0;
            *((int*)((byte*)self + 24)) = 0;
            if (*((byte*)self + 37) != 0)
            {
                ᜅ(self);
            }
        }
        ᜃ(self);
        int result2 = result;
        return result2;
    }

    /// <summary>
    /// Claims the record only if it is free, recording the given owner at 24 and returning 1. A
    /// second claim returns 0 and leaves the first one in place.
    /// </summary>
    internal unsafe static int ᜀ(ᜄ.ᜮ* self, ᜯ* owner)
    {
        var num = 0;
        ᜂ(self);
        if (*((byte*)self + 36) == 0)
        {
            *((sbyte*)self + 36) = 1;
            *((int*)((byte*)self + 24)) = (int)owner;
            num = 1;
        }
        ᜃ(self);
        var num2 = num;
        return num2;
    }

    /// <summary>
    /// Tries to claim with a null owner. If the record is taken, the pending byte is set so that
    /// the next sp retries; if the claim succeeds, sn then sp run at once and the pending byte is
    /// cleared. Because sp can call this method, the ᜂ/ᜃ pair is entered again before the outer
    /// pair ends.
    /// </summary>
    internal unsafe static void ᜅ(ᜄ.ᜮ* self)
    {
        ᜂ(self);
        if (ᜀ(self, (ᜯ*)null) == 0)
        {
            *((sbyte*)self + 37) = 1;
        }
        else
        {
            sn(self);
            sp(self);
            *((sbyte*)self + 37) = 0;
        }
        ᜃ(self);
    }

    [return: MarshalAs(UnmanagedType.U1)]
    internal unsafe static bool so(ᜄ.ᜮ* self)
    {
        var flag = true;
        // When an owner is recorded and aff(owner) returns 0, the owner and the field at 32 are
        // cleared, ᜄ runs and the result is false. When no owner is recorded, the result is true.
        if (*((int*)((byte*)self + 28)) != 0 && aff((ᜯ*)*((int*)((byte*)self + 28))) == 0)
        {
            *((int*)((byte*)self + 28)) = 0;
            *((int*)((byte*)self + 32)) = 0;
            ᜄ(self);
            flag = false;
        }
        bool result = flag;
        return result;
    }

    internal unsafe static void sa()
    {
        // ᝄ is cleared before teardown, so the dispatch methods below see null and return 0 while
        // the old record is being destroyed.
        var ptr = ᝄ;
        ᝄ = null;
        if (ptr != null)
        {
            sl(ptr);
            var instance = ptr;
            void* result;
            if (instance != null)
            {
                result = ᜁ(instance, 1u);
            }
            else
            {
                result = null;
            }
        }
    }

    /// <summary>
    /// Runs ᜁ(self) first, then frees the memory only when bit 1 of flags is set. The same address
    /// is returned in both cases.
    /// </summary>
    internal unsafe static void* ᜁ(ᜄ.ᜮ* self, uint flags)
    {
        ᜁ(self);
        if ((flags & 1u) != 0u)
        {
            ᜁ((void*)self);
        }
        void* result = self;
        return result;
    }

    /// <summary>
    /// Instance path: ᜅ runs on ᝄ. Other path: when ᜁ(0) returns nonzero, vg and then vd are
    /// called.
    /// </summary>
    internal unsafe static void ᜀ([MarshalAs(UnmanagedType.U1)] bool useInstance)
    {
        if (useInstance)
        {
            if (ᝄ != null)
            {
                ᜅ(ᝄ);
            }
        }
        else
        {
            var opened = ᜁ(0);
            if (opened != 0)
            {
                vg();
                vd();
            }
        }
    }

    /// <summary>
    /// The non-instance path acts only when owner equals su(true), and then it runs the instance
    /// path of ᜀ(bool).
    /// </summary>
    internal unsafe static void ᜀ(ᜯ* owner, [MarshalAs(UnmanagedType.U1)] bool useInstance)
    {
        if (useInstance)
        {
            if (ᝄ != null)
            {
                ss(ᝄ, owner);
            }
        }
        else if ((int)owner == (int)su(true))
        {
            ᜀ(true);
        }
    }

    /// <summary>
    /// Routes to sp on ᝄ or to vd. The next four dispatchers follow the same pattern: sn or vg,
    /// ᜀ(ᝄ, format) or qw, sr or qv, and ᜀ(ᝄ, owner) or ᜁ(owner).
    /// </summary>
    internal unsafe static int st([MarshalAs(UnmanagedType.U1)] bool useInstance)
    {
        int result;
        if (useInstance)
        {
            if (ᝄ != null)
            {
                result = sp(ᝄ);
            }
            else
            {
                result = 0;
            }
        }
        else
        {
            result = vd();
        }
        return result;
    }

    internal unsafe static int ᜁ([MarshalAs(UnmanagedType.U1)] bool useInstance)
    {
        int result;
        if (useInstance)
        {
            if (ᝄ != null)
            {
                result = sn(ᝄ);
            }
            else
            {
                result = 0;
            }
        }
        else
        {
            result = vg();
        }
        return result;
    }

    internal unsafe static uint ᜀ(uint format, [MarshalAs(UnmanagedType.U1)] bool useInstance)
    {
        uint result;
        if (useInstance)
        {
            if (ᝄ != null)
            {
                result = ᜀ(ᝄ, format);
            }
            else
            {
                result = 0u;
            }
        }
        else
        {
            result = qw(format);
        }
        return result;
    }

    internal unsafe static int sy(uint format, [MarshalAs(UnmanagedType.U1)] bool useInstance)
    {
        int result;
        if (useInstance)
        {
            if (ᝄ != null)
            {
                result = sr(ᝄ, format);
            }
            else
            {
                result = 0;
            }
        }
        else
        {
            result = qv(format);
        }
        return result;
    }

    internal unsafe static int sw(ᜯ* owner, [MarshalAs(UnmanagedType.U1)] bool useInstance)
    {
        int result;
        if (useInstance)
        {
            if (ᝄ != null)
            {
                result = ᜀ(ᝄ, owner);
            }
            else
            {
                result = 0;
            }
        }
        else
        {
            result = ᜁ(owner);
        }
        return result;
    }

    /// <summary>
    /// Shorthand for the instance path of ᜀ(bool).
    /// </summary>
    internal static void ᜁ() => ᜀ(true);

    /// <summary>
    /// Forwards with 0 as the third argument.
    /// </summary>
    internal unsafe static void ᜀ(ᜂ.q* self, uint count)
    {
        ᜀ(self, count, (byte)0);
    }

    /// <summary>
    /// The byte range runs from begin at 12 to end at 16, so the size is their difference in bytes.
    /// tp reports a size of 0 as empty.
    /// </summary>
    internal unsafe static uint ᜀ(ᜂ.q* self)
    {
        uint result;
        result = (uint)(*((int*)((byte*)self + 16)) - *((int*)((byte*)self + 12)));
        return result;
    }

    [return: MarshalAs(UnmanagedType.U1)]
    internal unsafe static bool tp(ᜂ.q* self)
    {
        bool result;
        var flag = ᜀ(self) == 0u;
        result = flag;
        return result;
    }

    internal unsafe static byte* tk(ᜂ.q* self, uint index)
    {
        byte* result;
        // An index equal to the size is already out of range: with size 5, index 5 reaches ᜐ.
        if (index >= ᜀ(self))
        {
            ᜐ();
        }
        result = (byte*)*((int*)((byte*)self + 12)) + (int)index;
        return result;
    }

    /// <summary>
    /// The s holder starts null. tt reads the pointer without checking, ᜁ(s*) checks it first, and
    /// tu tests it for nonzero.
    /// </summary>
    internal unsafe static s* ᜀ(s* self)
    {
        s* result;
        *((int*)self) = 0;
        result = self;
        return result;
    }

    internal unsafe static void ts(s* self)
    {
        tv(self);
    }

    internal unsafe static ᜬ* tt(s* self)
    {
        ᜬ* result;
        var value = (ᜬ*)*((int*)self);
        result = value;
        return result;
    }

    internal unsafe static ᜬ* ᜁ(s* self)
    {
        // A null pointer passes a fixed negative code to ᜀ(int) before the stored value is
        // returned.
        if (*((int*)self) == 0)
        {
            ᜀ(-2147467261);
        }
        ᜬ* result = (ᜬ*)*((int*)self);
        return result;
    }

    [return: MarshalAs(UnmanagedType.U1)]
    internal unsafe static bool tu(s* self)
    {
        bool result;
        var flag = (*((int*)self)) != 0;
        result = flag;
        return result;
    }

    internal unsafe static t* ᜀ(t* self)
    {
        t* result;
        *((int*)self) = 0;
        result = self;
        return result;
    }

    internal unsafe static void tw(t* self)
    {
        ᜁ(self);
    }

    /// <summary>
    /// Releases the current pointer and zeroes the slot, then returns the slot's own address so a
    /// callee can write a new pointer into it.
    /// </summary>
    internal unsafe static u** tx(t* self)
    {
        ᜁ(self);
        *((int*)self) = 0;
        return (u**)self;
    }

    internal unsafe static u* ty(t* self)
    {
        if (*((int*)self) == 0)
        {
            ᜀ(-2147467261);
        }
        u* result = (u*)*((int*)self);
        return result;
    }

    /// <summary>
    /// The begin and end iterators of a v range are built from the pointers at 12 and 16 and tied
    /// to self as their container.
    /// </summary>
    internal unsafe static ᜂ.ᜰ* ᜀ(ᜂ.v* self, ᜂ.ᜰ* iterator)
    {
        ᜀ(iterator, *((int*)((byte*)self + 12)), (ᜂ.g*)self);
        ᜂ.ᜰ* result;
        result = iterator;
        return result;
    }

    internal unsafe static ᜂ.ᜰ* ᜁ(ᜂ.v* self, ᜂ.ᜰ* iterator)
    {
        ᜀ(iterator, *((int*)((byte*)self + 16)), (ᜂ.g*)self);
        ᜂ.ᜰ* result;
        result = iterator;
        return result;
    }

    internal unsafe static uint ua(ᜂ.v* self)
    {
        // Elements are 8 bytes wide, so 24 bytes between begin and end give a size of 3.
        return (uint)(*((int*)((byte*)self + 16)) - *((int*)((byte*)self + 12)) >> 3);
    }

    [return: MarshalAs(UnmanagedType.U1)]
    internal unsafe static bool ub(ᜂ.v* self)
    {
        bool result;
        var flag = ua(self) == 0u;
        result = flag;
        return result;
    }

    /// <summary>
    /// Advances through the ᜇ step, which moves the position 8 bytes.
    /// </summary>
    internal unsafe static ᜂ.ᜰ* uf(ᜂ.ᜰ* self)
    {
        ᜀ((ᜂ.ᜇ*)self);
        ᜂ.ᜰ* result;
        result = self;
        return result;
    }

    [return: MarshalAs(UnmanagedType.U1)]
    internal unsafe static bool ᜀ(ᜂ.ᜇ* self, ᜂ.ᜇ* other)
    {
        // Comparing iterators requires self to be attached and both to belong to the same
        // container; otherwise ᜐ is called before the positions at 4 are compared.
        if (!rk((ᜂ.h*)self) || !ᜀ((ᜂ.h*)self, (ᜂ.h*)other))
        {
            ᜐ();
        }
        var result = *((int*)((byte*)self + 4)) == *((int*)((byte*)other + 4));
        return result;
    }

    [return: MarshalAs(UnmanagedType.U1)]
    internal unsafe static bool ᜁ(ᜂ.ᜇ* self, ᜂ.ᜇ* other)
    {
        var result = !ᜀ(self, other);
        return result;
    }

    /// <summary>
    /// The begin and end iterators of an x range, built from the pointers at 12 and 16.
    /// </summary>
    internal unsafe static ᜂ.y* ᜀ(ᜂ.x* self, ᜂ.y* iterator)
    {
        ᜀ(iterator, *((int*)((byte*)self + 12)), (ᜂ.g*)self);
        ᜂ.y* result;
        result = iterator;
        return result;
    }

    internal unsafe static ᜂ.y* ᜁ(ᜂ.x* self, ᜂ.y* iterator)
    {
        ᜀ(iterator, *((int*)((byte*)self + 16)), (ᜂ.g*)self);
        ᜂ.y* result;
        result = iterator;
        return result;
    }

    /// <summary>
    /// Elements are 4 bytes wide: begin 0x1000 and end 0x1010 give 4.
    /// </summary>
    internal unsafe static uint um(ᜂ.x* self) => (uint)(*((int*)((byte*)self + 16)) - *((int*)((byte*)self + 12)) >> 2);

    [return: MarshalAs(UnmanagedType.U1)]
    internal unsafe static bool un(ᜂ.x* self)
    {
        bool result;
        var flag = um(self) == 0u;
        result = flag;
        return result;
    }

    /// <summary>
    /// Dereferencing and advancing a y iterator use the checked ᜉ forms.
    /// </summary>
    internal unsafe static uint* ᜀ(ᜂ.y* self)
    {
        uint* result;
        result = ᜀ((ᜂ.ᜉ*)self);
        return result;
    }

    internal unsafe static ᜂ.y* uo(ᜂ.y* self)
    {
        uz((ᜂ.ᜉ*)self);
        ᜂ.y* result;
        result = self;
        return result;
    }

    [return: MarshalAs(UnmanagedType.U1)]
    internal unsafe static bool ᜀ(ᜂ.ᜉ* self, ᜂ.ᜉ* other)
    {
        // Inequality is the negation of the checked ᜉ equality.
        var result = !ᜁ(self, other);
        return result;
    }

    internal unsafe static void ᜀ(ᜂ.ᝃ* self)
    {
        ᜀ((ᜂ.ᝊ*)self);
    }

    internal unsafe static void ᜀ(ᜂ.ᝅ* self)
    {
        ᜀ((ᜂ.ᝌ*)self);
    }

    /// <summary>
    /// These assignment forms return the left operand unchanged and read nothing from other.
    /// </summary>
    [SpecialName]
    internal unsafe static ᜂ.ab* ᜀ(ᜂ.ab* self, ᜂ.ab* other)
    {
        return self;
    }

    [SpecialName]
    internal unsafe static ᜂ.ᝀ* ᜀ(ᜂ.ᝀ* self, ᜂ.ᝀ* other)
    {
        return self;
    }

    /// <summary>
    /// Capacity is measured from begin to the capacity pointer at 20 in 8-byte steps, and is 0 when
    /// no buffer exists.
    /// </summary>
    internal unsafe static uint ue(ᜂ.v* self)
    {
        int num;
        if (*((int*)((byte*)self + 12)) == 0)
        {
            num = 0;
        }
        else
        {
            num = *((int*)((byte*)self + 20)) - *((int*)((byte*)self + 12)) >> 3;
        }
        uint result = (uint)num;
        return result;
    }

    /// <summary>
    /// All three pointers are cleared first, so every path that allocates nothing leaves an empty
    /// range. A count of 0 returns false.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    internal unsafe static bool uc(ᜂ.v* self, uint count)
    {
        *((int*)((byte*)self + 12)) = 0;
        *((int*)((byte*)self + 16)) = 0;
        *((int*)((byte*)self + 20)) = 0;
        bool result;
        if (count == 0u)
        {
            result = false;
        }
        else
        {
            // A count above us(self) calls ᜂ() and still reaches true with the pointers left null.
            if (us(self) < count)
            {
                ᜂ();
            }
            else
            {
                *((int*)((byte*)self + 12)) = (int)ᜀ((ᜂ.ᝂ*)((byte*)self + 8), count);
                *((int*)((byte*)self + 16)) = *((int*)((byte*)self + 12));
                *((int*)((byte*)self + 20)) = *((int*)((byte*)self + 12)) + (int)count * 8;
            }
            result = true;
        }
        return result;
    }

    /// <summary>
    /// Destroys the elements from begin to end, then returns the whole capacity to the allocator at
    /// 8 as an element count, (capacity minus begin) &gt;&gt; 3. Nulling the pointers afterwards
    /// makes a repeated call a no-op.
    /// </summary>
    internal unsafe static void ᜂ(ᜂ.v* self)
    {
        if (*((int*)((byte*)self + 12)) != 0)
        {
            ᜀ(self, *((int*)((byte*)self + 12)), *((int*)((byte*)self + 16)));
            ᜀ((ᜂ.ᝂ*)((byte*)self + 8), *((int*)((byte*)self + 12)), (uint)(*((int*)((byte*)self + 20)) - *((int*)((byte*)self + 12)) >> 3));
        }
        *((int*)((byte*)self + 12)) = 0;
        *((int*)((byte*)self + 16)) = 0;
        *((int*)((byte*)self + 20)) = 0;
    }

    internal unsafe static ᜂ.ᝂ* ᜀ(ᜂ.ᝂ* self)
    {
        return self;
    }

    [SpecialName]
    internal unsafe static ᜂ.ᝂ* ᜀ(ᜂ.ᝂ* self, ᜂ.ᝂ* other)
    {
        return self;
    }

    /// <summary>
    /// Advancing requires an attached iterator whose position is still below its container's end at
    /// 16. An iterator already at end reaches ᜐ; otherwise it moves 8 bytes.
    /// </summary>
    internal unsafe static ᜂ.ᜇ* ᜀ(ᜂ.ᜇ* self)
    {
        if (!rk((ᜂ.h*)self))
        {
            ᜐ();
        }
        if ((uint)*((int*)((byte*)self + 4)) >= (uint)*((int*)((byte*)rj((ᜂ.h*)self) + 16)))
        {
            ᜐ();
        }
        *((int*)((byte*)self + 4)) = *((int*)((byte*)self + 4)) + 8;
        ᜂ.ᜇ* result;
        result = self;
        return result;
    }

    /// <summary>
    /// Capacity of an x range in 4-byte steps, or 0 with no buffer.
    /// </summary>
    internal unsafe static uint ᜁ(ᜂ.x* self)
    {
        int num;
        if (*((int*)((byte*)self + 12)) == 0)
        {
            num = 0;
        }
        else
        {
            num = *((int*)((byte*)self + 20)) - *((int*)((byte*)self + 12)) >> 2;
        }
        uint result = (uint)num;
        return result;
    }

    /// <summary>
    /// Same scheme as uc with 4-byte elements: the limit comes from ᜂ(self), ᜃ() handles an
    /// oversized count, and the capacity pointer sits count*4 bytes past begin.
    /// </summary>
    [return: MarshalAs(UnmanagedType.U1)]
    internal unsafe static bool ᜀ(ᜂ.x* self, uint count)
    {
        *((int*)((byte*)self + 12)) = 0;
        *((int*)((byte*)self + 16)) = 0;
        *((int*)((byte*)self + 20)) = 0;
        bool result;
        if (count == 0u)
        {
            result = false;
        }
        else
        {
            if (ᜂ(self) < count)
            {
                ᜃ();
            }
            else
            {
                *((int*)((byte*)self + 12)) = (int)ᜀ((ᜂ.ᝄ*)((byte*)self + 8), count);
                *((int*)((byte*)self + 16)) = *((int*)((byte*)self + 12));
                *((int*)((byte*)self + 20)) = *((int*)((byte*)self + 12)) + (int)count * 4;
            }
            result = true;
        }
        return result;
    }

    /// <summary>
    /// Destroys the elements, frees the capacity through the allocator at 8 and clears the
    /// pointers, as ᜂ(v*) does for 8-byte elements.
    /// </summary>
    internal unsafe static void ux(ᜂ.x* self)
    {
        if (*((int*)((byte*)self + 12)) != 0)
        {
            ᜀ(self, *((int*)((byte*)self + 12)), *((int*)((byte*)self + 16)));
            ᜀ((ᜂ.ᝄ*)((byte*)self + 8), *((int*)((byte*)self + 12)), (uint)(*((int*)((byte*)self + 20)) - *((int*)((byte*)self + 12)) >> 2));
        }
        *((int*)((byte*)self + 12)) = 0;
        *((int*)((byte*)self + 16)) = 0;
        *((int*)((byte*)self + 20)) = 0;
    }

    /// <summary>
    /// Fills count copies of *value starting at first, then returns the address just past them:
    /// first 0x2000 with count 3 returns 0x200C.
    /// </summary>
    internal unsafe static uint* ᜀ(ᜂ.x* self, uint* first, uint count, uint* value)
    {
        ᜀ(first, count, value, (ᜂ.ᝄ*)((byte*)self + 8));
        var ptr = (uint*)((byte*)first + (int)(count * 4u));
        uint* result;
        result = ptr;
        return result;
    }

    internal unsafe static ᜂ.ᝄ* ᜀ(ᜂ.ᝄ* self)
    {
        ᜂ.ᝄ* result;
        result = self;
        return result;
    }

    [SpecialName]
    internal unsafe static ᜂ.ᝄ* ᜀ(ᜂ.ᝄ* self, ᜂ.ᝄ* other) => self;

    /// <summary>
    /// Initialises a y iterator through its ᜉ form with a position and an owning container.
    /// </summary>
    internal unsafe static ᜂ.y* ᜀ(ᜂ.y* self, uint* position, ᜂ.g* container)
    {
        ᜀ((ᜂ.ᜉ*)self, position, container);
        ᜂ.y* result;
        result = self;
        return result;
    }

    /// <summary>
    /// Dereferencing applies the same attached and below-end checks as advancing, then returns the
    /// position itself as the element pointer.
    /// </summary>
    internal unsafe static uint* ᜀ(ᜂ.ᜉ* self)
    {
        if (!rk((ᜂ.h*)self))
        {
            ᜐ();
        }
        if ((uint)*((int*)((byte*)self + 4)) >= (uint)*((int*)((byte*)rj((ᜂ.h*)self) + 16)))
        {
            ᜐ();
        }
        uint* result = (uint*)*((int*)((byte*)self + 4));
        return result;
    }

    /// <summary>
    /// Same checks, then steps 4 bytes to the next element.
    /// </summary>
    internal unsafe static ᜂ.ᜉ* uz(ᜂ.ᜉ* self)
    {
        if (!rk((ᜂ.h*)self))
        {
            ᜐ();
        }
        if ((uint)*((int*)((byte*)self + 4)) >= (uint)*((int*)((byte*)rj((ᜂ.h*)self) + 16)))
        {
            ᜐ();
        }
        *((int*)((byte*)self + 4)) = *((int*)((byte*)self + 4)) + 4;
        ᜂ.ᜉ* result;
        result = self;
        return result;
    }

    [return: MarshalAs(UnmanagedType.U1)]
    internal unsafe static bool ᜁ(ᜂ.ᜉ* self, ᜂ.ᜉ* other)
    {
        if (!rk((ᜂ.h*)self) || !ᜀ((ᜂ.h*)self, (ᜂ.h*)other))
        {
            ᜐ();
        }
        var result = *((int*)((byte*)self + 4)) == *((int*)((byte*)other + 4));
        return result;
    }

    /// <summary>
    /// Returns the block to ᜁ(void*); count is not used.
    /// </summary>
    internal unsafe static void ᜀ(ᜂ.ᝍ* self, ᜂ.f* pointer, uint count)
    {
        ᜁ((void*)pointer);
    }

    /// <summary>
    /// The begin and end iterators of a q byte range, built from its pointers at 12 and 16.
    /// </summary>
    internal unsafe static ᜂ.ᝎ* ᜀ(ᜂ.q* self, ᜂ.ᝎ* iterator)
    {
        ᜀ(iterator, *((int*)((byte*)self + 12)), (ᜂ.g*)self);
        ᜂ.ᝎ* result;
        result = iterator;
        return result;
    }

    internal unsafe static ᜂ.ᝎ* ᜁ(ᜂ.q* self, ᜂ.ᝎ* iterator)
    {
        ᜀ(iterator, *((int*)((byte*)self + 16)), (ᜂ.g*)self);
        ᜂ.ᝎ* result;
        result = iterator;
        return result;
    }

    /// <summary>
    /// The maximum element count comes from the allocator stored at offset 8.
    /// </summary>
    internal unsafe static uint ᜁ(ᜂ.q* self)
    {
        uint result;
        result = ᜀ((ᜂ.ab*)((byte*)self + 8));
        return result;
    }

    /// <summary>
    /// The typed null selects the byte overload of ᜀ, so count is taken as a number of bytes.
    /// </summary>
    internal unsafe static byte* ᜀ(ᜂ.ab* self, uint count)
    {
        var result = ᜀ(count, (byte*)null);
        return result;
    }
}
