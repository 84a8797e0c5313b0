/*
 * Holds three integer ids: party, case party and case.
 */
namespace BenchmarkWeb.Models
{
    public class EditPartyAddress
    {
        public int PartyId { get; set; }
        public int CasePartyId { get; set; }
        public int CaseId { get; set; }
    }
}
