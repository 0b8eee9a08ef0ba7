// Stand-in for the VSPDF ActiveX converter, which cannot be had here (no COM). ConvertFile turns a
// document saved by the VSPrinter stand-in's SaveDoc into a PDF: each page's text at its place (in the
// standard PDF fonts), its lines, rectangles and pictures. Content streams are left uncompressed.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Runtime.InteropServices;
using System.Text;
using VSPDFLib;

namespace VSPDFStandIn {
    [Guid("6c8e9e45-538c-473a-b83b-da9ae1ed7604")]
    public class VSPDF : IVSPDF {
        static readonly CultureInfo inv = CultureInfo.InvariantCulture;
        static readonly string[] baseFonts = { "Helvetica", "Helvetica-Bold", "Helvetica-Oblique", "Helvetica-BoldOblique", "Courier", "Courier-Bold", "Courier-Oblique", "Courier-BoldOblique", "Times-Roman", "Times-Bold", "Times-Italic", "Times-BoldItalic" };

        public void ConvertFile(string vSPrinterFile, string pDFFile) {
            var pages = new List<Tuple<double, double, StringBuilder>>();
            var images = new List<Bitmap>();
            var used = new SortedSet<int>();
            foreach (string line in File.ReadAllLines(vSPrinterFile, Encoding.UTF8).Skip(1)) {
                string[] f = line.Split('\t');
                if (f[0] == "Page") { pages.Add(Tuple.Create(N(f[1]), N(f[2]), new StringBuilder())); continue; }
                if (pages.Count == 0 || f.Length < 8) continue;
                double ph = pages[pages.Count - 1].Item2 / 20, x = N(f[1]) / 20, y = N(f[2]) / 20, w = N(f[3]) / 20, h = N(f[4]) / 20;
                uint color = uint.Parse(f[5], inv), fill = uint.Parse(f[6], inv);
                StringBuilder s = pages[pages.Count - 1].Item3;
                if (f[0] == "T") {
                    double size = N(f[8]), a = N(f[10]) * Math.PI / 1800;
                    int style = int.Parse(f[9], inv), font = Family(f[7]) * 4 + ((style & 1) != 0 ? 1 : 0) + ((style & 2) != 0 ? 2 : 0);
                    used.Add(font);
                    s.AppendFormat(inv, "BT /F{0} {1:0.##} Tf {2} rg {3:0.####} {4:0.####} {5:0.####} {3:0.####} {6:0.##} {7:0.##} Tm ({8}) Tj ET\n", font, size, Rgb(color),
                        Math.Cos(a), Math.Sin(a), -Math.Sin(a), x + size * 0.8 * Math.Sin(a), ph - y - size * 0.8 * Math.Cos(a), Escape(string.Join("\t", f.Skip(11))));
                }
                else if (f[0] == "P") {
                    using (var m = new MemoryStream(Convert.FromBase64String(f[7]))) images.Add(new Bitmap(m));
                    s.AppendFormat(inv, "q {0:0.##} 0 0 {1:0.##} {2:0.##} {3:0.##} cm /Im{4} Do Q\n", w, h, x, ph - y - h, images.Count - 1);
                }
                else {
                    string pen = string.Format(inv, "{0:0.##} w {1} RG ", Math.Max(N(f[7]) / 20, 0.5), Rgb(color));
                    if (f[0] == "L") s.AppendFormat(inv, "{0}{1:0.##} {2:0.##} m {3:0.##} {4:0.##} l S\n", pen, x, ph - y, x + w, ph - y - h);
                    else {
                        if (fill != uint.MaxValue) s.AppendFormat(inv, "{0} rg {1:0.##} {2:0.##} {3:0.##} {4:0.##} re f\n", Rgb(fill), x, ph - y - h, w, h);
                        if (color != uint.MaxValue) s.AppendFormat(inv, "{0}{1:0.##} {2:0.##} {3:0.##} {4:0.##} re S\n", pen, x, ph - y - h, w, h);
                    }
                }
            }
            Write(pDFFile, pages, images, used);
        }

        static double N(string s) { return double.Parse(s, inv); }
        static string Rgb(uint c) { return string.Format(inv, "{0:0.###} {1:0.###} {2:0.###}", (c & 0xFF) / 255.0, ((c >> 8) & 0xFF) / 255.0, ((c >> 16) & 0xFF) / 255.0); }

        static int Family(string name) {
            string n = name.ToLowerInvariant();
            if (n.Contains("courier") || n.Contains("mono") || n.Contains("consol") || n.Contains("console")) return 1;
            return n.Contains("times") || n.Contains("serif") && !n.Contains("sans") ? 2 : 0;
        }

        static string Escape(string text) {
            var b = new StringBuilder();
            foreach (char c in text) {
                if (c == '(' || c == ')' || c == '\\') b.Append('\\');
                b.Append(c < 256 ? c : '?');
            }
            return b.ToString();
        }

        // Objects: 1 catalog, 2 pages, then fonts, images, and a page and its content per page.
        static void Write(string file, List<Tuple<double, double, StringBuilder>> pages, List<Bitmap> images, SortedSet<int> fonts) {
            var objects = new List<byte[]>();
            Func<string, int> add = s => { objects.Add(Latin1(s)); return objects.Count; };
            objects.Add(null); objects.Add(null);
            string fontRes = string.Concat(fonts.Select(f => string.Format(inv, "/F{0} {1} 0 R ", f, add("<< /Type /Font /Subtype /Type1 /BaseFont /" + baseFonts[f] + " /Encoding /WinAnsiEncoding >>"))));
            string imageRes = "";
            for (int i = 0; i < images.Count; i++) {
                Bitmap bmp = images[i];
                var data = new byte[bmp.Width * bmp.Height * 3];
                for (int y = 0, k = 0; y < bmp.Height; y++)
                    for (int x = 0; x < bmp.Width; x++) {
                        Color c = bmp.GetPixel(x, y);
                        int a = c.A;
                        data[k++] = (byte)((c.R * a + 255 * (255 - a)) / 255); data[k++] = (byte)((c.G * a + 255 * (255 - a)) / 255); data[k++] = (byte)((c.B * a + 255 * (255 - a)) / 255);
                    }
                objects.Add(Latin1(string.Format(inv, "<< /Type /XObject /Subtype /Image /Width {0} /Height {1} /ColorSpace /DeviceRGB /BitsPerComponent 8 /Length {2} >>\nstream\n", bmp.Width, bmp.Height, data.Length)).Concat(data).Concat(Latin1("\nendstream")).ToArray());
                imageRes += string.Format(inv, "/Im{0} {1} 0 R ", i, objects.Count);
            }
            var kids = new StringBuilder();
            foreach (var p in pages) {
                string content = p.Item3.ToString();
                int c = add(string.Format(inv, "<< /Length {0} >>\nstream\n{1}endstream", Latin1(content).Length, content));
                kids.AppendFormat(inv, "{0} 0 R ", add(string.Format(inv, "<< /Type /Page /Parent 2 0 R /MediaBox [0 0 {0:0.##} {1:0.##}] /Resources << /Font << {2}>> /XObject << {3}>> >> /Contents {4} 0 R >>", p.Item1 / 20, p.Item2 / 20, fontRes, imageRes, c)));
            }
            objects[0] = Latin1("<< /Type /Catalog /Pages 2 0 R >>");
            objects[1] = Latin1(string.Format(inv, "<< /Type /Pages /Kids [{0}] /Count {1} >>", kids, pages.Count));
            using (var o = new FileStream(file, FileMode.Create)) {
                var offsets = new List<long>();
                Action<string> put = s => { byte[] b = Latin1(s); o.Write(b, 0, b.Length); };
                put("%PDF-1.4\n");
                for (int i = 0; i < objects.Count; i++) {
                    offsets.Add(o.Position);
                    put((i + 1) + " 0 obj\n"); o.Write(objects[i], 0, objects[i].Length); put("\nendobj\n");
                }
                long xref = o.Position;
                put("xref\n0 " + (objects.Count + 1) + "\n0000000000 65535 f \n");
                foreach (long off in offsets) put(off.ToString("0000000000", inv) + " 00000 n \n");
                put("trailer\n<< /Size " + (objects.Count + 1) + " /Root 1 0 R >>\nstartxref\n" + xref + "\n%%EOF\n");
            }
        }

        static byte[] Latin1(string s) { return s.Select(c => (byte)(c < 256 ? c : '?')).ToArray(); }

        /// <summary>
        /// These members throw here, while the VSPDF control offers compression settings,
        /// page-range conversion, conversion of a live control and an About box. Only ConvertFile
        /// converts anything.
        /// </summary>
        public CompressSettings Compress { get { throw new NotImplementedException(); } set { throw new NotImplementedException(); } }
        public int _ConvInfo { get { throw new NotImplementedException(); } set { throw new NotImplementedException(); } }
        public string OutlineTag { get { throw new NotImplementedException(); } set { throw new NotImplementedException(); } }
        public void ConvertDocumentRange(object vSPrinterControl, string pDFFile, short firstPage, short lastPage) { throw new NotImplementedException(); }
        public void ConvertFileRange(string vSPrinterFile, string pDFFile, short firstPage, short lastPage) { throw new NotImplementedException(); }
        public void ConvertDocument(object vSPrinterControl, string pDFFile) { throw new NotImplementedException(); }
        public void About() { throw new NotImplementedException(); }
    }
}
