/*
 * Models data for an electronic filing: a parcel with its property, loan and deed-of-trust details
 * and its re-recordings, and parties with their addresses and phones. Unlike the spreadsheet row
 * types, amounts are decimals, dates are DateTimes and Portion is a bool. Items carry integer
 * index fields, parcels and parties also carry deleteIndex, and the lists stay null until
 * assigned.
 */
using System;
using System.Collections.Generic;
using System.Data.SqlClient;

namespace Benchmark.Core.Model
{
    public class eFileParcelModel
    {
        public string PropertyAddress { get; set; }
        public string PropertyAddress2 { get; set; }
        public string City { get; set; }
        public string State { get; set; }
        public string Zip { get; set; }
        public string County { get; set; }
        public bool Portion { get; set; }
        public string CountyParcelNumber { get; set; }
        public string StateParcelNumber { get; set; }
        public string Subdivision { get; set; }
        public string PropertyType { get; set; }
        public string LegalDescription { get; set; }
        public string BreachStatement { get; set; }
        public string LoanType { get; set; }
        public string LoanNumber { get; set; }
        /// <summary>
        /// Decimals default to 0 and unset DateTimes default to DateTime.MinValue, so a zero or
        /// minimum value may mean the value was not supplied.
        /// </summary>
        public decimal InterestRate { get; set; }
        public decimal OriginalNoteAmount { get; set; }
        public decimal UnpaidPrincipalBalance { get; set; }
        public string AttorneyFileNumber { get; set; }
        public DateTime DateOfDeedOfTrust { get; set; }
        public string ReceptionNumber { get; set; }
        public DateTime RecordingDate { get; set; }
        public string location { get; set; }
        public int deleteIndex { get; set; }
        /// <summary>
        /// Null until assigned; each entry pairs a re-recording date and number with its own index.
        /// </summary>
        public List<eFileReRecordingModel> dotReRecordings { get; set; }
    }

    public class eFileReRecordingModel
    {
        public int index { get; set; }
        public DateTime reRecordingDate { get; set; }
        public string reRecordingNumber { get; set; }
    }

    public class eFilePartyModel
    {
        /// <summary>
        /// An explicit empty constructor, so every field keeps its default and addresses and phones
        /// stay null.
        /// </summary>
        public eFilePartyModel()
        {
        }

        public int index { get; set; }
        public string firstname { get; set; }
        public string lastname { get; set; }
        public string middle { get; set; }
        public string ssn { get; set; }
        public DateTime dob { get; set; }
        public string email { get; set; }
        public string partyType { get; set; }
        /// <summary>
        /// A party can hold several addresses and phones here, alongside the single phone string.
        /// </summary>
        public List<eFilePartyAddressModel> addresses { get; set; }
        public List<eFilePartyPhoneModel> phones { get; set; }
        public bool service { get; set; }
        public string phone { get; set; }
        public bool plaintiffsAttorney { get; set; }
        public bool defenseAttorney { get; set; }
        public string barNumber { get; set; }
        public int attorney { get; set; }
        public int partyid { get; set; }
        public int caseId { get; set; }
        public int deleteIndex { get; set; }
    }

    public class eFilePartyAddressModel
    {
        public int index { get; set; }
        /// <summary>
        /// partyindex is a plain integer that nothing in this code checks against any party's
        /// index.
        /// </summary>
        public int partyindex { get; set; }
        public string address { get; set; }
        public string address2 { get; set; }
        public string city { get; set; }
        public string state { get; set; }
        public string zip { get; set; }
    }

    public class eFilePartyPhoneModel
    {
        public int index { get; set; }
        public int partyindex { get; set; }
        public string phoneNumber { get; set; }
    }
}
