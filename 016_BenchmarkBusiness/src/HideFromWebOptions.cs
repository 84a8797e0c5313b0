namespace Benchmark.Business
{
    /// <summary>
    /// The values of a case docket's HideFromWeb column (tblCaseDocket.HideFromWeb, an int): 0 normal viewing,
    /// 1 the image hidden, 2 the whole docket hidden, 3 docket and image always shown, 4 not set (viewed as
    /// normal).
    /// </summary>
    public static class HideFromWebOptions
    {
        public const int VisibleImages = 0;
        public const int JuvNameOnly = 1;
        public const int Yes = 2;
        public const int Sentence_DoNotShowTitle = 3;
        public const int NoImages = 4;
    }
}
