namespace FENRIZA.AppServices
{
    /// <summary>
    /// Interface must be inmplemented to add new settings sources to settings service
    /// </summary>
    public interface ISettingSource
    {
        /// <summary>
        /// Lookups narrow from key alone, to a key within a category, to a key within an
        /// application's category.
        /// </summary>
        object GetValue(string key);
        object GetValue(string key, string category);
        object GetValue(string key, string category, string application);

        DictionaryEntryCollection GetValues(string category, string application);

        string[] GetApplicationCategories(string application);

        string[] GetCategories();

        string[] GetApplications();

        bool ReadOnly { get;}

        /// <summary>
        /// Clears internal cache
        /// </summary>
        void ClearCache();
    }
}
