using System.Reflection;

// GetServiceVersion reports the version of this assembly (bin\Benchmark.DistributedServices.Deployment.dll).
[assembly: AssemblyTitle("Benchmark.DistributedServices.Deployment")]
[assembly: AssemblyVersion("1.0.0.0")]
[assembly: AssemblyFileVersion("1.0.0.0")]
