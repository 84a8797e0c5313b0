/*
 * Declares an auto-docket subscriber. Subscribe and Unsubscribe work within a given unit of work,
 * while AutoDocket takes only the publisher.
 */
using Benchmark.Domain.MainModule.Entities;
using FENRIZA.Domain.Core;

namespace Benchmark.Application.MainModule.DocketManagement
{
    public interface IAutoDocketSubscriber
    {
        void AutoDocket(Publisher item);

        void Subscribe(Publisher item, IUnitOfWork unitOfWork);

        void Unsubscribe(Publisher item, IUnitOfWork unitOfWork);
    }
}
