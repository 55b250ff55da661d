/*
 * Wraps an ActiveX tab control, identified by the GUID in the ClsidAttribute, as a Windows Forms
 * component. AxvsIndexTab forwards its properties and methods to the COM interface reference held
 * in ocx, and relays the control's events to .NET subscribers through private delegate fields.
 * AttachInterfaces fills ocx from GetOcx, and CreateSink then connects an
 * AxvsIndexTabEventMulticaster, built with a reference back to this control, to the
 * _vsIndexTabEvents connection point. It keeps the cookie so that DetachSink can disconnect it
 * later. Until ocx is set, the plain pass-through members throw InvalidActiveXStateException,
 * while the overridden BackColor, ForeColor, Font and Enabled fall back to values kept by the base
 * class. Colors, fonts and pictures cross to the control through the base-class conversion
 * helpers, because the control works with uint colors, stdole.IFontDisp and stdole.IPictureDisp.
 */
namespace AxvsOcx6Lib {

    /// <summary>
    /// DefaultEvent and DefaultProperty name Scroll and CurrTab as the defaults offered to
    /// designers. The ClsidAttribute GUID is the same string the constructor passes to the base
    /// class, so if one is changed the other must change with it.
    /// </summary>
    [System.ComponentModel.DefaultEvent("Scroll")]
    [System.ComponentModel.DesignTimeVisible(true)]
    [System.ComponentModel.DefaultProperty("CurrTab")]
    [System.Windows.Forms.AxHost.ClsidAttribute("{3b008051-905a-11d1-b4ae-444553540000}")]
    public class AxvsIndexTab : AxHostStandIn.ActiveXHost {
        
        /// <summary>
        /// The control's COM interface, assigned only in AttachInterfaces. It stays null until that
        /// succeeds, and every null check in the members below tests this field, so its state
        /// decides whether a member forwards, throws or falls back.
        /// </summary>
        private vsOcx6Lib.IvsIndexTab ocx;
        
        /// <summary>
        /// Sink object created in CreateSink with a reference to this control, then handed to the
        /// connection point as the receiver of the control's _vsIndexTabEvents.
        /// </summary>
        private AxvsIndexTabEventMulticaster eventMulticaster;
        
        /// <summary>
        /// Result of the connection made in CreateSink, and the only handle DetachSink has for
        /// undoing it. It stays null if CreateSink failed before the assignment.
        /// </summary>
        private System.Windows.Forms.AxHost.ConnectionPointCookie cookie;
        
        /// <summary>
        /// Passes the control's GUID to the base class, then registers AboutBox as the about-box
        /// callback. Because AboutBox checks ocx, invoking that callback before the control is
        /// attached throws InvalidActiveXStateException.
        /// </summary>
        public AxvsIndexTab() : 
                base("3b008051-905a-11d1-b4ae-444553540000") {
            SetAboutBoxDelegate(new AboutBoxDelegate(AboutBox));
        }
        
        /// <summary>
        /// The plain properties all follow one pattern. A null ocx throws
        /// InvalidActiveXStateException naming the property and whether it was a get or a set;
        /// otherwise the value passes straight through. DispId 1 binds this property to the
        /// control's dispatch member, and Hidden keeps the designer from writing the value into
        /// generated code.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public virtual vsOcx6Lib.TabTemplateSettings Template {
            get {
                if ((ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("Template", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.Template;
            }
            set {
                if ((ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("Template", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.Template = value;
            }
        }
        
        /// <summary>
        /// Font name as a bare string, set on the control only. The Font override further down
        /// keeps its own base-class copy, and this setter does not touch that copy.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(2)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public virtual string FontName {
            get {
                if ((ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("FontName", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.FontName;
            }
            set {
                if ((ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("FontName", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.FontName = value;
            }
        }
        
        /// <summary>
        /// A bool passed without conversion, like the other Font* flags below. A set made before
        /// the control is attached is not stored anywhere; it throws.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(3)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public virtual bool FontBold {
            get {
                if ((ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("FontBold", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.FontBold;
            }
            set {
                if ((ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("FontBold", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.FontBold = value;
            }
        }
        
        /// <summary>
        /// Same pass-through as FontBold, bound to dispatch ID 4.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(4)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public virtual bool FontItalic {
            get {
                if ((ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("FontItalic", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.FontItalic;
            }
            set {
                if ((ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("FontItalic", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.FontItalic = value;
            }
        }
        
        /// <summary>
        /// Same pass-through as FontBold, bound to dispatch ID 5.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(5)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public virtual bool FontStrikethru {
            get {
                if ((ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("FontStrikethru", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.FontStrikethru;
            }
            set {
                if ((ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("FontStrikethru", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.FontStrikethru = value;
            }
        }
        
        /// <summary>
        /// Same pass-through as FontBold, bound to dispatch ID 6.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(6)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public virtual bool FontUnderline {
            get {
                if ((ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("FontUnderline", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.FontUnderline;
            }
            set {
                if ((ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("FontUnderline", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.FontUnderline = value;
            }
        }
        
        /// <summary>
        /// A float passed as is. The wrapper checks no range, so any limit on the size is enforced,
        /// if at all, by the control.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(7)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public virtual float FontSize {
            get {
                if ((ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("FontSize", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.FontSize;
            }
            set {
                if ((ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("FontSize", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.FontSize = value;
            }
        }
        
        /// <summary>
        /// Override that never throws. When ocx is null, or PropsValid returns false, the getter
        /// returns the base-class value. -501 is the OLE stock BackColor dispatch ID, and the
        /// ComAliasName records that the control's own type is a uint.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(-501)]
        [System.Runtime.InteropServices.ComAliasName("System.UInt32")]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [System.ComponentModel.Browsable(true)]
        public override System.Drawing.Color BackColor {
            get {
                // PropsValid gates reads only. A read made while it returns false gets the base
                // value instead of calling into the control.
                if (((ocx != null) 
                            && PropsValid())) {
                    return GetColorFromOleColor(ocx.BackColor);
                }
                return base.BackColor;
            }
            set {
                // The base value is written first and always. A color set before ocx exists is
                // therefore kept there, and the getter returns it until the control is attached.
                base.BackColor = value;
                if ((ocx != null)) {
                    // The Color goes to the control through GetOleColorFromColor, and comes back
                    // through GetColorFromOleColor in the getter.
                    ocx.BackColor = GetOleColorFromColor(value);
                }
            }
        }
        
        /// <summary>
        /// Same fallback scheme as BackColor; -513 is the stock ForeColor dispatch ID.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(-513)]
        [System.Runtime.InteropServices.ComAliasName("System.UInt32")]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [System.ComponentModel.Browsable(true)]
        public override System.Drawing.Color ForeColor {
            get {
                if (((ocx != null) 
                            && PropsValid())) {
                    return GetColorFromOleColor(ocx.ForeColor);
                }
                return base.ForeColor;
            }
            set {
                // Stored in the base class first, then forwarded only when ocx is set, so the
                // setter cannot throw for a missing control.
                base.ForeColor = value;
                if ((ocx != null)) {
                    ocx.ForeColor = GetOleColorFromColor(value);
                }
            }
        }
        
        /// <summary>
        /// Color properties that are not overrides, like this one, have no base-class fallback.
        /// They throw without ocx, and convert between Color and the control's uint through
        /// GetColorFromOleColor and GetOleColorFromColor.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(10)]
        [System.Runtime.InteropServices.ComAliasName("System.UInt32")]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public virtual System.Drawing.Color FrontTabColor {
            get {
                if ((ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("FrontTabColor", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return GetColorFromOleColor(ocx.FrontTabColor);
            }
            set {
                if ((ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("FrontTabColor", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.FrontTabColor = GetOleColorFromColor(value);
            }
        }
        
        /// <summary>
        /// Same conversion and null handling as FrontTabColor, bound to dispatch ID 11.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(11)]
        [System.Runtime.InteropServices.ComAliasName("System.UInt32")]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public virtual System.Drawing.Color BackTabColor {
            get {
                if ((ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("BackTabColor", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return GetColorFromOleColor(ocx.BackTabColor);
            }
            set {
                if ((ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("BackTabColor", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.BackTabColor = GetOleColorFromColor(value);
            }
        }
        
        /// <summary>
        /// Read-only. The wrapper offers no way to set the count and returns the control's short
        /// value unchanged.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(12)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public virtual short NumTabs {
            get {
                if ((ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("NumTabs", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.NumTabs;
            }
        }
        
        /// <summary>
        /// DispId 0 is the dispatch default member, and DefaultProperty on the class also names
        /// CurrTab. The short value is passed as is; the wrapper does not compare it against
        /// NumTabs.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(0)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public virtual short CurrTab {
            get {
                if ((ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("CurrTab", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.CurrTab;
            }
            set {
                if ((ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("CurrTab", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.CurrTab = value;
            }
        }
        
        /// <summary>
        /// A short passed without checks. Like CurrTab, any constraint relative to NumTabs is left
        /// to the control.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(14)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public virtual short FirstTab {
            get {
                if ((ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("FirstTab", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.FirstTab;
            }
            set {
                if ((ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("FirstTab", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.FirstTab = value;
            }
        }
        
        /// <summary>
        /// Enum value of type TabStyleSettings, passed through with no conversion or validation.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(15)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public virtual vsOcx6Lib.TabStyleSettings Style {
            get {
                if ((ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("Style", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.Style;
            }
            set {
                if ((ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("Style", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.Style = value;
            }
        }
        
        /// <summary>
        /// Enum value of type TabPositionSettings, passed through unchanged.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(16)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public virtual vsOcx6Lib.TabPositionSettings Position {
            get {
                if ((ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("Position", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.Position;
            }
            set {
                if ((ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("Position", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.Position = value;
            }
        }
        
        /// <summary>
        /// A bool passed through unchanged, bound to dispatch ID 17.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(17)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public virtual bool AutoSwitch {
            get {
                if ((ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AutoSwitch", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.AutoSwitch;
            }
            set {
                if ((ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AutoSwitch", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.AutoSwitch = value;
            }
        }
        
        /// <summary>
        /// A bool passed through unchanged, bound to dispatch ID 18.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(18)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public virtual bool AutoScroll {
            get {
                if ((ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AutoScroll", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.AutoScroll;
            }
            set {
                if ((ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AutoScroll", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.AutoScroll = value;
            }
        }
        
        /// <summary>
        /// ClientTop, ClientHeight, ClientLeft and ClientWidth are read-only ints taken straight
        /// from the control, and the wrapper does no unit conversion on them.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(19)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public virtual int ClientTop {
            get {
                if ((ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("ClientTop", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.ClientTop;
            }
        }
        
        /// <summary>
        /// Read-only and, like ClientTop, returned unconverted.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(20)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public virtual int ClientHeight {
            get {
                if ((ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("ClientHeight", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.ClientHeight;
            }
        }
        
        /// <summary>
        /// Read-only and, like ClientTop, returned unconverted.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(21)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public virtual int ClientLeft {
            get {
                if ((ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("ClientLeft", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.ClientLeft;
            }
        }
        
        /// <summary>
        /// Read-only and, like ClientTop, returned unconverted.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(22)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public virtual int ClientWidth {
            get {
                if ((ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("ClientWidth", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.ClientWidth;
            }
        }
        
        /// <summary>
        /// A bool passed through unchanged, bound to dispatch ID 23.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(23)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public virtual bool ShowFocusRect {
            get {
                if ((ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("ShowFocusRect", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.ShowFocusRect;
            }
            set {
                if ((ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("ShowFocusRect", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.ShowFocusRect = value;
            }
        }
        
        /// <summary>
        /// A short passed without range checks, bound to dispatch ID 24.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(24)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public virtual short TabsPerPage {
            get {
                if ((ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("TabsPerPage", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.TabsPerPage;
            }
            set {
                if ((ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("TabsPerPage", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.TabsPerPage = value;
            }
        }
        
        /// <summary>
        /// Same Color-to-uint conversion and null handling as FrontTabColor.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(25)]
        [System.Runtime.InteropServices.ComAliasName("System.UInt32")]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public virtual System.Drawing.Color TabOutlineColor {
            get {
                if ((ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("TabOutlineColor", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return GetColorFromOleColor(ocx.TabOutlineColor);
            }
            set {
                if ((ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("TabOutlineColor", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.TabOutlineColor = GetOleColorFromColor(value);
            }
        }
        
        /// <summary>
        /// A short passed without range checks, so a negative value reaches the control as is.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(26)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public virtual short BorderWidth {
            get {
                if ((ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("BorderWidth", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.BorderWidth;
            }
            set {
                if ((ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("BorderWidth", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.BorderWidth = value;
            }
        }
        
        /// <summary>
        /// A bool passed through unchanged, bound to dispatch ID 27.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(27)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public virtual bool BoldCurrent {
            get {
                if ((ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("BoldCurrent", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.BoldCurrent;
            }
            set {
                if ((ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("BoldCurrent", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.BoldCurrent = value;
            }
        }
        
        /// <summary>
        /// A bool passed through unchanged, bound to dispatch ID 28.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(28)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public virtual bool DogEars {
            get {
                if ((ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("DogEars", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.DogEars;
            }
            set {
                if ((ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("DogEars", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.DogEars = value;
            }
        }
        
        /// <summary>
        /// Read-only short returned unchanged from the control; the wrapper has no setter.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(29)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public virtual short MouseOver {
            get {
                if ((ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("MouseOver", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.MouseOver;
            }
        }
        
        /// <summary>
        /// Same Color-to-uint conversion and null handling as FrontTabColor, bound to dispatch ID
        /// 30.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(30)]
        [System.Runtime.InteropServices.ComAliasName("System.UInt32")]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public virtual System.Drawing.Color FrontTabForeColor {
            get {
                if ((ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("FrontTabForeColor", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return GetColorFromOleColor(ocx.FrontTabForeColor);
            }
            set {
                if ((ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("FrontTabForeColor", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.FrontTabForeColor = GetOleColorFromColor(value);
            }
        }
        
        /// <summary>
        /// A bool passed through unchanged. Its companion MultiRowOffset follows below.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(31)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public virtual bool MultiRow {
            get {
                if ((ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("MultiRow", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.MultiRow;
            }
            set {
                if ((ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("MultiRow", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.MultiRow = value;
            }
        }
        
        /// <summary>
        /// Readable and writable short, passed through unchanged in both directions.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(32)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public virtual short Version {
            get {
                if ((ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("Version", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.Version;
            }
            set {
                if ((ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("Version", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.Version = value;
            }
        }
        
        /// <summary>
        /// An int passed through unchanged, bound to dispatch ID 33.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(33)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public virtual int MultiRowOffset {
            get {
                if ((ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("MultiRowOffset", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.MultiRowOffset;
            }
            set {
                if ((ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("MultiRowOffset", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.MultiRowOffset = value;
            }
        }
        
        /// <summary>
        /// Enum value of type CapStyleSettings, passed through unchanged.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(34)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public virtual vsOcx6Lib.CapStyleSettings CaptionStyle {
            get {
                if ((ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("CaptionStyle", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.CaptionStyle;
            }
            set {
                if ((ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("CaptionStyle", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.CaptionStyle = value;
            }
        }
        
        /// <summary>
        /// An int passed without range checks, bound to dispatch ID 35.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(35)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public virtual int TabHeight {
            get {
                if ((ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("TabHeight", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.TabHeight;
            }
            set {
                if ((ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("TabHeight", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.TabHeight = value;
            }
        }
        
        /// <summary>
        /// -518 is the stock Caption dispatch ID. Unlike the overrides, this is a plain virtual
        /// property, so it throws without ocx and keeps no base-class copy.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(-518)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public virtual string Caption {
            get {
                if ((ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("Caption", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.Caption;
            }
            set {
                if ((ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("Caption", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.Caption = value;
            }
        }
        
        /// <summary>
        /// Override with the same fallback scheme as BackColor; -512 is the stock Font dispatch ID.
        /// The control's font is turned into a Font through GetFontFromIFont.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(-512)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [System.Runtime.InteropServices.ComAliasName("stdole.IFontDisp")]
        [System.ComponentModel.Browsable(true)]
        public override System.Drawing.Font Font {
            get {
                if (((ocx != null) 
                            && PropsValid())) {
                    return GetFontFromIFont(ocx.Font);
                }
                return base.Font;
            }
            set {
                // The base Font is set even when ocx is null, so the getter returns this value
                // until the control is attached.
                base.Font = value;
                if ((ocx != null)) {
                    // The object from GetIFontFromFont is cast to stdole.IFontDisp. If it does not
                    // implement that interface, the cast throws InvalidCastException after
                    // base.Font has already changed.
                    ocx.Font = ((stdole.IFontDisp)(GetIFontFromFont(value)));
                }
            }
        }
        
        /// <summary>
        /// -514 is the stock Enabled dispatch ID. The bool needs no conversion, but otherwise the
        /// scheme matches BackColor: fall back on read, always store in base on write.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(-514)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [System.ComponentModel.Browsable(true)]
        public override bool Enabled {
            get {
                if (((ocx != null) 
                            && PropsValid())) {
                    return ocx.Enabled;
                }
                return base.Enabled;
            }
            set {
                base.Enabled = value;
                if ((ocx != null)) {
                    ocx.Enabled = value;
                }
            }
        }
        
        /// <summary>
        /// A bool passed through unchanged, bound to dispatch ID 39.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(39)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public virtual bool TabPreview {
            get {
                if ((ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("TabPreview", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.TabPreview;
            }
            set {
                if ((ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("TabPreview", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.TabPreview = value;
            }
        }
        
        /// <summary>
        /// -521 is the stock MousePointer dispatch ID. The MousePointerSettings value is passed
        /// without conversion.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(-521)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public virtual vsOcx6Lib.MousePointerSettings MousePointer {
            get {
                if ((ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("MousePointer", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.MousePointer;
            }
            set {
                if ((ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("MousePointer", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.MousePointer = value;
            }
        }
        
        /// <summary>
        /// -522 is the stock MouseIcon dispatch ID. The image crosses through
        /// GetPictureFromIPicture and GetIPictureFromPicture, and the result is cast to
        /// stdole.IPictureDisp, so an object lacking that interface throws InvalidCastException.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(-522)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [System.Runtime.InteropServices.ComAliasName("stdole.IPictureDisp")]
        public virtual System.Drawing.Image MouseIcon {
            get {
                if ((ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("MouseIcon", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return GetPictureFromIPicture(ocx.MouseIcon);
            }
            set {
                if ((ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("MouseIcon", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.MouseIcon = ((stdole.IPictureDisp)(GetIPictureFromPicture(value)));
            }
        }
        
        /// <summary>
        /// -515 is the stock hWnd dispatch ID. The value is read-only, and Browsable(false) hides
        /// it from the property grid; it is the int the control reports, not read from any .NET
        /// handle.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(-515)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [System.Runtime.InteropServices.ComAliasName("System.Int32")]
        [System.ComponentModel.Browsable(false)]
        public virtual int hWnd {
            get {
                if ((ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("hWnd", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.hWnd;
            }
        }
        
        /// <summary>
        /// Enum value of type AlignSettings, passed through unchanged.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(44)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public virtual vsOcx6Lib.AlignSettings Align {
            get {
                if ((ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("Align", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.Align;
            }
            set {
                if ((ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("Align", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.Align = value;
            }
        }
        
        /// <summary>
        /// -520 is the stock Appearance dispatch ID; the AppearanceSettings value is passed without
        /// conversion.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(-520)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public virtual vsOcx6Lib.AppearanceSettings Appearance {
            get {
                if ((ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("Appearance", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.Appearance;
            }
            set {
                if ((ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("Appearance", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.Appearance = value;
            }
        }
        
        /// <summary>
        /// Readable and writable int hidden from the property grid by Browsable(false), and from
        /// designer serialization by Hidden.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(52)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [System.ComponentModel.Browsable(false)]
        public virtual int _ConvInfo {
            get {
                if ((ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("_ConvInfo", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx._ConvInfo;
            }
            set {
                if ((ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("_ConvInfo", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx._ConvInfo = value;
            }
        }
        
        /// <summary>
        /// -523 is the stock Picture dispatch ID, converted and cast the same way as MouseIcon.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(-523)]
        [System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [System.Runtime.InteropServices.ComAliasName("stdole.IPictureDisp")]
        public virtual System.Drawing.Image Picture {
            get {
                if ((ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("Picture", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return GetPictureFromIPicture(ocx.Picture);
            }
            set {
                if ((ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("Picture", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.Picture = ((stdole.IPictureDisp)(GetIPictureFromPicture(value)));
            }
        }
        
        /// <summary>
        /// Backing delegates for the events below. Each stays null while nothing is subscribed, and
        /// the RaiseOn methods test that before invoking.
        /// </summary>
        private System.EventHandler clickEventHandler;
        
        private System.EventHandler dblClickHandler;
        
        private _vsIndexTabEvents_KeyDownEventHandler keyDownEventHandler;
        
        private _vsIndexTabEvents_KeyPressEventHandler keyPressEventHandler;
        
        private _vsIndexTabEvents_KeyUpEventHandler keyUpEventHandler;
        
        private _vsIndexTabEvents_MouseDownEventHandler mouseDownEventHandler;
        
        private _vsIndexTabEvents_MouseMoveEventHandler mouseMoveEventHandler;
        
        private _vsIndexTabEvents_MouseUpEventHandler mouseUpEventHandler;
        
        private System.EventHandler scrollHandler;
        
        private _vsIndexTabEvents_SwitchEventHandler switchHandler;
        
        /// <summary>
        /// Each add and remove is marked Synchronized, so the runtime locks this instance while
        /// combining or removing a delegate, and concurrent subscriptions cannot overwrite each
        /// other. Adding the same handler twice makes it run twice; remove takes out one
        /// occurrence.
        /// </summary>
        public event System.EventHandler ClickEvent {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.clickEventHandler += value;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.clickEventHandler -= value;
            }
        }
        
        /// <summary>
        /// A plain EventHandler, like ClickEvent and Scroll. The remaining events use the
        /// _vsIndexTabEvents_* delegate and argument types instead.
        /// </summary>
        public event System.EventHandler DblClick {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.dblClickHandler += value;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.dblClickHandler -= value;
            }
        }
        
        /// <summary>
        /// Backed by keyDownEventHandler and fired through RaiseOnKeyDownEvent with its own
        /// argument type.
        /// </summary>
        public event _vsIndexTabEvents_KeyDownEventHandler KeyDownEvent {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.keyDownEventHandler += value;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.keyDownEventHandler -= value;
            }
        }
        
        /// <summary>
        /// Backed by keyPressEventHandler and fired through RaiseOnKeyPressEvent.
        /// </summary>
        public event _vsIndexTabEvents_KeyPressEventHandler KeyPressEvent {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.keyPressEventHandler += value;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.keyPressEventHandler -= value;
            }
        }
        
        /// <summary>
        /// Backed by keyUpEventHandler and fired through RaiseOnKeyUpEvent.
        /// </summary>
        public event _vsIndexTabEvents_KeyUpEventHandler KeyUpEvent {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.keyUpEventHandler += value;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.keyUpEventHandler -= value;
            }
        }
        
        /// <summary>
        /// Backed by mouseDownEventHandler and fired through RaiseOnMouseDownEvent.
        /// </summary>
        public event _vsIndexTabEvents_MouseDownEventHandler MouseDownEvent {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.mouseDownEventHandler += value;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.mouseDownEventHandler -= value;
            }
        }
        
        /// <summary>
        /// Backed by mouseMoveEventHandler and fired through RaiseOnMouseMoveEvent.
        /// </summary>
        public event _vsIndexTabEvents_MouseMoveEventHandler MouseMoveEvent {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.mouseMoveEventHandler += value;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.mouseMoveEventHandler -= value;
            }
        }
        
        /// <summary>
        /// Backed by mouseUpEventHandler and fired through RaiseOnMouseUpEvent.
        /// </summary>
        public event _vsIndexTabEvents_MouseUpEventHandler MouseUpEvent {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.mouseUpEventHandler += value;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.mouseUpEventHandler -= value;
            }
        }
        
        /// <summary>
        /// The class's DefaultEvent, backed by scrollHandler and fired through RaiseOnScroll.
        /// </summary>
        public event System.EventHandler Scroll {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.scrollHandler += value;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.scrollHandler -= value;
            }
        }
        
        /// <summary>
        /// Backed by switchHandler and fired through RaiseOnSwitch with a
        /// _vsIndexTabEvents_SwitchEvent argument.
        /// </summary>
        public event _vsIndexTabEvents_SwitchEventHandler Switch {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add {
                this.switchHandler += value;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove {
                this.switchHandler -= value;
            }
        }
        
        /// <summary>
        /// Per-tab values are exposed as get_ and set_ method pairs that take a short tab index.
        /// The index goes to the control unchecked, so an out-of-range value is handled by the
        /// control. A missing ocx throws with ActiveXInvokeKind.MethodInvoke rather than a property
        /// kind.
        /// </summary>
        public virtual string get_TabCaption(short index) {
            if ((ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("get_TabCaption", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            string ret = this.ocx.get_TabCaption(index);
            return ret;
        }
        
        /// <summary>
        /// Writes one tab's caption. The index and string are forwarded unchanged, and a null
        /// string is not checked here.
        /// </summary>
        public virtual void set_TabCaption(short index, string pVal) {
            if ((ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("set_TabCaption", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.set_TabCaption(index, pVal);
        }
        
        /// <summary>
        /// The control returns a uint, which GetColorFromOleColor turns into the Color returned to
        /// the caller.
        /// </summary>
        public virtual System.Drawing.Color get_TabColor(short index) {
            if ((ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("get_TabColor", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            uint ret = this.ocx.get_TabColor(index);
            System.Drawing.Color ret2 = GetColorFromOleColor(ret);
            return ret2;
        }
        
        /// <summary>
        /// Takes the raw uint, not a Color, and forwards it unconverted. Reading and writing a tab
        /// color therefore use different types, and a caller holding a Color must convert it before
        /// calling.
        /// </summary>
        public virtual void set_TabColor(short index, uint pVal) {
            if ((ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("set_TabColor", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.set_TabColor(index, pVal);
        }
        
        /// <summary>
        /// The control's stdole.IPictureDisp is turned into an Image through
        /// GetPictureFromIPicture.
        /// </summary>
        public virtual System.Drawing.Image get_TabPicture(short index) {
            if ((ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("get_TabPicture", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            stdole.IPictureDisp ret = this.ocx.get_TabPicture(index);
            System.Drawing.Image ret2 = GetPictureFromIPicture(ret);
            return ret2;
        }
        
        /// <summary>
        /// Converts the image exactly as set_TabPicture does, including the cast to
        /// stdole.IPictureDisp. The two methods differ only in which member of the control
        /// interface receives the picture.
        /// </summary>
        public virtual void let_TabPicture(short index, System.Drawing.Image pVal) {
            if ((ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("let_TabPicture", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            stdole.IPictureDisp pVal_cast = ((stdole.IPictureDisp)(GetIPictureFromPicture(pVal)));
            this.ocx.let_TabPicture(index, pVal_cast);
        }
        
        /// <summary>
        /// Same conversion and cast as let_TabPicture, but routed to the control's set_TabPicture
        /// member.
        /// </summary>
        public virtual void set_TabPicture(short index, System.Drawing.Image pVal) {
            if ((ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("set_TabPicture", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            stdole.IPictureDisp pVal_cast = ((stdole.IPictureDisp)(GetIPictureFromPicture(pVal)));
            this.ocx.set_TabPicture(index, pVal_cast);
        }
        
        /// <summary>
        /// Returns the control's bool for one tab, unchanged.
        /// </summary>
        public virtual bool get_TabEnabled(short index) {
            if ((ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("get_TabEnabled", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool ret = this.ocx.get_TabEnabled(index);
            return ret;
        }
        
        /// <summary>
        /// Forwards the bool for one tab, with the index unchecked.
        /// </summary>
        public virtual void set_TabEnabled(short index, bool pVal) {
            if ((ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("set_TabEnabled", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.set_TabEnabled(index, pVal);
        }
        
        /// <summary>
        /// Takes an int window handle and returns the control's short result unchanged. Inside this
        /// method the parameter hides the hWnd property, so hWnd always means the argument here.
        /// </summary>
        public virtual short get_GetTab(int hWnd) {
            if ((ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("get_GetTab", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            short ret = this.ocx.get_GetTab(hWnd);
            return ret;
        }
        
        /// <summary>
        /// Returns the control's bool for one tab, unchanged.
        /// </summary>
        public virtual bool get_TabVisible(short index) {
            if ((ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("get_TabVisible", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool ret = this.ocx.get_TabVisible(index);
            return ret;
        }
        
        /// <summary>
        /// Forwards the bool for one tab, with the index unchecked.
        /// </summary>
        public virtual void set_TabVisible(short index, bool pVal) {
            if ((ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("set_TabVisible", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.set_TabVisible(index, pVal);
        }
        
        /// <summary>
        /// Forwards to the control's own Refresh, and throws InvalidActiveXStateException when ocx
        /// is null.
        /// </summary>
        public virtual void Refresh() {
            if ((ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("Refresh", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.Refresh();
        }
        
        /// <summary>
        /// The same method the constructor registers as the about-box callback; it shows nothing
        /// unless ocx is set.
        /// </summary>
        public virtual void AboutBox() {
            if ((ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("AboutBox", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.AboutBox();
        }
        
        /// <summary>
        /// Builds the sink with a reference to this control, then connects it to the control's
        /// _vsIndexTabEvents source. ConnectionPointCookie is given this.ocx, so this step depends
        /// on AttachInterfaces having set it first. Any exception is discarded: events from the
        /// control are then not relayed, and cookie may stay null.
        /// </summary>
        protected override void CreateSink() {
            try {
                this.eventMulticaster = new AxvsIndexTabEventMulticaster(this);
                this.cookie = new System.Windows.Forms.AxHost.ConnectionPointCookie(this.ocx, this.eventMulticaster, typeof(vsOcx6Lib._vsIndexTabEvents));
            }
            catch (System.Exception ) {
            }
        }
        
        /// <summary>
        /// Undoes the connection made in CreateSink. If CreateSink never assigned cookie, the call
        /// throws NullReferenceException, and the catch discards that along with any error from
        /// Disconnect.
        /// </summary>
        protected override void DetachSink() {
            try {
                this.cookie.Disconnect();
            }
            catch (System.Exception ) {
            }
        }
        
        /// <summary>
        /// Casts the object from GetOcx to IvsIndexTab. If GetOcx or the cast throws, the exception
        /// is discarded and ocx keeps its previous value, which before any success is null, so the
        /// pass-through members keep throwing InvalidActiveXStateException.
        /// </summary>
        protected override void AttachInterfaces() {
            try {
                this.ocx = ((vsOcx6Lib.IvsIndexTab)(this.GetOcx()));
            }
            catch (System.Exception ) {
            }
        }
        
        /// <summary>
        /// Internal entry points for firing the events. Each passes sender and e unchanged to every
        /// subscribed handler in subscription order, and does nothing when none are subscribed. If
        /// a handler throws, later handlers do not run and the exception reaches the caller.
        /// </summary>
        internal void RaiseOnClickEvent(object sender, System.EventArgs e) {
            if ((this.clickEventHandler != null)) {
                this.clickEventHandler(sender, e);
            }
        }
        
        /// <summary>
        /// Fires DblClick with the given sender and EventArgs; does nothing with no subscribers.
        /// </summary>
        internal void RaiseOnDblClick(object sender, System.EventArgs e) {
            if ((this.dblClickHandler != null)) {
                this.dblClickHandler(sender, e);
            }
        }
        
        /// <summary>
        /// Fires KeyDownEvent, passing the _vsIndexTabEvents_KeyDownEvent argument through
        /// untouched.
        /// </summary>
        internal void RaiseOnKeyDownEvent(object sender, _vsIndexTabEvents_KeyDownEvent e) {
            if ((this.keyDownEventHandler != null)) {
                this.keyDownEventHandler(sender, e);
            }
        }
        
        /// <summary>
        /// Fires KeyPressEvent, passing its argument object through untouched.
        /// </summary>
        internal void RaiseOnKeyPressEvent(object sender, _vsIndexTabEvents_KeyPressEvent e) {
            if ((this.keyPressEventHandler != null)) {
                this.keyPressEventHandler(sender, e);
            }
        }
        
        /// <summary>
        /// Fires KeyUpEvent, passing its argument object through untouched.
        /// </summary>
        internal void RaiseOnKeyUpEvent(object sender, _vsIndexTabEvents_KeyUpEvent e) {
            if ((this.keyUpEventHandler != null)) {
                this.keyUpEventHandler(sender, e);
            }
        }
        
        /// <summary>
        /// Fires MouseDownEvent, passing its argument object through untouched.
        /// </summary>
        internal void RaiseOnMouseDownEvent(object sender, _vsIndexTabEvents_MouseDownEvent e) {
            if ((this.mouseDownEventHandler != null)) {
                this.mouseDownEventHandler(sender, e);
            }
        }
        
        /// <summary>
        /// Fires MouseMoveEvent, passing its argument object through untouched.
        /// </summary>
        internal void RaiseOnMouseMoveEvent(object sender, _vsIndexTabEvents_MouseMoveEvent e) {
            if ((this.mouseMoveEventHandler != null)) {
                this.mouseMoveEventHandler(sender, e);
            }
        }
        
        /// <summary>
        /// Fires MouseUpEvent, passing its argument object through untouched.
        /// </summary>
        internal void RaiseOnMouseUpEvent(object sender, _vsIndexTabEvents_MouseUpEvent e) {
            if ((this.mouseUpEventHandler != null)) {
                this.mouseUpEventHandler(sender, e);
            }
        }
        
        /// <summary>
        /// Fires Scroll, the class's default event, with the given sender and EventArgs.
        /// </summary>
        internal void RaiseOnScroll(object sender, System.EventArgs e) {
            if ((this.scrollHandler != null)) {
                this.scrollHandler(sender, e);
            }
        }
        
        /// <summary>
        /// Fires Switch, passing the _vsIndexTabEvents_SwitchEvent argument through untouched; does
        /// nothing with no subscribers.
        /// </summary>
        internal void RaiseOnSwitch(object sender, _vsIndexTabEvents_SwitchEvent e) {
            if ((this.switchHandler != null)) {
                this.switchHandler(sender, e);
            }
        }
    }
}
