/*
 * Nests the business-layer enumerations in a sealed class whose private constructor stops
 * instances, so each enum is written as Enums.Name.
 */
namespace Benchmark.Business
{
  public sealed class Enums
  {
    private Enums()
    {}

    public enum CaseDetailsTab
    {
      All = 0,
      None = 1,
      Summary = 2,
      History = 3,
      Dockets = 4,
      Notes = 5,
      PaymentPlans = 6,
      Citations = 7,
      Bonds = 8,
      Charges = 9,
      FileRequestHistory = 10
    }

    public enum ConnectionType
    {
      Database = 0,
      WebService = 1
    }

    public enum DatabaseType
    {
      /// <summary>
      /// As the zero value, None is what an unset ConnectionInfo.DatabaseType holds, just as
      /// Database is for ConnectionType.
      /// </summary>
      None = 0,
      SqlServer = 1,
      Oracle = 2
    }

    public enum LogginLevel
    {
      Information = 0,
      Warning = 1,
      Error = 2
    }

    public enum WebProcessorType
    {
      OCREngine = 1,
      DocxConverter = 3
    }
  }
}
