/*
 * Checks that the required parcel and foreclosure fields of an e-filing are filled in. The
 * constructor fills two lists of field names with their types. ValidateParcel reads each listed
 * property of the parcel model by name through FastMember's ObjectAccessor and applies a test
 * chosen by the listed type.
 */
using Benchmark.Core.Model;
using FastMember;
using System;
using System.Runtime.Serialization;
using System.Linq;

namespace Benchmark.Core
{
    [Serializable]
    [DataContract()]
    public class eFileValidation
    {

        public eFileValidation()
        {
            // Each FieldName must match a property of the model passed to ValidateParcel, and its
            // FieldType picks the test applied to that property.
            ParcelValidation = new FieldDefaults
            {
                new FieldDefault { FieldName="PropertyType", FieldType="String" },
                new FieldDefault { FieldName="LegalDescription", FieldType="String" },
                new FieldDefault { FieldName="BreachStatement", FieldType="String" },
                new FieldDefault { FieldName="InterestRate", FieldType="Decimal" },
                new FieldDefault { FieldName="OriginalNoteAmount", FieldType="Decimal" },
                new FieldDefault { FieldName="UnpaidPrincipalBalance", FieldType="Decimal" },
                new FieldDefault { FieldName="DateOfDeedOfTrust", FieldType="DateTime" },
                new FieldDefault { FieldName="RecordingDate", FieldType="DateTime" },
                new FieldDefault { FieldName="ReceptionNumber", FieldType="String" },
                new FieldDefault { FieldName="LoanType", FieldType="String" }
            };

            PartyValidation = new FieldDefaults
            {
                new FieldDefault { FieldName = "LastOrBusinessName", FieldType="String" },
                new FieldDefault { FieldName = "FirstName", FieldType="String" },
                new FieldDefault { FieldName = "MiddleName", FieldType="String" },
                new FieldDefault { FieldName = "EmailAddress", FieldType="String" },
            };
        }

        public FieldDefaults ParcelValidation { get; set; }
        public FieldDefaults PartyValidation { get; set; }

        /// <summary>
        /// All stops at the first field that fails and returns true for an empty list.
        /// LegalDescription passes when it has text or legalDoc is true. Int32 and Decimal fields
        /// need a value above 0, DateTime fields a value after DateTime.MinValue, and any other
        /// type needs non-blank text. Example: an InterestRate of 0 fails the whole check even when
        /// every other field is set. Any exception while reading or converting a field is
        /// swallowed, and that field counts as passing.
        /// </summary>
        public bool ValidateParcel(eFileParcelModel model, bool legalDoc)
        {
            ObjectAccessor objAccess = ObjectAccessor.Create(model);

            return ParcelValidation.All(x =>
            {
                try
                {

                    if (x.FieldName == "LegalDescription")
                    {
                        return !(string.IsNullOrWhiteSpace(model.LegalDescription)) || legalDoc;
                    }
                    else
                    {
                        if (x.FieldType == "Int32" || x.FieldType == "Decimal")
                            return Convert.ToDecimal(objAccess[x.FieldName]) > 0;

                        if (x.FieldType == "DateTime")
                            return Convert.ToDateTime(objAccess[x.FieldName]) > DateTime.MinValue;

                        return !(string.IsNullOrWhiteSpace(Convert.ToString(objAccess[x.FieldName])));
                    }
                }
                catch { }
                return true;
            });
        }
    }
}
