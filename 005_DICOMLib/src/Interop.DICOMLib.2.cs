#pragma warning disable 1591

namespace DICOMLib
{
    [global::System.Runtime.InteropServices.TypeLibType(((short)(32)))]
    [global::System.Runtime.InteropServices.Guid("2A16EDEB-4C45-4347-B80B-F23B0D4E66F3")]
    [global::System.Runtime.InteropServices.ComSourceInterfaces("DICOMLib.__DcmView\0\0")]
    [global::System.Runtime.InteropServices.ClassInterface(global::System.Runtime.InteropServices.ClassInterfaceType.None)]
    [global::System.Runtime.InteropServices.ComImport()]
    public partial class DcmViewClass : _DcmView, DcmView, __DcmView_Event
    {
        /// <summary>
        /// The class carries TypeLibType 32, which is TypeLibTypeFlags.FControl. ClassInterface
        /// None stops the runtime from building an automatic class interface, so callers reach the
        /// object only through the interfaces it lists. The ComSourceInterfaces string is a
        /// null-separated list naming __DcmView as the event source. In Circle_, all seven
        /// arguments are ref with In and Out, so callers must pass assignable variables, not
        /// literals or expressions. Whatever the control writes back to any of them appears in
        /// those variables after the call. Color is an int and every other argument is a float.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(1610809399)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void Circle_([global::System.Runtime.InteropServices.In(), global::System.Runtime.InteropServices.Out()] ref float X, [global::System.Runtime.InteropServices.In(), global::System.Runtime.InteropServices.Out()] ref float Y, [global::System.Runtime.InteropServices.In(), global::System.Runtime.InteropServices.Out()] ref float Radius, [global::System.Runtime.InteropServices.In(), global::System.Runtime.InteropServices.Out()] ref int Color, [global::System.Runtime.InteropServices.In(), global::System.Runtime.InteropServices.Out()] ref float StartPos, [global::System.Runtime.InteropServices.In(), global::System.Runtime.InteropServices.Out()] ref float EndPos, [global::System.Runtime.InteropServices.In(), global::System.Runtime.InteropServices.Out()] ref float Aspect);
        
        /// <summary>
        /// Cls has no PreserveSig, so a failing HRESULT from the control reaches the caller as a
        /// managed exception rather than a return value. The same holds for every member of this
        /// class.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(1610809401)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void Cls();
        
        /// <summary>
        /// The picture goes over as a COM interface pointer. X1 and Y1 are the only float arguments
        /// in the class passed by value rather than by ref, so literals work for them. The eight
        /// trailing parameters are typed object and marshalled as UnmanagedType.Struct, which for
        /// object means a VARIANT. Callers may leave them out because they are marked Optional.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(1610809407)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void PaintPicture([global::System.Runtime.InteropServices.In(), global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.Interface)] stdole.StdPicture Picture, [global::System.Runtime.InteropServices.In()] float X1, [global::System.Runtime.InteropServices.In()] float Y1, [global::System.Runtime.InteropServices.In(), global::System.Runtime.InteropServices.Optional(), global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.Struct)] object Width1, [global::System.Runtime.InteropServices.In(), global::System.Runtime.InteropServices.Optional(), global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.Struct)] object Height1, [global::System.Runtime.InteropServices.In(), global::System.Runtime.InteropServices.Optional(), global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.Struct)] object X2, [global::System.Runtime.InteropServices.In(), global::System.Runtime.InteropServices.Optional(), global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.Struct)] object Y2, [global::System.Runtime.InteropServices.In(), global::System.Runtime.InteropServices.Optional(), global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.Struct)] object Width2, [global::System.Runtime.InteropServices.In(), global::System.Runtime.InteropServices.Optional(), global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.Struct)] object Height2, [global::System.Runtime.InteropServices.In(), global::System.Runtime.InteropServices.Optional(), global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.Struct)] object Opcode);
        
        /// <summary>
        /// Point is the only member of this class that returns an int. X and Y still travel by ref,
        /// so both the returned value and the coordinate variables can change after the call.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(1610809408)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern int Point([global::System.Runtime.InteropServices.In(), global::System.Runtime.InteropServices.Out()] ref float X, [global::System.Runtime.InteropServices.In(), global::System.Runtime.InteropServices.Out()] ref float Y);
        
        /// <summary>
        /// PSet_ takes the same float X, float Y, int Color types as the first, second and fourth
        /// parameters of Circle_, all by ref. Callers therefore need three writable locals.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(1610809409)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void PSet_([global::System.Runtime.InteropServices.In(), global::System.Runtime.InteropServices.Out()] ref float X, [global::System.Runtime.InteropServices.In(), global::System.Runtime.InteropServices.Out()] ref float Y, [global::System.Runtime.InteropServices.In(), global::System.Runtime.InteropServices.Out()] ref int Color);
        
        /// <summary>
        /// Both arguments are ints passed by ref, width first and center second. Because the types
        /// match, swapping them still compiles, but the control receives the values in the wrong
        /// roles. The control may also write new values back into either variable.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(1610809412)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void WindowLevel([global::System.Runtime.InteropServices.In(), global::System.Runtime.InteropServices.Out()] ref int WindowWidth, [global::System.Runtime.InteropServices.In(), global::System.Runtime.InteropServices.Out()] ref int WindowCenter);
        
        /// <summary>
        /// Zoomfactor is a 16-bit short by ref. An int variable must be copied into a short local
        /// first, and values outside -32768 to 32767 cannot be represented.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(1610809414)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void ShowZoom([global::System.Runtime.InteropServices.In(), global::System.Runtime.InteropServices.Out()] ref short Zoomfactor);
        
        /// <summary>
        /// CloseZoom takes no arguments, so it carries no state across the boundary. Pairing it
        /// with an earlier ShowZoom is up to the caller.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(1610809415)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void CloseZoom();
        
        /// <summary>
        /// Tag crosses as a BSTR by ref, so the control may replace the caller's string. The result
        /// comes back as a separate BSTR return value. ThumbIndex is a by-value short marked
        /// Optional, which lets callers omit it.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(1610809416)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)]
        public virtual extern string GetHeaderData([global::System.Runtime.InteropServices.In(), global::System.Runtime.InteropServices.Out(), global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)] ref string Tag, [global::System.Runtime.InteropServices.In(), global::System.Runtime.InteropServices.Optional()] short ThumbIndex);
        
        /// <summary>
        /// FilePath is passed as a by-ref BSTR. A string variable is required, and it may hold a
        /// different string after the call if the control writes one back.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(1610809418)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void SaveImage([global::System.Runtime.InteropServices.In(), global::System.Runtime.InteropServices.Out(), global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)] ref string FilePath);
        
        /// <summary>
        /// SaveZoomImage uses the same by-ref BSTR signature as SaveImage, so both compile with
        /// identical arguments. The name alone decides which DispId, 1610809419 or 1610809418, is
        /// invoked.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(1610809419)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void SaveZoomImage([global::System.Runtime.InteropServices.In(), global::System.Runtime.InteropServices.Out(), global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)] ref string FilePath);
        
        /// <summary>
        /// FrameNumber is a by-ref short, like Zoomfactor. Callers need a short local, and the
        /// control may change it.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(1610809420)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void DisplayFrame([global::System.Runtime.InteropServices.In(), global::System.Runtime.InteropServices.Out()] ref short FrameNumber);
        
        /// <summary>
        /// get_ImageHeight shares DispId 1745027076 with set_ImageHeight. IDispatch tells the two
        /// apart by invoke kind (property get or put), not by number. The SpecialName attribute
        /// marks the method as a property accessor.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(1745027076)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.CompilerServices.SpecialName()]
        public virtual extern float get_ImageHeight();
        
        /// <summary>
        /// ImageWidth's accessors use 1745027075 and ImageHeight's use 1745027076. Keep the numbers
        /// attached to the right accessor, because swapping them would read or write the other
        /// dimension.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(1745027075)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.CompilerServices.SpecialName()]
        public virtual extern float get_ImageWidth();
        
        /// <summary>
        /// The setter takes its new value as a by-ref float named p0. Callers pass a variable, and
        /// the control can write a value back into it during the put.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(1745027076)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.CompilerServices.SpecialName()]
        public virtual extern void set_ImageHeight([global::System.Runtime.InteropServices.In(), global::System.Runtime.InteropServices.Out()] ref float p0);
        
        /// <summary>
        /// This setter follows the same pattern as set_ImageHeight: a float by ref, sharing its
        /// DispId with the getter above.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(1745027075)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.CompilerServices.SpecialName()]
        public virtual extern void set_ImageWidth([global::System.Runtime.InteropServices.In(), global::System.Runtime.InteropServices.Out()] ref float p0);
        
        /// <summary>
        /// RefreshImage has no arguments or result. Any visible effect depends entirely on the
        /// control's current state.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(1610809421)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void RefreshImage();
        
        /// <summary>
        /// X and Y are by-ref floats, the same pair of types Point takes. The control may write
        /// adjusted coordinates back to the caller.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(1610809422)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void SetCursor([global::System.Runtime.InteropServices.In(), global::System.Runtime.InteropServices.Out()] ref float X, [global::System.Runtime.InteropServices.In(), global::System.Runtime.InteropServices.Out()] ref float Y);
        
        /// <summary>
        /// DrawText takes only the text, as a by-ref BSTR, and no position. A string variable is
        /// required, and the control may replace its contents.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(1610809423)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void DrawText([global::System.Runtime.InteropServices.In(), global::System.Runtime.InteropServices.Out(), global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)] ref string Text);
        
        /// <summary>
        /// Invert takes no arguments, so its effect depends only on the control's current image.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(1610809424)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void Invert();
        
        /// <summary>
        /// FlipHorizondal is called by this exact name, because the class implements the _DcmView
        /// member of the same name.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(1610809425)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void FlipHorizondal();
        
        /// <summary>
        /// FlipVertical is parameterless, like FlipHorizondal, and each has its own DispId.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(1610809426)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void FlipVertical();
        
        /// <summary>
        /// An object[] passed by ref crosses COM as a SAFEARRAY of VARIANTs. The control may hand
        /// back a different array, so the caller's reference can point elsewhere after the call.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(1610809430)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void LoadThumbnails([global::System.Runtime.InteropServices.In(), global::System.Runtime.InteropServices.Out()] ref object[] DataSets);
        
        /// <summary>
        /// AlignImage is a bool passed by ref, which COM interop marshals as a VARIANT_BOOL. It is
        /// marked Optional even though it is a ref parameter.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(1610809433)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void ShowThumbnails([global::System.Runtime.InteropServices.In(), global::System.Runtime.InteropServices.Out(), global::System.Runtime.InteropServices.Optional] ref bool AlignImage);
        
        /// <summary>
        /// HideThumbnails has the same by-ref bool signature as ShowThumbnails. Its DispId is
        /// 1610809434, one above ShowThumbnails' 1610809433.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(1610809434)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void HideThumbnails([global::System.Runtime.InteropServices.In(), global::System.Runtime.InteropServices.Out(), global::System.Runtime.InteropServices.Optional] ref bool AlignImage);
        
        /// <summary>
        /// GoBackToPreview takes no arguments. Its DispId, 1610809435, sits between the thumbnail
        /// show/hide pair and UnloadThumbnails.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(1610809435)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void GoBackToPreview();
        
        /// <summary>
        /// UnloadThumbnails has no arguments or result. Any pairing with LoadThumbnails is left to
        /// the caller.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(1610809437)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void UnloadThumbnails();
    }
    
    [global::System.Runtime.InteropServices.TypeLibType(((short)(4304)))]
    [global::System.Runtime.InteropServices.Guid("F7187354-A653-4F64-8699-FAF272424713")]
    [global::System.Runtime.InteropServices.ComImport()]
    public partial interface _DcmView
    {
        /// <summary>
        /// _DcmView's TypeLibType 4304 is FDispatchable, FNonExtensible, FDual and FHidden
        /// together. For a dual interface, the order of these declarations fixes the vtable slots
        /// after the IDispatch methods. Inserting, removing or reordering a member shifts every
        /// later slot and sends calls to the wrong native method. Circle_ occupies the first custom
        /// slot.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(1610809399)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void Circle_([global::System.Runtime.InteropServices.In(), global::System.Runtime.InteropServices.Out()] ref float X, [global::System.Runtime.InteropServices.In(), global::System.Runtime.InteropServices.Out()] ref float Y, [global::System.Runtime.InteropServices.In(), global::System.Runtime.InteropServices.Out()] ref float Radius, [global::System.Runtime.InteropServices.In(), global::System.Runtime.InteropServices.Out()] ref int Color, [global::System.Runtime.InteropServices.In(), global::System.Runtime.InteropServices.Out()] ref float StartPos, [global::System.Runtime.InteropServices.In(), global::System.Runtime.InteropServices.Out()] ref float EndPos, [global::System.Runtime.InteropServices.In(), global::System.Runtime.InteropServices.Out()] ref float Aspect);
        
        /// <summary>
        /// Cls takes no parameters, and a failing HRESULT is still turned into an exception here
        /// because PreserveSig is absent.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(1610809401)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void Cls();
        
        /// <summary>
        /// The ten parameters must match DcmViewClass.PaintPicture exactly, including the Optional
        /// and VARIANT marshalling on the eight trailing objects. Otherwise the class no longer
        /// implements this member.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(1610809407)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void PaintPicture([global::System.Runtime.InteropServices.In(), global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.Interface)] stdole.StdPicture Picture, [global::System.Runtime.InteropServices.In()] float X1, [global::System.Runtime.InteropServices.In()] float Y1, [global::System.Runtime.InteropServices.In(), global::System.Runtime.InteropServices.Optional(), global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.Struct)] object Width1, [global::System.Runtime.InteropServices.In(), global::System.Runtime.InteropServices.Optional(), global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.Struct)] object Height1, [global::System.Runtime.InteropServices.In(), global::System.Runtime.InteropServices.Optional(), global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.Struct)] object X2, [global::System.Runtime.InteropServices.In(), global::System.Runtime.InteropServices.Optional(), global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.Struct)] object Y2, [global::System.Runtime.InteropServices.In(), global::System.Runtime.InteropServices.Optional(), global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.Struct)] object Width2, [global::System.Runtime.InteropServices.In(), global::System.Runtime.InteropServices.Optional(), global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.Struct)] object Height2, [global::System.Runtime.InteropServices.In(), global::System.Runtime.InteropServices.Optional(), global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.Struct)] object Opcode);
        
        /// <summary>
        /// Point's int return is the method's result. On a non-PreserveSig COM method, the native
        /// HRESULT is checked separately and never appears here.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(1610809408)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int Point([global::System.Runtime.InteropServices.In(), global::System.Runtime.InteropServices.Out()] ref float X, [global::System.Runtime.InteropServices.In(), global::System.Runtime.InteropServices.Out()] ref float Y);
        
        /// <summary>
        /// PSet_'s three by-ref parameters match those in DcmViewClass. Changing any type here
        /// breaks the class's implementation of the interface.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(1610809409)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void PSet_([global::System.Runtime.InteropServices.In(), global::System.Runtime.InteropServices.Out()] ref float X, [global::System.Runtime.InteropServices.In(), global::System.Runtime.InteropServices.Out()] ref float Y, [global::System.Runtime.InteropServices.In(), global::System.Runtime.InteropServices.Out()] ref int Color);
        
        /// <summary>
        /// WindowLevel keeps the same width-then-center order of int parameters as the class
        /// member, and the vtable call depends on that order.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(1610809412)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void WindowLevel([global::System.Runtime.InteropServices.In(), global::System.Runtime.InteropServices.Out()] ref int WindowWidth, [global::System.Runtime.InteropServices.In(), global::System.Runtime.InteropServices.Out()] ref int WindowCenter);
        
        /// <summary>
        /// ShowZoom keeps its short-by-ref parameter, matching the control's 16-bit argument.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(1610809414)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void ShowZoom([global::System.Runtime.InteropServices.In(), global::System.Runtime.InteropServices.Out()] ref short Zoomfactor);
        
        /// <summary>
        /// CloseZoom keeps its slot position next to ShowZoom, which the dual vtable layout
        /// requires.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(1610809415)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void CloseZoom();
        
        /// <summary>
        /// The BStr attributes on both the return value and Tag must stay identical to the class's
        /// copy. Dropping one changes how the string is marshalled and breaks the match.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(1610809416)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)]
        string GetHeaderData([global::System.Runtime.InteropServices.In(), global::System.Runtime.InteropServices.Out(), global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)] ref string Tag, [global::System.Runtime.InteropServices.In(), global::System.Runtime.InteropServices.Optional()] short ThumbIndex);
        
        /// <summary>
        /// SaveImage and SaveZoomImage are adjacent slots with the same signature, so swapping
        /// their order here would silently exchange the two operations.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(1610809418)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void SaveImage([global::System.Runtime.InteropServices.In(), global::System.Runtime.InteropServices.Out(), global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)] ref string FilePath);
        
        /// <summary>
        /// SaveZoomImage's by-ref BSTR path mirrors SaveImage.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(1610809419)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void SaveZoomImage([global::System.Runtime.InteropServices.In(), global::System.Runtime.InteropServices.Out(), global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)] ref string FilePath);
        
        /// <summary>
        /// DisplayFrame keeps the by-ref short frame number, as in the class.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(1610809420)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void DisplayFrame([global::System.Runtime.InteropServices.In(), global::System.Runtime.InteropServices.Out()] ref short FrameNumber);
        
        /// <summary>
        /// get_ImageHeight keeps its own vtable slot even though it shares its DispId with the
        /// setter. Late-bound callers select it by invoke kind.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(1745027076)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.CompilerServices.SpecialName()]
        float get_ImageHeight();
        
        /// <summary>
        /// get_ImageWidth is listed after get_ImageHeight, and its slot position follows from that
        /// order, not from its smaller DispId.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(1745027075)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.CompilerServices.SpecialName()]
        float get_ImageWidth();
        
        /// <summary>
        /// The put accessor takes its float by ref here as well. A by-value parameter would not
        /// match the class.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(1745027076)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.CompilerServices.SpecialName()]
        void set_ImageHeight([global::System.Runtime.InteropServices.In(), global::System.Runtime.InteropServices.Out()] ref float p0);
        
        /// <summary>
        /// The width setter keeps DispId 1745027075, shared with get_ImageWidth above.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(1745027075)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [global::System.Runtime.CompilerServices.SpecialName()]
        void set_ImageWidth([global::System.Runtime.InteropServices.In(), global::System.Runtime.InteropServices.Out()] ref float p0);
        
        /// <summary>
        /// RefreshImage keeps its slot between the property accessors and SetCursor.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(1610809421)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void RefreshImage();
        
        /// <summary>
        /// SetCursor's two by-ref floats must stay in X, Y order to match the native slot.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(1610809422)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void SetCursor([global::System.Runtime.InteropServices.In(), global::System.Runtime.InteropServices.Out()] ref float X, [global::System.Runtime.InteropServices.In(), global::System.Runtime.InteropServices.Out()] ref float Y);
        
        /// <summary>
        /// DrawText carries a single by-ref BSTR.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(1610809423)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void DrawText([global::System.Runtime.InteropServices.In(), global::System.Runtime.InteropServices.Out(), global::System.Runtime.InteropServices.MarshalAs(global::System.Runtime.InteropServices.UnmanagedType.BStr)] ref string Text);
        
        /// <summary>
        /// Invert, FlipHorizondal and FlipVertical occupy three consecutive parameterless slots.
        /// Reordering them would silently swap the operations, because their signatures are
        /// identical.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(1610809424)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void Invert();
        
        /// <summary>
        /// FlipHorizondal keeps this exact spelling so the class member of the same name implements
        /// it.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(1610809425)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void FlipHorizondal();
        
        /// <summary>
        /// FlipVertical is the last of the three parameterless image operations.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(1610809426)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void FlipVertical();
        
        /// <summary>
        /// The SAFEARRAY-of-VARIANT marshalling follows from the object[] type, so changing the
        /// element type changes what the control receives.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(1610809430)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void LoadThumbnails([global::System.Runtime.InteropServices.In(), global::System.Runtime.InteropServices.Out()] ref object[] DataSets);
        
        /// <summary>
        /// ShowThumbnails' Optional by-ref bool matches the class declaration.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(1610809433)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void ShowThumbnails([global::System.Runtime.InteropServices.In(), global::System.Runtime.InteropServices.Out(), global::System.Runtime.InteropServices.Optional] ref bool AlignImage);
        
        /// <summary>
        /// HideThumbnails uses the same shape as ShowThumbnails in the adjacent slot.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(1610809434)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void HideThumbnails([global::System.Runtime.InteropServices.In(), global::System.Runtime.InteropServices.Out(), global::System.Runtime.InteropServices.Optional] ref bool AlignImage);
        
        /// <summary>
        /// GoBackToPreview is another parameterless slot; its position in the list matters, not its
        /// name.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(1610809435)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void GoBackToPreview();
        
        /// <summary>
        /// UnloadThumbnails is the final slot of the dual interface.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(1610809437)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void UnloadThumbnails();
    }
    
    /// <summary>
    /// TypeLibType 4240 is FDispatchable, FNonExtensible and FHidden, without FDual. With
    /// InterfaceIsIDispatch, every call arrives through IDispatch.Invoke keyed by DispId, so the
    /// order of members here does not matter but the numbers 1 to 10 must not change. This is the
    /// interface named in DcmViewClass's ComSourceInterfaces.
    /// </summary>
    [global::System.Runtime.InteropServices.TypeLibType(((short)(4240)))]
    [global::System.Runtime.InteropServices.Guid("E280549A-3B40-4727-B007-7DE9142C3EDA")]
    [global::System.Runtime.InteropServices.InterfaceTypeAttribute(global::System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIDispatch)]
    [global::System.Runtime.InteropServices.ComImport()]
    public interface __DcmView
    {
        /// <summary>
        /// PreserveSig on each event member means no HRESULT translation is applied, and the
        /// declared void is taken as the method's direct signature.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(1)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void Click();
        
        /// <summary>
        /// DblClick, with DispId 2, has no arguments, like Click.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(2)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void DblClick();
        
        /// <summary>
        /// KeyCode and Shift arrive as by-ref shorts, so a handler's assignment to either is
        /// marshalled back to the control.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(3)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void KeyDown([global::System.Runtime.InteropServices.In(), global::System.Runtime.InteropServices.Out()] ref short KeyCode, [global::System.Runtime.InteropServices.In(), global::System.Runtime.InteropServices.Out()] ref short Shift);
        
        /// <summary>
        /// KeyAscii is the single by-ref short of this event, so a handler can overwrite it before
        /// control returns.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(4)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void KeyPress([global::System.Runtime.InteropServices.In(), global::System.Runtime.InteropServices.Out()] ref short KeyAscii);
        
        /// <summary>
        /// KeyUp has the same two by-ref shorts as KeyDown, under DispId 5.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(5)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void KeyUp([global::System.Runtime.InteropServices.In(), global::System.Runtime.InteropServices.Out()] ref short KeyCode, [global::System.Runtime.InteropServices.In(), global::System.Runtime.InteropServices.Out()] ref short Shift);
        
        /// <summary>
        /// The mouse events pass Button and Shift as shorts and X and Y as floats, all by ref and
        /// in that order.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(6)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void MouseDown([global::System.Runtime.InteropServices.In(), global::System.Runtime.InteropServices.Out()] ref short Button, [global::System.Runtime.InteropServices.In(), global::System.Runtime.InteropServices.Out()] ref short Shift, [global::System.Runtime.InteropServices.In(), global::System.Runtime.InteropServices.Out()] ref float X, [global::System.Runtime.InteropServices.In(), global::System.Runtime.InteropServices.Out()] ref float Y);
        
        /// <summary>
        /// MouseMove uses DispId 7 with the same four by-ref parameters as MouseDown.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(7)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void MouseMove([global::System.Runtime.InteropServices.In(), global::System.Runtime.InteropServices.Out()] ref short Button, [global::System.Runtime.InteropServices.In(), global::System.Runtime.InteropServices.Out()] ref short Shift, [global::System.Runtime.InteropServices.In(), global::System.Runtime.InteropServices.Out()] ref float X, [global::System.Runtime.InteropServices.In(), global::System.Runtime.InteropServices.Out()] ref float Y);
        
        /// <summary>
        /// MouseUp, DispId 8, repeats the MouseDown parameter list.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(8)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void MouseUp([global::System.Runtime.InteropServices.In(), global::System.Runtime.InteropServices.Out()] ref short Button, [global::System.Runtime.InteropServices.In(), global::System.Runtime.InteropServices.Out()] ref short Shift, [global::System.Runtime.InteropServices.In(), global::System.Runtime.InteropServices.Out()] ref float X, [global::System.Runtime.InteropServices.In(), global::System.Runtime.InteropServices.Out()] ref float Y);
        
        /// <summary>
        /// Resize carries no arguments under DispId 9.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(9)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void Resize();
        
        /// <summary>
        /// Cancel is a by-ref bool, so a handler that sets it returns that value to the control.
        /// This is the only event whose single argument is a bool.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(10)]
        [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void validate([global::System.Runtime.InteropServices.In(), global::System.Runtime.InteropServices.Out()] ref bool Cancel);
    }

    /// <summary>
    /// The ComVisible(false) delegates are kept out of COM type export. Each one mirrors one
    /// __DcmView member's parameter list, including its ref and In/Out markings.
    /// </summary>
    [global::System.Runtime.InteropServices.ComVisible(false)]
    public delegate void __DcmView_ClickEventHandler();

    /// <summary>
    /// This delegate matches DblClick's empty parameter list.
    /// </summary>
    [global::System.Runtime.InteropServices.ComVisible(false)]
    public delegate void __DcmView_DblClickEventHandler();

    /// <summary>
    /// This delegate keeps KeyDown's two by-ref shorts, so assignments made inside a handler reach
    /// the event's arguments.
    /// </summary>
    [global::System.Runtime.InteropServices.ComVisible(false)]
    public delegate void __DcmView_KeyDownEventHandler([global::System.Runtime.InteropServices.In(), global::System.Runtime.InteropServices.Out()] ref short KeyCode, [global::System.Runtime.InteropServices.In(), global::System.Runtime.InteropServices.Out()] ref short Shift);

    /// <summary>
    /// Its single by-ref short matches KeyPress.
    /// </summary>
    [global::System.Runtime.InteropServices.ComVisible(false)]
    public delegate void __DcmView_KeyPressEventHandler([global::System.Runtime.InteropServices.In(), global::System.Runtime.InteropServices.Out()] ref short KeyAscii);

    /// <summary>
    /// This delegate has the same shape as KeyDown's, paired with KeyUp.
    /// </summary>
    [global::System.Runtime.InteropServices.ComVisible(false)]
    public delegate void __DcmView_KeyUpEventHandler([global::System.Runtime.InteropServices.In(), global::System.Runtime.InteropServices.Out()] ref short KeyCode, [global::System.Runtime.InteropServices.In(), global::System.Runtime.InteropServices.Out()] ref short Shift);

    /// <summary>
    /// The Button, Shift, X, Y order and types must stay identical to MouseDown for the delegate to
    /// fit the event.
    /// </summary>
    [global::System.Runtime.InteropServices.ComVisible(false)]
    public delegate void __DcmView_MouseDownEventHandler([global::System.Runtime.InteropServices.In(), global::System.Runtime.InteropServices.Out()] ref short Button, [global::System.Runtime.InteropServices.In(), global::System.Runtime.InteropServices.Out()] ref short Shift, [global::System.Runtime.InteropServices.In(), global::System.Runtime.InteropServices.Out()] ref float X, [global::System.Runtime.InteropServices.In(), global::System.Runtime.InteropServices.Out()] ref float Y);

    /// <summary>
    /// This delegate mirrors MouseMove's four by-ref parameters.
    /// </summary>
    [global::System.Runtime.InteropServices.ComVisible(false)]
    public delegate void __DcmView_MouseMoveEventHandler([global::System.Runtime.InteropServices.In(), global::System.Runtime.InteropServices.Out()] ref short Button, [global::System.Runtime.InteropServices.In(), global::System.Runtime.InteropServices.Out()] ref short Shift, [global::System.Runtime.InteropServices.In(), global::System.Runtime.InteropServices.Out()] ref float X, [global::System.Runtime.InteropServices.In(), global::System.Runtime.InteropServices.Out()] ref float Y);

    /// <summary>
    /// This delegate mirrors MouseUp's four by-ref parameters.
    /// </summary>
    [global::System.Runtime.InteropServices.ComVisible(false)]
    public delegate void __DcmView_MouseUpEventHandler([global::System.Runtime.InteropServices.In(), global::System.Runtime.InteropServices.Out()] ref short Button, [global::System.Runtime.InteropServices.In(), global::System.Runtime.InteropServices.Out()] ref short Shift, [global::System.Runtime.InteropServices.In(), global::System.Runtime.InteropServices.Out()] ref float X, [global::System.Runtime.InteropServices.In(), global::System.Runtime.InteropServices.Out()] ref float Y);

    /// <summary>
    /// This delegate matches Resize and takes no arguments.
    /// </summary>
    [global::System.Runtime.InteropServices.ComVisible(false)]
    public delegate void __DcmView_ResizeEventHandler();

    /// <summary>
    /// This delegate keeps Cancel by ref so a handler's value can flow back through the validate
    /// event.
    /// </summary>
    [global::System.Runtime.InteropServices.ComVisible(false)]
    public delegate void __DcmView_validateEventHandler([global::System.Runtime.InteropServices.In(), global::System.Runtime.InteropServices.Out()] ref bool Cancel);
}

#pragma warning restore 1591
