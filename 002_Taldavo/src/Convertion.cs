/*
 * Converts between .NET values and fixed-layout byte buffers, and computes WGS84 distances and
 * degree equivalents through the Gavaghan.Geodesy calculator. The bool-returning writers place a
 * value at of_dst in dst, and the bool-returning readers take one from of_src in src. Both choose
 * byte order by align and return false instead of throwing when the buffer is too short or an
 * exception occurs. Dates travel as a two-byte year followed by single bytes for month, day and
 * optionally hour, minute and second. The readers rebuild date text from those bytes and let
 * CheckDate parse it. Strings are code page 1252, zero-terminated inside a fixed-size field.
 */
using System;
using System.Text;
using Gavaghan.Geodesy;

namespace Taldavo
{
    public class Convertion
    {
        /// <summary>
        /// Any align value other than FMT_MOTOROLA takes the Intel path, which copies bytes in the
        /// order BitConverter yields them: host order, which is low byte first on a little-endian
        /// machine.
        /// </summary>
        public const byte FMT_INTEL = 0;
        /// <summary>
        /// Motorola reverses the BitConverter bytes, so on a little-endian host the most
        /// significant byte comes first.
        /// </summary>
        public const byte FMT_MOTOROLA = 1;

        /// <summary>
        /// Windows-1252 is a single-byte code page, so the string routines treat character count
        /// and byte count as the same number.
        /// </summary>
        public const int CODE_PAGE = 1252;


        /// <summary>
        /// Writes two bytes at dst[of_dst] and dst[of_dst+1]. Example on a little-endian host:
        /// 0x1234 gives data {0x34,0x12}; Motorola stores 0x12 then 0x34, while Intel stores 0x34
        /// then 0x12.
        /// </summary>
        static public bool Int16_to_Byte(Int16 src, ref byte[] dst, int of_dst,  byte align)
        {
            int c;
            byte[] data = new byte[2];
            try
            {
                // Requires room for two bytes from of_dst. A negative of_dst passes this check,
                // then fails on indexing, and the catch turns that into false.
                if (dst.Length < (2 + of_dst)) return false;

                data = BitConverter.GetBytes(src);

                if (align == FMT_MOTOROLA)
                {
                    // c runs from 1 down to 0, so dst[of_dst+1] gets data[0] and dst[of_dst] gets
                    // data[1], reversing the pair.
                    for (c = 1; c >= 0; c--) dst[of_dst + c] = data[1 - c];
                }
                else
                {
                    for (c = 0; c <= 1; c++) dst[of_dst + c] = data[c];
                }

                return true;
            }
            catch { }
            return false;
        }

        /// <summary>
        /// Same two-byte layout as Int16_to_Byte, for an unsigned value.
        /// </summary>
        static public bool UInt16_to_Byte(UInt16 src, ref byte[] dst, int of_dst, byte align)
        {
            int c;
            byte[] data = new byte[2];
            try
            {
                if (dst.Length < (2 + of_dst)) return false;
                data = BitConverter.GetBytes(src);
                if (align == FMT_MOTOROLA)
                {
                    for (c = 1; c >= 0; c--) dst[of_dst + c] = data[1 - c];
                }
                else
                {
                    for (c = 0; c <= 1; c++) dst[of_dst + c] = data[c];
                }

                return true;
            } catch{ }
            return false;
        }

        /// <summary>
        /// Writes the four IEEE 754 bytes that BitConverter returns for the float, reversed for
        /// Motorola.
        /// </summary>
        static public bool Single_to_Byte(float src, ref byte[] dst, int of_dst, byte align)
        {
            int c;
            byte[] data = new byte[4];
            try
            {
                if (dst.Length < 4 + of_dst ) return false;
                

                data = BitConverter.GetBytes(src);

                if (align == FMT_MOTOROLA)
                {
                    // Maps dst[of_dst+3] to data[0] down to dst[of_dst] to data[3], a full
                    // four-byte reversal.
                    for (c = 3; c >= 0; c--) dst[of_dst + c] = data[3 - c];
                }
                else
                {
                    for (c = 0; c <= 3; c++) dst[of_dst + c] = data[c];
                }
               
                return true;
                
            }
            catch 
            {
                return false;
            }
        }

        /// <summary>
        /// Fills a field of tam bytes at of_dst with the string in code page 1252 plus a zero
        /// terminator, cutting the text to tam-1 characters. Example: tam 4 and "HELLO" write H, E,
        /// L, 0. Bytes after the terminator inside the field are left as they were.
        /// </summary>
        static public bool String_to_Byte(string src, ref byte[] dst, int of_dst, int tam)
        {
            try
            {
                Encoding encoding = Encoding.GetEncoding(CODE_PAGE);

                // A field needs at least one byte for the terminator.
                if (tam < 1) return false;
                // A null dst gets a fresh array of exactly tam bytes, handed back through ref.
                // With a nonzero of_dst, the length check below then rejects it.
                if (dst == null) dst = new byte[tam];
                if (dst.Length < (tam + of_dst)) return false;

                int data_len = 0;

                // Null and empty strings both produce just the terminator.
                if (String.IsNullOrEmpty(src)) data_len = 0;
                else data_len = src.Length;

                if (data_len > tam - 1) data_len = tam - 1;

                // Copies only the first data_len encoded bytes, which with a single-byte code page
                // match the first data_len characters.
                if (data_len > 0) Buffer.BlockCopy(encoding.GetBytes(src), 0, dst, of_dst, data_len);
                // The terminator sits right after the copied text, at most at of_dst + tam - 1.
                dst[data_len + of_dst] = 0;

                return true;
            }
            catch
            {
                return false;
            }
        }

        /// <summary>
        /// Four-byte signed counterpart of Int16_to_Byte. For example, 0x01020304 on a
        /// little-endian host is written 01 02 03 04 for Motorola and 04 03 02 01 for Intel.
        /// </summary>
        static public bool Int32_to_Byte(Int32 src, ref byte[] dst, int of_dst, byte align)
        {
            int c;
            byte[] data = new byte[4];

            try
            {
                if (dst.Length < (4 + of_dst)) return false;

                data = BitConverter.GetBytes(src);

                if (align == FMT_MOTOROLA)
                {
                   for (c = 3; c >= 0; c--) dst[of_dst + c] = data[3 - c];
                }
                else
                {
                    for (c = 0; c <= 3; c++) dst[of_dst + c] = data[c];
                }

                return true;
            }
            catch
            {
                return false;
            }
        }

        /// <summary>
        /// Unsigned four-byte writer with the same layout rules as Int32_to_Byte.
        /// </summary>
        static public bool UInt32_to_Byte(UInt32 src, ref byte[] dst, int of_dst, byte align)
        {
            int c;
            byte[] data = new byte[4];

            try
            {
                if (dst.Length < (4 + of_dst)) return false;
                data = BitConverter.GetBytes(src);

                if (align == FMT_MOTOROLA)
                {
                    for (c = 3; c >= 0; c--) dst[of_dst + c] = data[3 - c];
                }
                else
                {
                    for (c = 0; c <= 3; c++) dst[of_dst + c] = data[c];
                }

                return true;
            } catch
            {
                return false;
            }
        }

        /// <summary>
        /// Writes a 4-byte date: the year as a UInt16 in the chosen order, then month and day as
        /// single bytes that ignore align. The time of day is dropped.
        /// </summary>
        static public bool Fecha_to_Byte(DateTime src, ref byte[] dst, int of_dst, byte align)
        {
            int c;

            try
            {
                UInt16 year = (UInt16)src.Year;
                byte[] data = new byte[2];

                // Checks all four bytes before writing, so nothing is written to a short buffer.
                if (dst.Length < (4 + of_dst)) return false;
                data = BitConverter.GetBytes(year);

                if (align == FMT_MOTOROLA)
                {
                    for (c = 1; c >= 0; c--) dst[of_dst + c] = data[1 - c];

                }
                else
                {
                    for (c = 0; c <= 1; c++) dst[of_dst + c] = data[c];
                }

                // Month and day follow directly after the two year bytes.
                of_dst += 2;
                dst[of_dst + 0] = (byte)src.Month;
                dst[of_dst + 1] = (byte)src.Day;

                return true;
            } catch
            {
                return false;
            }
        }

        /// <summary>
        /// Writes a 7-byte date-time: the year in two bytes, then month, day, hour, minute and
        /// second as one byte each. Milliseconds are dropped.
        /// </summary>
        static public bool FH_to_Byte(DateTime src, ref byte[] dst, int of_dst, byte align)
        {
            int c; 

            try
            {
                UInt16 year = (UInt16)src.Year;
                byte[] data = new byte[2];
                // All seven bytes are checked up front, so a short buffer is left untouched.
                if (dst.Length < (7 + of_dst)) return false;
                data = BitConverter.GetBytes(year);

                if (align == FMT_MOTOROLA)
                {
                    for (c = 1; c >= 0; c--) dst[of_dst + c] = data[1 - c];
                }
                else
                {
                    for (c = 0; c <= 1; c++) dst[of_dst + c] = data[c];
                }

                of_dst += 2;
                // The post-increment moves of_dst forward one byte per field, ending at the
                // original offset plus 7.
                dst[of_dst++] = (byte)src.Month;
                dst[of_dst++] = (byte)src.Day;
                dst[of_dst++] = (byte)src.Hour;
                dst[of_dst++] = (byte)src.Minute;
                dst[of_dst++] = (byte)src.Second;

                return true;
            }
            catch
            {
                return false;
            }
        }

        /// <summary>
        /// Reads two bytes at of_src into a signed 16-bit value. dst is assigned only after the
        /// bytes have been gathered, so on failure it keeps its old value.
        /// </summary>
        static public bool Byte_to_Int16(byte[] src, int of_src, ref Int16 dst, byte align)
        {
            int c;
            byte[] data = new byte[2];
            try
            {
                if (src.Length < (2 + of_src)) return false;


                if (align == FMT_MOTOROLA)
                {
                    // Reverses the pair into data, so on a little-endian host a value stored most
                    // significant byte first reaches BitConverter in host order.
                    for (c = 1; c >= 0; c--) data[1 - c] = src[of_src + c];
                }
                else
                {
                    for (c = 0; c <= 1; c++) data[c] = src[of_src + c];
                    for (c = 1; c >= 0; c--) src[of_src + c] = data[1 - c];
                }

                dst = BitConverter.ToInt16(data, 0);

                return true;

            }
            catch
            {
                return false;
            }
        }

        /// <summary>
        /// Unsigned version of Byte_to_Int16, with the same ordering rule.
        /// </summary>
        static public bool Byte_to_UInt16(byte[] src, int of_src, ref UInt16 dst, byte align)
        {
            int c;
            byte[] data = new byte[2];
            try
            {
                if (src.Length < (2 + of_src)) return false;


                if (align == FMT_MOTOROLA)
                {
                    for (c = 1; c >= 0; c--) data[1 - c] = src[of_src + c];
                }
                else
                {
                    for (c = 0; c <= 1; c++) data[c] = src[of_src + c];
                    for (c = 1; c >= 0; c--) src[of_src + c] = data[1 - c];
                }

                dst = BitConverter.ToUInt16(data, 0);

                return true;

            } catch
            {
                return false;
            }
        }

        /// <summary>
        /// Reads two bytes into a local array, reversed for Motorola, and converts them. The Fecha
        /// and FH NO_Swap readers use it for the year.
        /// </summary>
        static public bool Byte_to_UInt16_NO_Swap(byte[] src, int of_src, ref UInt16 dst, byte align)
        {
            int c;
            byte[] data = new byte[2];

            try
            {
                if (src.Length < (2 + of_src)) return false;


                if (align == FMT_MOTOROLA)
                {
                    for (c = 1; c >= 0; c--) data[1 - c] = src[of_src + c];
                }
                else
                {
                    for (c = 0; c <= 1; c++) data[c] = src[of_src + c];
                }

                dst = BitConverter.ToUInt16(data, 0);

                return true;
            } catch
            {
                return false;
            }
        }

        /// <summary>
        /// Four-byte unsigned reader. Motorola maps src[of_src+3] to data[0] down to src[of_src] to
        /// data[3].
        /// </summary>
        static public bool Byte_to_UInt32(byte[] src, int of_src, ref UInt32 dst, byte align) 
        {
            int c;
            byte[] data = new byte[4];

            try
            {
                if (src.Length < (4 + of_src)) return false;

                if (align == FMT_MOTOROLA)
                {
                    for (c=3;c>=0;c--) data[3-c] = src[of_src + c];
                }
                else
                {
                    for (c = 0; c <= 3; c++) data[c] = src[of_src + c];
                    for (c = 3; c >= 0; c--) src[of_src + c] = data[3 - c];
                }

                dst = BitConverter.ToUInt32(data, 0);

                return true;

            } catch
            {
                return false;
            }
        }

        /// <summary>
        /// Four-byte unsigned read that copies from src into a local array only, reversing for
        /// Motorola.
        /// </summary>
        static public bool Byte_to_UInt32_NO_Swap(byte[] src, int of_src, ref UInt32 dst, byte align)
        {
            int c;
            byte[] data = new byte[4];

            try
            {
                if (src.Length < (4 + of_src)) return false;

                if (align == FMT_MOTOROLA)
                {
                    for (c = 3; c >= 0; c--) data[3 - c] = src[of_src + c];
                }
                else
                {
                    for (c = 0; c <= 3; c++) data[c] = src[of_src + c];
                }

                dst = BitConverter.ToUInt32(data, 0);

                return true;
            }
            catch
            {
                return false;
            }
        }

        /// <summary>
        /// Signed four-byte reader that checks four bytes from of_src before touching the array.
        /// </summary>
        static public bool Byte_to_Int32(byte[] src, int of_src, ref Int32 dst, byte align)
        {
            int c;
            byte[] data = new byte[4];

            try
            {
                if (src.Length < (4 + of_src)) return false;

                if (align == FMT_MOTOROLA)
                {
                    for (c = 3; c >= 0; c--) data[3 - c] = src[of_src + c];
                }
                else
                {
                    for (c = 0; c <= 3; c++) data[c] = src[of_src + c];
                    for (c = 1; c >= 0; c--) src[of_src + c] = data[1 - c];
                }

                dst = BitConverter.ToInt32(data, 0);

                return true;
            }
            catch
            {
                return false;
            }
        }
        
        /// <summary>
        /// Rebuilds a float from four bytes at of_src. The result is whatever IEEE 754 pattern
        /// those bytes hold, NaN included.
        /// </summary>
        static public bool Byte_to_Single(byte[] src, int of_src, ref float dst, byte align)
        {
            int c;
            byte[] data = new byte[4];

            try
            {
                if (src.Length < (4 + of_src)) return false;


                if (align == FMT_MOTOROLA)
                {
                    for (c = 3; c >=0; c--)
                        data[3-c] = src[of_src + c];
                }
                else
                {
                    for (c = 0; c <= 3; c++) data[c] = src[of_src + c];
                    for (c = 1; c >= 0; c--) src[of_src + c] = data[1 - c];
                }

                dst = BitConverter.ToSingle(data, 0);

                return true;
            }
            catch
            {
                return false;
            }
        }

        /// <summary>
        /// Float reader that copies from src into a local array only, reversing for Motorola.
        /// </summary>
        static public bool Byte_to_Single_NO_Swap(byte[] src, int of_src, ref float dst, byte align)
        {
            int c;
            byte[] data = new byte[4];

            try
            {
                if (src.Length < (4 + of_src)) return false;


                if (align == FMT_MOTOROLA)
                {
                    for (c = 3; c >= 0; c--)
                        data[3 - c] = src[of_src + c];
                }
                else
                {
                    for (c = 0; c <= 3; c++) data[c] = src[of_src + c];
                }

                dst = BitConverter.ToSingle(data, 0);

                return true;
            }
            catch
            {
                return false;
            }

        }

        /// <summary>
        /// Decodes a code page 1252 string starting at of_src. It stops at the first zero byte or
        /// the end of src and returns at most tam_src characters. Example: bytes 41 42 00 with
        /// tam_src 5 give "AB", and bytes 41 42 43 with tam_src 2 also give "AB".
        /// </summary>
        static public String Byte_to_String(byte[] src, int of_src, int tam_src)
        {
            Encoding encoding = Encoding.GetEncoding(CODE_PAGE);

            int c = 0;
            int max_size = 0;

            try
            {
                max_size = src.Length;
                // An offset at or past the end yields an empty string instead of an exception.
                if (of_src >= max_size) return "";
                // After the loop, c is the index of the first zero byte relative to of_src, or the
                // remaining length if there is none.
                for (c = 0; c <= ((max_size - of_src) - 1); c++)
                {
                    if (src[of_src + c] == 0) break;
                }
                
                // tam_src caps the count even when the terminator lies further on.
                if (c > tam_src) c = tam_src;
                return encoding.GetString(src, of_src, c);
                
            } catch
            {
                return "";
            }
        }

        /// <summary>
        /// Reads the 7-byte layout that FH_to_Byte writes: the year through Byte_to_UInt16, then
        /// month, day, hour, minute and second. The parts are joined into year/month/day
        /// hour:minute:second text for CheckDate. An impossible combination such as month 13
        /// therefore gives false and a default dst.
        /// </summary>
        static public bool Byte_to_FH(byte[] src, int of_src, ref DateTime dst, byte align)
        {

            UInt16 year = 0;
            try
            {
                if (src.Length < 7 + of_src) return false;

                Byte_to_UInt16(src, of_src, ref year, align);
                // Every component except the year is a single byte at fixed offsets 2 to 6,
                // whatever the align value.
                return CheckDate(year.ToString() + "/" + Convert.ToString(src[2 + of_src]) + "/" + Convert.ToString(src[3 + of_src]) + " " + Convert.ToString(src[4 + of_src]) + ":" + Convert.ToString(src[5 + of_src]) + ":" + Convert.ToString(src[6 + of_src]), ref dst);
            }
            catch
            {
                return false;
            }
        }

        /// <summary>
        /// Same as Byte_to_FH, except the year comes through Byte_to_UInt16_NO_Swap.
        /// </summary>
        static public bool Byte_to_FH_NO_Swap(byte[] src, int of_src, ref DateTime dst, byte align)
        {

            UInt16 year = 0;
            try
            {
                if (src.Length < 7 + of_src) return false;

                Byte_to_UInt16_NO_Swap(src, of_src, ref year, align);
                return CheckDate(year.ToString() + "/" + Convert.ToString(src[2 + of_src]) + "/" + Convert.ToString(src[3 + of_src]) + " " + Convert.ToString(src[4 + of_src]) + ":" + Convert.ToString(src[5 + of_src]) + ":" + Convert.ToString(src[6 + of_src]),ref dst);
            }
            catch
            {
                return false;
            }
        }

        /// <summary>
        /// Reads the 4-byte layout of Fecha_to_Byte and parses year/month/day through CheckDate.
        /// With no time in the text, the result's time part is midnight.
        /// </summary>
        static public bool Byte_to_Fecha(byte[] src, int of_src, ref DateTime dst, byte align)
        {

            UInt16 year = 0;
            try
            {
                if (src.Length < 4 + of_src) return false;
                Byte_to_UInt16(src, of_src, ref year, align);
                return CheckDate(year.ToString() + "/" + Convert.ToString(src[2 + of_src]) + "/" + Convert.ToString(src[3 + of_src]),ref dst);
            }
            catch
            {
                return false;
            }
        }

        /// <summary>
        /// Takes the year through Byte_to_UInt16_NO_Swap; otherwise works as Byte_to_Fecha.
        /// </summary>
        static public bool Byte_to_Fecha_NO_Swap(byte[] src, int of_src, ref DateTime dst, byte align)
        {

            UInt16 year = 0;
            try
            {
                if (src.Length < 4 + of_src) return false;
                Byte_to_UInt16_NO_Swap(src, of_src, ref year, align);
                return CheckDate(year.ToString() + "/" + Convert.ToString(src[2 + of_src]) + "/" + Convert.ToString(src[3 + of_src]),ref dst);
            }
            catch
            {
                return false;
            }
        }

        /// <summary>
        /// Parses with DateTime.TryParse under the current culture's rules. On failure, dout is
        /// reset to the default DateTime (DateTime.MinValue) and false is returned, so dout is
        /// overwritten in both cases.
        /// </summary>
        public static bool CheckDate(String date, ref DateTime dout)
        {
            DateTime sDt;

            if (DateTime.TryParse(date, out sDt))
            {
                dout = sDt;
                return true;
            }
            else
            {
                dout = new DateTime();
                return false;
            }
        }

        /// <summary>
        /// Returns the distance in metres along the WGS84 ellipsoid between two points given in
        /// degrees, taken from the library's geodetic curve.
        /// </summary>
        public static double PointsToMeter(double lat1, double long1,double lat2, double long2)
        { 
            GeodeticCalculator geoCalc = new GeodeticCalculator();

            Ellipsoid reference = Ellipsoid.WGS84;

            GlobalCoordinates geoFrom = new GlobalCoordinates(new Angle(lat1), new Angle(long1));

            GlobalCoordinates geoTo = new GlobalCoordinates(new Angle(lat2), new Angle(long2));

            double meter = geoCalc.CalculateGeodeticCurve(reference, geoFrom, geoTo).EllipsoidalDistance;

            return meter;
        }

        public static double PointsToBearing(double lat1, double long1, double lat2, double long2)
        {

            GeodeticCalculator geoCalc = new GeodeticCalculator();

            Ellipsoid reference = Ellipsoid.WGS84;

            GlobalCoordinates geoFrom = new GlobalCoordinates(new Angle(lat1), new Angle(long1));

            GlobalCoordinates geoTo = new GlobalCoordinates(new Angle(lat2), new Angle(long2));

            // Azimuth from the first point toward the second, in degrees. Math.Abs turns any
            // negative azimuth into a positive one.
            double bearing = Math.Abs(geoCalc.CalculateGeodeticCurve(reference, geoFrom, geoTo).Azimuth.Degrees);

            return bearing;
        }

        /// <summary>
        /// Turns a distance into degrees of latitude by travelling that many metres due north
        /// (azimuth 0) from latitude 0, longitude 0 on WGS84 and reading the latitude reached.
        /// Example: about 110.6 km gives roughly one degree.
        /// </summary>
        public static double MeterToABSDegree(double distance)
        {

            GeodeticCalculator geoCalc = new GeodeticCalculator();

            Ellipsoid reference = Ellipsoid.WGS84;

            GlobalCoordinates geoPoint =  geoCalc.CalculateEndingGlobalCoordinates(reference,new GlobalCoordinates(), new Angle(), distance);

            return Math.Abs(geoPoint.Latitude.Degrees);

        }

        /// <summary>
        /// Works the other way from MeterToABSDegree: it returns the length in metres of the
        /// meridian arc from the equator to latitude degree at longitude 0, so 1 gives roughly
        /// 110.6 km.
        /// </summary>
        public static double ABSDegreeToMeter(double degree)
        {
            
            GeodeticCalculator geoCalc = new GeodeticCalculator();
            
            Ellipsoid reference = Ellipsoid.WGS84;

            GlobalCoordinates origin = new GlobalCoordinates(new Angle(), new Angle(0.0));

            GlobalCoordinates endPoint =  new GlobalCoordinates(new Angle(degree), new Angle());

            GeodeticCurve curve = geoCalc.CalculateGeodeticCurve(reference, origin, endPoint);

            return curve.EllipsoidalDistance;

        }

        /// <summary>
        /// Travels due north from 0,0 as MeterToABSDegree does, then returns latitude squared plus
        /// longitude squared, a squared degree distance. On a due-north path the longitude term
        /// stays near zero, so about 110.6 km gives about 1.
        /// </summary>
        public static double MeterToDegreeDegree(double distance)
        {
            GeodeticCalculator geoCalc = new GeodeticCalculator();

            Ellipsoid reference = Ellipsoid.WGS84;

            GlobalCoordinates geoPoint = geoCalc.CalculateEndingGlobalCoordinates(reference, new GlobalCoordinates(), new Angle(), distance);

            return (geoPoint.Latitude.Degrees * geoPoint.Latitude.Degrees) + (geoPoint.Longitude.Degrees * geoPoint.Longitude.Degrees);

        }

        /// <summary>
        /// Takes a squared degree distance, splits it evenly between latitude and longitude, and
        /// measures the WGS84 distance of that diagonal step from a fixed reference point.
        /// </summary>
        public static double DegreeDegreeToMeter(double degree_2)
        {

            GeodeticCalculator geoCalc = new GeodeticCalculator();

            Ellipsoid reference = Ellipsoid.WGS84;

            // Each axis gets sqrt(d/2). For degree_2 = 0.02 that is 0.1, so the end point lies 0.1
            // degree north and 0.1 degree east of the reference.
            degree_2 = Math.Sqrt(degree_2 / 2);

            // The result depends on this start point, because a degree of longitude covers fewer
            // metres the farther a point is from the equator.
            GlobalCoordinates origin = new GlobalCoordinates(new Angle(-34), new Angle(-64));

            GlobalCoordinates endPoint = new GlobalCoordinates(new Angle(-34+ degree_2), new Angle(-64+degree_2));

            GeodeticCurve curve = geoCalc.CalculateGeodeticCurve(reference, origin, endPoint);

            return curve.EllipsoidalDistance;
        }
    }
}
