internal unsafe partial class Module1
{
    /// <summary>
    /// Gives target the same 28-byte elements as source and returns target; self-assignment does
    /// nothing. The layout used here keeps a member at +8 that is passed to the allocation calls,
    /// the first element pointer at +12, the end of the used elements at +16 and the end of the
    /// reserved block at +20. With n the value ᜀ yields for source, n is compared with the same
    /// value for target and then with what adn yields. Existing elements are overwritten where that
    /// is possible, and the buffer is replaced only when neither comparison holds.
    /// </summary>
    internal static ᜂ.bv* AssignEntryVector(ᜂ.bv* target, ᜂ.bv* source)
    {
        ᜂ.ᜱ* middle;
        ᜂ.bv* result;
        if ((nint)target != (nint)source)
        {
            // When source yields zero, target is handed to ᜂ and nothing is copied.
            if (ᜀ(source) == 0u)
            {
                ᜂ(target);
            }
            else if (ᜀ(source) <= ᜀ(target))
            {
                // Source's range is copied over target's first elements, and the returned pointer
                // marks where that copy ended. Everything from there to target's old end goes to
                // ᜀ, and then the end pointer is set to first + n*28; for example, n = 2 puts it
                // 56 bytes past first.
                ᜂ.ᜱ* newLast = ᜀ(*(ᜂ.ᜱ**)((nint)source + 12), *(ᜂ.ᜱ**)((nint)source + 16), *(ᜂ.ᜱ**)((nint)target + 12));
                ᜀ(target, newLast, *(ᜂ.ᜱ**)((nint)target + 16));
                *(ᜂ.ᜱ**)((nint)target + 16) = (ᜂ.ᜱ*)((nint)(*(ᜂ.ᜱ**)((nint)target + 12)) + (int)ᜀ(source) * 28);
            }
            else if (ᜀ(source) <= adn(target))
            {
                // middle splits source at target's current count. With target holding 3 and source
                // 5, middle sits 84 bytes into source, the first 3 elements overwrite target's,
                // and the remaining 2 are built past target's old end by UninitializedCopy, whose
                // result becomes the new end.
                middle = (ᜂ.ᜱ*)((nint)(*(ᜂ.ᜱ**)((nint)source + 12)) + (int)(ᜀ(target) * 28u));
                ᜀ(*(ᜂ.ᜱ**)((nint)source + 12), middle, *(ᜂ.ᜱ**)((nint)target + 12));
                *(ᜂ.ᜱ**)((nint)target + 16) = UninitializedCopy(target, middle, *(ᜂ.ᜱ**)((nint)source + 16), *(ᜂ.ᜱ**)((nint)target + 16));
            }
            else
            {
                // Only an existing buffer is torn down. Its used range goes to ᜀ, and then the
                // block is handed back through the +8 member with its capacity in elements; a
                // 280-byte span between +12 and +20 gives 10.
                if (*(ᜂ.ᜱ**)((nint)target + 12) != null)
                {
                    ᜀ(target, *(ᜂ.ᜱ**)((nint)target + 12), *(ᜂ.ᜱ**)((nint)target + 16));
                    ᜀ((ᜂ.cq*)((nint)target + 8), *(ᜂ.ᜱ**)((nint)target + 12), (uint)(((nint)(*(ᜂ.ᜱ**)((nint)target + 20)) - (nint)(*(ᜂ.ᜱ**)((nint)target + 12))) / 28));
                }
                // Source's elements are copied in only when zc reports success for n.
                if (zc(target, ᜀ(source)))
                {
                    *(ᜂ.ᜱ**)((nint)target + 16) = UninitializedCopy(target, *(ᜂ.ᜱ**)((nint)source + 12), *(ᜂ.ᜱ**)((nint)source + 16), *(ᜂ.ᜱ**)((nint)target + 12));
                }
            }
        }
        result = target;
        return result;
    }

    /// <summary>
    /// Returns the pointer stored in the iterator. The tag only selects this overload and is never
    /// read.
    /// </summary>
    internal static ᜂ.bu* UnwrapIterator(ᜂ.bu** iterator, ᜂ.b tag)
    {
        ᜂ.bu* current = *iterator;
        return current;
    }

    /// <summary>
    /// Copies [first, last) front to back, one 52-byte record at a time through aan, and returns
    /// the position just past the last record written. An empty range returns destination
    /// unchanged, and the three tag parameters are not read. Because it moves forward, an
    /// overlapping destination must start at or before first.
    /// </summary>
    internal static ᜂ.bu* CopyRange(ᜂ.bu* first, ᜂ.bu* last, ᜂ.bu* destination, ᜂ.c category, ᜂ.ᜍ rangeTag, ᜂ.ᜌ checkTag)
    {
        ᜂ.bu* result;
        while ((nint)first != (nint)last)
        {
            aan(destination, first);
            destination = ((ᜂ.bu*)((nint)destination + 52));
            first = ((ᜂ.bu*)((nint)first + 52));
        }
        result = destination;
        return result;
    }

    /// <summary>
    /// Same as the 52-byte overload, for 28-byte entries.
    /// </summary>
    internal static ᜂ.ᜱ* UnwrapIterator(ᜂ.ᜱ** iterator, ᜂ.b tag)
    {
        ᜂ.ᜱ* current = *iterator;
        return current;
    }

    /// <summary>
    /// Forward copy of 28-byte entries through abj. It returns the end of the written range;
    /// copying 3 entries returns destination + 84.
    /// </summary>
    internal static ᜂ.ᜱ* CopyRange(ᜂ.ᜱ* first, ᜂ.ᜱ* last, ᜂ.ᜱ* destination, ᜂ.c category, ᜂ.ᜍ rangeTag, ᜂ.ᜌ checkTag)
    {
        ᜂ.ᜱ* result;
        while ((nint)first != (nint)last)
        {
            abj(destination, first);
            destination = ((ᜂ.ᜱ*)((nint)destination + 28));
            first = ((ᜂ.ᜱ*)((nint)first + 28));
        }
        result = destination;
        return result;
    }

    /// <summary>
    /// Copies [first, last) from the back: last and destination both step back 52 bytes before each
    /// AssignRecord. So destination names the end of the target range, and the return value is the
    /// start of what was written. Moving backward lets the target range overlap the tail of the
    /// source when it lies further along in memory.
    /// </summary>
    internal static ᜂ.bu* CopyRangeBackward(ᜂ.bu* first, ᜂ.bu* last, ᜂ.bu* destination, ᜂ.c category, ᜂ.ᜑ rangeTag, ᜂ.ᜌ checkTag)
    {
        ᜂ.bu* result;
        while ((nint)first != (nint)last)
        {
            last = ((ᜂ.bu*)((nint)last - 52));
            destination = ((ᜂ.bu*)((nint)destination - 52));
            AssignRecord(destination, last);
        }
        result = destination;
        return result;
    }

    /// <summary>
    /// The 28-byte version of the backward copy, assigning each entry with AssignEntry. With three
    /// entries the returned pointer is destination - 84.
    /// </summary>
    internal static ᜂ.ᜱ* CopyRangeBackward(ᜂ.ᜱ* first, ᜂ.ᜱ* last, ᜂ.ᜱ* destination, ᜂ.c category, ᜂ.ᜑ rangeTag, ᜂ.ᜌ checkTag)
    {
        ᜂ.ᜱ* result;
        while ((nint)first != (nint)last)
        {
            last = ((ᜂ.ᜱ*)((nint)last - 28));
            destination = ((ᜂ.ᜱ*)((nint)destination - 28));
            AssignEntry(destination, last);
        }
        result = destination;
        return result;
    }

    /// <summary>
    /// Builds copies of [first, last) in raw storage at destination by passing the range to ᜁ
    /// together with the vector's +8 member. It returns where the constructed range ends.
    /// </summary>
    internal static ᜂ.ᜱ* UninitializedCopy(ᜂ.bv* vector, ᜂ.ᜱ* first, ᜂ.ᜱ* last, ᜂ.ᜱ* destination)
    {
        ᜂ.ᜱ* result;
        result = ᜁ(first, last, destination, ((ᜂ.cq*)((nint)vector + 8)));
        return result;
    }

    /// <summary>
    /// Forwarding chain AssignRecord → AssignRecordCore → CopyRecord; the record copy itself
    /// happens in CopyRecord.
    /// </summary>
    internal static void AssignRecord(ᜂ.bu* target, ᜂ.bu* source)
    {
        AssignRecordCore(target, source);
        return;
    }

    /// <summary>
    /// Forwards through AssignEntryCore, which hands the pair to abm.
    /// </summary>
    internal static void AssignEntry(ᜂ.ᜱ* target, ᜂ.ᜱ* source)
    {
        AssignEntryCore(target, source);
        return;
    }

    internal static void AssignRecordCore(ᜂ.bu* target, ᜂ.bu* source)
    {
        CopyRecord(target, source);
        return;
    }

    internal static void AssignEntryCore(ᜂ.ᜱ* target, ᜂ.ᜱ* source)
    {
        abm(target, source);
        return;
    }

    /// <summary>
    /// Treats a 52-byte record as an entry at offset 0 followed by an entry list at offset 28, and
    /// assigns each part in turn. Copying a record onto itself is skipped.
    /// </summary>
    internal static void CopyRecord(ᜂ.bu* target, ᜂ.bu* source)
    {
        if ((nint)target != (nint)source)
        {
            AssignEntry(((ᜂ.ᜱ*)target), ((ᜂ.ᜱ*)source));
            AssignEntryList(((ᜂ.bv*)((nint)target + 28)), ((ᜂ.bv*)((nint)source + 28)));
        }
        return;
    }

    /// <summary>
    /// Forwards through AssignEntryListCore to aas.
    /// </summary>
    internal static void AssignEntryList(ᜂ.bv* target, ᜂ.bv* source)
    {
        AssignEntryListCore(target, source);
        return;
    }

    internal static void AssignEntryListCore(ᜂ.bv* target, ᜂ.bv* source)
    {
        aas(target, source);
        return;
    }

    [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
    internal static bool AllocatorsEqual(ᜂ.cq* left, ᜂ.cq* right)
    {
        bool equal;
        equal = true;
        return equal;
    }

    /// <summary>
    /// Exchanges the two stored pointers. When both arguments are the same address, nothing is
    /// written.
    /// </summary>
    internal static void SwapPointers(ᜂ.ᜱ** left, ᜂ.ᜱ** right)
    {
        ᜂ.ᜱ* temporary;
        if ((nint)left != (nint)right)
        {
            temporary = *left;
            *left = *right;
            *right = temporary;
        }
        return;
    }

    /// <summary>
    /// Copies the base part through AssignDescriptorBase, then the member at +20 through abo. It
    /// returns target so calls can be chained.
    /// </summary>
    internal static ᜁ.ᜥ* AssignDescriptor(ᜁ.ᜥ* target, ᜁ.ᜥ* source)
    {
        ᜁ.ᜥ* result;
        AssignDescriptorBase(((ᜁ.ᜡ*)target), ((ᜁ.ᜡ*)source));
        abo(((ᜂ.r*)((nint)target + 20)), ((ᜂ.r*)((nint)source + 20)));
        result = target;
        return result;
    }

    /// <summary>
    /// Copies the four int fields at +4 through +16. The word at offset 0 of target is left as it
    /// was.
    /// </summary>
    internal static ᜁ.ᜡ* AssignDescriptorBase(ᜁ.ᜡ* target, ᜁ.ᜡ* source)
    {
        ᜁ.ᜡ* result;
        *(int*)((nint)target + 4) = *(int*)((nint)source + 4);
        *(int*)((nint)target + 8) = *(int*)((nint)source + 8);
        *(int*)((nint)target + 12) = *(int*)((nint)source + 12);
        *(int*)((nint)target + 16) = *(int*)((nint)source + 16);
        result = target;
        return result;
    }

    /// <summary>
    /// Passes the entry, viewed as the 28-byte entry type, to aaz.
    /// </summary>
    internal static void ReleaseEntry(ᜁ.dm* entry)
    {
        aaz(((ᜂ.ᜱ*)entry));
        return;
    }

    [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
    internal static bool LoadWindowsMetafile(ᜁ.ᜄ* image)
    {
        bool loaded = false;
        if (*(int*)((nint)image + 4) == 0)
        {
            loaded = true;
        }
        else if (*(byte**)((nint)image + 176) != null)
        {
            *(void**)image = vu(*(uint*)((nint)image + 180), *(byte**)((nint)image + 176));
            // When vu fails, RepairMetafileEnd may rewrite the buffer with a closing record. vu is
            // tried a second time, on the new buffer, only when the repair reports a change.
            if (*(void**)image == null && RepairMetafileEnd(image))
            {
                *(void**)image = vu(*(uint*)((nint)image + 180), *(byte**)((nint)image + 176));
            }
            if (*(void**)image != null)
            {
                *(int*)((nint)image + 4) = 0;
                // Flag bit 1 or bit 13 at +140 sends the loaded image through ro.
                if (((*(int*)((nint)image + 140) >> 1) & 1) != 0 || ((*(int*)((nint)image + 140) >> 13) & 1) != 0)
                {
                    ro(image);
                }
                // Bit 11 (value 2048) marks the buffer at +176 as owned by the image. The buffer
                // is freed only when that bit is set, and the bit is cleared first; an unowned
                // buffer is just dropped.
                if (((*(int*)((nint)image + 140) >> 11) & 1) != 0)
                {
                    *(int*)((nint)image + 140) = *(int*)((nint)image + 140) & -2049;
                    FreeMemory(*(byte**)((nint)image + 176));
                }
                *(byte**)((nint)image + 176) = null;
                *(uint*)((nint)image + 180) = 0;
                loaded = true;
            }
        }
        return loaded;
    }

    [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
    internal static bool LoadEnhancedMetafile(ᜁ.ᜄ* image)
    {
        bool loaded = false;
        if (*(int*)((nint)image + 4) == 1)
        {
            loaded = true;
        }
        else if (*(byte**)((nint)image + 176) != null)
        {
            *(void**)image = vv(*(uint*)((nint)image + 180), *(byte**)((nint)image + 176));
            if (*(void**)image != null)
            {
                *(int*)((nint)image + 4) = 1;
                // The header result is not checked, so the handle is kept even when validation
                // fails, and the size fields then stay as they were.
                ReadEnhancedMetafileHeader(image, *(byte**)((nint)image + 176), *(uint*)((nint)image + 180));
                if (((*(int*)((nint)image + 140) >> 11) & 1) != 0)
                {
                    *(int*)((nint)image + 140) = *(int*)((nint)image + 140) & -2049;
                    FreeMemory(*(byte**)((nint)image + 176));
                }
                *(byte**)((nint)image + 176) = null;
                *(uint*)((nint)image + 180) = 0;
                loaded = true;
            }
        }
        return loaded;
    }

    [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
    internal static bool ReadEnhancedMetafileHeader(ᜁ.ᜄ* image, byte* data, uint size)
    {
        bf* header;
        double scale;
        bool valid;
        if (size < 108U)
        {
            valid = false;
        }
        else
        {
            header = ((bf*)data);
            if (*(int*)header == 1 && *(int*)((nint)header + 40) == 1179469088)
            {
                // The resolution at +24 is 25.4 times the int at +72 divided by the int at +80,
                // converted through ᜀ; 1920 and 508 give 96. If either int is zero, it falls back
                // to 300 and no division happens.
                if (*(int*)((nint)header + 72) != 0 && *(int*)((nint)header + 80) != 0)
                {
                    *(int*)((nint)image + 24) = ᜀ(25.4 * *(int*)((nint)header + 72) / *(int*)((nint)header + 80));
                }
                else
                {
                    *(int*)((nint)image + 24) = 300;
                }
                // The header ints at +24, +28, +32 and +36 are scaled by resolution/2540 and
                // stored at +8, +12, +16 and +20; at 96, a value of 2540 becomes 96. The unscaled
                // differences +32−+24 and +36−+28 go to +72 and +76.
                scale = *(int*)((nint)image + 24) / 2540d;
                *(int*)((nint)image + 12) = ᜀ((*(int*)((nint)header + 28) * scale));
                *(int*)((nint)image + 8) = ᜀ((*(int*)((nint)header + 24) * scale));
                *(int*)((nint)image + 20) = ᜀ((*(int*)((nint)header + 36) * scale));
                *(int*)((nint)image + 16) = ᜀ((*(int*)((nint)header + 32) * scale));
                *(int*)((nint)image + 68) = 8;
                *(int*)((nint)image + 72) = *(int*)((nint)header + 32) - *(int*)((nint)header + 24);
                *(int*)((nint)image + 76) = *(int*)((nint)header + 36) - *(int*)((nint)header + 28);
                valid = true;
            }
            else
            {
                valid = false;
            }
        }
        return valid;
    }

    /// <summary>
    /// Byte version of AssignEntryVector, with the same layout and the same three-way choice. Since
    /// elements are single bytes, counts equal byte lengths: a 10-byte source puts target's end 10
    /// bytes past its first. Self-assignment does nothing, and an empty source hands target to va.
    /// </summary>
    internal static ᜂ.q* AssignByteVector(ᜂ.q* target, ᜂ.q* source)
    {
        byte* middle;
        ᜂ.q* result;
        if ((nint)target != (nint)source)
        {
            if (ᜀ(source) == 0u)
            {
                va(target);
            }
            else if (ᜀ(source) <= ᜀ(target))
            {
                byte* newLast = ᜀ(*(byte**)((nint)source + 12), *(byte**)((nint)source + 16), *(byte**)((nint)target + 12));
                ᜀ(target, newLast, *(byte**)((nint)target + 16));
                *(byte**)((nint)target + 16) = *(byte**)((nint)target + 12) + ᜀ(source);
            }
            else if (ᜀ(source) <= ᜂ(target))
            {
                // middle splits source at target's current length. Bytes before it overwrite
                // target's, and the rest are appended after target's old end.
                middle = *(byte**)((nint)source + 12) + ᜀ(target);
                ᜀ(*(byte**)((nint)source + 12), middle, *(byte**)((nint)target + 12));
                *(byte**)((nint)target + 16) = UninitializedCopyBytes(target, middle, *(byte**)((nint)source + 16), *(byte**)((nint)target + 16));
            }
            else
            {
                // An existing buffer is passed to ᜀ and released through the +8 member with its
                // full reserved length (+20 minus +12) before tm is asked for room. Bytes are
                // copied only if tm succeeds.
                if (*(byte**)((nint)target + 12) != null)
                {
                    ᜀ(target, *(byte**)((nint)target + 12), *(byte**)((nint)target + 16));
                    ᜀ(((ᜂ.ab*)((nint)target + 8)), *(byte**)((nint)target + 12), (uint)(*(byte**)((nint)target + 20) - *(byte**)((nint)target + 12)));
                }
                if (tm(target, ᜀ(source)))
                {
                    *(byte**)((nint)target + 16) = UninitializedCopyBytes(target, *(byte**)((nint)source + 12), *(byte**)((nint)source + 16), *(byte**)((nint)target + 12));
                }
            }
        }
        result = target;
        return result;
    }

    /// <summary>
    /// Copies [first, last) into raw storage at destination through ᜁ with the vector's +8 member,
    /// and returns the end of the copied bytes.
    /// </summary>
    internal static byte* UninitializedCopyBytes(ᜂ.q* vector, byte* first, byte* last, byte* destination)
    {
        byte* result;
        result = ᜁ(first, last, destination, ((ᜂ.ab*)((nint)vector + 8)));
        return result;
    }

    /// <summary>
    /// Releases memory through lc. A null pointer, or a null lc, makes this a no-op, so callers may
    /// pass buffers that might be null.
    /// </summary>
    internal static void FreeMemory(void* memory)
    {
        if ((memory != null) && (lc != null))
        {
            ᜀ(lc, 0u, memory);
        }
        return;
    }

    /// <summary>
    /// Passes storage to ᜀ.
    /// </summary>
    internal static void ReleaseStorage(ᜁ.ᜠ* storage)
    {
        ᜀ(storage);
        return;
    }

    /// <summary>
    /// Releases the handle at +8 through rf only when it is non-zero, then zeroes it. The fields at
    /// +12, +16 and +20 are zeroed even when there was no handle.
    /// </summary>
    internal static void ClearPrimaryStorage(ᜁ.ᜠ* storage)
    {
        if (*(int*)((nint)storage + 8) != 0)
        {
            rf(*(int*)((nint)storage + 8));
            *(int*)((nint)storage + 8) = 0;
        }
        *(int*)((nint)storage + 20) = 0;
        *(int*)((nint)storage + 16) = 0;
        *(int*)((nint)storage + 12) = 0;
        return;
    }

    /// <summary>
    /// Runs ᜄ on storage first and then ReleaseStorage.
    /// </summary>
    internal static void ReleaseAllStorage(ᜁ.ᜠ* storage)
    {
        ᜄ(storage);
        ReleaseStorage(storage);
        return;
    }

    /// <summary>
    /// Unlike ClearPrimaryStorage, a zero handle at +24 returns early and leaves +28 and +32
    /// untouched. Otherwise the handle goes to rf and all three fields are zeroed.
    /// </summary>
    internal static void ClearSecondaryStorage(ᜁ.ᜠ* storage)
    {
        if (*(int*)((nint)storage + 24) == 0)
        {
            return;
        }
        rf(*(int*)((nint)storage + 24));
        *(int*)((nint)storage + 24) = 0;
        *(int*)((nint)storage + 32) = 0;
        *(int*)((nint)storage + 28) = 0;
        return;
    }

    /// <summary>
    /// Sets up the entry at offset 0 and the byte vector at +28. It then writes the defaults: -1 at
    /// +52, 100 at +56, eight zero bytes at +60, and the descriptor at +68 through ᜂ.
    /// </summary>
    internal static void InitializeItem(ᜁ.bg* item)
    {
        ᜁ(((ᜂ.ᜱ*)item));
        va(((ᜂ.q*)((nint)item + 28)));
        *(int*)((nint)item + 52) = -1;
        *(short*)((nint)item + 56) = 100;
        ᜀ(((void*)((nint)item + 60)), 0, 8u);
        ᜂ(((ᜁ.ᜥ*)((nint)item + 68)));
        return;
    }

    /// <summary>
    /// Passes all three arguments unchanged to aed and returns its result.
    /// </summary>
    internal static int ForwardToNative(void* first, int value, void* second)
    {
        int result;
        result = aed(first, value, second);
        return result;
    }

    /// <summary>
    /// Hands the int at +4 of the resource to afm; the resource memory itself is not freed here.
    /// </summary>
    internal static void ReleaseNativeHandle(ᜁ.du* resource)
    {
        afm(*(int*)((nint)resource + 4));
        return;
    }

    /// <summary>
    /// Both Destroy overloads view their argument as the shared resource type and pass it to ᜁ.
    /// </summary>
    internal static void Destroy(ᜁ.dv* resource)
    {
        ᜁ(((ᜁ.du*)resource));
        return;
    }

    internal static void Destroy(ᜁ.dx* resource)
    {
        ᜁ(((ᜁ.du*)resource));
        return;
    }

    /// <summary>
    /// Returns the pointer whose target is larger. On a tie it returns left, so 5 and 5 gives left.
    /// </summary>
    internal static uint* MaxOf(uint* left, uint* right)
    {
        uint* larger;
        if (*left < *right)
        {
            larger = right;
        }
        else
        {
            larger = left;
        }
        uint* result;
        result = larger;
        return result;
    }

    /// <summary>
    /// Per-record callback. It reads the 16-bit function number at +4 and the first 16-bit
    /// parameter at +6, and returns 1 except in one case.
    /// </summary>
    internal static int EnumMetafileRecord(ᜪ* deviceContext, ee* handleTable, ef* record, int objectCount, int data)
    {
        int function;
        int result;
        result = 1;
        function = *(ushort*)((nint)record + 4);
        // For function 564 the parameter indexes the handle table in 4-byte slots; index 2 reads
        // the slot 8 bytes in. That handle is passed to ᜀ with 1.
        if (function == 564)
        {
            ᜀ(deviceContext, *(int*)((nint)handleTable + *(ushort*)((nint)record + 6) * 4), 1);
        }
        else if (function == 38 || function == 1062)
        {
            // Functions 38 and 1062 with parameter 9 are not played and give 0. With any other
            // parameter the record is passed to ᜀ.
            if (*(ushort*)((nint)record + 6) != 9)
            {
                ᜀ(deviceContext, handleTable, record, (uint)objectCount);
            }
            else
            {
                result = 0;
            }
        }
        else if (function == 1574)
        {
            // Function 1574 with parameter 9 is also skipped, but the result stays 1.
            if (*(ushort*)((nint)record + 6) != 9)
            {
                ᜀ(deviceContext, handleTable, record, (uint)objectCount);
            }
        }
        else
        {
            ᜀ(deviceContext, handleTable, record, (uint)objectCount);
        }
        return result;
    }

    /// <summary>
    /// Writes the values ᜀ gives for indices 88 and 90 of the context into the first two ints of
    /// resolution. Without a context, one is obtained from ᜀ(0) and handed back through ᜀ(0,
    /// context) afterwards. A caller's context is never released here.
    /// </summary>
    internal static void GetDeviceResolution(ᜁ.ᜄ* image, ᜪ* deviceContext, ᝠ* resolution)
    {
        ᜪ* context;
        context = deviceContext;
        if (deviceContext == null)
        {
            context = ᜀ(0);
        }
        *(int*)resolution = ᜀ(context, 88);
        *(int*)((nint)resolution + 4) = ᜀ(context, 90);
        if ((nint)context != (nint)deviceContext)
        {
            ᜀ(0, context);
        }
        return;
    }

    [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
    internal static bool DrawEmbeddedBitmap(ᜁ.ᜄ* image, ᜧ* drawInfo)
    {
        ᜅ.eg* stretchDib;
        ᜅ.em* dibStretchBlt;
        ᜅ.eh* dibBitBlt;
        byte* bitmapBits;
        ef* record;
        bool modeChanged, drawn;
        byte* metafileBits = null;
        drawn = false;
        modeChanged = false;
        // Of the flags at +34, bit 2 is passed along when the mode is applied, and bit 8 decides
        // whether the mode is applied at all.
        bool modeOption = (*(int*)((nint)drawInfo + 34) & 2) != 0;
        bool changeMode = (*(int*)((nint)drawInfo + 34) & 8) != 0;
        // Bit 2 of the image flags at +200 sends the context through ᜁ with 4, even when no bitmap
        // is found.
        if ((*(int*)((nint)image + 200) & 2) != 0)
        {
            ᜁ(*(ᜪ**)drawInfo, 4);
        }
        uint colorCount;
        if (*(bi**)image != null)
        {
            // A separate copy of the metafile bytes is taken here, and it is freed at the end
            // whether or not anything was drawn.
            metafileBits = ((byte*)GetMetafileBits(image, *(bi**)image));
            uint metafileSize = metafileBits != null ? ᜀ(*(bi**)image, 0u, 0) : 0u;
            int recordOffset = *(int*)((nint)image + 228);
            // The offset must be non-negative and leave room for the 6-byte record header (32-bit
            // size plus 16-bit function) inside the metafile size.
            if (metafileBits != null && recordOffset >= 0 && (ulong)recordOffset + 6UL <= metafileSize)
            {
                record = ((ef*)((nint)metafileBits + recordOffset));
                ulong recordLimit = (ulong)metafileSize - (ulong)recordOffset;
                // recordLimit is the smaller of the bytes left and the record's own size in 16-bit
                // words times 2. A record claiming 40 words with 100 bytes left gets 80, so no
                // later check can reach past the buffer.
                if ((ulong)(*(uint*)record) * 2UL < recordLimit)
                {
                    recordLimit = (ulong)(*(uint*)record) * 2UL;
                }
                switch (*(ushort*)((nint)record + 4))
                {
                    case 2368:
                        dibBitBlt = ((ᜅ.eh*)record);
                        if (recordLimit < 62UL)
                        {
                            break;
                        }
                        // With the used-colors field zero and a bit count of 1 to 8, the palette
                        // has 2^bits entries; 8 bits gives 256 entries of 4 bytes. Otherwise the
                        // field's own value is used.
                        if (*(int*)((nint)dibBitBlt + 54) == 0 && *(ushort*)((nint)dibBitBlt + 36) <= 8 && *(ushort*)((nint)dibBitBlt + 36) != 0)
                        {
                            colorCount = 1u << *(ushort*)((nint)dibBitBlt + 36);
                        }
                        else
                        {
                            colorCount = (uint)(*(int*)((nint)dibBitBlt + 54));
                        }
                        // In this kind the bitmap header sits 22 bytes into the record. Drawing
                        // goes ahead only when the header, palette and pixel rows all fit within
                        // recordLimit.
                        if (!DibFitsRecord(record, recordLimit, 22, colorCount))
                        {
                            break;
                        }
                        // Pixels follow the record header, the 40-byte bitmap header and the
                        // palette.
                        bitmapBits = ((byte*)((nint)dibBitBlt + 62 + (int)(colorCount * 4u)));
                        if (changeMode)
                        {
                            modeChanged = true;
                            // The mode is applied only once drawing is certain, and modeChanged
                            // makes sure it is restored after the switch.
                            ᜀ(image, *(ᜪ**)drawInfo, ᜁ.ᜄ.ᜂ.ᜀ.Apply, modeOption, *(ushort*)((nint)drawInfo + 32));
                        }
                        // Draws into the destination rectangle from source origin 0,0, with the
                        // source size taken from +232 and +236 of the image.
                        ᜀ(*(ᜪ**)drawInfo, *(int*)((nint)drawInfo + 8), *(int*)((nint)drawInfo + 12), *(int*)((nint)drawInfo + 16) - *(int*)((nint)drawInfo + 8), *(int*)((nint)drawInfo + 20) - *(int*)((nint)drawInfo + 12), 0, 0, *(int*)((nint)image + 232), *(int*)((nint)image + 236), ((void*)bitmapBits), ((ei*)((nint)dibBitBlt + 22)), 0U, 13369376U);
                        drawn = true;
                        break;
                    case 2881:
                        dibStretchBlt = ((ᜅ.em*)record);
                        // This kind needs at least 66 bytes and keeps its bitmap header at 26. The
                        // source rectangle comes from the 16-bit values at +16 down to +10.
                        if (recordLimit < 66UL)
                        {
                            break;
                        }
                        if (*(int*)((nint)dibStretchBlt + 58) == 0 && *(ushort*)((nint)dibStretchBlt + 40) <= 8 && *(ushort*)((nint)dibStretchBlt + 40) != 0)
                        {
                            colorCount = 1u << *(ushort*)((nint)dibStretchBlt + 40);
                        }
                        else
                        {
                            colorCount = (uint)(*(int*)((nint)dibStretchBlt + 58));
                        }
                        if (!DibFitsRecord(record, recordLimit, 26, colorCount))
                        {
                            break;
                        }
                        bitmapBits = ((byte*)((nint)dibStretchBlt + 66 + (int)(colorCount * 4u)));
                        if (changeMode)
                        {
                            modeChanged = true;
                            ᜀ(image, *(ᜪ**)drawInfo, ᜁ.ᜄ.ᜂ.ᜀ.Apply, modeOption, *(ushort*)((nint)drawInfo + 32));
                        }
                        ᜀ(*(ᜪ**)drawInfo, *(int*)((nint)drawInfo + 8), *(int*)((nint)drawInfo + 12), *(int*)((nint)drawInfo + 16) - *(int*)((nint)drawInfo + 8), *(int*)((nint)drawInfo + 20) - *(int*)((nint)drawInfo + 12), *(short*)((nint)dibStretchBlt + 16), *(short*)((nint)dibStretchBlt + 14), *(short*)((nint)dibStretchBlt + 12), *(short*)((nint)dibStretchBlt + 10), ((void*)bitmapBits), ((ei*)((nint)dibStretchBlt + 26)), 0U, 13369376U);
                        drawn = true;
                        break;
                    case 3907:
                        stretchDib = ((ᜅ.eg*)record);
                        // This kind needs 68 bytes and keeps its header at 28. It also passes the
                        // 16-bit value at +10 where the other kinds pass 0.
                        if (recordLimit < 68UL)
                        {
                            break;
                        }
                        if (*(int*)((nint)stretchDib + 60) == 0 && *(ushort*)((nint)stretchDib + 42) <= 8 && *(ushort*)((nint)stretchDib + 42) != 0)
                        {
                            colorCount = 1u << *(ushort*)((nint)stretchDib + 42);
                        }
                        else
                        {
                            colorCount = (uint)(*(int*)((nint)stretchDib + 60));
                        }
                        if (!DibFitsRecord(record, recordLimit, 28, colorCount))
                        {
                            break;
                        }
                        bitmapBits = ((byte*)((nint)stretchDib + 68 + (int)(colorCount * 4u)));
                        if (changeMode)
                        {
                            modeChanged = true;
                            ᜀ(image, *(ᜪ**)drawInfo, ᜁ.ᜄ.ᜂ.ᜀ.Apply, modeOption, *(ushort*)((nint)drawInfo + 32));
                        }
                        ᜀ(*(ᜪ**)drawInfo, *(int*)((nint)drawInfo + 8), *(int*)((nint)drawInfo + 12), *(int*)((nint)drawInfo + 16) - *(int*)((nint)drawInfo + 8), *(int*)((nint)drawInfo + 20) - *(int*)((nint)drawInfo + 12), *(short*)((nint)stretchDib + 18), *(short*)((nint)stretchDib + 16), *(short*)((nint)stretchDib + 14), *(short*)((nint)stretchDib + 12), ((void*)bitmapBits), ((ei*)((nint)stretchDib + 28)), ((uint)(*(ushort*)((nint)stretchDib + 10))), 13369376U);
                        drawn = true;
                        break;
                }
                // Restoring uses the fixed arguments false and 100, not the values used when the
                // mode was applied.
                if (modeChanged)
                {
                    ᜀ(image, *(ᜪ**)drawInfo, ᜁ.ᜄ.ᜂ.ᜀ.Restore, false, (ushort)100);
                }
            }
        }
        FreeMemory(((void*)metafileBits));
        bool result;
        result = drawn;
        return result;
    }

    /// <summary>
    /// Checks that a bitmap header at headerOffset, its palette of colorCount entries and its pixel
    /// data all fit within limit bytes of the record. Sums are done in 64 bits, so a huge
    /// colorCount cannot wrap around.
    /// </summary>
    private static bool DibFitsRecord(ef* record, ulong limit, int headerOffset, uint colorCount)
    {
        ulong bitsOffset = (ulong)headerOffset + 40UL + (ulong)colorCount * 4UL;
        if ((ulong)headerOffset + 40UL > limit || bitsOffset > limit)
        {
            return false;
        }
        ulong available = limit - bitsOffset;
        byte* header = (byte*)((nint)record + headerOffset);
        int compression = *(int*)((nint)header + 16);
        if (compression == 0 || compression == 3)
        {
            long width = *(int*)((nint)header + 4);
            long height = *(int*)((nint)header + 8);
            if (width < 0)
            {
                width = -width;
            }
            if (height < 0)
            {
                height = -height;
            }
            // For compression 0 or 3, each row is padded to 4 bytes: width 100 at 24 bits gives
            // (2400+31)/32*4 = 300, so height 50 needs 15000 bytes. Dividing available by height
            // rather than multiplying avoids overflow. Negative sizes count by magnitude, and a
            // height of 0 always fits.
            ulong stride = (((ulong)width * *(ushort*)((nint)header + 14) + 31UL) / 32UL) * 4UL;
            return height == 0 || stride <= available / (ulong)height;
        }
        // Other compressions are not sized from the dimensions; the size field at +20 of the
        // header is checked instead.
        return *(uint*)((nint)header + 20) <= available;
    }

    /// <summary>
    /// Returns a newly allocated copy of the metafile bytes, which the caller frees with
    /// FreeMemory. It returns null when rg does not give 9, the size reported by the first ᜀ call
    /// (no buffer) is 0, or the filling call returns 0.
    /// </summary>
    internal static void* GetMetafileBits(ᜁ.ᜄ* image, bi* metafile)
    {
        void* result;
        if (rg(((void*)metafile)) != 9u)
        {
            result = null;
        }
        else
        {
            byte* buffer;
            uint size = ᜀ(metafile, 0u, 0);
            if (size == 0u)
            {
                result = null;
            }
            else
            {
                buffer = ((byte*)ᜀ(size));
                if (ᜀ(metafile, size, ((void*)buffer)) == 0u)
                {
                    FreeMemory(((void*)buffer));
                    result = null;
                }
                else
                {
                    result = ((void*)buffer);
                }
            }
        }
        return result;
    }

    [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
    internal static bool CopyMetafileBits(ᜁ.ᜄ* image, bi* metafile, byte* buffer)
    {
        bool copied;
        uint size = ᜀ(metafile, 0u, 0);
        if (size == 0u)
        {
            copied = false;
        }
        else if (ᜀ(metafile, size, ((void*)buffer)) == 0u)
        {
            copied = false;
        }
        else
        {
            copied = true;
        }
        return copied;
    }

    /// <summary>
    /// Enhanced version of GetMetafileBits: it requires rg to give 13. size is written whenever
    /// that check passes, including when it is 0.
    /// </summary>
    internal static byte* GetEnhancedMetafileBits(ᜁ.ᜄ* image, ᝯ* metafile, uint* size)
    {
        byte* result;
        if (rg(((void*)metafile)) != 13u)
        {
            result = null;
        }
        else
        {
            *size = ᜀ(metafile, 0u, 0);
            if (*size == 0u)
            {
                result = null;
            }
            else
            {
                byte* buffer = ((byte*)ᜀ(*size));
                if (ᜀ(metafile, *size, buffer) == 0u)
                {
                    FreeMemory(((void*)buffer));
                    result = null;
                }
                else
                {
                    result = buffer;
                }
            }
        }
        return result;
    }

    [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
    internal static bool CopyEnhancedMetafileBits(ᜁ.ᜄ* image, ᝯ* metafile, byte* buffer)
    {
        bool copied;
        uint size = ᜀ(metafile, 0u, 0);
        if (size == 0u)
        {
            copied = false;
        }
        else if (ᜀ(metafile, size, buffer) == 0u)
        {
            copied = false;
        }
        else
        {
            copied = true;
        }
        return copied;
    }

    /// <summary>
    /// Copies the handle through ᜀ(metafile, 0) and returns the copy. With store set, any handle
    /// already at offset 0 is passed to ᜀ, the copy takes its place, and the kind at +4 becomes 1,
    /// so the image owns it; otherwise the caller does.
    /// </summary>
    internal static ᝯ* CopyEnhancedMetafile(ᜁ.ᜄ* image, ᝯ* metafile, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)] bool store)
    {
        ᝯ* copy;
        ᝯ* result;
        copy = ᜀ(metafile, 0);
        if (store)
        {
            if (*(ᝯ**)image != null)
            {
                ᜀ(*(ᝯ**)image);
            }
            *(ᝯ**)image = copy;
            *(int*)((nint)image + 4) = 1;
        }
        result = copy;
        return result;
    }

    [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)]
    internal static bool RepairMetafileEnd(ᜁ.ᜄ* image)
    {
        uint totalSize, recordEnd;
        ef* record;
        uint offset;
        ហ* header;
        void* copy;
        byte* bits;
        bool changed = false;
        uint recordSize, lastRecordStart;
        bool hasEndRecord;
        // Buffers of 18 bytes or fewer are left alone.
        if (*(byte**)((nint)image + 176) == null || *(uint*)((nint)image + 180) <= 18U)
        {
            return changed;
        }
        recordEnd = 0u;
        hasEndRecord = false;
        bits = *(byte**)((nint)image + 176);
        header = ((ហ*)bits);
        totalSize = *(uint*)((nint)header + 6) * 2u;
        if (totalSize < *(uint*)((nint)image + 180))
        {
            totalSize = *(uint*)((nint)image + 180);
        }
        lastRecordStart = totalSize - 6U;
        offset = *(ushort*)((nint)header + 2) * 2u;
        if (offset < 18U || totalSize < 18U)
        {
            return changed;
        }
        // Walks records from the end of the header. It stops on a record shorter than 6 bytes, on
        // the first function-0 record, on a record starting in the last 6 bytes, or on one ending
        // past totalSize.
        while (offset <= lastRecordStart)
        {
            record = ((ef*)((nint)bits + (int)offset));
            recordSize = *(uint*)record * 2u;
            if (recordSize < 6U)
            {
                break;
            }
            if (*(ushort*)((nint)record + 4) == 0)
            {
                // An existing closing record only has its size corrected to 3 words; no
                // reallocation follows.
                if (*(int*)record != 3)
                {
                    *(int*)record = 3;
                    changed = true;
                }
                hasEndRecord = true;
                break;
            }
            if (offset >= lastRecordStart)
            {
                break;
            }
            recordEnd = offset + recordSize;
            // A record running past the end discards recordEnd, so nothing is appended.
            if (recordEnd > totalSize)
            {
                recordEnd = 0u;
                break;
            }
            offset = recordEnd;
        }
        // Nothing is rebuilt when a closing record exists or when no record was completed.
        if (hasEndRecord || recordEnd == 0u)
        {
            return changed;
        }
        // Records ending at byte 100 give a 106-byte copy: the first 100 bytes are copied, a
        // closing record fills the last 6, and the header total becomes 53 words. Any trailing
        // record the walk stopped on is dropped. The old buffer is freed only if it was owned, and
        // bit 11 marks the new one as owned.
        totalSize = recordEnd + 6u;
        copy = ᜀ(totalSize);
        ᜀ(copy, bits, recordEnd);
        if (((*(int*)((nint)image + 140) >> 11) & 1) != 0)
        {
            FreeMemory(bits);
        }
        *(uint*)((nint)image + 180) = totalSize;
        *(byte**)((nint)image + 176) = ((byte*)copy);
        header = ((ហ*)copy);
        *(int*)((nint)header + 6) = ((int)(totalSize / 2u));
        record = ((ef*)((nint)copy + (int)recordEnd));
        *(int*)record = 3;
        *(short*)((nint)record + 4) = 0;
        *(int*)((nint)image + 140) = *(int*)((nint)image + 140) | 2048;
        changed = true;
        return changed;
    }

    /// <summary>
    /// Fills a 40-byte bitmap header in a 44-byte temporary block, passes it to ᜀ with the context
    /// and bits, and frees it right afterwards. If allocation fails, it returns null without
    /// calling ᜀ.
    /// </summary>
    internal static ᜫ* CreateDibSection(int width, int height, int bitCount, byte** bits, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.U1)] bool topDown, ᜪ* deviceContext)
    {
        ei* header;
        int signedHeight;
        ᜫ* bitmap = null;
        header = ((ei*)ᜀ(44U));
        if (header != null)
        {
            *(int*)header = 40;
            *(int*)((nint)header + 4) = width;
            // The sign of height is discarded and set from topDown: 480 or -480 becomes -480 when
            // topDown is true, and 480 otherwise.
            if (topDown)
            {
                int absoluteHeight;
                if (height < 0)
                {
                    absoluteHeight = -height;
                }
                else
                {
                    absoluteHeight = height;
                }
                signedHeight = -absoluteHeight;
            }
            else
            {
                int absoluteHeight;
                if (height < 0)
                {
                    absoluteHeight = -height;
                }
                else
                {
                    absoluteHeight = height;
                }
                signedHeight = absoluteHeight;
            }
            *(int*)((nint)header + 8) = signedHeight;
            *(short*)((nint)header + 12) = 1;
            *(short*)((nint)header + 14) = ((short)bitCount);
            *(int*)((nint)header + 16) = 0;
            // One plane, the given bit count and compression 0 are written before this call.
            bitmap = ᜀ(deviceContext, header, 0U, ((void**)bits), 0, 0U);
            FreeMemory(((void*)header));
        }
        ᜫ* result;
        result = bitmap;
        return result;
    }

    /// <summary>
    /// Copies size bytes, starting offset bytes into source, into a block from ᜀ(8194, size), and
    /// returns the block after adz for the caller to own. errorCode is zeroed first, so a null
    /// source or zero size gives null with code 0. Allocation or lock failure sets the code to ᜀ(3,
    /// 15, 0).
    /// </summary>
    internal static void* CopyToGlobalMemory(ᜁ.ᜄ* image, byte* source, uint size, uint* errorCode, uint offset)
    {
        void* memory = null;
        void* result;
        byte* locked = null;
        *errorCode = 0;
        if (source == null)
        {
            result = null;
        }
        else if (size == 0u)
        {
            result = null;
        }
        else
        {
            memory = ᜀ(8194U, size);
            if (memory == null)
            {
                *errorCode = (uint)ᜀ(3U, 15U, 0U);
                result = null;
            }
            else
            {
                locked = ((byte*)ᜂ(memory));
                if (locked == null)
                {
                    *errorCode = (uint)ᜀ(3U, 15U, 0U);
                    // When ᜂ yields no pointer, the block goes to ady and null is returned instead
                    // of the block.
                    ady(memory);
                    result = null;
                }
                else
                {
                    ᜀ(((void*)locked), ((void*)((nint)source + (int)offset)), size);
                    adz(memory);
                    result = memory;
                }
            }
        }
        return result;
    }

    /// <summary>
    /// Tests the leading bytes in a fixed order and returns the first match; data starting with 66,
    /// 77 is Bmp whatever follows. Reaching the last test reads an int at offset 40, so that path
    /// needs at least 44 bytes.
    /// </summary>
    internal static ᜁ.ដ.ᜀ DetectImageFormat(byte* data)
    {
        ᜁ.ដ.ᜀ format;
        if (*data == 66 && *(byte*)((nint)data + 1) == 77)
        {
            format = ᜁ.ដ.ᜀ.Bmp;
        }
        else if (*(int*)data == 2771273 || *(int*)data == 704662861)
        {
            format = ᜁ.ដ.ᜀ.Tiff;
        }
        else if (*(int*)data == -1698247209)
        {
            format = ᜁ.ដ.ᜀ.Wmf;
        }
        else if (*data == 71 && *(byte*)((nint)data + 1) == 73 && *(byte*)((nint)data + 2) == 70 && *(byte*)((nint)data + 3) == 56)
        {
            format = ᜁ.ដ.ᜀ.Gif;
        }
        else if (*data == 255 && *(byte*)((nint)data + 1) == 216 && *(byte*)((nint)data + 2) == 255)
        {
            format = ᜁ.ដ.ᜀ.Jpeg;
        }
        else if (*(int*)data == 1196314761 && *(int*)((nint)data + 4) == 169478669)
        {
            format = ᜁ.ដ.ᜀ.Png;
        }
        else if (*(int*)data == 1 && *(int*)((nint)data + 40) == 1179469088)
        {
            format = ᜁ.ដ.ᜀ.Emf;
        }
        else
        {
            format = ᜁ.ដ.ᜀ.Unknown;
        }
        return format;
    }
}
