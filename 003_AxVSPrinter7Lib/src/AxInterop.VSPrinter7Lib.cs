/*
 * Exposes a COM control's document-building, drawing, table, preview and printing interface to
 * Windows Forms by hosting it in an AxHost subclass. AxHost creates the COM object from the class
 * id, AttachInterfaces stores it in the ocx field, and from then on each property, indexed
 * accessor and method forwards to that interface, converting colors, fonts and pictures between
 * .NET and OLE types where the signature calls for it. Until ocx is set, each forwarded member
 * throws InvalidActiveXStateException, except Enabled, BackColor and Font, which fall back to the
 * inherited Control values. CreateSink connects an event multicaster to the control's
 * _IVSPrinterEvents connection point. The internal RaiseOn methods invoke the delegate fields that
 * the public event accessors maintain, and do nothing when no handler is subscribed.
 */
namespace AxVSPrinter7Lib
{
    using Microsoft.CSharp;
    using Microsoft.VisualBasic;
    using Microsoft.Win32;
    using System;
    using System.CodeDom;
    using System.CodeDom.Compiler;
    using System.ComponentModel;
    using System.Drawing;
    using System.Reflection.Emit;
    using System.Resources;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    using System.Runtime.Serialization.Formatters.Binary;
    using System.Windows.Forms;
    
    
    /// <summary>
    /// The attributes make the control visible on the designer surface, name Paragraph as the
    /// property grid's default property and StartDocEvent as the event a designer double-click
    /// wires up. The class id in ClsidAttribute and the string passed to the base constructor name
    /// the same COM class, so if one changes the other must change with it.
    /// </summary>
    [DesignTimeVisible(true)]
    [DefaultProperty("Paragraph")]
    [AxHost.ClsidAttribute("{a8561647-e93c-11d3-ac3b-ce6078f7b616}")]
    [DefaultEvent("StartDocEvent")]
    public class AxVSPrinter : AxHost {
        
        /// <summary>
        /// Typed reference to the hosted COM object. It is null until AttachInterfaces succeeds and
        /// stays null if the cast there fails, which is why almost every member below starts with a
        /// null check instead of calling through.
        /// </summary>
        private VSPrinter7Lib.IVSPrinter ocx;
        
        /// <summary>
        /// Sink object handed to the COM connection point in CreateSink; it is built with a
        /// reference back to this control, and keeping it in a field keeps it reachable for as long
        /// as the control is.
        /// </summary>
        private AxVSPrinterEventMulticaster eventMulticaster;
        
        /// <summary>
        /// Connection handle created in CreateSink and disconnected in DetachSink; it stays null if
        /// the connection attempt in CreateSink threw.
        /// </summary>
        private AxHost.ConnectionPointCookie cookie;
        
        /// <summary>
        /// Backing delegate for LayoutThumbnails. Each field from here down holds the combined
        /// invocation list for one public event, null while nobody is subscribed; the event's
        /// add/remove accessors rebuild it and the matching RaiseOn method reads it.
        /// </summary>
        private _IVSPrinterEvents_LayoutThumbnailsEventHandler onLayoutThumbnailsEvent;
        
        private _IVSPrinterEvents_AfterTableCellEventHandler onAfterTableCellEvent;
        
        private _IVSPrinterEvents_BeforeTableCellEventHandler onBeforeTableCellEvent;
        
        /// <summary>
        /// Uses the plain EventHandler type, so RaiseOnAfterUserScroll passes a System.EventArgs
        /// rather than a dedicated argument class like the one BeforeUserScroll uses.
        /// </summary>
        private EventHandler onAfterUserScrollEvent;
        
        private _IVSPrinterEvents_BeforeUserScrollEventHandler onBeforeUserScrollEvent;
        
        private EventHandler onAfterUserPageEvent;
        
        private _IVSPrinterEvents_BeforeUserPageEventHandler onBeforeUserPageEvent;
        
        private EventHandler onAfterUserZoomEvent;
        
        private _IVSPrinterEvents_BeforeUserZoomEventHandler onBeforeUserZoomEvent;
        
        /// <summary>
        /// Backs ReadyStateChange, which pairs with the read-only ReadyState property further down:
        /// the property is polled, this delegate is notified.
        /// </summary>
        private _IVSPrinterEvents_ReadyStateChangeEventHandler onReadyStateChangeEvent;
        
        private EventHandler onAfterFooterEvent;
        
        private EventHandler onAfterHeaderEvent;
        
        private EventHandler onBeforeFooterEvent;
        
        private EventHandler onBeforeHeaderEvent;
        
        /// <summary>
        /// Backs LoadingDoc, whose handler type carries its own argument class; the Raise method
        /// passes that object through without inspecting it.
        /// </summary>
        private _IVSPrinterEvents_LoadingDocEventHandler onLoadingDocEvent;
        
        private _IVSPrinterEvents_SavingDocEventHandler onSavingDocEvent;
        
        private EventHandler onResetDCEvent;
        
        /// <summary>
        /// Backs ErrorEvent; the public event name differs from the read-only Error property, which
        /// returns a PrinterErrorSettings value when read rather than notifying anyone.
        /// </summary>
        private EventHandler onErrorEventEvent;
        
        private EventHandler onEndDocEventEvent;
        
        private EventHandler onEndPageEvent;
        
        private EventHandler onNewPageEventEvent;
        
        private EventHandler onNewColumnEventEvent;
        
        private EventHandler onNewLineEvent;
        
        private EventHandler onStartDocEventEvent;
        
        /// <summary>
        /// Backs KeyUpEvent, a separate event from the KeyUp event inherited from Control; handlers
        /// attached to the inherited event are not invoked by RaiseOnKeyUpEvent, and the reverse
        /// holds too.
        /// </summary>
        private _IVSPrinterEvents_KeyUpEventHandler onKeyUpEventEvent;
        
        private _IVSPrinterEvents_KeyPressEventHandler onKeyPressEventEvent;
        
        private _IVSPrinterEvents_KeyDownEventHandler onKeyDownEventEvent;
        
        /// <summary>
        /// Backs MouseUpEvent; like the key events, this is distinct from the inherited
        /// Control.MouseUp and has its own argument class.
        /// </summary>
        private _IVSPrinterEvents_MouseUpEventHandler onMouseUpEventEvent;
        
        private _IVSPrinterEvents_MouseMoveEventHandler onMouseMoveEventEvent;
        
        private _IVSPrinterEvents_MouseDownEventHandler onMouseDownEventEvent;
        
        /// <summary>
        /// Backs DblClick, which is not the inherited Control.DoubleClick event; subscribers must
        /// pick the one that RaiseOnDblClick actually fires.
        /// </summary>
        private EventHandler onDblClickEvent;
        
        /// <summary>
        /// Backs ClickEvent, kept apart from the inherited Control.Click in the same way the key
        /// and mouse events are.
        /// </summary>
        private EventHandler onClickEventEvent;
        
        /// <summary>
        /// AxHost receives the class id here and uses it to create the COM object; the string must
        /// stay identical to the ClsidAttribute value on the class.
        /// </summary>
        public AxVSPrinter() : 
                base("a8561647-e93c-11d3-ac3b-ce6078f7b616") {
            // Registers About as the about-box callback so a designer can offer the control's own
            // about dialog; About throws InvalidActiveXStateException if invoked before the COM
            // object is attached.
            base.SetAboutBoxDelegate(new AboutBoxDelegate(this.About));
        }
        
        /// <summary>
        /// Read-only window handle as reported by the COM object, typed as a 32-bit int, and
        /// separate from the inherited Control.Handle. Negative DispIds like this one sit in the
        /// range Automation reserves for standard properties.
        /// </summary>
        [DispId(-515)]
        [Browsable(false)]
        [ComAliasName("System.Int32")]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int hWnd {
            get {
                // Guard repeated across the forwarded members: with no COM object there is nothing
                // to read, so the call fails with an exception naming the member and whether it
                // was a property get, a property set or a method call.
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("hWnd", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.hWnd;
            }
        }
        
        /// <summary>
        /// Overrides the inherited Enabled so the COM object and the Control base class agree;
        /// unlike most members here it never throws when the COM object is missing.
        /// </summary>
        [DispId(-514)]
        [Browsable(true)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public override bool Enabled {
            get {
                // Reads the live COM value only when the object is attached and AxHost's
                // PropsValid check passes; otherwise the cached Control value is returned.
                // Example: set Enabled to false before attach, then read it: ocx is null, so
                // base.Enabled, now false, comes back.
                if (((this.ocx != null) 
                            && this.PropsValid())) {
                    return this.ocx.Enabled;
                }
                return base.Enabled;
            }
            set {
                // The base value is written first and unconditionally, so a later read through the
                // fallback path returns what was set; the COM object is updated only when one is
                // attached, and no exception is raised when it is not.
                base.Enabled = value;
                if ((this.ocx != null)) {
                    this.ocx.Enabled = value;
                }
            }
        }
        
        /// <summary>
        /// Has no Browsable(false), so it stays visible in the property grid, while Hidden
        /// serialization keeps the designer from emitting an assignment to it in form code. Both
        /// directions throw before the COM object is attached.
        /// </summary>
        [DispId(-504)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual VSPrinter7Lib.BorderStyleSettings BorderStyle {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("BorderStyle", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.BorderStyle;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("BorderStyle", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.BorderStyle = value;
            }
        }
        
        /// <summary>
        /// Same visible-but-not-serialized shape as BorderStyle; the enum value crosses to the COM
        /// object with no translation on this side.
        /// </summary>
        [DispId(-520)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual VSPrinter7Lib.AppearanceSettings Appearance {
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
        
        /// <summary>
        /// Override of the inherited BackColor. The COM side stores colors as unsigned OLE color
        /// values, which is what the UInt32 alias marks, so both directions convert through
        /// AxHost's color helpers.
        /// </summary>
        [DispId(-501)]
        [Browsable(true)]
        [ComAliasName("System.UInt32")]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public override System.Drawing.Color BackColor {
            get {
                if (((this.ocx != null) 
                            && this.PropsValid())) {
                    // OLE colors keep red in the low byte: red (255, 0, 0) is held as 0x000000FF,
                    // and GetColorFromOleColor turns that back into a Color.
                    return GetColorFromOleColor(this.ocx.BackColor);
                }
                return base.BackColor;
            }
            set {
                // Same order as Enabled: base first so the fallback getter stays consistent, then
                // the converted value goes to the COM object only when it is attached.
                base.BackColor = value;
                if ((this.ocx != null)) {
                    this.ocx.BackColor = GetOleColorFromColor(value);
                }
            }
        }
        
        /// <summary>
        /// Enum pass-through; an integer cast to MousePointerSettings that is outside the enum's
        /// defined values is not rejected here and reaches the COM object as is.
        /// </summary>
        [DispId(-521)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual VSPrinter7Lib.MousePointerSettings MousePointer {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("MousePointer", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.MousePointer;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("MousePointer", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.MousePointer = value;
            }
        }
        
        /// <summary>
        /// Crosses between System.Drawing.Image and the COM picture interface; unlike the
        /// Picture-less Control base, there is no fallback, so both accessors throw until the COM
        /// object is attached.
        /// </summary>
        [DispId(-522)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [ComAliasName("stdole.IPictureDisp")]
        public virtual System.Drawing.Image MouseIcon {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("MouseIcon", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                // GetPictureFromIPicture turns the COM picture into an Image, so callers get a
                // System.Drawing type rather than the COM interface.
                return GetPictureFromIPicture(this.ocx.MouseIcon);
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("MouseIcon", AxHost.ActiveXInvokeKind.PropertySet);
                }
                // GetIPictureFromPicture returns a plain object; the cast to IPictureDisp is what
                // the COM property's signature requires, and a C# cast to a COM interface throws
                // InvalidCastException if the object does not support it.
                this.ocx.MouseIcon = ((stdole.IPictureDisp)(GetIPictureFromPicture(value)));
            }
        }
        
        /// <summary>
        /// Same Image-to-IPictureDisp conversion as MouseIcon, against a different COM property;
        /// reads and writes both throw before attach.
        /// </summary>
        [DispId(-523)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [ComAliasName("stdole.IPictureDisp")]
        public virtual System.Drawing.Image Picture {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("Picture", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return GetPictureFromIPicture(this.ocx.Picture);
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("Picture", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Picture = ((stdole.IPictureDisp)(GetIPictureFromPicture(value)));
            }
        }
        
        /// <summary>
        /// Override of the inherited Font using the same attached-and-valid test as Enabled and
        /// BackColor; fonts cross the boundary as IFontDisp.
        /// </summary>
        [DispId(-512)]
        [Browsable(true)]
        [ComAliasName("stdole.IFontDisp")]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public override System.Drawing.Font Font {
            get {
                if (((this.ocx != null) 
                            && this.PropsValid())) {
                    // GetFontFromIFont builds a System.Drawing.Font from the COM font; when the
                    // object is not attached or PropsValid fails, the inherited Control font is
                    // returned instead.
                    return GetFontFromIFont(this.ocx.Font);
                }
                return base.Font;
            }
            set {
                base.Font = value;
                if ((this.ocx != null)) {
                    // The base font is set first; the COM object then gets the value converted by
                    // GetIFontFromFont, which returns object and so needs the IFontDisp cast.
                    this.ocx.Font = ((stdole.IFontDisp)(GetIFontFromFont(value)));
                }
            }
        }
        
        /// <summary>
        /// Hidden from the property grid and from designer code, so it can only be set from code;
        /// the int goes to the COM object unchanged in both directions.
        /// </summary>
        [DispId(1)]
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int _ConvInfo {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("_ConvInfo", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx._ConvInfo;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("_ConvInfo", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx._ConvInfo = value;
            }
        }
        
        /// <summary>
        /// The per-attribute font accessors starting here go straight to the COM object, unlike
        /// Font, which converts a whole font and falls back to the base when unattached; these
        /// throw instead of falling back.
        /// </summary>
        [DispId(2)]
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string FontName {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("FontName", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.FontName;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("FontName", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.FontName = value;
            }
        }
        
        /// <summary>
        /// Single-precision size passed through untouched; no clamping or rounding happens on this
        /// side.
        /// </summary>
        [DispId(3)]
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual float FontSize {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("FontSize", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.FontSize;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("FontSize", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.FontSize = value;
            }
        }
        
        /// <summary>
        /// Boolean flag forwarded directly; setting it does not change the Font property's cached
        /// base value, so the base and COM views can differ until Font is read from an attached
        /// control.
        /// </summary>
        [DispId(4)]
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool FontBold {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("FontBold", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.FontBold;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("FontBold", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.FontBold = value;
            }
        }
        
        [DispId(5)]
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool FontItalic {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("FontItalic", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.FontItalic;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("FontItalic", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.FontItalic = value;
            }
        }
        
        [DispId(6)]
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool FontStrikethru {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("FontStrikethru", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.FontStrikethru;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("FontStrikethru", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.FontStrikethru = value;
            }
        }
        
        [DispId(7)]
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool FontUnderline {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("FontUnderline", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.FontUnderline;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("FontUnderline", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.FontUnderline = value;
            }
        }
        
        /// <summary>
        /// Writable despite its name; any short, negative values included, reaches the COM object
        /// with no range check here.
        /// </summary>
        [DispId(8)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual short Version {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("Version", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Version;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("Version", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Version = value;
            }
        }
        
        /// <summary>
        /// Enum pass-through hidden from the grid; nothing here validates that the value is one of
        /// the enum's defined members.
        /// </summary>
        [DispId(9)]
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual VSPrinter7Lib.OrientationSettings Orientation {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("Orientation", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Orientation;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("Orientation", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Orientation = value;
            }
        }
        
        /// <summary>
        /// 16-bit count, so values above 32767 cannot be expressed at all, and no lower bound is
        /// checked before forwarding.
        /// </summary>
        [DispId(10)]
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual short Copies {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("Copies", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Copies;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("Copies", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Copies = value;
            }
        }
        
        /// <summary>
        /// float pass-through; whatever unit the COM object uses is kept, since no conversion is
        /// applied here.
        /// </summary>
        [DispId(11)]
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual float PaperWidth {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("PaperWidth", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.PaperWidth;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("PaperWidth", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.PaperWidth = value;
            }
        }
        
        /// <summary>
        /// Forwarded separately from PaperWidth; setting the two in sequence means the COM object
        /// sees each change in the order the caller makes them.
        /// </summary>
        [DispId(12)]
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual float PaperHeight {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("PaperHeight", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.PaperHeight;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("PaperHeight", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.PaperHeight = value;
            }
        }
        
        /// <summary>
        /// Accepts any PaperSizeSettings value; get_PaperSizes further down takes a value of the
        /// same enum and returns a bool from the COM object.
        /// </summary>
        [DispId(13)]
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual VSPrinter7Lib.PaperSizeSettings PaperSize {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("PaperSize", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.PaperSize;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("PaperSize", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.PaperSize = value;
            }
        }
        
        /// <summary>
        /// PrintQuality and the printer settings through PaperBin below share this
        /// guard-and-forward shape, and each is marked Browsable(false), so they are set only from
        /// code.
        /// </summary>
        [DispId(14)]
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual VSPrinter7Lib.PrintQualitySettings PrintQuality {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("PrintQuality", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.PrintQuality;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("PrintQuality", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.PrintQuality = value;
            }
        }
        
        [DispId(15)]
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual VSPrinter7Lib.ColorModeSettings ColorMode {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("ColorMode", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ColorMode;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("ColorMode", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ColorMode = value;
            }
        }
        
        [DispId(16)]
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual VSPrinter7Lib.DuplexSettings Duplex {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("Duplex", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Duplex;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("Duplex", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Duplex = value;
            }
        }
        
        [DispId(17)]
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual VSPrinter7Lib.TrueTypeSettings TrueType {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("TrueType", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.TrueType;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("TrueType", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.TrueType = value;
            }
        }
        
        [DispId(18)]
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual VSPrinter7Lib.CollateSettings Collate {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("Collate", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Collate;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("Collate", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Collate = value;
            }
        }
        
        /// <summary>
        /// short setting forwarded with no scaling applied in this class.
        /// </summary>
        [DispId(19)]
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual short ScaleOutput {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("ScaleOutput", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ScaleOutput;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("ScaleOutput", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ScaleOutput = value;
            }
        }
        
        /// <summary>
        /// get_PaperBins takes a PaperBinSettings value and returns a bool from the COM object, the
        /// query counterpart for this setting.
        /// </summary>
        [DispId(20)]
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual VSPrinter7Lib.PaperBinSettings PaperBin {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("PaperBin", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.PaperBin;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("PaperBin", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.PaperBin = value;
            }
        }
        
        /// <summary>
        /// Read-only count; get_Devices takes a short index, so this is the bound to pair with it,
        /// though the index base is decided by the COM object, not here.
        /// </summary>
        [DispId(24)]
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual short NDevices {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("NDevices", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.NDevices;
            }
        }
        
        /// <summary>
        /// Read-only count that pairs with get_Ports the same way NDevices pairs with get_Devices.
        /// </summary>
        [DispId(26)]
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual short NPorts {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("NPorts", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.NPorts;
            }
        }
        
        /// <summary>
        /// Writable string; the value is handed to the COM object as given, with no lookup against
        /// get_Devices.
        /// </summary>
        [DispId(27)]
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string Device {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("Device", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Device;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("Device", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Device = value;
            }
        }
        
        /// <summary>
        /// Writable string forwarded as is, with no lookup against get_Ports.
        /// </summary>
        [DispId(28)]
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string Port {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("Port", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Port;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("Port", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Port = value;
            }
        }
        
        /// <summary>
        /// Read-only string; there is no setter, so assigning Driver does not compile.
        /// </summary>
        [DispId(29)]
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string Driver {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("Driver", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Driver;
            }
        }
        
        /// <summary>
        /// Unlike most printer settings above, this bool is visible in the property grid, though
        /// still not written by the designer.
        /// </summary>
        [DispId(30)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool DefaultDevice {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("DefaultDevice", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.DefaultDevice;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("DefaultDevice", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.DefaultDevice = value;
            }
        }
        
        /// <summary>
        /// double, unlike the float PaperWidth/PaperHeight pair above; moving a value from one pair
        /// to the other in calling code can lose precision in the float direction.
        /// </summary>
        [DispId(31)]
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual double PageWidth {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("PageWidth", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.PageWidth;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("PageWidth", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.PageWidth = value;
            }
        }
        
        [DispId(32)]
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual double PageHeight {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("PageHeight", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.PageHeight;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("PageHeight", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.PageHeight = value;
            }
        }
        
        /// <summary>
        /// double pass-through; ZoomMin, ZoomMax and ZoomStep further down are separate short
        /// properties, and nothing in this class clamps Zoom to them.
        /// </summary>
        [DispId(33)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual double Zoom {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("Zoom", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Zoom;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("Zoom", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Zoom = value;
            }
        }
        
        /// <summary>
        /// bool forwarded both ways; visible in the grid, not serialized.
        /// </summary>
        [DispId(34)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool PhysicalPage {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("PhysicalPage", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.PhysicalPage;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("PhysicalPage", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.PhysicalPage = value;
            }
        }
        
        /// <summary>
        /// Converts colors like BackColor but has no base fallback, so it throws when the COM
        /// object is missing.
        /// </summary>
        [DispId(35)]
        [ComAliasName("System.UInt32")]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual System.Drawing.Color EmptyColor {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("EmptyColor", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return GetColorFromOleColor(this.ocx.EmptyColor);
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("EmptyColor", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.EmptyColor = GetOleColorFromColor(value);
            }
        }
        
        /// <summary>
        /// BrushColor, PenColor, TextColor and HdrColor convert in both directions exactly as
        /// EmptyColor does.
        /// </summary>
        [DispId(36)]
        [ComAliasName("System.UInt32")]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual System.Drawing.Color BrushColor {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("BrushColor", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return GetColorFromOleColor(this.ocx.BrushColor);
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("BrushColor", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.BrushColor = GetOleColorFromColor(value);
            }
        }
        
        [DispId(37)]
        [ComAliasName("System.UInt32")]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual System.Drawing.Color PenColor {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("PenColor", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return GetColorFromOleColor(this.ocx.PenColor);
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("PenColor", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.PenColor = GetOleColorFromColor(value);
            }
        }
        
        [DispId(38)]
        [ComAliasName("System.UInt32")]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual System.Drawing.Color TextColor {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("TextColor", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return GetColorFromOleColor(this.ocx.TextColor);
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("TextColor", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.TextColor = GetOleColorFromColor(value);
            }
        }
        
        [DispId(39)]
        [ComAliasName("System.UInt32")]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual System.Drawing.Color HdrColor {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("HdrColor", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return GetColorFromOleColor(this.ocx.HdrColor);
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("HdrColor", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.HdrColor = GetOleColorFromColor(value);
            }
        }
        
        /// <summary>
        /// LargeChangeHorz, LargeChangeVert, SmallChangeHorz and SmallChangeVert are four
        /// independent double settings; setting one does not touch the others on this side.
        /// </summary>
        [DispId(40)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual double LargeChangeHorz {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("LargeChangeHorz", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.LargeChangeHorz;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("LargeChangeHorz", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.LargeChangeHorz = value;
            }
        }
        
        [DispId(41)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual double LargeChangeVert {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("LargeChangeVert", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.LargeChangeVert;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("LargeChangeVert", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.LargeChangeVert = value;
            }
        }
        
        [DispId(42)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual double SmallChangeHorz {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("SmallChangeHorz", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.SmallChangeHorz;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("SmallChangeHorz", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.SmallChangeHorz = value;
            }
        }
        
        [DispId(43)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual double SmallChangeVert {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("SmallChangeVert", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.SmallChangeVert;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("SmallChangeVert", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.SmallChangeVert = value;
            }
        }
        
        /// <summary>
        /// bool forwarded both ways with the usual guard.
        /// </summary>
        [DispId(44)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool Track {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("Track", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Track;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("Track", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Track = value;
            }
        }
        
        [DispId(46)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool ProportionalBars {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("ProportionalBars", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ProportionalBars;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("ProportionalBars", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ProportionalBars = value;
            }
        }
        
        /// <summary>
        /// Scroll offsets are doubles hidden from the grid; ScrollIntoView further down is the
        /// method-based way to move the view and takes VARIANT coordinates instead.
        /// </summary>
        [DispId(47)]
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual double ScrollLeft {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("ScrollLeft", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ScrollLeft;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("ScrollLeft", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ScrollLeft = value;
            }
        }
        
        [DispId(48)]
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual double ScrollTop {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("ScrollTop", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ScrollTop;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("ScrollTop", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ScrollTop = value;
            }
        }
        
        /// <summary>
        /// Typed as object, so the value crosses as a COM VARIANT: a double, an int or a string all
        /// compile, and the COM object decides how to interpret or reject it. The getter likewise
        /// returns whatever boxed type the COM side produces, so callers must check the runtime
        /// type before casting.
        /// </summary>
        [DispId(49)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual object MarginLeft {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("MarginLeft", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.MarginLeft;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("MarginLeft", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.MarginLeft = value;
            }
        }
        
        /// <summary>
        /// Same VARIANT pass-through as MarginLeft; a value read here may come back boxed as a
        /// different type than the one written.
        /// </summary>
        [DispId(50)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual object MarginTop {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("MarginTop", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.MarginTop;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("MarginTop", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.MarginTop = value;
            }
        }
        
        [DispId(51)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual object MarginRight {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("MarginRight", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.MarginRight;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("MarginRight", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.MarginRight = value;
            }
        }
        
        [DispId(52)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual object MarginBottom {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("MarginBottom", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.MarginBottom;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("MarginBottom", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.MarginBottom = value;
            }
        }
        
        /// <summary>
        /// Indents follow the margin pattern: object in, object out, no unit conversion on this
        /// side.
        /// </summary>
        [DispId(53)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual object IndentLeft {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("IndentLeft", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.IndentLeft;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("IndentLeft", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.IndentLeft = value;
            }
        }
        
        [DispId(54)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual object IndentRight {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("IndentRight", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.IndentRight;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("IndentRight", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.IndentRight = value;
            }
        }
        
        [DispId(55)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual object IndentFirst {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("IndentFirst", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.IndentFirst;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("IndentFirst", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.IndentFirst = value;
            }
        }
        
        [DispId(56)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual object IndentTab {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("IndentTab", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.IndentTab;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("IndentTab", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.IndentTab = value;
            }
        }
        
        /// <summary>
        /// VARIANT setting; passing null sends an empty VARIANT, and what that means is left to the
        /// COM object.
        /// </summary>
        [DispId(57)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual object LineSpacing {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("LineSpacing", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.LineSpacing;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("LineSpacing", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.LineSpacing = value;
            }
        }
        
        /// <summary>
        /// Plain short, unlike the VARIANT-typed ColumnSpacing next to it, so only whole numbers
        /// can be set.
        /// </summary>
        [DispId(58)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual short Columns {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("Columns", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Columns;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("Columns", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Columns = value;
            }
        }
        
        [DispId(59)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual object ColumnSpacing {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("ColumnSpacing", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ColumnSpacing;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("ColumnSpacing", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ColumnSpacing = value;
            }
        }
        
        /// <summary>
        /// Enum forwarded both ways, visible in the grid.
        /// </summary>
        [DispId(60)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual VSPrinter7Lib.ShowGuideSettings ShowGuides {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("ShowGuides", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ShowGuides;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("ShowGuides", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ShowGuides = value;
            }
        }
        
        /// <summary>
        /// The header and footer margins use the same VARIANT pass-through as MarginLeft.
        /// </summary>
        [DispId(61)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual object MarginHeader {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("MarginHeader", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.MarginHeader;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("MarginHeader", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.MarginHeader = value;
            }
        }
        
        [DispId(62)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual object MarginFooter {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("MarginFooter", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.MarginFooter;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("MarginFooter", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.MarginFooter = value;
            }
        }
        
        /// <summary>
        /// SpaceBefore and SpaceAfter are VARIANT settings with no validation or defaulting here.
        /// </summary>
        [DispId(63)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual object SpaceBefore {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("SpaceBefore", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.SpaceBefore;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("SpaceBefore", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.SpaceBefore = value;
            }
        }
        
        [DispId(64)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual object SpaceAfter {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("SpaceAfter", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.SpaceAfter;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("SpaceAfter", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.SpaceAfter = value;
            }
        }
        
        /// <summary>
        /// Write-only: there is no getter, so reading Action does not compile, and each assignment
        /// is sent to the COM object even when it equals the previous one.
        /// </summary>
        [DispId(72)]
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual VSPrinter7Lib.ActionSettings Action {
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("Action", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Action = value;
            }
        }
        
        /// <summary>
        /// Write-only like Action; each assignment is forwarded immediately.
        /// </summary>
        [DispId(73)]
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual VSPrinter7Lib.DrawSettings Draw {
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("Draw", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Draw = value;
            }
        }
        
        /// <summary>
        /// BrushStyle and PenStyle are enum settings readable and writable, visible in the grid.
        /// </summary>
        [DispId(74)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual VSPrinter7Lib.BrushStyleSettings BrushStyle {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("BrushStyle", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.BrushStyle;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("BrushStyle", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.BrushStyle = value;
            }
        }
        
        [DispId(75)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual VSPrinter7Lib.PenStyleSettings PenStyle {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("PenStyle", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.PenStyle;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("PenStyle", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.PenStyle = value;
            }
        }
        
        /// <summary>
        /// VARIANT-typed, unlike the enum-typed PenStyle above, so numeric and string values both
        /// compile.
        /// </summary>
        [DispId(76)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual object PenWidth {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("PenWidth", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.PenWidth;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("PenWidth", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.PenWidth = value;
            }
        }
        
        /// <summary>
        /// X1, Y1, X2 and Y2 are four separate VARIANT properties hidden from the grid; assigning
        /// them one after another means the COM object sees each change in that order.
        /// </summary>
        [DispId(77)]
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual object X1 {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("X1", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.X1;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("X1", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.X1 = value;
            }
        }
        
        [DispId(78)]
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual object Y1 {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("Y1", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Y1;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("Y1", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Y1 = value;
            }
        }
        
        [DispId(79)]
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual object X2 {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("X2", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.X2;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("X2", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.X2 = value;
            }
        }
        
        [DispId(80)]
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual object Y2 {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("Y2", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Y2;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("Y2", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Y2 = value;
            }
        }
        
        /// <summary>
        /// Write-only string; the text is forwarded exactly as given, and there is no way to read
        /// back what was sent.
        /// </summary>
        [DispId(81)]
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string Polyline {
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("Polyline", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Polyline = value;
            }
        }
        
        /// <summary>
        /// Write-only string with the same one-way forwarding as Polyline.
        /// </summary>
        [DispId(82)]
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string Polygon {
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("Polygon", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Polygon = value;
            }
        }
        
        /// <summary>
        /// Settable short, unlike the read-only PreviewPages and PageCount that follow it.
        /// </summary>
        [DispId(88)]
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual short PreviewPage {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("PreviewPage", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.PreviewPage;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("PreviewPage", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.PreviewPage = value;
            }
        }
        
        /// <summary>
        /// Read-only short; no setter exists.
        /// </summary>
        [DispId(89)]
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual short PreviewPages {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("PreviewPages", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.PreviewPages;
            }
        }
        
        /// <summary>
        /// Read-only short, so a count above 32767 cannot be represented by this type.
        /// </summary>
        [DispId(90)]
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual short PageCount {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("PageCount", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.PageCount;
            }
        }
        
        /// <summary>
        /// Enum setting visible in the grid, forwarded both ways.
        /// </summary>
        [DispId(91)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual VSPrinter7Lib.PageBorderSettings PageBorder {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("PageBorder", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.PageBorder;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("PageBorder", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.PageBorder = value;
            }
        }
        
        /// <summary>
        /// Header and Footer are readable and writable strings; nothing here escapes or parses
        /// their content.
        /// </summary>
        [DispId(94)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string Header {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("Header", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Header;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("Header", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Header = value;
            }
        }
        
        [DispId(95)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string Footer {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("Footer", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Footer;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("Footer", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Footer = value;
            }
        }
        
        /// <summary>
        /// Converts fonts like Font, but with no base fallback: Control has no such property to
        /// fall back on, so it throws when the COM object is missing.
        /// </summary>
        [DispId(96)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [ComAliasName("stdole.IFontDisp")]
        public virtual System.Drawing.Font HdrFont {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("HdrFont", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return GetFontFromIFont(this.ocx.HdrFont);
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("HdrFont", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.HdrFont = ((stdole.IFontDisp)(GetIFontFromFont(value)));
            }
        }
        
        /// <summary>
        /// Per-attribute accessors for the same COM font that HdrFont converts as a whole; they
        /// forward without any conversion.
        /// </summary>
        [DispId(97)]
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string HdrFontName {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("HdrFontName", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.HdrFontName;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("HdrFontName", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.HdrFontName = value;
            }
        }
        
        [DispId(98)]
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual float HdrFontSize {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("HdrFontSize", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.HdrFontSize;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("HdrFontSize", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.HdrFontSize = value;
            }
        }
        
        [DispId(99)]
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool HdrFontBold {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("HdrFontBold", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.HdrFontBold;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("HdrFontBold", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.HdrFontBold = value;
            }
        }
        
        [DispId(100)]
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool HdrFontItalic {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("HdrFontItalic", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.HdrFontItalic;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("HdrFontItalic", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.HdrFontItalic = value;
            }
        }
        
        [DispId(101)]
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool HdrFontStrikethru {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("HdrFontStrikethru", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.HdrFontStrikethru;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("HdrFontStrikethru", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.HdrFontStrikethru = value;
            }
        }
        
        [DispId(102)]
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool HdrFontUnderline {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("HdrFontUnderline", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.HdrFontUnderline;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("HdrFontUnderline", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.HdrFontUnderline = value;
            }
        }
        
        /// <summary>
        /// DispId 0 is the Automation default-member identifier, which matches the class's
        /// DefaultProperty attribute; the property is write-only, so there is nothing to read back.
        /// </summary>
        [DispId(0)]
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string Paragraph {
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("Paragraph", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Paragraph = value;
            }
        }
        
        /// <summary>
        /// Forwards to the COM object's Text member; the wrapper name keeps it apart from the Text
        /// property AxHost inherits from Control, which this setter does not touch.
        /// </summary>
        [DispId(105)]
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string CtlText {
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("CtlText", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Text = value;
            }
        }
        
        /// <summary>
        /// CurrentX and CurrentY are VARIANT properties hidden from the grid, read and written with
        /// no conversion.
        /// </summary>
        [DispId(106)]
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual object CurrentX {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("CurrentX", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.CurrentX;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("CurrentX", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.CurrentX = value;
            }
        }
        
        [DispId(107)]
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual object CurrentY {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("CurrentY", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.CurrentY;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("CurrentY", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.CurrentY = value;
            }
        }
        
        /// <summary>
        /// Enum setting forwarded both ways and hidden from the grid.
        /// </summary>
        [DispId(108)]
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual VSPrinter7Lib.TextAlignSettings TextAlign {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("TextAlign", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.TextAlign;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("TextAlign", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.TextAlign = value;
            }
        }
        
        /// <summary>
        /// Angle held as a short, so fractional values cannot be set through this wrapper.
        /// </summary>
        [DispId(109)]
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual short TextAngle {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("TextAngle", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.TextAngle;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("TextAngle", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.TextAngle = value;
            }
        }
        
        /// <summary>
        /// ZoomMax, ZoomMin and ZoomStep are independent shorts; no check here keeps ZoomMin below
        /// ZoomMax.
        /// </summary>
        [DispId(111)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual short ZoomMax {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("ZoomMax", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ZoomMax;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("ZoomMax", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ZoomMax = value;
            }
        }
        
        [DispId(112)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual short ZoomMin {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("ZoomMin", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ZoomMin;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("ZoomMin", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ZoomMin = value;
            }
        }
        
        [DispId(113)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual short ZoomStep {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("ZoomStep", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ZoomStep;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("ZoomStep", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ZoomStep = value;
            }
        }
        
        /// <summary>
        /// Read-only, unlike CurrentColumn and CurrentLine below, which can be set.
        /// </summary>
        [DispId(117)]
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual short CurrentPage {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("CurrentPage", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.CurrentPage;
            }
        }
        
        /// <summary>
        /// Settable short position forwarded unchanged.
        /// </summary>
        [DispId(118)]
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual short CurrentColumn {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("CurrentColumn", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.CurrentColumn;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("CurrentColumn", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.CurrentColumn = value;
            }
        }
        
        [DispId(119)]
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual short CurrentLine {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("CurrentLine", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.CurrentLine;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("CurrentLine", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.CurrentLine = value;
            }
        }
        
        /// <summary>
        /// Read-only double reported by the COM object; TwipsPerPixelY is its independent
        /// counterpart.
        /// </summary>
        [DispId(120)]
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual double TwipsPerPixelX {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("TwipsPerPixelX", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.TwipsPerPixelX;
            }
        }
        
        [DispId(121)]
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual double TwipsPerPixelY {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("TwipsPerPixelY", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.TwipsPerPixelY;
            }
        }
        
        /// <summary>
        /// Write-only int; it is forwarded as a plain number, with no handle or object conversion
        /// applied.
        /// </summary>
        [DispId(122)]
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int RenderControl {
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("RenderControl", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.RenderControl = value;
            }
        }
        
        /// <summary>
        /// Read-only int from the COM object, distinct from any Control handle on the base class.
        /// </summary>
        [DispId(125)]
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int hDC {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("hDC", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.hDC;
            }
        }
        
        /// <summary>
        /// bool visible in the grid and forwarded both ways.
        /// </summary>
        [DispId(126)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool Preview {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("Preview", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Preview;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("Preview", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Preview = value;
            }
        }
        
        /// <summary>
        /// bool setting forwarded unchanged; it does not alter how TextRTF or CtlText are forwarded
        /// in this class.
        /// </summary>
        [DispId(129)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool AutoRTF {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("AutoRTF", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.AutoRTF;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("AutoRTF", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.AutoRTF = value;
            }
        }
        
        /// <summary>
        /// Write-only string sent to the COM object as given; this side does not parse or check the
        /// text.
        /// </summary>
        [DispId(130)]
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string TextRTF {
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("TextRTF", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.TextRTF = value;
            }
        }
        
        /// <summary>
        /// Readable and writable string; whatever is set here is sent as is, with no escaping
        /// applied to Table or AddTable strings in this class.
        /// </summary>
        [DispId(131)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string TableSep {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("TableSep", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.TableSep;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("TableSep", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.TableSep = value;
            }
        }
        
        /// <summary>
        /// Enum setting for tables, forwarded both ways.
        /// </summary>
        [DispId(132)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual VSPrinter7Lib.TableBorderSettings TableBorder {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("TableBorder", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.TableBorder;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("TableBorder", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.TableBorder = value;
            }
        }
        
        /// <summary>
        /// Write-only string handed to the COM object unchanged.
        /// </summary>
        [DispId(133)]
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string Table {
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("Table", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Table = value;
            }
        }
        
        /// <summary>
        /// Write-only string forwarded without inspection.
        /// </summary>
        [DispId(135)]
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string Measure {
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("Measure", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Measure = value;
            }
        }
        
        /// <summary>
        /// Read-only bool reported by the COM object.
        /// </summary>
        [DispId(138)]
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool Measuring {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("Measuring", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Measuring;
            }
        }
        
        /// <summary>
        /// TextWid and TextHei are read-only doubles from the COM object; this class does not
        /// compute or cache them.
        /// </summary>
        [DispId(139)]
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual double TextWid {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("TextWid", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.TextWid;
            }
        }
        
        [DispId(140)]
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual double TextHei {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("TextHei", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.TextHei;
            }
        }
        
        /// <summary>
        /// CalcParagraph, CalcTable, CalcText and CalcTextRTF are write-only strings forwarded
        /// unchanged.
        /// </summary>
        [DispId(141)]
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string CalcParagraph {
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("CalcParagraph", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.CalcParagraph = value;
            }
        }
        
        /// <summary>
        /// Write-only picture: the Image is converted with GetIPictureFromPicture and cast to
        /// IPictureDisp, as in the Picture setter.
        /// </summary>
        [DispId(142)]
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [ComAliasName("stdole.IPictureDisp")]
        public virtual System.Drawing.Image CalcPicture {
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("CalcPicture", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.CalcPicture = ((stdole.IPictureDisp)(GetIPictureFromPicture(value)));
            }
        }
        
        [DispId(143)]
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string CalcTable {
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("CalcTable", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.CalcTable = value;
            }
        }
        
        [DispId(144)]
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string CalcText {
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("CalcText", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.CalcText = value;
            }
        }
        
        [DispId(145)]
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string CalcTextRTF {
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("CalcTextRTF", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.CalcTextRTF = value;
            }
        }
        
        /// <summary>
        /// Readable and writable path string; no file existence or format check happens here.
        /// </summary>
        [DispId(147)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string FileName {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("FileName", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.FileName;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("FileName", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.FileName = value;
            }
        }
        
        /// <summary>
        /// AbortCaption, AbortTextButton, AbortTextDevice and AbortTextPage are independent strings
        /// forwarded both ways.
        /// </summary>
        [DispId(148)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string AbortCaption {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("AbortCaption", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.AbortCaption;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("AbortCaption", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.AbortCaption = value;
            }
        }
        
        [DispId(149)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string AbortTextButton {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("AbortTextButton", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.AbortTextButton;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("AbortTextButton", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.AbortTextButton = value;
            }
        }
        
        [DispId(150)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string AbortTextDevice {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("AbortTextDevice", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.AbortTextDevice;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("AbortTextDevice", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.AbortTextDevice = value;
            }
        }
        
        [DispId(151)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string AbortTextPage {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("AbortTextPage", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.AbortTextPage;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("AbortTextPage", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.AbortTextPage = value;
            }
        }
        
        /// <summary>
        /// bool forwarded both ways; AbortWindowPos below is a separate enum setting.
        /// </summary>
        [DispId(152)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool AbortWindow {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("AbortWindow", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.AbortWindow;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("AbortWindow", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.AbortWindow = value;
            }
        }
        
        [DispId(153)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual VSPrinter7Lib.AbortWindowPosSettings AbortWindowPos {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("AbortWindowPos", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.AbortWindowPos;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("AbortWindowPos", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.AbortWindowPos = value;
            }
        }
        
        /// <summary>
        /// Read-only short from the COM object.
        /// </summary>
        [DispId(154)]
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual short DPI {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("DPI", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.DPI;
            }
        }
        
        /// <summary>
        /// TablePen, TablePenLR and TablePenTB are separate VARIANT settings; setting one does not
        /// update the others here.
        /// </summary>
        [DispId(155)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual object TablePen {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("TablePen", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.TablePen;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("TablePen", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.TablePen = value;
            }
        }
        
        [DispId(156)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual object TablePenLR {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("TablePenLR", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.TablePenLR;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("TablePenLR", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.TablePenLR = value;
            }
        }
        
        [DispId(157)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual object TablePenTB {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("TablePenTB", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.TablePenTB;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("TablePenTB", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.TablePenTB = value;
            }
        }
        
        /// <summary>
        /// Path string hidden from the grid, forwarded both ways.
        /// </summary>
        [DispId(162)]
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string OutputFileName {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("OutputFileName", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.OutputFileName;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("OutputFileName", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.OutputFileName = value;
            }
        }
        
        /// <summary>
        /// Read-only PrinterErrorSettings value; it is polled, while ErrorEvent and
        /// ErrorDescription are separate members with their own paths.
        /// </summary>
        [DispId(163)]
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual VSPrinter7Lib.PrinterErrorSettings Error {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("Error", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Error;
            }
        }
        
        /// <summary>
        /// Enum setting forwarded both ways; it is a separate COM property from the double Zoom.
        /// </summary>
        [DispId(164)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual VSPrinter7Lib.ZoomModeSettings ZoomMode {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("ZoomMode", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ZoomMode;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("ZoomMode", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ZoomMode = value;
            }
        }
        
        /// <summary>
        /// Document name string hidden from the grid and forwarded as is.
        /// </summary>
        [DispId(166)]
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string DocName {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("DocName", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.DocName;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("DocName", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.DocName = value;
            }
        }
        
        /// <summary>
        /// Image conversion in both directions, as with Picture, with no base fallback.
        /// </summary>
        [DispId(170)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [ComAliasName("stdole.IPictureDisp")]
        public virtual System.Drawing.Image PalettePicture {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("PalettePicture", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return GetPictureFromIPicture(this.ocx.PalettePicture);
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("PalettePicture", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.PalettePicture = ((stdole.IPictureDisp)(GetIPictureFromPicture(value)));
            }
        }
        
        /// <summary>
        /// Enum setting forwarded both ways; NavBarText, NavBarColor and NavBarMenuText are
        /// separate COM properties.
        /// </summary>
        [DispId(171)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual VSPrinter7Lib.NavBarSettings NavBar {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("NavBar", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.NavBar;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("NavBar", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.NavBar = value;
            }
        }
        
        [DispId(172)]
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string NavBarText {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("NavBarText", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.NavBarText;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("NavBarText", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.NavBarText = value;
            }
        }
        
        /// <summary>
        /// OLE color conversion as in EmptyColor; throws when unattached.
        /// </summary>
        [DispId(173)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [ComAliasName("System.UInt32")]
        public virtual System.Drawing.Color NavBarColor {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("NavBarColor", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return GetColorFromOleColor(this.ocx.NavBarColor);
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("NavBarColor", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.NavBarColor = GetOleColorFromColor(value);
            }
        }
        
        /// <summary>
        /// Path string hidden from the grid; ExportFormat below is set separately.
        /// </summary>
        [DispId(174)]
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string ExportFile {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("ExportFile", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ExportFile;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("ExportFile", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ExportFile = value;
            }
        }
        
        [DispId(175)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual VSPrinter7Lib.ExportFormatSettings ExportFormat {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("ExportFormat", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ExportFormat;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("ExportFormat", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ExportFormat = value;
            }
        }
        
        /// <summary>
        /// Write-only string sent unchanged.
        /// </summary>
        [DispId(176)]
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string ExportRaw {
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("ExportRaw", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ExportRaw = value;
            }
        }
        
        /// <summary>
        /// Read-only enum; ReadyStateChange is the event that reports changes to it.
        /// </summary>
        [DispId(178)]
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual VSPrinter7Lib.ReadyStateSettings ReadyState {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("ReadyState", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ReadyState;
            }
        }
        
        /// <summary>
        /// Read-only string from the COM object.
        /// </summary>
        [DispId(179)]
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string ErrorDescription {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("ErrorDescription", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ErrorDescription;
            }
        }
        
        /// <summary>
        /// Readable and writable string passed through with no parsing or validation here.
        /// </summary>
        [DispId(180)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string URL {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("URL", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.URL;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("URL", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.URL = value;
            }
        }
        
        /// <summary>
        /// Enum setting forwarded both ways.
        /// </summary>
        [DispId(181)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual VSPrinter7Lib.NavigationSettings Navigation {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("Navigation", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Navigation;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("Navigation", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Navigation = value;
            }
        }
        
        /// <summary>
        /// Returns the COM object's style object as its own interface type, with no wrapping, so
        /// calls on it go straight to COM.
        /// </summary>
        [DispId(184)]
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual VSPrinter7Lib.VSPrinterStyle Styles {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("Styles", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Styles;
            }
        }
        
        /// <summary>
        /// String setting forwarded both ways.
        /// </summary>
        [DispId(192)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string NavBarMenuText {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("NavBarMenuText", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.NavBarMenuText;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("NavBarMenuText", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.NavBarMenuText = value;
            }
        }
        
        /// <summary>
        /// Subscription point for the LayoutThumbnails notification. Both accessors are
        /// Synchronized, which locks on this control instance, so concurrent subscribe and
        /// unsubscribe calls cannot lose an update to the delegate field.
        /// </summary>
        public event _IVSPrinterEvents_LayoutThumbnailsEventHandler LayoutThumbnails {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add {
                // Delegate.Combine appends: subscribing A then B gives the invocation list [A, B],
                // and combining a null field with A gives just A.
                this.onLayoutThumbnailsEvent = ((_IVSPrinterEvents_LayoutThumbnailsEventHandler)(System.Delegate.Combine(this.onLayoutThumbnailsEvent, value)));
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove {
                // Delegate.Remove drops the last matching occurrence; removing a handler that was
                // never added leaves the field unchanged, and removing the only handler resets it
                // to null, so RaiseOnLayoutThumbnails then does nothing.
                this.onLayoutThumbnailsEvent = ((_IVSPrinterEvents_LayoutThumbnailsEventHandler)(System.Delegate.Remove(this.onLayoutThumbnailsEvent, value)));
            }
        }
        
        /// <summary>
        /// Same locked Combine/Remove pair as LayoutThumbnails, over a field typed to the
        /// cell-event handler delegate.
        /// </summary>
        public event _IVSPrinterEvents_AfterTableCellEventHandler AfterTableCell {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add {
                this.onAfterTableCellEvent = ((_IVSPrinterEvents_AfterTableCellEventHandler)(System.Delegate.Combine(this.onAfterTableCellEvent, value)));
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove {
                this.onAfterTableCellEvent = ((_IVSPrinterEvents_AfterTableCellEventHandler)(System.Delegate.Remove(this.onAfterTableCellEvent, value)));
            }
        }
        
        public event _IVSPrinterEvents_BeforeTableCellEventHandler BeforeTableCell {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add {
                this.onBeforeTableCellEvent = ((_IVSPrinterEvents_BeforeTableCellEventHandler)(System.Delegate.Combine(this.onBeforeTableCellEvent, value)));
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove {
                this.onBeforeTableCellEvent = ((_IVSPrinterEvents_BeforeTableCellEventHandler)(System.Delegate.Remove(this.onBeforeTableCellEvent, value)));
            }
        }
        
        /// <summary>
        /// EventHandler-typed event, so subscribers receive System.EventArgs, which carries no
        /// data.
        /// </summary>
        public event EventHandler AfterUserScroll {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add {
                this.onAfterUserScrollEvent = ((EventHandler)(System.Delegate.Combine(this.onAfterUserScrollEvent, value)));
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove {
                this.onAfterUserScrollEvent = ((EventHandler)(System.Delegate.Remove(this.onAfterUserScrollEvent, value)));
            }
        }
        
        /// <summary>
        /// Custom handler type; the argument object is passed unchanged from
        /// RaiseOnBeforeUserScroll to each subscriber.
        /// </summary>
        public event _IVSPrinterEvents_BeforeUserScrollEventHandler BeforeUserScroll {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add {
                this.onBeforeUserScrollEvent = ((_IVSPrinterEvents_BeforeUserScrollEventHandler)(System.Delegate.Combine(this.onBeforeUserScrollEvent, value)));
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove {
                this.onBeforeUserScrollEvent = ((_IVSPrinterEvents_BeforeUserScrollEventHandler)(System.Delegate.Remove(this.onBeforeUserScrollEvent, value)));
            }
        }
        
        public event EventHandler AfterUserPage {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add {
                this.onAfterUserPageEvent = ((EventHandler)(System.Delegate.Combine(this.onAfterUserPageEvent, value)));
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove {
                this.onAfterUserPageEvent = ((EventHandler)(System.Delegate.Remove(this.onAfterUserPageEvent, value)));
            }
        }
        
        public event _IVSPrinterEvents_BeforeUserPageEventHandler BeforeUserPage {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add {
                this.onBeforeUserPageEvent = ((_IVSPrinterEvents_BeforeUserPageEventHandler)(System.Delegate.Combine(this.onBeforeUserPageEvent, value)));
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove {
                this.onBeforeUserPageEvent = ((_IVSPrinterEvents_BeforeUserPageEventHandler)(System.Delegate.Remove(this.onBeforeUserPageEvent, value)));
            }
        }
        
        public event EventHandler AfterUserZoom {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add {
                this.onAfterUserZoomEvent = ((EventHandler)(System.Delegate.Combine(this.onAfterUserZoomEvent, value)));
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove {
                this.onAfterUserZoomEvent = ((EventHandler)(System.Delegate.Remove(this.onAfterUserZoomEvent, value)));
            }
        }
        
        public event _IVSPrinterEvents_BeforeUserZoomEventHandler BeforeUserZoom {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add {
                this.onBeforeUserZoomEvent = ((_IVSPrinterEvents_BeforeUserZoomEventHandler)(System.Delegate.Combine(this.onBeforeUserZoomEvent, value)));
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove {
                this.onBeforeUserZoomEvent = ((_IVSPrinterEvents_BeforeUserZoomEventHandler)(System.Delegate.Remove(this.onBeforeUserZoomEvent, value)));
            }
        }
        
        /// <summary>
        /// Locked accessors as above; handlers run when RaiseOnReadyStateChange is called.
        /// </summary>
        public event _IVSPrinterEvents_ReadyStateChangeEventHandler ReadyStateChange {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add {
                this.onReadyStateChangeEvent = ((_IVSPrinterEvents_ReadyStateChangeEventHandler)(System.Delegate.Combine(this.onReadyStateChangeEvent, value)));
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove {
                this.onReadyStateChangeEvent = ((_IVSPrinterEvents_ReadyStateChangeEventHandler)(System.Delegate.Remove(this.onReadyStateChangeEvent, value)));
            }
        }
        
        /// <summary>
        /// AfterFooter, AfterHeader, BeforeFooter and BeforeHeader are four separate EventHandler
        /// events, each with its own field and Raise method.
        /// </summary>
        public event EventHandler AfterFooter {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add {
                this.onAfterFooterEvent = ((EventHandler)(System.Delegate.Combine(this.onAfterFooterEvent, value)));
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove {
                this.onAfterFooterEvent = ((EventHandler)(System.Delegate.Remove(this.onAfterFooterEvent, value)));
            }
        }
        
        public event EventHandler AfterHeader {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add {
                this.onAfterHeaderEvent = ((EventHandler)(System.Delegate.Combine(this.onAfterHeaderEvent, value)));
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove {
                this.onAfterHeaderEvent = ((EventHandler)(System.Delegate.Remove(this.onAfterHeaderEvent, value)));
            }
        }
        
        public event EventHandler BeforeFooter {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add {
                this.onBeforeFooterEvent = ((EventHandler)(System.Delegate.Combine(this.onBeforeFooterEvent, value)));
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove {
                this.onBeforeFooterEvent = ((EventHandler)(System.Delegate.Remove(this.onBeforeFooterEvent, value)));
            }
        }
        
        public event EventHandler BeforeHeader {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add {
                this.onBeforeHeaderEvent = ((EventHandler)(System.Delegate.Combine(this.onBeforeHeaderEvent, value)));
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove {
                this.onBeforeHeaderEvent = ((EventHandler)(System.Delegate.Remove(this.onBeforeHeaderEvent, value)));
            }
        }
        
        /// <summary>
        /// Custom-argument event; the argument object is passed unchanged from the Raise method to
        /// each subscriber.
        /// </summary>
        public event _IVSPrinterEvents_LoadingDocEventHandler LoadingDoc {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add {
                this.onLoadingDocEvent = ((_IVSPrinterEvents_LoadingDocEventHandler)(System.Delegate.Combine(this.onLoadingDocEvent, value)));
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove {
                this.onLoadingDocEvent = ((_IVSPrinterEvents_LoadingDocEventHandler)(System.Delegate.Remove(this.onLoadingDocEvent, value)));
            }
        }
        
        public event _IVSPrinterEvents_SavingDocEventHandler SavingDoc {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add {
                this.onSavingDocEvent = ((_IVSPrinterEvents_SavingDocEventHandler)(System.Delegate.Combine(this.onSavingDocEvent, value)));
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove {
                this.onSavingDocEvent = ((_IVSPrinterEvents_SavingDocEventHandler)(System.Delegate.Remove(this.onSavingDocEvent, value)));
            }
        }
        
        public event EventHandler ResetDC {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add {
                this.onResetDCEvent = ((EventHandler)(System.Delegate.Combine(this.onResetDCEvent, value)));
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove {
                this.onResetDCEvent = ((EventHandler)(System.Delegate.Remove(this.onResetDCEvent, value)));
            }
        }
        
        /// <summary>
        /// Named ErrorEvent so it does not collide with the read-only Error property.
        /// </summary>
        public event EventHandler ErrorEvent {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add {
                this.onErrorEventEvent = ((EventHandler)(System.Delegate.Combine(this.onErrorEventEvent, value)));
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove {
                this.onErrorEventEvent = ((EventHandler)(System.Delegate.Remove(this.onErrorEventEvent, value)));
            }
        }
        
        public event EventHandler EndDocEvent {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add {
                this.onEndDocEventEvent = ((EventHandler)(System.Delegate.Combine(this.onEndDocEventEvent, value)));
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove {
                this.onEndDocEventEvent = ((EventHandler)(System.Delegate.Remove(this.onEndDocEventEvent, value)));
            }
        }
        
        public event EventHandler EndPage {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add {
                this.onEndPageEvent = ((EventHandler)(System.Delegate.Combine(this.onEndPageEvent, value)));
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove {
                this.onEndPageEvent = ((EventHandler)(System.Delegate.Remove(this.onEndPageEvent, value)));
            }
        }
        
        public event EventHandler NewPageEvent {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add {
                this.onNewPageEventEvent = ((EventHandler)(System.Delegate.Combine(this.onNewPageEventEvent, value)));
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove {
                this.onNewPageEventEvent = ((EventHandler)(System.Delegate.Remove(this.onNewPageEventEvent, value)));
            }
        }
        
        public event EventHandler NewColumnEvent {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add {
                this.onNewColumnEventEvent = ((EventHandler)(System.Delegate.Combine(this.onNewColumnEventEvent, value)));
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove {
                this.onNewColumnEventEvent = ((EventHandler)(System.Delegate.Remove(this.onNewColumnEventEvent, value)));
            }
        }
        
        public event EventHandler NewLine {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add {
                this.onNewLineEvent = ((EventHandler)(System.Delegate.Combine(this.onNewLineEvent, value)));
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove {
                this.onNewLineEvent = ((EventHandler)(System.Delegate.Remove(this.onNewLineEvent, value)));
            }
        }
        
        public event EventHandler StartDocEvent {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add {
                this.onStartDocEventEvent = ((EventHandler)(System.Delegate.Combine(this.onStartDocEventEvent, value)));
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove {
                this.onStartDocEventEvent = ((EventHandler)(System.Delegate.Remove(this.onStartDocEventEvent, value)));
            }
        }
        
        /// <summary>
        /// Independent of the inherited KeyUp event; subscribing here does not subscribe there.
        /// </summary>
        public event _IVSPrinterEvents_KeyUpEventHandler KeyUpEvent {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add {
                this.onKeyUpEventEvent = ((_IVSPrinterEvents_KeyUpEventHandler)(System.Delegate.Combine(this.onKeyUpEventEvent, value)));
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove {
                this.onKeyUpEventEvent = ((_IVSPrinterEvents_KeyUpEventHandler)(System.Delegate.Remove(this.onKeyUpEventEvent, value)));
            }
        }
        
        public event _IVSPrinterEvents_KeyPressEventHandler KeyPressEvent {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add {
                this.onKeyPressEventEvent = ((_IVSPrinterEvents_KeyPressEventHandler)(System.Delegate.Combine(this.onKeyPressEventEvent, value)));
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove {
                this.onKeyPressEventEvent = ((_IVSPrinterEvents_KeyPressEventHandler)(System.Delegate.Remove(this.onKeyPressEventEvent, value)));
            }
        }
        
        public event _IVSPrinterEvents_KeyDownEventHandler KeyDownEvent {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add {
                this.onKeyDownEventEvent = ((_IVSPrinterEvents_KeyDownEventHandler)(System.Delegate.Combine(this.onKeyDownEventEvent, value)));
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove {
                this.onKeyDownEventEvent = ((_IVSPrinterEvents_KeyDownEventHandler)(System.Delegate.Remove(this.onKeyDownEventEvent, value)));
            }
        }
        
        /// <summary>
        /// Independent of the inherited MouseUp event, with its own argument class.
        /// </summary>
        public event _IVSPrinterEvents_MouseUpEventHandler MouseUpEvent {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add {
                this.onMouseUpEventEvent = ((_IVSPrinterEvents_MouseUpEventHandler)(System.Delegate.Combine(this.onMouseUpEventEvent, value)));
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove {
                this.onMouseUpEventEvent = ((_IVSPrinterEvents_MouseUpEventHandler)(System.Delegate.Remove(this.onMouseUpEventEvent, value)));
            }
        }
        
        public event _IVSPrinterEvents_MouseMoveEventHandler MouseMoveEvent {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add {
                this.onMouseMoveEventEvent = ((_IVSPrinterEvents_MouseMoveEventHandler)(System.Delegate.Combine(this.onMouseMoveEventEvent, value)));
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove {
                this.onMouseMoveEventEvent = ((_IVSPrinterEvents_MouseMoveEventHandler)(System.Delegate.Remove(this.onMouseMoveEventEvent, value)));
            }
        }
        
        public event _IVSPrinterEvents_MouseDownEventHandler MouseDownEvent {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add {
                this.onMouseDownEventEvent = ((_IVSPrinterEvents_MouseDownEventHandler)(System.Delegate.Combine(this.onMouseDownEventEvent, value)));
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove {
                this.onMouseDownEventEvent = ((_IVSPrinterEvents_MouseDownEventHandler)(System.Delegate.Remove(this.onMouseDownEventEvent, value)));
            }
        }
        
        /// <summary>
        /// Separate from the inherited DoubleClick event; only RaiseOnDblClick fires it.
        /// </summary>
        public event EventHandler DblClick {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add {
                this.onDblClickEvent = ((EventHandler)(System.Delegate.Combine(this.onDblClickEvent, value)));
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove {
                this.onDblClickEvent = ((EventHandler)(System.Delegate.Remove(this.onDblClickEvent, value)));
            }
        }
        
        /// <summary>
        /// Separate from the inherited Click event; only RaiseOnClickEvent fires it.
        /// </summary>
        public event EventHandler ClickEvent {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add {
                this.onClickEventEvent = ((EventHandler)(System.Delegate.Combine(this.onClickEventEvent, value)));
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove {
                this.onClickEventEvent = ((EventHandler)(System.Delegate.Remove(this.onClickEventEvent, value)));
            }
        }
        
        /// <summary>
        /// Indexed getter exposed as a method: the path goes to the COM object, and the returned
        /// COM picture is converted to an Image before being returned.
        /// </summary>
        public virtual System.Drawing.Image get_LoadPicture(string fileName) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("get_LoadPicture", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return GetPictureFromIPicture(this.ocx.get_LoadPicture(fileName));
        }
        
        /// <summary>
        /// Passes the range and flag straight through; no check here that first is less than or
        /// equal to last.
        /// </summary>
        public virtual void MovePages(int first, int last, bool bToFront) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("MovePages", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.MovePages(first, last, bToFront);
        }
        
        /// <summary>
        /// Forwarded with no tracking of whether StartTag was called first; any pairing rule lives
        /// in the COM object.
        /// </summary>
        public virtual void EndTag() {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("EndTag", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.EndTag();
        }
        
        /// <summary>
        /// Each [Optional] object parameter may be left out by a C# caller, in which case the
        /// compiler supplies Type.Missing, which the COM side sees as a missing argument.
        /// </summary>
        public virtual void StartTag(string text, [Optional] object left, [Optional] object top, [Optional] object right, [Optional] object bottom) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("StartTag", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.StartTag(text, left, top, right, bottom);
        }
        
        /// <summary>
        /// left and top are required; the trailing optional parameters can be omitted in order from
        /// the end.
        /// </summary>
        public virtual string get_RetrieveTag(object left, object top, [Optional] object right, [Optional] object bottom, [Optional] object page, [Optional] object clientCoords) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("get_RetrieveTag", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.get_RetrieveTag(left, top, right, bottom, page, clientCoords);
        }
        
        /// <summary>
        /// Returns the COM object's int result unchanged; no interpretation of that number happens
        /// here.
        /// </summary>
        public virtual int get_FindTag(string text, [Optional] object caseSensitive, [Optional] object startPage, [Optional] object endPage, [Optional] object startY) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("get_FindTag", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.get_FindTag(text, caseSensitive, startPage, endPage, startY);
        }
        
        /// <summary>
        /// Same argument shape as get_RetrieveTag, forwarded to a different COM member.
        /// </summary>
        public virtual string get_RetrieveText(object left, object top, [Optional] object right, [Optional] object bottom, [Optional] object page, [Optional] object clientCoords) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("get_RetrieveText", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.get_RetrieveText(left, top, right, bottom, page, clientCoords);
        }
        
        /// <summary>
        /// Same argument shape as get_FindTag; the int result is returned as the COM object gives
        /// it.
        /// </summary>
        public virtual int get_FindText(string text, [Optional] object caseSensitive, [Optional] object startPage, [Optional] object endPage, [Optional] object startY) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("get_FindText", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.get_FindText(text, caseSensitive, startPage, endPage, startY);
        }
        
        /// <summary>
        /// left and top are required VARIANTs; right and bottom may be omitted.
        /// </summary>
        public virtual void ScrollIntoView(object left, object top, [Optional] object right, [Optional] object bottom) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("ScrollIntoView", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.ScrollIntoView(left, top, right, bottom);
        }
        
        /// <summary>
        /// Forwarded directly; any document state is held by the COM object, not this class, so
        /// there is nothing to reset here.
        /// </summary>
        public virtual void Clear() {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("Clear", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.Clear();
        }
        
        /// <summary>
        /// Indexed setter exposed as a method: position selects the entry and pVal is the new text.
        /// </summary>
        public virtual void set_ExportNavBar(short position, string pVal) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("set_ExportNavBar", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.set_ExportNavBar(position, pVal);
        }
        
        /// <summary>
        /// Indexed getter paired with set_ExportNavBar; the short position is forwarded unchanged.
        /// </summary>
        public virtual string get_ExportNavBar(short position) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("get_ExportNavBar", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.get_ExportNavBar(position);
        }
        
        /// <summary>
        /// Takes and returns nothing on this side; whatever it changes happens inside the COM
        /// object.
        /// </summary>
        public virtual void GetMargins() {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("GetMargins", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.GetMargins();
        }
        
        /// <summary>
        /// pVal comes after the optional row and column parameters, so to skip them a C# caller
        /// names it, as in set_TableCell(setting, pVal: value).
        /// </summary>
        public virtual void set_TableCell(VSPrinter7Lib.TableCellSettings setting, [Optional] object row1, [Optional] object col1, [Optional] object row2, [Optional] object col2, object pVal) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("set_TableCell", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.set_TableCell(setting, row1, col1, row2, col2, pVal);
        }
        
        /// <summary>
        /// Forwards to the COM interface's other put entry for the same cell setting, with the same
        /// argument layout as set_TableCell.
        /// </summary>
        public virtual void let_TableCell(VSPrinter7Lib.TableCellSettings setting, [Optional] object row1, [Optional] object col1, [Optional] object row2, [Optional] object col2, object pVal) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("let_TableCell", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.let_TableCell(setting, row1, col1, row2, col2, pVal);
        }
        
        /// <summary>
        /// Returns the cell value as object, so the boxed type is whatever the COM object produces
        /// for that setting.
        /// </summary>
        public virtual object get_TableCell(VSPrinter7Lib.TableCellSettings setting, [Optional] object row1, [Optional] object col1, [Optional] object row2, [Optional] object col2) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("get_TableCell", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.get_TableCell(setting, row1, col1, row2, col2);
        }
        
        /// <summary>
        /// Forwarded with no tracking of whether StartTable ran; ordering is enforced, if at all,
        /// by the COM object.
        /// </summary>
        public virtual void EndTable() {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("EndTable", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.EndTable();
        }
        
        public virtual void StartTable() {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("StartTable", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.StartTable();
        }
        
        /// <summary>
        /// Same layout as AddTable, but body is an object, so a non-string value such as an array
        /// can be passed through as a VARIANT.
        /// </summary>
        public virtual void AddTableArray(string format, string header, object body, [Optional] object headerShade, [Optional] object bodyShade, [Optional] object append) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("AddTableArray", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.AddTableArray(format, header, body, headerShade, bodyShade, append);
        }
        
        /// <summary>
        /// Returns the COM object's int result directly.
        /// </summary>
        public virtual int PrintDialog(VSPrinter7Lib.PrintDialogSettings dialogType) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("PrintDialog", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.PrintDialog(dialogType);
        }
        
        /// <summary>
        /// get_TextHeight and get_TextWidth pass the string to the COM object and return its double
        /// result; nothing is measured on this side.
        /// </summary>
        public virtual double get_TextHeight(string text) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("get_TextHeight", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.get_TextHeight(text);
        }
        
        public virtual double get_TextWidth(string text) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("get_TextWidth", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.get_TextWidth(text);
        }
        
        /// <summary>
        /// body is a string here, unlike AddTableArray; headerShade, bodyShade and append may be
        /// omitted.
        /// </summary>
        public virtual void AddTable(string format, string header, string body, [Optional] object headerShade, [Optional] object bodyShade, [Optional] object append) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("AddTable", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.AddTable(format, header, body, headerShade, bodyShade, append);
        }
        
        /// <summary>
        /// Forwarded with no check that StartOverlay ran first.
        /// </summary>
        public virtual void EndOverlay() {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("EndOverlay", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.EndOverlay();
        }
        
        /// <summary>
        /// page is a required short; preserve may be omitted.
        /// </summary>
        public virtual void StartOverlay(short page, [Optional] object preserve) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("StartOverlay", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.StartOverlay(page, preserve);
        }
        
        /// <summary>
        /// append may be omitted; the path is forwarded without a file check here.
        /// </summary>
        public virtual void LoadDoc(string fileName, [Optional] object append) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("LoadDoc", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.LoadDoc(fileName, append);
        }
        
        /// <summary>
        /// Only fileName is required; compress, fromPage and toPage may be left to the COM object's
        /// defaults.
        /// </summary>
        public virtual void SaveDoc(string fileName, [Optional] object compress, [Optional] object fromPage, [Optional] object toPage) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("SaveDoc", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.SaveDoc(fileName, compress, fromPage, toPage);
        }
        
        /// <summary>
        /// Returns object, so the boxed type depends on infoType and on what the COM object returns
        /// for it.
        /// </summary>
        public virtual object get_ArchiveInfo(string arcFileName, VSPrinter7Lib.ArchiveInfoSettings infoType, [Optional] object index) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("get_ArchiveInfo", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.get_ArchiveInfo(arcFileName, infoType, index);
        }
        
        /// <summary>
        /// All three arguments are required and forwarded in the order given.
        /// </summary>
        public virtual void Archive(string arcFileName, string fileName, VSPrinter7Lib.ArchiveSettings action) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("Archive", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.Archive(arcFileName, fileName, action);
        }
        
        /// <summary>
        /// text and the four position/size VARIANTs are required; wrap, calc and shade may be
        /// omitted.
        /// </summary>
        public virtual void TextBox(string text, object x, object y, object width, object height, [Optional] object wrap, [Optional] object calc, [Optional] object shade) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("TextBox", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.TextBox(text, x, y, width, height, wrap, calc, shade);
        }
        
        /// <summary>
        /// The coordinates are passed by reference, so the COM object overwrites x and y in place.
        /// </summary>
        public virtual void PageToClient(ref float x, ref float y) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("PageToClient", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.PageToClient(ref x, ref y);
        }
        
        /// <summary>
        /// Like PageToClient, x and y are rewritten in place; page is also passed by reference, so
        /// the COM object can write a value back into it.
        /// </summary>
        public virtual void ClientToPage(ref float x, ref float y, [Optional] ref object page) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("ClientToPage", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.ClientToPage(ref x, ref y, ref page);
        }
        
        /// <summary>
        /// Takes the COM picture type directly, with no Image conversion as the Picture property
        /// has, so callers must already hold an IPictureDisp.
        /// </summary>
        public virtual void DrawPicture(stdole.IPictureDisp picture, object left, object top, [Optional] object width, [Optional] object height, [Optional] object align, [Optional] object shade) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("DrawPicture", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.DrawPicture(picture, left, top, width, height, align, shade);
        }
        
        /// <summary>
        /// Four required corner VARIANTs; start and end may be omitted.
        /// </summary>
        public virtual void DrawEllipse(object x1, object y1, object x2, object y2, [Optional] object start, [Optional] object end) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("DrawEllipse", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.DrawEllipse(x1, y1, x2, y2, start, end);
        }
        
        /// <summary>
        /// Center and radius are required; start and end may be omitted.
        /// </summary>
        public virtual void DrawCircle(object centerX, object centerY, object radius, [Optional] object start, [Optional] object end) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("DrawCircle", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.DrawCircle(centerX, centerY, radius, start, end);
        }
        
        /// <summary>
        /// radius1 and radius2 may be omitted; the corners are required.
        /// </summary>
        public virtual void DrawRectangle(object x1, object y1, object x2, object y2, [Optional] object radius1, [Optional] object radius2) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("DrawRectangle", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.DrawRectangle(x1, y1, x2, y2, radius1, radius2);
        }
        
        /// <summary>
        /// Only the first point is required; x2 and y2 may be omitted.
        /// </summary>
        public virtual void DrawLine(object x1, object y1, [Optional] object x2, [Optional] object y2) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("DrawLine", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.DrawLine(x1, y1, x2, y2);
        }
        
        /// <summary>
        /// The path goes to the COM object unchanged.
        /// </summary>
        public virtual void PrintFile(string fileName) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("PrintFile", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.PrintFile(fileName);
        }
        
        /// <summary>
        /// Every parameter is optional, so PrintDoc() with no arguments passes three missing
        /// values.
        /// </summary>
        public virtual void PrintDoc([Optional] object choose, [Optional] object fromPage, [Optional] object toPage) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("PrintDoc", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.PrintDoc(choose, fromPage, toPage);
        }
        
        /// <summary>
        /// NewColumn and NewPage are forwarded with no arguments; the matching NewColumnEvent and
        /// NewPageEvent fire only through their Raise methods.
        /// </summary>
        public virtual void NewColumn() {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("NewColumn", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.NewColumn();
        }
        
        public virtual void NewPage() {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("NewPage", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.NewPage();
        }
        
        /// <summary>
        /// Forwarded directly; this class keeps no document state to clear.
        /// </summary>
        public virtual void KillDoc() {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("KillDoc", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.KillDoc();
        }
        
        /// <summary>
        /// Forwarded with no check that StartDoc ran first; any ordering rule is the COM object's.
        /// </summary>
        public virtual void EndDoc() {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("EndDoc", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.EndDoc();
        }
        
        /// <summary>
        /// The EndDocEvent and StartDocEvent notifications are raised only through
        /// RaiseOnEndDocEvent and RaiseOnStartDocEvent, never by these calls directly.
        /// </summary>
        public virtual void StartDoc() {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("StartDoc", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.StartDoc();
        }
        
        /// <summary>
        /// Indexed getter; the short index is forwarded unchanged, and NPorts is the count to pair
        /// it with.
        /// </summary>
        public virtual string get_Ports(short i) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("get_Ports", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.get_Ports(i);
        }
        
        /// <summary>
        /// Indexed getter paired with NDevices; the index is forwarded unchanged.
        /// </summary>
        public virtual string get_Devices(short i) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("get_Devices", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.get_Devices(i);
        }
        
        /// <summary>
        /// Returns the COM object's bool for the given bin value.
        /// </summary>
        public virtual bool get_PaperBins(VSPrinter7Lib.PaperBinSettings paperBin) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("get_PaperBins", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.get_PaperBins(paperBin);
        }
        
        /// <summary>
        /// Returns the COM object's bool for the given size value.
        /// </summary>
        public virtual bool get_PaperSizes(VSPrinter7Lib.PaperSizeSettings paperSize) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("get_PaperSizes", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return this.ocx.get_PaperSizes(paperSize);
        }
        
        /// <summary>
        /// Calls the COM object's Refresh, not Control.Refresh; the inherited Refresh is untouched
        /// by this method.
        /// </summary>
        public virtual void CtlRefresh() {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("CtlRefresh", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.Refresh();
        }
        
        /// <summary>
        /// Also used as the about-box delegate registered in the constructor, so the designer's
        /// about action throws if the COM object is not attached.
        /// </summary>
        public virtual void About() {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("About", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.About();
        }
        
        /// <summary>
        /// Connects events: the multicaster is built around this control and registered with the
        /// COM object's _IVSPrinterEvents connection point, which requires ocx to have been set by
        /// AttachInterfaces beforehand.
        /// </summary>
        protected override void CreateSink() {
            try {
                this.eventMulticaster = new AxVSPrinterEventMulticaster(this);
                // Any exception from creating the multicaster or the cookie is swallowed, so a
                // failed connection leaves cookie null and no COM events reach the Raise methods.
                this.cookie = new AxHost.ConnectionPointCookie(this.ocx, this.eventMulticaster, typeof(VSPrinter7Lib._IVSPrinterEvents));
            }
            catch (System.Exception ) {
            }
        }
        
        protected override void DetachSink() {
            try {
                // Exceptions are swallowed, including the one raised when cookie is null because
                // CreateSink failed.
                this.cookie.Disconnect();
            }
            catch (System.Exception ) {
            }
        }
        
        /// <summary>
        /// Fetches the COM object from AxHost and casts it to the wrapper's interface; a failed
        /// cast is swallowed, leaving ocx null, so every guarded member then throws
        /// InvalidActiveXStateException.
        /// </summary>
        protected override void AttachInterfaces() {
            try {
                this.ocx = ((VSPrinter7Lib.IVSPrinter)(this.GetOcx()));
            }
            catch (System.Exception ) {
            }
        }
        
        /// <summary>
        /// Invokes each subscribed handler in subscription order on the calling thread; a handler
        /// that throws stops the rest, and the exception propagates to the caller. Being internal,
        /// only code in this assembly can fire it.
        /// </summary>
        internal void RaiseOnLayoutThumbnails(object sender, _IVSPrinterEvents_LayoutThumbnailsEvent e) {
            if ((this.onLayoutThumbnailsEvent != null)) {
                this.onLayoutThumbnailsEvent(sender, e);
            }
        }
        
        /// <summary>
        /// The sender is whatever the caller supplies and is not forced to this control; the
        /// argument object goes to the handlers unchanged.
        /// </summary>
        internal void RaiseOnAfterTableCell(object sender, _IVSPrinterEvents_AfterTableCellEvent e) {
            if ((this.onAfterTableCellEvent != null)) {
                this.onAfterTableCellEvent(sender, e);
            }
        }
        
        internal void RaiseOnBeforeTableCell(object sender, _IVSPrinterEvents_BeforeTableCellEvent e) {
            if ((this.onBeforeTableCellEvent != null)) {
                this.onBeforeTableCellEvent(sender, e);
            }
        }
        
        /// <summary>
        /// A null field means no subscribers, so the call returns without doing anything.
        /// </summary>
        internal void RaiseOnAfterUserScroll(object sender, System.EventArgs e) {
            if ((this.onAfterUserScrollEvent != null)) {
                this.onAfterUserScrollEvent(sender, e);
            }
        }
        
        internal void RaiseOnBeforeUserScroll(object sender, _IVSPrinterEvents_BeforeUserScrollEvent e) {
            if ((this.onBeforeUserScrollEvent != null)) {
                this.onBeforeUserScrollEvent(sender, e);
            }
        }
        
        internal void RaiseOnAfterUserPage(object sender, System.EventArgs e) {
            if ((this.onAfterUserPageEvent != null)) {
                this.onAfterUserPageEvent(sender, e);
            }
        }
        
        internal void RaiseOnBeforeUserPage(object sender, _IVSPrinterEvents_BeforeUserPageEvent e) {
            if ((this.onBeforeUserPageEvent != null)) {
                this.onBeforeUserPageEvent(sender, e);
            }
        }
        
        internal void RaiseOnAfterUserZoom(object sender, System.EventArgs e) {
            if ((this.onAfterUserZoomEvent != null)) {
                this.onAfterUserZoomEvent(sender, e);
            }
        }
        
        internal void RaiseOnBeforeUserZoom(object sender, _IVSPrinterEvents_BeforeUserZoomEvent e) {
            if ((this.onBeforeUserZoomEvent != null)) {
                this.onBeforeUserZoomEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Passes the ReadyStateChange argument object through untouched; the ReadyState property
        /// is not consulted or updated here.
        /// </summary>
        internal void RaiseOnReadyStateChange(object sender, _IVSPrinterEvents_ReadyStateChangeEvent e) {
            if ((this.onReadyStateChangeEvent != null)) {
                this.onReadyStateChangeEvent(sender, e);
            }
        }
        
        internal void RaiseOnAfterFooter(object sender, System.EventArgs e) {
            if ((this.onAfterFooterEvent != null)) {
                this.onAfterFooterEvent(sender, e);
            }
        }
        
        internal void RaiseOnAfterHeader(object sender, System.EventArgs e) {
            if ((this.onAfterHeaderEvent != null)) {
                this.onAfterHeaderEvent(sender, e);
            }
        }
        
        internal void RaiseOnBeforeFooter(object sender, System.EventArgs e) {
            if ((this.onBeforeFooterEvent != null)) {
                this.onBeforeFooterEvent(sender, e);
            }
        }
        
        internal void RaiseOnBeforeHeader(object sender, System.EventArgs e) {
            if ((this.onBeforeHeaderEvent != null)) {
                this.onBeforeHeaderEvent(sender, e);
            }
        }
        
        internal void RaiseOnLoadingDoc(object sender, _IVSPrinterEvents_LoadingDocEvent e) {
            if ((this.onLoadingDocEvent != null)) {
                this.onLoadingDocEvent(sender, e);
            }
        }
        
        internal void RaiseOnSavingDoc(object sender, _IVSPrinterEvents_SavingDocEvent e) {
            if ((this.onSavingDocEvent != null)) {
                this.onSavingDocEvent(sender, e);
            }
        }
        
        internal void RaiseOnResetDC(object sender, System.EventArgs e) {
            if ((this.onResetDCEvent != null)) {
                this.onResetDCEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Fires ErrorEvent only; it does not read Error or ErrorDescription.
        /// </summary>
        internal void RaiseOnErrorEvent(object sender, System.EventArgs e) {
            if ((this.onErrorEventEvent != null)) {
                this.onErrorEventEvent(sender, e);
            }
        }
        
        internal void RaiseOnEndDocEvent(object sender, System.EventArgs e) {
            if ((this.onEndDocEventEvent != null)) {
                this.onEndDocEventEvent(sender, e);
            }
        }
        
        internal void RaiseOnEndPage(object sender, System.EventArgs e) {
            if ((this.onEndPageEvent != null)) {
                this.onEndPageEvent(sender, e);
            }
        }
        
        internal void RaiseOnNewPageEvent(object sender, System.EventArgs e) {
            if ((this.onNewPageEventEvent != null)) {
                this.onNewPageEventEvent(sender, e);
            }
        }
        
        internal void RaiseOnNewColumnEvent(object sender, System.EventArgs e) {
            if ((this.onNewColumnEventEvent != null)) {
                this.onNewColumnEventEvent(sender, e);
            }
        }
        
        internal void RaiseOnNewLine(object sender, System.EventArgs e) {
            if ((this.onNewLineEvent != null)) {
                this.onNewLineEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Fires StartDocEvent, the class's DefaultEvent; the StartDoc method does not call this
        /// itself.
        /// </summary>
        internal void RaiseOnStartDocEvent(object sender, System.EventArgs e) {
            if ((this.onStartDocEventEvent != null)) {
                this.onStartDocEventEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Fires only KeyUpEvent subscribers; the inherited Control.KeyUp handlers are not invoked.
        /// </summary>
        internal void RaiseOnKeyUpEvent(object sender, _IVSPrinterEvents_KeyUpEvent e) {
            if ((this.onKeyUpEventEvent != null)) {
                this.onKeyUpEventEvent(sender, e);
            }
        }
        
        internal void RaiseOnKeyPressEvent(object sender, _IVSPrinterEvents_KeyPressEvent e) {
            if ((this.onKeyPressEventEvent != null)) {
                this.onKeyPressEventEvent(sender, e);
            }
        }
        
        internal void RaiseOnKeyDownEvent(object sender, _IVSPrinterEvents_KeyDownEvent e) {
            if ((this.onKeyDownEventEvent != null)) {
                this.onKeyDownEventEvent(sender, e);
            }
        }
        
        internal void RaiseOnMouseUpEvent(object sender, _IVSPrinterEvents_MouseUpEvent e) {
            if ((this.onMouseUpEventEvent != null)) {
                this.onMouseUpEventEvent(sender, e);
            }
        }
        
        internal void RaiseOnMouseMoveEvent(object sender, _IVSPrinterEvents_MouseMoveEvent e) {
            if ((this.onMouseMoveEventEvent != null)) {
                this.onMouseMoveEventEvent(sender, e);
            }
        }
        
        internal void RaiseOnMouseDownEvent(object sender, _IVSPrinterEvents_MouseDownEvent e) {
            if ((this.onMouseDownEventEvent != null)) {
                this.onMouseDownEventEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Fires DblClick only; Control.DoubleClick handlers are not invoked.
        /// </summary>
        internal void RaiseOnDblClick(object sender, System.EventArgs e) {
            if ((this.onDblClickEvent != null)) {
                this.onDblClickEvent(sender, e);
            }
        }
        
        /// <summary>
        /// Fires ClickEvent only; Control.Click handlers are not invoked, so code that needs both
        /// must subscribe to both.
        /// </summary>
        internal void RaiseOnClickEvent(object sender, System.EventArgs e) {
            if ((this.onClickEventEvent != null)) {
                this.onClickEventEvent(sender, e);
            }
        }
    }
}
