/*
 * Declares an empty BusinessService class in the model namespace.
 */
namespace Benchmark.Business.Model
{
  public class BusinessService
  {

  } 
}
