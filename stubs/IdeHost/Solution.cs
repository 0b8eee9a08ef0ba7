// Stand-in for the Visual Studio .NET 2003 IDE's automation model (EnvDTE), which cannot be had here:
// the DTE over a folder of sources. The folder is the solution, each *.vbproj / *.csproj / *.vjsproj in it
// or below is a project, the files beside it are its items; so is each folder with a Web.config and no
// project file (a web site). Members the add-in never calls are in NotCalled.cs.
using System;
using System.Collections;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Reflection;
using EnvDTE;

namespace IdeHost
{
    public partial class Dte : DTE, _DTE
    {
        internal readonly Sln Sln;
        internal readonly Bars Bars = new Bars();
        internal readonly Wins Wins;
        internal Doc Active;
        public Dte(string folder) { Sln = new Sln(this, folder); Wins = new Wins(this); UndoContext = new Undo(this); }
        public string Name => "Microsoft Development Environment";
        public string Version => "7.10";
        public string FullName => typeof(Dte).Assembly.Location;
        public DTE DTE => this;
        public DTE Application => this;
        public Solution Solution => Sln;
        public object CommandBars => Bars;
        public Events Events { get; } = new Evts();
        public Windows Windows => Wins;
        public UndoContext UndoContext { get; }
        public Document ActiveDocument => Active;
        // What Solution Explorer would have selected: the active document's project, else every project.
        public object ActiveSolutionProjects => Active?.Item != null ? new object[] { Active.Item.ContainingProject } : Sln.Projs.Cast<object>().ToArray();
        public SelectedItems SelectedItems => new SelItems(this);    // the active document's item
        /// <summary>
        /// Only the TextEditor pages of these four languages are served here, each with the one
        /// property IndentSize fixed at 4. In the IDE these pages also carry TabSize, InsertTabs
        /// and other settings taken from the user's options, and other categories exist too.
        /// </summary>
        public Properties get_Properties(string Category, string Page)
        {
            if (Category == "TextEditor" && new[] { "Basic", "CSharp", "Visual JSharp", "HTML/XML" }.Contains(Page))
                return new Props(this, "IndentSize", 4);
            throw new ArgumentException("No properties page " + Category + "/" + Page);
        }
    }

    [DefaultMember("Item")]
    public partial class Props : Properties
    {
        readonly List<Prop> list = new List<Prop>();
        public Props(DTE dte, params object[] nameValues)
        {
            DTE = dte;
            for (int i = 0; i < nameValues.Length; i += 2) list.Add(new Prop(this, (string)nameValues[i], nameValues[i + 1]));
        }
        public DTE DTE { get; }
        public object Parent => DTE;
        public int Count => list.Count;
        public Property Item(object index) => index is string s
            ? list.FirstOrDefault(p => string.Equals(p.Name, s, StringComparison.OrdinalIgnoreCase)) ?? throw new ArgumentException("No property " + s)
            : list[Convert.ToInt32(index) - 1];
        public IEnumerator GetEnumerator() => list.GetEnumerator();
    }

    public partial class Prop : Property
    {
        public Prop(Props parent, string name, object value) { Parent = parent; Name = name; Value = value; }
        public string Name { get; }
        public object Value { get; set; }
        public Properties Parent { get; }
        public Properties Collection => Parent;
        public DTE DTE => Parent.DTE;
    }

    [DefaultMember("Item")]
    public partial class Sln : Solution, Projects
    {
        internal readonly Dte Dte;
        internal readonly string Folder;
        internal readonly List<Proj> Projs;
        public Sln(Dte dte, string folder)
        {
            Dte = dte; Folder = folder;
            FullName = Directory.GetFiles(folder, "*.sln").FirstOrDefault() ?? Path.Combine(folder, Path.GetFileName(folder) + ".sln");
            Projs = Files(folder, true).Where(f => f.EndsWith(".vbproj") || f.EndsWith(".csproj") || f.EndsWith(".vjsproj")
                    || Path.GetFileName(f).Equals("Web.config", StringComparison.OrdinalIgnoreCase) && !Directory.GetFiles(Path.GetDirectoryName(f), "*.*proj").Any())
                .Select(f => new Proj(this, f.EndsWith("proj") ? f : Path.GetDirectoryName(f) + Path.DirectorySeparatorChar)).ToList();
        }
        // The files of a folder and below, without build output, hidden folders and (below the top) other projects.
        internal static IEnumerable<string> Files(string dir, bool all)
        {
            foreach (var f in Directory.GetFiles(dir).OrderBy(f => f, StringComparer.OrdinalIgnoreCase)) yield return f;
            foreach (var d in SubDirs(dir, !all)) foreach (var f in Files(d, all)) yield return f;
        }
        internal static IEnumerable<string> SubDirs(string dir, bool skipProjects) => Directory.GetDirectories(dir)
            .Where(d => !Path.GetFileName(d).StartsWith(".") && !new[] { "bin", "obj" }.Contains(Path.GetFileName(d).ToLowerInvariant()))
            .Where(d => !skipProjects || !Directory.GetFiles(d, "*.*proj").Any())
            .OrderBy(d => d, StringComparer.OrdinalIgnoreCase);
        public DTE DTE => Dte;
        public DTE Parent => Dte;
        public string FullName { get; }
        public string FileName => FullName;
        public bool IsOpen => true;
        public Projects Projects => this;
        public int Count => Projs.Count;
        public Project Item(object index) => index is string s
            ? Projs.FirstOrDefault(p => string.Equals(p.Name, s, StringComparison.OrdinalIgnoreCase) || p.UniqueName == s) ?? throw new ArgumentException("No project " + s)
            : Projs[Convert.ToInt32(index) - 1];
        public IEnumerator GetEnumerator() => Projs.GetEnumerator();
        public string Kind => "{96410B9F-3542-4A14-877F-BB8BE0F60BD8}";
        public ProjectItem FindProjectItem(string FileName)
        {
            var full = Path.GetFullPath(Path.Combine(Folder, FileName));
            return Projs.SelectMany(p => p.Items.All()).FirstOrDefault(i => string.Equals(i.Path, full, StringComparison.OrdinalIgnoreCase));
        }
    }

    public partial class Proj : Project
    {
        internal readonly Sln Sln;
        internal readonly Items Items;
        public Proj(Sln sln, string file)
        {
            Sln = sln; FullName = file;
            Items = new Items(this, this, Path.GetDirectoryName(file));
        }
        public string Name { get => FullName.EndsWith("proj") ? Path.GetFileNameWithoutExtension(FullName) : Path.GetFileName(FullName.TrimEnd(Path.DirectorySeparatorChar)); set => throw new NotSupportedException(); }
        public string FullName { get; }
        public string FileName => FullName;
        public string UniqueName => FullName.Substring(Sln.Folder.Length).TrimStart(Path.DirectorySeparatorChar);
        // A web site's FullName is its folder.
        public string Kind => FullName.EndsWith(".vbproj") ? "{F184B08F-C81C-45F6-A57F-5ABD9991F28F}" : FullName.EndsWith(".csproj") ? "{FAE04EC0-301F-11D3-BF4B-00C04F79EFBC}"
            : FullName.EndsWith(".vjsproj") ? "{E6FDF86B-F3D1-11D4-8576-0002A516ECE8}" : "{E24C65DC-7377-472B-9ABA-BC803B73C61A}";
        public DTE DTE => Sln.Dte;
        public Projects Collection => Sln;
        public ProjectItems ProjectItems => Items;
        public ProjectItem ParentProjectItem => throw new NotImplementedException();
    }

    [DefaultMember("Item")]
    public partial class Items : ProjectItems
    {
        readonly List<Item> list = new List<Item>();
        public Items(Proj project, object parent, string dir)
        {
            ContainingProject = project; Parent = parent;
            if (dir == null) return;
            foreach (var f in Directory.GetFiles(dir).OrderBy(f => f, StringComparer.OrdinalIgnoreCase))
                if (!new[] { "proj", ".user", ".sln", ".suo" }.Any(f.EndsWith) && !Path.GetFileName(f).StartsWith(".")) list.Add(new Item(this, f, false));
            foreach (var d in Sln.SubDirs(dir, true)) list.Add(new Item(this, d, true));
        }
        internal IEnumerable<Item> All() => list.SelectMany(i => new[] { i }.Concat(i.Children.All()));
        public object Parent { get; }
        public Project ContainingProject { get; }
        public DTE DTE => ContainingProject.DTE;
        public int Count => list.Count;
        public string Kind => "{6BB5F8EE-4483-11D3-8BCF-00C04F8EC28C}";
        public ProjectItem Item(object index) => index is string s
            ? list.FirstOrDefault(i => string.Equals(i.Name, s, StringComparison.OrdinalIgnoreCase)) ?? throw new ArgumentException("No item " + s)
            : list[Convert.ToInt32(index) - 1];
        public IEnumerator GetEnumerator() => list.GetEnumerator();
    }

    public partial class Item : ProjectItem
    {
        internal readonly string Path;
        internal readonly Items Children;
        readonly Items collection;
        Doc doc;
        Model model;
        public Item(Items collection, string path, bool folder)
        {
            this.collection = collection; Path = path;
            Children = new Items((Proj)collection.ContainingProject, this, folder ? path : null);
            Kind = folder ? "{6BB5F8EF-4483-11D3-8BCF-00C04F8EC28C}" : "{6BB5F8EE-4483-11D3-8BCF-00C04F8EC28C}";
        }
        internal bool IsFolder => Kind == "{6BB5F8EF-4483-11D3-8BCF-00C04F8EC28C}";
        public string Name { get => System.IO.Path.GetFileName(Path); set => throw new NotSupportedException(); }
        public string Kind { get; }
        /// <summary>
        /// The index is ignored and the one path is returned for any index, which matches FileCount
        /// being 1.
        /// </summary>
        public string get_FileNames(short index) => Path;
        public short FileCount => 1;
        public ProjectItems Collection => collection;
        public ProjectItems ProjectItems => Children;
        public Project ContainingProject => collection.ContainingProject;
        public DTE DTE => collection.DTE;
        public Document Document => IsFolder ? null : doc ?? (doc = new Doc((Dte)DTE, this, Path));
        /// <summary>
        /// This always throws here, unlike the IDE, which returns whether the item is open in the
        /// given view.
        /// </summary>
        public bool get_IsOpen(string ViewKind = "{FFFFFFFF-FFFF-FFFF-FFFF-FFFFFFFFFFFF}") => throw new NotImplementedException();
        public FileCodeModel FileCodeModel => model ?? (model = Model.For(this));
        public Project SubProject => throw new NotImplementedException();
        public object Object => throw new NotImplementedException();
    }

    // An open file: the text document with its selection (the cursor).
    public partial class Doc : Document
    {
        internal readonly Dte Dte;
        internal readonly Item Item;
        internal readonly Text Text;
        internal readonly Sel Sel;
        public Doc(Dte dte, Item item, string path)
        {
            Dte = dte; Item = item; FullName = System.IO.Path.GetFullPath(path);
            // The IDE's editor holds Windows line ends (CR LF), whatever the file on disk has.
            Text = new Text(this, System.Text.RegularExpressions.Regex.Replace(File.ReadAllText(FullName), "\r?\n", "\r\n"));
            Sel = new Sel(Text);
        }
        public string FullName { get; }
        public string Name => System.IO.Path.GetFileName(FullName);
        public string Path => System.IO.Path.GetDirectoryName(FullName) + System.IO.Path.DirectorySeparatorChar;
        public DTE DTE => Dte;
        public ProjectItem ProjectItem => Item;
        public object Selection => Sel;
        /// <summary>
        /// ModelKind is ignored and the text document is always returned, so callers asking for the
        /// "TextDocument" model get what the IDE would give.
        /// </summary>
        public object Object(string ModelKind = "") => Text;
        /// <summary>
        /// Setting ReadOnly throws in this stub. In the IDE the property can be set.
        /// </summary>
        public bool ReadOnly { get => (File.GetAttributes(FullName) & FileAttributes.ReadOnly) != 0; set => throw new NotSupportedException(); }
        public string Kind => "{8E7B96A8-E33D-11D0-A6D5-00C04FB67F6A}";
        public string Type => "Text";
        public string Language
        {
            get
            {
                switch (System.IO.Path.GetExtension(FullName).ToLowerInvariant())
                {
                    case ".vb": return "Basic";
                    case ".cs": return "CSharp";
                    case ".css": return "CSS";
                    case ".xml": case ".config": case ".xsd": case ".resx": return "XML";
                    case ".aspx": case ".ascx": case ".asmx": case ".htm": case ".html": return "HTML";
                    default: return "PlainText";
                }
            }
            set => throw new NotSupportedException();
        }
        public int IndentSize => 4;
        public int TabSize => 4;
        public void Activate() => Dte.Active = this;
        /// <summary>
        /// Save is ignored and no window is closed; the document only stops being the active one.
        /// In the IDE, Close closes the document's windows, saving or prompting according to Save.
        /// </summary>
        public void Close(vsSaveChanges Save = vsSaveChanges.vsSaveChangesPrompt) { if (Dte.Active == this) Dte.Active = null; }
    }

    [DefaultMember("Item")]
    public partial class SelItems : SelectedItems
    {
        readonly List<SelectedItem> list = new List<SelectedItem>();
        public SelItems(Dte dte) { DTE = dte; if (dte.Active?.Item != null) list.Add(new SelItem(this, dte.Active.Item)); }
        public DTE DTE { get; }
        public DTE Parent => DTE;
        public int Count => list.Count;
        public bool MultiSelect => throw new NotImplementedException();
        public SelectedItem Item(object index) => list[Convert.ToInt32(index) - 1];
        public IEnumerator GetEnumerator() => list.GetEnumerator();
    }

    public partial class SelItem : SelectedItem
    {
        public SelItem(SelItems collection, ProjectItem item) { Collection = collection; ProjectItem = item; }
        public SelectedItems Collection { get; }
        public ProjectItem ProjectItem { get; }
        public Project Project => null;
        public string Name => ProjectItem.Name;
        public DTE DTE => Collection.DTE;
    }

    public partial class Undo : UndoContext
    {
        public Undo(DTE dte) { DTE = dte; }
        public DTE DTE { get; }
        public DTE Parent => DTE;
        public bool IsOpen { get; private set; }
        public bool IsStrict => throw new NotImplementedException();
        public bool IsAborted => throw new NotImplementedException();
        // Nothing here edits a document (SmartFormat leaves the text as it is), so there is nothing to undo.
        public void Open(string Name, bool Strict = false) { if (IsOpen) throw new InvalidOperationException("Undo context already open"); IsOpen = true; }
        public void Close() => IsOpen = false;
        /// <summary>
        /// Aborting only marks the context closed, since no edit is recorded here. In the IDE,
        /// SetAborted rolls back the changes made since Open.
        /// </summary>
        public void SetAborted() => IsOpen = false;
    }

    public partial class AddInObj : AddIn
    {
        public AddInObj(DTE dte, string progId, object obj, string path) { DTE = dte; ProgID = progId; Object = obj; SatelliteDllPath = path; }
        public DTE DTE { get; }
        public string ProgID { get; }
        public string Name => ProgID;
        public string Guid => throw new NotImplementedException();
        public string Description { get => throw new NotImplementedException(); set => throw new NotImplementedException(); }
        public object Object { get; set; }
        public bool Connected { get; set; }
        public string SatelliteDllPath { get; }
    }

    public partial class Evts : Events
    {
        readonly SlnEvents sln = new SlnEvents();
        readonly ItemEvents items = new ItemEvents();
        /// <summary>
        /// The control must be this host's own Ctl: any other object fails the cast with
        /// InvalidCastException. The IDE takes any command bar control. Each call adds one more
        /// listener to the control, so every BarEvents returned is raised on a click.
        /// </summary>
        public CommandBarEvents get_CommandBarEvents(object CommandBarControl) { var e = new BarEvents(); ((Ctl)CommandBarControl).Listeners.Add(e); return e; }
        public SolutionEvents SolutionEvents => sln;
        public ProjectItemsEvents SolutionItemsEvents => items;
        public ProjectItemsEvents MiscFilesEvents => throw new NotImplementedException();
    }

    // The folder does not change while the host runs, so these events are never raised.
    public partial class SlnEvents : SolutionEvents
    {
        public event _dispSolutionEvents_OpenedEventHandler Opened;
        public event _dispSolutionEvents_BeforeClosingEventHandler BeforeClosing;
        public event _dispSolutionEvents_AfterClosingEventHandler AfterClosing;
        public event _dispSolutionEvents_QueryCloseSolutionEventHandler QueryCloseSolution;
        public event _dispSolutionEvents_RenamedEventHandler Renamed;
        public event _dispSolutionEvents_ProjectAddedEventHandler ProjectAdded;
        public event _dispSolutionEvents_ProjectRemovedEventHandler ProjectRemoved;
        public event _dispSolutionEvents_ProjectRenamedEventHandler ProjectRenamed;
    }

    public partial class ItemEvents : ProjectItemsEvents
    {
        public event _dispProjectItemsEvents_ItemAddedEventHandler ItemAdded;
        public event _dispProjectItemsEvents_ItemRemovedEventHandler ItemRemoved;
        public event _dispProjectItemsEvents_ItemRenamedEventHandler ItemRenamed;
    }

    public partial class BarEvents : CommandBarEvents
    {
        public event _dispCommandBarControlEvents_ClickEventHandler Click;
        internal void Raise(object control, ref bool handled, ref bool cancel) => Click?.Invoke(control, ref handled, ref cancel);
    }
}
