/*
 * Declares a generic contract pairing a read-only ID with a settable Items value, and two enums
 * whose aliases reuse earlier members' values.
 */
namespace Benchmark.Core.Entities
{
    public interface ISearchGroup<T>
    {
        int ID{get;}
        T Items{get;set;}
    }

    public enum ApplicationTemplateDataType
    {
        Text,
        Header,
        Date,
        Number,
        Checkbox,
        Dropdown,
        CheckBox = Checkbox,
        DropDown = Dropdown
    }

    /// <summary>
    /// SAVE_HEADERS equals Template (0), and Page and AnnotationType equal Package (1), so only two
    /// distinct values exist.
    /// </summary>
    public enum DocumentAnnotationType
    {
        Template,
        Package,
        SAVE_HEADERS = Template,
        Page = Package,
        AnnotationType = Package
    }
}
