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
            return Starts[line] + Math.Max(0, Math.Min(col - 1, LineEnd(line) - Starts[line]));
        }
        public DTE DTE => Doc.DTE;
        public Document Parent => Doc;
        public TextSelection Selection => Doc.Sel;
        public TextPoint StartPoint => new Pt(this, 0);
        public TextPoint EndPoint => new Pt(this, S.Length);
        /// <summary>
        /// Setting the language throws here, while EnvDTE's TextDocument lets a caller set it.
        /// </summary>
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
        /// <summary>
        /// This member and the other members of Pt, Sel and Win that throw NotImplementedException
        /// work in EnvDTE. Only the members with bodies can be used against this stub.
        /// </summary>
        public int AbsoluteCharOffset => throw new NotImplementedException();
        public int DisplayColumn => throw new NotImplementedException();
        public int VirtualCharOffset => throw new NotImplementedException();
        public int VirtualDisplayColumn => throw new NotImplementedException();
        public bool AtStartOfDocument => throw new NotImplementedException();
        public bool AtEndOfDocument => throw new NotImplementedException();
        public bool AtStartOfLine => throw new NotImplementedException();
        public bool AtEndOfLine => throw new NotImplementedException();
        public int LineLength => throw new NotImplementedException();
        public bool EqualTo(TextPoint Point) => throw new NotImplementedException();
        public bool LessThan(TextPoint Point) => throw new NotImplementedException();
        public bool GreaterThan(TextPoint Point) => throw new NotImplementedException();
        public EditPoint CreateEditPoint() => new Pt(T, Off);
        public CodeElement get_CodeElement(vsCMElement Scope) => throw new NotImplementedException();
        public void CharLeft(int Count = 1) => throw new NotImplementedException();
        public void CharRight(int Count = 1) => throw new NotImplementedException();
        internal int Step(int off, int n)    // a line break counts as one character
        {
            for (; n > 0 && off < T.S.Length; n--) off += T.S[off] == '\r' && off + 1 < T.S.Length && T.S[off + 1] == '\n' ? 2 : 1;
            for (; n < 0 && off > 0; n++) off -= T.S[off - 1] == '\n' && off > 1 && T.S[off - 2] == '\r' ? 2 : 1;
            return off;
        }
        public void StartOfLine() => throw new NotImplementedException();
        public void EndOfLine() => throw new NotImplementedException();
        public void StartOfDocument() => throw new NotImplementedException();
        public void EndOfDocument() => throw new NotImplementedException();
        public void LineUp(int Count = 1) => throw new NotImplementedException();
        public void LineDown(int Count = 1) => throw new NotImplementedException();
        public void MoveToPoint(TextPoint Point) => throw new NotImplementedException();
        public void MoveToLineAndOffset(int Line, int Offset) => Off = T.Offset(Line, Offset);
        public void MoveToAbsoluteOffset(int Offset) => throw new NotImplementedException();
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
        /// <summary>
        /// The empty body leaves the text unformatted, while EnvDTE's EditPoint.SmartFormat
        /// reformats the text between this point and the given one.
        /// </summary>
        public void SmartFormat(TextPoint Point) { }
        /// <summary>
        /// The argument is ignored and the whole document's flag is returned, while EnvDTE checks
        /// only the range given by the point or count.
        /// </summary>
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
        public VirtualPoint AnchorPoint => throw new NotImplementedException();
        public VirtualPoint TopPoint => Top;
        public VirtualPoint BottomPoint => Bottom;
        public int TopLine => throw new NotImplementedException();
        public int BottomLine => throw new NotImplementedException();
        public int CurrentLine => active.Line;
        public int CurrentColumn => active.LineCharOffset;
        public int AnchorColumn => throw new NotImplementedException();
        public bool IsEmpty => anchor.Off == active.Off;
        public bool IsActiveEndGreater => throw new NotImplementedException();
        /// <summary>
        /// Setting the text throws here, while EnvDTE's TextSelection replaces the selected text
        /// with the new value.
        /// </summary>
        public string Text { get => Top.GetText(Bottom); set => throw new NotSupportedException("The stand-in does not edit text"); }
        public void CharLeft(bool Extend = false, int Count = 1) => throw new NotImplementedException();
        public void CharRight(bool Extend = false, int Count = 1) => throw new NotImplementedException();
        public void LineUp(bool Extend = false, int Count = 1) => throw new NotImplementedException();
        public void LineDown(bool Extend = false, int Count = 1) => throw new NotImplementedException();
        public void StartOfLine(vsStartOfLineOptions Where = vsStartOfLineOptions.vsStartOfLineOptionsFirstColumn, bool Extend = false) => throw new NotImplementedException();
        public void EndOfLine(bool Extend = false) => throw new NotImplementedException();
        public void StartOfDocument(bool Extend = false) => throw new NotImplementedException();
        public void EndOfDocument(bool Extend = false) => throw new NotImplementedException();
        public void MoveToPoint(TextPoint Point, bool Extend = false) => throw new NotImplementedException();
        public void MoveToLineAndOffset(int Line, int Offset, bool Extend = false) => Move(p => p.MoveToLineAndOffset(Line, Offset), Extend);
        public void MoveToAbsoluteOffset(int Offset, bool Extend = false) => throw new NotImplementedException();
        public void MoveTo(int Line, int Column, bool Extend = false) => throw new NotImplementedException();
        public void GotoLine(int Line, bool Select = false) => throw new NotImplementedException();
        public void SelectLine() => throw new NotImplementedException();
        public void SelectAll() => throw new NotImplementedException();
        public void Collapse() => throw new NotImplementedException();
        public void Cancel() => throw new NotImplementedException();
        public void SwapAnchor() => throw new NotImplementedException();
        /// <summary>
        /// The empty body leaves the selection unformatted, while EnvDTE's
        /// TextSelection.SmartFormat reformats the selected lines.
        /// </summary>
        public void SmartFormat() { }
    }
}
