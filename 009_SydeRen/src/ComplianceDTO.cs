/*
 * Pairs a compliance type with the date it is required by.
 */
using System;

namespace SydeRen
{
	public class ComplianceDTO
	{
		public string ComplianceType { get; set; }
		public DateTime RequiredBy { get; set; }
	}
}
