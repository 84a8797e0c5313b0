/*
 * Tracks one stored item or container record for a case, including check-out state, locations and
 * audit dates, and a serializable list of such records. A date of DateTime.MinValue counts as
 * unset; each date's display companion returns empty text for it and the current culture's short
 * date otherwise. Locations are held as "~~"-separated paths: CurrentLocation exposes only the
 * last segment, and HomeLocation exposes the whole path with "/" between segments. Several
 * members, including the id sequences and the request details, are not data members, so the
 * contract serializer skips them.
 */
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;

// using Axis.Database; (declared nowhere in the suite)
// using Axis.Database.DataController; (declared nowhere in the suite)
// using Axis.Database.DataController.Sql; (declared nowhere in the suite)
using System.Security.Principal;

namespace Benchmark.Core
{
    [Serializable, DataContract]
    public class CourtCaseStorageItem : BaseItem<CourtCaseStorageItem>
    {
        [DataMember(EmitDefaultValue = true)]
        public int CaseId { get; set; }

        /// <summary>
        /// Id sequences carried alongside the single CaseId; they are not data members, so the data
        /// contract serializer does not write them.
        /// </summary>
        public IEnumerable<int> CaseIds { get; set; }

        public IEnumerable<int> CaseIdsNotFound { get; set; }

        public IEnumerable<int> StorageIds { get; set; }

        [DataMember(EmitDefaultValue = true)]
        public bool CheckOut { get; set; }

        [DataMember(EmitDefaultValue = true)]
        public string CheckOutByPartyName { get; set; }

        public DateTime RequestDate { get; set; }

        public string RequestMadeByParty { get; set; }

        public string RequestToLocation{ get; set; }

        [DataMember(EmitDefaultValue = true)]
        public DateTime CheckOutDate { get; set; }
        public string CheckOutDateDisplay
        {
            get  {
                // Returns empty text for DateTime.MinValue; otherwise it returns
                // ToShortDateString, whose format follows the current culture.
                if (CheckOutDate == DateTime.MinValue)
                {
                    return string.Empty;
                }
                return CheckOutDate.ToShortDateString();
            }
        }

        [DataMember(EmitDefaultValue = true)]
        public string CheckOutToLocation { get; set; }

        [DataMember(EmitDefaultValue = true)]
        public int CreateByUserId { get; set; }

        [DataMember(EmitDefaultValue = true)]
        public DateTime CreateDate { get; set; }
        public string CreateDateDisplay
        {
            get
            {
                if (CreateDate == DateTime.MinValue)
                {
                    return string.Empty;
                }
                return CreateDate.ToShortDateString();
            }
        }

        public string Location { get; set; }

        /// <summary>
        /// Initialized to empty text so that the getter's IndexOf has a string to search on a new
        /// instance.
        /// </summary>
        private string _currentLocation = "";
        [DataMember(EmitDefaultValue = true)]
        public string CurrentLocation
        {
            get
            {
                // For a stored path "A~~B~~C", LastIndexOf finds the second separator at index 4,
                // and skipping its two characters yields "C". A value with no separator is
                // returned whole.
                if (_currentLocation.IndexOf("~~") >= 0)
                {
                    return _currentLocation.Substring(_currentLocation.LastIndexOf("~~") + 2);
                }
                else
                {
                    return _currentLocation;
                }
            }
            set
            { 
                _currentLocation = value; 
            }
        }

        [DataMember(EmitDefaultValue = true)]
        public string Description { get; set; }

        [DataMember(EmitDefaultValue = true)]
        public int EvidenceId { get; set; }

        [DataMember(EmitDefaultValue = true)]
        public string GroupName { get; set; }

        [DataMember(EmitDefaultValue = true)]
        public string GroupType { get; set; }

        private string _homeLocation = "";
        [DataMember(EmitDefaultValue = true)]
        public string HomeLocation 
        {
            get
            {
                    // The full path is kept: "A~~B~~C" reads back as "A/B/C", while the setter
                    // still stores the "~~" form.
                    return _homeLocation.Replace("~~","/");
            }
            set
            { 
                _homeLocation = value; 
            }
        }
 
        [DataMember(EmitDefaultValue = true)]
        public bool IsRequestedToCurrentParty { get; set; }

        [DataMember(EmitDefaultValue = true)]
        public int ModifyByUserId { get; set; }

        [DataMember(EmitDefaultValue = true)]
        public DateTime ModifyDate { get; set; }
        public string ModifyDateDisplay
        {
            get
            {
                if (ModifyDate == DateTime.MinValue)
                {
                    return string.Empty;
                }
                return ModifyDate.ToShortDateString();
            }
        }

        [DataMember(EmitDefaultValue = true)]
        public int StorageContainerId { get; set; }

        [DataMember(EmitDefaultValue = true)]
        public int StorageItemId { get; set; }

        [DataMember(EmitDefaultValue = true)]
        public int StorageItemTypeID { get; set; }

        [DataMember(EmitDefaultValue = true)]
        public string VolumeNumber { get; set; }

        
        public string CaseNumber { get; set; }

        public string CaseStyle { get; set; }
        public string Item { get; set; }
        public string Group { get; set; }
        public string Comment { get; set; }
    }

    [Serializable, CollectionDataContract]
    public class CourtCaseStorageItems : BaseItemCollection<CourtCaseStorageItem>
	{
        public CourtCaseStorageItems()
            : base()
		{ }
	}
}
