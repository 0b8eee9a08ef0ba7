// Stand-in for the Visual Studio .NET 2003 IDE as the add-in's host: it loads the add-in by path, creates
// the class whose ProgId is VSNETcodePrint2003.Connect and calls it as the IDE does.
//   IdeHost.exe <folder> [--open <file>[:<line>[-<last>]]] [--click "<caption path>"]... [--exit]
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Runtime.InteropServices;
using System.Windows.Forms;
using EnvDTE;
using Extensibility;

namespace IdeHost
{
    public class Ide
    {
        internal readonly Dte Dte;
        IDTExtensibility2 addin;
        AddInObj addInObj;
        public Ide(string folder) { Dte = new Dte(Path.GetFullPath(folder)); }
        public DTE DTE => Dte;

        // Loads the add-in (default: VSNetcodePrint2003.dll beside the host), then OnConnection and OnStartupComplete.
        public object Connect(string addinPath = null)
        {
            addinPath = Path.GetFullPath(addinPath ?? Path.Combine(Path.GetDirectoryName(typeof(Ide).Assembly.Location), "VSNetcodePrint2003.dll"));
            var name = AssemblyName.GetAssemblyName(addinPath).FullName;
            var asm = AppDomain.CurrentDomain.GetAssemblies().FirstOrDefault(a => a.FullName == name) ?? Assembly.LoadFrom(addinPath);
            var type = asm.GetTypes().First(t => t.GetCustomAttributes(typeof(ProgIdAttribute), false).Cast<ProgIdAttribute>().Any(a => a.Value == "VSNETcodePrint2003.Connect"));
            var obj = Activator.CreateInstance(type);
            addin = (IDTExtensibility2)obj;
            addInObj = new AddInObj(Dte, "VSNETcodePrint2003.Connect", obj, addinPath);
            Array custom = new object[0];
            addin.OnConnection(Dte, ext_ConnectMode.ext_cm_Startup, addInObj, ref custom);
            addInObj.Connected = true;
            addin.OnStartupComplete(ref custom);
            return obj;
        }

        // Opens the file (relative to the folder, or full) as the active document, the cursor on the line;
        // with a last line, the lines line..last are selected (start of the first to end of the last).
        public void Open(string file, int line = 1, int last = 0)
        {
            var path = Path.GetFullPath(Path.Combine(Dte.Sln.Folder, file));
            var item = (Item)Dte.Sln.FindProjectItem(path);
            var doc = item != null ? (Doc)item.Document : new Doc(Dte, null, path);
            doc.Sel.MoveToLineAndOffset(Math.Max(1, line), 1);
            if (last > 0) doc.Sel.MoveToLineAndOffset(last, int.MaxValue, true);
            doc.Activate();
        }

        // Clicks a control by the captions from the menu bar down ("VS.NetcodePrint/Preview/Current Solution"),
        // or "<toolbar name>/<caption>"; "<toolbar name>/<combo caption>/<item>" chooses an item of a combo box.
        public void Click(string captionPath)
        {
            Ctl c;
            try { c = Dte.Bars.Find(captionPath); }
            catch (ArgumentException) when (captionPath.Contains("/"))
            {
                int i = captionPath.LastIndexOf('/');
                var combo = Dte.Bars.Find(captionPath.Substring(0, i)) as Combo ?? throw new ArgumentException("No control " + captionPath);
                var value = combo.Items.FirstOrDefault(t => Bars.Plain(t) == Bars.Plain(captionPath.Substring(i + 1))) ?? throw new ArgumentException("No item " + captionPath);
                combo.Choose(value);
                return;
            }
            if (!c.Visible || !c.Enabled) throw new InvalidOperationException(captionPath + " cannot be clicked now");
            c.Execute();
        }

        public void Disconnect()
        {
            if (addin == null) return;
            Array custom = new object[0];
            var a = addin;
            addin = null;
            a.OnDisconnection(ext_DisconnectMode.ext_dm_HostShutdown, ref custom);
            addInObj.Connected = false;
            foreach (var w in Dte.Wins.List.ToList()) w.Close();
        }
    }

    static class Program
    {
        [STAThread]
        static int Main(string[] args)
        {
            if (args.Length == 0 || !Directory.Exists(args[0]))
            {
                Console.Error.WriteLine("usage: IdeHost.exe <folder> [--open <file>[:<line>[-<last>]]] [--click \"<caption path>\"]... [--exit]");
                return 2;
            }
            Application.EnableVisualStyles();
            var ide = new Ide(args[0]);
            string open = null;
            var clicks = new List<string>();
            bool exit = false;
            for (int i = 1; i < args.Length; i++)
            {
                if (args[i] == "--open" && i + 1 < args.Length) open = args[++i];
                else if (args[i] == "--click" && i + 1 < args.Length) clicks.Add(args[++i]);
                else if (args[i] == "--exit") exit = true;
                else { Console.Error.WriteLine("unknown argument " + args[i]); return 2; }
            }
            var window = new MainWindow(ide);
            ide.Connect();
            if (open != null)
            {
                var m = System.Text.RegularExpressions.Regex.Match(open, @"^(.+):(\d+)(?:-(\d+))?$");
                ide.Open(m.Success ? m.Groups[1].Value : open, m.Success ? int.Parse(m.Groups[2].Value) : 1, m.Groups[3].Success ? int.Parse(m.Groups[3].Value) : 0);
            }
            int rc = 0;
            window.Shown += (s, e) => window.BeginInvoke((Action)(() =>
            {
                try { foreach (var c in clicks) { Console.WriteLine("click " + c); ide.Click(c); } }
                catch (Exception ex) when (ex is ArgumentException || ex is InvalidOperationException) { Console.Error.WriteLine(ex.Message); rc = 1; exit = true; }
                if (exit) window.Close();
            }));
            window.FormClosed += (s, e) => ide.Disconnect();
            Application.Run(window);
            return rc;
        }
    }
}
