/*
 * Calls a SOAP web service through WCF, offering each remote operation in two forms. One form is
 * an explicit ServiceSoap member that passes a request message straight to the channel held by
 * ClientBase. The other is a public method with plain parameters: it builds the request and its
 * Body, copies its arguments into body fields, calls the explicit member and returns the one
 * result field of the response body. The constructor chosen decides where binding and address come
 * from, and every call on one instance goes through the same channel.
 */
namespace JalvaVex.DalnoLiaWS
{
	[global::System.Diagnostics.DebuggerStepThroughAttribute()]
	[global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
	public class ServiceSoapClient : System.ServiceModel.ClientBase<ServiceSoap>, ServiceSoap
	{
		
		/// <summary>
		/// With no arguments, ClientBase looks up the endpoint for the ServiceSoap contract in the
		/// application's configuration.
		/// </summary>
		public ServiceSoapClient()
		{
		}
		
		/// <summary>
		/// The name picks one endpoint element from configuration, which matters when the contract
		/// has more than one endpoint.
		/// </summary>
		public ServiceSoapClient(string endpointConfigurationName) : 
				base(endpointConfigurationName)
		{
		}
		
		/// <summary>
		/// The string address replaces the address written in the named endpoint element, while
		/// binding and behaviors still come from that element.
		/// </summary>
		public ServiceSoapClient(string endpointConfigurationName, string remoteAddress) : 
				base(endpointConfigurationName, remoteAddress)
		{
		}
		
		public ServiceSoapClient(string endpointConfigurationName, System.ServiceModel.EndpointAddress remoteAddress) : 
				base(endpointConfigurationName, remoteAddress)
		{
		}
		
		/// <summary>
		/// Nothing is read from configuration here; the binding and address given in code fully
		/// define the endpoint.
		/// </summary>
		public ServiceSoapClient(System.ServiceModel.Channels.Binding binding, System.ServiceModel.EndpointAddress remoteAddress) : 
				base(binding, remoteAddress)
		{
		}
		
		[global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
		PingResponse ServiceSoap.Ping(PingRequest request)
		{
			// Channel is the proxy that ClientBase builds for the contract; the call waits for the
			// reply, and SOAP faults or transport errors come back as exceptions.
			return base.Channel.Ping(request);
		}
		
		public string Ping()
		{
			PingRequest inValue = new PingRequest();
			inValue.Body = new PingRequestBody();
			// The cast is required because an explicit interface member can only be reached
			// through the interface type; no public overload takes a PingRequest.
			PingResponse retVal = ((ServiceSoap)(this)).Ping(inValue);
			// The response Body is read with no null check, so a reply without a body ends in a
			// NullReferenceException here.
			return retVal.Body.PingResult;
		}
		
		[global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
		GetPaymentAmountResponse ServiceSoap.GetPaymentAmount(GetPaymentAmountRequest request)
		{
			return base.Channel.GetPaymentAmount(request);
		}
		
		public PaymentAmount[] GetPaymentAmount(string CitationNumber, AutoType AutoType)
		{
			GetPaymentAmountRequest inValue = new GetPaymentAmountRequest();
			inValue.Body = new GetPaymentAmountRequestBody();
			// Both arguments are copied as given, so a null citation number is sent unchanged.
			inValue.Body.CitationNumber = CitationNumber;
			inValue.Body.AutoType = AutoType;
			GetPaymentAmountResponse retVal = ((ServiceSoap)(this)).GetPaymentAmount(inValue);
			return retVal.Body.GetPaymentAmountResult;
		}
		
		[global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
		GetPioneerPaymentAmountResponse ServiceSoap.GetPioneerPaymentAmount(GetPioneerPaymentAmountRequest request)
		{
			return base.Channel.GetPioneerPaymentAmount(request);
		}
		
		public CaseChargeDetailEntity GetPioneerPaymentAmount(string CitationNumber, AutoType AutoType)
		{
			GetPioneerPaymentAmountRequest inValue = new GetPioneerPaymentAmountRequest();
			inValue.Body = new GetPioneerPaymentAmountRequestBody();
			inValue.Body.CitationNumber = CitationNumber;
			inValue.Body.AutoType = AutoType;
			GetPioneerPaymentAmountResponse retVal = ((ServiceSoap)(this)).GetPioneerPaymentAmount(inValue);
			return retVal.Body.GetPioneerPaymentAmountResult;
		}
		
		[global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
		RetrieveCourtInfoResponse ServiceSoap.RetrieveCourtInfo(RetrieveCourtInfoRequest request)
		{
			return base.Channel.RetrieveCourtInfo(request);
		}
		
		public CourtInfo RetrieveCourtInfo()
		{
			RetrieveCourtInfoRequest inValue = new RetrieveCourtInfoRequest();
			inValue.Body = new RetrieveCourtInfoRequestBody();
			// The request body carries no fields, so the result depends only on the endpoint being
			// called.
			RetrieveCourtInfoResponse retVal = ((ServiceSoap)(this)).RetrieveCourtInfo(inValue);
			return retVal.Body.RetrieveCourtInfoResult;
		}
		
		[global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
		RetrievePaymentDetailsResponse ServiceSoap.RetrievePaymentDetails(RetrievePaymentDetailsRequest request)
		{
			return base.Channel.RetrievePaymentDetails(request);
		}
		
		public PaymentDetail RetrievePaymentDetails(int ChargeFiledId)
		{
			RetrievePaymentDetailsRequest inValue = new RetrievePaymentDetailsRequest();
			inValue.Body = new RetrievePaymentDetailsRequestBody();
			// The id is a plain int, so it is always sent, even when it is zero.
			inValue.Body.ChargeFiledId = ChargeFiledId;
			RetrievePaymentDetailsResponse retVal = ((ServiceSoap)(this)).RetrievePaymentDetails(inValue);
			return retVal.Body.RetrievePaymentDetailsResult;
		}
		
		[global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
		SavePaymentResponse ServiceSoap.SavePayment(SavePaymentRequest request)
		{
			return base.Channel.SavePayment(request);
		}
		
		public SavePaymentResult SavePayment(SavePaymentData[] Payment, string CaseNumber, string PaymentDate, string PaymentTime, string DefendantName, string AuthorizationNumber, string PayeeName, string Address1, string Address2, string City, string State, string Zip, string SchoolElected, AutoType AutoType)
		{
			SavePaymentRequest inValue = new SavePaymentRequest();
			inValue.Body = new SavePaymentRequestBody();
			// Every argument goes into the body unchanged; date and time travel as strings, so
			// their format is whatever the caller passes.
			inValue.Body.Payment = Payment;
			inValue.Body.CaseNumber = CaseNumber;
			inValue.Body.PaymentDate = PaymentDate;
			inValue.Body.PaymentTime = PaymentTime;
			inValue.Body.DefendantName = DefendantName;
			inValue.Body.AuthorizationNumber = AuthorizationNumber;
			inValue.Body.PayeeName = PayeeName;
			inValue.Body.Address1 = Address1;
			inValue.Body.Address2 = Address2;
			inValue.Body.City = City;
			inValue.Body.State = State;
			inValue.Body.Zip = Zip;
			inValue.Body.SchoolElected = SchoolElected;
			inValue.Body.AutoType = AutoType;
			// All fourteen fields travel in one request, so a single call either returns a result
			// or throws.
			SavePaymentResponse retVal = ((ServiceSoap)(this)).SavePayment(inValue);
			return retVal.Body.SavePaymentResult;
		}
		
		[global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
		CalcConvenienceFeeResponse ServiceSoap.CalcConvenienceFee(CalcConvenienceFeeRequest request)
		{
			return base.Channel.CalcConvenienceFee(request);
		}
		
		public double CalcConvenienceFee(Citation[] CitationList)
		{
			CalcConvenienceFeeRequest inValue = new CalcConvenienceFeeRequest();
			inValue.Body = new CalcConvenienceFeeRequestBody();
			// The whole citation array is sent in one request, and the fee comes back as a double.
			inValue.Body.CitationList = CitationList;
			CalcConvenienceFeeResponse retVal = ((ServiceSoap)(this)).CalcConvenienceFee(inValue);
			return retVal.Body.CalcConvenienceFeeResult;
		}
		
		[global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
		PayCitationsResponse ServiceSoap.PayCitations(PayCitationsRequest request)
		{
			return base.Channel.PayCitations(request);
		}
		
		public PayCitationsReturn PayCitations(Citation[] CitationList, PaymentData Payment)
		{
			PayCitationsRequest inValue = new PayCitationsRequest();
			inValue.Body = new PayCitationsRequestBody();
			// The citation list and the single PaymentData travel together, so one call covers
			// every citation in the list.
			inValue.Body.CitationList = CitationList;
			inValue.Body.Payment = Payment;
			PayCitationsResponse retVal = ((ServiceSoap)(this)).PayCitations(inValue);
			return retVal.Body.PayCitationsResult;
		}
	}
}
