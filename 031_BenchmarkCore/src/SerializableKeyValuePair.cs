/*
 * A mutable key and value pair that both XML and data contract serializers can write, named
 * KeyValuePair in XML output.
 */
using System;
using System.Xml.Serialization;
using System.Runtime.Serialization;

namespace Benchmark.Core
{
	/// <summary>
	/// Serializable KeyValuePair
	/// </summary>
	[Serializable]
	[XmlType(TypeName = "KeyValuePair")]
	[DataContract]
	public class SerializableKeyValuePair<K, V>
	{
		public SerializableKeyValuePair(K key, V value) : this()
		{
			Key = key;
			Value = value;
		}
		/// <summary>
		/// XmlSerializer needs a public parameterless constructor to create instances.
		/// </summary>
		public SerializableKeyValuePair() { }

		[DataMember]
		public K Key { get; set; }

		[DataMember]
		public V Value { get; set; }
	}
}
