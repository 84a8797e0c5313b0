/*
 * Describes a document attached to a case email, with its docket, case, template, storage path,
 * and creator and modifier. Unlike most types here it does not derive from BaseItem. Its two date
 * properties never return DateTime.MinValue but substitute a fixed early date, and the raw bytes
 * stay out of the data contract.
 */
using System;
using System.Data.SqlClient;
// using Benchmark.Common; (declared nowhere in the suite)
using System.Runtime.Serialization;
using System.Security.Cryptography;

namespace Benchmark.Core
{
    /// <summary>
    /// Class containing case email document information.
    /// </summary>
    [DataContract]
    [Serializable]
    public class CaseEmailDocument
    {

        #region CaseEmailDocument

        /// <summary>
        /// These fields back CreateDate and ModifyDate so their getters can swap the default value
        /// on read.
        /// </summary>
        private DateTime _createDate;
        private DateTime _modifyDate;

        [DataMember]
        public int CaseEmailDocumentID { get; set; }

        [DataMember]
        public int CaseDocketID { get; set; }

        [DataMember]
        public int CaseID { get; set; }

        [DataMember]
        public string DocumentName { get; set; }

        [DataMember]
        public int DocumenTemplateId { get; set; }

        [DataMember]
        public string DocumentPath { get; set; }

        [DataMember]
        public int CreateByUserID { get; set; }

        [DataMember]
        public int CaseEmailID { get; set; }

        [DataMember]
        public DateTime CreateDate
        {
            get
            {
                // An unset date reads back as the fixed early date parsed from text, while the
                // stored field keeps MinValue. The value sent out therefore differs from what was
                // assigned.
                if (_createDate == DateTime.MinValue)
                {
                    return DateTime.Parse("1/1/1800");
                }
                return _createDate;
            }
            set
            {
                _createDate = value;
            }
        }

        [DataMember]
        public int ModifyByUserID { get; set; }

        [DataMember]
        public DateTime ModifyDate
        {
            get
            {
                if (_modifyDate == DateTime.MinValue)
                {
                    // ModifyDate applies the same substitution, so an unmodified document reports
                    // the fixed early date rather than MinValue.
                    return DateTime.Parse("1/1/1800");
                }
                return _modifyDate;
            }
            set
            {
                _modifyDate = value;
            }
        }

        [DataMember]
        public bool IsServiceable { get; set; }


        /// <summary>
        /// IgnoreDataMember keeps the content out of data-contract serialization. Because the class
        /// is also [Serializable], binary serialization still includes the auto-property's backing
        /// field.
        /// </summary>
        [IgnoreDataMember]
        public byte[] Bytes { get; set; }
        #endregion

    }
}
