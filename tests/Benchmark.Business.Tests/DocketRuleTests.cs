/*
 * Each test builds a CourtCaseDocket with a HideFromWeb option and a document count, then runs it
 * through SetDocketPermissions by way of Apply. It then asserts the Hidden, ShowImage, InCart and
 * CanPurchase flags that the call sets on the docket. Only the three flags named in Apply differ
 * from test to test; every other argument stays fixed.
 */
using System.Collections.Generic;
using Benchmark.Core;
using Benchmark.Core.Interfaces.Data;
using Xunit;

namespace Benchmark.Business.Tests
{
    /// <summary>
    /// What a web user may see of a case docket (CaseDocket.SetDocketPermissions): the docket's HideFromWeb
    /// value against the user's rights.
    /// </summary>
    public class DocketRuleTests
    {
        /// <summary>
        /// The provider lists are empty and the last three arguments are null. The service is built
        /// only so the tests can reach SetDocketPermissions.
        /// </summary>
        private static CaseDocket NewService(User user)
        {
            return new CaseDocket(new ConnectionInfo(), user, new List<ICaseDocket>(), new List<ICase>(), new List<ISettings>(),
                new List<IDocument>(), new List<IWebPurchase>(), new List<ILog>(), null, null, null);
        }

        /// <summary>
        /// A new User is passed both to the service and to the call. The positional flags other
        /// than the three named ones are fixed in every test.
        /// </summary>
        private static void Apply(CourtCaseDocket cd, bool viewImagesAlways = false, bool viewHiddenDockets = false, bool purchase = false)
        {
            var user = new User();
            NewService(user).SetDocketPermissions(new ConnectionInfo(), cd, user, viewImagesAlways, false, false, viewHiddenDockets,
                false, true, true, purchase, false);
        }

        [Fact]
        public void DocketMarkedHiddenIsHiddenFromUsersWithoutTheRight()
        {
            // Apply's defaults turn every right off, so the Yes option alone must hide the docket
            // and keep it out of the cart.
            var cd = new CourtCaseDocket { HideFromWeb = HideFromWebOptions.Yes, DocumentCount = 1 };

            Apply(cd);

            Assert.True(cd.Hidden);
            Assert.False(cd.InCart);
        }

        [Fact]
        public void NormalDocketShowsItsImageToUsersWhoMayAlwaysViewImages()
        {
            var cd = new CourtCaseDocket { HideFromWeb = HideFromWebOptions.VisibleImages, DocumentCount = 2 };

            Apply(cd, viewImagesAlways: true, purchase: true);

            Assert.False(cd.Hidden);
            Assert.True(cd.ShowImage);
            Assert.True(cd.CanPurchase);
        }

        [Fact]
        public void HiddenImageStaysHiddenWithoutHiddenPageRights()
        {
            // InCart starts true, so the test shows that the rule clears it rather than leaving
            // the default false in place.
            var cd = new CourtCaseDocket { HideFromWeb = HideFromWebOptions.JuvNameOnly, DocumentCount = 1, InCart = true };

            Apply(cd, viewImagesAlways: true);

            Assert.False(cd.ShowImage);
            Assert.False(cd.InCart);
        }

        [Fact]
        public void SealedDocketIsHiddenFromUsersWithoutTheSealedRight()
        {
            // The second test shows that VisibleImages with viewImagesAlways displays the image.
            // Here IsSealed overrides that and hides both the docket and the image.
            var cd = new CourtCaseDocket { HideFromWeb = HideFromWebOptions.VisibleImages, DocumentCount = 1, IsSealed = true };

            Apply(cd, viewImagesAlways: true);

            Assert.True(cd.Hidden);
            Assert.False(cd.ShowImage);
        }
    }
}
