/*
 * Declares the managed view of a COM printing library so .NET code can create its style object,
 * pass it zoom-mode values and receive its control's events. VSPrinterStyleClass is a creatable
 * COM class whose members carry no managed bodies: each call is forwarded by the runtime to the
 * COM object. The event interface _IVSPrinterEvents lists the callbacks the control raises,
 * matched by dispatch ID. The delegates beside it mirror those callbacks one for one so managed
 * handlers can be written against them. Numeric values, IDs and parameter types here must match
 * the COM type library, because nothing is checked at compile time against the COM side.
 */
namespace VSPrinter7Lib {
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    /// The class exposes the following interfaces:
    /// - IVSPrinterStyle
    /// - VSPrinterStyle
    /// </summary>
    [System.Runtime.InteropServices.GuidAttribute("65418923-15D8-11D4-9A1F-928FF56CBE2B")]
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FCanCreate)]
    [System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None)]
    public class VSPrinterStyleClass : IVSPrinterStyle, VSPrinterStyle {
        
        /// <summary>
        /// Because the class is ComImport and every member is an extern InternalCall, the runtime
        /// forwards this call to the live COM object; the DispId attributes in this class give each
        /// member's dispatch number, here 1.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1)]
        public virtual extern void Clear();
        
        /// <summary>
        /// Key crosses the boundary as a BSTR, so the managed string is copied into a COM string
        /// for the call; Flags goes through as the integer value of the StyleFlagsSettings member
        /// passed.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(3)]
        public virtual extern void Add([System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string Key, StyleFlagsSettings Flags);
        
        /// <summary>
        /// Index is marshalled as UnmanagedType.Struct, which means a VARIANT, so any managed value
        /// the marshaler can wrap in a VARIANT, such as a string or an integer, can be passed here;
        /// the COM object decides how it is read.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(4)]
        public virtual extern void Remove([System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)] object Index);
        
        /// <summary>
        /// Apply takes the same VARIANT-marshalled Index as Remove, so whatever form of index works
        /// for one is passed to the other in the same way.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(5)]
        public virtual extern void Apply([System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)] object Index);
        
        /// <summary>
        /// SpecialName marks this as the getter of an indexed Flags property, which C# cannot
        /// declare directly, so callers invoke get_Flags(index) as a method; Index is again sent as
        /// a VARIANT.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(7)]
        public virtual extern StyleFlagsSettings get_Flags([System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)] object Index);
        
        /// <summary>
        /// FileName is passed as a BSTR; the path is handed unchanged to the COM object, which does
        /// the writing.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(8)]
        public virtual extern void Save([System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string FileName);
        
        /// <summary>
        /// Load takes the file name in the same BSTR form as Save, so a path string used for one
        /// can be passed to the other.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(9)]
        public virtual extern void Load([System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string FileName);
    }
    
    /// <summary>
    /// The integer values are what the COM side receives, so they must not be renumbered; for
    /// example, zmPageWidth travels as 4.
    /// </summary>
    public enum ZoomModeSettings {
        
        zmPercentage = 0,
        
        zmThumbnail = 1,
        
        zmTwoPages = 2,
        
        zmWholePage = 3,
        
        zmPageWidth = 4,
        
        zmStretch = 5,
    }
    
    /// <summary>
    /// Declared as a pure IDispatch interface, so the COM source raises each event through
    /// IDispatch::Invoke with the DispId, and the order of methods here has no effect on which
    /// handler runs.
    /// </summary>
    [System.Runtime.InteropServices.GuidAttribute("A8561642-E93C-11D3-AC3B-CE6078F7B616")]
    [System.Runtime.InteropServices.InterfaceTypeAttribute(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIDispatch)]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
    [System.Runtime.InteropServices.ComImportAttribute()]
    public interface _IVSPrinterEvents {
        
        /// <summary>
        /// The negative IDs from -600 to -607 are the standard OLE dispatch IDs for the stock
        /// click, double-click, key and mouse events; the rest use the library's own numbers
        /// starting at 1.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(-600)]
        [System.Runtime.InteropServices.PreserveSigAttribute()]
        void Click();

        [System.Runtime.InteropServices.DispIdAttribute(-601)]
        [System.Runtime.InteropServices.PreserveSigAttribute()]
        void DblClick();

        /// <summary>
        /// MouseDown, MouseMove and MouseUp share one signature: the pressed button and shift state
        /// as shorts, then the pointer position as two floats.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(-605)]
        [System.Runtime.InteropServices.PreserveSigAttribute()]
        void MouseDown(short Button, short Shift, float X, float Y);

        [System.Runtime.InteropServices.DispIdAttribute(-606)]
        [System.Runtime.InteropServices.PreserveSigAttribute()]
        void MouseMove(short Button, short Shift, float X, float Y);

        [System.Runtime.InteropServices.DispIdAttribute(-607)]
        [System.Runtime.InteropServices.PreserveSigAttribute()]
        void MouseUp(short Button, short Shift, float X, float Y);

        /// <summary>
        /// KeyCode is passed by reference with In and Out, so a value the handler writes is copied
        /// back to the caller when the call returns; the same holds for every ref parameter in this
        /// interface.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(-602)]
        [System.Runtime.InteropServices.PreserveSigAttribute()]
        void KeyDown([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] ref short KeyCode, short Shift);

        [System.Runtime.InteropServices.DispIdAttribute(-603)]
        [System.Runtime.InteropServices.PreserveSigAttribute()]
        void KeyPress([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] ref short KeyAscii);

        [System.Runtime.InteropServices.DispIdAttribute(-604)]
        [System.Runtime.InteropServices.PreserveSigAttribute()]
        void KeyUp([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] ref short KeyCode, short Shift);

        /// <summary>
        /// StartDoc, NewLine, NewColumn, NewPage, EndPage and EndDoc take no arguments, so a
        /// handler learns only that the event fired and must read any further state from the object
        /// itself.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1)]
        [System.Runtime.InteropServices.PreserveSigAttribute()]
        void StartDoc();

        [System.Runtime.InteropServices.DispIdAttribute(2)]
        [System.Runtime.InteropServices.PreserveSigAttribute()]
        void NewLine();

        [System.Runtime.InteropServices.DispIdAttribute(3)]
        [System.Runtime.InteropServices.PreserveSigAttribute()]
        void NewColumn();

        [System.Runtime.InteropServices.DispIdAttribute(4)]
        [System.Runtime.InteropServices.PreserveSigAttribute()]
        void NewPage();

        [System.Runtime.InteropServices.DispIdAttribute(5)]
        [System.Runtime.InteropServices.PreserveSigAttribute()]
        void EndPage();

        [System.Runtime.InteropServices.DispIdAttribute(6)]
        [System.Runtime.InteropServices.PreserveSigAttribute()]
        void EndDoc();

        [System.Runtime.InteropServices.DispIdAttribute(7)]
        [System.Runtime.InteropServices.PreserveSigAttribute()]
        void Error();

        [System.Runtime.InteropServices.DispIdAttribute(8)]
        [System.Runtime.InteropServices.PreserveSigAttribute()]
        void ResetDC();

        /// <summary>
        /// Page and Of arrive as shorts, so page counts travel as 16-bit values; Cancel is the one
        /// value the handler can send back, as it is by reference.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(9)]
        [System.Runtime.InteropServices.PreserveSigAttribute()]
        void SavingDoc(short Page, short Of, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] ref bool Cancel);

        [System.Runtime.InteropServices.DispIdAttribute(10)]
        [System.Runtime.InteropServices.PreserveSigAttribute()]
        void LoadingDoc(short Page, short Of, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] ref bool Cancel);

        [System.Runtime.InteropServices.DispIdAttribute(11)]
        [System.Runtime.InteropServices.PreserveSigAttribute()]
        void BeforeHeader();

        [System.Runtime.InteropServices.DispIdAttribute(12)]
        [System.Runtime.InteropServices.PreserveSigAttribute()]
        void BeforeFooter();

        [System.Runtime.InteropServices.DispIdAttribute(13)]
        [System.Runtime.InteropServices.PreserveSigAttribute()]
        void AfterHeader();

        [System.Runtime.InteropServices.DispIdAttribute(14)]
        [System.Runtime.InteropServices.PreserveSigAttribute()]
        void AfterFooter();

        /// <summary>
        /// ReadyState is the only int among the non-table events; the other numeric event arguments
        /// here are shorts or floats.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(15)]
        [System.Runtime.InteropServices.PreserveSigAttribute()]
        void ReadyStateChange(int ReadyState);

        /// <summary>
        /// NewZoom comes in by reference, so the handler sees the requested zoom and can write a
        /// different short back before the call returns.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(17)]
        [System.Runtime.InteropServices.PreserveSigAttribute()]
        void BeforeUserZoom([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] ref short NewZoom);

        [System.Runtime.InteropServices.DispIdAttribute(18)]
        [System.Runtime.InteropServices.PreserveSigAttribute()]
        void AfterUserZoom();

        [System.Runtime.InteropServices.DispIdAttribute(19)]
        [System.Runtime.InteropServices.PreserveSigAttribute()]
        void BeforeUserPage([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] ref short NewPage);

        [System.Runtime.InteropServices.DispIdAttribute(20)]
        [System.Runtime.InteropServices.PreserveSigAttribute()]
        void AfterUserPage();

        /// <summary>
        /// Cancel is the only argument here, passed by reference, so the handler's whole part in
        /// this event is whether it writes a new value back.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(21)]
        [System.Runtime.InteropServices.PreserveSigAttribute()]
        void BeforeUserScroll([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] ref bool Cancel);

        [System.Runtime.InteropServices.DispIdAttribute(22)]
        [System.Runtime.InteropServices.PreserveSigAttribute()]
        void AfterUserScroll();

        /// <summary>
        /// Text is marshalled as a BSTR in both directions, so the handler can replace the cell
        /// text with a new string; KeepFiring is also by reference and is copied back after the
        /// call.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(23)]
        [System.Runtime.InteropServices.PreserveSigAttribute()]
        void BeforeTableCell(int Row, int Col, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string Text, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] ref bool KeepFiring);

        /// <summary>
        /// Left, Top, Right and Bottom arrive as doubles, unlike the float mouse coordinates; Text
        /// and KeepFiring are copied back on return just as in BeforeTableCell.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(24)]
        [System.Runtime.InteropServices.PreserveSigAttribute()]
        void AfterTableCell(int Row, int Col, double Left, double Top, double Right, double Bottom, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string Text, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] ref bool KeepFiring);

        /// <summary>
        /// PagesX is an in/out short, so the handler can set a new value that the caller reads
        /// after the event.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(25)]
        [System.Runtime.InteropServices.PreserveSigAttribute()]
        void LayoutThumbnails([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] ref short PagesX);
    }
    
    /// <summary>
    /// There is one delegate for each of the 32 methods of _IVSPrinterEvents, named after it and
    /// with the same parameters and marshalling; ComVisible(false) keeps these managed-only types
    /// out of what COM sees.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _IVSPrinterEvents_AfterFooterEventHandler();
    
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _IVSPrinterEvents_AfterHeaderEventHandler();
    
    /// <summary>
    /// The BSTR and In/Out attributes are repeated here so a handler of this type can be called
    /// with the same ref Text and ref KeepFiring semantics as the interface method.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _IVSPrinterEvents_AfterTableCellEventHandler(int Row, int Col, double Left, double Top, double Right, double Bottom, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string Text, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] ref bool KeepFiring);

    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _IVSPrinterEvents_AfterUserPageEventHandler();
    
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _IVSPrinterEvents_AfterUserScrollEventHandler();
    
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _IVSPrinterEvents_AfterUserZoomEventHandler();
    
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _IVSPrinterEvents_BeforeFooterEventHandler();
    
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _IVSPrinterEvents_BeforeHeaderEventHandler();
    
    /// <summary>
    /// Keeps the same ref string Text and ref bool KeepFiring as the interface's BeforeTableCell,
    /// so values written by the handler are available to its caller.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _IVSPrinterEvents_BeforeTableCellEventHandler(int Row, int Col, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string Text, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] ref bool KeepFiring);

    /// <summary>
    /// NewPage is by reference, so a handler using this delegate can change the page number its
    /// caller sees after the call.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _IVSPrinterEvents_BeforeUserPageEventHandler([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] ref short NewPage);
    
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _IVSPrinterEvents_BeforeUserScrollEventHandler([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] ref bool Cancel);
    
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _IVSPrinterEvents_BeforeUserZoomEventHandler([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] ref short NewZoom);
    
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _IVSPrinterEvents_ClickEventHandler();
    
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _IVSPrinterEvents_DblClickEventHandler();
    
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _IVSPrinterEvents_EndDocEventHandler();
    
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _IVSPrinterEvents_EndPageEventHandler();
    
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _IVSPrinterEvents_ErrorEventHandler();
    
    /// <summary>
    /// KeyDown and KeyUp share this shape: KeyCode by reference so a handler can alter it, Shift by
    /// value.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _IVSPrinterEvents_KeyDownEventHandler([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] ref short KeyCode, short Shift);
    
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _IVSPrinterEvents_KeyPressEventHandler([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] ref short KeyAscii);
    
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _IVSPrinterEvents_KeyUpEventHandler([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] ref short KeyCode, short Shift);
    
    /// <summary>
    /// PagesX stays by reference, as in the event interface, so a handler of this type can hand
    /// back a changed value.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _IVSPrinterEvents_LayoutThumbnailsEventHandler([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] ref short PagesX);
    
    /// <summary>
    /// LoadingDoc and SavingDoc delegates share one signature, page and total as shorts plus a
    /// by-reference Cancel.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _IVSPrinterEvents_LoadingDocEventHandler(short Page, short Of, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] ref bool Cancel);
    
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _IVSPrinterEvents_MouseDownEventHandler(short Button, short Shift, float X, float Y);
    
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _IVSPrinterEvents_MouseMoveEventHandler(short Button, short Shift, float X, float Y);
    
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _IVSPrinterEvents_MouseUpEventHandler(short Button, short Shift, float X, float Y);
    
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _IVSPrinterEvents_NewColumnEventHandler();
    
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _IVSPrinterEvents_NewLineEventHandler();
    
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _IVSPrinterEvents_NewPageEventHandler();
    
    /// <summary>
    /// ReadyState is passed by value as an int, so a handler can read it but nothing it does to the
    /// parameter goes back.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _IVSPrinterEvents_ReadyStateChangeEventHandler(int ReadyState);
    
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _IVSPrinterEvents_ResetDCEventHandler();
    
    /// <summary>
    /// Cancel is by reference with In and Out, matching SavingDoc in the event interface.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _IVSPrinterEvents_SavingDocEventHandler(short Page, short Of, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] ref bool Cancel);

    /// <summary>
    /// Takes no parameters, like the StartDoc event method it mirrors.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _IVSPrinterEvents_StartDocEventHandler();
}
