using System.Runtime.InteropServices;

internal partial class Module1 {
    internal static unsafe uint MaxSize(Std.PairVector* vector) {
        uint result = MaxSize((Std.PairAllocator*)((nint)vector + 8));
        return result;
    }

    internal static unsafe int Difference(Std.PairConstIterator* left, Std.PairConstIterator* right) {
        if (!HasContainer((Std.IteratorBase*)left) || !IsCompatible((Std.IteratorBase*)left, (Std.IteratorBase*)right)) {
            InvalidParameter();
        }
        // The byte distance is shifted after subtracting, giving a count of 8-byte elements.
        // Pointers 24 bytes apart give 3, and a negative distance stays negative.
        int count = *(int*)((nint)left + 4) - *(int*)((nint)right + 4) >> 3;
        return count;
    }

    internal static unsafe uint MaxSize(Std.UIntVector* vector) {
        uint result = MaxSize((Std.UIntAllocator*)((nint)vector + 8));
        return result;
    }

    internal static unsafe void Destroy(Std.UIntVector* vector, uint* first, uint* last) {
        Destroy(first, last, (Std.UIntAllocator*)((nint)vector + 8));
    }

    internal static unsafe void Deallocate(Std.UIntAllocator* allocator, uint* pointer, uint count) {
        OperatorDelete((void*)pointer);
    }

    internal static unsafe uint* Allocate(Std.UIntAllocator* allocator, uint count) {
        uint* block = Allocate(count, (uint*)null);
        return block;
    }

    internal static unsafe Std.UIntConstIterator* Construct(Std.UIntConstIterator* iterator, uint* pointer, Std.Container* container) {
        Construct((Std.UIntIteratorBase*)iterator);
        // The pointer must lie from the container's first element (offset 12) through its last
        // (offset 16) inclusive. The one-past-end position is accepted, and a null container is
        // rejected.
        if (container == null || (uint)(*(int*)((nint)container + 12)) > (nuint)(nint)pointer || !((nuint)(nint)pointer <= (uint)(*(int*)((nint)container + 16)))) {
            InvalidParameter();
        }
        Adopt((Std.IteratorBase*)iterator, container);
        *(int*)((nint)iterator + 4) = (int)pointer;
        return iterator;
    }

    internal static unsafe int Difference(Std.UIntConstIterator* left, Std.UIntConstIterator* right) {
        if (!HasContainer((Std.IteratorBase*)left) || !IsCompatible((Std.IteratorBase*)left, (Std.IteratorBase*)right)) {
            InvalidParameter();
        }
        // Same as the pair version but with 4-byte elements: 12 bytes apart gives 3.
        int count = *(int*)((nint)left + 4) - *(int*)((nint)right + 4) >> 2;
        return count;
    }

    internal static unsafe Std.PairIteratorBase* Construct(Std.PairIteratorBase* iterator) {
        Construct((Std.PairIteratorBaseCore*)iterator);
        return iterator;
    }

    internal static unsafe Std.UIntIteratorBase* Construct(Std.UIntIteratorBase* iterator) {
        Construct((Std.UIntIteratorBaseCore*)iterator);
        return iterator;
    }

    internal static unsafe Std.PairIteratorBaseCore* Construct(Std.PairIteratorBaseCore* iterator) {
        Construct((Std.IteratorBase*)iterator);
        return iterator;
    }

    internal static unsafe Std.UIntIteratorBaseCore* Construct(Std.UIntIteratorBaseCore* iterator) {
        Construct((Std.IteratorBase*)iterator);
        return iterator;
    }

    internal static unsafe Std.ContainerProxy* Allocate(Std.ProxyAllocator* allocator, uint count) {
        Std.ContainerProxy* block = Allocate(count, (Std.ContainerProxy*)null);
        return block;
    }

    internal static unsafe uint Capacity(Std.ByteVector* vector) {
        int capacity;
        // Storage that was never allocated has a null first pointer and reports 0 instead of
        // subtracting from null.
        if (*(int*)((nint)vector + 12) == 0) {
            capacity = 0;
        } else {
            capacity = *(int*)((nint)vector + 20) - *(int*)((nint)vector + 12);
        }
        uint result = (uint)capacity;
        return result;
    }

    internal static unsafe void Destroy(Std.ByteVector* vector, byte* first, byte* last) {
        Destroy(first, last, (Std.ByteAllocator*)((nint)vector + 8));
    }

    internal static unsafe byte* UninitializedFill(Std.ByteVector* vector, byte* first, uint count, byte* value) {
        UninitializedFillN(first, count, value, (Std.ByteAllocator*)((nint)vector + 8));
        // The returned pointer is one past the last filled byte: first + count.
        byte* end = (byte*)((nint)first + (int)count);
        return end;
    }

    internal static unsafe void Deallocate(Std.ByteAllocator* allocator, byte* pointer, uint count) {
        OperatorDelete((void*)pointer);
    }

    internal static unsafe uint MaxSize(Std.ByteAllocator* allocator) {
        uint limit = uint.MaxValue;
        // The conditional guarantees a result of at least 1 even if the limit were 0.
        uint result = 0u < limit ? limit : 1u;
        return result;
    }

    internal static unsafe uint MaxSize(Std.PairAllocator* allocator) {
        // 536870911 is uint.MaxValue / 8, the largest count of 8-byte elements whose byte size
        // fits in 32 bits.
        uint limit = 536870911u;
        uint result = 0u < limit ? limit : 1u;
        return result;
    }

    internal static unsafe Std.PairIterator* Advance(Std.PairIterator* iterator, int offset) {
        Advance((Std.PairConstIterator*)iterator, offset);
        Std.PairIterator* result = iterator;
        return result;
    }

    internal static unsafe uint MaxSize(Std.UIntAllocator* allocator) {
        // 1073741823 is uint.MaxValue / 4, the same limit for 4-byte elements.
        uint limit = 1073741823u;
        uint result = 0u < limit ? limit : 1u;
        return result;
    }

    internal static unsafe Std.UIntIterator* Advance(Std.UIntIterator* iterator, int offset) {
        Advance((Std.UIntConstIterator*)iterator, offset);
        Std.UIntIterator* result = iterator;
        return result;
    }

    internal static unsafe Std.ByteIterator* Construct(Std.ByteIterator* iterator, byte* pointer, Std.Container* container) {
        Construct((Std.ByteConstIterator*)iterator, pointer, container);
        return iterator;
    }

    internal static unsafe Std.ByteIterator* Advance(Std.ByteIterator* iterator, int offset) {
        Advance((Std.ByteConstIterator*)iterator, offset);
        Std.ByteIterator* result = iterator;
        return result;
    }

    [return: MarshalAs(UnmanagedType.U1)]
    internal static unsafe bool NotEqual(Std.ByteConstIterator* left, Std.ByteConstIterator* right) {
        bool result = !AreEqual(left, right);
        return result;
    }

    internal static unsafe Std.PairConstIterator* Advance(Std.PairConstIterator* iterator, int offset) {
        if (!HasContainer((Std.IteratorBase*)iterator)) {
            InvalidParameter();
        }
        // The target address may equal the container's last pointer, so an end iterator can be
        // reached. Anything outside first..last is rejected. The offset is scaled by the 8-byte
        // element size.
        if ((uint)(*(int*)((nint)iterator + 4) + offset * 8) > (uint)(*(int*)((nint)GetContainer((Std.IteratorBase*)iterator) + 16)) || (uint)(*(int*)((nint)iterator + 4) + offset * 8) < (uint)(*(int*)((nint)GetContainer((Std.IteratorBase*)iterator) + 12))) {
            InvalidParameter();
        }
        *(int*)((nint)iterator + 4) = *(int*)((nint)iterator + 4) + offset * 8;
        Std.PairConstIterator* result = iterator;
        return result;
    }

    internal static unsafe Std.UIntConstIterator* Advance(Std.UIntConstIterator* iterator, int offset) {
        if (!HasContainer((Std.IteratorBase*)iterator)) {
            InvalidParameter();
        }
        if ((uint)(*(int*)((nint)iterator + 4) + offset * 4) > (uint)(*(int*)((nint)GetContainer((Std.IteratorBase*)iterator) + 16)) || (uint)(*(int*)((nint)iterator + 4) + offset * 4) < (uint)(*(int*)((nint)GetContainer((Std.IteratorBase*)iterator) + 12))) {
            InvalidParameter();
        }
        *(int*)((nint)iterator + 4) = *(int*)((nint)iterator + 4) + offset * 4;
        Std.UIntConstIterator* result = iterator;
        return result;
    }

    internal static unsafe Std.ByteConstIterator* Construct(Std.ByteConstIterator* iterator, byte* pointer, Std.Container* container) {
        Construct((Std.ByteIteratorBase*)iterator);
        if (container == null || (uint)(*(int*)((nint)container + 12)) > (nuint)(nint)pointer || !((nuint)(nint)pointer <= (uint)(*(int*)((nint)container + 16)))) {
            InvalidParameter();
        }
        Adopt((Std.IteratorBase*)iterator, container);
        *(int*)((nint)iterator + 4) = (int)pointer;
        return iterator;
    }

    internal static unsafe Std.ByteConstIterator* Advance(Std.ByteConstIterator* iterator, int offset) {
        if (!HasContainer((Std.IteratorBase*)iterator)) {
            InvalidParameter();
        }
        if ((uint)(*(int*)((nint)iterator + 4) + offset) > (uint)(*(int*)((nint)GetContainer((Std.IteratorBase*)iterator) + 16)) || (uint)(*(int*)((nint)iterator + 4) + offset) < (uint)(*(int*)((nint)GetContainer((Std.IteratorBase*)iterator) + 12))) {
            InvalidParameter();
        }
        *(int*)((nint)iterator + 4) = *(int*)((nint)iterator + 4) + offset;
        Std.ByteConstIterator* result = iterator;
        return result;
    }

    [return: MarshalAs(UnmanagedType.U1)]
    internal static unsafe bool AreEqual(Std.ByteConstIterator* left, Std.ByteConstIterator* right) {
        if (!HasContainer((Std.IteratorBase*)left) || !IsCompatible((Std.IteratorBase*)left, (Std.IteratorBase*)right)) {
            InvalidParameter();
        }
        bool result = *(int*)((nint)left + 4) == *(int*)((nint)right + 4);
        return result;
    }

    internal static unsafe Std.ByteIteratorBase* Construct(Std.ByteIteratorBase* iterator) {
        Construct((Std.ByteIteratorBaseCore*)iterator);
        return iterator;
    }

    internal static unsafe Std.ByteIteratorBaseCore* Construct(Std.ByteIteratorBaseCore* iterator) {
        Construct((Std.IteratorBase*)iterator);
        return iterator;
    }

    /// <summary>
    /// count * size and divisor * 100 are plain int products computed before MultiplyDivide. For
    /// count 3, size 50, multiplier 10 and divisor 1 it passes 150, 10 and 100.
    /// </summary>
    internal static int ScaledPercentage(int count, int divisor, int size, int multiplier) {
        int result = MultiplyDivide(count * size, multiplier, divisor * 100);
        return result;
    }

    internal static unsafe uint* Min(uint* left, uint* right) {
        // On equal values the left pointer is returned.
        uint* result = *right < *left ? right : left;
        return result;
    }

    internal static unsafe int* Min(int* left, int* right) {
        int* result = *right < *left ? right : left;
        return result;
    }

    internal static unsafe byte* UninitializedMove(Std.ByteVector* vector, byte* first, byte* last, byte* dest) {
        byte* end = UninitializedMove(first, last, dest, (Std.ByteAllocator*)((nint)vector + 8));
        return end;
    }

    /// <summary>
    /// The allocator is returned as is; the other allocator only selects the overload.
    /// </summary>
    internal static unsafe Std.ProxyAllocator* Rebind(Std.ProxyAllocator* allocator, Std.PairAllocator* other) {
        return allocator;
    }

    internal static unsafe uint* UninitializedMove(Std.UIntVector* vector, uint* first, uint* last, uint* dest) {
        uint* end = UninitializedMove(first, last, dest, (Std.UIntAllocator*)((nint)vector + 8));
        return end;
    }

    internal static unsafe Std.ProxyAllocator* Rebind(Std.ProxyAllocator* allocator, Std.UIntAllocator* other) {
        return allocator;
    }

    /// <summary>
    /// Returns an empty tag that only selects which overload runs.
    /// </summary>
    internal static unsafe Std.PointerCategory GetPointerCategory(uint** first, uint** dest) {
        Std.PointerCategory category = default(Std.PointerCategory);
        return category;
    }

    internal static unsafe void UninitializedFillN(uint* first, uint count, uint* value, Std.UIntAllocator* allocator, Std.PointerCategory category, Std.RangeCheckedTag tag) {
        FillN(first, count, value);
    }

    internal static unsafe byte* Unwrap(byte** pointer) {
        Std.UncheckedTag tag = default(Std.UncheckedTag);
        byte* result = Unwrap(pointer, tag);
        return result;
    }

    internal static unsafe Std.MoveTag* Construct(Std.MoveTag* tag, byte** first, byte** dest) {
        Std.MoveTag* result = tag;
        return result;
    }

    internal static unsafe Std.PointerCategory GetPointerCategory(byte** first, byte** dest) {
        Std.PointerCategory category = default(Std.PointerCategory);
        return category;
    }

    /// <summary>
    /// count is a byte count. The returned end is dest + count even when nothing is copied.
    /// MemMoveChecked is given the same size for destination and source.
    /// </summary>
    internal static unsafe byte* Copy(byte* first, byte* last, byte* dest, Std.MoveTag moveTag, Std.PointerCategory category, Std.RangeCheckedTag tag) {
        int count = (int)((nint)last - (nint)first);
        byte* end = (byte*)((nint)dest + count);
        if (count > 0) {
            MemMoveChecked((void*)dest, (uint)count, (void*)first, (uint)count);
        }
        return end;
    }

    internal static unsafe void FillRange(byte* first, byte* last, byte* value) {
        for (; first != last; first++) {
            *first = *value;
        }
    }

    internal static unsafe Std.MoveCategory GetMoveCategory(byte** pointer) {
        Std.MoveCategory category = default(Std.MoveCategory);
        return category;
    }

    /// <summary>
    /// Plain uint elements need no destruction, so the range is left untouched.
    /// </summary>
    internal static unsafe void DestroyRange(uint* first, uint* last, Std.UIntAllocator* allocator, Std.PointerCategory category) {
    }

    internal static unsafe uint* Unwrap(uint** pointer) {
        Std.UncheckedTag tag = default(Std.UncheckedTag);
        uint* result = Unwrap(pointer, tag);
        return result;
    }

    internal static unsafe void FillRange(uint* first, uint* last, uint* value) {
        for (; first != last; first++) {
            *first = *value;
        }
    }

    internal static unsafe Std.MoveTag* Construct(Std.MoveTag* tag, uint** first, uint** dest) {
        Std.MoveTag* result = tag;
        return result;
    }

    internal static unsafe Std.MoveCategory GetMoveCategory(uint** pointer) {
        Std.MoveCategory category = default(Std.MoveCategory);
        return category;
    }

    internal static unsafe void DestroyRange(byte* first, byte* last, Std.ByteAllocator* allocator, Std.PointerCategory category) {
    }

    internal static unsafe void UninitializedFillN(byte* first, uint count, byte* value, Std.ByteAllocator* allocator, Std.PointerCategory category, Std.RangeCheckedTag tag) {
        FillN(first, count, value);
    }

    /// <summary>
    /// Bit 0 of flags decides whether the memory is freed after destruction. The returned address
    /// must not be dereferenced once freed.
    /// </summary>
    internal static unsafe void* DeletingDestructor(Core.Component* component, uint flags) {
        Destruct(component);
        if ((flags & 1u) != 0u) {
            OperatorDelete((void*)component);
        }
        void* result = (void*)component;
        return result;
    }

    internal static unsafe byte* Unwrap(byte** pointer, Std.UncheckedTag tag) {
        // Reads the stored 32-bit address as the raw pointer.
        byte* result = (byte*)(*(int*)pointer);
        return result;
    }

    internal static unsafe byte* UninitializedMove(byte* first, byte* last, byte* dest, Std.ByteAllocator* allocator, Std.MoveCategory category, Std.RangeCheckedTag tag) {
        byte* end = UninitializedCopy(first, last, dest, allocator);
        return end;
    }

    /// <summary>
    /// dest is the end of the destination range. The copy starts count bytes before it, and that
    /// start is returned.
    /// </summary>
    internal static unsafe byte* CopyBackward(byte* first, byte* last, byte* dest, Std.MoveTag moveTag, Std.PointerCategory category, Std.RangeCheckedTag tag) {
        int count = (int)((nint)last - (nint)first);
        byte* start = (byte*)((nint)dest - count);
        if (count > 0) {
            MemMoveChecked((void*)start, (uint)count, (void*)first, (uint)count);
        }
        return start;
    }

    internal static unsafe uint* UninitializedMove(uint* first, uint* last, uint* dest, Std.UIntAllocator* allocator, Std.MoveCategory category, Std.RangeCheckedTag tag) {
        uint* end = UninitializedCopy(first, last, dest, allocator);
        return end;
    }

    internal static unsafe uint* Unwrap(uint** pointer, Std.UncheckedTag tag) {
        uint* result = (uint*)(*(int*)pointer);
        return result;
    }

    internal static unsafe uint* CopyBackward(uint* first, uint* last, uint* dest, Std.MoveTag moveTag, Std.PointerCategory category, Std.RangeCheckedTag tag) {
        // The byte distance is divided by 4 for the element count, then multiplied back for the
        // byte size passed to MemMoveChecked.
        int count = (int)((nint)last - (nint)first >> 2);
        uint* start = (uint*)((nint)dest - count * 4);
        if (count > 0) {
            MemMoveChecked((void*)start, (uint)(count * 4), (void*)first, (uint)(count * 4));
        }
        return start;
    }

    internal static unsafe Std.MoveTag* Construct(Std.MoveTag* tag, uint** pointer) {
        Std.MoveTag* result = tag;
        return result;
    }

    internal static unsafe Std.MoveTag* Construct(Std.MoveTag* tag, byte** pointer) {
        Std.MoveTag* result = tag;
        return result;
    }

    /// <summary>
    /// A count of 0 writes nothing; otherwise the same value is stored count times.
    /// </summary>
    internal static unsafe void FillN(uint* first, uint count, uint* value, Std.RangeCheckedTag tag) {
        for (; 0u < count; count--, first++) {
            *first = *value;
        }
    }

    internal static unsafe byte* UninitializedCopy(byte* first, byte* last, byte* dest, Std.ByteAllocator* allocator, Std.PointerCategory category, Std.RangeCheckedTag tag) {
        uint count = (uint)(int)((nint)last - (nint)first);
        byte* end = (byte*)((nint)dest + (int)count);
        if (count > 0u) {
            MemMoveChecked((void*)dest, count, (void*)first, count);
        }
        return end;
    }

    internal static unsafe uint* UninitializedCopy(uint* first, uint* last, uint* dest, Std.UIntAllocator* allocator, Std.PointerCategory category, Std.RangeCheckedTag tag) {
        // A range of 0 elements writes nothing but still returns dest.
        uint count = (uint)(int)((nint)last - (nint)first >> 2);
        uint* end = (uint*)((nint)dest + (int)(count * 4u));
        if (count > 0u) {
            MemMoveChecked((void*)dest, count * 4u, (void*)first, count * 4u);
        }
        return end;
    }

    internal static unsafe void FillN(byte* first, uint count, byte* value, Std.RangeCheckedTag tag) {
        for (; 0u < count; count--, first++) {
            *first = *value;
        }
    }

    internal static unsafe void Swap(Core.Component** left, Core.Component** right) {
        // Swapping a slot with itself is skipped.
        if ((nint)left != (nint)right) {
            Core.Component* held = (Core.Component*)(*(int*)left);
            *(int*)left = *(int*)right;
            *(int*)right = (int)held;
        }
    }

    internal static unsafe Model.Options.Block* Construct(Model.Options.Block* block) {
        // The block is treated as exactly 40 bytes, and every byte is set to zero.
        MemSet((void*)block, 0, 40u);
        return block;
    }

    internal static unsafe uint GetHandleValue(Model.Entry.Handle* handle) {
        uint value = (uint)(*(int*)handle);
        return value;
    }

    internal static unsafe void Reload(Model.Entry* entry) {
        Load(entry, CurrentData(entry));
    }

    /// <summary>
    /// Returns the byte count the entry needs when saved. The 26-byte header base is overwritten,
    /// not added to, for kinds 0 and 1; other kinds with no name stay at 26. The name path is taken
    /// only when a name is set and flag 256 is clear.
    /// </summary>
    internal static unsafe int GetSerializedSize(Model.Entry* entry, uint flags) {
        uint size = 0u;
        if (IsEmpty((Std.WString*)((nint)entry + 148)) || (flags & 256u) != 0u) {
            size = 26u;
            int kind = *(int*)((nint)entry + 4);
            switch (kind) {
            case 0:
                // Bit 7 of the flags at offset 140 marks the entry as prepared. Prepare runs only
                // while it is clear, so the measured size reflects prepared data.
                if ((((uint)(*(int*)((nint)entry + 140)) >> 7) & 1u) == 0u) {
                    Prepare(entry);
                }
                size = MeasureData(*(int*)entry, 0u, 0) + 48u;
                break;
            case 1:
                size = MeasureData(*(int*)entry, 0u, 0) + 26u;
                break;
            }
        } else {
            // With length -1, WideCharToMultiByte counts the terminating null. For the name "abc"
            // this gives 4 + 26 = 30 bytes.
            size = (uint)(WideCharToMultiByte(0u, 0u, CStr((Std.WString*)((nint)entry + 148)), -1, 0, 0, 0, 0) + 26);
            if ((flags & 512u) == 0u) {
                // Unless flag 512 is set, a UTF-16 copy of the name with its terminator is added.
                // For "abc" that is (3 + 1) * 2 + 24 = 32, giving 62, or 82 when a format is
                // already recorded.
                size = size + ((Length((Std.WString*)((nint)entry + 148)) + 1u) * 2u + 24u);
                if (*(int*)((nint)entry + 240) != -1) {
                    size = size + 20u;
                }
            }
        }
        int result = (int)size;
        return result;
    }

    internal static unsafe sbyte* ElementAt(Std.CharVector* vector, uint index) {
        // The index must be below the current element count; the end position is rejected here,
        // unlike in iterator construction.
        if (index >= Size(vector)) {
            InvalidParameter();
        }
        sbyte* element = (sbyte*)(*(int*)((nint)vector + 12)) + (int)index;
        return element;
    }

    internal static unsafe void Destruct(Std.ByteVectorVal* value) {
        Destruct((Std.ByteContainerBase*)value);
    }

    internal static unsafe void Destruct(Std.CharVectorVal* value) {
        Destruct((Std.CharContainerBase*)value);
    }

    [return: MarshalAs(UnmanagedType.U1)]
    internal static unsafe bool Buy(Std.ByteVector* vector, uint count) {
        *(int*)((nint)vector + 12) = 0;
        *(int*)((nint)vector + 16) = 0;
        *(int*)((nint)vector + 20) = 0;
        bool result;
        if (count == 0u) {
            result = false;
        } else {
            // A request over MaxSize throws before any allocation is made.
            if (MaxSize(vector) < count) {
                ThrowByteVectorTooLong();
            } else {
                *(int*)((nint)vector + 12) = (int)Allocate((Std.ByteAllocator*)((nint)vector + 8), count);
                *(int*)((nint)vector + 16) = *(int*)((nint)vector + 12);
                *(int*)((nint)vector + 20) = *(int*)((nint)vector + 12) + (int)count;
            }
            result = true;
        }
        return result;
    }

    /// <summary>
    /// Destroys, then frees the storage, then clears all three pointers. A second call, or a call
    /// on an empty vector, therefore does nothing.
    /// </summary>
    internal static unsafe void Tidy(Std.ByteVector* vector) {
        if (*(int*)((nint)vector + 12) != 0) {
            Destroy(vector, (byte*)(*(int*)((nint)vector + 12)), (byte*)(*(int*)((nint)vector + 16)));
            Deallocate((Std.ByteAllocator*)((nint)vector + 8), (byte*)(*(int*)((nint)vector + 12)), (uint)(*(int*)((nint)vector + 20) - *(int*)((nint)vector + 12)));
        }
        *(int*)((nint)vector + 12) = 0;
        *(int*)((nint)vector + 16) = 0;
        *(int*)((nint)vector + 20) = 0;
    }

    internal static unsafe Std.ByteAllocator* GetAllocator(Std.ByteAllocator* allocator) {
        return allocator;
    }

    internal static unsafe uint Size(Std.CharVector* vector) {
        uint size = (uint)(*(int*)((nint)vector + 16) - *(int*)((nint)vector + 12));
        return size;
    }

    internal static unsafe void Tidy(Std.CharVector* vector) {
        if (*(int*)((nint)vector + 12) != 0) {
            Destroy(vector, (sbyte*)(*(int*)((nint)vector + 12)), (sbyte*)(*(int*)((nint)vector + 16)));
            Deallocate((Std.CharAllocator*)((nint)vector + 8), (sbyte*)(*(int*)((nint)vector + 12)), (uint)(*(int*)((nint)vector + 20) - *(int*)((nint)vector + 12)));
        }
        *(int*)((nint)vector + 12) = 0;
        *(int*)((nint)vector + 16) = 0;
        *(int*)((nint)vector + 20) = 0;
    }

    [return: MarshalAs(UnmanagedType.U1)]
    internal static unsafe bool Buy(Std.CharVector* vector, uint count) {
        *(int*)((nint)vector + 12) = 0;
        *(int*)((nint)vector + 16) = 0;
        *(int*)((nint)vector + 20) = 0;
        bool result;
        if (count == 0u) {
            result = false;
        } else {
            if (MaxSize(vector) < count) {
                ThrowCharVectorTooLong();
            } else {
                *(int*)((nint)vector + 12) = (int)Allocate((Std.CharAllocator*)((nint)vector + 8), count);
                *(int*)((nint)vector + 16) = *(int*)((nint)vector + 12);
                *(int*)((nint)vector + 20) = *(int*)((nint)vector + 12) + (int)count;
            }
            result = true;
        }
        return result;
    }

    internal static unsafe void Destroy(Std.CharVector* vector, sbyte* first, sbyte* last) {
        Destroy(first, last, (Std.CharAllocator*)((nint)vector + 8));
    }

    internal static unsafe sbyte* UninitializedFill(Std.CharVector* vector, sbyte* first, uint count, sbyte* value) {
        UninitializedFillN(first, count, value, (Std.CharAllocator*)((nint)vector + 8));
        sbyte* end = (sbyte*)((nint)first + (int)count);
        return end;
    }

    internal static unsafe uint MaxSize(Std.CharVector* vector) {
        uint result = MaxSize((Std.CharAllocator*)((nint)vector + 8));
        return result;
    }

    internal static unsafe int* Max(int* left, int* right) {
        // On equal values the left pointer is returned.
        int* result = *left < *right ? right : left;
        return result;
    }

    internal static unsafe uint* Lesser(uint* left, uint* right) {
        uint* result = *right < *left ? right : left;
        return result;
    }

    internal static unsafe Std.ProxyAllocator* Rebind(Std.ProxyAllocator* allocator, Std.ByteAllocator* other) {
        return allocator;
    }

    internal static unsafe Std.ProxyAllocator* Rebind(Std.ProxyAllocator* allocator, Std.CharAllocator* other) {
        return allocator;
    }

    internal static unsafe Std.PointerCategory GetPointerCategory(sbyte** first, sbyte** dest) {
        Std.PointerCategory category = default(Std.PointerCategory);
        return category;
    }

    internal static unsafe void DestroyRange(sbyte* first, sbyte* last, Std.CharAllocator* allocator, Std.PointerCategory category) {
    }

    internal static unsafe void UninitializedFillN(sbyte* first, uint count, sbyte* value, Std.CharAllocator* allocator, Std.PointerCategory category, Std.RangeCheckedTag tag) {
        FillN(first, count, value);
    }

    internal static unsafe Std.MoveTag* Construct(Std.MoveTag* tag, sbyte** pointer) {
        Std.MoveTag* result = tag;
        return result;
    }

    internal static unsafe sbyte* Unwrap(sbyte** pointer) {
        Std.UncheckedTag tag = default(Std.UncheckedTag);
        sbyte* result = Unwrap(pointer, tag);
        return result;
    }

    internal static unsafe void FillN(sbyte* first, uint count, sbyte* value, Std.RangeCheckedTag tag) {
        for (; 0u < count; count--, first++) {
            *first = *value;
        }
    }

    internal static unsafe sbyte* Unwrap(sbyte** pointer, Std.UncheckedTag tag) {
        sbyte* result = (sbyte*)(*(int*)pointer);
        return result;
    }

    [return: MarshalAs(UnmanagedType.U1)]
    internal static unsafe bool HasName(Model.Source* source) {
        // The name string sits at offset 40 of the source.
        bool result = !IsEmpty((Std.WString*)((nint)source + 40));
        return result;
    }

    /// <summary>
    /// Chooses a loader from the first 16-bit word and the length. A length of zero means the
    /// length is unknown, not that the data is empty.
    /// </summary>
    internal static unsafe int Load(Model.Entry* entry, byte* data, uint length) {
        int result;
        if (*(ushort*)data == 0) {
            // A known length shorter than the 26-byte header cannot hold an embedded block, so 0
            // is returned without reading further.
            if (length != 0u && length < 26u) {
                result = 0;
            } else {
                result = LoadEmbedded(entry, data);
            }
        } else if (length != 0u) {
            result = LoadBuffer(entry, data, length);
        } else {
            // Nonzero leading word with no known length falls through to the two-argument Load
            // overload.
            result = Load(entry, data);
        }
        return result;
    }

    internal static unsafe int CopyFrom(Model.Entry* entry, Model.Source* source) {
        Assign((Std.WString*)((nint)entry + 148), (Std.WString*)((nint)source + 40));
        uint flag;
        if (*(byte*)((nint)source + 68) == 0) {
            flag = 1u;
        } else {
            flag = 0u;
        }
        *(int*)((nint)entry + 140) = *(int*)((nint)entry + 140) & -17 | ((int)flag & 1) << 4;
        int result = Commit(entry);
        return result;
    }

    /// <summary>
    /// Returns the address just past the data, as an int, on success. Returns 0 for null or empty
    /// input or an unrecognised format.
    /// </summary>
    internal static unsafe int LoadBuffer(Model.Entry* entry, byte* data, uint length) {
        int result;
        int end = (int)((nint)data + (int)length);
        if (data == null || length == 0u) {
            result = 0;
        } else {
            // The format at offset 240 is cached, with -1 meaning not yet detected. An already
            // recorded format is reused without re-detecting it.
            if (*(int*)((nint)entry + 240) == -1) {
                *(int*)((nint)entry + 240) = (int)DetectFormat(data);
                if (*(int*)((nint)entry + 240) == -1) {
                    // Detection failed, so the error goes to the target at offset 132, the field
                    // stays at -1, and 0 is returned.
                    ReportError(*(int*)((nint)entry + 132), MakeErrorCode(3u, 17u, 2u));
                    return 0;
                }
            }
            int format = *(int*)((nint)entry + 240);
            // Only formats 4 and 7 are routed to DecodeKnownFormat; every other detected format
            // goes to LoadOther.
            switch (format) {
            case 4:
            case 7:
                DecodeKnownFormat(entry, data, length);
                break;
            default:
                LoadOther(entry, data, length);
                break;
            }
            result = end;
        }
        return result;
    }

    internal static unsafe void DecodeKnownFormat(Model.Entry* entry, byte* data, uint length) {
        if (data == null || length == 0u) {
            return;
        }
        if (*(int*)((nint)entry + 240) == -1) {
            return;
        }
        int format = *(int*)((nint)entry + 240);
        switch (format) {
        case 4:
            LoadPrimary(entry, data, length);
            return;
        case 7:
            LoadAlternate(entry, data, length);
            return;
        }
        // Reached only for a recorded format other than 4 or 7. Unknown formats report a different
        // error code from failed detection.
        ReportError(*(int*)((nint)entry + 132), MakeErrorCode(3u, 17u, 5u));
    }

    internal static unsafe void LoadAlternate(Model.Entry* entry, byte* data, uint length) {
        if (data == null || length == 0u) {
            return;
        }
        // The handle and kind are written only after validation succeeds, so a rejected buffer
        // leaves the entry unchanged.
        if (!Validate(entry, data, length)) {
            return;
        }
        *(int*)entry = CreateHandle(length, data);
        *(int*)((nint)entry + 4) = 1;
    }

    internal static unsafe void LoadPrimary(Model.Entry* entry, byte* data, uint length) {
        if (data == null || length == 0u) {
            return;
        }
        if (IsPacked(data, length)) {
            LoadPacked(entry, data, length);
        } else {
            LoadPlain(entry, data, length);
        }
        // A nonzero value at offset 0 means a handle was created. Prepare is skipped when loading
        // produced nothing or bit 7 is already set.
        if (*(int*)entry != 0 && (((uint)(*(int*)((nint)entry + 140)) >> 7) & 1u) == 0u) {
            Prepare(entry);
        }
    }

    /// <summary>
    /// An empty memory block and a failed lock give the same error code. On success the result of
    /// Load is not checked, and 0 is returned.
    /// </summary>
    internal static unsafe uint LoadFromMemory(Model.Entry* entry, int reserved, void* memory, Listener* listener) {
        uint result;
        uint size = MemorySize(memory);
        if (size == 0u) {
            result = MakeErrorCode(3u, 5u, 6u);
        } else {
            byte* data = (byte*)LockMemory(memory);
            if (data == null) {
                result = MakeErrorCode(3u, 5u, 6u);
            } else {
                Load(entry, data, size);
                // Unlock comes after Load because data points into the locked block. Notify runs
                // only once the block is released.
                UnlockMemory(memory);
                Notify(entry, 0, (uint)(*(int*)((nint)entry + 136)), listener, 0u);
                result = 0u;
            }
        }
        return result;
    }

    internal static unsafe char* ElementAt(Std.WCharVector* vector, uint index) {
        if (index >= Size(vector)) {
            InvalidParameter();
        }
        // Elements are 2 bytes wide, so index 5 lies 10 bytes past the first element.
        char* element = (char*)(*(int*)((nint)vector + 12) + (int)(index * 2u));
        return element;
    }

    internal static unsafe void Destruct(Std.QwordVectorVal* value) {
        Destruct((Std.QwordContainerBase*)value);
    }

    internal static unsafe void Destruct(Std.WCharVectorVal* value) {
        Destruct((Std.WCharContainerBase*)value);
    }

    internal static unsafe void Tidy(Std.QwordVector* vector) {
        if (*(int*)((nint)vector + 12) != 0) {
            Destroy(vector, (ulong*)(*(int*)((nint)vector + 12)), (ulong*)(*(int*)((nint)vector + 16)));
            // Capacity is a byte difference, shifted by 3 to give a count of 8-byte elements for
            // Deallocate.
            Deallocate((Std.QwordAllocator*)((nint)vector + 8), (ulong*)(*(int*)((nint)vector + 12)), (uint)(*(int*)((nint)vector + 20) - *(int*)((nint)vector + 12) >> 3));
        }
        *(int*)((nint)vector + 12) = 0;
        *(int*)((nint)vector + 16) = 0;
        *(int*)((nint)vector + 20) = 0;
    }

    internal static unsafe uint Size(Std.WCharVector* vector) {
        // The byte distance is halved to count 2-byte characters.
        uint size = (uint)(*(int*)((nint)vector + 16) - *(int*)((nint)vector + 12) >> 1);
        return size;
    }
}
