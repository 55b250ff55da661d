namespace AxvsOcx6Lib {

    /// <summary>
    /// The handlers and arguments of AxvsIndexTab's events: the multicaster copies the control's
    /// event arguments into the fields, and copies the by-reference ones back after the handlers ran.
    /// </summary>
    public delegate void _vsIndexTabEvents_KeyDownEventHandler(object sender, _vsIndexTabEvents_KeyDownEvent e);

    public class _vsIndexTabEvents_KeyDownEvent {
        public short keyCode;
        public short shift;
        public _vsIndexTabEvents_KeyDownEvent(short keyCode, short shift) {
            this.keyCode = keyCode;
            this.shift = shift;
        }
    }

    public delegate void _vsIndexTabEvents_KeyPressEventHandler(object sender, _vsIndexTabEvents_KeyPressEvent e);

    public class _vsIndexTabEvents_KeyPressEvent {
        public short keyAscii;
        public _vsIndexTabEvents_KeyPressEvent(short keyAscii) {
            this.keyAscii = keyAscii;
        }
    }

    public delegate void _vsIndexTabEvents_KeyUpEventHandler(object sender, _vsIndexTabEvents_KeyUpEvent e);

    public class _vsIndexTabEvents_KeyUpEvent {
        public short keyCode;
        public short shift;
        public _vsIndexTabEvents_KeyUpEvent(short keyCode, short shift) {
            this.keyCode = keyCode;
            this.shift = shift;
        }
    }

    public delegate void _vsIndexTabEvents_MouseDownEventHandler(object sender, _vsIndexTabEvents_MouseDownEvent e);

    public class _vsIndexTabEvents_MouseDownEvent {
        public short button;
        public short shift;
        public float x;
        public float y;
        public _vsIndexTabEvents_MouseDownEvent(short button, short shift, float x, float y) {
            this.button = button;
            this.shift = shift;
            this.x = x;
            this.y = y;
        }
    }

    public delegate void _vsIndexTabEvents_MouseMoveEventHandler(object sender, _vsIndexTabEvents_MouseMoveEvent e);

    public class _vsIndexTabEvents_MouseMoveEvent {
        public short button;
        public short shift;
        public float x;
        public float y;
        public _vsIndexTabEvents_MouseMoveEvent(short button, short shift, float x, float y) {
            this.button = button;
            this.shift = shift;
            this.x = x;
            this.y = y;
        }
    }

    public delegate void _vsIndexTabEvents_MouseUpEventHandler(object sender, _vsIndexTabEvents_MouseUpEvent e);

    public class _vsIndexTabEvents_MouseUpEvent {
        public short button;
        public short shift;
        public float x;
        public float y;
        public _vsIndexTabEvents_MouseUpEvent(short button, short shift, float x, float y) {
            this.button = button;
            this.shift = shift;
            this.x = x;
            this.y = y;
        }
    }

    public delegate void _vsIndexTabEvents_SwitchEventHandler(object sender, _vsIndexTabEvents_SwitchEvent e);

    public class _vsIndexTabEvents_SwitchEvent {
        public short oldTab;
        public short newTab;
        public short cancel;
        public _vsIndexTabEvents_SwitchEvent(short oldTab, short newTab, short cancel) {
            this.oldTab = oldTab;
            this.newTab = newTab;
            this.cancel = cancel;
        }
    }
}
