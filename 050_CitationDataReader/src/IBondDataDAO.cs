/*
 * Contract for a source of bond records, with a settable prefix.
 */
using SydeRen;
using System.Collections.Generic;

namespace CitationDataReader
{
    public interface IBondDataDAO
    {
        List<BondEntity> GetBonds();

        string DAOPrefix { get; set; }
    }
}
