/*
 * Holds an intake inmate's identity and home address: name parts, birth date, race, sex, street,
 * apartment, city, state and zip, plus the jail inmate link, master name link and JCA number.
 */
using System;

namespace Benchmark.Core
{
  public class IntakeJailInmate : BaseItem<IntakeJailInmate>
  {
    public string Address { get; set; }

    public string Apartment { get; set; }

    public string City { get; set; }

    public DateTime DateofBirth { get; set; }

    public int JailInmateLink { get; set; }

    public string JCANumber { get; set; }

    public int MasterNameLink { get; set; }

    public string NameFirst { get; set; }

    public string NameLast { get; set; }

    public string NameMiddle { get; set; }

    public string NameSuffix { get; set; }

    public string Race { get; set; }

    public string Sex { get; set; }

    public string State { get; set; }

    public string Zip { get; set; }
  }
}
