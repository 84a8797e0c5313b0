/*
 * Holds one service's run settings in a single static instance that callers reach through
 * GetInstance. Init must run first: it stores the setting repository, fixes the service name, and
 * copies mode, setting group and tick from args[1], args[2] and args[3], leaving args[0] unused.
 * Before Init, GetInstance throws, so the accessors never return the field defaults. Named
 * settings and the connection string go to the repository on each call, the latter with a fixed
 * subkey name for this service.
 */
using System;

namespace CitationDataReader
{
    public class BondServiceSettingSingleton
    {
        public static void Init(string[] args, ISettingRepository settingRepository)
        {
            instance._settingRepository = settingRepository;
            instance._serviceName = "Bond Service";
            // args needs at least four elements; a shorter array throws IndexOutOfRangeException
            // here, after the repository and name are stored but before _initialized is set, so
            // GetInstance still refuses access.
            instance._mode = args[1];
            instance._settingGroup = args[2];
            instance._tick = args[3];
            instance._initialized = true;
        }

        public static BondServiceSettingSingleton GetInstance()
        {
            if (!instance._initialized)
            {
                throw new Exception("Can not access this ServiceSettingSingleton before its been initialized.");
            }

            return instance;
        }

        bool _initialized = false;
        ISettingRepository _settingRepository;

        private static readonly BondServiceSettingSingleton instance = new BondServiceSettingSingleton();

        #region Singleton Code
        string _serviceName = "Bond Service";
        string _mode = "Test";
        string _settingGroup = "County";
        string _tick = "10000";
        private BondServiceSettingSingleton() { }
        #endregion

        #region Helper Methods

        public string GetConnectionStringFromRegistry()
        {
            return _settingRepository.GetConnectionStringFromRegistry("Benchmark Bond Service");
        }

        public string ServiceName()
        {            
            return _serviceName;
        }

        public string Mode()
        {            
            return _mode;
        }

        public string SettingGroup()
        {            
            return _settingGroup;
        }

        public string Tick()
        {
            return _tick;
        }

        public string GetServiceSetting(string key)
        {
            return _settingRepository.GetServiceSetting(key);
        }

        #endregion
    }
}
