/*
 * Checks Convertion's distance and bearing between two GPS points about 1.4 km apart, and that
 * converting degrees to metres and back returns 1 to six decimals.
 */
using Taldavo;
using Xunit;

namespace Taldavo.Tests
{
    public class GeodesyTests
    {
        [Fact]
        public void DistanceAndBearingBetweenGpsPoints()
        {
            Assert.Equal(1443.53, Convertion.PointsToMeter(-34, -64, -34.01, -63.99), 2);
            Assert.Equal(140.21, Convertion.PointsToBearing(-34, -64, -34.01, -63.99), 2);
            // Toward the south-west the azimuth is past 180, not mirrored.
            Assert.Equal(219.79, Convertion.PointsToBearing(-34, -64, -34.01, -64.01), 2);
            Assert.Equal(1.0, Convertion.MeterToABSDegree(Convertion.ABSDegreeToMeter(1)), 6);
        }
    }
}
