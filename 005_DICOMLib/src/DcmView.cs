#pragma warning disable 1591

namespace DICOMLib
{
    using System.Runtime.InteropServices;

    /// <summary>
    /// Coclass interface of the viewer: the members of _DcmView and the events of __DcmView in one
    /// type. It carries the IID of the default interface, as tlbimp gives it.
    /// </summary>
    [ComImport()]
    [Guid("F7187354-A653-4F64-8699-FAF272424713")]
    [CoClass(typeof(DcmViewClass))]
    public interface DcmView : _DcmView, __DcmView_Event
    {
    }

    /// <summary>
    /// The events of the outgoing interface __DcmView as .NET events; __DcmView_EventProvider turns
    /// adding and removing a handler into Advise and Unadvise.
    /// </summary>
    [ComVisible(false)]
    [ComEventInterface(typeof(__DcmView), typeof(__DcmView_EventProvider))]
    [TypeLibType(TypeLibTypeFlags.FHidden)]
    public interface __DcmView_Event
    {
        event __DcmView_ClickEventHandler Click;

        event __DcmView_DblClickEventHandler DblClick;

        event __DcmView_KeyDownEventHandler KeyDown;

        event __DcmView_KeyPressEventHandler KeyPress;

        event __DcmView_KeyUpEventHandler KeyUp;

        event __DcmView_MouseDownEventHandler MouseDown;

        event __DcmView_MouseMoveEventHandler MouseMove;

        event __DcmView_MouseUpEventHandler MouseUp;

        event __DcmView_ResizeEventHandler Resize;

        event __DcmView_validateEventHandler validate;
    }

    /// <summary>
    /// The properties of the viewer, with the DispIds the wrapper AxDcmView gives them.
    /// </summary>
    public partial interface _DcmView
    {
        [DispId(1745027102)]
        string DicomFilename { get; set; }

        [DispId(1745027101)]
        bool MouseWindowing { get; set; }

        [DispId(1745027100)]
        uint BackColor { get; set; }

        [DispId(1745027099)]
        short BorderStyle { get; set; }

        [DispId(1745027098)]
        float CurrentX { get; }

        [DispId(1745027097)]
        float CurrentY { get; }

        [DispId(-512)]
        stdole.StdFont Font { get; set; }

        [DispId(1745027096)]
        bool FontBold { get; set; }

        [DispId(1745027095)]
        bool FontItalic { get; set; }

        [DispId(1745027094)]
        string FontName { get; set; }

        [DispId(1745027093)]
        float FontSize { get; set; }

        [DispId(1745027092)]
        bool FontStrikethru { get; set; }

        [DispId(1745027091)]
        bool FontTransparent { get; set; }

        [DispId(1745027090)]
        bool FontUnderline { get; set; }

        [DispId(1745027089)]
        uint ForeColor { get; set; }

        [DispId(1745027088)]
        int hdc { get; }

        [DispId(1745027087)]
        short DrawWidth { get; set; }

        [DispId(1745027086)]
        bool Enabled { get; set; }

        [DispId(1745027085)]
        int hwnd { get; }

        [DispId(1745027084)]
        stdole.StdPicture Image { get; }

        [DispId(1745027083)]
        stdole.StdPicture MouseIcon { get; set; }

        [DispId(1745027082)]
        short MousePointer { get; set; }

        [DispId(1745027081)]
        short WindowingSensitivity { get; set; }

        [DispId(1745027080)]
        int WindowWidth { get; }

        [DispId(1745027079)]
        int WindowCenter { get; }

        [DispId(1745027078)]
        float ZoomWidth { get; set; }

        [DispId(1745027077)]
        float ZoomHeight { get; set; }

        [DispId(1745027074)]
        bool Shrink { get; set; }

        [DispId(1745027073)]
        bool ThumbCheckBox { get; set; }

        [DispId(1745027072)]
        short CurrentFrame { get; }
    }

    public partial class DcmViewClass
    {
        [DispId(1745027102)]
        public virtual extern string DicomFilename { get; set; }

        [DispId(1745027101)]
        public virtual extern bool MouseWindowing { get; set; }

        [DispId(1745027100)]
        public virtual extern uint BackColor { get; set; }

        [DispId(1745027099)]
        public virtual extern short BorderStyle { get; set; }

        [DispId(1745027098)]
        public virtual extern float CurrentX { get; }

        [DispId(1745027097)]
        public virtual extern float CurrentY { get; }

        [DispId(-512)]
        public virtual extern stdole.StdFont Font { get; set; }

        [DispId(1745027096)]
        public virtual extern bool FontBold { get; set; }

        [DispId(1745027095)]
        public virtual extern bool FontItalic { get; set; }

        [DispId(1745027094)]
        public virtual extern string FontName { get; set; }

        [DispId(1745027093)]
        public virtual extern float FontSize { get; set; }

        [DispId(1745027092)]
        public virtual extern bool FontStrikethru { get; set; }

        [DispId(1745027091)]
        public virtual extern bool FontTransparent { get; set; }

        [DispId(1745027090)]
        public virtual extern bool FontUnderline { get; set; }

        [DispId(1745027089)]
        public virtual extern uint ForeColor { get; set; }

        [DispId(1745027088)]
        public virtual extern int hdc { get; }

        [DispId(1745027087)]
        public virtual extern short DrawWidth { get; set; }

        [DispId(1745027086)]
        public virtual extern bool Enabled { get; set; }

        [DispId(1745027085)]
        public virtual extern int hwnd { get; }

        [DispId(1745027084)]
        public virtual extern stdole.StdPicture Image { get; }

        [DispId(1745027083)]
        public virtual extern stdole.StdPicture MouseIcon { get; set; }

        [DispId(1745027082)]
        public virtual extern short MousePointer { get; set; }

        [DispId(1745027081)]
        public virtual extern short WindowingSensitivity { get; set; }

        [DispId(1745027080)]
        public virtual extern int WindowWidth { get; }

        [DispId(1745027079)]
        public virtual extern int WindowCenter { get; }

        [DispId(1745027078)]
        public virtual extern float ZoomWidth { get; set; }

        [DispId(1745027077)]
        public virtual extern float ZoomHeight { get; set; }

        [DispId(1745027074)]
        public virtual extern bool Shrink { get; set; }

        [DispId(1745027073)]
        public virtual extern bool ThumbCheckBox { get; set; }

        [DispId(1745027072)]
        public virtual extern short CurrentFrame { get; }

        public virtual extern event __DcmView_ClickEventHandler Click;

        public virtual extern event __DcmView_DblClickEventHandler DblClick;

        public virtual extern event __DcmView_KeyDownEventHandler KeyDown;

        public virtual extern event __DcmView_KeyPressEventHandler KeyPress;

        public virtual extern event __DcmView_KeyUpEventHandler KeyUp;

        public virtual extern event __DcmView_MouseDownEventHandler MouseDown;

        public virtual extern event __DcmView_MouseMoveEventHandler MouseMove;

        public virtual extern event __DcmView_MouseUpEventHandler MouseUp;

        public virtual extern event __DcmView_ResizeEventHandler Resize;

        public virtual extern event __DcmView_validateEventHandler validate;
    }

    /// <summary>
    /// The provider's add_ and remove_ methods are the accessors of the __DcmView_Event events.
    /// </summary>
    internal sealed partial class __DcmView_EventProvider
    {
        event __DcmView_ClickEventHandler __DcmView_Event.Click
        {
            add { add_Click(value); }
            remove { remove_Click(value); }
        }

        event __DcmView_DblClickEventHandler __DcmView_Event.DblClick
        {
            add { add_DblClick(value); }
            remove { remove_DblClick(value); }
        }

        event __DcmView_KeyDownEventHandler __DcmView_Event.KeyDown
        {
            add { add_KeyDown(value); }
            remove { remove_KeyDown(value); }
        }

        event __DcmView_KeyPressEventHandler __DcmView_Event.KeyPress
        {
            add { add_KeyPress(value); }
            remove { remove_KeyPress(value); }
        }

        event __DcmView_KeyUpEventHandler __DcmView_Event.KeyUp
        {
            add { add_KeyUp(value); }
            remove { remove_KeyUp(value); }
        }

        event __DcmView_MouseDownEventHandler __DcmView_Event.MouseDown
        {
            add { add_MouseDown(value); }
            remove { remove_MouseDown(value); }
        }

        event __DcmView_MouseMoveEventHandler __DcmView_Event.MouseMove
        {
            add { add_MouseMove(value); }
            remove { remove_MouseMove(value); }
        }

        event __DcmView_MouseUpEventHandler __DcmView_Event.MouseUp
        {
            add { add_MouseUp(value); }
            remove { remove_MouseUp(value); }
        }

        event __DcmView_ResizeEventHandler __DcmView_Event.Resize
        {
            add { add_Resize(value); }
            remove { remove_Resize(value); }
        }

        event __DcmView_validateEventHandler __DcmView_Event.validate
        {
            add { add_validate(value); }
            remove { remove_validate(value); }
        }
    }
}

#pragma warning restore 1591
