/*
 * Declares the managed view of a licensed COM control class. Every method is an extern
 * InternalCall stub, so calls are routed by the runtime to the COM object under the given dispatch
 * ids. It implements the same event interface as the event provider class.
 */
using System;
using System.Runtime.InteropServices;
using System.Runtime.CompilerServices;

namespace lorvaDex
{
    /// <summary>
    /// ComImport with this Guid means creating an instance creates the registered COM object with
    /// that class id.
    /// </summary>
    [ComImport]
    [ClassInterfaceAttribute(ClassInterfaceType.None)]
    [Guid("EFB9B151-A502-4A2B-B8E4-ACE3BF2D7B10")]
    [TypeLibType(TypeLibTypeFlags.FLicensed | TypeLibTypeFlags.FControl)]
    [ComSourceInterfaces("lorvaDex.__konverter\0\0")]
    public class konverterClass : _konverter, konverter, __konverter_Event
    {
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809345)]
        public virtual extern System.Array DeCrypt([In, Out] ref System.Array InputByte);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809346)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern System.String ArchilinoExtractFile([In, Out, MarshalAs(UnmanagedType.BStr)] ref System.String InputFile, [In, Out, MarshalAs(UnmanagedType.BStr)] ref System.String OutputFile, [In, Out] ref System.Boolean PictureMode);

        /// <summary>
        /// 1610809346 + 1 gives 1610809347, the id between ArchilinoExtractFile and LeadSavePage,
        /// so the ids stay consecutive.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809346 + 1)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern System.String ArchilinoExtractFilev6([In, Out, MarshalAs(UnmanagedType.BStr)] ref System.String InputFile, [In, Out, MarshalAs(UnmanagedType.BStr)] ref System.String OutputFile, [In, Out] ref System.Boolean PictureMode);

        /// <summary>
        /// [In, Out] by-ref parameters let the COM side write back into the caller's variables.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809348)]
        public virtual extern bool LeadSavePage([In, Out] ref System.Array InputByte, [In, Out] ref System.Int16 Seite, [In, Out, MarshalAs(UnmanagedType.BStr)] ref System.String Dateiname);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809349)]
        public virtual extern System.Int16 LeadGetPages([In, Out] ref System.Array InputByte);

        /// <summary>
        /// Struct marshalling returns a VARIANT, so the object's runtime type depends on what the
        /// COM side stores in it.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809350)]
        [return: MarshalAs(UnmanagedType.Struct)]
        public virtual extern object DeCryptFile([In, Out, MarshalAs(UnmanagedType.BStr)] ref System.String Quelle, [In, Out, MarshalAs(UnmanagedType.BStr)] ref System.String Ziel);

        /// <summary>
        /// Callers that omit the optional arguments get nStartPos 1 and nBytesToRead 0.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809351)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern System.String FileRead([In, MarshalAs(UnmanagedType.BStr)] System.String sFile, [In, Optional, DefaultParameterValue(1)] System.Int32 nStartPos, [In, Optional, DefaultParameterValue(0)] System.Int32 nBytesToRead);
    }

}
