/*
 * Holds one event's type description and its date and time.
 */
using System;

namespace SydeRen
{
	public class EventDTO
	{
        public string EventTypeDescription {get;set;}
        public DateTime EventDateTime { get; set; }
	}
}
