// The document-template model of this provider: the Core case, party and address with the fields its templates read.
using System;
using System.Collections.Generic;
using Benchmark.Core;

namespace Benchmark.Data.CalsaVex.Model.DocumentTemplate
{
    /// <summary>
    /// Models the case for templates: DocCourtCase extends the Core case with values picked out in
    /// advance, namely the division, the first defendant and plaintiff, the defendant's attorney,
    /// the judge, and the logged-in party held in GlobalClass. The Doc party types add only an
    /// address and a display name, or nothing at all, so each one can stand wherever its Core base
    /// is expected.
    /// </summary>
    public class DocCourtCase : CourtCase
    {
        public Benchmark.Data.CalsaVex.Division Division { get; set; }
        public DocCourtCaseParty FirstDefendant { get; set; }
        public DocParty DefendantAttorney { get; set; }
        public GC GlobalClass { get; set; }
        public DocCourtCaseParty FirstPlaintiff { get; set; }
        /// <summary>
        /// The new modifier hides the base member, so code holding the object as a CourtCase reads
        /// the base property rather than this one.
        /// </summary>
        public new CourtCaseChargesInfo CaseCharges { get; set; }
        public new DocCourtCaseParties CaseParties { get; set; }
        public DocParty Judge { get; set; }
    }

    public class DocCourtCaseParties : List<DocCourtCaseParty>
    {
    }

    public class DocCourtCaseParty : CourtCaseParty
    {
        public DocPartyAddress CasePartyAddress { get; set; }
        public string DisplayName { get; set; }
    }

    public class DocParty : Party
    {
    }

    public class DocPartyAddress : PartyAddress
    {
    }

    public class GC
    {
        public DocParty LoggedInParty { get; set; }
    }
}
