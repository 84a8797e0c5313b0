using System.Runtime.CompilerServices;

// The case-number rules (CaseNumberExtensions) are internal to this provider; its tests reach them.
[assembly: InternalsVisibleTo("Benchmark.Data.CalsaVex.Tests")]
