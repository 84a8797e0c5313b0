/*
 * Contract that saves one ProcessorQueueDTO request and returns an int.
 */
using Benchmark.Core.Entities;

namespace Benchmark.Core
{
	public interface IProcessorQueue : IDAL
	{
		int SaveRequest(ProcessorQueueDTO processorQueue);
	}
}
