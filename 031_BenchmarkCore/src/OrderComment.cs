/*
 * Data contract for a comment on an order: numeric and GUID ids, the saved query header it belongs
 * to, the author party and name, content, private and read-only flags, and creation and
 * modification times. OrderComments is its collection and can be built from any sequence.
 */
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using System.Xml.Serialization;

namespace Benchmark.Core
{
  [Serializable]
  [DataContract]
  public class OrderComment : BaseItem<OrderComment>
  {
    [DataMember]
    public int Id { get; set; }

    [DataMember]
    public Guid UniqueId { get; set; }

    [DataMember]
    public int QuerySaveHeaderId { get; set; }

    [DataMember]
    public int PartyId { get; set; }

    [DataMember]
    public string PartyName { get; set; }

    [DataMember]
    public string Content { get; set; }

    [DataMember]
    public bool IsPrivate { get; set; }

    [DataMember]
    public DateTime DateCreated { get; set; }

    [DataMember]
    public DateTime DateModified { get; set; }

    [DataMember]
    public bool ReadOnly { get; set; }
  }

  [Serializable]
  [CollectionDataContract]
  [KnownType(typeof(OrderComment))]
  public class OrderComments : BaseItemCollection<OrderComment>
  {
    public OrderComments()
    {
    }

    /// <summary>
    /// Hands the sequence to the base collection constructor.
    /// </summary>
    public OrderComments(IEnumerable<OrderComment> list)
      : base(list)
    {
    }
  }
}
