/*
 * Template data fields. The first two carry display names and a SignatureField attribute.
 */
namespace Benchmark.Core
{
    public enum DocumentTemplateDataField
    {
        [EnumDisplay(Name = "Signature")]
        [SignatureField]
        Signature,
        [EnumDisplay(Name = "Date Order Signed")]
        [SignatureField]
        SigningDate,
        PartySignature,
        Date
    }
}
