/*
 * Relays the ten _vsIndexTabEvents callbacks (click, key, mouse, scroll and switch) to public
 * delegate fields, one field per event. Each method checks its field for null and passes the same
 * arguments to the delegate, so an event with no attached handler is dropped without error. The
 * class keeps no state besides these fields and m_dwCookie, and outside code sets all of them
 * directly.
 */
namespace vsOcx6Lib
{
    using System.Runtime.InteropServices;
    
    /// <summary>
    /// ClassInterfaceType.None limits what COM sees to the _vsIndexTabEvents interface, and FHidden
    /// keeps the class out of type library listings.
    /// </summary>
    [ClassInterface(ClassInterfaceType.None)]
    [TypeLibType(TypeLibTypeFlags.FHidden)]
    public sealed class _vsIndexTabEvents_SinkHelper : _vsIndexTabEvents
    {
        public _vsIndexTabEvents_ClickEventHandler m_ClickDelegate;
        public _vsIndexTabEvents_DblClickEventHandler m_DblClickDelegate;
        public _vsIndexTabEvents_KeyDownEventHandler m_KeyDownDelegate;
        public _vsIndexTabEvents_KeyPressEventHandler m_KeyPressDelegate;
        public _vsIndexTabEvents_KeyUpEventHandler m_KeyUpDelegate;
        public _vsIndexTabEvents_MouseDownEventHandler m_MouseDownDelegate;
        public _vsIndexTabEvents_MouseMoveEventHandler m_MouseMoveDelegate;
        public _vsIndexTabEvents_MouseUpEventHandler m_MouseUpDelegate;
        public _vsIndexTabEvents_ScrollEventHandler m_ScrollDelegate;
        public _vsIndexTabEvents_SwitchEventHandler m_SwitchDelegate;
        /// <summary>
        /// Set to 0 by the constructor, and not read or changed anywhere else in this class.
        /// </summary>
        public int m_dwCookie;
        
        public void Click()
        {
            if ((this.m_ClickDelegate != null))
            {
                this.m_ClickDelegate();
            }
        }
        
        public void DblClick()
        {
            if ((this.m_DblClickDelegate != null))
            {
                this.m_DblClickDelegate();
            }
        }
        
        /// <summary>
        /// a is passed by reference, so a handler can change it and the caller sees the new value;
        /// b is passed by value, so changes to it stay inside the handler.
        /// </summary>
        public void KeyDown(ref short a, short b)
        {
            if ((this.m_KeyDownDelegate != null))
            {
                this.m_KeyDownDelegate(ref a, b);
            }
        }
        
        public void KeyPress(ref short a)
        {
            if ((this.m_KeyPressDelegate != null))
            {
                this.m_KeyPressDelegate(ref a);
            }
        }
        
        public void KeyUp(ref short a, short b)
        {
            if ((this.m_KeyUpDelegate != null))
            {
                this.m_KeyUpDelegate(ref a, b);
            }
        }
        
        /// <summary>
        /// All four mouse arguments are passed by value, so handlers can read them but cannot send
        /// values back through them.
        /// </summary>
        public void MouseDown(short a, short b, float c, float d)
        {
            if ((this.m_MouseDownDelegate != null))
            {
                this.m_MouseDownDelegate(a, b, c, d);
            }
        }
        
        public void MouseMove(short a, short b, float c, float d)
        {
            if ((this.m_MouseMoveDelegate != null))
            {
                this.m_MouseMoveDelegate(a, b, c, d);
            }
        }
        
        public void MouseUp(short a, short b, float c, float d)
        {
            if ((this.m_MouseUpDelegate != null))
            {
                this.m_MouseUpDelegate(a, b, c, d);
            }
        }
        
        public void Scroll()
        {
            if ((this.m_ScrollDelegate != null))
            {
                this.m_ScrollDelegate();
            }
        }
        
        /// <summary>
        /// All three shorts are passed by reference, so a handler can write results back to the
        /// caller.
        /// </summary>
        public void Switch(ref short a, ref short b, ref short c)
        {
            if ((this.m_SwitchDelegate != null))
            {
                this.m_SwitchDelegate(ref a, ref b, ref c);
            }
        }
        
        /// <summary>
        /// Every delegate starts as null, so each event method does nothing until its field is
        /// assigned.
        /// </summary>
        internal _vsIndexTabEvents_SinkHelper()
        {
            m_dwCookie = 0;
            m_ClickDelegate = null;
            m_DblClickDelegate = null;
            m_KeyDownDelegate = null;
            m_KeyPressDelegate = null;
            m_KeyUpDelegate = null;
            m_MouseDownDelegate = null;
            m_MouseMoveDelegate = null;
            m_MouseUpDelegate = null;
            m_ScrollDelegate = null;
            m_SwitchDelegate = null;
        }
    }
}
