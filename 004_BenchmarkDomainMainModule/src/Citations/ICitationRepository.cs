/*
 * Contract for the cCitation repository: the generic repository members plus one lookup that
 * returns a citation by its citation number.
 */
using FENRIZA.Domain.Core;
using Benchmark.Domain.MainModule.Entities;

namespace Benchmark.Domain.MainModule.Citations
{ 
    public interface ICitationRepository : IRepository<cCitation>
{
      /// <summary>
      /// GetCitationByCitationNumber
      /// </summary>
      /// <param name="citationNumber"></param>
      /// <returns></returns>
      cCitation GetCitationByCitationNumber(string citationNumber);
  }
}
