/*
 * Checks HasImage while the StoreImagesInDB setting is on: a document that holds only a current
 * image reports an image when asked for the current one and none when asked for the original.
 */
using Benchmark.Application.MainModule.ImageManagement;
using Benchmark.Domain.MainModule.Documents;
using Benchmark.Domain.MainModule.Entities;
using Benchmark.Domain.MainModule.Settings;
using Moq;
using Xunit;

namespace Benchmark.Application.MainModule.Tests
{
    /// <summary>Document images stored in the database.</summary>
    public class DocumentImageTests
    {
        [Fact]
        public void A_document_with_only_a_current_image_has_no_original_one()
        {
            var settings = new Mock<ISettingsRepository>();
            // The matcher compiles the specification and applies it to a setting with this
            // category and key, so only a lookup of exactly that setting returns true.
            settings.Setup(s => s.AsBoolean(It.Is<SettingsSpecification>(spec => spec.SatisfiedBy().Compile()(
                new cSetting { SettingCategory = "Documents", SettingKey = "StoreImagesInDB" })))).Returns(true);
            var documents = new Mock<IDocumentRepository>();
            documents.Setup(d => d.GetByDocumentID(3)).Returns(new cDocument { DocumentImage = new byte[] { 1 } });
            var service = Fakes.Create<ImageManagementService>(settings.Object, documents.Object);

            Assert.False(service.HasImage(3, true));
            Assert.True(service.HasImage(3, false));
        }
    }
}
