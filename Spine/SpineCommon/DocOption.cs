namespace SpineCommon
{
    /// <summary>The limits of an uploaded document (General.ValidateUploadDocument): size in bytes, name length, allowed extensions (".pdf,.jpg").</summary>
    public class DocOption
    {
        public enum Size { QuarterMb = 262144, _500KB = 512000, KBto2mb = 2097152, MB_2 = 2097152, A4 = 1048576, Doc = 1048576, Three = 3145728, Size2 = 2097152 }

        public Size DocSize { get; set; }
        public int DocLength { get; set; }
        public string DocExtensions { get; set; } = "";
    }
}
