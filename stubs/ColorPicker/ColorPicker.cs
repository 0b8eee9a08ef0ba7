// Stand-in for the third-party Belvenex.ColorPicker WinForms control (not served): a colour swatch
// that opens a ColorDialog when clicked. Only the members the options form uses.
using System;
using System.Drawing;
using System.Windows.Forms;

namespace Belvenex.ColorPicker
{
    public class ColorPicker : UserControl
    {
        private Color _color = Color.Black;

        public event EventHandler ColorChanged;

        public ColorPicker()
        {
            BorderStyle = BorderStyle.FixedSingle;
            BackColor = _color;
        }

        public Color Color
        {
            get { return _color; }
            set
            {
                if (_color == value) return;
                _color = value;
                BackColor = value;
                ColorChanged?.Invoke(this, EventArgs.Empty);
            }
        }

        protected override void OnClick(EventArgs e)
        {
            base.OnClick(e);
            using (var dlg = new ColorDialog { Color = _color })
            {
                if (dlg.ShowDialog(this) == DialogResult.OK) Color = dlg.Color;
            }
        }
    }
}
