// A payment together with the cases it pays.
using System;
using System.Collections.Generic;

namespace BMCreditCardInterface
{
    [Serializable]
    public class PaySubmission
    {
        public Payment Pay { get; set; } = new Payment();
        public List<CaseDetail> CaseDetails { get; set; } = new List<CaseDetail>();

        /// <summary>The whole submission as XML, kept as the transaction record.</summary>
        public string ToXML()
        {
            return Serializer.SerializeResponse(this, typeof(PaySubmission));
        }
    }
}
