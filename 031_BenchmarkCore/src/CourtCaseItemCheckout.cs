/*
 * Records one checkout, check-in or location request for a stored case item: who made or handled
 * it, from where to where, and when. Each DateTime has a matching read-only Display property that
 * formats it for the screen and shows DateTime.MinValue as blank. The Display properties and the
 * case fields at the end are not DataMembers, so data-contract serialization leaves them out.
 */
using System;
using System.Runtime.Serialization;

namespace Benchmark.Core {
    [DataContract, Serializable]
    public class CourtCaseItemCheckout : BaseItem<CourtCaseItemCheckout> {
        /// <summary>
        /// EmitDefaultValue = true makes the serializer write the member even when it holds 0,
        /// null, false or DateTime.MinValue.
        /// </summary>
        [DataMember(EmitDefaultValue = true)]
        public int CheckInByPartyId { get; set; }

        [DataMember(EmitDefaultValue = true)]
        public string CheckinByUsername { get; set; }

        [DataMember(EmitDefaultValue = true)]
        public DateTime CheckInDate { get; set; }

        //Formatted display version of Date/Time
        public string CheckInDateDisplay {
            get {
                // DateTime.MinValue, the value of a DateTime that was never set, is treated as "no
                // date" and shown as an empty string. Any other value becomes short date, a space,
                // then short time, all in the current culture's format.
                return CheckInDate == DateTime.MinValue
                     ? string.Empty
                     : CheckInDate.ToShortDateString() + " " + CheckInDate.ToShortTimeString();
            }
        }

        [DataMember(EmitDefaultValue = true)]
        public string CheckInLocation { get; set; }

        [DataMember(EmitDefaultValue = true)]
        public int CheckOutByPartyId { get; set; }

        [DataMember(EmitDefaultValue = true)]
        public string CheckoutByUsername { get; set; }

        [DataMember(EmitDefaultValue = true)]
        public int CheckOutClerkId { get; set; }

        [DataMember(EmitDefaultValue = true)]
        public DateTime CheckOutDate { get; set; }

        /// <summary>
        /// Same rule as CheckInDateDisplay, applied to CheckOutDate.
        /// </summary>
        public string CheckOutDateDisplay {
            get {
                return CheckOutDate == DateTime.MinValue
                     ? string.Empty
                     : CheckOutDate.ToShortDateString() + " " + CheckOutDate.ToShortTimeString();
            }
        }

        [DataMember(EmitDefaultValue = true)]
        public string CheckoutToUsername { get; set; }

        [DataMember(EmitDefaultValue = true)]
        public string Comment { get; set; }

        [DataMember(EmitDefaultValue = true)]
        public int CreateByUserId { get; set; }

        [DataMember(EmitDefaultValue = true)]
        public DateTime CreateDate { get; set; }

        //Formatted display version of Date/Time
        public string CreateDateDisplay {
            get {
                return CreateDate == DateTime.MinValue
                     ? string.Empty
                     : CreateDate.ToShortDateString() + " " + CreateDate.ToShortTimeString();
            }
        }

        [DataMember(EmitDefaultValue = true)]
        public string FromLocation { get; set; }

        [DataMember(EmitDefaultValue = true)]
        public int ItemCheckoutId { get; set; }

        [DataMember(EmitDefaultValue = true)]
        public int ModifyByUserId { get; set; }

        [DataMember(EmitDefaultValue = true)]
        public DateTime ModifyDate { get; set; }

        /// <summary>
        /// Same MinValue-as-blank formatting, for ModifyDate.
        /// </summary>
        public string ModifyDateDisplay {
            get {
                return ModifyDate == DateTime.MinValue
                     ? string.Empty
                     : ModifyDate.ToShortDateString() + " " + ModifyDate.ToShortTimeString();
            }
        }

        [DataMember(EmitDefaultValue = true)]
        public DateTime RequestDate { get; set; }

        /// <summary>
        /// Same MinValue-as-blank formatting, for RequestDate.
        /// </summary>
        public string RequestDateDisplay {
            get {
                return RequestDate == DateTime.MinValue
                     ? string.Empty
                     : RequestDate.ToShortDateString() + " " + RequestDate.ToShortTimeString();
            }
        }

        [DataMember(EmitDefaultValue = true)]
        public int RequestMadeByPartyId { get; set; }

        [DataMember(EmitDefaultValue = true)]
        public bool RequestNotProcessed { get; set; }

        [DataMember(EmitDefaultValue = true)]
        public int RequestPriority { get; set; }

        [DataMember(EmitDefaultValue = true)]
        public string RequestToLocation { get; set; }

        [DataMember(EmitDefaultValue = true)]
        public int RequestToPartyId { get; set; }

        [DataMember(EmitDefaultValue = true)]
        public int StorageItemId { get; set; }

        [DataMember(EmitDefaultValue = true)]
        public string ToLocation { get; set; }

        /// <summary>
        /// These case and location fields carry no DataMember, so they stay empty after a
        /// data-contract round trip and must be filled separately.
        /// </summary>
        public string CaseNumber { get; set; }
        public string CaseStyle { get; set; }
        public string CurrentLocation { get; set; }
        public string Location { get; set; }
        public string Item { get; set; }
        public int CaseId { get; set; }
    }

    /// <summary>
    /// A named collection type for checkout records; it adds nothing to the base collection.
    /// </summary>
    [CollectionDataContract, Serializable]
    public class CourtCaseItemCheckouts : BaseItemCollection<CourtCaseItemCheckout> {
    }
}
