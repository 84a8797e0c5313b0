/*
 * Defines the WCF service contract for looking up court case records and posting payments. Each
 * lookup operation takes a user name and password as its first two arguments, so credentials
 * travel with every call. Lookups return a single case detail, case charge details, a collection
 * of cases, or the schedules of a payment plan.
 */
using System;
using System.ServiceModel;

namespace BenchmarkCreditCardSvc {
    /// <summary>
    /// ServiceContract makes WCF expose this interface as an endpoint contract; only members marked
    /// OperationContract become callable operations.
    /// </summary>
    [ServiceContract]
    public interface IBMCreditCardSvc {
        [OperationContract]
        CaseDetailEntity GetCaseDetailByCaseNumber(string userName, string password, string casenumber);

        [OperationContract]
        CaseDetailEntity GetCaseDetailByCitationNumber(string userName, string password, string citationnumber);

        [OperationContract]
        CaseChargeDetailEntity GetCaseChargeDetailByCaseNumber(string userName, string password, string casenumber);

        [OperationContract]
        CaseChargeDetailEntity GetCaseChargeDetailByCitationNumber(string userName, string password, string citationnumber);

        [OperationContract]
        CaseCollectionEntity GetCasesByName(string username, string password, string firstName, string lastName);

        [OperationContract]
        CaseCollectionEntity GetCasesByNumericCitationNumber(string username, string password, string citationNumber);

        [OperationContract]
        CaseCollectionEntity GetCasesByDriversLicenseNumber(string username, string password, string driversLicenseNumber);

        [OperationContract]
        CaseCollectionEntity GetCasesByNumericCaseNumber(string username, string password, string caseNumber);

        /// <summary>
        /// Payment plans are keyed by an int here and in GetSchedulesForPaymentPlanID, unlike the
        /// string keys of the other lookups.
        /// </summary>
        [OperationContract]
        CaseCollectionEntity GetCasesByPaymentPlanID(string username, string password, int paymentPlanID);

        /// <summary>
        /// These two operations add a date of birth as a second key alongside the numeric lookup
        /// value.
        /// </summary>
        [OperationContract]
        CaseCollectionEntity GetCasesByNumericCitationNumberAndDOB(string username, string password, string citationNumber, DateTime dob);

        [OperationContract]
        CaseCollectionEntity GetCasesByNumericCaseNumberAndDOB(string username, string password, string caseNumber, DateTime dob);

        [OperationContract]
        PaymentPlanScheduleCollectionEntity GetSchedulesForPaymentPlanID(string username, string password, int paymentPlanId);

        /// <summary>
        /// This is the only operation without separate user name and password parameters; it takes
        /// one string and returns one string.
        /// </summary>
        [OperationContract]
        string PostPayment(string paymentInfo);
    }
}
