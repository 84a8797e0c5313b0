/*
 * Swaps each affected operation's DataContractSerializerOperationBehavior for a subclass whose
 * serializers are built with preserveObjectReferences set from the attribute's flag. The attribute
 * can sit on a contract, where it covers every operation, or on a single operation. It does the
 * same swap on the client side and on the dispatch side, through one static helper. The helper
 * leaves an operation alone once it holds the subclass, so when contract-level and operation-level
 * attributes both apply, whichever call runs first fixes the flag for that operation.
 */
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using System.ServiceModel.Channels;
using System.ServiceModel.Description;
using System.ServiceModel.Dispatcher;
using System.Xml;

namespace FENRIZA.DistributedServices.Core.Utiltity
{
    /// <summary>
    /// On a contract or an operation: when on, the data-contract serializer keeps object
    /// references (preserveObjectReferences), so graphs with cycles (entities and their
    /// navigation properties) can be sent.
    /// </summary>
    [AttributeUsage(AttributeTargets.Interface | AttributeTargets.Class | AttributeTargets.Method, AllowMultiple = false)]
    public sealed class CyclicReferencesAwareAttribute : Attribute, IContractBehavior, IOperationBehavior
    {
        /// <summary>
        /// The flag is given positionally, as in [CyclicReferencesAware(true)]; false still
        /// installs the subclass, only with reference keeping off.
        /// </summary>
        public CyclicReferencesAwareAttribute(bool on)
        {
            On = on;
        }

        public bool On { get; private set; }

        #region IOperationBehavior

        public void AddBindingParameters(OperationDescription operationDescription, BindingParameterCollection bindingParameters) { }

        public void ApplyClientBehavior(OperationDescription operationDescription, ClientOperation clientOperation)
        {
            // The client and dispatch sides make the same swap, so a proxy and a service built
            // from one contract write and read references alike.
            CyclicReferencesAwareContractBehavior.ReplaceDataContractSerializerOperationBehavior(operationDescription, On);
        }

        public void ApplyDispatchBehavior(OperationDescription operationDescription, DispatchOperation dispatchOperation)
        {
            CyclicReferencesAwareContractBehavior.ReplaceDataContractSerializerOperationBehavior(operationDescription, On);
        }

        public void Validate(OperationDescription operationDescription) { }

        #endregion

        #region IContractBehavior

        public void AddBindingParameters(ContractDescription contractDescription, ServiceEndpoint endpoint, BindingParameterCollection bindingParameters) { }

        public void ApplyClientBehavior(ContractDescription contractDescription, ServiceEndpoint endpoint, ClientRuntime clientRuntime)
        {
            // Contract level: every operation of the contract gets the swap, with this attribute's
            // flag.
            CyclicReferencesAwareContractBehavior.ReplaceDataContractSerializerOperationBehaviors(contractDescription, On);
        }

        public void ApplyDispatchBehavior(ContractDescription contractDescription, ServiceEndpoint endpoint, DispatchRuntime dispatchRuntime)
        {
            CyclicReferencesAwareContractBehavior.ReplaceDataContractSerializerOperationBehaviors(contractDescription, On);
        }

        public void Validate(ContractDescription contractDescription, ServiceEndpoint endpoint) { }

        #endregion
    }

    /// <summary>Puts the reference-keeping serializer behavior on a contract's operations.</summary>
    public static class CyclicReferencesAwareContractBehavior
    {
        internal static void ReplaceDataContractSerializerOperationBehaviors(ContractDescription contractDescription, bool on)
        {
            foreach (var operation in contractDescription.Operations)
                ReplaceDataContractSerializerOperationBehavior(operation, on);
        }

        internal static void ReplaceDataContractSerializerOperationBehavior(OperationDescription operation, bool on)
        {
            // Find returns the first behavior assignable to the type, so an already installed
            // subclass is found too; the is-check then returns early, which makes repeated calls
            // no-ops.
            var behavior = operation.Behaviors.Find<DataContractSerializerOperationBehavior>();
            if (behavior == null || behavior is ReferencePreservingDataContractSerializerOperationBehavior)
                return;
            // Removing the original first leaves the subclass as the only serializer behavior on
            // the operation, so later lookups cannot find the old one.
            operation.Behaviors.Remove(behavior);
            operation.Behaviors.Add(new ReferencePreservingDataContractSerializerOperationBehavior(operation, on));
        }
    }

    /// <summary>DataContractSerializerOperationBehavior whose serializers keep object references.</summary>
    public sealed class ReferencePreservingDataContractSerializerOperationBehavior : DataContractSerializerOperationBehavior
    {
        /// <summary>
        /// Read by both CreateSerializer overloads.
        /// </summary>
        private readonly bool _preserveReferences;

        public ReferencePreservingDataContractSerializerOperationBehavior(OperationDescription operation, bool preserveReferences)
            : base(operation)
        {
            _preserveReferences = preserveReferences;
        }

        public override XmlObjectSerializer CreateSerializer(Type type, string name, string ns, IList<Type> knownTypes)
        {
            // The base behavior's settings are not consulted here: every serializer gets
            // int.MaxValue as the item limit, false for ignoring extension data, this flag for
            // reference keeping, and no surrogate.
            return new DataContractSerializer(type, name, ns, knownTypes, int.MaxValue, false, _preserveReferences, null);
        }

        /// <summary>
        /// Both overloads are overridden, so reference keeping holds whichever one the runtime
        /// calls.
        /// </summary>
        public override XmlObjectSerializer CreateSerializer(Type type, XmlDictionaryString name, XmlDictionaryString ns, IList<Type> knownTypes)
        {
            return new DataContractSerializer(type, name, ns, knownTypes, int.MaxValue, false, _preserveReferences, null);
        }
    }
}
