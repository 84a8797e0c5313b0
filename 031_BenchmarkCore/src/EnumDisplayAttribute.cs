// DataLayers/Shared/Data/CODE/Benchmark.Core/CaseMaintenance/EnumDisplayAttribute.cs
namespace Benchmark.Core
{
    using System;
    using System.Runtime.Serialization;

    /// <summary>
    /// Attribute carrying a display Name; no AttributeUsage is declared, so the default applies:
    /// any target, one per target, inherited.
    /// </summary>
    [Serializable]
    [DataContract]
    public class EnumDisplayAttribute : System.Attribute
    {
        #region Properties

        public string Name { get; set; }

        #endregion
    }
}
