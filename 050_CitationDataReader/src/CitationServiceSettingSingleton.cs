/*
 * Holds one service's run settings in a single static instance that callers reach through
 * GetInstance, which throws until Init has run. Init takes the service name from args[0] and mode,
 * setting group and tick from args[1] to args[3]. Settings are read and written through the
 * repository on each call, and the connection string is requested with a fixed subkey name. The
 * accessors never return the field defaults, since every instance method is reached only after
 * Init.
 */
using System;

namespace CitationDataReader
{
    public class CitationServiceSettingSingleton
    {
        public static void Init(string[] args, ISettingRepository settingRepository)
        {
            instance._settingRepository = settingRepository;
            // Unlike the other setting singletons, the service name comes from the command line,
            // so args must hold at least four elements or this block throws
            // IndexOutOfRangeException part way through.
            instance._serviceName = args[0];
            instance._mode = args[1];
            instance._settingGroup = args[2];
            instance._tick = args[3];
            instance._initialized = true;
        }

        public static CitationServiceSettingSingleton GetInstance()
        {
            if (!instance._initialized)
            {
                throw new Exception("Can not access this ServiceSettingSingleton before its been initialized.");
            }

            return instance;
        }

        bool _initialized = false;
        ISettingRepository _settingRepository;

        private static readonly CitationServiceSettingSingleton instance = new CitationServiceSettingSingleton();

        #region Singleton Code
        string _serviceName = string.Empty;
        string _mode = "Test";
        string _settingGroup = "County";
        string _tick = "10000";
        private CitationServiceSettingSingleton() { }
        #endregion

        #region Helper Methods

        public string GetConnectionStringFromRegistry()
        {
            return _settingRepository.GetConnectionStringFromRegistry("Benchmark Citation Service");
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

        /// <summary>
        /// Nothing is cached here: the write goes straight to the repository, and later reads ask
        /// the repository again.
        /// </summary>
        public void SetServiceSetting(string key, string value)
        {
            _settingRepository.SetServiceSetting(key, value);
        }

        #endregion
    }
}
