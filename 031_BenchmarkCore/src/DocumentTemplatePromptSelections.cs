// DataLayers/Shared/Data/CODE/Benchmark.Core/CaseMaintenance/DocumentTemplatePromptSelections.cs
namespace Benchmark.Core
{
    using System;
    using System.Runtime.Serialization;

    /// <summary>
    /// Collection of DocumentTemplatePromptSelection; DocumentTemplate.PromptSelections
    /// deserializes its PromptSelection JSON into this type.
    /// </summary>
    [Serializable]
    [CollectionDataContract]
    public class DocumentTemplatePromptSelections : BaseItemCollection<DocumentTemplatePromptSelection>
    {
    }
}
