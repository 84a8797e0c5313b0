/*
 * Contract for looking up parties by a tag number and tag state.
 */
using SydeRen;
using System.Collections.Generic;

namespace BMTagInterface
{
    public interface IBMTagInterface
    {
        List<PartyDTO> GetPartiesByTag(string tagNumber, string tagState);
    }
}
