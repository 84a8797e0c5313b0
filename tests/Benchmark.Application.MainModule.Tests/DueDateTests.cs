/*
 * Checks GetDueDate2 on the GlobalClass singleton, which Init fills with mocks so that only the
 * weekend setting has a value.
 */
using System;
using Benchmark.Domain.MainModule.CaseParties;
using Benchmark.Domain.MainModule.Entities;
using Moq;
using Xunit;

namespace Benchmark.Application.MainModule.Tests
{
    /// <summary>Due dates from the DueDateCalculation settings.</summary>
    public class DueDateTests
    {
        [Fact]
        public void Counting_business_days_without_holidays_moves_a_friday_to_the_monday()
        {
            var settings = new Mock<IGlobalSetting>();
            // DefaultExcludeWeekends answers 2, which the test expects to mean counting business
            // days; the loose holiday mock supplies no holidays.
            settings.Setup(s => s.AsInt(It.Is<SettingsSpecification>(spec => spec.SatisfiedBy().Compile()(
                new cSetting { SettingCategory = "DueDateCalculation", SettingKey = "DefaultExcludeWeekends" })))).Returns(2);
            GlobalClass.Instance.Init(new Mock<IGlobalLookup>().Object, new Mock<IGlobalParty>().Object, new Mock<ICasePartyRepository>().Object, settings.Object,
                new Mock<IGlobalHoliday>().Object, new Mock<IGlobalDocketCode>().Object);

            // One day from a Friday lands on the following Monday because Saturday and Sunday are
            // not counted.
            Assert.Equal(new DateTime(2024, 3, 4), GlobalClass.Instance.GetDueDate2(new DateTime(2024, 3, 1), 1));
        }
    }
}
