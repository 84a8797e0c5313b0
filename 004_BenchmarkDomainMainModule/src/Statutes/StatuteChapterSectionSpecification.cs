/*
 * Builds expression filters that pick cStatute rows. Each constructor trims and lower-cases its
 * arguments once, and each expression does the same to the statute's fields, so "  12A " matches
 * "12a". SatisfiedBy joins the parts with &= and returns the combined expression.
 */
using System;
using System.Linq.Expressions;
using FENRIZA.Domain.Core.Specification;
using Benchmark.Domain.MainModule.Entities;

namespace Benchmark.Domain.MainModule.Statutes
{
  /// <summary>
  /// Statutes by chapter, section and subsection, compared trimmed and without case. The chapter
  /// is required; a blank section or subsection is not part of the match.
  /// </summary>
  public class StatuteChapterSectionSpecification : Specification<cStatute>
  {
    private string _chapter;
    private string _section;
    private string _subsection;

    public StatuteChapterSectionSpecification(string chapter, string section, string subsection)
    {
      // A chapter made only of whitespace also throws ArgumentNullException.
      if (string.IsNullOrWhiteSpace(chapter))
      {
        throw new ArgumentNullException("chapter");
      }

      _chapter = chapter.Trim().ToLower();
      // A blank section or subsection becomes null, and SatisfiedBy then adds no condition for it.
      _section = string.IsNullOrWhiteSpace(section) ? null : section.Trim().ToLower();
      _subsection = string.IsNullOrWhiteSpace(subsection) ? null : subsection.Trim().ToLower();
    }

    public override Expression<Func<cStatute, bool>> SatisfiedBy()
    {
      // Starting from a true specification lets each optional condition be joined with &=. For
      // example, chapter "5", section " 3 " and a blank subsection give Chapter "5" and Section
      // "3".
      Specification<cStatute> spec = new TrueSpecification<cStatute>();

      // The null check makes statutes with no chapter fail the match.
      spec &= new DirectSpecification<cStatute>(s => s.Chapter != null && s.Chapter.Trim().ToLower() == _chapter);
      if (_section != null)
      {
        spec &= new DirectSpecification<cStatute>(s => s.Section != null && s.Section.Trim().ToLower() == _section);
      }
      if (_subsection != null)
      {
        spec &= new DirectSpecification<cStatute>(s => s.Subsection != null && s.Subsection.Trim().ToLower() == _subsection);
      }

      return spec.SatisfiedBy();
    }
  }

  /// <summary>
  /// Statutes by ordinance number, compared trimmed and without case.
  /// </summary>
  public class StatuteOrdinanceNumberSpecification : Specification<cStatute>
  {
    private string _ordinanceNumber;

    public StatuteOrdinanceNumberSpecification(string ordinanceNumber)
    {
      if (string.IsNullOrWhiteSpace(ordinanceNumber))
      {
        throw new ArgumentNullException("ordinanceNumber");
      }

      _ordinanceNumber = ordinanceNumber.Trim().ToLower();
    }

    public override Expression<Func<cStatute, bool>> SatisfiedBy()
    {
      // A statute with a null OrdinanceNumber never matches.
      return new DirectSpecification<cStatute>(s => s.OrdinanceNumber != null && s.OrdinanceNumber.Trim().ToLower() == _ordinanceNumber).SatisfiedBy();
    }
  }
}
