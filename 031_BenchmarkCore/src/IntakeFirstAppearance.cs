/*
 * Gathers one intake first appearance in a single object: the inmate, jail charges, documents and
 * mug shots, plus court date, a court time flag and the jail inmate link.
 */
using System;

namespace Benchmark.Core
{
  public class IntakeFirstAppearance : BaseItem<IntakeFirstAppearance>
  {
    public IntakeJailCharges Charges { get; set; }

    public DateTime CourtDate { get; set; }

    public int CourtTimeFlag { get; set; }

    public IntakeDocuments Documents { get; set; }

    public IntakeJailInmate Inmate { get; set; }

    public int IntakeFirstAppearanceId { get; set; }

    public int JailInmateLink { get; set; }

    public IntakeMugShots MugShots { get; set; }
  }

  public class IntakeFirstAppearances : BaseItemCollection<IntakeFirstAppearance>
  {
  }
}
