/*
 * Declares an abstract, serializable data-contract base that preserves object references;
 * subclasses of Publisher supply the table name, field name and conditional-compare text.
 */
using System;
using System.Runtime.Serialization;
using System.Xml.Serialization;


namespace Benchmark.Domain.MainModule.Entities
{
    [DataContract(IsReference = true)]
    [Serializable]
    public abstract class cAutoField : Publisher
    {
        [DataMember]
        public abstract string FieldTableName{ set; get; }
        [DataMember]
        public abstract string FieldName{ set; get; }
        [DataMember]
        public abstract string ConditionalCompares { set; get; }
    }
}
