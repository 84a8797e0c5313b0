/*
 * Checks the WCF helper Static.Using<T>, which creates a client, runs a callback on it, and then
 * ends the channel. It calls Close after a clean call, and Abort when the channel is faulted or
 * the callback throws, passing the exception on. RecordingClient stands in for a generated client
 * and records which way the channel was ended.
 */
using System;
using System.ServiceModel;
using Xunit;
using WcfStatic = FENRIZA.Utilities.WebServices.Static;

namespace FENRIZA.Utilities.Tests
{
    public class WcfClientWrapperTests
    {
        /// <summary>A client channel that records whether it was closed or aborted.</summary>
        public class RecordingClient : ICommunicationObject, IDisposable
        {
            /// <summary>
            /// Using creates the client itself, so each constructor stores the new instance here,
            /// and the tests read it right after each call.
            /// </summary>
            public static RecordingClient Last;
            public bool Closed, Aborted, FaultOnCall;
            public string Endpoint;

            public RecordingClient() { Last = this; }
            /// <summary>
            /// This constructor is used when Using is given an endpoint configuration name, and the
            /// second test checks that the name arrives here.
            /// </summary>
            public RecordingClient(string endpointConfigurationName) : this() { Endpoint = endpointConfigurationName; }

            /// <summary>
            /// A call that broke the channel is simulated by faulting the state instead of
            /// throwing.
            /// </summary>
            public void Call() { if (FaultOnCall) State = CommunicationState.Faulted; }

            public CommunicationState State { get; private set; } = CommunicationState.Opened;
            public void Abort() { Aborted = true; State = CommunicationState.Closed; }
            public void Close() { Closed = true; State = CommunicationState.Closed; }
            public void Close(TimeSpan timeout) { Close(); }
            /// <summary>
            /// The asynchronous members throw, so the tests pass only if Using ends the channel
            /// with the synchronous Close or Abort.
            /// </summary>
            public IAsyncResult BeginClose(AsyncCallback callback, object state) { throw new NotSupportedException(); }
            public IAsyncResult BeginClose(TimeSpan timeout, AsyncCallback callback, object state) { throw new NotSupportedException(); }
            public void EndClose(IAsyncResult result) { }
            public void Open() { }
            public void Open(TimeSpan timeout) { }
            public IAsyncResult BeginOpen(AsyncCallback callback, object state) { throw new NotSupportedException(); }
            public IAsyncResult BeginOpen(TimeSpan timeout, AsyncCallback callback, object state) { throw new NotSupportedException(); }
            public void EndOpen(IAsyncResult result) { }
            event EventHandler ICommunicationObject.Closed { add { } remove { } }
            event EventHandler ICommunicationObject.Closing { add { } remove { } }
            event EventHandler ICommunicationObject.Faulted { add { } remove { } }
            event EventHandler ICommunicationObject.Opened { add { } remove { } }
            event EventHandler ICommunicationObject.Opening { add { } remove { } }
            public void Dispose() { }
        }

        [Fact]
        public void Using_ClosesTheClientAfterASuccessfulCall()
        {
            WcfStatic.Using<RecordingClient>(c => c.Call());
            Assert.True(RecordingClient.Last.Closed);
            Assert.False(RecordingClient.Last.Aborted);
        }

        [Fact]
        public void Using_AbortsAFaultedOrFailingClient()
        {
            WcfStatic.Using<RecordingClient>("JailServiceEndpoint", c => { c.FaultOnCall = true; c.Call(); });
            Assert.Equal("JailServiceEndpoint", RecordingClient.Last.Endpoint);
            Assert.True(RecordingClient.Last.Aborted);
            Assert.False(RecordingClient.Last.Closed);

            // A callback that throws still gets its client aborted, and the exception reaches the
            // caller.
            Assert.Throws<TimeoutException>(() => WcfStatic.Using<RecordingClient>(c => { throw new TimeoutException(); }));
            Assert.True(RecordingClient.Last.Aborted);
        }
    }
}
