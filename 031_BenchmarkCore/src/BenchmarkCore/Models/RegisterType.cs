/*
 * Declares the five registration kinds as an enum valued 0 to 4 in declaration order.
 */
using System.ComponentModel.DataAnnotations;

namespace BenchmarkCore.Models
{
    public enum RegisterType
    {
        WebAccess,
        Attorney,
        LawFirm,
        Public,
        AttorneyBureau
    }
}
