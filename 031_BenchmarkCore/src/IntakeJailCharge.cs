/*
 * Models one jail charge from intake with its statute and OBTS data, and gives the charge
 * collection a readable text summary.
 */
using System;
using System.Text;

namespace Benchmark.Core
{
  public class IntakeJailCharge : BaseItem<IntakeJailCharge>
  {
    public string BookingNumber { get; set; }

    public int IntakeJailChargeID { get; set; }

    public DateTime OBTSDate { get; set; }

    public string OBTSNumber { get; set; }

    public string Statute { get; set; }

    public string StatuteDescription { get; set; }
  }

  public class IntakeJailCharges : BaseItemCollection<IntakeJailCharge>
  {
    /// <summary>
    /// Writes two lines per charge, first the statute and then the OBTS date and number. An empty
    /// collection yields an empty string, and the short date follows the current culture.
    /// </summary>
    public override string ToString()
    {
      StringBuilder builder = new StringBuilder();
      foreach (IntakeJailCharge charge in this) 
      {
        builder.AppendLine("Statute: " + charge.Statute + " - " + charge.StatuteDescription);
        builder.AppendLine("OBTS: " + charge.OBTSDate.ToShortDateString() + " - " + charge.OBTSNumber);
      }

      return builder.ToString();
    }
  }
}
