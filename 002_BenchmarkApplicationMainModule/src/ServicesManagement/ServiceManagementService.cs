/*
 * Wraps the service and service-log repositories. Log entries are added or modified and committed
 * immediately, active checks look a service up by ID or name, and InitializeServiceSettings seeds
 * the "Jail Web Service" record and its default settings. Seeding only adds: a missing service or
 * setting is created with its default value, while existing rows are left unchanged, so the method
 * can be run repeatedly. Each write commits through the repository's unit of work as soon as it is
 * made.
 */
using System;
using System.Linq;
using Benchmark.Domain.MainModule.Entities;
using Benchmark.Domain.MainModule.Services;
using Benchmark.Domain.MainModule.Parties;
using System.Linq.Expressions;
using FENRIZA.Domain.Core;

namespace Benchmark.Application.MainModule.ServicesManagement
{
    public class ServiceManagementService : IServiceManagementService
    {
        private IServiceRepository _serviceRepository;
        private IServiceLogRepository _logRepository;

        public ServiceManagementService(IServiceRepository serviceRepository, IServiceLogRepository logRepository)
        {
            if (serviceRepository == null)
                throw new ArgumentNullException(nameof(serviceRepository));
            if (logRepository == null)
                throw new ArgumentNullException(nameof(logRepository));

            _serviceRepository = serviceRepository;
            _logRepository = logRepository;
        }

        /// <summary>
        /// Each call commits right away, so the entry is persisted independently of any later work
        /// by the caller.
        /// </summary>
        public void AddLogEntry(cServiceLog entry)
        {
            _logRepository.Add(entry);
            _logRepository.UnitOfWork.CommitAndRefreshChanges();
        }

        public void UpdateLogEntry(cServiceLog entry)
        {
            _logRepository.Modify(entry);
            _logRepository.UnitOfWork.CommitAndRefreshChanges();
        }

        /// <summary>
        /// A service that cannot be found counts as inactive; otherwise the stored Active flag is
        /// returned.
        /// </summary>
        public bool ServiceIsActive(int serviceId)
        {
            cService service = _serviceRepository.GetServiceInformation(serviceId);
            if (service != null)
                return service.Active.Value;
            else
                return false;
        }

        /// <summary>
        /// Same rule as the ID overload, with the service looked up by name instead.
        /// </summary>
        public bool ServiceIsActive(string serviceName)
        {
            cService service = _serviceRepository.GetServiceInformation(serviceName);			
			if (service != null)
                return service.Active.Value;
            else
                return false;
        }

        public void InitializeServiceSettings()
        {
            // This name must match the one passed to GetServiceSetting below, because settings are
            // looked up by service name rather than by ServiceID.
            cService jailService = _serviceRepository.GetServiceInformation("Jail Web Service");
            if (jailService == null)
            {
                jailService = new cService()
                {
                    ServiceName = "Jail Web Service",
                    ServiceDescription =  "Booking and warrant processing web service",
                    Active = true,
                    CreateDate = DateTime.Now,
                    CreateByUserID = 0,
                    ModifyDate = DateTime.Now,
                    ModifyByUserID = 0
                };
                // Committed before seeding so the new row receives its ServiceID, and settings are
                // seeded only when that ID is positive.
                _serviceRepository.Add(jailService);
                _serviceRepository.UnitOfWork.CommitAndRefreshChanges();
            }
            if (jailService != null && jailService.ServiceID > 0)
            {
                // settingNames and settingValues are parallel arrays: the value at index i is the
                // default for the name at index i. Any entry must be added or removed at the same
                // position in both arrays.
                string[] settingNames = new string[]
                {
                    "ApplyExecuteFileDateStamp",
                    "ExecuteFileDateYLoc",
                    "LoggingType",
                    "DeleteOldWarrantImages",
                    "UserLogin",
                    "TerminalWarrantStatus",
                    "AlwaysSetPendingCaseStatus",
                    "WriteToJailBookingTables",
                    "SaveStagingImageBlobs",
                    "SplitJuvenileCharges",
                    "AsyncWarrantUpdate",
                    "CommandTimeout",
                    "ImageWebServiceTimeout",
                    "CurrentWarrantStatusDocketCode",
                    "UniqueBookingNumber",
                    "DefaultCourtType",
                    "SecondaryBookingKey",
                    "DefaultBondStatus",
                    "DefaultBondDocketCode",
                    "OriginStateCode",
                    "OriginCounty",
                    "SuppressDuplicatePartyAttributes",
                    "DefaultCaseType"
                };
                string[] settingValues = new string[]
                {
                    "false",
                    "0",
                    "all",
                    "false",
                    "",
                    "",
                    "false",
                    "false",
                    "false",
                    "false",
                    "false",
                    "300",
                    "180",
                    "", //CURRENTWARRANSTATUSCODE
                    "true",//UNIQUEBOOKINGNUMBERS
                    "", //DEFAULTCOURTTYPE
                    "", //SECONDARYBOOKINGKEY
                    "", //DEFAULTBONDSTATUS
                    "", //DEFAULTBONDDOCKETCODE
                    "", //ORIGINSTATECODE
                    "", //ORIGINCOUNTY
                    "true",//SUPRESSDUPLICATEPARTYATTR
                    ""//DEFAULTCASETYPE
                };

                // If the two arrays differ in length, no settings are seeded at all and nothing is
                // reported.
                if (settingNames.Count() == settingValues.Count())
                {
                    cServiceSetting setting;

                    for (int i = 0; i < settingNames.Count(); i++)
                    {
                        string settingName = settingNames[i];
                        setting = null;
                        // Because each setting is looked up by name, a setting already present
                        // keeps its stored value and only absent names receive the default.
                        setting = _serviceRepository.GetServiceSetting("Jail Web Service", settingName);
                        if (setting == null)
                        {
                            setting = new cServiceSetting()
                            {
                                ServiceID = jailService.ServiceID,
                                SettingName = settingNames[i],
                                SettingValue = settingValues[i],
                                CreateDate = DateTime.Now,
                                CreateByUserID = 0,
                                ModifyDate = DateTime.Now,
                                ModifyByUserID = 0
                            };
                            // Each new setting is attached through the service's collection and
                            // committed on its own. A failure partway leaves the earlier settings
                            // saved, and a rerun adds only the rest.
                            jailService.ServiceSettings.Add(setting);
                            _serviceRepository.Modify(jailService);
                            _serviceRepository.UnitOfWork.CommitAndRefreshChanges();
                        }
                    }
                }
            }
        }
    }
}
