/*
 * Builds a query predicate that matches a setting record by category and key. The constructor
 * validates and stores both values, and SatisfiedBy joins them into one expression tree that can
 * be passed to a query provider.
 */
using System;
using System.Linq.Expressions;
using FENRIZA.Domain.Core.Specification;

namespace Benchmark.Domain.MainModule.Entities
{
    #region SettingsSpecification

    /// <summary>
    /// Specification by name
    /// </summary>
    public class SettingsSpecification : Specification<cSetting>
    {
        string _settingCategory = string.Empty;
        string _settingKey = string.Empty;

        public SettingsSpecification(string settingCategory, string settingKey)
        {
            // Null, empty and whitespace-only values are all rejected with ArgumentNullException,
            // even when the argument itself is not null.
            if (string.IsNullOrEmpty(settingCategory) || string.IsNullOrWhiteSpace(settingCategory))
            {
                throw new ArgumentNullException("settingCategory");
            }

            if (string.IsNullOrEmpty(settingKey) || string.IsNullOrWhiteSpace(settingKey))
            {
                throw new ArgumentNullException("settingKey");
            }

            this._settingKey = settingKey;
            this._settingCategory = settingCategory;
        }

        public override Expression<Func<cSetting, bool>> SatisfiedBy()
        {
            // TrueSpecification is the neutral start of the chain. A record matches only when both
            // fields are non-null and equal after trimming and upper-casing, so a stored " general
            // " matches the category "General".
            Specification<cSetting> settingKeySpec =
                new TrueSpecification<cSetting>()
                & new DirectSpecification<cSetting>(s => s.SettingCategory != null && s.SettingCategory.Trim().ToUpper() == this._settingCategory.Trim().ToUpper())
                & new DirectSpecification<cSetting>(s => s.SettingKey != null && s.SettingKey.Trim().ToUpper() == this._settingKey.Trim().ToUpper());

            return settingKeySpec.SatisfiedBy();
        }
    }
    #endregion
}
