/*
 * Settings shape that OnStart fills from RenreTiaService.xml using XmlSerializer.
 */
using System.Runtime.Serialization;
using System;


namespace RenreTia
{
  [DataContract]
  public class Startup
  {
    [DataMember]
    public String ServiceName { get; set; }

    [DataMember]
    public String SettingGroup { get; set; }

    /// <summary>
    /// Minutes between processing runs. OnStart converts this value to milliseconds.
    /// </summary>
    [DataMember]
    public int Interval { get; set; }

    [DataMember]
    public String ConnectionString { get; set; }

  }

}
