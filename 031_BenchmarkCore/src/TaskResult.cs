/*
 * Data contract for a task entry whose members are lower-case: id, title, url, class, and start
 * and end as long values. TaskResults is its collection.
 */
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Benchmark.Core
{
  [Serializable]
  [DataContract]
  public class TaskResult : BaseItem<TaskResult>
  {
    [DataMember]
    public int id { get; set; }
    [DataMember]
    public string title { get; set; }
    [DataMember]
    public string url { get; set; }
    /// <summary>
    /// The @ prefix lets the keyword class serve as a member name, and the serialized name is
    /// class.
    /// </summary>
    [DataMember]
    public string @class { get; set; }
    [DataMember]
    public long start { get; set; }
    [DataMember]
    public long end { get; set; }
  }

  [Serializable]
  [CollectionDataContract]
  [KnownType(typeof(TaskResult))]
  public class TaskResults : BaseItemCollection<TaskResult>
  {
    public TaskResults()
    {
    }

    public TaskResults(IEnumerable<TaskResult> results)
    {
      AddRange(results);
    }
  }
}
