/*
 * Collection of WebLink items that derives a list of link group names from its contents.
 */
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Benchmark.Core
{
	[Serializable]
	[CollectionDataContract]
	public class WebLinks : Benchmark.Core.BaseItemCollection<WebLink>
	{
        List<string> _linkGroups;
        public List<string> LinkGroups 
        {
            get
            {
                // Rebuilt on every read with "New" first. A blank or null group counts as "Other"
                // and duplicates are dropped, so groups "A", "", "A" give New, A, Other. The empty
                // setter discards assignments.
                _linkGroups = new List<string>();
                _linkGroups.Add("New");

                foreach (Core.WebLink weblink in this)
                {
                    string group = string.IsNullOrEmpty(weblink.LinkGroup) ? "Other" : weblink.LinkGroup;
                    if (!_linkGroups.Contains(group))
                    {
                        _linkGroups.Add(group);
                    }
                }

                return _linkGroups;
            }
            set { }
        }

	}
}
