// Stand-in for the IDE's text editor objects (EnvDTE TextDocument, TextSelection, TextPoint, EditPoint,
// VirtualPoint) over a file's text. Nothing edits the text: SmartFormat leaves it as it is.
using System;
using System.Linq;
using EnvDTE;

namespace IdeHost
{
    public partial class Text : TextDocument
    {
        internal readonly Doc Doc;
        internal readonly string S;
        internal readonly int[] Starts;   // offset of each line's first character
        public Text(Doc doc, string s)
        {
            Doc = doc; S = s;
            var starts = new System.Collections.Generic.List<int> { 0 };
            for (int i = 0; i < s.Length; i++)
                if (s[i] == '\n' || (s[i] == '\r' && (i + 1 >= s.Length || s[i + 1] != '\n'))) starts.Add(i + 1);
            Starts = starts.ToArray();
        }
        internal int LineOf(int off) { int i = Array.BinarySearch(Starts, off); return i >= 0 ? i : ~i - 1; }
        internal int LineEnd(int line)    // 0-based line; offset of its end, before the line break
        {
            int e = line + 1 < Starts.Length ? Starts[line + 1] : S.Length;
            while (e > Starts[line] && (S[e - 1] == '\n' || S[e - 1] == '\r')) e--;
            return e;
        }
        internal int Offset(int line, int col)    // 1-based line and column, kept inside the text
        {
            line = Math.Max(1, Math.Min(line, Starts.Length)) - 1;
            return Math.Max(Starts[line], Math.Min(Starts[line] + col - 1, LineEnd(line)));
        }
        public DTE DTE => Doc.DTE;
        public Document Parent => Doc;
        public TextSelection Selection => Doc.Sel;
        public TextPoint StartPoint => new Pt(this, 0);
        public TextPoint EndPoint => new Pt(this, S.Length);
        public string Language { get => Doc.Language; set => throw new NotSupportedException(); }
        public string Type => "Text";
        public int IndentSize => Doc.IndentSize;
        public int TabSize => Doc.TabSize;
        public EditPoint CreateEditPoint(TextPoint TextPoint = null) => new Pt(this, TextPoint == null ? 0 : ((Pt)TextPoint).Off);
    }

    public partial class Pt : EditPoint, VirtualPoint
    {
        internal readonly Text T;
        internal int Off;
        public Pt(Text t, int off) { T = t; Off = off; }
        int L0 => T.LineOf(Off);
        public DTE DTE => T.DTE;
        public TextDocument Parent => T;
        public int Line => L0 + 1;
        public int LineCharOffset => Off - T.Starts[L0] + 1;
        public int AbsoluteCharOffset => Off + 1;
        public int DisplayColumn
        {
            get { int c = 1; for (int i = T.Starts[L0]; i < Off; i++) c = T.S[i] == '\t' ? ((c - 1) / T.TabSize + 1) * T.TabSize + 1 : c + 1; return c; }
        }
        public int VirtualCharOffset => LineCharOffset;
        public int VirtualDisplayColumn => DisplayColumn;
        public bool AtStartOfDocument => Off == 0;
        public bool AtEndOfDocument => Off >= T.S.Length;
        public bool AtStartOfLine => Off == T.Starts[L0];
        public bool AtEndOfLine => Off == T.LineEnd(L0);
        public int LineLength => T.LineEnd(L0) - T.Starts[L0];
        public bool EqualTo(TextPoint Point) => Off == ((Pt)Point).Off;
        public bool LessThan(TextPoint Point) => Off < ((Pt)Point).Off;
        public bool GreaterThan(TextPoint Point) => Off > ((Pt)Point).Off;
        public EditPoint CreateEditPoint() => new Pt(T, Off);
        public CodeElement get_CodeElement(vsCMElement Scope) => (T.Doc.Item?.FileCodeModel as Model)?.At(Line, LineCharOffset, Scope);
        public void CharLeft(int Count = 1) => Off = Step(Off, -Count);
        public void CharRight(int Count = 1) => Off = Step(Off, Count);
        internal int Step(int off, int n)    // a line break counts as one character
        {
            for (; n > 0 && off < T.S.Length; n--) off += T.S[off] == '\r' && off + 1 < T.S.Length && T.S[off + 1] == '\n' ? 2 : 1;
            for (; n < 0 && off > 0; n++) off -= T.S[off - 1] == '\n' && off > 1 && T.S[off - 2] == '\r' ? 2 : 1;
            return off;
        }
        public void StartOfLine() => Off = T.Starts[L0];
        public void EndOfLine() => Off = T.LineEnd(L0);
        public void StartOfDocument() => Off = 0;
        public void EndOfDocument() => Off = T.S.Length;
        public void LineUp(int Count = 1) => Off = T.Offset(Line - Count, LineCharOffset);
        public void LineDown(int Count = 1) => Off = T.Offset(Line + Count, LineCharOffset);
        public void MoveToPoint(TextPoint Point) => Off = ((Pt)Point).Off;
        public void MoveToLineAndOffset(int Line, int Offset) => Off = T.Offset(Line, Offset);
        public void MoveToAbsoluteOffset(int Offset) => Off = Math.Max(0, Math.Min(Offset - 1, T.S.Length));
        public string GetText(object PointOrCount)
        {
            int other = PointOrCount is Pt p ? p.Off : Step(Off, Convert.ToInt32(PointOrCount));
            return T.S.Substring(Math.Min(Off, other), Math.Abs(Off - other));
        }
        public string GetLines(int Start, int ExclusiveEnd)
        {
            int a = T.Offset(Start, 1), b = T.LineEnd(Math.Max(0, Math.Min(ExclusiveEnd - 1, T.Starts.Length) - 1));
            return b > a ? T.S.Substring(a, b - a) : "";
        }
        public void SmartFormat(TextPoint Point) { }
        public bool ReadOnly(object PointOrCount) => T.Doc.ReadOnly;
    }

    // The selection of a document: an anchor and an active point; a move without Extend collapses it.
    public partial class Sel : TextSelection
    {
        internal readonly Text T;
        readonly Pt anchor, active;
        public Sel(Text t) { T = t; anchor = new Pt(t, 0); active = new Pt(t, 0); }
        void Move(Action<Pt> move, bool extend) { move(active); if (!extend) anchor.Off = active.Off; }
        Pt Top => anchor.Off <= active.Off ? anchor : active;
        Pt Bottom => anchor.Off <= active.Off ? active : anchor;
        public DTE DTE => T.DTE;
        public TextDocument Parent => T;
        public VirtualPoint ActivePoint => active;
        public VirtualPoint AnchorPoint => anchor;
        public VirtualPoint TopPoint => Top;
        public VirtualPoint BottomPoint => Bottom;
        public int TopLine => Top.Line;
        public int BottomLine => Bottom.Line;
        public int CurrentLine => active.Line;
        public int CurrentColumn => active.LineCharOffset;
        public int AnchorColumn => anchor.LineCharOffset;
        public bool IsEmpty => anchor.Off == active.Off;
        public bool IsActiveEndGreater => active.Off > anchor.Off;
        public string Text { get => Top.GetText(Bottom); set => throw new NotSupportedException("The stand-in does not edit text"); }
        public void CharLeft(bool Extend = false, int Count = 1) => Move(p => p.CharLeft(Count), Extend);
        public void CharRight(bool Extend = false, int Count = 1) => Move(p => p.CharRight(Count), Extend);
        public void LineUp(bool Extend = false, int Count = 1) => Move(p => p.LineUp(Count), Extend);
        public void LineDown(bool Extend = false, int Count = 1) => Move(p => p.LineDown(Count), Extend);
        public void StartOfLine(vsStartOfLineOptions Where = vsStartOfLineOptions.vsStartOfLineOptionsFirstColumn, bool Extend = false) => Move(p => p.StartOfLine(), Extend);
        public void EndOfLine(bool Extend = false) => Move(p => p.EndOfLine(), Extend);
        public void StartOfDocument(bool Extend = false) => Move(p => p.StartOfDocument(), Extend);
        public void EndOfDocument(bool Extend = false) => Move(p => p.EndOfDocument(), Extend);
        public void MoveToPoint(TextPoint Point, bool Extend = false) => Move(p => p.MoveToPoint(Point), Extend);
        public void MoveToLineAndOffset(int Line, int Offset, bool Extend = false) => Move(p => p.MoveToLineAndOffset(Line, Offset), Extend);
        public void MoveToAbsoluteOffset(int Offset, bool Extend = false) => Move(p => p.MoveToAbsoluteOffset(Offset), Extend);
        public void MoveTo(int Line, int Column, bool Extend = false) => MoveToLineAndOffset(Line, Column, Extend);
        public void GotoLine(int Line, bool Select = false)
        {
            MoveToLineAndOffset(Line, 1);
            if (Select) Move(NextLine, true);
        }
        static void NextLine(Pt p) { int l = p.Line; p.LineDown(); if (p.Line == l) p.EndOfLine(); else p.StartOfLine(); }
        public void SelectLine() { StartOfLine(); Move(NextLine, true); }
        public void SelectAll() { StartOfDocument(); EndOfDocument(true); }
        public void Collapse() => anchor.Off = active.Off;
        public void Cancel() => Collapse();
        public void SwapAnchor() { int a = anchor.Off; anchor.Off = active.Off; active.Off = a; }
        public void SmartFormat() { }
    }
}
