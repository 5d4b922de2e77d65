/*
 * Hosts an ActiveX color-chooser object as a Windows Forms control. The AxHost base creates the
 * COM object from its CLSID, and the class keeps that object's primary interface in ocx. Every
 * property and public method forwards to ocx. Colors, pictures and fonts are converted at that
 * boundary between .NET types and their OLE forms, while enums, strings, bools and numbers pass
 * straight through. Events run the other way: CreateSink connects a multicaster object to the
 * control's connection point, and the internal Raise methods invoke whatever delegates were added
 * through the public events. Until AttachInterfaces has assigned ocx, every property and public
 * method throws AxHost.InvalidActiveXStateException.
 */
namespace AxColorPicker {
    using System;
    using System.ComponentModel;
    using System.Drawing;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    using System.Windows.Forms;

    /// <summary>
    /// DesignTimeVisible lets the designer show the control. DefaultEvent makes a designer
    /// double-click generate a ClickEvent handler. The Clsid attribute carries the same GUID that
    /// the constructor passes to AxHost, so both identify one COM class.
    /// </summary>
    [DesignTimeVisible(true)]
    [DefaultEvent("ClickEvent")]
    [AxHost.ClsidAttribute("{75440b69-2faa-482f-87d0-f8c6a305819b}")]
    public class AxColorChooser : AxHost {

        /// <summary>
        /// Typed interface to the live COM object. It stays null until AttachInterfaces casts the
        /// result of GetOcx into it. Each forwarding member tests it first, so no call can reach a
        /// null reference.
        /// </summary>
        private ColorPicker._ColorChooser ocx;

        /// <summary>
        /// Callback object created in CreateSink and given this control. Keeping it in a field
        /// keeps it reachable for as long as the control lives.
        /// </summary>
        private AxColorChooserEventMulticaster eventMulticaster;

        /// <summary>
        /// Handle returned when the multicaster is advised to the control's connection point.
        /// DetachSink calls Disconnect on it. It stays null when CreateSink never got that far.
        /// </summary>
        private AxHost.ConnectionPointCookie cookie;

        /// <summary>
        /// Backing delegates for the four custom event accessors below. A null field means no
        /// subscribers. Add and remove never mutate a delegate in place; they replace the field
        /// with the result of Combine or Remove.
        /// </summary>
        private __ColorChooser_ShowCustomColorDialogEventHandler showCustomColorDialogHandler;
        private EventHandler beforeCustomClickHandler;
        private EventHandler afterColorSelectedHandler;
        /// <summary>
        /// Backs ClickEvent, the event the class names as its default through the DefaultEvent
        /// attribute.
        /// </summary>
        private EventHandler clickEventHandler;

        /// <summary>
        /// Passes the CLSID string to AxHost, which uses it when it creates the COM object. Nothing
        /// else is set up here, so ocx is still null after construction, and any property touched
        /// before AttachInterfaces runs will throw.
        /// </summary>
        public AxColorChooser() : 
                base("75440b69-2faa-482f-87d0-f8c6a305819b") {
        }
        
        /// <summary>
        /// DispId ties the property to the member of that number on the control's dispatch
        /// interface. Hidden keeps the designer from writing an assignment for it into generated
        /// code. AxHost keeps the control's state through its own OcxState instead.
        /// </summary>
        [DispId(1745027140)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual ColorPicker.CPStyle Style {
            get {
                // The exception carries the member name and the access kind (PropertyGet here,
                // PropertySet in the setter). The error then says exactly which access was
                // attempted before the control existed. Every other member repeats this pattern
                // with its own name.
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("Style", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                // CPStyle comes from the interop type library, so the value crosses the boundary
                // unconverted; no range check happens on this side.
                return this.ocx.Style;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("Style", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Style = value;
            }
        }
        
        /// <summary>
        /// ComAliasName System.UInt32 records that the COM value is a 32-bit OLE color, although
        /// .NET callers see a System.Drawing.Color.
        /// </summary>
        [ComAliasName("System.UInt32")]
        [DispId(1745027139)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual System.Drawing.Color IndicatorBackColor {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("IndicatorBackColor", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                // GetColorFromOleColor reads the OLE layout 0x00BBGGRR with red in the low byte.
                // For example, 0x000080FF decodes as R=255, G=128, B=0, and the result always has
                // alpha 255.
                return GetColorFromOleColor(this.ocx.IndicatorBackColor);
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("IndicatorBackColor", AxHost.ActiveXInvokeKind.PropertySet);
                }
                // GetOleColorFromColor keeps only red, green and blue. Setting Color.FromArgb(128,
                // 255, 0, 0) writes 0x000000FF, so a later read returns opaque red rather than the
                // half-transparent value that was assigned.
                this.ocx.IndicatorBackColor = GetOleColorFromColor(value);
            }
        }
        
        /// <summary>
        /// Value and Color below have different DispIds, so they are separate members on the COM
        /// side. Each one is converted the same way as IndicatorBackColor.
        /// </summary>
        [DispId(1745027138)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [ComAliasName("System.UInt32")]
        public virtual System.Drawing.Color Value {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("Value", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                // No value is cached in this wrapper: each read is a fresh COM call followed by a
                // fresh conversion, so it always reflects the control's current state.
                return GetColorFromOleColor(this.ocx.Value);
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("Value", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Value = GetOleColorFromColor(value);
            }
        }
        
        [DispId(1745027137)]
        [ComAliasName("System.UInt32")]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual System.Drawing.Color Color {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("Color", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return GetColorFromOleColor(this.ocx.Color);
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("Color", AxHost.ActiveXInvokeKind.PropertySet);
                }
                // A system color such as SystemColors.Control is written in the system-color form,
                // index 15 with the high bit set (0x8000000F), not as fixed RGB. Reading it back
                // yields the matching system color again.
                this.ocx.Color = GetOleColorFromColor(value);
            }
        }
        
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(1745027136)]
        public virtual bool CtlEnabled {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("CtlEnabled", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Enabled;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("CtlEnabled", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Enabled = value;
            }
        }
        
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(1745027135)]
        public virtual ColorPicker.CPIndicatorBorderStyle IndicatorBorderStyle {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("IndicatorBorderStyle", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                // The border style is another interop enum passed through as-is. Any value outside
                // the enum's defined members is not rejected here; it goes straight to the
                // control.
                return this.ocx.IndicatorBorderStyle;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("IndicatorBorderStyle", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.IndicatorBorderStyle = value;
            }
        }
        
        [ComAliasName("System.UInt32")]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(1745027134)]
        public virtual System.Drawing.Color IndicatorBorderColor {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("IndicatorBorderColor", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                // Same OLE color decoding as the other color getters; a stored 0x00000000 comes
                // back as opaque black.
                return GetColorFromOleColor(this.ocx.IndicatorBorderColor);
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("IndicatorBorderColor", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.IndicatorBorderColor = GetOleColorFromColor(value);
            }
        }
        
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(1745027133)]
        public virtual ColorPicker.CPIndicatorShape IndicatorShape {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("IndicatorShape", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.IndicatorShape;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("IndicatorShape", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.IndicatorShape = value;
            }
        }
        
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [ComAliasName("stdole.StdPicture")]
        [DispId(1745027132)]
        public virtual System.Drawing.Image IndicatorMouseIcon {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("IndicatorMouseIcon", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                // GetPictureFromIPicture builds a new Image from the OLE picture on every read.
                // Two reads return two distinct objects, so compare contents rather than
                // references.
                return GetPictureFromIPicture(this.ocx.IndicatorMouseIcon);
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("IndicatorMouseIcon", AxHost.ActiveXInvokeKind.PropertySet);
                }
                // GetIPictureFromPicture wraps the Image as an OLE picture object. The cast
                // narrows it to stdole.StdPicture, the type the interface property is declared
                // with.
                this.ocx.IndicatorMouseIcon = ((stdole.StdPicture)(GetIPictureFromPicture(value)));
            }
        }
        
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [ComAliasName("stdole.StdPicture")]
        [DispId(1745027131)]
        public virtual System.Drawing.Image IndicatorPicture {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("IndicatorPicture", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                // Same picture pipeline as IndicatorMouseIcon: a new Image is built on each get,
                // and the setter wraps the Image as an OLE picture.
                return GetPictureFromIPicture(this.ocx.IndicatorPicture);
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("IndicatorPicture", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.IndicatorPicture = ((stdole.StdPicture)(GetIPictureFromPicture(value)));
            }
        }
        
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(1745027130)]
        public virtual short DropdownButtonWidth {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("DropdownButtonWidth", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.DropdownButtonWidth;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("DropdownButtonWidth", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.DropdownButtonWidth = value;
            }
        }
        
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(1745027129)]
        public virtual bool IndicatorDrawFocus {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("IndicatorDrawFocus", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                // The bool crosses the COM boundary through standard interop marshalling; this
                // wrapper adds no translation of its own.
                return this.ocx.IndicatorDrawFocus;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("IndicatorDrawFocus", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.IndicatorDrawFocus = value;
            }
        }
        
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(1745027128)]
        public virtual bool DirectPopup {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("DirectPopup", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.DirectPopup;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("DirectPopup", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.DirectPopup = value;
            }
        }
        
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(1745027127)]
        public virtual bool DropDownButton {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("DropDownButton", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.DropDownButton;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("DropDownButton", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.DropDownButton = value;
            }
        }
        
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(1745027126)]
        public virtual ColorPicker.CPAutoTranslateStyle AutoTranslateStyle {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("AutoTranslateStyle", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                // Interop enum passed through in both directions, like Style.
                return this.ocx.AutoTranslateStyle;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("AutoTranslateStyle", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.AutoTranslateStyle = value;
            }
        }
        
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [ComAliasName("stdole.StdPicture")]
        [DispId(1745027125)]
        public virtual System.Drawing.Image IndicatorIcon {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("IndicatorIcon", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                // Third picture property using the same conversions; each get allocates a new
                // Image.
                return GetPictureFromIPicture(this.ocx.IndicatorIcon);
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("IndicatorIcon", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.IndicatorIcon = ((stdole.StdPicture)(GetIPictureFromPicture(value)));
            }
        }
        
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(1745027124)]
        public virtual string Caption {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("Caption", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                // The string is marshalled through COM interop; the wrapper neither trims nor
                // validates it.
                return this.ocx.Caption;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("Caption", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Caption = value;
            }
        }
        
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [ComAliasName("stdole.StdFont")]
        [DispId(1745027123)]
        public virtual System.Drawing.Font CaptionFont {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("CaptionFont", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                // GetFontFromIFont builds a System.Drawing.Font from the control's OLE font. The
                // setter below goes the other way through GetIFontFromFont, and the result is cast
                // to stdole.StdFont to match the interface.
                return GetFontFromIFont(this.ocx.CaptionFont);
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("CaptionFont", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.CaptionFont = ((stdole.StdFont)(GetIFontFromFont(value)));
            }
        }
        
        [ComAliasName("System.UInt32")]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(1745027122)]
        public virtual System.Drawing.Color CaptionColor {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("CaptionColor", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                // Caption color uses the same 0x00BBGGRR decoding; for example, 0x00FF0000 reads
                // back as pure blue.
                return GetColorFromOleColor(this.ocx.CaptionColor);
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("CaptionColor", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.CaptionColor = GetOleColorFromColor(value);
            }
        }
        
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(1745027121)]
        public virtual bool EnableToolTips {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("EnableToolTips", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.EnableToolTips;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("EnableToolTips", AxHost.ActiveXInvokeKind.PropertySet);
                }
                // Forwarded unchanged; whether tooltips actually appear is decided by the control,
                // not here.
                this.ocx.EnableToolTips = value;
            }
        }
        
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(1745027120)]
        public virtual string IndicatorToolTip {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("IndicatorToolTip", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.IndicatorToolTip;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("IndicatorToolTip", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.IndicatorToolTip = value;
            }
        }
        
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(1745027119)]
        public virtual bool EnableShadows {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("EnableShadows", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.EnableShadows;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("EnableShadows", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.EnableShadows = value;
            }
        }
        
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(1745027118)]
        [ComAliasName("System.UInt32")]
        public virtual System.Drawing.Color TooltipBackColor {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("TooltipBackColor", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return GetColorFromOleColor(this.ocx.TooltipBackColor);
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("TooltipBackColor", AxHost.ActiveXInvokeKind.PropertySet);
                }
                // Tooltip colors follow the same rule as the others: setting a translucent color
                // stores only its RGB.
                this.ocx.TooltipBackColor = GetOleColorFromColor(value);
            }
        }
        
        [ComAliasName("System.UInt32")]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(1745027117)]
        public virtual System.Drawing.Color TooltipForeColor {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("TooltipForeColor", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return GetColorFromOleColor(this.ocx.TooltipForeColor);
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("TooltipForeColor", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.TooltipForeColor = GetOleColorFromColor(value);
            }
        }
        
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(1745027115)]
        public virtual short TooltipMargin {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("TooltipMargin", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                // short, like DropdownButtonWidth; values must fit −32768..32767 before they reach
                // the control.
                return this.ocx.TooltipMargin;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("TooltipMargin", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.TooltipMargin = value;
            }
        }
        
        [DispId(1745027114)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual short TooltipMaxWidth {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("TooltipMaxWidth", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.TooltipMaxWidth;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("TooltipMaxWidth", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.TooltipMaxWidth = value;
            }
        }
        
        [ComAliasName("System.UInt32")]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(1745027113)]
        public virtual System.Drawing.Color ShadowColor {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("ShadowColor", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                // Shadow color is decoded like every other OLE color in the class.
                return GetColorFromOleColor(this.ocx.ShadowColor);
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("ShadowColor", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ShadowColor = GetOleColorFromColor(value);
            }
        }
        
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(1745027112)]
        public virtual short ShadowDepth {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("ShadowDepth", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ShadowDepth;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("ShadowDepth", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ShadowDepth = value;
            }
        }
        
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(1745027111)]
        public virtual bool ShadowFadeIn {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("ShadowFadeIn", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ShadowFadeIn;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("ShadowFadeIn", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ShadowFadeIn = value;
            }
        }
        
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(1745027110)]
        public virtual int ShadowFadeTime {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("ShadowFadeTime", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                // int, unlike the short size properties, so the full 32-bit range passes through;
                // any limits are the control's.
                return this.ocx.ShadowFadeTime;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("ShadowFadeTime", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ShadowFadeTime = value;
            }
        }
        
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(1745027109)]
        public virtual bool ShadowSoft {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("ShadowSoft", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ShadowSoft;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("ShadowSoft", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ShadowSoft = value;
            }
        }
        
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(1745027108)]
        public virtual int ShadowTransparency {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("ShadowTransparency", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                // Also a full int with no clamping on this side; whether 0 or a negative value
                // means anything is up to the control.
                return this.ocx.ShadowTransparency;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("ShadowTransparency", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ShadowTransparency = value;
            }
        }
        
        [ComAliasName("System.UInt32")]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(1745027107)]
        public virtual System.Drawing.Color PopupBackColor {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("PopupBackColor", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                // The popup background goes through the same conversion; a system color
                // round-trips as that system color.
                return GetColorFromOleColor(this.ocx.PopupBackColor);
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("PopupBackColor", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.PopupBackColor = GetOleColorFromColor(value);
            }
        }
        
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(1745027106)]
        public virtual ColorPicker.CPAppearance Appearance {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("Appearance", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Appearance;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("Appearance", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Appearance = value;
            }
        }
        
        [DispId(1745027105)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual ColorPicker.CPColorMode ColorMode {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("ColorMode", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                // Interop enum forwarded unchanged in both directions.
                return this.ocx.ColorMode;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("ColorMode", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ColorMode = value;
            }
        }
        
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(1745027104)]
        public virtual bool HighLightVisible {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("HighLightVisible", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.HighLightVisible;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("HighLightVisible", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.HighLightVisible = value;
            }
        }
        
        [DispId(1745027103)]
        [ComAliasName("System.UInt32")]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual System.Drawing.Color HighLightColor {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("HighLightColor", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                // Highlight color: as with all color setters, alpha is lost on the way in.
                return GetColorFromOleColor(this.ocx.HighLightColor);
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("HighLightColor", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.HighLightColor = GetOleColorFromColor(value);
            }
        }
        
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(1745027102)]
        public virtual ColorPicker.CPHighLightWidth HighLightWidth {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("HighLightWidth", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.HighLightWidth;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("HighLightWidth", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.HighLightWidth = value;
            }
        }
        
        [DispId(1745027101)]
        [ComAliasName("stdole.StdPicture")]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual System.Drawing.Image HighLightMouseIcon {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("HighLightMouseIcon", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                // The highlight mouse icon uses the same picture conversion; each get returns a
                // new Image.
                return GetPictureFromIPicture(this.ocx.HighLightMouseIcon);
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("HighLightMouseIcon", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.HighLightMouseIcon = ((stdole.StdPicture)(GetIPictureFromPicture(value)));
            }
        }
        
        [DispId(1745027100)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual ColorPicker.CPColorBoxBorderStyle ColorBoxBorderStyle {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("ColorBoxBorderStyle", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ColorBoxBorderStyle;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("ColorBoxBorderStyle", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ColorBoxBorderStyle = value;
            }
        }
        
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(1745027099)]
        public virtual short ColorBoxWidth {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("ColorBoxWidth", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ColorBoxWidth;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("ColorBoxWidth", AxHost.ActiveXInvokeKind.PropertySet);
                }
                // ColorBoxWidth and ColorBoxHeight are independent shorts; this class does not
                // keep them consistent with each other or with ColorBoxDimension.
                this.ocx.ColorBoxWidth = value;
            }
        }
        
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(1745027098)]
        public virtual short ColorBoxHeight {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("ColorBoxHeight", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ColorBoxHeight;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("ColorBoxHeight", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ColorBoxHeight = value;
            }
        }
        
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(1745027097)]
        public virtual bool EnableCustomColor {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("EnableCustomColor", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.EnableCustomColor;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("EnableCustomColor", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.EnableCustomColor = value;
            }
        }
        
        [ComAliasName("stdole.StdFont")]
        [DispId(1745027096)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual System.Drawing.Font CustomFont {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("CustomFont", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return GetFontFromIFont(this.ocx.CustomFont);
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("CustomFont", AxHost.ActiveXInvokeKind.PropertySet);
                }
                // The custom-area font takes the same Font to StdFont path as CaptionFont.
                this.ocx.CustomFont = ((stdole.StdFont)(GetIFontFromFont(value)));
            }
        }
        
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(1745027095)]
        public virtual string CustomCaption {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("CustomCaption", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.CustomCaption;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("CustomCaption", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.CustomCaption = value;
            }
        }
        
        [DispId(1745027094)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [ComAliasName("System.UInt32")]
        public virtual System.Drawing.Color CustomBackColor {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("CustomBackColor", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return GetColorFromOleColor(this.ocx.CustomBackColor);
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("CustomBackColor", AxHost.ActiveXInvokeKind.PropertySet);
                }
                // Custom area colors are converted like the rest; 0x00FFFFFF reads back as white.
                this.ocx.CustomBackColor = GetOleColorFromColor(value);
            }
        }
        
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(1745027093)]
        [ComAliasName("System.UInt32")]
        public virtual System.Drawing.Color CustomForeColor {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("CustomForeColor", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return GetColorFromOleColor(this.ocx.CustomForeColor);
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("CustomForeColor", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.CustomForeColor = GetOleColorFromColor(value);
            }
        }
        
        [DispId(1745027092)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [Browsable(false)]
        public virtual bool ColorChanged {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("ColorChanged", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ColorChanged;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("ColorChanged", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ColorChanged = value;
            }
        }
        
        [DispId(1745027091)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual ColorPicker.CPColorPopupBorderStyle ColorPopupBorderStyle {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("ColorPopupBorderStyle", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ColorPopupBorderStyle;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("ColorPopupBorderStyle", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ColorPopupBorderStyle = value;
            }
        }
        
        [Browsable(false)]
        [DispId(1745027090)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual ColorPicker.CPWhoIsSelected WhoIsSelected {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("WhoIsSelected", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.WhoIsSelected;
            }
        }
        
        [DispId(1745027089)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [ComAliasName("stdole.StdPicture")]
        public virtual System.Drawing.Image CustomButtonIcon {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("CustomButtonIcon", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return GetPictureFromIPicture(this.ocx.CustomButtonIcon);
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("CustomButtonIcon", AxHost.ActiveXInvokeKind.PropertySet);
                }
                // The custom button icon takes the same Image to StdPicture conversion as the
                // indicator pictures.
                this.ocx.CustomButtonIcon = ((stdole.StdPicture)(GetIPictureFromPicture(value)));
            }
        }
        
        [DispId(1745027088)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string DefaultItemToolTip {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("DefaultItemToolTip", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.DefaultItemToolTip;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("DefaultItemToolTip", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.DefaultItemToolTip = value;
            }
        }
        
        [DispId(1745027087)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string CustomButtonToolTip {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("CustomButtonToolTip", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.CustomButtonToolTip;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("CustomButtonToolTip", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.CustomButtonToolTip = value;
            }
        }
        
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(1745027086)]
        public virtual string CustomCellToolTip {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("CustomCellToolTip", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.CustomCellToolTip;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("CustomCellToolTip", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.CustomCellToolTip = value;
            }
        }
        
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(1745027085)]
        public virtual bool SmartColorCellSize {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("SmartColorCellSize", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.SmartColorCellSize;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("SmartColorCellSize", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.SmartColorCellSize = value;
            }
        }
        
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(1745027084)]
        public virtual string PaletteFile {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("PaletteFile", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.PaletteFile;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("PaletteFile", AxHost.ActiveXInvokeKind.PropertySet);
                }
                // The string is handed to the control exactly as given; this wrapper does no path
                // checks and no file access.
                this.ocx.PaletteFile = value;
            }
        }
        
        [DispId(1745027083)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool EnableDefaultItem {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("EnableDefaultItem", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.EnableDefaultItem;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("EnableDefaultItem", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.EnableDefaultItem = value;
            }
        }
        
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(1745027082)]
        public virtual bool DefaultItemColorVisible {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("DefaultItemColorVisible", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.DefaultItemColorVisible;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("DefaultItemColorVisible", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.DefaultItemColorVisible = value;
            }
        }
        
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(1745027081)]
        public virtual string DefaultButtonCaption {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("DefaultButtonCaption", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.DefaultButtonCaption;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("DefaultButtonCaption", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.DefaultButtonCaption = value;
            }
        }
        
        [ComAliasName("System.UInt32")]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(1745027080)]
        public virtual System.Drawing.Color DefaultItemColor {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("DefaultItemColor", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                // The default item color is decoded like the other colors.
                return GetColorFromOleColor(this.ocx.DefaultItemColor);
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("DefaultItemColor", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.DefaultItemColor = GetOleColorFromColor(value);
            }
        }
        
        [DispId(1745027079)]
        [ComAliasName("System.UInt32")]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual System.Drawing.Color DefaultButtonForeColor {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("DefaultButtonForeColor", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return GetColorFromOleColor(this.ocx.DefaultButtonForeColor);
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("DefaultButtonForeColor", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.DefaultButtonForeColor = GetOleColorFromColor(value);
            }
        }
        
        [DispId(1745027078)]
        [ComAliasName("System.UInt32")]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual System.Drawing.Color DefaultButtonBackColor {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("DefaultButtonBackColor", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return GetColorFromOleColor(this.ocx.DefaultButtonBackColor);
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("DefaultButtonBackColor", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.DefaultButtonBackColor = GetOleColorFromColor(value);
            }
        }
        
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(1745027077)]
        [ComAliasName("stdole.StdFont")]
        public virtual System.Drawing.Font DefaultButtonFont {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("DefaultButtonFont", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return GetFontFromIFont(this.ocx.DefaultButtonFont);
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("DefaultButtonFont", AxHost.ActiveXInvokeKind.PropertySet);
                }
                // The default button font uses the same IFont conversion as the other font
                // properties.
                this.ocx.DefaultButtonFont = ((stdole.StdFont)(GetIFontFromFont(value)));
            }
        }
        
        [DispId(1745027076)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual ColorPicker.CPColorBoxDimension ColorBoxDimension {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("ColorBoxDimension", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ColorBoxDimension;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("ColorBoxDimension", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ColorBoxDimension = value;
            }
        }
        
        /// <summary>
        /// This string property and the three after it are hidden from the property grid and passed
        /// through unparsed; any format inside them is interpreted only by the control.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(1745027075)]
        [Browsable(false)]
        public virtual string ColorBoxColors {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("ColorBoxColors", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ColorBoxColors;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("ColorBoxColors", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ColorBoxColors = value;
            }
        }
        
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [Browsable(false)]
        [DispId(1745027074)]
        public virtual string CustomColors {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("CustomColors", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.CustomColors;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("CustomColors", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.CustomColors = value;
            }
        }
        
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(1745027073)]
        [Browsable(false)]
        public virtual string ColorBoxTooltips {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("ColorBoxTooltips", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ColorBoxTooltips;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("ColorBoxTooltips", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ColorBoxTooltips = value;
            }
        }
        
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(1745027072)]
        public virtual string ColorBoxRampNodes {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("ColorBoxRampNodes", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ColorBoxRampNodes;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("ColorBoxRampNodes", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ColorBoxRampNodes = value;
            }
        }
        
        public event __ColorChooser_ShowCustomColorDialogEventHandler ShowCustomColorDialog {
            // For an instance method, Synchronized takes a lock on this object, so two threads
            // adding handlers at once cannot both read the old delegate and lose one of them.
            [MethodImpl(MethodImplOptions.Synchronized)]
            add {
                // Combine returns a new delegate whose invocation list has the value appended, and
                // the field is replaced with it. Adding a null value leaves the field unchanged.
                this.showCustomColorDialogHandler = ((__ColorChooser_ShowCustomColorDialogEventHandler)(System.Delegate.Combine(this.showCustomColorDialogHandler, value)));
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove {
                // Remove drops the last occurrence of the value's invocation list. For example, a
                // list of A, B, A minus A leaves A, B. Removing a handler that isn't present
                // leaves the field unchanged, and removing the only handler sets it to null.
                this.showCustomColorDialogHandler = ((__ColorChooser_ShowCustomColorDialogEventHandler)(System.Delegate.Remove(this.showCustomColorDialogHandler, value)));
            }
        }
        
        /// <summary>
        /// Same synchronized Combine/Remove pattern as ShowCustomColorDialog, with the plain
        /// EventHandler type.
        /// </summary>
        public event EventHandler BeforeCustomClick {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add {
                this.beforeCustomClickHandler = ((EventHandler)(System.Delegate.Combine(this.beforeCustomClickHandler, value)));
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove {
                this.beforeCustomClickHandler = ((EventHandler)(System.Delegate.Remove(this.beforeCustomClickHandler, value)));
            }
        }
        
        /// <summary>
        /// Identical accessor pattern; its delegates are invoked by RaiseOnAfterColorSelected.
        /// </summary>
        public event EventHandler AfterColorSelected {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add {
                this.afterColorSelectedHandler = ((EventHandler)(System.Delegate.Combine(this.afterColorSelectedHandler, value)));
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove {
                this.afterColorSelectedHandler = ((EventHandler)(System.Delegate.Remove(this.afterColorSelectedHandler, value)));
            }
        }
        
        /// <summary>
        /// Backs the designer's default event; its delegates are invoked by RaiseOnClickEvent.
        /// </summary>
        public event EventHandler ClickEvent {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add {
                this.clickEventHandler = ((EventHandler)(System.Delegate.Combine(this.clickEventHandler, value)));
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove {
                this.clickEventHandler = ((EventHandler)(System.Delegate.Remove(this.clickEventHandler, value)));
            }
        }
        
        /// <summary>
        /// nWidth and nHeight are passed by reference into the COM call, so after it returns the
        /// caller's variables hold whatever the control wrote. The object result is returned
        /// unconverted.
        /// </summary>
        public virtual object GetControlSize(ref short nWidth, ref short nHeight) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("GetControlSize", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.GetControlSize(ref nWidth, ref nHeight);
        }
        
        /// <summary>
        /// The control's bool result is returned as-is, so a false is not turned into an exception.
        /// A failing HRESULT, by contrast, surfaces as a COMException under standard interop.
        /// </summary>
        public virtual bool SavePalette(string lpszFileName) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("SavePalette", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.SavePalette(lpszFileName);
        }
        
        public virtual bool GeneratePalette() {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("GeneratePalette", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // The parameterless overload always passes true for bVisualNode; call the overload
            // below to pass false.
            return this.ocx.GeneratePalette(true);
        }
        
        public virtual bool GeneratePalette(bool bVisualNode) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("GeneratePalette", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.GeneratePalette(bVisualNode);
        }
        
        /// <summary>
        /// As with SavePalette, the file name goes to the control unchanged and its bool answer
        /// comes straight back.
        /// </summary>
        public virtual bool LoadColorBoxColors(string lpszFileName) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("LoadColorBoxColors", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.LoadColorBoxColors(lpszFileName);
        }
        
        /// <summary>
        /// Both structs are passed by reference, so the control receives their addresses and any
        /// field it changes is visible in the caller's variables after the call.
        /// </summary>
        public virtual bool SetGlassCustomButton(ref ColorPicker.tagGlassThemeColor normalGlass, ref ColorPicker.tagGlassThemeColor mouseOveredGlass) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("SetGlassCustomButton", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.SetGlassCustomButton(ref normalGlass, ref mouseOveredGlass);
        }
        
        /// <summary>
        /// The four glass structs are passed by reference, in this order: normal, mouse-over,
        /// mouse-down, dropped-down.
        /// </summary>
        public virtual bool SetGlassIndicator(ref ColorPicker.tagGlassThemeColor normalGlass, ref ColorPicker.tagGlassThemeColor mouseOveredGlass, ref ColorPicker.tagGlassThemeColor mouseDownGlass, ref ColorPicker.tagGlassThemeColor droppedDownGlass) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("SetGlassIndicator", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.SetGlassIndicator(ref normalGlass, ref mouseOveredGlass, ref mouseDownGlass, ref droppedDownGlass);
        }
        
        public virtual System.Drawing.Color GetColorDlgCustomColor(short nIndex) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("GetColorDlgCustomColor", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // The result is converted into a Color. The matching setter below takes a raw uint
            // instead, so the two are not symmetric.
            return GetColorFromOleColor(this.ocx.GetColorDlgCustomColor(nIndex));
        }
        
        /// <summary>
        /// nColor must already be in OLE layout 0x00BBGGRR. For example,
        /// (uint)ColorTranslator.ToOle(Color.Blue) gives 0x00FF0000, while passing a Color's ToArgb
        /// value would put red and blue in the wrong bytes.
        /// </summary>
        public virtual bool SetColorDlgCustomColor(short nIndex, uint nColor) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("SetColorDlgCustomColor", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.SetColorDlgCustomColor(nIndex, nColor);
        }
        
        /// <summary>
        /// The caller supplies a struct by reference for the control to fill in for the given row
        /// and column. No index range is checked here.
        /// </summary>
        public virtual bool GetColorCellData(short nRow, short nCol, ref ColorPicker.tagColorCells lpCellData) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("GetColorCellData", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.GetColorCellData(nRow, nCol, ref lpCellData);
        }
        
        /// <summary>
        /// The struct is passed by reference here as well, so any change the control makes to it is
        /// visible to the caller.
        /// </summary>
        public virtual bool SetColorCellData(short nRow, short nCol, ref ColorPicker.tagColorCells lpCellData) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("SetColorCellData", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.SetColorCellData(nRow, nCol, ref lpCellData);
        }
        
        public virtual bool SetColorCellRampNode(short nRow, short nCol, bool bRampNode) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("SetColorCellRampNode", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.SetColorCellRampNode(nRow, nCol, bRampNode);
        }
        
        public virtual bool GetColorCellRampNode(short nRow, short nCol) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("GetColorCellRampNode", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // The row/column bool result comes straight from the control with no bounds check on
            // this side.
            return this.ocx.GetColorCellRampNode(nRow, nCol);
        }
        
        public virtual string GetColorCellToolTip(short nRow, short nCol) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("GetColorCellToolTip", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.GetColorCellToolTip(nRow, nCol);
        }
        
        public virtual bool SetColorCellToolTip(short nRow, short nCol, string strToolTip) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("SetColorCellToolTip", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // The tooltip string for the cell is marshalled unchanged, and the control's bool
            // answer comes back as-is.
            return this.ocx.SetColorCellToolTip(nRow, nCol, strToolTip);
        }
        
        public virtual bool SetColorCellColor(short nRow, short nCol, uint nColor) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("SetColorCellColor", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // The three-argument overload always passes false for bRampNode, so it sets only the
            // color; call the four-argument form to mark a ramp node as well.
            return this.ocx.SetColorCellColor(nRow, nCol, nColor, false);
        }
        
        public virtual bool SetColorCellColor(short nRow, short nCol, uint nColor, bool bRampNode) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("SetColorCellColor", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // nColor is a raw OLE color, as in SetColorDlgCustomColor; for example, green is
            // 0x0000FF00.
            return this.ocx.SetColorCellColor(nRow, nCol, nColor, bRampNode);
        }
        
        public virtual bool GetColorCellColor(short nRow, short nCol, ref uint nColor, ref bool bRampNode) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("GetColorCellColor", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // Both outputs come back unconverted. To get a Color, use
            // ColorTranslator.FromOle((int)nColor), so that 0x000000FF becomes red.
            return this.ocx.GetColorCellColor(nRow, nCol, ref nColor, ref bRampNode);
        }
        
        public virtual bool SelectCustom() {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("SelectCustom", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // The parameterless overload always passes true for bBrowseColor; use the overload
            // below to pass false.
            return this.ocx.SelectCustom(true);
        }
        
        public virtual bool SelectCustom(bool bBrowseColor) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("SelectCustom", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.SelectCustom(bBrowseColor);
        }
        
        public virtual bool SelectColorBox(short nRow, short nCol) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("SelectColorBox", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // Row and column go to the control unchecked; only the control decides whether they
            // lie inside its grid.
            return this.ocx.SelectColorBox(nRow, nCol);
        }
        
        public virtual bool SelectDefault() {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("SelectDefault", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.SelectDefault();
        }
        
        public virtual void ShowPopup() {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("ShowPopup", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // ShowPopup and HidePopup are plain forwards with no return value, so this wrapper
            // reports no success or failure.
            this.ocx.ShowPopup();
        }
        
        public virtual void HidePopup() {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("HidePopup", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.HidePopup();
        }
        
        /// <summary>
        /// Control.Refresh already exists on the base class, so the control's own Refresh is
        /// exposed under this name. It does not invalidate the host window here.
        /// </summary>
        public virtual void CtlRefresh() {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("CtlRefresh", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.Refresh();
        }
        
        public virtual void ShowAbout() {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("ShowAbout", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.ShowAbout();
        }
        
        /// <summary>
        /// Exposed as a method returning an int; this wrapper offers no matching setter.
        /// </summary>
        public virtual int get_TooltipDelayTime() {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("get_TooltipDelayTime", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.get_TooltipDelayTime();
        }

        /// <summary>
        /// AxHost override that connects events. It passes ocx, so it relies on AttachInterfaces
        /// having already assigned it.
        /// </summary>
        protected override void CreateSink() {
            // Any exception while creating the sink or advising it is caught, leaving no
            // connection. Properties and methods still work, but none of the four events will
            // fire.
            try {
                // Create the sink object to handle events from the OCX
                eventMulticaster = new AxColorChooserEventMulticaster(this);
                
                // Connect the sink object to the OCX's connection point
                cookie = new AxHost.ConnectionPointCookie(ocx, eventMulticaster, typeof(ColorPicker.__ColorChooser));
            }
            catch (System.Exception) {
            }
        }

        /// <summary>
        /// AxHost override that disconnects the events. The catch means teardown carries on even
        /// when Disconnect throws, including when CreateSink never assigned cookie.
        /// </summary>
        protected override void DetachSink() {
            try {
                // Disconnect the sink from the connection point
                cookie.Disconnect();
            }
            catch (System.Exception) {
            }
        }

        /// <summary>
        /// AxHost override that obtains the live object and stores its typed interface.
        /// </summary>
        protected override void AttachInterfaces() {
            try {
                // If the object returned by GetOcx does not implement _ColorChooser, the cast
                // throws and the catch leaves ocx null. Every property and method then throws
                // InvalidActiveXStateException.
                ocx = (ColorPicker._ColorChooser)GetOcx();
            }
            catch (System.Exception) {
            }
        }

        /// <summary>
        /// Internal, so only code in this assembly can raise the event. The multicaster is given
        /// this control when it is created. Handlers run synchronously on the calling thread in
        /// subscription order, and an exception from one handler stops the rest and propagates to
        /// the caller.
        /// </summary>
        internal void RaiseOnShowCustomColorDialog(object sender, __ColorChooser_ShowCustomColorDialogEvent e) {
            if ((this.showCustomColorDialogHandler != null)) {
                this.showCustomColorDialogHandler(sender, e);
            }
        }
        
        /// <summary>
        /// A null field means nobody subscribed, so the call does nothing. Otherwise the sender and
        /// arguments are passed on unchanged.
        /// </summary>
        internal void RaiseOnBeforeCustomClick(object sender, System.EventArgs e) {
            if ((this.beforeCustomClickHandler != null)) {
                this.beforeCustomClickHandler(sender, e);
            }
        }
        
        /// <summary>
        /// Same pattern, invoking the AfterColorSelected subscribers.
        /// </summary>
        internal void RaiseOnAfterColorSelected(object sender, System.EventArgs e) {
            if ((this.afterColorSelectedHandler != null)) {
                this.afterColorSelectedHandler(sender, e);
            }
        }
        
        /// <summary>
        /// Same pattern for ClickEvent, the class's default event.
        /// </summary>
        internal void RaiseOnClickEvent(object sender, System.EventArgs e) {
            if ((this.clickEventHandler != null)) {
                this.clickEventHandler(sender, e);
            }
        }

    }

}
