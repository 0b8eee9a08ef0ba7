// The AxImp-generated event types of the VSPrinter 7 wrapper: one class per event with arguments, its
// handler delegate, and the sink that relays the control's _IVSPrinterEvents calls to AxVSPrinter.
namespace AxVSPrinter7Lib {
    /// <summary>
    /// Carries one MouseDown call's arguments to handlers. The fields are public and writable, but
    /// the multicaster does not read them back after raising, so a handler's changes stay in this
    /// object.
    /// </summary>
    public class _IVSPrinterEvents_MouseDownEvent {
        public short button;
        public short shift;
        public float x;
        public float y;
        /// <summary>
        /// Copies each argument into the field of the same name, in the order button, shift, x, y,
        /// which is the order MouseDown passes them.
        /// </summary>
        public _IVSPrinterEvents_MouseDownEvent(short button, short shift, float x, float y) { this.button = button; this.shift = shift; this.x = x; this.y = y; }
    }

    /// <summary>
    /// Has the same four fields as the MouseDown arguments, filled from MouseMove. Nothing is
    /// copied back.
    /// </summary>
    public class _IVSPrinterEvents_MouseMoveEvent {
        public short button;
        public short shift;
        public float x;
        public float y;
        public _IVSPrinterEvents_MouseMoveEvent(short button, short shift, float x, float y) { this.button = button; this.shift = shift; this.x = x; this.y = y; }
    }

    /// <summary>
    /// Has the same layout for MouseUp, and handler edits are not returned to the control.
    /// </summary>
    public class _IVSPrinterEvents_MouseUpEvent {
        public short button;
        public short shift;
        public float x;
        public float y;
        public _IVSPrinterEvents_MouseUpEvent(short button, short shift, float x, float y) { this.button = button; this.shift = shift; this.x = x; this.y = y; }
    }

    /// <summary>
    /// Unlike the mouse classes, keyCode is read back after the event, so a handler that assigns
    /// keyCode changes the value the control gets through its ref parameter. shift is only passed
    /// in.
    /// </summary>
    public class _IVSPrinterEvents_KeyDownEvent {
        public short keyCode;
        public short shift;
        public _IVSPrinterEvents_KeyDownEvent(short keyCode, short shift) { this.keyCode = keyCode; this.shift = shift; }
    }

    /// <summary>
    /// keyAscii is the only field, and it is written back to KeyPress's ref argument after handlers
    /// run.
    /// </summary>
    public class _IVSPrinterEvents_KeyPressEvent {
        public short keyAscii;
        public _IVSPrinterEvents_KeyPressEvent(short keyAscii) { this.keyAscii = keyAscii; }
    }

    /// <summary>
    /// Mirrors the KeyDown arguments: keyCode goes back to the caller and shift does not.
    /// </summary>
    public class _IVSPrinterEvents_KeyUpEvent {
        public short keyCode;
        public short shift;
        public _IVSPrinterEvents_KeyUpEvent(short keyCode, short shift) { this.keyCode = keyCode; this.shift = shift; }
    }

    /// <summary>
    /// page and of go only to handlers. cancel starts as the value the control passed and is copied
    /// back, so a handler that sets it to true makes SavingDoc return true in its ref parameter,
    /// and one that leaves it alone returns the input unchanged.
    /// </summary>
    public class _IVSPrinterEvents_SavingDocEvent {
        public short page;
        public short of;
        public bool cancel;
        public _IVSPrinterEvents_SavingDocEvent(short page, short of, bool cancel) { this.page = page; this.of = of; this.cancel = cancel; }
    }

    /// <summary>
    /// Has the same shape and the same cancel round trip as the saving arguments, for LoadingDoc.
    /// </summary>
    public class _IVSPrinterEvents_LoadingDocEvent {
        public short page;
        public short of;
        public bool cancel;
        public _IVSPrinterEvents_LoadingDocEvent(short page, short of, bool cancel) { this.page = page; this.of = of; this.cancel = cancel; }
    }

    /// <summary>
    /// One-way only: ReadyStateChange takes its state by value, so nothing a handler writes here
    /// returns.
    /// </summary>
    public class _IVSPrinterEvents_ReadyStateChangeEvent {
        public int readyState;
        public _IVSPrinterEvents_ReadyStateChangeEvent(int readyState) { this.readyState = readyState; }
    }

    /// <summary>
    /// newZoom is copied back. For example, if the control passes 150 and a handler sets newZoom to
    /// 100, NewZoom holds 100 when BeforeUserZoom returns.
    /// </summary>
    public class _IVSPrinterEvents_BeforeUserZoomEvent {
        public short newZoom;
        public _IVSPrinterEvents_BeforeUserZoomEvent(short newZoom) { this.newZoom = newZoom; }
    }

    /// <summary>
    /// newPage makes the same round trip through BeforeUserPage.
    /// </summary>
    public class _IVSPrinterEvents_BeforeUserPageEvent {
        public short newPage;
        public _IVSPrinterEvents_BeforeUserPageEvent(short newPage) { this.newPage = newPage; }
    }

    /// <summary>
    /// Holds only the cancel flag, which BeforeUserScroll copies back to its ref parameter.
    /// </summary>
    public class _IVSPrinterEvents_BeforeUserScrollEvent {
        public bool cancel;
        public _IVSPrinterEvents_BeforeUserScrollEvent(bool cancel) { this.cancel = cancel; }
    }

    /// <summary>
    /// row and col are input only. text and keepFiring are both written back, so one handler call
    /// can replace the cell text and change keepFiring.
    /// </summary>
    public class _IVSPrinterEvents_BeforeTableCellEvent {
        public int row;
        public int col;
        public string text;
        public bool keepFiring;
        public _IVSPrinterEvents_BeforeTableCellEvent(int row, int col, string text, bool keepFiring) { this.row = row; this.col = col; this.text = text; this.keepFiring = keepFiring; }
    }

    /// <summary>
    /// Adds the cell's left, top, right and bottom as doubles for handlers to read. As with the
    /// before-cell arguments, only text and keepFiring return to the control.
    /// </summary>
    public class _IVSPrinterEvents_AfterTableCellEvent {
        public int row;
        public int col;
        public double left;
        public double top;
        public double right;
        public double bottom;
        public string text;
        public bool keepFiring;
        public _IVSPrinterEvents_AfterTableCellEvent(int row, int col, double left, double top, double right, double bottom, string text, bool keepFiring) { this.row = row; this.col = col; this.left = left; this.top = top; this.right = right; this.bottom = bottom; this.text = text; this.keepFiring = keepFiring; }
    }

    /// <summary>
    /// pagesX is passed in and copied back by LayoutThumbnails.
    /// </summary>
    public class _IVSPrinterEvents_LayoutThumbnailsEvent {
        public short pagesX;
        public _IVSPrinterEvents_LayoutThumbnailsEvent(short pagesX) { this.pagesX = pagesX; }
    }

    /// <summary>
    /// Every handler delegate takes the sender as object plus the matching argument class, and the
    /// multicaster always passes its parent as the sender.
    /// </summary>
    public delegate void _IVSPrinterEvents_MouseDownEventHandler(object sender, _IVSPrinterEvents_MouseDownEvent e);
    public delegate void _IVSPrinterEvents_MouseMoveEventHandler(object sender, _IVSPrinterEvents_MouseMoveEvent e);
    public delegate void _IVSPrinterEvents_MouseUpEventHandler(object sender, _IVSPrinterEvents_MouseUpEvent e);
    public delegate void _IVSPrinterEvents_KeyDownEventHandler(object sender, _IVSPrinterEvents_KeyDownEvent e);
    public delegate void _IVSPrinterEvents_KeyPressEventHandler(object sender, _IVSPrinterEvents_KeyPressEvent e);
    public delegate void _IVSPrinterEvents_KeyUpEventHandler(object sender, _IVSPrinterEvents_KeyUpEvent e);
    public delegate void _IVSPrinterEvents_SavingDocEventHandler(object sender, _IVSPrinterEvents_SavingDocEvent e);
    public delegate void _IVSPrinterEvents_LoadingDocEventHandler(object sender, _IVSPrinterEvents_LoadingDocEvent e);
    public delegate void _IVSPrinterEvents_ReadyStateChangeEventHandler(object sender, _IVSPrinterEvents_ReadyStateChangeEvent e);
    public delegate void _IVSPrinterEvents_BeforeUserZoomEventHandler(object sender, _IVSPrinterEvents_BeforeUserZoomEvent e);
    public delegate void _IVSPrinterEvents_BeforeUserPageEventHandler(object sender, _IVSPrinterEvents_BeforeUserPageEvent e);
    public delegate void _IVSPrinterEvents_BeforeUserScrollEventHandler(object sender, _IVSPrinterEvents_BeforeUserScrollEvent e);
    public delegate void _IVSPrinterEvents_BeforeTableCellEventHandler(object sender, _IVSPrinterEvents_BeforeTableCellEvent e);
    public delegate void _IVSPrinterEvents_AfterTableCellEventHandler(object sender, _IVSPrinterEvents_AfterTableCellEvent e);
    public delegate void _IVSPrinterEvents_LayoutThumbnailsEventHandler(object sender, _IVSPrinterEvents_LayoutThumbnailsEvent e);

    /// <summary>
    /// Turns each _IVSPrinterEvents call into a call on the parent's matching RaiseOn method.
    /// Events without arguments pass EventArgs.Empty, and the rest build an argument object first.
    /// For ref parameters, the object's fields are copied back after raising so handlers can answer
    /// the control. The methods are virtual so a subclass can override one relay.
    /// </summary>
    public class AxVSPrinterEventMulticaster : VSPrinter7Lib._IVSPrinterEvents {
        /// <summary>
        /// Set once in the constructor and used as both the target and the sender of every relayed
        /// event. If it is null, each relay throws NullReferenceException.
        /// </summary>
        private AxVSPrinter parent;

        public AxVSPrinterEventMulticaster(AxVSPrinter parent) { this.parent = parent; }

        /// <summary>
        /// There are no arguments to relay, so the shared EventArgs.Empty instance is passed rather
        /// than a new object.
        /// </summary>
        public virtual void Click() { parent.RaiseOnClickEvent(parent, System.EventArgs.Empty); }

        public virtual void DblClick() { parent.RaiseOnDblClick(parent, System.EventArgs.Empty); }

        public virtual void MouseDown(short Button, short Shift, float X, float Y) {
            var e = new _IVSPrinterEvents_MouseDownEvent(Button, Shift, X, Y);
            parent.RaiseOnMouseDownEvent(parent, e);
        }

        public virtual void MouseMove(short Button, short Shift, float X, float Y) {
            var e = new _IVSPrinterEvents_MouseMoveEvent(Button, Shift, X, Y);
            parent.RaiseOnMouseMoveEvent(parent, e);
        }

        public virtual void MouseUp(short Button, short Shift, float X, float Y) {
            var e = new _IVSPrinterEvents_MouseUpEvent(Button, Shift, X, Y);
            parent.RaiseOnMouseUpEvent(parent, e);
        }

        /// <summary>
        /// The order matters: e is built from the incoming KeyCode, handlers run during the raise,
        /// and only then is keyCode copied into the ref parameter. Copying any earlier would
        /// discard handler changes.
        /// </summary>
        public virtual void KeyDown(ref short KeyCode, short Shift) {
            var e = new _IVSPrinterEvents_KeyDownEvent(KeyCode, Shift);
            parent.RaiseOnKeyDownEvent(parent, e);
            KeyCode = e.keyCode;
        }

        /// <summary>
        /// For example, KeyAscii arrives as 97, a handler sets e.keyAscii to 0, and the caller sees
        /// 0 after this returns. If no handler writes it, the value leaves as it came.
        /// </summary>
        public virtual void KeyPress(ref short KeyAscii) {
            var e = new _IVSPrinterEvents_KeyPressEvent(KeyAscii);
            parent.RaiseOnKeyPressEvent(parent, e);
            KeyAscii = e.keyAscii;
        }

        public virtual void KeyUp(ref short KeyCode, short Shift) {
            var e = new _IVSPrinterEvents_KeyUpEvent(KeyCode, Shift);
            parent.RaiseOnKeyUpEvent(parent, e);
            KeyCode = e.keyCode;
        }

        /// <summary>
        /// StartDoc through ResetDC carry no data, so each one is a single forward with
        /// EventArgs.Empty.
        /// </summary>
        public virtual void StartDoc() { parent.RaiseOnStartDocEvent(parent, System.EventArgs.Empty); }

        public virtual void NewLine() { parent.RaiseOnNewLine(parent, System.EventArgs.Empty); }

        public virtual void NewColumn() { parent.RaiseOnNewColumnEvent(parent, System.EventArgs.Empty); }

        public virtual void NewPage() { parent.RaiseOnNewPageEvent(parent, System.EventArgs.Empty); }

        public virtual void EndPage() { parent.RaiseOnEndPage(parent, System.EventArgs.Empty); }

        public virtual void EndDoc() { parent.RaiseOnEndDocEvent(parent, System.EventArgs.Empty); }

        public virtual void Error() { parent.RaiseOnErrorEvent(parent, System.EventArgs.Empty); }

        public virtual void ResetDC() { parent.RaiseOnResetDC(parent, System.EventArgs.Empty); }

        /// <summary>
        /// Page and Of are passed by value and Cancel by ref, so only Cancel is read back from e.
        /// </summary>
        public virtual void SavingDoc(short Page, short Of, ref bool Cancel) {
            var e = new _IVSPrinterEvents_SavingDocEvent(Page, Of, Cancel);
            parent.RaiseOnSavingDoc(parent, e);
            Cancel = e.cancel;
        }

        public virtual void LoadingDoc(short Page, short Of, ref bool Cancel) {
            var e = new _IVSPrinterEvents_LoadingDocEvent(Page, Of, Cancel);
            parent.RaiseOnLoadingDoc(parent, e);
            Cancel = e.cancel;
        }

        public virtual void BeforeHeader() { parent.RaiseOnBeforeHeader(parent, System.EventArgs.Empty); }

        public virtual void BeforeFooter() { parent.RaiseOnBeforeFooter(parent, System.EventArgs.Empty); }

        public virtual void AfterHeader() { parent.RaiseOnAfterHeader(parent, System.EventArgs.Empty); }

        public virtual void AfterFooter() { parent.RaiseOnAfterFooter(parent, System.EventArgs.Empty); }

        /// <summary>
        /// Nothing is copied back because ReadyState is not a ref parameter.
        /// </summary>
        public virtual void ReadyStateChange(int ReadyState) {
            var e = new _IVSPrinterEvents_ReadyStateChangeEvent(ReadyState);
            parent.RaiseOnReadyStateChange(parent, e);
        }

        /// <summary>
        /// NewZoom is the only value handlers can change here, and it is read from e after the
        /// raise.
        /// </summary>
        public virtual void BeforeUserZoom(ref short NewZoom) {
            var e = new _IVSPrinterEvents_BeforeUserZoomEvent(NewZoom);
            parent.RaiseOnBeforeUserZoom(parent, e);
            NewZoom = e.newZoom;
        }

        public virtual void AfterUserZoom() { parent.RaiseOnAfterUserZoom(parent, System.EventArgs.Empty); }

        public virtual void BeforeUserPage(ref short NewPage) {
            var e = new _IVSPrinterEvents_BeforeUserPageEvent(NewPage);
            parent.RaiseOnBeforeUserPage(parent, e);
            NewPage = e.newPage;
        }

        public virtual void AfterUserPage() { parent.RaiseOnAfterUserPage(parent, System.EventArgs.Empty); }

        /// <summary>
        /// The incoming Cancel seeds e.cancel, so handlers see the control's current choice and can
        /// flip it.
        /// </summary>
        public virtual void BeforeUserScroll(ref bool Cancel) {
            var e = new _IVSPrinterEvents_BeforeUserScrollEvent(Cancel);
            parent.RaiseOnBeforeUserScroll(parent, e);
            Cancel = e.cancel;
        }

        public virtual void AfterUserScroll() { parent.RaiseOnAfterUserScroll(parent, System.EventArgs.Empty); }

        /// <summary>
        /// Text and then KeepFiring are written back after the single raise. Row and Col are not
        /// ref and do not return.
        /// </summary>
        public virtual void BeforeTableCell(int Row, int Col, ref string Text, ref bool KeepFiring) {
            var e = new _IVSPrinterEvents_BeforeTableCellEvent(Row, Col, Text, KeepFiring);
            parent.RaiseOnBeforeTableCell(parent, e);
            Text = e.text; KeepFiring = e.keepFiring;
        }

        /// <summary>
        /// The cell rectangle reaches handlers by value only; as in BeforeTableCell, only Text and
        /// KeepFiring return.
        /// </summary>
        public virtual void AfterTableCell(int Row, int Col, double Left, double Top, double Right, double Bottom, ref string Text, ref bool KeepFiring) {
            var e = new _IVSPrinterEvents_AfterTableCellEvent(Row, Col, Left, Top, Right, Bottom, Text, KeepFiring);
            parent.RaiseOnAfterTableCell(parent, e);
            Text = e.text; KeepFiring = e.keepFiring;
        }

        /// <summary>
        /// PagesX goes in, handlers can change it, and it is written back to the ref parameter.
        /// </summary>
        public virtual void LayoutThumbnails(ref short PagesX) {
            var e = new _IVSPrinterEvents_LayoutThumbnailsEvent(PagesX);
            parent.RaiseOnLayoutThumbnails(parent, e);
            PagesX = e.pagesX;
        }
    }
}
