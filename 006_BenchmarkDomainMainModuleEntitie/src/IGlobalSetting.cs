/*
 * Declares setting reads by SettingsSpecification, as the cSetting entity or converted to int,
 * bool, string or decimal, plus queries by category.
 */
namespace Benchmark.Domain.MainModule.Entities
{
    using System.Linq;
    public interface IGlobalSetting
    {
        cSetting ByKey(SettingsSpecification spec);

        int AsInt(SettingsSpecification spec);

        bool AsBoolean(SettingsSpecification spec);

        string AsString(SettingsSpecification spec);

        decimal AsDecimal(SettingsSpecification spec);

        IQueryable<cSetting> ByCategory(string settingCategory);
    }
}
