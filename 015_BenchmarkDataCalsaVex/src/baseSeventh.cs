/*
 * An abstract base gives data-access classes a Seventh-specific layer: the constructor passes
 * user, connection, cache and session to dalBase, then builds three service objects from the same
 * inputs. Code tables are fetched through Service and kept in the shared Cache under fixed keys,
 * so every instance reading the same cache reuses one copy. Static converters turn blank strings
 * into zero or minimum values, and Parse runs a field expression through a caller-supplied parser.
 * The file also holds two serializable entry shapes and a Json.NET resolver that leaves out
 * byte-array properties.
 */
using AutoMapper;
using Benchmark.Core;
using Benchmark.Core.Database;
using Clerk.CaseManagement.CCIS.Contracts;
using Clerk.CaseManagement.CCIS.Contracts.Model;
using Newtonsoft.Json;
using Newtonsoft.Json.Serialization;
using ElvaRo;
using System;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.Configuration;
using System.Data;
using System.Linq;
using System.Runtime.Serialization;

namespace Benchmark.Data.CalsaVex
{
    public abstract class baseSeventh : dalBase
    {
        #region Constructors/Destructors
        public baseSeventh(IUser user, ConnectionInfo connection, ICache cache, ISession session, ISetting settings) : base(connection, user, cache, session)
        {
            Setup(user, connection, cache, session, settings);
        }

        private void Setup(IUser user, ConnectionInfo connection, ICache cache, ISession session, ISetting settings)
        {
            // Connection reads the base field, which the base constructor has already set by the
            // time Setup runs, so the service URL is available here.
            Service = new ServiceWrapper(user, connection, cache, ServiceHelper.GetService(Connection.ServiceURL));
            InternalService = new SeventhService(user, connection, cache, session, settings);
            ExternalService = new dalService(user, connection, cache);
            Settings = settings;
        }
        #endregion

        #region Public Static Methods
        /// <summary>
        /// Only a string that is empty or whitespace is turned into zero, and null also gives zero
        /// through Convert. A non-blank string that is not a number, such as "abc", throws a
        /// FormatException.
        /// </summary>
        public static decimal DecimalConvert(object d)
        {
            if (d is string s && string.IsNullOrWhiteSpace(Convert.ToString(d)))
            {
                return decimal.Zero;
            }
            return Convert.ToDecimal(d);
        }

        /// <summary>
        /// Same rule as DecimalConvert: "  " gives 0, while "7" gives 7.
        /// </summary>
        public static int IntConvert(object i)
        {
            if (i is string s && string.IsNullOrWhiteSpace(Convert.ToString(i)))
            {
                return 0;
            }
            return Convert.ToInt32(i);
        }

        /// <summary>
        /// A blank string yields DateTime.MinValue rather than throwing, so callers can test for
        /// MinValue to spot a missing date.
        /// </summary>
        public static DateTime DateTimeConvert(object d)
        {
            if (d is string s && string.IsNullOrWhiteSpace(Convert.ToString(d)))
            {
                return DateTime.MinValue;
            }
            return Convert.ToDateTime(d);
        }
        #endregion

        #region Public Properties
        public override Options Option => Options.SEVENTH;
        public IUser User => _user;

        public ISetting Settings { get; private set; }
        #endregion

        #region Internal Properties
        internal ConnectionInfo Connection => _conn;

        internal ServiceWrapper Service { get; private set; }

        internal AsmRole Role
        {
            get
            {
                // default the role if nothing is found to hide some buttons and what not.
                if (User.PartyId <= 0) return AsmRole.SYSTEM_GENERATED;
                // The cast does not check RoleTypeID against the defined AsmRole members, so an
                // unknown number comes back as an unnamed enum value.
                return (AsmRole)User.RoleTypeID;
            }
        }

        internal List<CcisCodeRecord> TelephoneTypes
        {
            get
            {
                if (!Cache.Contains("Seventh_TelephoneTypes"))
                {
                    // Result blocks the calling thread until the code table arrives. The entry is
                    // stored with a time three hours past the current UTC time and a zero
                    // TimeSpan.
                    Cache.Insert("Seventh_TelephoneTypes", Service.GetCodeTable(CodeRecordType.TelephoneType).Result, DateTime.UtcNow.AddHours(3), TimeSpan.Zero);
                }

                return Cache.Get<List<CcisCodeRecord>>("Seventh_TelephoneTypes");
            }

        }

        internal List<CcisCodeRecord> AddressTypes
        {
            get
            {
                if (!Cache.Contains("Seventh_AddressTypes"))
                {
                    // Same load-once pattern as TelephoneTypes, under its own key.
                    Cache.Insert("Seventh_AddressTypes", Service.GetCodeTable(CodeRecordType.AddressType).Result, DateTime.UtcNow.AddHours(3), TimeSpan.Zero);
                }

                return Cache.Get<List<CcisCodeRecord>>("Seventh_AddressTypes");
            }

        }

        internal List<CcisCodeRecord> Genders
        {
            get
            {
                if (!Cache.Contains("Seventh_Genders"))
                {
                    Cache.Insert("Seventh_Genders", Service.GetCodeTable(CodeRecordType.Gender).Result, DateTime.UtcNow.AddHours(3), TimeSpan.Zero);
                }

                return Cache.Get<List<CcisCodeRecord>>("Seventh_Genders");
            }

        }

        internal List<CcisCodeRecord> Classifications
        {
            get
            {
                if (!Cache.Contains("Seventh_Classifications"))
                {
                    Cache.Insert("Seventh_Classifications", Service.GetCodeTable(CodeRecordType.CaseClassification).Result, DateTime.UtcNow.AddHours(3), TimeSpan.Zero);
                }

                return Cache.Get<List<CcisCodeRecord>>("Seventh_Classifications");
            }

        }

        internal List<CcisCodeRecord> SubClassifications
        {
            get
            {
                if (!Cache.Contains("Seventh_SubClassifications"))
                {
                    // Each code-table property uses a distinct cache key, so renaming a key makes
                    // the table load again instead of reusing the stored one.
                    Cache.Insert("Seventh_SubClassifications", Service.GetCodeTable(CodeRecordType.CaseSubClassification).Result, DateTime.UtcNow.AddHours(3), TimeSpan.Zero);
                }

                return Cache.Get<List<CcisCodeRecord>>("Seventh_SubClassifications");
            }

        }

        internal bool IsCyrovex
        {
            get
            {
                // True only when the ExternalServiceUsername app setting exists and is not blank.
                return !string.IsNullOrWhiteSpace(ConfigurationManager.AppSettings["ExternalServiceUsername"]);
            }
        }
        internal SeventhService InternalService { get; private set; }
        internal dalService ExternalService { get; private set; }
        #endregion

        #region Protected Methods
        protected object Parse(string field, FENRIZAParser parser)
        {
            // The field is wrapped in double braces so that the parser evaluates it as one
            // expression, for example "Name" becomes "{{Name}}".
            string eval = "{{" + field + "}}";
            // This overwrites the parser's Text, so any text the caller set before is lost.
            parser.Text = eval;
            try
            {
                // Any exception from evaluation is swallowed, so a null return can mean either a
                // failed parse or a genuine null result.
                return parser.Eval(1);
            }
            catch
            {
            }
            return null;
        }
        #endregion
    }

    /// <summary>
    /// Only members marked DataMember take part in data-contract serialization, and their
    /// lower-case names become the serialized member names.
    /// </summary>
    [Serializable]
    [DataContract]
    internal class SeventhCaseEntry
    {
        [DataMember]
        public int caseid { get; set; }
        [DataMember]
        public int casedocketid { get; set; }
        [DataMember]
        public CourtCaseDocket docket { get; set; }
        [DataMember]
        public DocumentIdList docId { get; set; }
    }

    /// <summary>
    /// Pairs a charge id with its charge record under the same data-contract rules as
    /// SeventhCaseEntry.
    /// </summary>
    [Serializable]
    [DataContract]
    internal class SeventhCaseChargeEntry
    {
        [DataMember]
        public int caseChargeId { get; set; }
        [DataMember]
        public CourtCaseCharge caseCharge { get; set; }
    }

    /// <summary>
    /// This resolver drops every property whose declared type is exactly byte[]. For example, an
    /// object with a byte[] Content and a string Name serializes only Name, while other byte
    /// collections such as List&lt;byte&gt; are still written.
    /// </summary>
    internal class DynamicContractResolver : DefaultContractResolver
    {
        protected override IList<JsonProperty> CreateProperties(Type type, MemberSerialization memberSerialization)
        {
            // get all the properties except byte arrays
            return base.CreateProperties(type, memberSerialization)
                    .Where(p => p.PropertyType != typeof(byte[]))
                    .ToList();
        }
    }
}
