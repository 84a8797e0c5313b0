namespace Benchmark.Domain.MainModule.Settings
{
    using System.Linq;
    using Benchmark.Domain.MainModule.Entities;
    using FENRIZA.Domain.Core;

    /// <summary>
    /// Defines operations for the settings repository
    /// </summary>
    public interface ISettingsRepository : IRepository<cSetting>
    {
        /// <summary>
        /// Gets a specific setting by its setting key from the given specification. If setting key is unavailable, null is returned.
        /// </summary>
        /// <param name="spec">The specification to be used for searching.</param>
        /// <returns>The setting with the given setting key.</returns>
        cSetting ByKey(SettingsSpecification spec);

        /// <summary>
        /// Gets a setting value by its setting key and converts its value to an <see cref="System.Int32"/>. If setting key is unavailable, zero value is returned.
        /// </summary>
        /// <param name="spec">The settings specification to be used for searching.</param> 
        /// <returns>The integer value of this setting.</returns>
        int AsInt(SettingsSpecification spec);

        /// <summary>
        /// Gets a setting value by its setting key and converts its value to a <see cref="System.Boolean"/>. If setting key is unavailable, false value is returned.
        /// </summary>
        /// <param name="spec">The settings specification to be used for searching.</param>
        /// <returns>The boolean value of this setting.</returns>
        bool AsBoolean(SettingsSpecification spec);

        /// <summary>
        /// Gets the value of the setting specified in the given specification. If setting key is unavailable, it returns a null reference.
        /// </summary>
        /// <param name="spec">The settings specification to be used for searching.</param>
        /// <returns>The value of this setting key.</returns>
        string AsString(SettingsSpecification spec);

        /// <summary>
        /// Gets a setting value by its setting key and converts its value to a System.Decimal value. If setting key is unavailable, decimal zero value is returned.
        /// </summary>
        /// <param name="spec">The settings specification to be used for searching.</param>
        /// <returns>A System.Decimal value that represents the value of this setting.</returns>
        decimal AsDecimal(SettingsSpecification spec);

        /// <summary>
        /// Gets all settings for the given setting category.
        /// </summary>
        /// <param name="settingCategory">Setting category whose settings are going to be retrieved.</param>
        /// <returns>The query of matching settings.</returns>
        IQueryable<cSetting> ByCategory(string settingCategory);
    }
}
