/*
 * Hosts an ActiveX control inside Windows Forms and exposes its image-viewing properties, drawing
 * methods and events as ordinary .NET members. AxHost creates the control from the class id given
 * to the base constructor. AttachInterfaces then fills the ocx field from GetOcx. CreateSink
 * connects an AxDcmViewEventMulticaster to the control's __DcmView event interface, and DetachSink
 * breaks that connection again. Every property and method forwards to ocx and throws
 * InvalidActiveXStateException while ocx is null, except Font, which falls back to the base class.
 * Methods whose COM signatures have optional arguments get an extra overload that calls through
 * reflection and fills in the omitted values.
 */
using System;
using System.ComponentModel;
using System.Runtime.InteropServices;
using System.Drawing;
using System.Windows.Forms;
using DICOMLib;
namespace AxDICOMLib {
	/// <summary>
	/// The class id here is the same string passed to the base constructor. DefaultEvent makes
	/// ClickEvent the event the designer wires up by default, and DesignTimeVisible lets the
	/// control show in the designer.
	/// </summary>
	[ AxHost.ClsidAttribute("{2a16edeb-4c45-4347-b80b-f23b0d4e66f3}"), DefaultEventAttribute("ClickEvent"), DesignTimeVisible(true) ]   
	public class AxDcmView : AxHost {
		/// <summary>
		/// Typed COM interface of the hosted control. It stays null until AttachInterfaces
		/// succeeds, and every guard below tests it before touching the control.
		/// </summary>
		private DICOMLib._DcmView ocx = null;
		/// <summary>
		/// Event sink built in CreateSink with a reference to this wrapper, then handed to the
		/// control's connection point.
		/// </summary>
		private AxDcmViewEventMulticaster eventMulticaster = null;
		/// <summary>
		/// Connection-point registration made in CreateSink, which DetachSink uses to disconnect.
		/// It remains null if CreateSink failed before assigning it, and DetachSink's catch absorbs
		/// what follows from that.
		/// </summary>
		AxHost.ConnectionPointCookie cookie;

		/// <summary>
		/// Backing delegates for the public events. Each add or remove replaces the field with a
		/// newly combined delegate, and null means no subscribers.
		/// </summary>
		private EventHandler ClickEventEvent;
		private EventHandler DblClickEvent;
		private __DcmView_KeyDownEventHandler KeyDownEventEvent;
		private __DcmView_KeyPressEventHandler KeyPressEventEvent;
		private __DcmView_KeyUpEventHandler KeyUpEventEvent;
		private __DcmView_MouseDownEventHandler MouseDownEventEvent;
		private __DcmView_MouseMoveEventHandler MouseMoveEventEvent;
		private __DcmView_MouseUpEventHandler MouseUpEventEvent;
		private EventHandler ResizeEventEvent;
		private __DcmView_validateEventHandler validateEvent;
		
		#region --->  Constructor  <---
		/// <summary>
		/// The class id string tells AxHost which ActiveX control to create. Nothing else is set up
		/// here; ocx is only filled later by AttachInterfaces.
		/// </summary>
		public AxDcmView() : base("2a16edeb-4c45-4347-b80b-f23b0d4e66f3") {}
		
		#endregion
// ---------------------------------------------->

		#region --->   Property   <---
		[DispId(1745027102)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual string DicomFilename { 
			// Like every guarded member below, the getter throws InvalidActiveXStateException,
			// naming the property and the kind of access, when the control is not attached, rather
			// than failing on a null reference. Hidden serialization keeps the designer from
			// writing the value into generated code.
			get {
				if( ocx == null )
					throw new InvalidActiveXStateException("DicomFilename", ActiveXInvokeKind.PropertyGet);
				return ocx.DicomFilename;
			} 
			// The value goes straight to the control and the wrapper keeps no copy, so a later
			// read asks the control again.
			set {
				if( ocx == null )
					throw new InvalidActiveXStateException("DicomFilename", ActiveXInvokeKind.PropertySet);
				ocx.DicomFilename = value;
			}
		}


		[DispId(1745027101)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual bool MouseWindowing { 
			get {
				if( ocx == null )
					throw new InvalidActiveXStateException("MouseWindowing", ActiveXInvokeKind.PropertyGet);
				return ocx.MouseWindowing;
			} 
			set {
				if( ocx == null )
					throw new InvalidActiveXStateException("MouseWindowing", ActiveXInvokeKind.PropertySet);
				ocx.MouseWindowing = value;
			}
		}


		/// <summary>
		/// The Ctl prefix keeps this apart from the inherited Control.BackColor of the host window;
		/// this property reads and writes the ActiveX control's own colour.
		/// </summary>
		[DispId(1745027100)]
		[ComAliasName("System.UInt32")]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual Color CtlBackColor { 
			get {
				if( ocx == null )
					throw new InvalidActiveXStateException("CtlBackColor", ActiveXInvokeKind.PropertyGet);
				// GetColorFromOleColor turns the control's OLE colour value into a Color, and the
				// setter runs the reverse conversion, so callers never handle raw OLE values.
				return AxHost.GetColorFromOleColor(ocx.BackColor);
			} 
			set {
				if( ocx == null )
					throw new InvalidActiveXStateException("CtlBackColor", ActiveXInvokeKind.PropertySet);
				ocx.BackColor = AxHost.GetOleColorFromColor(value);
			}
		}


		[DispId(1745027099)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual short BorderStyle { 
			get {
				if( ocx == null )
					throw new InvalidActiveXStateException("BorderStyle", ActiveXInvokeKind.PropertyGet);
				return ocx.BorderStyle;
			} 
			set {
				if( ocx == null )
					throw new InvalidActiveXStateException("BorderStyle", ActiveXInvokeKind.PropertySet);
				ocx.BorderStyle = value;
			}
		}


		/// <summary>
		/// No setter: CurrentX and CurrentY can only be read here, each read going to the control.
		/// </summary>
		[DispId(1745027098)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual float CurrentX { 
			get {
				if( ocx == null )
					throw new InvalidActiveXStateException("CurrentX", ActiveXInvokeKind.PropertyGet);
				return ocx.CurrentX;
			} 
		}


		[DispId(1745027097)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual float CurrentY { 
			get {
				if( ocx == null )
					throw new InvalidActiveXStateException("CurrentY", ActiveXInvokeKind.PropertyGet);
				return ocx.CurrentY;
			} 
		}


		/// <summary>
		/// Overrides the base Font instead of adding a guarded property, so it stays usable before
		/// the control is attached. The COM side uses a StdFont, converted through AxHost in both
		/// directions.
		/// </summary>
		[DispId(-512)]
		[ComAliasName("stdole.StdFont")]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[Browsable(true)]
		public override Font Font { 
			get {
				// Reads the control's font only when the control is attached and PropsValid
				// reports its properties usable; otherwise returns the font held by the base
				// class.
				if( ocx != null && PropsValid() )
					return AxHost.GetFontFromIFont(ocx.Font);
				else
					return base.Font;
			} 
			set {
				// The base font is set first and unconditionally, so a font assigned before the
				// control exists is still kept and returned by the getter. It is pushed to the
				// control only when ocx is present.
				base.Font = value;
				if( ocx != null )
					ocx.Font = (stdole.StdFont) AxHost.GetIFontFromFont(value);
			}
		}


		/// <summary>
		/// The Font* properties change single traits directly on the control. The Font getter above
		/// reads the control while it is attached, so changes made here show there; base.Font
		/// itself is not updated by them.
		/// </summary>
		[DispId(1745027096)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual bool FontBold { 
			get {
				if( ocx == null )
					throw new InvalidActiveXStateException("FontBold", ActiveXInvokeKind.PropertyGet);
				return ocx.FontBold;
			} 
			set {
				if( ocx == null )
					throw new InvalidActiveXStateException("FontBold", ActiveXInvokeKind.PropertySet);
				ocx.FontBold = value;
			}
		}


		[DispId(1745027095)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual bool FontItalic { 
			get {
				if( ocx == null )
					throw new InvalidActiveXStateException("FontItalic", ActiveXInvokeKind.PropertyGet);
				return ocx.FontItalic;
			} 
			set {
				if( ocx == null )
					throw new InvalidActiveXStateException("FontItalic", ActiveXInvokeKind.PropertySet);
				ocx.FontItalic = value;
			}
		}


		[DispId(1745027094)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual string FontName { 
			get {
				if( ocx == null )
					throw new InvalidActiveXStateException("FontName", ActiveXInvokeKind.PropertyGet);
				return ocx.FontName;
			} 
			set {
				if( ocx == null )
					throw new InvalidActiveXStateException("FontName", ActiveXInvokeKind.PropertySet);
				ocx.FontName = value;
			}
		}


		[DispId(1745027093)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual float FontSize { 
			get {
				if( ocx == null )
					throw new InvalidActiveXStateException("FontSize", ActiveXInvokeKind.PropertyGet);
				return ocx.FontSize;
			} 
			set {
				if( ocx == null )
					throw new InvalidActiveXStateException("FontSize", ActiveXInvokeKind.PropertySet);
				ocx.FontSize = value;
			}
		}


		[DispId(1745027092)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual bool FontStrikethru { 
			get {
				if( ocx == null )
					throw new InvalidActiveXStateException("FontStrikethru", ActiveXInvokeKind.PropertyGet);
				return ocx.FontStrikethru;
			} 
			set {
				if( ocx == null )
					throw new InvalidActiveXStateException("FontStrikethru", ActiveXInvokeKind.PropertySet);
				ocx.FontStrikethru = value;
			}
		}


		[DispId(1745027091)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual bool FontTransparent { 
			get {
				if( ocx == null )
					throw new InvalidActiveXStateException("FontTransparent", ActiveXInvokeKind.PropertyGet);
				return ocx.FontTransparent;
			} 
			set {
				if( ocx == null )
					throw new InvalidActiveXStateException("FontTransparent", ActiveXInvokeKind.PropertySet);
				ocx.FontTransparent = value;
			}
		}


		[DispId(1745027090)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual bool FontUnderline { 
			get {
				if( ocx == null )
					throw new InvalidActiveXStateException("FontUnderline", ActiveXInvokeKind.PropertyGet);
				return ocx.FontUnderline;
			} 
			set {
				if( ocx == null )
					throw new InvalidActiveXStateException("FontUnderline", ActiveXInvokeKind.PropertySet);
				ocx.FontUnderline = value;
			}
		}


		/// <summary>
		/// Same OLE colour conversion as CtlBackColor, applied to the control's foreground colour
		/// and prefixed so it does not hide Control.ForeColor.
		/// </summary>
		[DispId(1745027089)]
		[ComAliasName("System.UInt32")]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual Color CtlForeColor { 
			get {
				if( ocx == null )
					throw new InvalidActiveXStateException("CtlForeColor", ActiveXInvokeKind.PropertyGet);
				return AxHost.GetColorFromOleColor(ocx.ForeColor);
			} 
			set {
				if( ocx == null )
					throw new InvalidActiveXStateException("CtlForeColor", ActiveXInvokeKind.PropertySet);
				ocx.ForeColor = AxHost.GetOleColorFromColor(value);
			}
		}


		/// <summary>
		/// Read-only. The value is fetched from the control as an int on each read, and nothing
		/// here caches it.
		/// </summary>
		[DispId(1745027088)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual int hdc { 
			get {
				if( ocx == null )
					throw new InvalidActiveXStateException("hdc", ActiveXInvokeKind.PropertyGet);
				return ocx.hdc;
			} 
		}


		[DispId(1745027087)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual short DrawWidth { 
			get {
				if( ocx == null )
					throw new InvalidActiveXStateException("DrawWidth", ActiveXInvokeKind.PropertyGet);
				return ocx.DrawWidth;
			} 
			set {
				if( ocx == null )
					throw new InvalidActiveXStateException("DrawWidth", ActiveXInvokeKind.PropertySet);
				ocx.DrawWidth = value;
			}
		}


		/// <summary>
		/// Reaches the control's own Enabled, not Control.Enabled of the host; the prefix avoids
		/// hiding the inherited member.
		/// </summary>
		[DispId(1745027086)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual bool CtlEnabled { 
			get {
				if( ocx == null )
					throw new InvalidActiveXStateException("CtlEnabled", ActiveXInvokeKind.PropertyGet);
				return ocx.Enabled;
			} 
			set {
				if( ocx == null )
					throw new InvalidActiveXStateException("CtlEnabled", ActiveXInvokeKind.PropertySet);
				ocx.Enabled = value;
			}
		}


		/// <summary>
		/// Read-only and kept out of the property grid by Browsable(false); the Int32 alias matches
		/// how the COM signature returns it.
		/// </summary>
		[DispId(1745027085)]
		[Browsable(false)]
		[ComAliasName("System.Int32")]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual int hwnd { 
			get {
				if( ocx == null )
					throw new InvalidActiveXStateException("hwnd", ActiveXInvokeKind.PropertyGet);
				return ocx.hwnd;
			} 
		}


		/// <summary>
		/// Read-only. AxHost turns the control's StdPicture into a System.Drawing.Image on each
		/// read.
		/// </summary>
		[DispId(1745027084)]
		[ComAliasName("stdole.StdPicture")]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual Image Image { 
			get {
				if( ocx == null )
					throw new InvalidActiveXStateException("Image", ActiveXInvokeKind.PropertyGet);
				return AxHost.GetPictureFromIPicture(ocx.Image);
			} 
		}


		[DispId(1745027083)]
		[ComAliasName("stdole.StdPicture")]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual Image MouseIcon { 
			get {
				if( ocx == null )
					throw new InvalidActiveXStateException("MouseIcon", ActiveXInvokeKind.PropertyGet);
				return AxHost.GetPictureFromIPicture(ocx.MouseIcon);
			} 
			set {
				if( ocx == null )
					throw new InvalidActiveXStateException("MouseIcon", ActiveXInvokeKind.PropertySet);
				// The Image is converted to an IPicture and cast to StdPicture, the type the COM
				// property takes.
				ocx.MouseIcon = (stdole.StdPicture) AxHost.GetIPictureFromPicture(value);
			}
		}


		[DispId(1745027082)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual short MousePointer { 
			get {
				if( ocx == null )
					throw new InvalidActiveXStateException("MousePointer", ActiveXInvokeKind.PropertyGet);
				return ocx.MousePointer;
			} 
			set {
				if( ocx == null )
					throw new InvalidActiveXStateException("MousePointer", ActiveXInvokeKind.PropertySet);
				ocx.MousePointer = value;
			}
		}


		[DispId(1745027081)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual short WindowingSensitivity { 
			get {
				if( ocx == null )
					throw new InvalidActiveXStateException("WindowingSensitivity", ActiveXInvokeKind.PropertyGet);
				return ocx.WindowingSensitivity;
			} 
			set {
				if( ocx == null )
					throw new InvalidActiveXStateException("WindowingSensitivity", ActiveXInvokeKind.PropertySet);
				ocx.WindowingSensitivity = value;
			}
		}


		/// <summary>
		/// WindowWidth and WindowCenter have no setter and are hidden from the property grid.
		/// WindowLevel is the method in this class that sends a width and centre to the control.
		/// </summary>
		[DispId(1745027080)]
		[Browsable(false)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual int WindowWidth { 
			get {
				if( ocx == null )
					throw new InvalidActiveXStateException("WindowWidth", ActiveXInvokeKind.PropertyGet);
				return ocx.WindowWidth;
			} 
		}


		[DispId(1745027079)]
		[Browsable(false)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual int WindowCenter { 
			get {
				if( ocx == null )
					throw new InvalidActiveXStateException("WindowCenter", ActiveXInvokeKind.PropertyGet);
				return ocx.WindowCenter;
			} 
		}


		[DispId(1745027078)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual float ZoomWidth { 
			get {
				if( ocx == null )
					throw new InvalidActiveXStateException("ZoomWidth", ActiveXInvokeKind.PropertyGet);
				return ocx.ZoomWidth;
			} 
			set {
				if( ocx == null )
					throw new InvalidActiveXStateException("ZoomWidth", ActiveXInvokeKind.PropertySet);
				ocx.ZoomWidth = value;
			}
		}


		[DispId(1745027077)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual float ZoomHeight { 
			get {
				if( ocx == null )
					throw new InvalidActiveXStateException("ZoomHeight", ActiveXInvokeKind.PropertyGet);
				return ocx.ZoomHeight;
			} 
			set {
				if( ocx == null )
					throw new InvalidActiveXStateException("ZoomHeight", ActiveXInvokeKind.PropertySet);
				ocx.ZoomHeight = value;
			}
		}


		[DispId(1745027074)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual bool Shrink { 
			get {
				if( ocx == null )
					throw new InvalidActiveXStateException("Shrink", ActiveXInvokeKind.PropertyGet);
				return ocx.Shrink;
			} 
			set {
				if( ocx == null )
					throw new InvalidActiveXStateException("Shrink", ActiveXInvokeKind.PropertySet);
				ocx.Shrink = value;
			}
		}


		[DispId(1745027073)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual bool ThumbCheckBox { 
			get {
				if( ocx == null )
					throw new InvalidActiveXStateException("ThumbCheckBox", ActiveXInvokeKind.PropertyGet);
				return ocx.ThumbCheckBox;
			} 
			set {
				if( ocx == null )
					throw new InvalidActiveXStateException("ThumbCheckBox", ActiveXInvokeKind.PropertySet);
				ocx.ThumbCheckBox = value;
			}
		}


		/// <summary>
		/// Read-only. DisplayFrame is the method here that passes a frame number to the control.
		/// </summary>
		[DispId(1745027072)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual short CurrentFrame { 
			get {
				if( ocx == null )
					throw new InvalidActiveXStateException("CurrentFrame", ActiveXInvokeKind.PropertyGet);
				return ocx.CurrentFrame;
			} 
		}

		#endregion
// ---------------------------------------------->

		#region --->    Event    <---
		public event EventHandler ClickEvent { 
			// Event accessors carry no ocx guard, so handlers can be added before the control is
			// attached. Delegate.Combine on a null field yields just the new handler, and a Remove
			// that drops the last handler sets the field back to null.
			add { this.ClickEventEvent = (EventHandler) System.Delegate.Combine(this.ClickEventEvent, value); } 
			remove { this.ClickEventEvent = (EventHandler) System.Delegate.Remove(this.ClickEventEvent, value); } 
		}

		public event EventHandler DblClick { 
			add { this.DblClickEvent = (EventHandler) System.Delegate.Combine(this.DblClickEvent, value); } 
			remove { this.DblClickEvent = (EventHandler) System.Delegate.Remove(this.DblClickEvent, value); } 
		}

		public event __DcmView_KeyDownEventHandler KeyDownEvent { 
			add { this.KeyDownEventEvent = (__DcmView_KeyDownEventHandler) System.Delegate.Combine(this.KeyDownEventEvent, value); } 
			remove { this.KeyDownEventEvent = (__DcmView_KeyDownEventHandler) System.Delegate.Remove(this.KeyDownEventEvent, value); } 
		}

		public event __DcmView_KeyPressEventHandler KeyPressEvent { 
			add { this.KeyPressEventEvent = (__DcmView_KeyPressEventHandler) System.Delegate.Combine(this.KeyPressEventEvent, value); } 
			remove { this.KeyPressEventEvent = (__DcmView_KeyPressEventHandler) System.Delegate.Remove(this.KeyPressEventEvent, value); } 
		}

		public event __DcmView_KeyUpEventHandler KeyUpEvent { 
			add { this.KeyUpEventEvent = (__DcmView_KeyUpEventHandler) System.Delegate.Combine(this.KeyUpEventEvent, value); } 
			remove { this.KeyUpEventEvent = (__DcmView_KeyUpEventHandler) System.Delegate.Remove(this.KeyUpEventEvent, value); } 
		}

		public event __DcmView_MouseDownEventHandler MouseDownEvent { 
			add { this.MouseDownEventEvent = (__DcmView_MouseDownEventHandler) System.Delegate.Combine(this.MouseDownEventEvent, value); } 
			remove { this.MouseDownEventEvent = (__DcmView_MouseDownEventHandler) System.Delegate.Remove(this.MouseDownEventEvent, value); } 
		}

		public event __DcmView_MouseMoveEventHandler MouseMoveEvent { 
			add { this.MouseMoveEventEvent = (__DcmView_MouseMoveEventHandler) System.Delegate.Combine(this.MouseMoveEventEvent, value); } 
			remove { this.MouseMoveEventEvent = (__DcmView_MouseMoveEventHandler) System.Delegate.Remove(this.MouseMoveEventEvent, value); } 
		}

		public event __DcmView_MouseUpEventHandler MouseUpEvent { 
			add { this.MouseUpEventEvent = (__DcmView_MouseUpEventHandler) System.Delegate.Combine(this.MouseUpEventEvent, value); } 
			remove { this.MouseUpEventEvent = (__DcmView_MouseUpEventHandler) System.Delegate.Remove(this.MouseUpEventEvent, value); } 
		}

		public event EventHandler ResizeEvent { 
			add { this.ResizeEventEvent = (EventHandler) System.Delegate.Combine(this.ResizeEventEvent, value); } 
			remove { this.ResizeEventEvent = (EventHandler) System.Delegate.Remove(this.ResizeEventEvent, value); } 
		}

		public event __DcmView_validateEventHandler validate { 
			add { this.validateEvent = (__DcmView_validateEventHandler) System.Delegate.Combine(this.validateEvent, value); } 
			remove { this.validateEvent = (__DcmView_validateEventHandler) System.Delegate.Remove(this.validateEvent, value); } 
		}
		#endregion
// ---------------------------------------------->

		#region --->   Method   <---
		public virtual void Circle_(
			ref float x
			,ref float y
			,ref float radius
			,ref int color
			,ref float startPos
			,ref float endPos
			,ref float aspect)
		{
			// All arguments are by reference because the COM signature declares them so, and any
			// value the control writes back is visible in the caller's variables after the call.
			if( ocx == null )
				throw new InvalidActiveXStateException("Circle_", ActiveXInvokeKind.MethodInvoke);
			ocx.Circle_(ref x, ref y, ref radius, ref color, ref startPos, ref endPos, ref aspect);
		}


		public virtual void Cls()
		{
			if( ocx == null )
				throw new InvalidActiveXStateException("Cls", ActiveXInvokeKind.MethodInvoke);
			ocx.Cls();
		}


		/// <summary>
		/// Short overload that sends only the picture and its top-left position. The remaining
		/// seven optional arguments are sent as Missing.Value, which marks them as omitted to the
		/// COM call.
		/// </summary>
		public virtual void PaintPicture(
			Image picture
			,float x1
			,float y1
			)
		{
			if( ocx == null )
				throw new InvalidActiveXStateException("PaintPicture", ActiveXInvokeKind.MethodInvoke);
			// DISP_METHOD variations that specify optional arguments have 
			// to be invoked using an array that contains the missing
			// optional arguments. Visual Basic usually handles this, but the 
			// alternative is to use Reflection as follows...
			stdole.StdPicture OLEpicture = (stdole.StdPicture) AxHost.GetIPictureFromPicture(picture);
			// The array holds exactly the ten parameters of the full overload, in order: picture,
			// x1, y1, then Missing.Value for width1, height1, x2, y2, width2, height2 and opcode.
			object[] paramArray1 = new object[10]{OLEpicture, x1, y1, System.Reflection.Missing.Value, 
				 System.Reflection.Missing.Value, System.Reflection.Missing.Value, System.Reflection.Missing.Value, System.Reflection.Missing.Value, 
				 System.Reflection.Missing.Value, System.Reflection.Missing.Value};
			// The method is found by name on the interface type and invoked on ocx, so the match
			// is resolved only at run time rather than by the compiler.
			System.Type type1 = typeof(DICOMLib._DcmView);
			System.Reflection.MethodInfo methodinfo1 = type1.GetMethod("PaintPicture");
			methodinfo1.Invoke(ocx, paramArray1);
		}
		
		/// <summary>
		/// Full overload. Every argument goes straight to the control, and the object-typed
		/// parameters are passed through untouched.
		/// </summary>
		public virtual void PaintPicture(
			Image picture
			,float x1
			,float y1
			,object width1
			,object height1
			,object x2
			,object y2
			,object width2
			,object height2
			,object opcode
			)
		{
			if( ocx == null )
				throw new InvalidActiveXStateException("PaintPicture", ActiveXInvokeKind.MethodInvoke);
			// The picture is converted to a StdPicture the same way as in the short overload.
			stdole.StdPicture OLEpicture = (stdole.StdPicture) AxHost.GetIPictureFromPicture(picture);
			this.ocx.PaintPicture(OLEpicture, x1, y1, width1, height1, x2, y2, 
				width2, height2, opcode);
		}


		/// <summary>
		/// Returns the int the control reports for the point at x, y. x and y are by reference, as
		/// in the COM signature.
		/// </summary>
		public virtual int Point(ref float x, ref float y)
		{
			if( ocx == null )
				throw new InvalidActiveXStateException("Point", ActiveXInvokeKind.MethodInvoke);
			int _retval = ocx.Point(ref x, ref y);
			return _retval; 
		}


		/// <summary>
		/// color is an int passed by reference, like the colour argument of Circle_.
		/// </summary>
		public virtual void PSet_(
			ref float x
			,ref float y
			,ref int color)
		{
			if( ocx == null )
				throw new InvalidActiveXStateException("PSet_", ActiveXInvokeKind.MethodInvoke);
			ocx.PSet_(ref x, ref y, ref color);
		}


		/// <summary>
		/// Width and centre go by reference, so the caller's variables hold whatever the control
		/// leaves in them after the call.
		/// </summary>
		public virtual void WindowLevel(
			ref int windowWidth
			,ref int windowCenter)
		{
			if( ocx == null )
				throw new InvalidActiveXStateException("WindowLevel", ActiveXInvokeKind.MethodInvoke);
			ocx.WindowLevel(ref windowWidth, ref windowCenter);
		}


		public virtual void ShowZoom(ref short zoomfactor)
		{
			if( ocx == null )
				throw new InvalidActiveXStateException("ShowZoom", ActiveXInvokeKind.MethodInvoke);
			ocx.ShowZoom(ref zoomfactor);
		}


		public virtual void CloseZoom()
		{
			if( ocx == null )
				throw new InvalidActiveXStateException("CloseZoom", ActiveXInvokeKind.MethodInvoke);
			ocx.CloseZoom();
		}


		/// <summary>
		/// Overload without a thumbnail index. It calls through reflection and supplies 0 for
		/// thumbIndex, so GetHeaderData(ref tag) sends the same arguments as GetHeaderData(ref tag,
		/// 0).
		/// </summary>
		public virtual string GetHeaderData(ref string tag)
		{
			if( ocx == null )
				throw new InvalidActiveXStateException("GetHeaderData", ActiveXInvokeKind.MethodInvoke);
			// DISP_METHOD variations that specify optional arguments have 
			// to be invoked using an array that contains the missing
			// optional arguments. Visual Basic usually handles this, but the 
			// alternative is to use Reflection as follows...
			object[] paramArray1 = new object[2]{tag, (short) 0};
			// In the argument array, slot 0 carries tag and slot 1 carries 0 boxed as a short, to
			// match the short thumbIndex parameter.
			System.Type type1 = typeof(DICOMLib._DcmView);
			System.Reflection.MethodInfo methodinfo1 = type1.GetMethod("GetHeaderData");
			string _retval = (string) methodinfo1.Invoke(ocx, paramArray1);
			// Reflection writes by-reference results back into the argument array, not into the
			// caller's variable. Copying slot 0 back into tag gives the same ref behaviour as the
			// direct overload.
			tag = (string) paramArray1[0];
			return _retval; 
		}
		
		/// <summary>
		/// Direct overload. thumbIndex is sent as given, and the one-argument form above uses 0 for
		/// it.
		/// </summary>
		public virtual string GetHeaderData(
			ref string tag
			,short thumbIndex)
		{
			if( ocx == null )
				throw new InvalidActiveXStateException("GetHeaderData", ActiveXInvokeKind.MethodInvoke);
			string _retval = this.ocx.GetHeaderData(ref tag, thumbIndex);
			return _retval; 
		}


		public virtual void SaveImage(ref string filePath)
		{
			if( ocx == null )
				throw new InvalidActiveXStateException("SaveImage", ActiveXInvokeKind.MethodInvoke);
			ocx.SaveImage(ref filePath);
		}


		public virtual void SaveZoomImage(ref string filePath)
		{
			if( ocx == null )
				throw new InvalidActiveXStateException("SaveZoomImage", ActiveXInvokeKind.MethodInvoke);
			ocx.SaveZoomImage(ref filePath);
		}


		/// <summary>
		/// frameNumber is a short passed by reference; CurrentFrame reads the control's current
		/// frame back.
		/// </summary>
		public virtual void DisplayFrame(ref short frameNumber)
		{
			if( ocx == null )
				throw new InvalidActiveXStateException("DisplayFrame", ActiveXInvokeKind.MethodInvoke);
			ocx.DisplayFrame(ref frameNumber);
		}


		/// <summary>
		/// Exposed as methods named get_ImageHeight and get_ImageWidth rather than as properties,
		/// matching the names on the interface. The result goes through an explicit float cast.
		/// </summary>
		public virtual float get_ImageHeight()
		{
			if( ocx == null )
				throw new InvalidActiveXStateException("get_ImageHeight", ActiveXInvokeKind.MethodInvoke);
			float _retval = (float)ocx.get_ImageHeight();
			return _retval; 
		}


		public virtual float get_ImageWidth()
		{
			if( ocx == null )
				throw new InvalidActiveXStateException("get_ImageWidth", ActiveXInvokeKind.MethodInvoke);
			float _retval = (float)ocx.get_ImageWidth();
			return _retval; 
		}


		public virtual void RefreshImage()
		{
			if( ocx == null )
				throw new InvalidActiveXStateException("RefreshImage", ActiveXInvokeKind.MethodInvoke);
			ocx.RefreshImage();
		}


		/// <summary>
		/// x and y are passed by reference, so values the control writes back reach the caller.
		/// </summary>
		public virtual void SetCursor(
			ref float x
			,ref float y)
		{
			if( ocx == null )
				throw new InvalidActiveXStateException("SetCursor", ActiveXInvokeKind.MethodInvoke);
			ocx.SetCursor(ref x, ref y);
		}


		/// <summary>
		/// text is passed by reference, so the caller's string variable may hold a different string
		/// after the call if the control assigns one.
		/// </summary>
		public virtual void DrawText(ref string text)
		{
			if( ocx == null )
				throw new InvalidActiveXStateException("DrawText", ActiveXInvokeKind.MethodInvoke);
			ocx.DrawText(ref text);
		}


		public virtual void Invert()
		{
			if( ocx == null )
				throw new InvalidActiveXStateException("Invert", ActiveXInvokeKind.MethodInvoke);
			ocx.Invert();
		}


		public virtual void FlipHorizondal()
		{
			if( ocx == null )
				throw new InvalidActiveXStateException("FlipHorizondal", ActiveXInvokeKind.MethodInvoke);
			ocx.FlipHorizondal();
		}


		public virtual void FlipVertical()
		{
			if( ocx == null )
				throw new InvalidActiveXStateException("FlipVertical", ActiveXInvokeKind.MethodInvoke);
			ocx.FlipVertical();
		}


		/// <summary>
		/// The array is passed by reference, so after the call the caller's variable may refer to a
		/// different array if the control replaces it.
		/// </summary>
		public virtual void LoadThumbnails(ref object[] dataSets)
		{
			if( ocx == null )
				throw new InvalidActiveXStateException("LoadThumbnails", ActiveXInvokeKind.MethodInvoke);
			ocx.LoadThumbnails(ref dataSets);
		}


		/// <summary>
		/// Parameterless form that sends false for alignImage through reflection. The argument is
		/// not by reference in this overload, so any value the control writes back into the array
		/// is dropped.
		/// </summary>
		public virtual void ShowThumbnails()
		{
			if( ocx == null )
				throw new InvalidActiveXStateException("ShowThumbnails", ActiveXInvokeKind.MethodInvoke);
			// DISP_METHOD variations that specify optional arguments have 
			// to be invoked using an array that contains the missing
			// optional arguments. Visual Basic usually handles this, but the 
			// alternative is to use Reflection as follows...
			object[] paramArray1 = new object[1]{false};
			System.Type type1 = typeof(DICOMLib._DcmView);
			System.Reflection.MethodInfo methodinfo1 = type1.GetMethod("ShowThumbnails");
			methodinfo1.Invoke(ocx, paramArray1);
		}
		
		/// <summary>
		/// Direct form. alignImage is by reference, so a value written back by the control reaches
		/// the caller.
		/// </summary>
		public virtual void ShowThumbnails(ref bool alignImage)
		{
			if( ocx == null )
				throw new InvalidActiveXStateException("ShowThumbnails", ActiveXInvokeKind.MethodInvoke);
			ocx.ShowThumbnails(ref alignImage);
		}


		/// <summary>
		/// Same reflection pattern as the parameterless ShowThumbnails, again sending false for
		/// alignImage and dropping any written-back value.
		/// </summary>
		public virtual void HideThumbnails()
		{
			if( ocx == null )
				throw new InvalidActiveXStateException("HideThumbnails", ActiveXInvokeKind.MethodInvoke);
			// DISP_METHOD variations that specify optional arguments have 
			// to be invoked using an array that contains the missing
			// optional arguments. Visual Basic usually handles this, but the 
			// alternative is to use Reflection as follows...
			object[] paramArray1 = new object[1]{false};
			System.Type type1 = typeof(DICOMLib._DcmView);
			System.Reflection.MethodInfo methodinfo1 = type1.GetMethod("HideThumbnails");
			methodinfo1.Invoke(ocx, paramArray1);
		}
		
		/// <summary>
		/// Direct form of HideThumbnails; alignImage is passed by reference, as in ShowThumbnails.
		/// </summary>
		public virtual void HideThumbnails(ref bool alignImage)
		{
			if( ocx == null )
				throw new InvalidActiveXStateException("HideThumbnails", ActiveXInvokeKind.MethodInvoke);
			ocx.HideThumbnails(ref alignImage);
		}


		public virtual void GoBackToPreview()
		{
			if( ocx == null )
				throw new InvalidActiveXStateException("GoBackToPreview", ActiveXInvokeKind.MethodInvoke);
			ocx.GoBackToPreview();
		}


		public virtual void UnloadThumbnails()
		{
			if( ocx == null )
				throw new InvalidActiveXStateException("UnloadThumbnails", ActiveXInvokeKind.MethodInvoke);
			ocx.UnloadThumbnails();
		}

		#endregion
// ---------------------------------------------->

		#region --->      Protected         <---
		protected override void CreateSink() {
			// Failures are swallowed, so a control whose events cannot be connected still works
			// through its properties and methods. In that case no events arrive, and cookie stays
			// null if the failure came before it was assigned.
			try {
				// If building the multicaster throws, the connection below is never attempted and
				// cookie is left unassigned.
				eventMulticaster = new AxDcmViewEventMulticaster(this);
				// Connects the sink to the control's connection point for the __DcmView event
				// interface; the returned cookie is what Disconnect needs later.
				cookie = new AxHost.ConnectionPointCookie((object) ocx, (object) eventMulticaster, typeof(DICOMLib.__DcmView));
			} catch (System.Exception) {
			}
		}
		
		protected override void DetachSink() {
			// If CreateSink failed, cookie is null and this call throws. The empty catch lets
			// teardown continue in that case and on any other Disconnect failure.
			try {
				cookie.Disconnect();
			} catch (System.Exception) {
			}
		}
		
		protected override void AttachInterfaces() {
			// Casts the raw object from GetOcx to the typed interface. If this throws, the
			// exception is swallowed and ocx stays null, so every guarded member then throws
			// InvalidActiveXStateException.
			try {
				ocx = (DICOMLib._DcmView) GetOcx();
			} catch (System.Exception) {
			}
		}
		#endregion
// ---------------------------------------------->

		#region --->   Event Invoke  <---
		internal void RaiseOnClickEvent(object sender, EventArgs e) {
			// Invokes subscribers with the sender and arguments exactly as given, without
			// replacing sender with this wrapper. With no subscribers nothing happens.
			if (ClickEventEvent != null) ClickEventEvent(sender, e);
		}
		
		internal void RaiseOnDblClick(object sender, EventArgs e) {
			if (DblClickEvent != null) DblClickEvent(sender, e);
		}
		
		/// <summary>
		/// Key and mouse events pass the COM event's argument object through unchanged, so handlers
		/// read fields such as key codes or coordinates from it directly.
		/// </summary>
		internal void RaiseOnKeyDownEvent(object sender, __DcmView_KeyDownEvent e) {
			if (KeyDownEventEvent != null) KeyDownEventEvent(sender, e);
		}
		
		internal void RaiseOnKeyPressEvent(object sender, __DcmView_KeyPressEvent e) {
			if (KeyPressEventEvent != null) KeyPressEventEvent(sender, e);
		}
		
		internal void RaiseOnKeyUpEvent(object sender, __DcmView_KeyUpEvent e) {
			if (KeyUpEventEvent != null) KeyUpEventEvent(sender, e);
		}
		
		internal void RaiseOnMouseDownEvent(object sender, __DcmView_MouseDownEvent e) {
			if (MouseDownEventEvent != null) MouseDownEventEvent(sender, e);
		}
		
		internal void RaiseOnMouseMoveEvent(object sender, __DcmView_MouseMoveEvent e) {
			if (MouseMoveEventEvent != null) MouseMoveEventEvent(sender, e);
		}
		
		internal void RaiseOnMouseUpEvent(object sender, __DcmView_MouseUpEvent e) {
			if (MouseUpEventEvent != null) MouseUpEventEvent(sender, e);
		}
		
		/// <summary>
		/// Resize uses plain EventArgs, like Click and DblClick.
		/// </summary>
		internal void RaiseOnResizeEvent(object sender, EventArgs e) {
			if (ResizeEventEvent != null) ResizeEventEvent(sender, e);
		}
		
		/// <summary>
		/// Uses the same pattern as the other Raise methods: the field is tested for null and then
		/// invoked with the given arguments.
		/// </summary>
		internal void RaiseOnvalidate(object sender, __DcmView_validateEvent e) {
			if (validateEvent != null) validateEvent(sender, e);
		}
		
		#endregion
// ---------------------------------------------->
	}
}
