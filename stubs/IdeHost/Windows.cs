// Stand-in for the IDE's windows: the main window showing the add-in's menu bar and toolbars, and the
// tool windows (EnvDTE Windows.CreateToolWindow) that host a user control of the add-in.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using System.Reflection;
using System.Runtime.InteropServices;
using System.Windows.Forms;
using EnvDTE;

namespace IdeHost
{
    [DefaultMember("Item")]
    public partial class Wins : Windows
    {
        internal readonly Dte Dte;
        internal readonly List<Win> List = new List<Win>();
        public Wins(Dte dte) { Dte = dte; }
        public DTE DTE => Dte;
        public DTE Parent => Dte;
        public int Count => List.Count;
        public Window Item(object index) => index is string s
            ? List.FirstOrDefault(w => w.Caption == s) ?? throw new ArgumentException("No window " + s)
            : List[Convert.ToInt32(index) - 1];
        public IEnumerator GetEnumerator() => List.ToList().GetEnumerator();
        /// <summary>
        /// The control is found by ProgID or full type name among the add-in assembly's types, not
        /// through COM registration. GuidPosition is ignored here, while EnvDTE uses it to identify
        /// the window.
        /// </summary>
        public Window CreateToolWindow(AddIn AddInInst, string ProgID, string Caption, string GuidPosition, ref object DocObj)
        {
            var type = AddInInst.Object.GetType().Assembly.GetTypes().FirstOrDefault(t =>
                t.FullName == ProgID || t.GetCustomAttributes(typeof(ProgIdAttribute), false).Cast<ProgIdAttribute>().Any(a => a.Value == ProgID))
                ?? throw new ArgumentException("No control " + ProgID + " in the add-in");
            var control = (Control)Activator.CreateInstance(type);
            var w = new Win(this, control, Caption);
            List.Add(w);
            DocObj = control;
            return w;
        }
    }

    public partial class Win : Window
    {
        readonly Wins owner;
        internal readonly Form Form;
        public Win(Wins owner, Control control, string caption)
        {
            this.owner = owner;
            Form = new Form { Text = caption, Width = 300, Height = 500, ShowInTaskbar = false };
            control.Dock = DockStyle.Fill;
            Form.Controls.Add(control);
            Form.FormClosing += (s, e) => { if (e.CloseReason == CloseReason.UserClosing) { e.Cancel = true; Form.Hide(); } };
            Object = control;
        }
        public object Object { get; }
        public DTE DTE => owner.Dte;
        public Windows Collection => owner;
        public string Caption { get => Form.Text; set => Form.Text = value; }
        public bool Visible { get => Form.Visible; set { if (value) Form.Show(); else Form.Hide(); } }
        public int Left { get => Form.Left; set => Form.Left = value; }
        public int Top { get => Form.Top; set => Form.Top = value; }
        public int Width { get => Form.Width; set => Form.Width = value; }
        public int Height { get => Form.Height; set => Form.Height = value; }
        public bool IsFloating { get => throw new NotImplementedException(); set => throw new NotImplementedException(); }
        public bool Linkable { get => throw new NotImplementedException(); set => throw new NotImplementedException(); }
        public vsWindowType Type => vsWindowType.vsWindowTypeToolWindow;
        public object TabPicture => throw new NotImplementedException();
        public void SetTabPicture(object Picture) => throw new NotImplementedException();
        public void Activate() { Form.Show(); Form.Activate(); }
        public void SetFocus() => throw new NotImplementedException();
        public void Close(vsSaveChanges SaveChanges = vsSaveChanges.vsSaveChangesNo) { owner.List.Remove(this); Form.Dispose(); }
    }

    // The IDE's main window: the menu bar and toolbars as the add-in built them; the title names the open document.
    public class MainWindow : Form
    {
        readonly Ide ide;
        readonly MenuStrip menu = new MenuStrip();
        readonly FlowLayoutPanel bars = new FlowLayoutPanel { Dock = DockStyle.Top, AutoSize = true };
        public MainWindow(Ide ide)
        {
            this.ide = ide;
            Width = 900; Height = 160;
            Controls.Add(bars); Controls.Add(menu);
            MainMenuStrip = menu;
            Application.Idle += Rebuild;
            FormClosed += (s, e) => Application.Idle -= Rebuild;
        }
        void Rebuild(object sender, EventArgs e)
        {
            var d = ide.Dte.Active;
            var title = "IDE - " + ide.Dte.Sln.FullName + (d == null ? "" : " - " + d.Name + "  Ln " + d.Sel.CurrentLine);
            if (Text != title) Text = title;
            if (!ide.Dte.Bars.Dirty) return;
            ide.Dte.Bars.Dirty = false;
            menu.Items.Clear();
            Fill(menu.Items, ide.Dte.Bars.List[0], true);
            bars.Controls.Clear();
            foreach (var b in ide.Dte.Bars.List.Skip(1).Where(b => b.Visible))
            {
                var strip = new ToolStrip { Dock = DockStyle.None, GripStyle = ToolStripGripStyle.Hidden };
                strip.Items.Add(new ToolStripLabel(b.Name + ":"));
                Fill(strip.Items, b, false);
                bars.Controls.Add(strip);
            }
        }
        static void Fill(ToolStripItemCollection items, Bar bar, bool menu)
        {
            foreach (var c in bar.Ctls.List.Where(c => c.Visible))
            {
                ToolStripItem item;
                if (c is Popup p) { var m = new ToolStripMenuItem(p.Caption); Fill(m.DropDownItems, p.Sub, true); item = m; }
                else if (c is Combo cb)
                {
                    var box = new ToolStripComboBox { ToolTipText = cb.TooltipText, DropDownStyle = ComboBoxStyle.DropDownList };
                    box.Items.AddRange(cb.Items.ToArray());
                    box.SelectedIndex = cb.ListIndex - 1;
                    box.SelectedIndexChanged += (s, e) => { if (box.SelectedItem is string t && t != cb.Text) cb.Choose(t); };
                    item = box;
                }
                else
                {
                    var text = c.Caption != "" ? c.Caption : c.TooltipText;
                    item = menu ? new ToolStripMenuItem(text) : (ToolStripItem)new ToolStripButton(text);
                    item.Click += (s, e) => c.Execute();
                }
                item.Enabled = c.Enabled;
                item.ToolTipText = c.TooltipText;
                items.Add(item);
            }
        }
    }
}
