/*
 * Item holding an ActionID and a Description, inheriting the BaseItem JSON and option members.
 */
using System;
using System.ComponentModel.DataAnnotations;

namespace Benchmark.Core
{
    public partial class Action : BaseItem<Action>
    {

		public int ActionID { get; set; } 

		public string Description { get; set; }
	}
}
