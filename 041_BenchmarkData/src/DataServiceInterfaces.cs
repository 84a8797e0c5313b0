namespace Benchmark.Data
{
    // The data-service interfaces of the data-layer classes that BenchmarkDataServiceClass lists but sends no
    // operation for: none of these classes has a [DataService] method, so the remote data service runs none
    // of their calls and they always go to the database.
    public interface IdalCaseListDataService { }
    public interface IdalCountyBranchDataService { }
    public interface IdalCourtTypeDataService { }
    public interface IdalDocumentDataService { }
    public interface IdalEFileDataService { }
    public interface IdalJudgeTodayDataService { }
    public interface IdalNitrousDataService { }
    public interface IdalQueryDataService { }
    public interface IdalRecentActivityDataService { }
    public interface IdalReportDataService { }
    public interface IdalSearchDataService { }
}
