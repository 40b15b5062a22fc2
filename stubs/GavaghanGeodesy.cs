// Stands in for the Gavaghan.Geodesy library (geodesic distance, azimuth and end point on an ellipsoid):
// only the members that Convertion.cs and valbezaBAdq.cs call. The work is done by GeographicLib.NET (WGS84).
using System;
using GeographicLib;

namespace Gavaghan.Geodesy
{
    public struct Angle
    {
        public Angle(double degrees) { Degrees = degrees; }
        public double Degrees { get; }
    }

    public struct GlobalCoordinates
    {
        public GlobalCoordinates(Angle latitude, Angle longitude) { Latitude = latitude; Longitude = longitude; }
        public Angle Latitude { get; }
        public Angle Longitude { get; }
    }

    public class Ellipsoid
    {
        public static readonly Ellipsoid WGS84 = new Ellipsoid();
    }

    public struct GeodeticCurve
    {
        public double EllipsoidalDistance;
        public Angle Azimuth;
    }

    public class GeodeticCalculator
    {
        /// <summary>
        /// The ellipsoid argument is ignored here and GeographicLib's WGS84 is always used, whereas
        /// Gavaghan computes on the ellipsoid passed in.
        /// </summary>
        public GeodeticCurve CalculateGeodeticCurve(Ellipsoid ellipsoid, GlobalCoordinates start, GlobalCoordinates end)
        {
            double s12, azi1, azi2;
            Geodesic.WGS84.Inverse(start.Latitude.Degrees, start.Longitude.Degrees, end.Latitude.Degrees, end.Longitude.Degrees,
                                   out s12, out azi1, out azi2);
            if (azi1 < 0) azi1 += 360;
            return new GeodeticCurve { EllipsoidalDistance = s12, Azimuth = new Angle(azi1) };
        }

        public GlobalCoordinates CalculateEndingGlobalCoordinates(Ellipsoid ellipsoid, GlobalCoordinates start, Angle startBearing, double distance)
        {
            double lat2, lon2;
            Geodesic.WGS84.Direct(start.Latitude.Degrees, start.Longitude.Degrees, startBearing.Degrees, distance, out lat2, out lon2);
            return new GlobalCoordinates(new Angle(lat2), new Angle(lon2));
        }
    }
}
