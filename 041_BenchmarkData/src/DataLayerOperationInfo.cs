using System;
using System.Collections.Generic;
using System.Linq;
using System.Reflection;
using System.Runtime.Serialization;

namespace Benchmark.Data
{
    /// <summary>
    /// The argument of IDataService.PerformDatalayerOperation: which data-layer class and method the remote
    /// data service runs, the calling user (as JSON) and the method's arguments in the order of its parameters.
    /// Written from its callers in BenchmarkDataServiceClass (the service's own copy is not in the suite).
    /// </summary>
    [DataContract]
    [KnownType("ArgumentTypes")]
    public class DataLayerOperationInfo
    {
        [DataMember]
        public string ClassName { get; set; }

        [DataMember]
        public string Method { get; set; }

        [DataMember]
        public string User { get; set; }

        [DataMember]
        public object[] Parameters { get; set; }

        private static List<Type> _argumentTypes;

        /// <summary>
        /// The types that travel in Parameters: those of the parameters of BenchmarkDataServiceClass's
        /// operations (entities, lists, arrays and enums), so the serializer knows them on both ends.
        /// </summary>
        private static IEnumerable<Type> ArgumentTypes()
        {
            if (_argumentTypes == null)
            {
                _argumentTypes = typeof(BenchmarkDataServiceClass)
                    .GetMethods(BindingFlags.Public | BindingFlags.Instance | BindingFlags.DeclaredOnly)
                    .SelectMany(m => m.GetParameters())
                    .Select(p => p.ParameterType.IsByRef ? p.ParameterType.GetElementType() : p.ParameterType)
                    .Where(t => !t.IsPrimitive && t != typeof(string) && t != typeof(object) && !t.IsGenericParameter && !t.ContainsGenericParameters)
                    .Distinct()
                    .ToList();
            }
            return _argumentTypes;
        }
    }
}
