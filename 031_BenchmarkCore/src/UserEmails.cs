/*
 * Typed UserEmail collection; the sequence constructor runs the base default constructor, then
 * copies items in with AddRange.
 */
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Benchmark.Core
{
	[Serializable]
	[CollectionDataContract]
	public class UserEmails : Benchmark.Core.BaseItemCollection<UserEmail>
	{
		public UserEmails() : base(){}

        public UserEmails(IEnumerable<UserEmail> mails){this.AddRange(mails);}
	}
}
