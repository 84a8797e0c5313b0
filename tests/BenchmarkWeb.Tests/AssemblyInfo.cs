// The site keeps its connection and cache in process-wide state (application state, HttpRuntime.Cache): its tests run
// one after another.
[assembly: Xunit.CollectionBehavior(DisableTestParallelization = true)]
