using System;

namespace AxDICOMLib {
	/// <summary>
	/// Sink for the viewer's __DcmView events: each call becomes the matching event of AxDcmView,
	/// with the wrapper as sender. Values a handler changes in the event object go back to the
	/// viewer through the ref parameters.
	/// </summary>
	[System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
	public class AxDcmViewEventMulticaster : DICOMLib.__DcmView {
		private AxDcmView parent;

		public AxDcmViewEventMulticaster(AxDcmView parent) {
			this.parent = parent;
		}

		public virtual void Click() {
			parent.RaiseOnClickEvent(parent, new EventArgs());
		}

		public virtual void DblClick() {
			parent.RaiseOnDblClick(parent, new EventArgs());
		}

		public virtual void Resize() {
			parent.RaiseOnResizeEvent(parent, new EventArgs());
		}

		public virtual void KeyDown(ref short keyCode, ref short shift) {
			__DcmView_KeyDownEvent e = new __DcmView_KeyDownEvent(keyCode, shift);
			parent.RaiseOnKeyDownEvent(parent, e);
			keyCode = e.keyCode;
			shift = e.shift;
		}

		public virtual void KeyPress(ref short keyAscii) {
			__DcmView_KeyPressEvent e = new __DcmView_KeyPressEvent(keyAscii);
			parent.RaiseOnKeyPressEvent(parent, e);
			keyAscii = e.keyAscii;
		}

		public virtual void KeyUp(ref short keyCode, ref short shift) {
			__DcmView_KeyUpEvent e = new __DcmView_KeyUpEvent(keyCode, shift);
			parent.RaiseOnKeyUpEvent(parent, e);
			keyCode = e.keyCode;
			shift = e.shift;
		}

		public virtual void MouseDown(ref short button, ref short shift, ref float x, ref float y) {
			__DcmView_MouseDownEvent e = new __DcmView_MouseDownEvent(button, shift, x, y);
			parent.RaiseOnMouseDownEvent(parent, e);
			button = e.button;
			shift = e.shift;
			x = e.x;
			y = e.y;
		}

		public virtual void MouseMove(ref short button, ref short shift, ref float x, ref float y) {
			__DcmView_MouseMoveEvent e = new __DcmView_MouseMoveEvent(button, shift, x, y);
			parent.RaiseOnMouseMoveEvent(parent, e);
			button = e.button;
			shift = e.shift;
			x = e.x;
			y = e.y;
		}

		public virtual void MouseUp(ref short button, ref short shift, ref float x, ref float y) {
			__DcmView_MouseUpEvent e = new __DcmView_MouseUpEvent(button, shift, x, y);
			parent.RaiseOnMouseUpEvent(parent, e);
			button = e.button;
			shift = e.shift;
			x = e.x;
			y = e.y;
		}

		public virtual void validate(ref bool cancel) {
			__DcmView_validateEvent e = new __DcmView_validateEvent(cancel);
			parent.RaiseOnvalidate(parent, e);
			cancel = e.cancel;
		}
	}

	public delegate void __DcmView_KeyDownEventHandler(object sender, __DcmView_KeyDownEvent e);

	public class __DcmView_KeyDownEvent {
		public short keyCode;
		public short shift;

		public __DcmView_KeyDownEvent(short keyCode, short shift) {
			this.keyCode = keyCode;
			this.shift = shift;
		}
	}

	public delegate void __DcmView_KeyPressEventHandler(object sender, __DcmView_KeyPressEvent e);

	public class __DcmView_KeyPressEvent {
		public short keyAscii;

		public __DcmView_KeyPressEvent(short keyAscii) {
			this.keyAscii = keyAscii;
		}
	}

	public delegate void __DcmView_KeyUpEventHandler(object sender, __DcmView_KeyUpEvent e);

	public class __DcmView_KeyUpEvent {
		public short keyCode;
		public short shift;

		public __DcmView_KeyUpEvent(short keyCode, short shift) {
			this.keyCode = keyCode;
			this.shift = shift;
		}
	}

	public delegate void __DcmView_MouseDownEventHandler(object sender, __DcmView_MouseDownEvent e);

	public class __DcmView_MouseDownEvent {
		public short button;
		public short shift;
		public float x;
		public float y;

		public __DcmView_MouseDownEvent(short button, short shift, float x, float y) {
			this.button = button;
			this.shift = shift;
			this.x = x;
			this.y = y;
		}
	}

	public delegate void __DcmView_MouseMoveEventHandler(object sender, __DcmView_MouseMoveEvent e);

	public class __DcmView_MouseMoveEvent {
		public short button;
		public short shift;
		public float x;
		public float y;

		public __DcmView_MouseMoveEvent(short button, short shift, float x, float y) {
			this.button = button;
			this.shift = shift;
			this.x = x;
			this.y = y;
		}
	}

	public delegate void __DcmView_MouseUpEventHandler(object sender, __DcmView_MouseUpEvent e);

	public class __DcmView_MouseUpEvent {
		public short button;
		public short shift;
		public float x;
		public float y;

		public __DcmView_MouseUpEvent(short button, short shift, float x, float y) {
			this.button = button;
			this.shift = shift;
			this.x = x;
			this.y = y;
		}
	}

	public delegate void __DcmView_validateEventHandler(object sender, __DcmView_validateEvent e);

	public class __DcmView_validateEvent {
		public bool cancel;

		public __DcmView_validateEvent(bool cancel) {
			this.cancel = cancel;
		}
	}
}
