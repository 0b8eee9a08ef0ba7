// Stand-in for the VSPrinter 7 print/preview ActiveX control, which cannot be had here (no COM).
// It keeps the document as pages of drawn items in twips (1440 per inch), measures text with
// System.Drawing, raises the control's events through its connection point, paints the preview page,
// writes RTF or HTML on EndDoc when ExportFile is set, saves the document for the PDF stand-in (SaveDoc)
// and "prints" pages as text to the file named by VSPRINTER_PRINT_FILE (default <temp>/VSPrinter-print.txt).
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Net;
using System.Reflection;
using System.Runtime.InteropServices;
using System.Runtime.InteropServices.ComTypes;
using System.Text;
using System.Text.RegularExpressions;
using System.Windows.Forms;
using VSPrinter7Lib;

namespace VSPrinterStandIn {
    [Guid("a8561647-e93c-11d3-ac3b-ce6078f7b616")]
    public class VSPrinter : Control, IVSPrinter, IConnectionPointContainer, IConnectionPoint {
        // One drawn thing on a page: T text, L line, R rectangle, P picture, H raw HTML for an HTML export.
        sealed class Item {
            public char Kind; public double X, Y, W, H; public string Text, Font; public float Size, Pen;
            public FontStyle Style; public uint Color, Fill; public bool Filled; public short Angle; public Image Image;
        }

        static readonly CultureInfo inv = CultureInfo.InvariantCulture;
        static readonly Encoding utf8 = new UTF8Encoding(false);
        static readonly Graphics measure = Graphics.FromImage(new Bitmap(1, 1));
        static readonly StringFormat typo = new StringFormat(StringFormat.GenericTypographic) { FormatFlags = StringFormatFlags.MeasureTrailingSpaces | StringFormatFlags.NoWrap };
        readonly Dictionary<string, Font> fonts = new Dictionary<string, Font>();
        readonly List<List<Item>> pages = new List<List<Item>>();
        readonly Dictionary<int, _IVSPrinterEvents> sinks = new Dictionary<int, _IVSPrinterEvents>();
        readonly Dictionary<short, string> navBars = new Dictionary<short, string>();
        List<Item> page;
        bool docOpen, finishing;
        int cookies, column = 1, printFrom = 1, printTo = 1, previewPage = 1;
        double cx, cy, lineH, marginL = 1440, marginT = 1440, marginR = 1440, marginB = 1440, marginHdr = 720, marginFtr = 720;
        double indentL, indentR, indentF, spaceB, spaceA, colSpacing = 360, lineSpacing = 100, penWidth, x1, y1, x2, y2;
        short columns = 1, copies = 1;
        float paperW = 12240, paperH = 15840;
        ReadyStateSettings ready = ReadyStateSettings.rsEmpty;
        OrientationSettings orientation = OrientationSettings.orPortrait;
        PaperSizeSettings paperSize = PaperSizeSettings.pprLetter;

        public VSPrinter() {
            SetStyle(ControlStyles.AllPaintingInWmPaint | ControlStyles.OptimizedDoubleBuffer | ControlStyles.UserPaint | ControlStyles.ResizeRedraw, true);
            FontName = "Arial"; FontSize = 10; HdrFontName = "Arial"; HdrFontSize = 10; Header = Footer = ExportFile = AbortTextPage = DocName = "";
            Device = Printer; TableSep = "|;"; Zoom = 100; EmptyColor = 0x808080; BrushColor = 0xFFFFFF; Preview = true;
        }

        static Exception NI() { return new NotImplementedException(); }
        static double D(object o, double missing) { return o == null || o is Missing || o is DBNull ? missing : Convert.ToDouble(o, inv); }
        static Color C(uint ole) { return Color.FromArgb((int)(ole & 0xFF), (int)((ole >> 8) & 0xFF), (int)((ole >> 16) & 0xFF)); }

        // ---- events (the control's connection point for _IVSPrinterEvents) ----
        void IConnectionPointContainer.EnumConnectionPoints(out IEnumConnectionPoints ppEnum) { throw NI(); }
        void IConnectionPointContainer.FindConnectionPoint(ref Guid riid, out IConnectionPoint ppCP) {
            if (riid != typeof(_IVSPrinterEvents).GUID) throw new COMException("No such connection point", unchecked((int)0x80040200));
            ppCP = this;
        }
        void IConnectionPoint.GetConnectionInterface(out Guid pIID) { pIID = typeof(_IVSPrinterEvents).GUID; }
        void IConnectionPoint.GetConnectionPointContainer(out IConnectionPointContainer ppCPC) { ppCPC = this; }
        /// <summary>
        /// A sink that does not implement _IVSPrinterEvents fails the cast with
        /// InvalidCastException. The COM connection point contract calls for
        /// CONNECT_E_CANNOTCONNECT in that case.
        /// </summary>
        void IConnectionPoint.Advise(object pUnkSink, out int pdwCookie) { pdwCookie = ++cookies; sinks[pdwCookie] = (_IVSPrinterEvents)pUnkSink; }
        void IConnectionPoint.Unadvise(int dwCookie) { sinks.Remove(dwCookie); }
        /// <summary>
        /// EnumConnections throws NotImplementedException here. A COM connection point is expected
        /// to return an enumerator over its advised sinks. EnumConnectionPoints on the container
        /// throws the same way.
        /// </summary>
        void IConnectionPoint.EnumConnections(out IEnumConnections ppEnum) { throw NI(); }

        // As across COM, a handler's failure goes back to the control, which carries on.
        void Raise(Action<_IVSPrinterEvents> e) {
            foreach (_IVSPrinterEvents s in sinks.Values.ToList()) {
                try { e(s); } catch (Exception ex) { Console.Error.WriteLine("VSPrinter event handler failed: " + ex); }
            }
        }

        void SetReady(ReadyStateSettings s) { if (ready != s) { ready = s; Raise(e => e.ReadyStateChange((int)s)); } }

        // ---- fonts and measuring ----
        public string FontName { get; set; }
        public float FontSize { get; set; }
        public bool FontBold { get; set; }
        public bool FontItalic { get; set; }
        public bool FontStrikethru { get; set; }
        public bool FontUnderline { get; set; }
        public uint TextColor { get; set; }
        public string HdrFontName { get; set; }
        public float HdrFontSize { get; set; }
        public bool HdrFontBold { get; set; }
        public bool HdrFontItalic { get; set; }
        public bool HdrFontStrikethru { get; set; }
        public bool HdrFontUnderline { get; set; }
        public uint HdrColor { get; set; }

        static FontStyle Style(bool b, bool i, bool u, bool s) { return (b ? FontStyle.Bold : 0) | (i ? FontStyle.Italic : 0) | (u ? FontStyle.Underline : 0) | (s ? FontStyle.Strikeout : 0); }
        FontStyle TextStyle { get { return Style(FontBold, FontItalic, FontUnderline, FontStrikethru); } }

        Font GetFont(string name, float size, FontStyle style) {
            string key = name + "|" + size.ToString(inv) + "|" + (int)style;
            Font f;
            if (!fonts.TryGetValue(key, out f)) fonts[key] = f = new Font(name, size > 0 ? size : 10, style, GraphicsUnit.Point);
            return f;
        }
        Font CurFont { get { return GetFont(FontName, FontSize, TextStyle); } }
        static double Width(string s, Font f) { return s.Length == 0 ? 0 : measure.MeasureString(s, f, PointF.Empty, typo).Width * 1440 / measure.DpiX; }
        double LineHeight(Font f) { return f.GetHeight(1440f) * (lineSpacing > 0 ? lineSpacing : 100) / 100; }
        static string[] Lines(string s) { return (s ?? "").Replace("\r\n", "\n").Replace('\r', '\n').Split('\n'); }

        public double get_TextWidth(string text) { Font f = CurFont; return Lines(text).Max(l => Width(l, f)); }
        public double get_TextHeight(string text) { return Lines(text).Length * LineHeight(CurFont); }
        public double TextWid { get; private set; }
        public double TextHei { get; private set; }
        public string CalcText { set { TextWid = get_TextWidth(value); TextHei = get_TextHeight(value); } }
        public string CalcParagraph {
            set {
                List<string> l = Wrap(value, ColRight - indentR - ColLeft - indentL, ColRight - indentR - ColLeft - indentL);
                TextWid = l.Max(s => Width(s, CurFont)); TextHei = l.Count * LineHeight(CurFont);
            }
        }

        // Splits text into lines that fit: the first in firstWidth, the others in width.
        List<string> Wrap(string text, double firstWidth, double width) {
            var result = new List<string>();
            Font f = CurFont;
            foreach (string hard in Lines(text)) {
                string cur = "";
                foreach (string word in Regex.Split(hard, @"(?<=\s)(?=\S)")) {
                    if (cur.Length > 0 && Width(cur + word.TrimEnd(), f) > (result.Count == 0 ? firstWidth : width)) { result.Add(cur); cur = ""; }
                    cur += word;
                }
                result.Add(cur);
            }
            return result;
        }

        // ---- page layout ----
        public double PageWidth { get { return orientation == OrientationSettings.orLandscape ? paperH : paperW; } set { throw NI(); } }
        /// <summary>
        /// The PageWidth and PageHeight setters throw here. PaperWidth and PaperHeight throw both
        /// ways, unlike the control, which reads and sets paper dimensions in twips. Here the size
        /// changes only through PaperSize, and custom sizes cannot be set, because pprUser leaves
        /// the last size in place.
        /// </summary>
        public double PageHeight { get { return orientation == OrientationSettings.orLandscape ? paperW : paperH; } set { throw NI(); } }
        public float PaperWidth { get { throw NI(); } set { throw NI(); } }
        public float PaperHeight { get { throw NI(); } set { throw NI(); } }
        public OrientationSettings Orientation { get { return orientation; } set { orientation = value; } }
        public PaperSizeSettings PaperSize {
            get { return paperSize; }
            set {
                paperSize = value;
                switch (value) {
                    case PaperSizeSettings.pprLegal: paperW = 12240; paperH = 20160; break;
                    case PaperSizeSettings.pprA3: paperW = 16838; paperH = 23811; break;
                    case PaperSizeSettings.pprA4: paperW = 11906; paperH = 16838; break;
                    case PaperSizeSettings.pprA5: paperW = 8391; paperH = 11906; break;
                    case PaperSizeSettings.pprUser: break;
                    default: paperW = 12240; paperH = 15840; break;
                }
            }
        }
        public object MarginLeft { get { return marginL; } set { marginL = D(value, marginL); } }
        public object MarginTop { get { return marginT; } set { marginT = D(value, marginT); } }
        public object MarginRight { get { return marginR; } set { marginR = D(value, marginR); } }
        public object MarginBottom { get { return marginB; } set { marginB = D(value, marginB); } }
        public object MarginHeader { get { return marginHdr; } set { marginHdr = D(value, marginHdr); } }
        public object MarginFooter { get { return marginFtr; } set { marginFtr = D(value, marginFtr); } }
        public object IndentLeft { get { return indentL; } set { indentL = D(value, 0); } }
        /// <summary>
        /// IndentRight, IndentFirst, SpaceBefore and ColumnSpacing throw in this stub, unlike the
        /// control, where they are readable and writable layout settings. Their fields indentR,
        /// indentF, spaceB and colSpacing keep their starting values of 0, 0, 0 and 360 twips, and
        /// Paragraph, Wrap and the column math still use those values.
        /// </summary>
        public object IndentRight { get { throw NI(); } set { throw NI(); } }
        public object IndentFirst { get { throw NI(); } set { throw NI(); } }
        public object SpaceBefore { get { throw NI(); } set { throw NI(); } }
        public object SpaceAfter { get { return spaceA; } set { spaceA = D(value, 0); } }
        public object LineSpacing { get { return lineSpacing; } set { lineSpacing = D(value, 100); } }
        public object ColumnSpacing { get { throw NI(); } set { throw NI(); } }
        public short Columns { get { return columns; } set { columns = Math.Max((short)1, value); column = Math.Min(column, columns); } }
        public short CurrentColumn { get { return (short)column; } set { column = Math.Max(1, Math.Min(value, (int)columns)); } }
        public short CurrentLine { get; set; }
        public short CurrentPage { get { return (short)(page == null ? pages.Count : pages.IndexOf(page) + 1); } }
        public short PageCount { get { return (short)pages.Count; } }
        public object CurrentX { get { return cx; } set { cx = D(value, cx); } }
        public object CurrentY { get { return cy; } set { cy = D(value, cy); lineH = 0; } }
        public object X1 { get { return x1; } set { x1 = D(value, x1); } }
        public object Y1 { get { return y1; } set { y1 = D(value, y1); } }
        public object X2 { get { return x2; } set { x2 = D(value, x2); } }
        public object Y2 { get { return y2; } set { y2 = D(value, y2); } }
        public TextAlignSettings TextAlign { get; set; }
        public short TextAngle { get; set; }
        public PageBorderSettings PageBorder { get; set; }
        public string Header { get; set; }
        public string Footer { get; set; }

        double ColWidth { get { return (PageWidth - marginL - marginR - (columns - 1) * colSpacing) / columns; } }
        double ColLeft { get { return marginL + (column - 1) * (ColWidth + colSpacing); } }
        double ColRight { get { return ColLeft + ColWidth; } }
        double Bottom { get { return PageHeight - marginB; } }

        public void GetMargins() { x1 = ColLeft; y1 = marginT; x2 = ColRight; y2 = Bottom; }

        // ---- the document ----
        public void StartDoc() {
            pages.Clear(); page = null; docOpen = true; previewPage = 1;
            SetReady(ReadyStateSettings.rsBusy);
            Raise(e => e.StartDoc());
            StartPage();
        }

        void StartPage() {
            page = new List<Item>(); pages.Add(page);
            column = 1; cx = ColLeft + indentL; cy = marginT; lineH = 0; CurrentLine = 1;
            Raise(e => e.NewPage());
            Raise(e => e.NewColumn());
        }

        void FinishPage() {
            string header = Header;
            finishing = true;
            Raise(e => e.EndPage());
            PageHeader(header);
            Raise(e => e.BeforeFooter());
            HeaderFooter(Footer, PageHeight - marginFtr - LineHeight(GetFont(HdrFontName, HdrFontSize, 0)));
            Raise(e => e.AfterFooter());
            string b = PageBorder.ToString();   // the kinds name their lines: Top, Bottom, Box, Col(umns), All
            bool all = PageBorder == PageBorderSettings.pbAll, box = all || PageBorder == PageBorderSettings.pbBox;
            if (box || b.Contains("Top")) Line(marginL, marginT, PageWidth - marginR, marginT);
            if (box || b.Contains("Bottom")) Line(marginL, Bottom, PageWidth - marginR, Bottom);
            if (box) { Line(marginL, marginT, marginL, Bottom); Line(PageWidth - marginR, marginT, PageWidth - marginR, Bottom); }
            if (all || b.StartsWith("pbCol"))
                for (int c = 1; c < columns; c++) { double x = marginL + c * (ColWidth + colSpacing) - colSpacing / 2; Line(x, marginT, x, Bottom); }
            finishing = false;
        }

        // The header goes on at the page's end, with the Header text the add-in set for the page (before EndPage sets it again).
        void PageHeader(string header) {
            Raise(e => e.BeforeHeader());
            HeaderFooter(header, marginHdr);
            Raise(e => e.AfterHeader());
        }

        // Header and footer text is "left|center|right"; %d is the page number.
        void HeaderFooter(string text, double y) {
            if (string.IsNullOrEmpty(text)) return;
            Font f = GetFont(HdrFontName, HdrFontSize, Style(HdrFontBold, HdrFontItalic, HdrFontUnderline, HdrFontStrikethru));
            string[] part = text.Replace("%d", CurrentPage.ToString(inv)).Split('|');
            for (int i = 0; i < part.Length && i < 3; i++) {
                double w = Width(part[i], f), left = PageWidth - marginR - w;
                if (i == 0) left = marginL; else if (i == 1) left = (marginL + PageWidth - marginR - w) / 2;
                if (part[i].Length > 0) Add(new Item { Kind = 'T', X = left, Y = y, W = w, H = LineHeight(f), Text = part[i], Font = HdrFontName, Size = HdrFontSize, Style = f.Style, Color = HdrColor });
            }
        }

        public void NewPage() { if (!docOpen) return; FinishPage(); StartPage(); }

        public void NewColumn() {
            if (!docOpen) return;
            if (column >= columns) { NewPage(); return; }
            column++; cx = ColLeft + indentL; cy = marginT; lineH = 0;
            Raise(e => e.NewColumn());
        }

        public void EndDoc() {
            if (!docOpen) return;
            FinishPage();
            docOpen = false; page = null;
            if (!string.IsNullOrEmpty(ExportFile)) Export(ExportFile);
            SetReady(ReadyStateSettings.rsReady);
            Raise(e => e.EndDoc());
            Invalidate();
        }

        public void KillDoc() {
            pages.Clear(); page = null; docOpen = false;
            SetReady(ReadyStateSettings.rsReady);
            Invalidate();
        }

        public ReadyStateSettings ReadyState { get { return ready; } }
        /// <summary>
        /// Error always gives peNone in this stub. The control uses it to report the failure of its
        /// last operation.
        /// </summary>
        public PrinterErrorSettings Error { get { return PrinterErrorSettings.peNone; } }

        void Add(Item i) { if (page == null) return; page.Add(i); }
        void Line(double ax, double ay, double bx, double by) { Add(new Item { Kind = 'L', X = ax, Y = ay, W = bx - ax, H = by - ay, Pen = (float)penWidth, Color = PenColor }); }

        // Draws text at the current position; past the bottom margin it goes on in the next column or page.
        void Put(string s) {
            Font f = CurFont;
            double h = LineHeight(f), w = Width(s, f);
            if (docOpen && !finishing && cy + h > Bottom && cy > marginT) NewColumn();
            Add(new Item { Kind = 'T', X = cx, Y = cy, W = w, H = h, Text = s, Font = FontName, Size = FontSize, Style = TextStyle, Color = TextColor, Angle = TextAngle });
            cx += w; lineH = Math.Max(lineH, h);
        }

        void EndLine() {
            cy += lineH > 0 ? lineH : LineHeight(CurFont);
            cx = ColLeft + indentL; lineH = 0; CurrentLine++;
        }

        string IVSPrinter.Text { set { string[] l = Lines(value); for (int i = 0; i < l.Length; i++) { if (i > 0) EndLine(); if (l[i].Length > 0) Put(l[i]); } } }

        public string Paragraph {
            set {
                double right = ColRight - indentR;
                if (lineH == 0) { cy += spaceB; cx += indentF; }
                List<string> lines = Wrap(value, right - cx, right - ColLeft - indentL);
                foreach (string l in lines) {
                    string s = l.TrimEnd();
                    double w = Width(s, CurFont);
                    if (TextAlign == TextAlignSettings.taCenterTop || TextAlign == TextAlignSettings.taCenterBottom) cx = Math.Max(cx, (cx + right - w) / 2);
                    else if (TextAlign == TextAlignSettings.taRightTop || TextAlign == TextAlignSettings.taRightBottom) cx = Math.Max(cx, right - w);
                    if (s.Length > 0) Put(s);
                    EndLine();
                }
                cy += spaceA;
            }
        }

        // ---- tables: TableSep holds the column and the row separator ----
        public string TableSep { get; set; }
        public TableBorderSettings TableBorder { get; set; }

        // Format cells are alignment marks (<, ^, >) and a width in twips; the header is row 1.
        public void AddTable(string format, string header, string body, object headerShade, object bodyShade, object append) {
            char colSep = TableSep.Length > 0 ? TableSep[0] : '|', rowSep = TableSep.Length > 1 ? TableSep[1] : ';';
            string[] fmt = format.TrimEnd(rowSep).Split(colSep);
            double[] width = fmt.Select(f => { double w; return double.TryParse(f.TrimStart('<', '^', '>', '+', '-', '='), NumberStyles.Float, inv, out w) ? w : ColWidth / fmt.Length; }).ToArray();
            var rows = new List<string>();
            if (!string.IsNullOrEmpty(header)) rows.Add(header.TrimEnd(rowSep));
            rows.AddRange(body.Split(rowSep).Where(r => r.Length > 0));
            bool keepFiring = true;
            for (int r = 0; r < rows.Count; r++) {
                string[] cells = rows[r].Split(colSep);
                var lines = new List<string>[fmt.Length];
                var style = new FontStyle[fmt.Length];
                double h = 0, left = ColLeft + indentL;
                for (int c = 0; c < fmt.Length; c++) {
                    string text = c < cells.Length ? cells[c] : "";
                    if (keepFiring) { bool again = false; int row = r + 1, col = c + 1; Raise(e => e.BeforeTableCell(row, col, ref text, ref again)); keepFiring = again; }
                    lines[c] = Wrap(text, width[c], width[c]); style[c] = TextStyle;
                    h = Math.Max(h, lines[c].Count * LineHeight(CurFont));
                }
                if (cy + h > Bottom && cy > marginT) { NewColumn(); left = ColLeft + indentL; }
                for (int c = 0; c < fmt.Length; c++) {
                    Font f = GetFont(FontName, FontSize, style[c]);
                    for (int i = 0; i < lines[c].Count; i++) {
                        string t = lines[c][i].TrimEnd();
                        double w = Width(t, f), x = fmt[c].StartsWith(">") ? left + width[c] - w : fmt[c].StartsWith("^") ? left + (width[c] - w) / 2 : left;
                        if (t.Length > 0) Add(new Item { Kind = 'T', X = x, Y = cy + i * LineHeight(f), W = w, H = LineHeight(f), Text = t, Font = FontName, Size = FontSize, Style = style[c], Color = TextColor });
                    }
                    if (TableBorder != TableBorderSettings.tbNone) Add(new Item { Kind = 'R', X = left, Y = cy, W = width[c], H = h, Pen = (float)penWidth, Color = PenColor });
                    left += width[c];
                }
                cy += h;
            }
            cy += spaceA; cx = ColLeft + indentL; lineH = 0;
        }

        public string TextRTF {
            set { using (var box = new RichTextBox()) { box.Rtf = value; Paragraph = box.Text.TrimEnd('\n'); } }
        }

        public void TextBox(string text, object x, object y, object width, object height, object wrap, object calc, object shade) {
            double left = D(x, cx), top = D(y, cy), w = D(width, ColRight - left);
            Font f = CurFont;
            List<string> lines = D(wrap, 1) != 0 ? Wrap(text, w, w) : Lines(text).ToList();
            TextHei = lines.Count * LineHeight(f);
            if (D(calc, 0) != 0) return;
            double rad = TextAngle * Math.PI / 1800, h = LineHeight(f);
            for (int i = 0; i < lines.Count; i++)
                Add(new Item { Kind = 'T', X = left + i * h * Math.Sin(rad), Y = top + i * h * Math.Cos(rad), W = Width(lines[i], f), H = h, Text = lines[i].TrimEnd(), Font = FontName, Size = FontSize, Style = TextStyle, Color = TextColor, Angle = TextAngle });
        }

        // ---- drawing ----
        public uint PenColor { get; set; }
        public uint BrushColor { get; set; }
        public uint EmptyColor { get; set; }
        public PenStyleSettings PenStyle { get; set; }
        public BrushStyleSettings BrushStyle { get; set; }
        public object PenWidth { get { return penWidth; } set { penWidth = D(value, 0); } }

        public void DrawLine(object ax, object ay, object bx, object by) { double a = D(ax, cx), b = D(ay, cy); if (PenStyle != PenStyleSettings.psTransparent) Line(a, b, D(bx, a), D(by, b)); }

        public void DrawRectangle(object ax, object ay, object bx, object by, object radius1, object radius2) {
            double a = D(ax, 0), b = D(ay, 0);
            Add(new Item { Kind = 'R', X = a, Y = b, W = D(bx, a) - a, H = D(by, b) - b, Pen = (float)penWidth, Color = PenStyle == PenStyleSettings.psTransparent ? uint.MaxValue : PenColor, Fill = BrushColor, Filled = BrushStyle != BrushStyleSettings.bsTransparent });
        }

        static Image ImageOf(object picture) {
            PropertyInfo p = picture == null ? null : picture.GetType().GetProperty("Image");
            return p == null ? null : p.GetValue(picture, null) as Image;
        }
        // The control gets a picture as pixels only (an OLE picture of the bitmap's handle), sized at 96 per inch.
        static double Twips(int pixels) { return pixels * 1440.0 / 96; }

        public stdole.IPictureDisp CalcPicture {
            set { Image img = ImageOf(value); if (img != null) { x2 = x1 + Twips(img.Width); y2 = y1 + Twips(img.Height); } }
        }

        public stdole.IPictureDisp Picture {
            get { throw NI(); }
            set {
                Image img = ImageOf(value);
                if (img == null) return;
                double w = x2 > x1 ? x2 - x1 : Twips(img.Width), h = y2 > y1 ? y2 - y1 : Twips(img.Height);
                Add(new Item { Kind = 'P', X = x1, Y = y1, W = w, H = h, Image = new Bitmap(img) });
            }
        }

        /// <summary>
        /// hDC always gives 0 here because no device context stands behind the document. The
        /// control hands back a Windows device context that callers can draw on with GDI.
        /// </summary>
        public int hDC { get { return 0; } }

        // A tag marks its place in an HTML export with an anchor of its text.
        public void StartTag(string text, object left, object top, object right, object bottom) { ExportRaw = "<a name=\"" + WebUtility.HtmlEncode(text) + "\"></a>"; }
        /// <summary>
        /// EndTag does nothing, and StartTag records no tag, only an HTML anchor. As a result,
        /// FindTag and RetrieveTag throw here instead of searching the tags the way the control
        /// does.
        /// </summary>
        public void EndTag() { }

        // ---- reading the document back ----
        // The text items of a page as lines, top to bottom, each left to right.
        static List<List<Item>> TextLines(List<Item> items) {
            return items.Where(i => i.Kind == 'T').GroupBy(i => Math.Round(i.Y)).OrderBy(g => g.Key).Select(g => g.OrderBy(i => i.X).ToList()).ToList();
        }
        static string Join(List<Item> line) {
            var b = new StringBuilder();
            for (int i = 0; i < line.Count; i++) b.Append(i > 0 && line[i].X - line[i - 1].X - line[i - 1].W > 20 ? " " : "").Append(line[i].Text);
            return b.ToString();
        }

        public int get_FindText(string text, object caseSensitive, object startPage, object endPage, object startY) {
            int first = (int)D(startPage, 1), last = (int)D(endPage, pages.Count);
            double top = D(startY, 0);
            StringComparison cmp = D(caseSensitive, 0) != 0 ? StringComparison.Ordinal : StringComparison.OrdinalIgnoreCase;
            for (int p = Math.Max(1, first); p <= Math.Min(last, pages.Count); p++)
                foreach (List<Item> line in TextLines(pages[p - 1]))
                    if ((p > first || line[0].Y >= top - 1) && Join(line).IndexOf(text, cmp) >= 0) return p;
            return 0;
        }

        public void MovePages(int first, int last, bool bToFront) {
            int a = Math.Max(1, Math.Min(first, last)), b = Math.Min(pages.Count, Math.Max(first, last));
            if (a > b) return;
            List<List<Item>> moved = pages.GetRange(a - 1, b - a + 1);
            pages.RemoveRange(a - 1, b - a + 1);
            pages.InsertRange(bToFront ? 0 : pages.Count, moved);
            Invalidate();
        }

        /// <summary>
        /// The compress argument is ignored. The output is a tab-separated text layout, not the
        /// control's own document format, and LoadDoc throws, so this stub cannot read a saved file
        /// back.
        /// </summary>
        public void SaveDoc(string fileName, object compress, object fromPage, object toPage) {
            var w = new StringBuilder("VSPrinterDoc\n");
            int first = (int)D(fromPage, 1), last = (int)D(toPage, pages.Count);
            for (int p = Math.Max(1, first); p <= Math.Min(last, pages.Count); p++) {
                w.AppendFormat(inv, "Page\t{0}\t{1}\n", PageWidth, PageHeight);
                foreach (Item i in pages[p - 1].Where(i => i.Kind != 'H')) {
                    w.AppendFormat(inv, "{0}\t{1}\t{2}\t{3}\t{4}\t{5}\t{6}\t", i.Kind, i.X, i.Y, i.W, i.H, i.Color, i.Filled ? i.Fill : uint.MaxValue);
                    if (i.Kind == 'T') w.AppendFormat(inv, "{0}\t{1}\t{2}\t{3}\t{4}\n", i.Font, i.Size, (int)i.Style, i.Angle, i.Text.Replace('\t', ' '));
                    else if (i.Kind == 'P') using (var m = new MemoryStream()) { i.Image.Save(m, System.Drawing.Imaging.ImageFormat.Png); w.Append(Convert.ToBase64String(m.ToArray())).Append('\n'); }
                    else w.AppendFormat(inv, "{0}\n", i.Pen);
                }
            }
            File.WriteAllText(fileName, w.ToString(), utf8);
        }

        // ---- printing: one printer, which writes the pages as text ----
        const string Printer = "Text Printer";
        public string Device { get; set; }
        /// <summary>
        /// NDevices is fixed at 1, and Devices gives the single text printer name for index 0 and
        /// an empty string for any other index. The control lists the printers installed in Windows
        /// instead. Device can be set to any string and nothing checks it.
        /// </summary>
        public short NDevices { get { return 1; } }
        public string get_Devices(short i) { return i == 0 ? Printer : ""; }
        /// <summary>
        /// PaperSizes and PaperBins answer true for every value the enum defines and never consult
        /// a printer driver. The control reports only what the selected device supports.
        /// </summary>
        public bool get_PaperSizes(PaperSizeSettings paperSize) { return Enum.IsDefined(typeof(PaperSizeSettings), paperSize); }
        public bool get_PaperBins(PaperBinSettings paperBin) { return Enum.IsDefined(typeof(PaperBinSettings), paperBin); }
        public short Copies { get { return copies; } set { copies = Math.Max((short)1, value); } }
        public bool Preview { get; set; }
        public bool AbortWindow { get; set; }
        public string AbortTextPage { get; set; }
        public string DocName { get; set; }
        public PrintQualitySettings PrintQuality { get; set; }
        public ColorModeSettings ColorMode { get; set; }
        public DuplexSettings Duplex { get; set; }
        public TrueTypeSettings TrueType { get { throw NI(); } set { throw NI(); } }
        public CollateSettings Collate { get { throw NI(); } set { throw NI(); } }
        public short ScaleOutput { get; set; }
        public PaperBinSettings PaperBin { get; set; }

        // Dialogs return as if OK were pressed (-1, True); pdFromPage and pdToPage read the chosen range.
        public int PrintDialog(PrintDialogSettings dialogType) {
            if (dialogType == PrintDialogSettings.pdFromPage) return printFrom;
            if (dialogType == PrintDialogSettings.pdToPage) return printTo;
            printFrom = 1; printTo = Math.Max(1, pages.Count);
            return -1;
        }

        public void PrintDoc(object choose, object fromPage, object toPage) {
            int first = Math.Max(1, (int)D(fromPage, 1)), last = Math.Min(pages.Count, (int)D(toPage, pages.Count));
            var w = new StringBuilder();
            for (int c = 0; c < copies; c++)
                for (int p = first; p <= last; p++) {
                    w.Append("--- Page ").Append(p).Append(" ---\n");
                    foreach (List<Item> line in TextLines(pages[p - 1])) w.Append(Join(line)).Append('\n');
                }
            string file = Environment.GetEnvironmentVariable("VSPRINTER_PRINT_FILE");
            File.WriteAllText(string.IsNullOrEmpty(file) ? Path.Combine(Path.GetTempPath(), "VSPrinter-print.txt") : file, w.ToString(), utf8);
        }

        // ---- export on EndDoc: RTF, HTML, or paged HTML with the navigation bar ----
        public string ExportFile { get; set; }
        public ExportFormatSettings ExportFormat { get; set; }
        public NavBarSettings NavBar { get; set; }
        public string ExportRaw { set { Add(new Item { Kind = 'H', X = cx, Y = cy, Text = value }); } }
        public void set_ExportNavBar(short position, string pVal) { navBars[position] = pVal; }
        public string get_ExportNavBar(short position) { string s; return navBars.TryGetValue(position, out s) ? s : ""; }

        void Export(string file) {
            if (ExportFormat == ExportFormatSettings.vpxRTF) { File.WriteAllText(file, Rtf(), Encoding.ASCII); return; }
            bool paged = ExportFormat == ExportFormatSettings.vpxPagedDHMTL && NavBar != NavBarSettings.nbNone;
            var h = new StringBuilder("<html><head><meta charset=\"utf-8\"><title>" + WebUtility.HtmlEncode(DocName) + "</title></head><body>\n");
            for (int p = 1; p <= pages.Count; p++) {
                string nav = paged ? NavBarHtml(p) : "";
                h.AppendFormat(inv, "<a name=\"page{0}\"></a>{1}<div style=\"position:relative;width:{2}px;height:{3}px;border:1px solid #999;margin:8px\">\n", p, NavBar == NavBarSettings.nbTop ? nav : "", PageWidth / 15, PageHeight / 15);
                foreach (Item i in pages[p - 1].Where(i => i.Kind == 'H'))
                    h.AppendFormat(inv, "<div style=\"position:absolute;left:{0:0}px;top:{1:0}px\">{2}</div>\n", i.X / 15, i.Y / 15, i.Text);
                foreach (Item i in pages[p - 1].Where(i => i.Kind == 'T'))
                    h.AppendFormat(inv, "<span style=\"position:absolute;left:{0:0}px;top:{1:0}px;white-space:pre;font-family:'{2}';font-size:{3}pt;color:#{4:x2}{5:x2}{6:x2}{7}{8}\">{9}</span>\n",
                        i.X / 15, i.Y / 15, i.Font, i.Size, i.Color & 0xFF, (i.Color >> 8) & 0xFF, (i.Color >> 16) & 0xFF,
                        (i.Style & FontStyle.Bold) != 0 ? ";font-weight:bold" : "", (i.Style & FontStyle.Italic) != 0 ? ";font-style:italic" : "", WebUtility.HtmlEncode(i.Text));
                h.Append("</div>").Append(NavBar == NavBarSettings.nbBottom ? nav : "").Append('\n');
            }
            File.WriteAllText(file, h.Append("</body></html>\n").ToString(), utf8);
        }

        // The bar's four %s are the links to the first, previous, next and last pages; %d of %d is the page.
        string NavBarHtml(int p) {
            string bar = get_ExportNavBar((short)(p == 1 ? 0 : 1));
            if (bar.Length == 0) bar = get_ExportNavBar(0);
            int[] to = { 1, Math.Max(1, p - 1), Math.Min(pages.Count, p + 1), pages.Count };
            int n = 0, d = 0;
            bar = Regex.Replace(bar, "%s", m => " href=\"#page" + to[Math.Min(n++, 3)] + "\"");
            return Regex.Replace(bar, "%d", m => (d++ == 0 ? p : pages.Count).ToString(inv));
        }

        string Rtf() {
            var fontList = new List<string>(); var colors = new List<uint>();
            var body = new StringBuilder();
            for (int p = 0; p < pages.Count; p++) {
                if (p > 0) body.Append("\\page\n");
                foreach (List<Item> line in TextLines(pages[p])) {
                    body.Append("\\pard ");
                    foreach (Item i in line) {
                        if (!fontList.Contains(i.Font)) fontList.Add(i.Font);
                        if (!colors.Contains(i.Color)) colors.Add(i.Color);
                        body.AppendFormat(inv, "{{\\f{0}\\fs{1}\\cf{2}{3}{4}{5} {6}}}", fontList.IndexOf(i.Font), (int)(i.Size * 2), colors.IndexOf(i.Color) + 1,
                            (i.Style & FontStyle.Bold) != 0 ? "\\b" : "", (i.Style & FontStyle.Italic) != 0 ? "\\i" : "", (i.Style & FontStyle.Underline) != 0 ? "\\ul" : "", RtfText(i.Text));
                    }
                    body.Append("\\par\n");
                }
            }
            var r = new StringBuilder("{\\rtf1\\ansi\\deff0{\\fonttbl");
            for (int f = 0; f < fontList.Count; f++) r.AppendFormat(inv, "{{\\f{0} {1};}}", f, fontList[f]);
            r.Append("}{\\colortbl;");
            foreach (uint c in colors) r.AppendFormat(inv, "\\red{0}\\green{1}\\blue{2};", c & 0xFF, (c >> 8) & 0xFF, (c >> 16) & 0xFF);
            return r.Append("}\n").Append(body).Append("}\n").ToString();
        }

        static string RtfText(string s) {
            var b = new StringBuilder();
            foreach (char c in s) {
                if (c == '\\' || c == '{' || c == '}') b.Append('\\').Append(c);
                else if (c < 128) b.Append(c);
                else b.Append("\\u").Append(((int)c > 32767 ? (int)c - 65536 : c).ToString(inv)).Append('?');
            }
            return b.ToString();
        }

        // ---- preview ----
        double zoom; ZoomModeSettings zoomMode;
        public double Zoom { get { return zoom; } set { zoom = value; Invalidate(); } }
        public ZoomModeSettings ZoomMode { get { return zoomMode; } set { zoomMode = value; Invalidate(); } }
        public short PreviewPage { get { return (short)previewPage; } set { previewPage = Math.Max(1, Math.Min(value, (int)Math.Max((short)1, PageCount))); Invalidate(); } }

        // The user pages with PageUp/PageDown/Home/End or the wheel, and zooms with Ctrl+wheel.
        void UserPage(int p) {
            short n = (short)Math.Max(1, Math.Min(p, pages.Count));
            Raise(e => e.BeforeUserPage(ref n));
            if (n == previewPage || n < 1 || n > pages.Count) return;
            PreviewPage = n;
            Raise(e => e.AfterUserPage());
        }
        protected override bool IsInputKey(Keys k) { return k == Keys.PageUp || k == Keys.PageDown || k == Keys.Home || k == Keys.End || base.IsInputKey(k); }
        protected override void OnKeyDown(KeyEventArgs e) {
            if (e.KeyCode == Keys.PageDown) UserPage(previewPage + 1);
            else if (e.KeyCode == Keys.PageUp) UserPage(previewPage - 1);
            else if (e.KeyCode == Keys.Home) UserPage(1);
            else if (e.KeyCode == Keys.End) UserPage(pages.Count);
            base.OnKeyDown(e);
        }
        protected override void OnMouseWheel(MouseEventArgs e) {
            if ((ModifierKeys & Keys.Control) == 0) { UserPage(previewPage - Math.Sign(e.Delta)); return; }
            short z = (short)Math.Max(10, Zoom + 10 * Math.Sign(e.Delta));
            Raise(s => s.BeforeUserZoom(ref z));
            Zoom = z; ZoomMode = ZoomModeSettings.zmPercentage;
            Raise(s => s.AfterUserZoom());
        }

        protected override void OnPaint(PaintEventArgs e) {
            Graphics g = e.Graphics;
            g.Clear(C(EmptyColor));
            if (pages.Count == 0) return;
            // Two Pages shows the current page and the next side by side; Thumbnail the pages from the current one, small and wrapped.
            int across = ZoomMode == ZoomModeSettings.zmTwoPages ? 2 : 1, first = Math.Min(previewPage, pages.Count);
            double fit = Math.Min((ClientSize.Width - 10 - 10 * across) / across / PageWidth, (ClientSize.Height - 20) / PageHeight);
            float scale = (float)(ZoomMode == ZoomModeSettings.zmPercentage ? Zoom / 100 / 15 : ZoomMode == ZoomModeSettings.zmPageWidth ? (ClientSize.Width - 20) / PageWidth : ZoomMode == ZoomModeSettings.zmThumbnail ? fit / 4 : fit);
            if (scale <= 0) return;
            float w = (float)PageWidth * scale + 10, h = (float)PageHeight * scale + 10;
            int perRow = Math.Max(across, (int)((ClientSize.Width - 10) / w));
            for (int k = 0; first + k <= pages.Count && (ZoomMode == ZoomModeSettings.zmThumbnail ? k / perRow * h < ClientSize.Height : k < across); k++) {
                g.ResetTransform();
                g.TranslateTransform(10 + k % perRow * w, 10 + k / perRow * h);
                g.ScaleTransform(scale, scale);
                PaintPage(g, pages[first + k - 1], scale);
            }
        }

        void PaintPage(Graphics g, List<Item> items, float scale) {
            g.FillRectangle(Brushes.White, 0, 0, (float)PageWidth, (float)PageHeight);
            foreach (Item i in items) {
                using (var pen = new Pen(C(i.Color), Math.Max(i.Pen, 1 / scale))) {
                    if (i.Kind == 'L') g.DrawLine(pen, (float)i.X, (float)i.Y, (float)(i.X + i.W), (float)(i.Y + i.H));
                    else if (i.Kind == 'P') g.DrawImage(i.Image, (float)i.X, (float)i.Y, (float)i.W, (float)i.H);
                    else if (i.Kind == 'R') {
                        if (i.Filled) using (var b = new SolidBrush(C(i.Fill))) g.FillRectangle(b, (float)i.X, (float)i.Y, (float)i.W, (float)i.H);
                        if (i.Color != uint.MaxValue) g.DrawRectangle(pen, (float)i.X, (float)i.Y, (float)i.W, (float)i.H);
                    }
                    else if (i.Kind == 'T') using (var f = new Font(GetFont(i.Font, i.Size, i.Style).FontFamily, i.Size * 20, i.Style, GraphicsUnit.Pixel))
                    using (var b = new SolidBrush(C(i.Color))) {
                        var state = g.Save();
                        g.TranslateTransform((float)i.X, (float)i.Y);
                        g.RotateTransform(-i.Angle / 10f);
                        g.DrawString(i.Text, f, b, 0, 0, typo);
                        g.Restore(state);
                    }
                }
            }
        }

        // ---- the control's own window properties ----
        uint IVSPrinter.BackColor { get; set; }
        stdole.IFontDisp IVSPrinter.Font {
            get { return new StdFont { Name = FontName, Size = (decimal)FontSize, Bold = FontBold, Italic = FontItalic, Underline = FontUnderline, Strikethrough = FontStrikethru }; }
            set { FontName = value.Name; FontSize = (float)value.Size; FontBold = value.Bold; FontItalic = value.Italic; FontUnderline = value.Underline; FontStrikethru = value.Strikethrough; }
        }

        sealed class StdFont : stdole.IFontDisp {
            public string Name { get; set; }
            public decimal Size { get; set; }
            public bool Bold { get; set; }
            public bool Italic { get; set; }
            public bool Underline { get; set; }
            public bool Strikethrough { get; set; }
            public short Weight { get { return (short)(Bold ? 700 : 400); } set { Bold = value >= 600; } }
            public short Charset { get; set; }
        }

        // ---- members nothing calls ----
        int IVSPrinter.hWnd { get { throw NI(); } }
        BorderStyleSettings IVSPrinter.BorderStyle { get { throw NI(); } set { throw NI(); } }
        AppearanceSettings IVSPrinter.Appearance { get { throw NI(); } set { throw NI(); } }
        MousePointerSettings IVSPrinter.MousePointer { get { throw NI(); } set { throw NI(); } }
        stdole.IPictureDisp IVSPrinter.MouseIcon { get { throw NI(); } set { throw NI(); } }
        int IVSPrinter._ConvInfo { get { throw NI(); } set { throw NI(); } }
        short IVSPrinter.Version { get { throw NI(); } set { throw NI(); } }
        short IVSPrinter.NPorts { get { throw NI(); } }
        string IVSPrinter.Port { get { throw NI(); } set { throw NI(); } }
        string IVSPrinter.Driver { get { throw NI(); } }
        bool IVSPrinter.DefaultDevice { get { throw NI(); } set { throw NI(); } }
        bool IVSPrinter.PhysicalPage { get { throw NI(); } set { throw NI(); } }
        double IVSPrinter.LargeChangeHorz { get { throw NI(); } set { throw NI(); } }
        double IVSPrinter.LargeChangeVert { get { throw NI(); } set { throw NI(); } }
        double IVSPrinter.SmallChangeHorz { get { throw NI(); } set { throw NI(); } }
        double IVSPrinter.SmallChangeVert { get { throw NI(); } set { throw NI(); } }
        bool IVSPrinter.Track { get { throw NI(); } set { throw NI(); } }
        bool IVSPrinter.ProportionalBars { get { throw NI(); } set { throw NI(); } }
        double IVSPrinter.ScrollLeft { get { throw NI(); } set { throw NI(); } }
        double IVSPrinter.ScrollTop { get { throw NI(); } set { throw NI(); } }
        object IVSPrinter.IndentTab { get { throw NI(); } set { throw NI(); } }
        ShowGuideSettings IVSPrinter.ShowGuides { get { throw NI(); } set { throw NI(); } }
        ActionSettings IVSPrinter.Action { set { throw NI(); } }
        DrawSettings IVSPrinter.Draw { set { throw NI(); } }
        string IVSPrinter.Polyline { set { throw NI(); } }
        string IVSPrinter.Polygon { set { throw NI(); } }
        short IVSPrinter.PreviewPages { get { throw NI(); } }
        stdole.IFontDisp IVSPrinter.HdrFont { get { throw NI(); } set { throw NI(); } }
        short IVSPrinter.ZoomMax { get { throw NI(); } set { throw NI(); } }
        short IVSPrinter.ZoomMin { get { throw NI(); } set { throw NI(); } }
        short IVSPrinter.ZoomStep { get { throw NI(); } set { throw NI(); } }
        double IVSPrinter.TwipsPerPixelX { get { throw NI(); } }
        double IVSPrinter.TwipsPerPixelY { get { throw NI(); } }
        int IVSPrinter.RenderControl { set { throw NI(); } }
        bool IVSPrinter.AutoRTF { get { throw NI(); } set { throw NI(); } }
        string IVSPrinter.Table { set { throw NI(); } }
        string IVSPrinter.Measure { set { throw NI(); } }
        bool IVSPrinter.Measuring { get { throw NI(); } }
        string IVSPrinter.CalcTable { set { throw NI(); } }
        string IVSPrinter.CalcTextRTF { set { throw NI(); } }
        string IVSPrinter.FileName { get { throw NI(); } set { throw NI(); } }
        string IVSPrinter.AbortCaption { get { throw NI(); } set { throw NI(); } }
        string IVSPrinter.AbortTextButton { get { throw NI(); } set { throw NI(); } }
        string IVSPrinter.AbortTextDevice { get { throw NI(); } set { throw NI(); } }
        AbortWindowPosSettings IVSPrinter.AbortWindowPos { get { throw NI(); } set { throw NI(); } }
        short IVSPrinter.DPI { get { throw NI(); } }
        object IVSPrinter.TablePen { get { throw NI(); } set { throw NI(); } }
        object IVSPrinter.TablePenLR { get { throw NI(); } set { throw NI(); } }
        object IVSPrinter.TablePenTB { get { throw NI(); } set { throw NI(); } }
        string IVSPrinter.OutputFileName { get { throw NI(); } set { throw NI(); } }
        stdole.IPictureDisp IVSPrinter.PalettePicture { get { throw NI(); } set { throw NI(); } }
        string IVSPrinter.NavBarText { get { throw NI(); } set { throw NI(); } }
        uint IVSPrinter.NavBarColor { get { throw NI(); } set { throw NI(); } }
        string IVSPrinter.ErrorDescription { get { throw NI(); } }
        string IVSPrinter.URL { get { throw NI(); } set { throw NI(); } }
        NavigationSettings IVSPrinter.Navigation { get { throw NI(); } set { throw NI(); } }
        VSPrinterStyle IVSPrinter.Styles { get { throw NI(); } }
        string IVSPrinter.NavBarMenuText { get { throw NI(); } set { throw NI(); } }
        stdole.IPictureDisp IVSPrinter.get_LoadPicture(string fileName) { throw NI(); }
        string IVSPrinter.get_RetrieveTag(object left, object top, object right, object bottom, object page, object clientCoords) { throw NI(); }
        int IVSPrinter.get_FindTag(string text, object caseSensitive, object startPage, object endPage, object startY) { throw NI(); }
        string IVSPrinter.get_RetrieveText(object left, object top, object right, object bottom, object page, object clientCoords) { throw NI(); }
        void IVSPrinter.ScrollIntoView(object left, object top, object right, object bottom) { throw NI(); }
        void IVSPrinter.Clear() { throw NI(); }
        void IVSPrinter.set_TableCell(TableCellSettings setting, object row1, object col1, object row2, object col2, object pVal) { throw NI(); }
        void IVSPrinter.let_TableCell(TableCellSettings setting, object row1, object col1, object row2, object col2, object pVal) { throw NI(); }
        object IVSPrinter.get_TableCell(TableCellSettings setting, object row1, object col1, object row2, object col2) { throw NI(); }
        void IVSPrinter.EndTable() { throw NI(); }
        void IVSPrinter.StartTable() { throw NI(); }
        void IVSPrinter.AddTableArray(string format, string header, object body, object headerShade, object bodyShade, object append) { throw NI(); }
        void IVSPrinter.EndOverlay() { throw NI(); }
        void IVSPrinter.StartOverlay(short page, object preserve) { throw NI(); }
        void IVSPrinter.LoadDoc(string fileName, object append) { throw NI(); }
        object IVSPrinter.get_ArchiveInfo(string arcFileName, ArchiveInfoSettings infoType, object index) { throw NI(); }
        void IVSPrinter.Archive(string arcFileName, string fileName, ArchiveSettings action) { throw NI(); }
        void IVSPrinter.PageToClient(ref float x, ref float y) { throw NI(); }
        void IVSPrinter.ClientToPage(ref float x, ref float y, ref object page) { throw NI(); }
        void IVSPrinter.DrawPicture(stdole.IPictureDisp picture, object left, object top, object width, object height, object align, object shade) { throw NI(); }
        void IVSPrinter.DrawEllipse(object x1, object y1, object x2, object y2, object start, object end) { throw NI(); }
        void IVSPrinter.DrawCircle(object centerX, object centerY, object radius, object start, object end) { throw NI(); }
        void IVSPrinter.PrintFile(string fileName) { throw NI(); }
        string IVSPrinter.get_Ports(short i) { throw NI(); }
        void IVSPrinter.Refresh() { throw NI(); }
        void IVSPrinter.About() { throw NI(); }
    }
}
