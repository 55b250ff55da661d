/*
 * Two sink classes receive event callbacks from COM controls and forward each one to the raise
 * method of their owning wrapper, with the wrapper as sender. Arguments are packed into
 * event-argument objects. Where a parameter is passed by ref, its value is copied back from that
 * object after the handlers run, so handlers can change what the control receives. Each sink keeps
 * only its parent, set in the constructor, and every callback uses it.
 */
namespace AxvsOcx6Lib
{
	using System;
	using System.Runtime.InteropServices;
	


	/// <summary>
	/// With no class interface generated, COM sees this class only through the event interface it
	/// implements.
	/// </summary>
	[ClassInterface(ClassInterfaceType.None)]
	public class AxvsIndexTabEventMulticaster:vsOcx6Lib._vsIndexTabEvents
	{
		/// <summary>
		/// This is both the sender and the raiser for every callback, so a null parent makes each
		/// callback throw.
		/// </summary>
		private	AxvsIndexTab		parent;

		// constructor
		public	AxvsIndexTabEventMulticaster(AxvsIndexTab parent)
		{
			this.parent		= parent;
		}

		#region Implementation of _vsIndexTabEvents
		public virtual void Click()
		{
			System.EventArgs e = new System.EventArgs();
			parent.RaiseOnClickEvent(parent, e);
		}
		public virtual void DblClick()
		{
			System.EventArgs e = new System.EventArgs();
			parent.RaiseOnDblClick(parent, e);
		}
		public virtual void KeyDown(ref short keyCode, short shift)
		{
			_vsIndexTabEvents_KeyDownEvent e = new _vsIndexTabEvents_KeyDownEvent(keyCode, shift);
			parent.RaiseOnKeyDownEvent(parent, e);
			// The key code is written back so that a handler's change to it reaches the control;
			// shift is passed by value and is not returned.
			keyCode = e.keyCode;
		}
		public virtual void KeyPress(ref short keyAscii)
		{
			_vsIndexTabEvents_KeyPressEvent e = new _vsIndexTabEvents_KeyPressEvent(keyAscii);
			parent.RaiseOnKeyPressEvent(parent, e);
			// As in KeyDown, a handler may replace the character before the control sees it.
			keyAscii = e.keyAscii;
		}
		public virtual void KeyUp(ref short keyCode, short shift)
		{
			_vsIndexTabEvents_KeyUpEvent e = new _vsIndexTabEvents_KeyUpEvent(keyCode, shift);
			parent.RaiseOnKeyUpEvent(parent, e);
			keyCode = e.keyCode;
		}
		public virtual void MouseDown(short button, short shift, float x, float y)
		{
			_vsIndexTabEvents_MouseDownEvent e = new _vsIndexTabEvents_MouseDownEvent(button, shift, x, y);
			parent.RaiseOnMouseDownEvent(parent, e);
		}
		public virtual void MouseMove(short button, short shift, float x, float y)
		{
			_vsIndexTabEvents_MouseMoveEvent e = new _vsIndexTabEvents_MouseMoveEvent(button, shift, x, y);
			parent.RaiseOnMouseMoveEvent(parent, e);
		}
		public virtual void MouseUp(short button, short shift, float x, float y)
		{
			_vsIndexTabEvents_MouseUpEvent e = new _vsIndexTabEvents_MouseUpEvent(button, shift, x, y);
			parent.RaiseOnMouseUpEvent(parent, e);
		}
		public virtual void Scroll()
		{
			System.EventArgs e = new System.EventArgs();
			parent.RaiseOnScroll(parent, e);
		}
		public virtual void Switch(ref short oldTab, ref short newTab, ref short cancel)
		{
			_vsIndexTabEvents_SwitchEvent e = new _vsIndexTabEvents_SwitchEvent(oldTab, newTab, cancel);
			parent.RaiseOnSwitch(parent, e);
			// All three values are copied back, so a handler can change the tabs or set cancel for
			// the control to read.
			oldTab = e.oldTab;
			newTab = e.newTab;
			cancel = e.cancel;
		}
		#endregion
	}
	[ClassInterface(ClassInterfaceType.None)]
	public	class	AxvsAwkEventMulticaster:vsOcx6Lib._vsAwkEvents
	{
		private	AxvsAwk	parent;
		public	AxvsAwkEventMulticaster(AxvsAwk parent)
		{
			this.parent		= parent;
		}
		#region Implementation of _vsAwkEvents
		public virtual void Begin()
		{
			System.EventArgs e = new System.EventArgs();
			parent.RaiseOnBegin(parent, e);
		}
		public virtual void Scan()
		{
			System.EventArgs e = new System.EventArgs();
			parent.RaiseOnScan(parent, e);
		}
		public virtual void End()
		{
			System.EventArgs e = new System.EventArgs();
			parent.RaiseOnEnd(parent, e);
		}
		public virtual void Error()
		{
			System.EventArgs e = new System.EventArgs();
			parent.RaiseOnErrorEvent(parent, e);
		}
		public virtual void Variable(ref string variable, ref double value, ref short accept)
		{
			_vsAwkEvents_VariableEvent e = new _vsAwkEvents_VariableEvent(variable, value, accept);
			parent.RaiseOnVariable(parent, e);
			// The name, value and accept flag all return to the control, so handlers can rewrite
			// them.
			variable = e.variable;
			value = e.value;
			accept = e.accept;
		}
		#endregion
	}
}
