/*
 * Builds the object under test from its constructor with the most parameters. Each parameter is
 * taken by type from the given objects, and every remaining one is filled with a loose Moq mock.
 */
using System;
using System.Linq;
using Moq;

namespace Benchmark.Application.MainModule.Tests
{
    /// <summary>Builds a service with loose mocks for every constructor parameter not given.</summary>
    internal static class Fakes
    {
        public static T Create<T>(params object[] given)
        {
            var ctor = typeof(T).GetConstructors().OrderByDescending(c => c.GetParameters().Length).First();
            var args = ctor.GetParameters().Select(p =>
            {
                // The first given object assignable to the parameter type wins, so with two
                // compatible objects the later one is never used; a null in given never matches.
                object match = given.FirstOrDefault(g => p.ParameterType.IsInstanceOfType(g));
                if (match != null)
                    return match;
                var mock = (Mock)Activator.CreateInstance(typeof(Mock<>).MakeGenericType(p.ParameterType));
                // Empty makes unset members return null, or an empty value for arrays and
                // enumerables, instead of nested mocks.
                mock.DefaultValue = DefaultValue.Empty;
                return mock.Object;
            }).ToArray();
            return (T)ctor.Invoke(args);
        }
    }
}
