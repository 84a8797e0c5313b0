// Models of this provider read from the case-management service.
using System;
using System.Collections.Generic;

namespace Benchmark.Data.CalsaVex.Model
{
    public class Booking
    {
        public string BookingNumber { get; set; }
        public string CustodyLocation { get; set; }
    }
}
