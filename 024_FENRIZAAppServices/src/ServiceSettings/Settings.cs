/*
 * Reads and updates one service's settings stored in SQL tables, using the command helpers
 * inherited from DataModuleCore. Every query is filtered by the service name given to the
 * constructor. The typed getters all read through one scalar query and convert its result.
 */
namespace FENRIZA.AppServices.ServiceSettings
{
  using System;
  using FENRIZA.AppServices.Database;

  public class Settings : DataModuleCore
  {
    private string _serviceName = "";

    #region Constructors

    public Settings(string connectionString, string serviceName)
      : base(connectionString)
    {
      _serviceName = serviceName;
    }

    #endregion

    /// <summary>
    /// Returns the value of one setting for this service. Because ISNULL turns a NULL value into
    /// '', a row with no value gives "", while only a missing row gives defaultValue.
    /// </summary>
    private object objVal(string settingName, object defaultValue)
    {
      const string sql = @"SELECT ISNULL(SettingValue,'') 
            FROM tblServiceSetting ss WITH(NOLOCK) 
            INNER JOIN tblService s WITH(NOLOCK) ON s.ServiceID = ss.ServiceID 
            WHERE s.ServiceName = @ServiceName AND SettingName = @settingName";
      
      object val;
      using (DataCommand oCmd = this.NewSqlCommand(sql))
      {
        oCmd.NewParameter.StringParameter("@SettingName", settingName);
        oCmd.NewParameter.StringParameter("@ServiceName", _serviceName);

        val = oCmd.ExecuteScalar();
        oCmd.Connection.Close();
      }
      if (val == null)
        val = defaultValue;
      return val;
    }

    /// <summary>
    /// Updates only an existing row and stamps ModifyDate. If the setting has no row for this
    /// service, nothing is inserted and no error is raised.
    /// </summary>
    public void SetServiceSetting(string key, string value)
    {
      const string sql = @"UPDATE ss
                  SET ss.SettingValue = @SettingValue, ss.ModifyDate = GETDATE()
                  FROM tblServiceSetting ss
                  INNER JOIN tblService s ON s.ServiceID = ss.ServiceID
                  WHERE s.ServiceName = @ServiceName
                    AND SettingName = @SettingName";

      using (DataCommand oCmd = this.NewSqlCommand(sql))
      {
        oCmd.NewParameter.StringParameter("@ServiceName", _serviceName);
        oCmd.NewParameter.StringParameter("@SettingName", key);
        oCmd.NewParameter.StringParameter("@SettingValue", value);

        oCmd.ExecuteNonQuery();
        oCmd.Connection.Close();
      }
    }

    public string AsString(string settingKey, string defaultValue = "")
    {
      object val = this.objVal(settingKey, defaultValue);
      // A stored NULL comes back as "", not as defaultValue.
      return val.ToString();
    }

    /// <summary>
    /// Example: "42" gives 42, and "" or "abc" throws FormatException and gives defaultValue. A
    /// value past Int32 range throws OverflowException, which is not caught here.
    /// </summary>
    public Int32 AsInt32(string settingKey, Int32 defaultValue = 0)
    {
      Int32 i = 0;

      object val = this.objVal(settingKey, defaultValue);
      try
      {
        if (val != null)
          i = Convert.ToInt32(val);
      }
      catch (InvalidCastException)
      {
      }
      catch (FormatException)
      {
        i = defaultValue;
      }

      return i;
    }
    /// <summary>
    /// Same conversion as AsInt32, in Int64 range.
    /// </summary>
    public Int64 AsInt64(string settingKey, Int64 defaultValue = 0)
    {
      Int64 i = 0;

      object val = this.objVal(settingKey, defaultValue);
      try
      {
        if (val != null)
          i = Convert.ToInt64(val);
      }
      catch (InvalidCastException)
      {
      }
      catch (FormatException)
      {
        i = defaultValue;
      }

      return i;
    }
    /// <summary>
    /// Compares case-insensitively. "-1" and "" count as false, and any unrecognised text, such as
    /// "maybe", also gives false. The default is passed as "True" or "False", so a missing row maps
    /// through the same cases.
    /// </summary>
    public bool AsBoolean(string p, bool defaultValue = false)
    {
      bool r = false;
      switch (this.AsString(p, defaultValue.ToString()).ToLower())
      {
        case "false":
        case "f":
        case "no":
        case "0":
        case "-1":
        case "":
          r = false;
          break;
        case "true":
        case "t":
        case "1":
        case "yes":
          r = true;
          break;
      }
      return r;
    }

  }


}
