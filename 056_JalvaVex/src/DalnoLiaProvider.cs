namespace JalvaVex
{
    /// <summary>
    /// The "dalnolia" provider as 010 creates it, with the global user name, password and
    /// endpoint: the processor's SOAP service through DalnoLiaProviderOld.
    /// </summary>
    public class DalnoLiaProvider : DalnoLiaProviderOld
    {
        public DalnoLiaProvider(string username, string password, string endpoint)
            : base(username, password, endpoint)
        {
        }
    }
}
