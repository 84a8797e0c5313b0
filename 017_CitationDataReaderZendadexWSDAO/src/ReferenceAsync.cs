// The asynchronous-call companions of the DataService proxy (Reference.cs): the event handler
// delegates and event-argument classes its *Async methods raise, with the typed Result of each call.
namespace CitationDataReaderZendadexWSDAO {

    /// <summary>
    /// Handler a caller subscribes to hear that the GetAllNewDepartmentTickets call has finished;
    /// it receives the event arguments below.
    /// </summary>
    public delegate void GetAllNewDepartmentTicketsCompletedEventHandler(object sender, GetAllNewDepartmentTicketsCompletedEventArgs e);

    public partial class GetAllNewDepartmentTicketsCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {

        /// <summary>
        /// The values the finished call returned; Result reads only element 0.
        /// </summary>
        private object[] results;

        /// <summary>
        /// Internal, so only code in this assembly builds these; the error, cancelled flag and user
        /// state go to AsyncCompletedEventArgs, which exposes them as Error, Cancelled and
        /// UserState.
        /// </summary>
        internal GetAllNewDepartmentTicketsCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) :
                base(exception, cancelled, userState) {
            this.results = results;
        }

        public System.Data.DataSet Result {
            get {
                // Throws rather than returning when the call failed or was cancelled (a
                // TargetInvocationException wrapping Error, or InvalidOperationException when
                // Cancelled), so check Error and Cancelled first.
                this.RaiseExceptionIfNecessary();
                // A cast, not a conversion: an element of another type throws
                // InvalidCastException, and a null element comes back as null.
                return ((System.Data.DataSet)(this.results[0]));
            }
        }
    }

    /// <summary>
    /// Same pattern for GetNewCourtTickets: Result rethrows failure or cancellation, then casts
    /// element 0 to a DataSet.
    /// </summary>
    public delegate void GetNewCourtTicketsCompletedEventHandler(object sender, GetNewCourtTicketsCompletedEventArgs e);

    public partial class GetNewCourtTicketsCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {

        private object[] results;

        internal GetNewCourtTicketsCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) :
                base(exception, cancelled, userState) {
            this.results = results;
        }

        public System.Data.DataSet Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((System.Data.DataSet)(this.results[0]));
            }
        }
    }

    /// <summary>
    /// Same pattern again, for GetDPSStatistics.
    /// </summary>
    public delegate void GetDPSStatisticsCompletedEventHandler(object sender, GetDPSStatisticsCompletedEventArgs e);

    public partial class GetDPSStatisticsCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {

        private object[] results;

        internal GetDPSStatisticsCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) :
                base(exception, cancelled, userState) {
            this.results = results;
        }

        public System.Data.DataSet Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((System.Data.DataSet)(this.results[0]));
            }
        }
    }

    public delegate void GetCourtDatesCompletedEventHandler(object sender, GetCourtDatesCompletedEventArgs e);

    public partial class GetCourtDatesCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {

        private object[] results;

        internal GetCourtDatesCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) :
                base(exception, cancelled, userState) {
            this.results = results;
        }

        /// <summary>
        /// Unlike the three before it, this Result casts element 0 to a DateTime array.
        /// </summary>
        public System.DateTime[] Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((System.DateTime[])(this.results[0]));
            }
        }
    }
}
