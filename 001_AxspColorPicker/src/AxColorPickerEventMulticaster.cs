/*
 * Forwards each callback received through spColorPicker.__ColorPicker to the AxColorPicker given
 * at construction, raising the matching event with that control as sender. Mouse and key callbacks
 * pack their ref arguments into an event object, raise the event, then copy the object's fields
 * back into the ref arguments, so a handler's changes reach the caller. Resize, Click and DblClick
 * carry no data and pass a fresh EventArgs.
 */
using System;

namespace AxspColorPicker
{
    public class AxColorPickerEventMulticaster : spColorPicker.__ColorPicker
    {
        /// <summary>
        /// Set once by the constructor; every callback dereferences it, so a null parent makes any
        /// callback throw a NullReferenceException.
        /// </summary>
        AxColorPicker parent;
		
        public AxColorPickerEventMulticaster(AxColorPicker parent) {
            this.parent = parent;
        }

        public virtual void Resize() {
            System.EventArgs e = new System.EventArgs();
            parent.RaiseOnResizeEvent(parent, e);
        }

        public virtual void MouseUp(ref short button, ref short shift, ref float x, ref float y) {
            __ColorPicker_MouseUpEvent e = new __ColorPicker_MouseUpEvent(button, shift, x, y);
            parent.RaiseOnMouseUpEvent(parent, e);
            // The copy-back must follow the raise; without it, edits a handler makes to button,
            // shift, x or y would be lost.
            button = e.button;
            shift = e.shift;
            x = e.x;
            y = e.y;
        }

        public virtual void MouseMove(ref short button, ref short shift, ref float x, ref float y) {
            __ColorPicker_MouseMoveEvent e = new __ColorPicker_MouseMoveEvent(button, shift, x, y);
            parent.RaiseOnMouseMoveEvent(parent, e);
            button = e.button;
            shift = e.shift;
            x = e.x;
            y = e.y;
        }

        public virtual void MouseDown(ref short button, ref short shift, ref float x, ref float y) {
            __ColorPicker_MouseDownEvent e = new __ColorPicker_MouseDownEvent(button, shift, x, y);
            parent.RaiseOnMouseDownEvent(parent, e);
            button = e.button;
            shift = e.shift;
            x = e.x;
            y = e.y;
        }

        public virtual void KeyUp(ref short keyCode, ref short shift) {
            __ColorPicker_KeyUpEvent e = new __ColorPicker_KeyUpEvent(keyCode, shift);
            parent.RaiseOnKeyUpEvent(parent, e);
            // As with the mouse callbacks, handlers may rewrite keyCode and shift before the
            // caller sees them.
            keyCode = e.keyCode;
            shift = e.shift;
        }

        public virtual void KeyPress(ref short keyAscii) {
            __ColorPicker_KeyPressEvent e = new __ColorPicker_KeyPressEvent(keyAscii);
            parent.RaiseOnKeyPressEvent(parent, e);
            // If a handler sets keyAscii from 97 to 65, the caller's variable ends up holding 65.
            keyAscii = e.keyAscii;
        }

        public virtual void KeyDown(ref short keyCode, ref short shift) {
            __ColorPicker_KeyDownEvent e = new __ColorPicker_KeyDownEvent(keyCode, shift);
            parent.RaiseOnKeyDownEvent(parent, e);
            keyCode = e.keyCode;
            shift = e.shift;
        }

        public virtual void DblClick() {
            System.EventArgs e = new System.EventArgs();
            parent.RaiseOnDblClick(parent, e);
        }

        public virtual void Click() {
            System.EventArgs e = new System.EventArgs();
            parent.RaiseOnClickEvent(parent, e);
        }
    }
}
