namespace CitationDataReader
{
    /// <summary>
    /// Source of connection strings and of keyed service settings such as "&lt;prefix&gt;_OutBox".
    /// </summary>
    public interface ISettingRepository
    {
        /// <summary>
        /// Gets the connection string variable name from the registry.  
        /// This used to be saved in the applciation config path, but we are moving it to a central service
        /// service instead.
        /// </summary>
        /// <returns>
        /// The connection string value
        /// </returns>
        string GetConnectionStringFromRegistry();

        /// <summary>
        /// Gets the connection string variable name from the registry.  
        /// This used to be saved in the applciation config path, but we are moving it to a central service
        /// service instead.
        /// </summary>
        /// <returns>
        /// The connection string value
        /// </returns>
        string GetConnectionStringFromRegistry(string subKey);

        /// <summary>
        /// Callers treat an empty string as "not configured".
        /// </summary>
        string GetServiceSetting(string key);

        void SetServiceSetting(string key, string value);
    }
}
