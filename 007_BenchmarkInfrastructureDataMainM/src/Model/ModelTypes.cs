namespace Benchmark.Infrastructure.Data.MainModule.Model
{
    #region Entities

    #endregion

    #region Complex Types

    #endregion
}
