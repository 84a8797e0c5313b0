/*
 * Defines case notes, a collection of notes with a Security enum, and a NoteRight attribute that
 * carries a right name. A note's numeric PrivateNote level becomes display text through the
 * Security enum unless PrivateNoteTextOveride holds text. Its comma-separated SharedWith string is
 * parsed into a set of ints on demand.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Runtime.Serialization;
using System.Xml.Serialization;
using System.ComponentModel.DataAnnotations;

namespace Benchmark.Core
{
    [Serializable]
    [CollectionDataContract]
    [KnownType(typeof(CourtCaseNote))]
    public class CourtCaseNotes : BaseItemCollection<CourtCaseNote>
    {
        #region Parameter / local Variables
        /// <summary>
        /// Several names are aliases that share a value: Judge with Judicial (2), Pro with
        /// Prosecutor (5) and MeOnly with Personal (3).
        /// </summary>
        public enum Security{Private =1, Personal =3, Judicial =2, Court=4, Attorney =0, Prosecutor = 5, Judge = Judicial, Pro = Prosecutor, MeOnly = Personal, AllUsersMinusSelected = 6}
        #endregion
        #region Constructors
        public CourtCaseNotes() { }

        /// <summary>
        /// Builds the collection from an existing sequence, adding the notes in the order given.
        /// </summary>
        public CourtCaseNotes(IEnumerable<CourtCaseNote> notes)
        { this.AddRange(notes); }
        #endregion
    }

    [Serializable]
    [DataContract]
    public class CourtCaseNote : BaseItem<CourtCaseNote>
    {
        #region Properties

        [DataMember(EmitDefaultValue = true)]
        public bool AllowChanges { get; set; }

        [DataMember]
        public int CaseDocketId { get; set; }

        [DataMember]
        public int CaseId { get; set; }

        [DataMember]
        public int CaseNoteId { get; set; }

        [DataMember]
        public int CreateByUserID { get; set; }

        [DataMember]
        public string DisplayName { get; set; }

        [DataMember]
        public bool LoggedInUserCanView { get; set; }

        [DataMember]
        public DateTime NoteDate { get; set; }

        [DataMember]
        public string NoteText { get; set; }

        [DataMember]
        public int PartyId { get; set; }

        [DataMember]
        public short PrivateNote { get; set; }

        /// <summary>
        /// Has no DataMember, so data contract serialization does not write it. A non-blank
        /// override wins. PrivateNote 1 shows as "Personal" rather than "Private", and other values
        /// go through enum ToString, so 4 gives "Court" and an undefined 9 gives "9".
        /// </summary>
        public string PrivateNoteText {
            get 
            {
                string returnValue = string.Empty;

                if (!string.IsNullOrWhiteSpace(this.PrivateNoteTextOveride))
                {
                    returnValue = this.PrivateNoteTextOveride;
                }
                else if (PrivateNote != 1)
                {
                    returnValue = ((CourtCaseNotes.Security)this.PrivateNote).ToString();
                }
                else
                {
                    returnValue = CourtCaseNotes.Security.Personal.ToString();
                }
                return returnValue;
            }
            set { }
        }

        [DataMember]
        public string PrivateNoteTextOveride { get; set; }

        /// <summary>
        /// Not marked DataMember, so data contract serialization leaves it out.
        /// </summary>
        public CourtCaseNoteDocuments Documents { get; set; }


        [DataMember]
        public bool Edit { get; set; }

        [DataMember]
        public bool View { get; set; }

        [DataMember]
        public string SharedWith { get; set; }

        /// <summary>
        /// Builds a new set on each read, so changes to the set do not reach SharedWith. "3,,5,3"
        /// gives {3, 5}, blank text gives an empty set, and a non-numeric entry makes
        /// Convert.ToInt32 throw.
        /// </summary>
        [XmlIgnore]
        public HashSet<int> SharedWithList
        {
            get              
            {
                if(!string.IsNullOrWhiteSpace(SharedWith))
                {
                    return new HashSet<int>(SharedWith.Split(new string[] { "," }, StringSplitOptions.RemoveEmptyEntries).Select(x => Convert.ToInt32(x)));
                }
                return new HashSet<int>();
            }
        }

        #endregion
    }

    [Serializable]
    [DataContract]
    public class NoteRight : System.Attribute
    {
        public string RightName { get; set; }
    }
}
