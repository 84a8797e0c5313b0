/*
 * Reads configuration rows from the main-module Settings store and converts them to typed values.
 * ByKey fetches the first row that a SettingsSpecification accepts and throws when there is none.
 * AsInt, AsBoolean, AsString and AsDecimal each call ByKey, choose SettingValue or fall back to
 * DefaultValue, and then convert the text. ByCategory instead returns an unexecuted query filtered
 * by category.
 */
using System;
using System.Linq;
using Benchmark.Domain.MainModule.Entities;
using Benchmark.Domain.MainModule.Settings;
using Benchmark.Infrastructure.Data.MainModule.UnitOfWork;
using FENRIZA.Domain.Core.Specification;
using System.Data.Entity.Core.Objects;
using FENRIZA.Infrastructure.Data.Core;
using FENRIZA.Infrastructure.CrossCutting.Logging;
using System.Globalization;
using Benchmark.Infrastructure.Data.MainModule.Resources;

namespace Benchmark.Infrastructure.Data.MainModule.Repositories
{
  public class SettingsRepository: FENRIZA.Infrastructure.Data.Core.Repository<cSetting>, ISettingsRepository
  {
    public SettingsRepository(IMainModuleUnitOfWork unitOfWork, ITraceManager traceManager) : base(unitOfWork, traceManager)
    {
    }

    /// <summary>
    /// Never returns null: a missing context gives InvalidOperationException and a missing row
    /// gives NullReferenceException, both formatted from the same resource message.
    /// </summary>
    public cSetting ByKey(SettingsSpecification spec)
    {
      if (spec == null)
      {
        throw new ArgumentNullException("spec");
      }

      var queryContext = UnitOfWork as IMainModuleUnitOfWork;
      cSetting currentSetting = null;
      if (queryContext != null)
      {
        // If several rows satisfy the specification, the first one the query returns is used.
        currentSetting = queryContext.Settings.Where(spec.SatisfiedBy()).Select(s => s).FirstOrDefault();
      }
      else
      {
        throw new InvalidOperationException(string.Format(CultureInfo.InvariantCulture
                                                        , Messages.exception_InvalidStoreContext
                                                        , this.GetType().Name));
      }
      if (currentSetting != null)
      {
        return currentSetting;
      }
      else
      {
        throw new NullReferenceException(string.Format(CultureInfo.InvariantCulture, Resources.Messages.exception_InvalidStoreContext, this.GetType().Name));
      }
    }

    public int AsInt(SettingsSpecification spec)
    {
      var setting = this.ByKey(spec);
      var retVal = 0;
      string sVal = string.Empty;
      // A blank SettingValue falls back to DefaultValue, which is parsed as it stands; a null or
      // non-numeric default also ends in InvalidCastException.
      if (string.IsNullOrEmpty(setting.SettingValue) || string.IsNullOrWhiteSpace(setting.SettingValue))
      {
        sVal = setting.DefaultValue;
      }
      else
      {
        sVal = setting.SettingValue;
      }

      // Integer style with invariant culture accepts surrounding spaces and a leading sign, so "
      // -5 " gives -5, while "1,000" or "2.5" is rejected.
      if (!int.TryParse(sVal, System.Globalization.NumberStyles.Integer, CultureInfo.InvariantCulture, out retVal))
      {
        throw new InvalidCastException("Setting Value not numeric");
      }

      return retVal;
    }

    public bool AsBoolean(SettingsSpecification spec)
    {
      var setting = this.ByKey(spec);
      var retVal = false;
      string sVal = string.Empty;
      // Only the DefaultValue path reaches bool.TryParse unmapped, so a default must read "true"
      // or "false" in any casing, or the method throws.
      if (string.IsNullOrEmpty(setting.SettingValue) || string.IsNullOrWhiteSpace(setting.SettingValue))
      {
        sVal = setting.DefaultValue;
      }
      else
      {
        sVal = setting.SettingValue;
        // The value is upper-cased before matching, so "yes", "T" and "1" give true while "no",
        // "0" and "-1" give false; any unlisted text such as "maybe" also becomes false, so a
        // non-blank SettingValue never makes this method throw.
        switch (sVal.ToUpper())
        {
          case "FALSE":
            sVal = "false";
            break;

          case "":
            sVal = "false";
            break;

          case "NO":
            sVal = "false";
            break;

          case "F":
            sVal = "false";
            break;

          case "-1":
            sVal = "false";
            break;

          case "0":
            sVal = "false";
            break;

          case "TRUE":
            sVal = "true";
            break;

          case "YES":
            sVal = "true";
            break;

          case "T":
            sVal = "true";
            break;

          case "1":
            sVal = "true";
            break;

          default:
            sVal = "false";
            break;
        }
      }
      if(!bool.TryParse(sVal, out retVal))
      {
        throw new InvalidCastException("Setting Value not true/false");
      }
      return retVal;
    }

    public string AsString(SettingsSpecification spec)
    {
      var setting = this.ByKey(spec);
      var retVal = string.Empty;
      // Unlike the other accessors, only null falls back to DefaultValue; a whitespace
      // SettingValue is kept and comes back as an empty string after Trim.
      if(setting.SettingValue == null)
      {
        retVal = setting.DefaultValue;
      }
      else
      {
        retVal = setting.SettingValue;
      }

      return retVal.Trim();
    }

    public decimal AsDecimal(SettingsSpecification spec)
    {
      var setting = this.ByKey(spec);
      decimal retVal = 0.0m;
      string sVal = string.Empty;
      if (string.IsNullOrEmpty(setting.SettingValue) || string.IsNullOrWhiteSpace(setting.SettingValue))
      {
        sVal = setting.DefaultValue;
      }
      else
      {
        sVal = setting.SettingValue;
      }

      // Number style with invariant culture allows a thousands comma, a decimal point and a sign,
      // so "1,234.50" gives 1234.50m and " -3 " gives -3m.
      if (!decimal.TryParse(sVal, System.Globalization.NumberStyles.Number, CultureInfo.InvariantCulture, out retVal))
      {
        throw new InvalidCastException("Setting Value not numeric");
      }

      return retVal;
    }

    public IQueryable<cSetting> ByCategory(string settingCategory)
    {
      // Blank or whitespace-only categories raise ArgumentNullException, not ArgumentException.
      if (string.IsNullOrEmpty(settingCategory) || string.IsNullOrWhiteSpace(settingCategory))
      {
        throw new ArgumentNullException("settingCategory");
      }

      var queryContext = UnitOfWork as IMainModuleUnitOfWork;
      if (queryContext != null)
      {
        // Upper-casing both sides makes the category match case-insensitive; the query is
        // deferred, so it runs only when the caller enumerates it.
        return queryContext.Settings.Where(s => s.SettingCategory.ToUpper() == settingCategory.ToUpper()).Select(s => s);
      }
      else
      {
        throw new InvalidOperationException(string.Format(CultureInfo.InvariantCulture
                                                        , Messages.exception_InvalidStoreContext
                                                        , this.GetType().Name));
      }
    }
  }
}
