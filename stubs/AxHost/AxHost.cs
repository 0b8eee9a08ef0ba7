// Stand-in for System.Windows.Forms.AxHost, whose Mono version cannot host a control (no COM here).
// Compiled into each wrapper (AxVSPrinter, AxVSPDF) in the wrapper's own namespace. It creates the managed class
// whose [Guid] is the wrapper's CLSID, hands it to the wrapper as its ocx, and connects its events.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Runtime.InteropServices;
using System.Runtime.InteropServices.ComTypes;
using System.Text;
using System.Windows.Forms;

#if AXVSPDFLIB
namespace AxVSPDFLib
#else
namespace AxVSPrinter7Lib
#endif
{
    public abstract class AxHost : Control, ISupportInitialize {
        private static readonly Dictionary<Guid, Type> standIns = new Dictionary<Guid, Type>();
        private object instance;

        protected AxHost(string clsid) {
            Type t = FindStandIn(new Guid(clsid));
            if (t == null) return;
            instance = Activator.CreateInstance(t);
            AttachInterfaces();
            CreateSink();
            Control view = instance as Control;
            if (view != null) { view.Dock = DockStyle.Fill; Controls.Add(view); }
            else Visible = false;
        }

        private static Type FindStandIn(Guid clsid) {
            lock (standIns) {
                Type t;
                if (standIns.TryGetValue(clsid, out t)) return t;
                byte[] key = Encoding.ASCII.GetBytes(clsid.ToString());
                string[] dirs = { AppDomain.CurrentDomain.BaseDirectory, Path.GetDirectoryName(new Uri(typeof(AxHost).Assembly.CodeBase).LocalPath) };
                IEnumerable<string> files = AppDomain.CurrentDomain.GetAssemblies().Where(a => !a.IsDynamic && !a.GlobalAssemblyCache).Select(a => a.Location)
                    .Concat(dirs.Distinct().Where(Directory.Exists).SelectMany(d => Directory.GetFiles(d, "*.dll")));
                foreach (string file in files.Where(f => f.Length > 0).Distinct()) {
                    if (!Holds(File.ReadAllBytes(file), key)) continue;
                    try {
                        string name = AssemblyName.GetAssemblyName(file).FullName;
                        Assembly a = AppDomain.CurrentDomain.GetAssemblies().FirstOrDefault(x => x.FullName == name) ?? Assembly.LoadFrom(file);
                        t = a.GetTypes().FirstOrDefault(x => x.IsClass && !x.IsAbstract && !x.IsImport && x.IsDefined(typeof(GuidAttribute), false) && x.GUID == clsid);
                    }
                    catch (Exception) { }
                    if (t != null) break;
                }
                return standIns[clsid] = t;
            }
        }

        // ASCII search for the GUID text of a [Guid] attribute, ignoring case.
        private static bool Holds(byte[] data, byte[] key) {
            for (int i = 0; i <= data.Length - key.Length; i++) {
                int j = 0;
                while (j < key.Length && (data[i + j] | 0x20) == key[j]) j++;
                if (j == key.Length) return true;
            }
            return false;
        }

        public object GetOcx() { return instance; }
        protected bool PropsValid() { return instance != null; }
        protected virtual void AttachInterfaces() { }
        protected virtual void CreateSink() { }
        protected virtual void DetachSink() { }
        protected void SetAboutBoxDelegate(AboutBoxDelegate d) { }

        [Browsable(false)]
        [DefaultValue(null)]
        public System.Windows.Forms.AxHost.State OcxState { get; set; }

        [Browsable(false)]
        [DefaultValue(null)]
        public ContainerControl ContainingControl { get; set; }

        public new virtual bool Enabled { get { return base.Enabled; } set { base.Enabled = value; } }

        public void BeginInit() { }
        public void EndInit() { }

        protected override void Dispose(bool disposing) {
            if (disposing && instance != null) {
                DetachSink();
                instance = null;
            }
            base.Dispose(disposing);
        }

        private static readonly KnownColor[] sysColors = {
            KnownColor.ScrollBar, KnownColor.Desktop, KnownColor.ActiveCaption, KnownColor.InactiveCaption, KnownColor.Menu,
            KnownColor.Window, KnownColor.WindowFrame, KnownColor.MenuText, KnownColor.WindowText, KnownColor.ActiveCaptionText,
            KnownColor.ActiveBorder, KnownColor.InactiveBorder, KnownColor.AppWorkspace, KnownColor.Highlight, KnownColor.HighlightText,
            KnownColor.Control, KnownColor.ControlDark, KnownColor.GrayText, KnownColor.ControlText, KnownColor.InactiveCaptionText,
            KnownColor.ControlLightLight, KnownColor.ControlDarkDark, KnownColor.ControlLight, KnownColor.InfoText, KnownColor.Info,
            KnownColor.Control, KnownColor.HotTrack, KnownColor.GradientActiveCaption, KnownColor.GradientInactiveCaption,
            KnownColor.MenuHighlight, KnownColor.MenuBar };

        protected static Color GetColorFromOleColor(uint color) {
            if ((color & 0x80000000) != 0 && (color & 0xFFFFFF) < sysColors.Length) return Color.FromKnownColor(sysColors[color & 0xFFFFFF]);
            return Color.FromArgb((int)(color & 0xFF), (int)((color >> 8) & 0xFF), (int)((color >> 16) & 0xFF));
        }

        protected static uint GetOleColorFromColor(Color color) {
            int i = color.IsSystemColor ? Array.IndexOf(sysColors, color.ToKnownColor()) : -1;
            if (i >= 0) return 0x80000000u | (uint)i;
            return (uint)(color.R | color.G << 8 | color.B << 16);
        }

        protected static object GetIPictureFromPicture(Image image) { return image == null ? null : new OlePicture(image); }

        protected static Image GetPictureFromIPicture(object picture) {
            PropertyInfo p = picture == null ? null : picture.GetType().GetProperty("Image");
            return p == null ? null : (Image)p.GetValue(picture, null);
        }

        protected static object GetIFontFromFont(Font font) {
            if (font == null) return null;
            return new OleFont { Name = font.Name, Size = (decimal)font.SizeInPoints, Bold = font.Bold, Italic = font.Italic, Underline = font.Underline, Strikethrough = font.Strikeout };
        }

        protected static Font GetFontFromIFont(object font) {
            stdole.IFontDisp f = font as stdole.IFontDisp;
            if (f == null) return null;
            FontStyle style = (f.Bold ? FontStyle.Bold : 0) | (f.Italic ? FontStyle.Italic : 0) | (f.Underline ? FontStyle.Underline : 0) | (f.Strikethrough ? FontStyle.Strikeout : 0);
            return new Font(f.Name, (float)f.Size, style);
        }

        // An OLE picture holding a managed image; the stand-ins read its Image.
        private sealed class OlePicture : stdole.IPictureDisp {
            public OlePicture(Image image) { Image = image; }
            public Image Image { get; private set; }
            public int Handle { get { throw new NotImplementedException(); } }
            public int hPal { get { throw new NotImplementedException(); } set { throw new NotImplementedException(); } }
            public short Type { get { return 1; } }
            public int Width { get { return (int)(Image.Width * 2540L / Math.Max(1, (int)Image.HorizontalResolution)); } }
            public int Height { get { return (int)(Image.Height * 2540L / Math.Max(1, (int)Image.VerticalResolution)); } }
            public void Render(int hdc, int x, int y, int cx, int cy, int xSrc, int ySrc, int cxSrc, int cySrc, IntPtr prcWBounds) { throw new NotImplementedException(); }
        }

        private sealed class OleFont : stdole.IFontDisp {
            public string Name { get; set; }
            public decimal Size { get; set; }
            public bool Bold { get; set; }
            public bool Italic { get; set; }
            public bool Underline { get; set; }
            public bool Strikethrough { get; set; }
            public short Weight { get { return (short)(Bold ? 700 : 400); } set { Bold = value >= 600; } }
            public short Charset { get; set; }
        }

        public delegate void AboutBoxDelegate();

        public enum ActiveXInvokeKind { MethodInvoke, PropertyGet, PropertySet }

        [AttributeUsage(AttributeTargets.Class, Inherited = false)]
        public sealed class ClsidAttribute : Attribute {
            public ClsidAttribute(string clsid) { Value = clsid; }
            public string Value { get; private set; }
        }

        public class InvalidActiveXStateException : Exception {
            public InvalidActiveXStateException(string name, ActiveXInvokeKind kind)
                : base("The control is not created, so " + name + " (" + kind + ") cannot be used.") { }
        }

        // Joins a sink to the source's connection point for the event interface (COM's Advise).
        public class ConnectionPointCookie {
            private IConnectionPoint point;
            private int cookie;

            public ConnectionPointCookie(object source, object sink, Type eventInterface) {
                Guid iid = eventInterface.GUID;
                ((IConnectionPointContainer)source).FindConnectionPoint(ref iid, out point);
                point.Advise(sink, out cookie);
            }

            public void Disconnect() {
                if (point == null) return;
                point.Unadvise(cookie);
                point = null;
            }
        }
    }
}
