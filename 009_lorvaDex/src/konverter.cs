using System;
using System.Runtime.InteropServices;
using System.Runtime.CompilerServices;

namespace lorvaDex
{
    /// <summary>
    /// Default interface of the konverter control, with the members and DispIds of konverterClass.
    /// Its IID is not in these files, so it is declared without ComImport and Guid.
    /// </summary>
    [TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    public interface _konverter
    {
        [DispId(1610809345)]
        System.Array DeCrypt([In, Out] ref System.Array InputByte);

        [DispId(1610809346)]
        [return: MarshalAs(UnmanagedType.BStr)]
        System.String ArchilinoExtractFile([In, Out, MarshalAs(UnmanagedType.BStr)] ref System.String InputFile, [In, Out, MarshalAs(UnmanagedType.BStr)] ref System.String OutputFile, [In, Out] ref System.Boolean PictureMode);

        [DispId(1610809346 + 1)]
        [return: MarshalAs(UnmanagedType.BStr)]
        System.String ArchilinoExtractFilev6([In, Out, MarshalAs(UnmanagedType.BStr)] ref System.String InputFile, [In, Out, MarshalAs(UnmanagedType.BStr)] ref System.String OutputFile, [In, Out] ref System.Boolean PictureMode);

        [DispId(1610809348)]
        bool LeadSavePage([In, Out] ref System.Array InputByte, [In, Out] ref System.Int16 Seite, [In, Out, MarshalAs(UnmanagedType.BStr)] ref System.String Dateiname);

        [DispId(1610809349)]
        System.Int16 LeadGetPages([In, Out] ref System.Array InputByte);

        [DispId(1610809350)]
        [return: MarshalAs(UnmanagedType.Struct)]
        object DeCryptFile([In, Out, MarshalAs(UnmanagedType.BStr)] ref System.String Quelle, [In, Out, MarshalAs(UnmanagedType.BStr)] ref System.String Ziel);

        [DispId(1610809351)]
        [return: MarshalAs(UnmanagedType.BStr)]
        System.String FileRead([In, MarshalAs(UnmanagedType.BStr)] System.String sFile, [In, Optional, DefaultParameterValue(1)] System.Int32 nStartPos, [In, Optional, DefaultParameterValue(0)] System.Int32 nBytesToRead);
    }

    /// <summary>
    /// Coclass interface: the methods of _konverter and the (empty) event set of __konverter.
    /// Without the IID it cannot be ComImport, so it carries no CoClass link to konverterClass.
    /// </summary>
    public interface konverter : _konverter, __konverter_Event
    {
    }

    /// <summary>
    /// Outgoing dispatch interface of the control. It declares no events; its IID is the one
    /// __konverter_EventProvider looks up.
    /// </summary>
    [ComImport]
    [Guid("14B3B732-7248-440C-9F30-711AEFFB0556")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    public interface __konverter
    {
    }

    [ComVisible(false)]
    [ComEventInterface(typeof(__konverter), typeof(__konverter_EventProvider))]
    [TypeLibType(TypeLibTypeFlags.FHidden)]
    public interface __konverter_Event
    {
    }
}
