namespace Benchmark.Infrastructure.CrossCutting.IoC
{
    /// <summary>
    /// The one container of the process: IoCFactory.Instance.CurrentContainer. It is built on
    /// first use from the composition root (IoCUnityContainer).
    /// </summary>
    public sealed class IoCFactory
    {
        private static readonly IoCFactory instance = new IoCFactory();

        private readonly IContainer _currentContainer;

        static IoCFactory()
        {
        }

        private IoCFactory()
        {
            _currentContainer = new IoCUnityContainer();
        }

        public static IoCFactory Instance
        {
            get { return instance; }
        }

        public IContainer CurrentContainer
        {
            get { return _currentContainer; }
        }
    }
}
