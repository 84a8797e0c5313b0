/*
 * JudicialTasks collects tasks, and JudicialGroupedTask pairs an integer success value with a
 * TaskResults list under lower-case serialized names.
 */
using System;
using System.Runtime.Serialization;

namespace Benchmark.Core
{
  [Serializable]
  [CollectionDataContract]
  [KnownType(typeof(JudicialTask))]
  public class JudicialTasks : BaseItemCollection<JudicialTask>
  {
  }

  [Serializable]
  [DataContract]
  public class JudicialGroupedTask
  {
    [DataMember]
    public int success { get; set; }
    [DataMember]
    public TaskResults result { get; set; }
  }
}
