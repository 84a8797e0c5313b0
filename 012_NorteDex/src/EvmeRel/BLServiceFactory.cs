using System.Windows.Forms;
using CitationDataReader;
using BMJailInterface;
using RalvaTor;

namespace EvmeRel
{
	/// <summary>
	/// Builds the data services that the service loops over. Each one is tied to a numbered DAO
	/// prefix, and the class that backs it comes from configuration.
	/// </summary>
	public class BLServiceFactory
	{
		public static RalvaTor.ICitationDataDAO GetCitationDataDAO(string config)
		{
			// this method allows us to switch how the service gets the data we are looking for
			// this method returns a data DAO of some sort
			return (RalvaTor.ICitationDataDAO)ClassCreator.CreateNewInstance(config);
		}

		/// <summary>
		/// DAOPrefix is the loop counter as text ("1", "2", ...). The setting looked up is
		/// "&lt;prefix&gt;_dao", so prefix "2" reads "2_dao".
		/// </summary>
		public static CitationDataReader.CitationDataService GetCitationDataService(string DAOPrefix)
		{
			CitationDataReader.CitationDataService citationDataService = null;
			
			// read config setting
			string configCitationWithPrefix  = CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_dao");
			// An empty or missing setting makes the creator return null, and setting its DAOPrefix then
			// throws. The caller's catch ends the whole citation pass, so later prefixes are
			// skipped too.
			ICitationDataDAO citationDataDAO = GetCitationDataDAO(configCitationWithPrefix);
			// The prefix must be set before the service is built so the DAO knows which numbered
			// settings it belongs to.
			citationDataDAO.DAOPrefix = DAOPrefix;
			citationDataService = new CitationDataReader.CitationDataService(citationDataDAO);

			return citationDataService;
		}

		public static BMJailInterface.IJailDataDAO GetJailDataDAO(string config)
		{
			// this method allows us to switch how the service gets the data we are looking for
			// this method returns a data DAO of some sort
			return (BMJailInterface.IJailDataDAO)ClassCreator.CreateNewInstance(config);
		}

		/// <summary>
		/// This follows the same pattern as the citation factory, but it reads from the jail
		/// settings group.
		/// </summary>
		public static CitationDataReader.JailDataService GetJailDataService(string DAOPrefix)
		{
			CitationDataReader.JailDataService jailDataService = null;
			
			// read config setting
			string configJailWithPrefix  = JailServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_dao");
			IJailDataDAO jailDataDAO = GetJailDataDAO(configJailWithPrefix);
			jailDataDAO.DAOPrefix = DAOPrefix;
			jailDataService = new CitationDataReader.JailDataService(jailDataDAO);

			return jailDataService;
		}

		public static CitationDataReader.IBondDataDAO GetBondDataDAO(string config)
		{
			// this method allows us to switch how the service gets the data we are looking for
			// this method returns a data DAO of some sort
			return (CitationDataReader.IBondDataDAO)ClassCreator.CreateNewInstance(config);
		}

		/// <summary>
		/// This follows the same pattern, but it reads from the bond settings group.
		/// </summary>
		public static CitationDataReader.BondDataService GetBondDataService(string DAOPrefix)
		{
			CitationDataReader.BondDataService bondDataService = null;
			
			// read config setting
			string configBondWithPrefix  = BondServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_dao");
			CitationDataReader.IBondDataDAO bondDataDAO = GetBondDataDAO(configBondWithPrefix);
			bondDataDAO.DAOPrefix = DAOPrefix;
			bondDataService = new CitationDataReader.BondDataService(bondDataDAO);

			return bondDataService;
		}

		public static CitationDataReader.IPaymentDAO GetPaymentDataDAO(string config)
		{
			// this method allows us to switch how the service gets the data we are looking for
			// this method returns a data DAO of some sort
			return (CitationDataReader.IPaymentDAO)ClassCreator.CreateNewInstance(config);
		}
		public static CitationDataReader.IPaymentDAO_WithLogging GetPaymentDataDAOWithLoggingDelegate(string config)
		{
			// this method allows us to switch how the service gets the data we are looking for
			// this method returns a data DAO of some sort
			return (CitationDataReader.IPaymentDAO_WithLogging)ClassCreator.CreateNewInstance(config);
		}
		/// <summary>
		/// This reads "&lt;prefix&gt;_dao" from the payment settings group. The class named there
		/// must implement IPaymentDAO.
		/// </summary>
		public static CitationDataReader.PaymentDataService GetPaymentDataService(string DAOPrefix)
		{
			CitationDataReader.PaymentDataService paymentDataService = null;

			// read config setting
			string configPaymentWithPrefix = ProcessPaymentsSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_dao");
			CitationDataReader.IPaymentDAO paymentDataDAO = GetPaymentDataDAO(configPaymentWithPrefix);
			paymentDataDAO.DAOPrefix = DAOPrefix;
			paymentDataService = new CitationDataReader.PaymentDataService(paymentDataDAO);

			return paymentDataService;
		}
		/// <summary>
		/// This is the variant that the timer pass uses. The class named by "&lt;prefix&gt;_dao"
		/// must implement IPaymentDAO_WithLogging, or the cast throws.
		/// </summary>
		public static CitationDataReader.PaymentDataServiceWithLoggingDelegate GetPaymentDataServiceWithLoggingDelegate(string DAOPrefix, CitationDataReader.delegateTypeWriteToLog delWriteToLog)
		{
			CitationDataReader.PaymentDataServiceWithLoggingDelegate paymentDataService = null;

			// read config setting
			string configPaymentWithPrefix = ProcessPaymentsSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_dao");
			var paymentDataDAO = GetPaymentDataDAOWithLoggingDelegate(configPaymentWithPrefix);
			((CitationDataReader.IPaymentDAO)paymentDataDAO).DAOPrefix = DAOPrefix;
			// The DAO writes through the caller's logger, so its entries land in the same log as
			// the payments processor.
			paymentDataDAO._delegateWriteToLog = delWriteToLog;
			paymentDataService = new CitationDataReader.PaymentDataServiceWithLoggingDelegate(paymentDataDAO);
		
			return paymentDataService;
		}
	}
}
