using System;

namespace CitationDataReader
{
    /// <summary>
    /// Builds the citation, jail, bond and payment data services, choosing each DAO class from the
    /// setting named by the prefix plus "_dao".
    /// </summary>
    public class BLServiceFactory
    {
        /// <summary>
        /// The prefix selects the "_dao" setting and is also stored on the DAO, which reads all its
        /// other settings under the same prefix.
        /// </summary>
        public static CitationDataService GetCitationDataService(string DAOPrefix)
        {
            {
                // If the setting is empty, CreateNewInstance returns null and the next line throws
                // a NullReferenceException.
                RalvaTor.ICitationDataDAO dao = GetCitationDataDAO(CitationServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_dao"));
                dao.DAOPrefix = DAOPrefix;
                return new CitationDataService(dao);
            }
        }

        /// <summary>
        /// A cast to the interface throws InvalidCastException when the configured class does not
        /// implement it.
        /// </summary>
        public static RalvaTor.ICitationDataDAO GetCitationDataDAO(string config)
        {
            return (RalvaTor.ICitationDataDAO)ClassCreator.CreateNewInstance(config);
        }

        public static BMJailInterface.IJailDataDAO GetJailDataDAO(string config)
        {
            return (BMJailInterface.IJailDataDAO)ClassCreator.CreateNewInstance(config);
        }

        public static JailDataService GetJailDataService(string DAOPrefix)
        {
            {
                BMJailInterface.IJailDataDAO dao = GetJailDataDAO(JailServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_dao"));
                dao.DAOPrefix = DAOPrefix;
                return new JailDataService(dao);
            }
        }

        public static IBondDataDAO GetBondDataDAO(string config)
        {
            return (IBondDataDAO)ClassCreator.CreateNewInstance(config);
        }

        public static BondDataService GetBondDataService(string DAOPrefix)
        {
            {
                IBondDataDAO dao = GetBondDataDAO(BondServiceSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_dao"));
                dao.DAOPrefix = DAOPrefix;
                return new BondDataService(dao);
            }
        }
        
        /// <summary>
        /// Reads its setting from the ProcessPayments settings, not from the citation, jail or bond
        /// settings.
        /// </summary>
        public static PaymentDataService GetPaymentDataService(string DAOPrefix)
        {
            {
                IPaymentDAO dao = GetPaymentDataDAO(ProcessPaymentsSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_dao"));
                dao.DAOPrefix = DAOPrefix;
                return new PaymentDataService(dao);
            }
        }

        public static IPaymentDAO GetPaymentDataDAO(string config)
        {
            return (IPaymentDAO)ClassCreator.CreateNewInstance(config);
        }
        
        
        /// <summary>
        /// With Logging Delegate so when the DAO throws an exception,
        /// we can log it to the service to have it added to the service log.
        /// </summary>
        /// <param name="DAOPrefix">_dao for ProcessPayments_dao</param>
        /// <param name="delWriteToLog">Instance to the Service delegate</param>
        /// <returns>PaymentDataServiceWithLoggingDelegate</returns>
        public static PaymentDataServiceWithLoggingDelegate GetPaymentDataServiceWithLoggingDelegate(
            string DAOPrefix, delegateTypeWriteToLog delWriteToLog)
        {
            // The delegate is set after creation, so the DAO has no logger while its constructor
            // runs.
            IPaymentDAO_WithLogging dao = GetPaymentDataDAOWithLoggingDelegate(ProcessPaymentsSettingSingleton.GetInstance().GetServiceSetting(DAOPrefix + "_dao"));
            dao.DAOPrefix = DAOPrefix;
            dao._delegateWriteToLog = delWriteToLog;
            return new PaymentDataServiceWithLoggingDelegate(dao);

        }

        /// <summary>
        /// With Logging Delegate so when the DAO throws an exception,
        /// we can log it to the service to have it added to the service log.
        /// </summary>
        /// <param name="config"></param>
        /// <returns>IPaymentDAO_WithLogging</returns>
        public static IPaymentDAO_WithLogging GetPaymentDataDAOWithLoggingDelegate(string config)
        {
            return (IPaymentDAO_WithLogging)ClassCreator.CreateNewInstance(config);

        }
    }
}
