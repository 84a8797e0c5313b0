/*
 * Data contract for a judge's docket view setting: a docket family and code, court type, optional
 * case, the judge it belongs to, and creation and modification stamps. JudgeViewDocketSettings is
 * its collection.
 */
using System;
using System.Runtime.Serialization;

namespace Benchmark.Core
{
  [Serializable]
  [DataContract]
  public class JudgeViewDocketSetting : BaseItem<JudgeViewDocketSetting>
  {
    /// <summary>
    /// This id, like CourtTypeID and CaseID, can hold null, while JudgeID always holds an int.
    /// </summary>
    [DataMember]
    public int? DocketFamilyID { get; set; }

    [DataMember]
    public string DocketFamilyName { get; set; }

    [DataMember]
    public string DocketCode { get; set; }

    [DataMember]
    public DateTime CreateDate { get; set; }

    [DataMember]
    public int CreateUserID { get; set; }

    [DataMember]
    public DateTime ModifyDate { get; set; }

    [DataMember]
    public int ModifyUserID { get; set; }

    [DataMember]
    public string CourtType { get; set; }

    [DataMember]
    public int? CourtTypeID { get; set; }

    [DataMember]
    public int? CaseID { get; set; }

    [DataMember]
    public int JudgeID { get; set; }
  }

  [Serializable]
  [CollectionDataContract]
  [KnownType(typeof(JudgeViewDocketSetting))]
  public class JudgeViewDocketSettings : BaseItemCollection<JudgeViewDocketSetting>
  {

  }
}
