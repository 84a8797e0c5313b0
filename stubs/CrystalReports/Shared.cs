// Stand-in for CrystalDecisions.Shared (SAP Crystal Reports): the enums that 010 and 052 pass to ReportDocument.
namespace CrystalDecisions.Shared
{
    /// <summary>
    /// Export formats. The numbers match 010's cWinReport.ExportFormatType, which is cast straight to this enum.
    /// The stand-in writes PortableDocFormat (PDF) and HTML32/HTML40; the other formats are refused.
    /// </summary>
    public enum ExportFormatType
    {
        NoFormat = 0,
        CrystalReport = 1,
        RichText = 2,
        WordForWindows = 3,
        Excel = 4,
        PortableDocFormat = 5,
        HTML32 = 6,
        HTML40 = 7,
        ExcelRecord = 8
    }

    /// <summary>How ReportDocument.Load opens the report file: in place, or through a temporary copy.</summary>
    public enum OpenReportMethod
    {
        OpenReportByDefault = 0,
        OpenReportByTempCopy = 1
    }
}
