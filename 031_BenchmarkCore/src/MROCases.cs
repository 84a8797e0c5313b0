/*
 * Untyped ArrayList of cases; XmlInclude lets XmlSerializer recognize MROCase elements stored in
 * it.
 */
using System;
using System.Collections;
using System.Runtime.Serialization;
using System.Xml.Serialization;

namespace Benchmark.Core
{
    [Serializable]
    [CollectionDataContract]
    [XmlInclude(typeof(MROCase))]
    public class MROCases : ArrayList
    {
    }
}
