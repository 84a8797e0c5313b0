namespace Benchmark.Infrastructure.Data.MainModule.Model
{
    using System.Data.Objects.DataClasses;
    using System.ComponentModel.DataAnnotations;
    using System.Xml.Serialization;

    public partial class cCaseBondActionTakenTransaction
    {
    }

}
