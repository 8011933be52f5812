// Stand-in for DevExpress XtraPrinting.BarCode (not served), part of the stand-in built on Windows Forms: a plain
// stand-in whose symbologies are kept as settings only; the BarCodeControl shows its text (Windows Forms draws no barcodes).
namespace DevExpress.XtraPrinting.BarCode
{
    public enum QRCodeCompactionMode { AlphaNumeric, Byte, Numeric }
    public enum QRCodeVersion { AutoVersion, Version1, Version2, Version3, Version4, Version5, Version6, Version7, Version8, Version9, Version10 }

    public class BarCodeGeneratorBase { }

    public class QRCodeGenerator : BarCodeGeneratorBase
    {
        public QRCodeCompactionMode CompactionMode { get; set; }
        public QRCodeVersion Version { get; set; }
    }

    public class DataMatrixGenerator : BarCodeGeneratorBase { }

    public class DataMatrixGS1Generator : DataMatrixGenerator
    {
    }
}
