// One class at a time: under Mono two classes that first reach System.Web's configuration at once (the data
// service settings and the app settings) can deadlock in its static initialisation.
[assembly: Xunit.CollectionBehavior(DisableTestParallelization = true)]
