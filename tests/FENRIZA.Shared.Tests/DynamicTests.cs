/*
 * Exercises the reflection-based builders and comparers against a Person type whose members cover
 * each mapping case: a settable property, a nullable int, an enum, a read-only property with a
 * backing field, and a public field. The DataTable columns differ from those members in case and
 * type, and one column has no matching member. A builder must therefore match names loosely,
 * convert values and skip what it cannot place.
 */
using System;
using System.Collections.Generic;
using System.Data;
using FENRIZA.Shared.Comparison;
using Xunit;

namespace FENRIZA.Shared.Tests
{
    public class Person
    {
        /// <summary>
        /// Starts at -1, so reading 40 later shows the builder wrote the field rather than leaving
        /// its default.
        /// </summary>
        private int _Age = -1;
        public string Name { get; set; }
        public int? Score { get; set; }
        public Kind Kind { get; set; }
        public int Age { get { return _Age; } }
        public string Note = "none";
    }

    public enum Kind { Plain, Special }

    public class DynamicTests
    {
        private static DataTable People()
        {
            DataTable table = new DataTable();
            table.Columns.Add("NAME", typeof(string));
            table.Columns.Add("Score", typeof(long));
            table.Columns.Add("Kind", typeof(int));
            table.Columns.Add("Age", typeof(int));
            table.Columns.Add("Note", typeof(string));
            table.Columns.Add("Unmatched", typeof(string));
            // Ann carries a long score, kind 1 and a null Note, while Bob has a null score and a
            // note, covering DBNull on both a nullable property and a field.
            table.Rows.Add("Ann", 7L, 1, 40, DBNull.Value, "x");
            table.Rows.Add("Bob", DBNull.Value, 0, 30, "hi", "y");
            return table;
        }

        [Fact]
        public void DynamicBuilderMapsColumnsToPropertiesAndFields()
        {
            using (DataTableReader reader = People().CreateDataReader())
            {
                // The builder is made from the reader's schema before the first Read, then reused
                // for every row.
                DynamicBuilder<Person> builder = DynamicBuilder<Person>.CreateBuilder(reader);
                List<Person> people = new List<Person>();
                while (reader.Read())
                    people.Add(builder.Build(reader));

                Assert.Equal(2, people.Count);
                Assert.Equal("Ann", people[0].Name);
                Assert.Equal(7, people[0].Score);
                // The int column value 1 maps onto the enum member Special.
                Assert.Equal(Kind.Special, people[0].Kind);
                Assert.Equal(40, people[0].Age);       // read-only property: filled through its _Age field
                Assert.Equal("none", people[0].Note);  // DBNull leaves the default
                Assert.Null(people[1].Score);
                Assert.Equal("hi", people[1].Note);
            }
        }

        public class Owner
        {
            public List<Person> Added = new List<Person>();
            public void Hook(Person p) { Added.Add(p); }
        }

        [Fact]
        public void FenrizaBuilderHandsEachObjectToTheOwner()
        {
            Owner owner = new Owner();
            using (DataTableReader reader = People().CreateDataReader())
            {
                // This variant also calls Owner.Hook on the given instance with each object it
                // builds, so the owner collects them in reader order without the test keeping the
                // results.
                DynamicBuilder<Person> builder = DynamicBuilder<Person>.CreateFENRIZABuilder(reader, typeof(Owner).GetMethod("Hook"), owner);
                while (reader.Read())
                    builder.Build(reader);
            }
            Assert.Equal(new[] { "Ann", "Bob" }, owner.Added.ConvertAll(p => p.Name));
        }

        [Fact]
        public void DynamicCallsReadAndWriteMembers()
        {
            // Each handler works on object arguments, so the 5 passed in comes back boxed and
            // still equals the int.
            Person p = (Person)DynamicCalls.CreateInstantiateObjectHandler(typeof(Person))();
            DynamicCalls.GetPropertySetter(typeof(Person).GetProperty("Score"))(p, 5);
            Assert.Equal(5, DynamicCalls.GetPropertyGetter(typeof(Person).GetProperty("Score"))(p));
            var field = typeof(Person).GetField("_Age", System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.NonPublic);
            DynamicCalls.CreateSetHandler(typeof(Person), field)(p, 12);
            Assert.Equal(12, DynamicCalls.CreateFieldGetHandler(typeof(Person), field)(p));
        }

        [Fact]
        public void GeneralCompareComparesNumbersByValueAndTextByCase()
        {
            Assert.Equal(0, Utilities.GeneralComparison.GeneralCompare(5, 5.0m));
            // The string "9" is compared as the number 9; compared as text, "10" would sort before
            // "9".
            Assert.True(Utilities.GeneralComparison.GeneralCompare(10, "9") > 0);
            Assert.Equal(0, Utilities.GeneralComparison.GeneralCompare("abc", "ABC", true));
            Assert.NotEqual(0, Utilities.GeneralComparison.GeneralCompare("abc", "ABC", false));
            // A null sorts before a number.
            Assert.True(Utilities.GeneralComparison.GeneralCompare(null, 1) < 0);
        }

        [Fact]
        public void StringPropertyComparerSortsByTheNamedProperty()
        {
            List<Person> people = new List<Person> { new Person { Name = "cy" }, new Person { Name = "Al" }, new Person { Name = "bo" } };
            // The lower-case "name" still finds the Name property.
            people.Sort(new DynamicStringPropertyComparer<Person>("name"));
            Assert.Equal(new[] { "Al", "bo", "cy" }, people.ConvertAll(p => p.Name));
        }
    }
}
