// Stand-in for the IDE's command bars (Microsoft.VisualStudio.CommandBars, which the IDE hosts): the menu
// bar and toolbars the add-in builds, with their controls and Click / Change events.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using System.Reflection;
using EnvDTE;
using Microsoft.VisualStudio.CommandBars;

namespace IdeHost
{
    public partial class Bars : CommandBars
    {
        internal readonly List<Bar> List = new List<Bar>();
        internal bool Dirty = true;    // the window rebuilds its menu and toolbars when set
        /// <summary>
        /// The collection starts with one visible bar named MenuBar, which Find and the integer
        /// indexer treat as bar 1; the IDE's collection also holds its built-in toolbars and
        /// context menus.
        /// </summary>
        public Bars() { List.Add(new Bar(this, "MenuBar", MsoBarPosition.msoBarTop) { visible = true }); }
        public CommandBar this[object Index] => Index is string s
            ? List.FirstOrDefault(b => string.Equals(b.Name, s, StringComparison.OrdinalIgnoreCase)) ?? throw new ArgumentException("No command bar " + s)
            : List[Convert.ToInt32(Index) - 1];
        public int Count => List.Count;
        public IEnumerator GetEnumerator() => List.ToList().GetEnumerator();
        public CommandBar Add(object Name = null, object Position = null, object MenuBar = null, object Temporary = null)
        {
            var b = new Bar(this, Name as string ?? "Custom " + (List.Count + 1), Position is MsoBarPosition p ? p : Position is int i ? (MsoBarPosition)i : MsoBarPosition.msoBarFloating);
            List.Add(b); Dirty = true;
            return b;
        }
        internal Ctl Find(string path)
        {
            var parts = path.Split('/').Select(Plain).ToArray();
            var bar = List.Skip(1).FirstOrDefault(b => Plain(b.Name) == parts[0]);
            IEnumerable<Ctl> ctls = bar != null ? bar.Ctls.List : List[0].Ctls.List;
            Ctl c = null;
            foreach (var part in bar != null ? parts.Skip(1) : parts)
            {
                c = ctls?.FirstOrDefault(x => Plain(x.Caption) == part || (x.Caption == "" && Plain(x.TooltipText) == part));
                if (c == null) throw new ArgumentException("No control '" + part + "' in '" + path + "'");
                ctls = (c as Popup)?.Sub.Ctls.List;
            }
            return c;
        }
        internal static string Plain(string caption) => (caption ?? "").Replace("&", "").Trim().ToLowerInvariant();
    }

    public partial class Bar : CommandBar
    {
        internal readonly Bars Owner;
        internal readonly Ctls Ctls;
        internal bool visible;
        string name;
        public Bar(Bars owner, string name, MsoBarPosition position) { Owner = owner; this.name = name; Position = position; Ctls = new Ctls(this); }
        public string Name { get => name; set { name = value; Owner.Dirty = true; } }
        public string NameLocal { get => throw new NotImplementedException(); set => throw new NotImplementedException(); }
        public CommandBarControls Controls => Ctls;
        public bool Visible { get => visible; set { visible = value; Owner.Dirty = true; } }
        public bool Enabled { get; set; } = true;
        public MsoBarPosition Position { get; set; }
        public int RowIndex { get; set; }
        public int Left { get; set; }
        public int Top { get; set; }
        public int Width { get; set; }
        public int Height { get; set; }
        public int Index => Owner.List.IndexOf(this) + 1;
        public MsoBarType Type => Name == "MenuBar" ? MsoBarType.msoBarTypeMenuBar : MsoBarType.msoBarTypeNormal;
        public object Parent => Owner;
        public void Delete() { Owner.List.Remove(this); Owner.Dirty = true; }
    }

    public partial class Ctls : CommandBarControls
    {
        internal readonly Bar Bar;
        internal readonly List<Ctl> List = new List<Ctl>();
        public Ctls(Bar bar) { Bar = bar; }
        public CommandBarControl this[object Index] => Index is string s
            ? List.FirstOrDefault(c => Bars.Plain(c.Caption) == Bars.Plain(s)) ?? throw new ArgumentException("No control " + s)
            : List[Convert.ToInt32(Index) - 1];
        public int Count => List.Count;
        public CommandBar Parent => Bar;
        public IEnumerator GetEnumerator() => List.ToList().GetEnumerator();
        /// <summary>
        /// Id and Temporary are ignored here, so every control is a new custom one; in Office, an
        /// Id adds the built-in control with that Id.
        /// </summary>
        public CommandBarControl Add(object Type = null, object Id = null, object Parameter = null, object Before = null, object Temporary = null)
        {
            var type = Type == null || Type == System.Type.Missing ? MsoControlType.msoControlButton : (MsoControlType)Convert.ToInt32(Type);
            Ctl c = type == MsoControlType.msoControlPopup ? new Popup(this)
                : type == MsoControlType.msoControlComboBox || type == MsoControlType.msoControlDropdown || type == MsoControlType.msoControlEdit ? new Combo(this, type)
                : (Ctl)new Btn(this);
            if (Parameter is string p) c.Parameter = p;
            int at = Before == null || Before == System.Type.Missing ? List.Count : Math.Max(0, Math.Min(List.Count, Convert.ToInt32(Before) - 1));
            List.Insert(at, c); Bar.Owner.Dirty = true;
            return c;
        }
    }

    // What every control shares; a click runs Execute, which raises the control's events.
    public partial class Ctl : CommandBarControl
    {
        internal readonly Ctls Owner;
        internal readonly List<BarEvents> Listeners = new List<BarEvents>();
        string caption = "", tooltip = "";
        bool visible = true, enabled = true;
        public Ctl(Ctls owner, MsoControlType type) { Owner = owner; Type = type; }
        void Touch() => Owner.Bar.Owner.Dirty = true;
        public MsoControlType Type { get; }
        public string Caption { get => caption; set { caption = value ?? ""; Touch(); } }
        public string TooltipText { get => tooltip == "" ? caption.Replace("&", "") : tooltip; set { tooltip = value ?? ""; Touch(); } }
        public bool Visible { get => visible; set { visible = value; Touch(); } }
        public bool Enabled { get => enabled; set { enabled = value; Touch(); } }
        public string Parameter { get; set; } = "";
        public string Tag { get => throw new NotImplementedException(); set => throw new NotImplementedException(); }
        public string DescriptionText { get; set; } = "";
        public string OnAction { get => throw new NotImplementedException(); set => throw new NotImplementedException(); }
        public bool BeginGroup { get => throw new NotImplementedException(); set => throw new NotImplementedException(); }
        public int Width { get; set; }
        public int Height { get; set; }
        public int Id => throw new NotImplementedException();
        public int Index => Owner.List.IndexOf(this) + 1;
        public CommandBar Parent => Owner.Bar;
        public void Delete(object Temporary = null) { Owner.List.Remove(this); Touch(); }
        public virtual void Execute()
        {
            bool handled = false, cancel = false;
            foreach (var l in Listeners.ToList()) l.Raise(this, ref handled, ref cancel);
        }
    }

    public partial class Btn : Ctl, CommandBarButton
    {
        public Btn(Ctls owner) : base(owner, MsoControlType.msoControlButton) { }
        public int FaceId { get; set; }
        public MsoButtonState State { get => throw new NotImplementedException(); set => throw new NotImplementedException(); }
        public MsoButtonStyle Style { get => throw new NotImplementedException(); set => throw new NotImplementedException(); }
        public event _CommandBarButtonEvents_ClickEventHandler Click;
        public override void Execute()
        {
            bool cancel = false;
            Click?.Invoke(this, ref cancel);
            base.Execute();
        }
    }

    public partial class Combo : Ctl, CommandBarComboBox
    {
        internal readonly List<string> Items = new List<string>();
        string text = "";
        public Combo(Ctls owner, MsoControlType type) : base(owner, type) { }
        public MsoComboStyle Style { get; set; }
        public int DropDownWidth { get; set; }
        public int DropDownLines { get => throw new NotImplementedException(); set => throw new NotImplementedException(); }
        /// <summary>
        /// ListCount and get_List throw here, though the items are kept in Items; Office's combo
        /// box returns the item count and the item at a 1-based index.
        /// </summary>
        public int ListCount => throw new NotImplementedException();
        public string get_List(int Index) => throw new NotImplementedException();
        public void AddItem(string Text, object Index = null)
        {
            if (Index == null || Index == System.Type.Missing) Items.Add(Text); else Items.Insert(Convert.ToInt32(Index) - 1, Text);
            Owner.Bar.Owner.Dirty = true;
        }
        public void RemoveItem(int Index) => throw new NotImplementedException();
        public void Clear() { Items.Clear(); text = ""; Owner.Bar.Owner.Dirty = true; }
        public int ListIndex { get => Items.IndexOf(text) + 1; set => text = value >= 1 && value <= Items.Count ? Items[value - 1] : ""; }
        public string Text { get => text; set => text = value ?? ""; }
        public event _CommandBarComboBoxEvents_ChangeEventHandler Change;
        // A user's choice in the box: the text changes and Change is raised.
        internal void Choose(string value) { text = value; Change?.Invoke(this); }
    }

    public partial class Popup : Ctl, CommandBarPopup
    {
        internal readonly Bar Sub;
        public Popup(Ctls owner) : base(owner, MsoControlType.msoControlPopup) { Sub = new Bar(owner.Bar.Owner, "", MsoBarPosition.msoBarPopup); }
        public CommandBar CommandBar => Sub;
        public CommandBarControls Controls => Sub.Ctls;
    }
}
