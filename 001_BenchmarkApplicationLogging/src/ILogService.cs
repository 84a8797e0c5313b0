/*
 * Contract for a logging service: configure it with an id, then fetch its logger.
 */
using log4net;

namespace Benchmark.Application.Logging
{
    public interface ILogService
    {
        void Configure(object uniqueId);

        ILog Logger();
    }
}
