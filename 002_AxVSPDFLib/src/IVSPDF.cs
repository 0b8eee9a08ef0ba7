// The VSPDF type library's interface and enumeration that the AxVSPDF wrapper forwards to.
namespace VSPDFLib {
    public interface IVSPDF {
        int _ConvInfo { get; set; }
        CompressSettings Compress { get; set; }
        string OutlineTag { get; set; }
        void ConvertDocumentRange(object vSPrinterControl, string pDFFile, short firstPage, short lastPage);
        void ConvertFileRange(string vSPrinterFile, string pDFFile, short firstPage, short lastPage);
        void ConvertDocument(object vSPrinterControl, string pDFFile);
        void ConvertFile(string vSPrinterFile, string pDFFile);
        void About();
    }

    public enum CompressSettings { cmpNone, cmpFlate }
}
