/*
 * Parses, aggregates and re-serialises one sampled acquisition block with four fixed fields
 * (channel list, start date-time, duration in ms, samples), held in a single BAcquisition.
 * LoadAcquisition checks the binary layout and decodes each field. It then replays the raw samples
 * through SetValueCh into fixed-rate per-channel arrays (_chdata), running statistics and lap
 * records, starting a new lap whenever the lap-time channel changes and summing GPS distance
 * between position fixes. GenAcquisition writes this block, optionally followed by extension
 * blocks, in a resampled layout that LoadAcquisitionPlot and FilterAcquisitionPlot read back. The
 * role ids (laptime_id, latitude_id and the rest) must be set before loading, because
 * InitChannelsData maps them to sub ids at load time.
 */
using System;
using System.Collections.Generic;
using System.IO;
using Gavaghan.Geodesy;

namespace Taldavo
{
    /// <summary>
    /// Holds one acquisition block plus the channel arrays and lap records derived from it. An
    /// instance is reused across loads: each Load method resets the derived state through InitData
    /// before rebuilding it.
    /// </summary>
    public class valbezaBAdq: ICloneable
    {
        #region VARIABLES
        /// <summary>
        /// In-memory image of one block: the generic header (ID, size, field ids, names, sizes and
        /// raw bytes) plus the decoded content of each field. tam_block counts the bytes after the
        /// 10-byte ID and the 4-byte size.
        /// </summary>
        public struct BAcquisition
        {
            /// <summary>
            /// Loaders compare a source block's ID with the one the constructor sets here and
            /// reject any block whose ID differs.
            /// </summary>
            public string ID_Block;
            public UInt32 tam_block;
            public byte n_campos;
            public string[] id_cmp;
            public string[] name_cmp;
            public UInt32[] tam_cmp;
            public byte[][] data_cmp;

            public AdqChannel d_channel;
            public DateTime d_date;
            public UInt32 d_duration;
            /// <summary>
            /// Raw decoded records; only LoadAcquisition copies them into block, while the plot
            /// loader leaves the previous value in place.
            /// </summary>
            public AdqSample d_sample;
        }
        /// <summary>
        /// Model and firmware given to the constructor, passed on to
        /// valbezaBConfig.GetValuesCHPredef when a role channel has to be added from predefined
        /// settings.
        /// </summary>
        public struct BAcqIdent
        {
            public int model;
            public float firmware;
        }
        public struct AdqChannel
        {
            public byte n_ch;
            public AdqChannelData[] list_ch;
        }
        /// <summary>
        /// One 30-byte channel record: a 4-byte id, the sub_id byte, a 15-byte name, a 7-byte unit,
        /// a 2-byte frequency in Hz and a one-byte type code. Samples refer to a channel by sub_id,
        /// while role settings and filters refer to it by id.
        /// </summary>
        public struct AdqChannelData
        {
            public string id;
            public byte sub_id;
            public string name;
            public string unity;
            /// <summary>
            /// Sample rate in Hz. LoadAdqChannels accepts only 1 to 200, so the period 1000 /
            /// frecuency used as _rate is always at least 5 ms.
            /// </summary>
            public ushort frecuency;
            public char type_data;
        }
        public struct AdqSample
        {
            public UInt32 n_samples;
            public AdqSampleData[] samples;
        }
        /// <summary>
        /// One raw record: a timestamp in ms from the start, never above the block duration, and
        /// the values present at that instant, each tagged with its channel's sub_id.
        /// </summary>
        public struct AdqSampleData
        {
            public UInt32 time;
            public byte n_ch;
            public AdqSampleDataCh[] ch;
        }
        public struct AdqSampleDataCh
        {
            public byte sub_id;
            public float value;
        }
        /// <summary>
        /// Resampled series for one channel: values has one slot per _rate ms of the duration, so
        /// slot k holds the value at time k * _rate. _last_nsample counts the writes and lets
        /// SetValueCh refuse a sample that would skip a slot. _acum sums the written values, and
        /// EndChannelData sets media to _acum / cant.
        /// </summary>
        public struct ChannelData
        {
            public byte sub_id;
            public UInt32 cant;
            public float max;
            public float min;
            public float _acum;
            public float media;
            public UInt32 _rate;
            public UInt32 _last_nsample;

            public float[] values;
        }
        /// <summary>
        /// Lap list built during load. n_chs equals the channel count, so every lap's ch_list runs
        /// parallel to block.d_channel.list_ch and to _chdata. Both counters are bytes.
        /// </summary>
        public struct AdqLaps
        {
            public byte n_laps;
            public byte n_chs;

            public AdqLapsData[] laps;
        }
        /// <summary>
        /// time_off is the lap start in ms. EndLap derives duration and distance from the running
        /// totals and copies them into the _real fields, which AdjustLapInformation may later
        /// replace with readings taken from the next lap.
        /// </summary>
        public struct AdqLapsData
        {
            public UInt32 time_off;
            public UInt32 duration;
            public UInt32 distance;
            public uint duration_real;
            public uint distance_real;
            public AdqLapsData_Ch[] ch_list;
        }
        /// <summary>
        /// Per-lap statistics for one channel. SetValueCh updates only the fields ending in _h.
        /// EndLap turns _acum_h / _nsample_h into media_h and max_h - min_h into dif_h, and zeroes
        /// them when the lap had no samples. count_h counts transitions from 0 to 1 and is kept
        /// only while every value stayed within 0..1.
        /// </summary>
        public struct AdqLapsData_Ch
        {
            public string id;
            public byte sub_id; //ident
            public float max;
            public float min;
            public float media;
            public float dif;
            public float count;

            public float max_h;
            public float min_h;
            public float media_h;
            public float dif_h;
            public float count_h;

            public float _acum;
            public float _acum_h;
            public uint _nsample;
            public uint _nsample_h;
            /// <summary>
            /// Updated by each of the first ten samples of the lap, so it ends as the tenth value,
            /// or as the last value when fewer than ten arrived.
            /// </summary>
            public float _ref_value;
            public bool _count_enable;
            public float _value;
            public float _value_h;
        }
        /// <summary>
        /// Filled by GetGPSInfo. values is the same array object as the channel's _chdata entry,
        /// not a copy.
        /// </summary>
        public struct ChannelInfoGps
        {
            public string id;
            public byte sub_id;
            public float max;
            public float min;
            public float media;
            public UInt32 rate;
            public UInt32 cant;
            public float[] values;
        }
        public struct gpsData
        {
            public ChannelInfoGps latitude;
            public ChannelInfoGps longitude;
            public gpsLap[] laps;
        }
        /// <summary>
        /// One lap cut by CalculeLaps. speed is allocated with the lap length but stays
        /// zero-filled.
        /// </summary>
        public struct gpsLap
        {
            public float[] latitude;
            public float[] longitude;
            public float[] speed;
        }
        public struct ChannelInfo
        {
            public string id;
            public byte sub_id;
            public float max;
            public float min;
            public float acum;
            public float media;
            public UInt32 rate;
            public UInt32 cant;
        }
        public struct ChannelInfoFull
        {
            public string id;
            public string name;
            public string unity;
            public byte sub_id;
            public float max;
            public float min;
            public float acum;
            public float media;
            public UInt32 rate;
            public UInt32 cant;
        }
        /// <summary>
        /// Result of MergeChannels: values is the slot-by-slot mean of the selected channels. times
        /// is not filled there.
        /// </summary>
        public struct ChannelInfoMerged
        {
            public string id;
            public byte sub_id;
            public float max;
            public float min;
            public float media;
            public UInt32 frequency;
            public UInt32 cant;
            public double[] times;
            public double[] values;
        }
        /// <summary>
        /// Sub ids of the channels that play each role, where 255 means no channel was matched.
        /// InitChannelsData resets these and refills them from the *_id strings on every load.
        /// </summary>
        public struct AdqParam
        {
            /// <summary>
            /// Threshold for rpm_mode: a reading below it gives MODO_MODERANDO, a reading at or
            /// above it gives MODO_TRABAJO.
            /// </summary>
            public float rpm_mode_value;
            public byte ch_rpm_sid;
            public byte ch_laptime_sid;
            public byte ch_lapdistance_sid;
            public byte ch_latitude_sid;
            public byte ch_longitude_sid;
            public byte ch_distance_sid;
            public byte ch_run_laptime_sid;
            public byte ch_lapnumber_sid;
            public byte ch_beacon_sid;
        }
        /// <summary>
        /// Running state for SetValueCh during one replay, reset at the start of LoadDataCH. The
        /// *_read flags pair a latitude reading with a longitude reading, so a distance step is
        /// computed only once both have arrived since the previous step.
        /// </summary>
        public struct AdqProcValue
        {
            public bool rpm_mode;
            public float laptime_value;
            public float latitude_value;
            public float latitude_value_prev;
            public float longitude_value;
            public float longitude_value_prev;
            public bool longitude_read;
            public bool latitude_read;
        }
        /// <summary>
        /// Chooses which series GenChannelData writes for a channel: timestamps starting at
        /// time_offset, resampled values, timestamps starting at rtc_offset, or distances looked up
        /// from the distance channel.
        /// </summary>
        public enum TypeGenDataCh
        {
            TIME,
            SAMPLE,
            RTC,
            DISTANCE,
        }
        /// <summary>
        /// Totals that GenAcquisition computes over this block and any extension blocks. block_tam
        /// is the size written in the output header.
        /// </summary>
        public struct InfoGenAdq
        {
            public UInt32 block_tam;
            public UInt32 distance;
            public UInt32 duration;
        }
        public enum ReturnCodes
        {
            OK,
            ERR,
        }

        /// <summary>
        /// Field count required in every loaded block. The ADQ_ID_CMP tables must have this many
        /// entries, because the constructor and the loaders index them by field position.
        /// </summary>
        public const byte CANT_ADQ_CAMPOS = 4;

        /// <summary>
        /// Field ids in the order the binary block must contain them. The loaders check each field
        /// id against this order and decode by position, so DATOS has to come after CANALES and
        /// DURACION, whose decoded values LoadAdqSample needs.
        /// </summary>
        public static readonly string[] ADQ_ID_CMP = { "CANALES", "FH_INICIO", "DURACION", "DATOS" };
        public static readonly string[] ADQ_NAME_CMP = { "Canales", "Fecha-Hora", "Duracion", "Datos" };
        public const string ADQ_ID_CMP_CHANNEL = "CANALES";
        public const string ADQ_ID_CMP_FH = "FH_INICIO";
        public const string ADQ_ID_CMP_DURACION = "DURACION";
        public const string ADQ_ID_CMP_DATOS = "DATOS";


        /// <summary>
        /// Smallest sample period in ms, matching the 200 Hz limit in LoadAdqChannels.
        /// LoadAdqSample uses it to bound how many raw records a given duration can hold.
        /// </summary>
        public const UInt32 TIME_MIN_ACQUISITION = 5;
        public const float VALUE_MODE_RPM_DEFAULT = 2500;
        public const bool MODO_MODERANDO = false;
        public const bool MODO_TRABAJO = true;
        /// <summary>
        /// Type codes stored in a channel record: 'B' is one unsigned byte, 'S' a signed 16-bit
        /// value and 'F' a 4-byte float. The sample section that SaveAdqSamples writes always tags
        /// values as float.
        /// </summary>
        public const char TYPE_DATA_BYTE = 'B';
        public const char TYPE_DATA_SWORD = 'S';
        public const char TYPE_DATA_FLOAT = 'F';

        /// <summary>
        /// Filter choices applied by FilterCH; ADQ_FILTERS_STR holds a label for each, in the same
        /// order.
        /// </summary>
        public enum ADQ_FILTERS
        {
            ADQ_FILTER_NONE,
            ADQ_FILTER_AVERAGE_MOVE,
            ADQ_FILTER_LP
        }
        public static readonly string[] ADQ_FILTERS_STR = { "Ninguno", "AverageMove", "LowPassFilter" };
        public struct chFilters
        {
            public ADQ_FILTERS filter_type;
            /// <summary>
            /// Window length in samples for the moving average. FilterCH does nothing when this is
            /// outside 1 to 1024.
            /// </summary>
            public int value_optional;
            public int fcutoff; /*!< Cutoff frequency (Hz). */
            public int frecuency; /*!< Channel sample frecuency (Hz) */
        }


        /// <summary>
        /// Current block. The constructor builds its fixed header, and the loaders overwrite its
        /// contents only after every field of the source has parsed.
        /// </summary>
        private BAcquisition block;
        private Exception _exception;
        //Valores del bloque generado
        private UInt32 _time_off; //offset en Ms de inicio de adquisicion
        private UInt32 _rtc_off; //offset en ms para la grabacion con RTC desde el en ms
        /// <summary>
        /// Distance added to every value GenChannelData writes for the DISTANCE series.
        /// GenAcquisition sets it on each extension block to the total distance of the blocks
        /// before it.
        /// </summary>
        private UInt32 _distance_off;

        /// <summary>
        /// Sum of the geodesic steps between consecutive GPS fixes during replay, in the units of
        /// the Gavaghan ellipsoid (metres for WGS84).
        /// </summary>
        private double _distance_total;
        /// <summary>
        /// Timestamp of the record being replayed. LoadDataCH requires it never to decrease, and
        /// SetValueCh uses it to pick the array slot. After replay it holds the last record's time.
        /// </summary>
        private UInt32 _time_total;
        /// <summary>
        /// Parallel to block.d_channel.list_ch: index i in both arrays refers to the same channel,
        /// which GetChIdx(string) confirms through the sub_id.
        /// </summary>
        private ChannelData[] _chdata;
        private AdqLaps _laps;
        private AdqParam _param;
        private AdqProcValue _pvalue;

        /// <summary>
        /// Role ids matched against channel ids in InitChannelsData. _id_rpm only sets ch_rpm_sid
        /// and is not among the roles that can add a predefined channel.
        /// </summary>
        private string _id_rpm;
        private string _id_laptime;
        private string _id_lapdistance;
        private string _id_longitude;
        private string _id_latitude;
        private string _id_distance;
        private string _id_run_laptime;
        private string _id_beacon;
        private string _id_lapnumber;

        private GeodeticCalculator _geocal; //lat y long calculator
        /// <summary>
        /// Reference ellipsoid for distance steps, set to WGS84 by the constructor.
        /// </summary>
        private Ellipsoid _geoellip;
        private InfoGenAdq _geninfo;
        private BAcqIdent _idf;
        /// <summary>
        /// Lap index at which this block's laps start in a merged output. GenAcquisition sets it on
        /// each extension and resets it to 0 on the block that does the merge.
        /// </summary>
        private UInt32 _lap_number_off;
        #endregion

        #region GENERALES
        /// <summary>
        /// Failing methods store the caught exception in _exception instead of throwing. Clearing
        /// it keeps an old exception from being read after a later ERR that set none.
        /// </summary>
        public void ClearException()
        {
            _exception = null;
        }
        /// <summary>
        /// Last exception stored by a failing method. Not every ERR return sets it, so it may be
        /// null after a failure.
        /// </summary>
        public Exception exception { get { return _exception; } }
        #endregion

        #region GENERICOS
        /// <summary>
        /// Resets every value derived from a previous load: offsets, totals, channel arrays, laps
        /// and generation totals. Both loaders call it after accepting a new block and before
        /// rebuilding the derived data.
        /// </summary>
        private void InitData()
        {
            _rtc_off = 0;
            _time_off = 0;
            _distance_off = 0;
            _distance_total = 0;
            _time_total = 0;
            _chdata = null;

            _laps = new AdqLaps();
            _laps.n_laps = 0;
            _laps.n_chs = 0;
            _laps.laps = null;

            _geninfo = new InfoGenAdq();
            _geninfo.block_tam = 0;
            _geninfo.distance = 0;
            _geninfo.duration = 0;
            _lap_number_off = 0;
        }
        #endregion

        #region BASIC USE
        /// <summary>
        /// MemberwiseClone copies fields shallowly. The clone shares the block arrays, _chdata, the
        /// lap array and the calculator with this instance, so writes into those arrays show up in
        /// both.
        /// </summary>
        public Object Clone()
        {
            return this.MemberwiseClone();
        }
        /// <summary>
        /// All role sub ids start at 255 (unmatched), the rpm threshold starts at its default, and
        /// the block gets the four fixed fields with their fixed data sizes.
        /// </summary>
        public valbezaBAdq(valbezaDevice.DevCodes n_model, float firm)
        {
            _idf = new BAcqIdent();
            _idf.model = (int)n_model;
            _idf.firmware = firm;
            _exception = null;
            _id_laptime = "";
            _id_lapdistance = "";
            _id_latitude = "";
            _id_longitude = "";
            _id_distance = "";
            _id_beacon = "";
            _id_lapnumber = "";
            _id_run_laptime = "";
            _param = new AdqParam();
            _param.ch_rpm_sid = 255;
            _param.ch_laptime_sid = 255;
            _param.ch_lapdistance_sid = 255;
            _param.ch_latitude_sid = 255;
            _param.ch_longitude_sid = 255;
            _param.ch_distance_sid = 255;
            _param.ch_run_laptime_sid = 255;
            _param.ch_lapnumber_sid = 255;
            _param.ch_beacon_sid = 255;
            _param.rpm_mode_value = VALUE_MODE_RPM_DEFAULT;

            _pvalue = new AdqProcValue();
            _pvalue.rpm_mode = false;
            _pvalue.laptime_value = 0;
            _pvalue.latitude_value = 0;
            _pvalue.longitude_value = 0;
            _pvalue.latitude_value_prev = 0;
            _pvalue.longitude_value_prev = 0;
            _pvalue.latitude_read = false;
            _pvalue.longitude_read = false;

            _geocal = new GeodeticCalculator();
            _geoellip = Ellipsoid.WGS84;

            InitData();

            block.ID_Block = "MUESTREO";
            block.n_campos = CANT_ADQ_CAMPOS;
            block.id_cmp = new string[block.n_campos];
            block.name_cmp = new string[block.n_campos];
            block.tam_cmp = new UInt32[block.n_campos];
            block.data_cmp = new byte[block.n_campos][];
            block.tam_block = (uint)(10 + 4 + 1);//ID + length + n_campos;
            for (byte idx = 0; idx < CANT_ADQ_CAMPOS; idx++)
            {
                block.id_cmp[idx] = ADQ_ID_CMP[idx];
                block.name_cmp[idx] = ADQ_NAME_CMP[idx];
                block.data_cmp[idx] = null;

                block.tam_cmp[idx] = 0;

                switch (ADQ_ID_CMP[idx])
                {
                    case ADQ_ID_CMP_CHANNEL:
                        block.d_channel = new AdqChannel();
                        block.d_channel.n_ch = 0;
                        block.d_channel.list_ch = null;
                        block.tam_cmp[idx] += 1; //cant channel
                        break;
                    case ADQ_ID_CMP_FH:
                        block.d_date = new DateTime();
                        block.tam_cmp[idx] += 7; //time 7
                        break;
                    case ADQ_ID_CMP_DURACION:
                        block.d_duration = 0;
                        block.tam_cmp[idx] += 4; //uint32
                        break;
                    case ADQ_ID_CMP_DATOS:
                        block.d_sample = new AdqSample();
                        block.d_sample.n_samples = 0;
                        block.d_sample.samples = null;
                        break;
                }

                // With CANALES at 1, FH_INICIO at 7, DURACION at 4 and DATOS at 0 bytes, tam_block
                // ends at 15 + 12 = 27.
                block.tam_block += block.tam_cmp[idx];
            }

        }
        #endregion

        #region BASIC LOAD
        /// <summary>
        /// Parses a block from buf_src[off_src, off_src + tam_src) into a scratch BAcquisition and
        /// copies it into block only after every field and the length checks pass. It then rebuilds
        /// the derived data in a fixed order: InitData, InitChannelsData for role mapping and array
        /// sizes, an opening lap, the sample replay, the closing statistics and lap, the lap
        /// adjustment and finally the block size. Any exception is stored in _exception with an
        /// RdAdq prefix and reported as ERR.
        /// </summary>
        public ReturnCodes LoadAcquisition(byte[] buf_src, int off_src, int tam_src, byte align)
        {
            BAcquisition bsrc = new BAcquisition();
            if (buf_src == null)
                return ReturnCodes.ERR;
            if (off_src < 0)
                return ReturnCodes.ERR;
            // A lower bound only: any block with four field headers is at least 15 + 4 * 29 = 131
            // bytes long.
            if (tam_src < 100)
                return ReturnCodes.ERR;
            if (buf_src.Length < (off_src + tam_src))
                return ReturnCodes.ERR;
            int off_end = off_src + tam_src;
            try
            {
                // The ID takes 10 bytes in the buffer, but only 9 of them are read as text.
                bsrc.ID_Block = Convertion.Byte_to_String(buf_src, off_src, (10 - 1));//9
                off_src += 10;
                if (bsrc.ID_Block != block.ID_Block)
                    return ReturnCodes.ERR;
                Convertion.Byte_to_UInt32(buf_src, off_src, ref bsrc.tam_block, align);
                off_src += 4;

                // The stored size leaves out the 10-byte ID and the 4-byte size, so it must equal
                // tam_src - 14. For example, tam_src 500 requires a stored size of 486.
                if ((bsrc.tam_block + 10 + 4) != tam_src)
                    return ReturnCodes.ERR;
                byte n_campos = buf_src[off_src++];
                bsrc.n_campos = n_campos;
                if (bsrc.n_campos != block.n_campos)
                    return ReturnCodes.ERR;
                bsrc.id_cmp = new string[n_campos];
                bsrc.name_cmp = new string[n_campos];
                bsrc.tam_cmp = new UInt32[n_campos];
                bsrc.data_cmp = new byte[n_campos][];

                // Each field is a 10-byte id, a 15-byte name, a 4-byte size and then that many
                // data bytes. The size is checked against the bytes left before anything is
                // copied.
                for (byte idx = 0; idx < n_campos; idx++)
                {
                    bsrc.id_cmp[idx] = Convertion.Byte_to_String(buf_src, off_src, (10 - 1));//9
                    off_src += 10;
                    if (bsrc.id_cmp[idx] != block.id_cmp[idx])
                        return ReturnCodes.ERR;
                    bsrc.name_cmp[idx] = Convertion.Byte_to_String(buf_src, off_src, (15 - 1));//14
                    off_src += 15;
                    Convertion.Byte_to_UInt32(buf_src, off_src, ref bsrc.tam_cmp[idx], align);
                    off_src += 4;
                    if ((bsrc.tam_cmp[idx]) > (off_end - off_src))
                        return ReturnCodes.ERR;
                    bsrc.data_cmp[idx] = new byte[bsrc.tam_cmp[idx]];
                    Array.Copy(buf_src, off_src, bsrc.data_cmp[idx], 0, bsrc.tam_cmp[idx]);
                    ReturnCodes rsp = ReturnCodes.ERR;
                    // The decoder is chosen by position rather than by the id just read, because
                    // that id has already been required to match block.id_cmp[idx].
                    switch (ADQ_ID_CMP[idx])
                    {
                        case ADQ_ID_CMP_CHANNEL:
                            rsp = LoadAdqChannels(bsrc.data_cmp[idx], (int)bsrc.tam_cmp[idx], ref bsrc.d_channel, align);
                            break;
                        case ADQ_ID_CMP_FH:
                            bsrc.d_date = new DateTime(); ;
                            if (bsrc.tam_cmp[idx] != 7)
                                break;
                            // An unreadable date does not fail this load; the current local time
                            // is used instead. The plot loaders return ERR in the same case.
                            if (!Convertion.Byte_to_FH(bsrc.data_cmp[idx], 0, ref bsrc.d_date, align))
                                bsrc.d_date = DateTime.Now;
                            rsp = ReturnCodes.OK;
                            break;
                        case ADQ_ID_CMP_DURACION:
                            bsrc.d_duration = 0;
                            if (bsrc.tam_cmp[idx] != 4)
                                break;
                            Convertion.Byte_to_UInt32(bsrc.data_cmp[idx], 0, ref bsrc.d_duration, align);
                            rsp = ReturnCodes.OK;
                            break;
                        case ADQ_ID_CMP_DATOS:
                            // Relies on the channel list and duration decoded from earlier fields
                            // of this same source, which the fixed field order guarantees.
                            rsp = LoadAdqSample(bsrc.data_cmp[idx], (int)bsrc.tam_cmp[idx], ref bsrc.d_sample, align, bsrc.d_channel, bsrc.d_duration);
                            break;
                    }
                    off_src += (int)bsrc.tam_cmp[idx];
                    if (rsp != ReturnCodes.OK)
                        return ReturnCodes.ERR;
                }
                if ((bsrc.tam_block + 10 + 4) != off_src)
                    return ReturnCodes.ERR;
                block.tam_block = bsrc.tam_block;
                for (byte idx = 0; idx < CANT_ADQ_CAMPOS; idx++)
                {
                    block.name_cmp[idx] = bsrc.name_cmp[idx];
                    block.tam_cmp[idx] = bsrc.tam_cmp[idx];
                }
                block.d_channel = bsrc.d_channel;
                block.d_date = bsrc.d_date;
                block.d_duration = bsrc.d_duration;
                block.d_sample = bsrc.d_sample;
                //decodifico datos

                InitData();
                InitChannelsData();
                // Taken after InitChannelsData, which may have appended predefined channels, so
                // every lap gets one entry per final channel.
                _laps.n_chs = block.d_channel.n_ch;
                // Opens the first lap at time 0 before replay. Each later lap change in SetValueCh
                // closes the current lap and opens the next one.
                AddLap();
                if (LoadDataCH() != ReturnCodes.OK)
                    return ReturnCodes.ERR;
                // The closing steps run in this order: channel means, then the statistics of the
                // last open lap, then copying each next lap's reference readings back into the lap
                // before it.
                EndChannelData();
                EndLap();
                AdjustLapInformation();
                CalculeBlockSize(); //debe ir al final para calcular el tamaño del bloque de datos que cambia a la larga
                return ReturnCodes.OK;
            }
            catch (Exception exc)
            {
                _exception = new Exception("RdAdq: " + exc.Message);
                return ReturnCodes.ERR;
            }
        }
        /// <summary>
        /// For every lap except the last, replaces duration_real and distance_real with the
        /// _ref_value of the lap-time and lap-distance channels in the following lap, multiplying
        /// the lap-time value by 1000. For example, a next-lap value of 61.25 gives 61250.
        /// Convert.ToUInt32 rounds to the nearest integer and throws OverflowException on a
        /// negative value, which LoadAcquisition turns into ERR.
        /// </summary>
        private void AdjustLapInformation()
        {
            for (int idx_lap = 0; idx_lap < _laps.n_laps - 1; idx_lap++)
            {
                for (int idx_sub = 0; idx_sub < _laps.laps[idx_lap + 1].ch_list.Length; idx_sub++)
                {
                    if (_param.ch_laptime_sid == _laps.laps[idx_lap + 1].ch_list[idx_sub].sub_id)
                        _laps.laps[idx_lap].duration_real = Convert.ToUInt32(_laps.laps[idx_lap + 1].ch_list[idx_sub]._ref_value * 1000.0f);
                    else if (_param.ch_lapdistance_sid == _laps.laps[idx_lap + 1].ch_list[idx_sub].sub_id)
                        _laps.laps[idx_lap].distance_real = Convert.ToUInt32(_laps.laps[idx_lap + 1].ch_list[idx_sub]._ref_value);
                }
            }
        }
        /// <summary>
        /// Decodes the CANALES field: one count byte followed by 30-byte records. It fails when
        /// there are no channels, when the field is too short for the announced count, or when a
        /// frequency is zero or above 200 Hz.
        /// </summary>
        private ReturnCodes LoadAdqChannels(byte[] buf_src, int tam_src, ref AdqChannel chs, byte align)
        {
            chs = new AdqChannel();
            chs.n_ch = 0;
            chs.list_ch = null;
            int idx_src = 0;
            try
            {
                if (buf_src.Length < tam_src)
                    return ReturnCodes.ERR;
                chs.n_ch = buf_src[idx_src++];
                if ((idx_src + 30 * chs.n_ch) > tam_src)
                    return ReturnCodes.ERR;
                if (chs.n_ch == 0)
                    return ReturnCodes.ERR;
                chs.list_ch = new AdqChannelData[chs.n_ch];
                for (byte idx_ch = 0; idx_ch < chs.n_ch; idx_ch++)
                {
                    chs.list_ch[idx_ch].id = Convertion.Byte_to_String(buf_src, idx_src, (4 - 1));//3
                    idx_src += 4;
                    chs.list_ch[idx_ch].sub_id = buf_src[idx_src++];
                    chs.list_ch[idx_ch].name = Convertion.Byte_to_String(buf_src, idx_src, (15 - 1));//14
                    idx_src += 15;
                    // The unit is read as 6 characters, while the record reserves 7 bytes for it.
                    chs.list_ch[idx_ch].unity = Convertion.Byte_to_String(buf_src, idx_src, 6);//6
                    idx_src += 7;
                    // The frequency is read with the NO_Swap variant, unlike the other multi-byte
                    // values in this loader.
                    Convertion.Byte_to_UInt16_NO_Swap(buf_src, idx_src, ref chs.list_ch[idx_ch].frecuency, align);
                    if (chs.list_ch[idx_ch].frecuency == 0)
                        return ReturnCodes.ERR;
                    // Integer division: 200 Hz gives 5 ms and is accepted, while 201 Hz gives 4 ms
                    // and is rejected.
                    if ((1000 / chs.list_ch[idx_ch].frecuency) < 5)
                        return ReturnCodes.ERR;
                    idx_src += 2;
                    chs.list_ch[idx_ch].type_data = (char)buf_src[idx_src++];
                }
                return ReturnCodes.OK;
            }
            catch (Exception exc)
            {
                _exception = exc;
                return ReturnCodes.ERR;
            }
        }
        /// <summary>
        /// Decodes the DATOS field into raw records. Each record is a 4-byte time and a
        /// channel-count byte, followed for each channel by a sub_id byte and a value whose width
        /// (1, 2 or 4 bytes) comes from that channel's type in lchs. A sub_id not found in lchs, a
        /// time above duration or a truncated record fails. The array is sized in advance and
        /// trimmed to the records actually read.
        /// </summary>
        private ReturnCodes LoadAdqSample(byte[] buf_src, int tam_src, ref AdqSample smpl, byte align, AdqChannel lchs, uint duration)
        {
            smpl = new AdqSample();
            smpl.n_samples = 0;
            // cada muestra ocupa al menos 5 bytes (tiempo + cantidad de canales)
            UInt32 max_samples = (UInt32)(Math.Max(tam_src, 0) / 5) + 1;
            // Capacity is the smaller of two counts: the records the duration allows at one per 5
            // ms, and the records the byte size allows at 5 bytes each. For example, duration 1000
            // and tam_src 500 give min(201, 101) = 101 slots. More records than that raise an
            // index exception, which the catch turns into ERR.
            smpl.samples = new AdqSampleData[Math.Min(((duration) / TIME_MIN_ACQUISITION) + 1, max_samples)];
            int idx_src = 0;
            int idx_smp = 0;
            try
            {
                while (idx_src < tam_src)
                {
                    if ((idx_src + 5) > tam_src)
                        return ReturnCodes.ERR;
                    Convertion.Byte_to_UInt32(buf_src, idx_src, ref smpl.samples[idx_smp].time, align);
                    idx_src += 4;
                    if (smpl.samples[idx_smp].time > duration)
                        return ReturnCodes.ERR;
                    byte cant_ch_sample = buf_src[idx_src++];
                    smpl.samples[idx_smp].n_ch = cant_ch_sample;
                    smpl.samples[idx_smp].ch = new AdqSampleDataCh[cant_ch_sample];
                    // Each channel entry needs at least 2 bytes, a sub_id and a byte value. Wider
                    // types are checked again in the switch below.
                    if ((idx_src + cant_ch_sample * 2) > tam_src)
                        return ReturnCodes.ERR;
                    for (int idx_ch = 0; idx_ch < cant_ch_sample; idx_ch++)
                    {
                        if ((idx_src + 2) > tam_src)
                            return ReturnCodes.ERR;
                        smpl.samples[idx_smp].ch[idx_ch].sub_id = buf_src[idx_src++];
                        char tp = GetValueTypeCh(smpl.samples[idx_smp].ch[idx_ch].sub_id, lchs);
                        // Char 0 is the not-found result of GetValueTypeCh.
                        if (tp == (char)0)
                            return ReturnCodes.ERR;
                        float fvalue = 0;
                        switch (tp)
                        {
                            case TYPE_DATA_FLOAT:
                                if ((idx_src + 4) > tam_src)
                                    return ReturnCodes.ERR;
                                Convertion.Byte_to_Single(buf_src, idx_src, ref fvalue, align);
                                idx_src += 4;
                                break;
                            case TYPE_DATA_SWORD:
                                if ((idx_src + 2) > tam_src)
                                    return ReturnCodes.ERR;
                                Int16 ivalue = 0;
                                Convertion.Byte_to_Int16(buf_src, idx_src, ref ivalue, align);
                                idx_src += 2;
                                fvalue = (float)ivalue;
                                break;
                            case TYPE_DATA_BYTE:
                                fvalue = (float)buf_src[idx_src++];
                                break;
                            default:
                                return ReturnCodes.ERR;
                        }
                        smpl.samples[idx_smp].ch[idx_ch].value = fvalue;

                    }
                    idx_smp++;
                }
                smpl.n_samples = (UInt32)idx_smp;
                Array.Resize(ref smpl.samples, (int)smpl.n_samples);
                return ReturnCodes.OK;
            }
            catch (Exception exc)
            {
                _exception = exc;
                return ReturnCodes.ERR;
            }
        }
        /// <summary>
        /// Returns the type code of the first channel with this sub_id, or char 0 when none
        /// matches.
        /// </summary>
        private char GetValueTypeCh(byte sub_id, AdqChannel lchs)
        {
            for (int idx_ch = 0; idx_ch < lchs.n_ch; idx_ch++)
            {
                if (lchs.list_ch[idx_ch].sub_id == sub_id)
                    return lchs.list_ch[idx_ch].type_data;
            }
            return (char)0;
        }
        #endregion

        /// <summary>
        /// Closes the current lap through EndLap, then appends a new lap that starts at _time_total
        /// with one reset entry per channel. Max and min start at -1e10 and 1e10 so that the first
        /// value replaces both, and _count_enable starts true.
        /// </summary>
        private void AddLap()
        {
            if (_laps.n_laps > 0)
                EndLap();
            // Array.Resize on a null array creates a new one, so the first call works even though
            // InitData leaves laps null.
            Array.Resize(ref _laps.laps, _laps.n_laps + 1);
            _laps.laps[_laps.n_laps].distance = 0;
            _laps.laps[_laps.n_laps].duration = 0;
            _laps.laps[_laps.n_laps].distance_real = 0;
            _laps.laps[_laps.n_laps].duration_real = 0;
            _laps.laps[_laps.n_laps].time_off = _time_total;
            _laps.laps[_laps.n_laps].ch_list = new AdqLapsData_Ch[_laps.n_chs];
            for (int idx = 0; idx < _laps.n_chs; idx++)
            {
                _laps.laps[_laps.n_laps].ch_list[idx].id = block.d_channel.list_ch[idx].id;
                _laps.laps[_laps.n_laps].ch_list[idx].sub_id = block.d_channel.list_ch[idx].sub_id;
                _laps.laps[_laps.n_laps].ch_list[idx].max = -1e+10f;
                _laps.laps[_laps.n_laps].ch_list[idx].max_h = -1e+10f;
                _laps.laps[_laps.n_laps].ch_list[idx].min = 1e+10f;
                _laps.laps[_laps.n_laps].ch_list[idx].min_h = 1e+10f;
                _laps.laps[_laps.n_laps].ch_list[idx].media = 0;
                _laps.laps[_laps.n_laps].ch_list[idx].media_h = 0;
                _laps.laps[_laps.n_laps].ch_list[idx].dif = 0;
                _laps.laps[_laps.n_laps].ch_list[idx].dif_h = 0;
                _laps.laps[_laps.n_laps].ch_list[idx].count = 0;
                _laps.laps[_laps.n_laps].ch_list[idx].count_h = 0;

                _laps.laps[_laps.n_laps].ch_list[idx]._acum = 0;
                _laps.laps[_laps.n_laps].ch_list[idx]._acum_h = 0;
                _laps.laps[_laps.n_laps].ch_list[idx]._nsample = 0;
                _laps.laps[_laps.n_laps].ch_list[idx]._nsample_h = 0;
                _laps.laps[_laps.n_laps].ch_list[idx]._ref_value = 0;
                _laps.laps[_laps.n_laps].ch_list[idx]._count_enable = true;
                _laps.laps[_laps.n_laps].ch_list[idx]._value = 0;
                _laps.laps[_laps.n_laps].ch_list[idx]._value_h = 0;
            }
            _laps.n_laps++;
        }
        /// <summary>
        /// Sets the last lap's duration and distance to the running totals minus the sums of all
        /// earlier laps, then computes its per-channel means and spreads. For example, _time_total
        /// 185000 with earlier laps of 60000 and 62000 gives 63000.
        /// </summary>
        private void EndLap()
        {
            if (_laps.n_laps == 0)
                return;
            int idx_lap = _laps.n_laps - 1;
            UInt32 dur = _time_total;
            // The double total is truncated to whole units before the earlier laps are subtracted.
            UInt32 dis = (UInt32)_distance_total;
            for (int i = 0; i < idx_lap; i++)
            {
                dur -= _laps.laps[i].duration;
                dis -= _laps.laps[i].distance;
            }
            _laps.laps[idx_lap].distance = _laps.laps[idx_lap].distance_real = dis;
            _laps.laps[idx_lap].duration = _laps.laps[idx_lap].duration_real = dur;

            for (int idx = 0; idx < _laps.n_chs; idx++)
            {
                if (_laps.laps[idx_lap].ch_list[idx]._nsample == 0)
                {
                    _laps.laps[idx_lap].ch_list[idx].max = 0;
                    _laps.laps[idx_lap].ch_list[idx].media = 0;
                    _laps.laps[idx_lap].ch_list[idx].min = 0;
                    _laps.laps[idx_lap].ch_list[idx].dif = 0;
                    _laps.laps[idx_lap].ch_list[idx].count = 0;
                }
                else
                {
                    _laps.laps[idx_lap].ch_list[idx].media = _laps.laps[idx_lap].ch_list[idx]._acum;
                    _laps.laps[idx_lap].ch_list[idx].media /= _laps.laps[idx_lap].ch_list[idx]._nsample;
                    _laps.laps[idx_lap].ch_list[idx].dif = _laps.laps[idx_lap].ch_list[idx].max;
                    _laps.laps[idx_lap].ch_list[idx].dif -= _laps.laps[idx_lap].ch_list[idx].min;
                }

                if (_laps.laps[idx_lap].ch_list[idx]._nsample_h == 0)
                {
                    _laps.laps[idx_lap].ch_list[idx].max_h = 0;
                    _laps.laps[idx_lap].ch_list[idx].media_h = 0;
                    _laps.laps[idx_lap].ch_list[idx].min_h = 0;
                    _laps.laps[idx_lap].ch_list[idx].dif_h = 0;
                    _laps.laps[idx_lap].ch_list[idx].count_h = 0;
                }
                else
                {
                    _laps.laps[idx_lap].ch_list[idx].media_h = _laps.laps[idx_lap].ch_list[idx]._acum_h;
                    _laps.laps[idx_lap].ch_list[idx].media_h /= _laps.laps[idx_lap].ch_list[idx]._nsample_h;
                    _laps.laps[idx_lap].ch_list[idx].dif_h = _laps.laps[idx_lap].ch_list[idx].max_h;
                    _laps.laps[idx_lap].ch_list[idx].dif_h -= _laps.laps[idx_lap].ch_list[idx].min_h;
                }
                // A channel whose value left the 0..1 range at any point in this lap reports no
                // pulse count.
                if (!_laps.laps[idx_lap].ch_list[idx]._count_enable)
                {
                    _laps.laps[idx_lap].ch_list[idx].count = 0;
                    _laps.laps[idx_lap].ch_list[idx].count_h = 0;
                }
            }
        }
        /// <summary>
        /// Sets each channel's mean to _acum / cant. cant is the slot count for the whole duration,
        /// not the number of values written, so any unwritten slot weighs in as zero. Channels with
        /// cant 0 keep a mean of 0.
        /// </summary>
        private void EndChannelData()
        {
            for (int idx = 0; idx < block.d_channel.n_ch; idx++)
            {
                if (_chdata[idx].cant > 0)
                    _chdata[idx].media = _chdata[idx]._acum / _chdata[idx].cant;
            }
        }
        /// <summary>
        /// Builds _chdata for the current channel list and maps role ids to sub ids. A role id not
        /// present in the block is first looked up as a predefined channel and, if one exists,
        /// appended as a 1 Hz float channel, growing the CANALES field size by 30 bytes.
        /// </summary>
        private void InitChannelsData()
        {
            //identificador: por subfijo o por id:
            _param.ch_rpm_sid = 255;
            _param.ch_laptime_sid = 255;
            _param.ch_lapdistance_sid = 255;
            _param.ch_latitude_sid = 255;
            _param.ch_longitude_sid = 255;
            _param.ch_distance_sid = 255;
            _param.ch_run_laptime_sid = 255;
            _param.ch_lapnumber_sid = 255;
            _param.ch_beacon_sid = 255;

            int nucho = 0;
            // Roles are tried in this fixed order, and the loop stops at the first empty id, so
            // roles after an empty one are never added as predefined channels.
            for (int idx_nu = 0; idx_nu < 8; idx_nu++)
            {
                string ids = "";
                if (idx_nu == 0)
                    ids = _id_laptime;
                else if (idx_nu == 1)
                    ids = _id_latitude;
                else if (idx_nu == 2)
                    ids = _id_longitude;
                else if (idx_nu == 3)
                    ids = _id_distance;
                else if (idx_nu == 4)
                    ids = _id_run_laptime;
                else if (idx_nu == 5)
                    ids = _id_lapnumber;
                else if (idx_nu == 6)
                    ids = _id_beacon;
                else if (idx_nu == 7)
                    ids = _id_lapdistance;
                if (ids == "")
                    break;
                bool bf = false;
                for (int idx = 0; idx < block.d_channel.n_ch; idx++)
                {
                    if (block.d_channel.list_ch[idx].id == ids)
                    {
                        bf = true;
                        break;
                    }
                }
                if (!bf)
                {
                    // A returned sub_id of 255 means no predefined channel exists for this id, so
                    // nothing is appended.
                    valbezaBConfig.CHInfoAdq final_ch = valbezaBConfig.GetValuesCHPredef(ids, _idf.model, _idf.firmware);
                    if (final_ch.sub_id != 255)
                    {
                        List<AdqChannelData> tryout = new List<AdqChannelData>();
                        if (block.d_channel.list_ch != null)
                            tryout.AddRange(block.d_channel.list_ch);
                        AdqChannelData newchd = new AdqChannelData();
                        newchd.frecuency = 1;
                        newchd.type_data = (Char)TYPE_DATA_FLOAT;
                        newchd.id = ids;
                        newchd.name = final_ch.name;
                        newchd.sub_id = final_ch.sub_id;
                        newchd.unity = final_ch.unity;
                        tryout.Add(newchd);
                        block.d_channel.list_ch = tryout.ToArray();
                        block.d_channel.n_ch = (byte)block.d_channel.list_ch.Length;
                        nucho++;
                    }
                }
            }
            if (nucho > 0)
                block.tam_cmp[0] += (uint)(30 * nucho);
            _chdata = new ChannelData[block.d_channel.n_ch];
            for (int idx = 0; idx < block.d_channel.n_ch; idx++)
            {
                _chdata[idx]._acum = 0;
                _chdata[idx].max = -1e+10f;
                _chdata[idx].min = 1e+10f;
                _chdata[idx].media = 0;
                _chdata[idx].sub_id = block.d_channel.list_ch[idx].sub_id;
                _chdata[idx]._last_nsample = 0;
                // Period in ms from the frequency: 50 Hz gives 20 ms. cant is the duration divided
                // by that period, so 65000 ms at 20 ms gives 3250 slots, all zero until written.
                _chdata[idx]._rate = (UInt32)(1000 / block.d_channel.list_ch[idx].frecuency);
                _chdata[idx].cant = block.d_duration / _chdata[idx]._rate;
                _chdata[idx].values = new float[_chdata[idx].cant];

                // The else-if chain gives a channel only the first role whose id equals its own,
                // in this order.
                if (block.d_channel.list_ch[idx].id == _id_rpm)
                    _param.ch_rpm_sid = block.d_channel.list_ch[idx].sub_id;
                else if (block.d_channel.list_ch[idx].id == _id_laptime)
                    _param.ch_laptime_sid = block.d_channel.list_ch[idx].sub_id;
                else if (block.d_channel.list_ch[idx].id == _id_lapdistance)
                    _param.ch_lapdistance_sid = block.d_channel.list_ch[idx].sub_id;
                else if (block.d_channel.list_ch[idx].id == _id_latitude)
                    _param.ch_latitude_sid = block.d_channel.list_ch[idx].sub_id;
                else if (block.d_channel.list_ch[idx].id == _id_longitude)
                    _param.ch_longitude_sid = block.d_channel.list_ch[idx].sub_id;
                else if (block.d_channel.list_ch[idx].id == _id_distance)
                    _param.ch_distance_sid = block.d_channel.list_ch[idx].sub_id;
                else if (block.d_channel.list_ch[idx].id == _id_run_laptime)
                    _param.ch_run_laptime_sid = block.d_channel.list_ch[idx].sub_id;
                else if (block.d_channel.list_ch[idx].id == _id_lapnumber)
                    _param.ch_lapnumber_sid = block.d_channel.list_ch[idx].sub_id;
                else if (block.d_channel.list_ch[idx].id == _id_beacon)
                    _param.ch_beacon_sid = block.d_channel.list_ch[idx].sub_id;
            }
        }
        /// <summary>
        /// Replays the raw records in stored order, moving _time_total to each record's time and
        /// passing every value to SetValueCh. It fails when a time is earlier than the previous one
        /// or when SetValueCh refuses a value.
        /// </summary>
        private ReturnCodes LoadDataCH()
        {
            _pvalue.rpm_mode = MODO_MODERANDO;
            _pvalue.laptime_value = 0;
            _pvalue.latitude_value = 0;
            _pvalue.longitude_value = 0;
            _pvalue.latitude_value_prev = 0;
            _pvalue.longitude_value_prev = 0;
            _pvalue.latitude_read = false;
            _pvalue.longitude_read = false;

            for (int idx = 0; idx < block.d_sample.n_samples; idx++)
            {
                UInt32 pos_time = block.d_sample.samples[idx].time;
                if (pos_time < _time_total)
                    return ReturnCodes.ERR;
                _time_total = pos_time;

                for (int idx_cs = 0; idx_cs < block.d_sample.samples[idx].n_ch; idx_cs++)
                {
                    if (!SetValueCh(block.d_sample.samples[idx].ch[idx_cs].sub_id, block.d_sample.samples[idx].ch[idx_cs].value))
                        return ReturnCodes.ERR;
                }
            }
            return ReturnCodes.OK;
        }
        /// <summary>
        /// Writes one value into slot _time_total / _rate of its channel, updates the channel and
        /// current-lap statistics, then applies the channel's role: rpm threshold, lap change or
        /// GPS distance. For example, _rate 20 and _time_total 100 give slot 5. The call fails if
        /// fewer than 5 values were written before, and returns true without storing when the slot
        /// is past cant.
        /// </summary>
        private bool SetValueCh(byte sub_id, float value)
        {
            int idx_ch = GetChIdx(sub_id);
            if (idx_ch < 0)
                return false;
            UInt32 pos_aux = _time_total / _chdata[idx_ch]._rate;
            // A slot beyond the write count means a gap in the series, which fails the whole load.
            if (pos_aux > _chdata[idx_ch]._last_nsample)
                return false;
            if (pos_aux >= _chdata[idx_ch].cant)
                return true;
            // The distance channel stores the GPS distance accumulated so far instead of its
            // recorded value.
            if (sub_id == _param.ch_distance_sid)
                value = (float)_distance_total;
            _chdata[idx_ch].values[pos_aux] = value;
            _chdata[idx_ch]._last_nsample++;
            if (value > _chdata[idx_ch].max)
                _chdata[idx_ch].max = value;
            if (value < _chdata[idx_ch].min)
                _chdata[idx_ch].min = value;

            // Only the first ten values of the lap update _ref_value; the check runs before
            // _nsample_h is incremented further down.
            if (_laps.laps[_laps.n_laps - 1].ch_list[idx_ch]._nsample_h < 10)
                _laps.laps[_laps.n_laps - 1].ch_list[idx_ch]._ref_value = value;

            _chdata[idx_ch]._acum += value;
            if (value < 0 || value > 1)
                _laps.laps[_laps.n_laps - 1].ch_list[idx_ch]._count_enable = false;
            if (value > _laps.laps[_laps.n_laps - 1].ch_list[idx_ch].max_h)
                _laps.laps[_laps.n_laps - 1].ch_list[idx_ch].max_h = value;
            if (value < _laps.laps[_laps.n_laps - 1].ch_list[idx_ch].min_h)
                _laps.laps[_laps.n_laps - 1].ch_list[idx_ch].min_h = value;
            _laps.laps[_laps.n_laps - 1].ch_list[idx_ch]._acum_h += value;
            if (value == 1 && _laps.laps[_laps.n_laps - 1].ch_list[idx_ch]._value_h == 0) // subida de pulso
                _laps.laps[_laps.n_laps - 1].ch_list[idx_ch].count_h++;
            _laps.laps[_laps.n_laps - 1].ch_list[idx_ch]._value_h = value;
            _laps.laps[_laps.n_laps - 1].ch_list[idx_ch]._nsample_h++;
            if (sub_id == _param.ch_rpm_sid)
            {
                if (value < _param.rpm_mode_value)
                    _pvalue.rpm_mode = MODO_MODERANDO;
                else
                    _pvalue.rpm_mode = MODO_TRABAJO;
            }
            else if (sub_id == _param.ch_laptime_sid)
            {
                // Any change in the lap-time reading starts a new lap. The value that caused it
                // has already been counted in the lap being closed.
                if (value != _pvalue.laptime_value)
                {
                    _pvalue.laptime_value = value;
                    AddLap();


                }
            }
            else if (sub_id == _param.ch_latitude_sid || sub_id == _param.ch_longitude_sid)
            {
                if (sub_id == _param.ch_latitude_sid)
                {
                    _pvalue.latitude_value = value;
                    _pvalue.latitude_read = true;
                }
                else
                {
                    _pvalue.longitude_value = value;
                    _pvalue.longitude_read = true;
                }
                // A step is computed only once both coordinates have been read since the last
                // step. The first fix, and any fix that follows a previous coordinate of zero,
                // only becomes the previous point.
                if (_pvalue.latitude_read && _pvalue.longitude_read)
                {
                    _pvalue.latitude_read = false;
                    _pvalue.longitude_read = false;
                    if ((_pvalue.latitude_value_prev != 0) && (_pvalue.longitude_value_prev != 0))
                    {
                        GlobalCoordinates geo_from = new GlobalCoordinates(new Angle(_pvalue.latitude_value_prev), new Angle(_pvalue.longitude_value_prev));
                        GlobalCoordinates geo_to = new GlobalCoordinates(new Angle(_pvalue.latitude_value), new Angle(_pvalue.longitude_value));
                        GeodeticCurve geo_curve = _geocal.CalculateGeodeticCurve(_geoellip, geo_from, geo_to);
                        // Steps of 100 units or more between consecutive fixes are left out of the
                        // total.
                        if (geo_curve.EllipsoidalDistance < 100)
                            _distance_total += geo_curve.EllipsoidalDistance;
                    }
                    _pvalue.latitude_value_prev = _pvalue.latitude_value;
                    _pvalue.longitude_value_prev = _pvalue.longitude_value;
                }
            }
            return true;
        }
        /// <summary>
        /// Linear search of _chdata by sub_id; returns the first match, or -1.
        /// </summary>
        private int GetChIdx(byte sub_id)
        {
            for (int idx_ch = 0; idx_ch < _chdata.Length; idx_ch++)
            {
                if (_chdata[idx_ch].sub_id == sub_id)
                    return idx_ch;
            }
            return -1;
        }
        /// <summary>
        /// Finds a channel by id in the channel list. It returns the index only when _chdata has
        /// that index and the same sub_id there, and -1 otherwise.
        /// </summary>
        private int GetChIdx(string id)
        {
            for (int idx_ch = 0; idx_ch < block.d_channel.n_ch; idx_ch++)
            {
                if (block.d_channel.list_ch[idx_ch].id == id)
                {
                    if (idx_ch >= _chdata.Length)
                        break;
                    if (block.d_channel.list_ch[idx_ch].sub_id != _chdata[idx_ch].sub_id)
                        break;
                    return idx_ch;
                }
            }
            return -1;
        }

        /// <summary>
        /// Start time in ms for the TIME series that GenChannelData writes. GenAcquisition sets it
        /// on each extension block to the duration of everything before it.
        /// </summary>
        public UInt32 time_offset { get { return _time_off; } set { _time_off = value; } }

        public UInt32 lap_number_offset { get { return _lap_number_off; } set { _lap_number_off = value; } }

        public UInt32 rtc_offset { get { return _rtc_off; } set { _rtc_off = value; } }

        public UInt32 acq_duration { get { return block.d_duration; } }

        public DateTime acq_date { get { return block.d_date; } }
        /// <summary>
        /// Truncates the accumulated GPS distance to a whole number.
        /// </summary>
        public UInt32 acq_distance { get { return (UInt32)_distance_total; } }

        public UInt32 distance_offset { get { return _distance_off; } set { _distance_off = value; } }

        public byte ch_cant { get { return block.d_channel.n_ch; } }
        /// <summary>
        /// Bytes of the four series written per channel (time, value, RTC time and distance), 4
        /// bytes per slot each. For example, 3250 slots give 52000 bytes.
        /// </summary>
        public UInt32 acq_chs_tam
        {
            get
            {
                UInt32 n = 0;
                for (int idx_ch = 0; idx_ch < _chdata.Length; idx_ch++)
                {
                    n += _chdata[idx_ch].cant * 4 * 4; //ido + valores 4 veces uint32
                }
                return n;
            }
        }
        /// <summary>
        /// Size of each channel header in the written sample section: sub_id, type, count and three
        /// floats, 1 + 1 + 4 + 4 * 3 = 18 bytes.
        /// </summary>
        public UInt32 enc_chs_tam { get { return (UInt32)_chdata.Length * 18; } }
        /// <summary>
        /// Set by the constructor, replaced with the stored size by the loaders, and recomputed for
        /// the output layout by CalculeBlockSize at the end of LoadAcquisition.
        /// </summary>
        public UInt32 block_size { get { return block.tam_block; } }

        /// <summary>
        /// Copies a channel's summary, found by sub_id. The id comes from list_ch at the same index
        /// as _chdata. Returns false and leaves chinfo zeroed when the sub_id is unknown.
        /// </summary>
        public bool GetChannelInfo(byte sub_id, ref ChannelInfo chinfo)
        {
            chinfo = new ChannelInfo();
            int idx_ch = GetChIdx(sub_id);
            if (idx_ch < 0)
                return false;
            chinfo.id = block.d_channel.list_ch[idx_ch].id;
            chinfo.sub_id = sub_id;
            chinfo.acum = _chdata[idx_ch]._acum;
            chinfo.min = _chdata[idx_ch].min;
            chinfo.max = _chdata[idx_ch].max;
            chinfo.media = _chdata[idx_ch].media;
            chinfo.cant = _chdata[idx_ch].cant;
            chinfo.rate = _chdata[idx_ch]._rate;
            return true;
        }
        /// <summary>
        /// Looks the channel up by position rather than sub_id, so _chdata must have been built by
        /// a load for the index to be valid.
        /// </summary>
        public bool GetChannelInfoIdx(byte idx, ref ChannelInfoFull chinfo)
        {
            chinfo = new ChannelInfoFull();
            if (idx < 0)
                return false;
            if (idx >= block.d_channel.n_ch)
                return false;
            chinfo.id = block.d_channel.list_ch[idx].id;
            chinfo.name = block.d_channel.list_ch[idx].name;
            chinfo.unity = block.d_channel.list_ch[idx].unity;
            chinfo.sub_id = block.d_channel.list_ch[idx].sub_id;
            chinfo.acum = _chdata[idx]._acum;
            chinfo.min = _chdata[idx].min;
            chinfo.max = _chdata[idx].max;
            chinfo.media = _chdata[idx].media;
            chinfo.cant = _chdata[idx].cant;
            chinfo.rate = _chdata[idx]._rate;
            return true;
        }
        public bool GetChannelValue(byte idx, ref float[] ch_value)
        {
            ch_value = null;
            if (idx < 0)
                return false;
            if (idx >= block.d_channel.n_ch)
                return false;
            // Clone gives the caller its own float array, so changes to it do not reach _chdata.
            ch_value = (float[])_chdata[idx].values.Clone();
            return true;
        }
        /// <summary>
        /// Appends cant 4-byte floats for one series of the channel to buf at off, and advances
        /// off. Timestamps start at the TIME or RTC offset and step by _rate, and distances are
        /// looked up from the distance channel at the same elapsed time. Returns false for an
        /// unknown sub_id, a null buffer, a buffer shorter than cant * 4 or an unknown series type.
        /// </summary>
        private bool GenChannelData(byte sub_id, TypeGenDataCh fd, byte[] buf, ref int off)
        {
            int idx_ch = GetChIdx(sub_id);
            if (idx_ch < 0)
                return false;
            UInt32 cant = _chdata[idx_ch].cant;
            if (buf == null)
                return false;
            if (buf.Length < (int)(cant * 4))
                return false;
            switch (fd)
            {
                case TypeGenDataCh.TIME:
                    UInt32 time = _time_off;
                    for (int idx = 0; idx < cant; idx++)
                    {
                        // The uint timestamp becomes a float when written, so times above 16777216
                        // ms can no longer be held exactly.
                        Convertion.Single_to_Byte(time, ref buf, off, 0);
                        off += 4;
                        time += _chdata[idx_ch]._rate;
                    }
                    break;
                case TypeGenDataCh.RTC:
                    UInt32 rtc = _rtc_off;
                    for (int idx = 0; idx < cant; idx++)
                    {
                        Convertion.Single_to_Byte(rtc, ref buf, off, 0);
                        off += 4;
                        rtc += _chdata[idx_ch]._rate;
                    }
                    break;
                case TypeGenDataCh.SAMPLE:
                    for (int idx = 0; idx < cant; idx++)
                    {
                        Convertion.Single_to_Byte(_chdata[idx_ch].values[idx], ref buf, off, 0);
                        off += 4;
                    }
                    break;
                case TypeGenDataCh.DISTANCE:
                    UInt32 dist = 0;
                    for (int idx = 0; idx < cant; idx++)
                    {
                        Convertion.Single_to_Byte(GetDistanceValue(dist), ref buf, off, 0);
                        off += 4;
                        dist += _chdata[idx_ch]._rate;
                    }
                    break;
                default:
                    return false;
            }
            return true;
        }
        /// <summary>
        /// Returns _distance_off plus the distance channel's value at elapsed time off_time, using
        /// that channel's own rate and holding the last value past its end. For example, a distance
        /// rate of 1000 and off_time 2500 give slot 2. With no distance channel, or one with no
        /// slots, only the offset is returned.
        /// </summary>
        private float GetDistanceValue(UInt32 off_time)
        {
            float dist = _distance_off;
            int idx_ch = GetChIdx(_param.ch_distance_sid);
            if (idx_ch < 0)
                return dist;
            if (_chdata[idx_ch].cant == 0)
                return dist;
            UInt32 idx = off_time / _chdata[idx_ch]._rate;
            if (idx >= _chdata[idx_ch].cant)
                dist += _chdata[idx_ch].values[_chdata[idx_ch].cant - 1];
            else
                dist += _chdata[idx_ch].values[idx];
            return dist;
        }
        /// <summary>
        /// Role ids take effect at the next load, when InitChannelsData maps them to sub ids;
        /// changing them afterwards does not touch data already loaded.
        /// </summary>
        public string rpm_id { get { return _id_rpm; } set { _id_rpm = value; } }
        public string laptime_id { get { return _id_laptime; } set { _id_laptime = value; } }
        public string lapdistance_id { get { return _id_lapdistance; } set { _id_lapdistance = value; } }
        public string latitude_id { get { return _id_latitude; } set { _id_latitude = value; } }
        public string longitude_id { get { return _id_longitude; } set { _id_longitude = value; } }
        public string distance_id { get { return _id_distance; } set { _id_distance = value; } }
        public string run_laptime_id { get { return _id_run_laptime; } set { _id_run_laptime = value; } }
        public string beacon_id { get { return _id_beacon; } set { _id_beacon = value; } }
        public string lapnumber_id { get { return _id_lapnumber; } set { _id_lapnumber = value; } }

        /// <summary>
        /// Recomputes tam_block for the output layout: 1 byte for the field count, plus 29 header
        /// bytes and the data size for each field, where the DATOS size is replaced by the 18-byte
        /// channel headers plus the four series. For example, CANALES 91, FH_INICIO 7, DURACION 4
        /// and DATOS 1000 give 1 + 116 + 1102 = 1219.
        /// </summary>
        private void CalculeBlockSize()
        {
            UInt32 loc_block_tam = 1;// n_campos
            for (int idx = 0; idx < block.n_campos; idx++)
            {
                loc_block_tam += 10 + 15 + 4;
                if (ADQ_ID_CMP[idx] == ADQ_ID_CMP_DATOS)
                {
                    block.tam_cmp[idx] = enc_chs_tam + acq_chs_tam;
                }
                loc_block_tam += block.tam_cmp[idx];
            }
            block.tam_block = loc_block_tam;
        }
        /// <summary>
        /// Valid after GenAcquisition. The written buffer is 14 bytes longer than this value.
        /// </summary>
        public UInt32 gen_block_tam { get { return _geninfo.block_tam; } }
        /// <summary>
        /// Serialises this block, followed by the extension blocks in bext, into a new buf_dst. The
        /// output holds the header, this block's channel list, the start date (or init_dt when
        /// given), the summed duration and a sample section with each channel's series for all
        /// blocks in a row. The extensions' laps are appended to this block's lap list with their
        /// start times shifted. Each bext entry is changed in place: its offsets and lap start
        /// times are set for the merge.
        /// </summary>
        public ReturnCodes GenAcquisition(ref byte[] buf_dst, valbezaBAdq[] bext, string init_dt, byte align)
        {
            try
            {
                int off_dst = 0;
                UInt32 tam_data = 0;
                DateTime dt_init_extend = acq_date;
                _geninfo.duration = acq_duration;
                _geninfo.distance = acq_distance;

                // This block's laps always come first in the merged list, so its own lap number
                // offset is 0.
                _lap_number_off = 0;

                if (bext != null) //agrego todos los laps del anterior primero
                {
                    // First free lap index once this block's own laps are kept.
                    byte ext_lap = _laps.n_laps;
                    for (int idx = 0; idx < bext.Length; idx++)
                    {
                        // The running lap count before each extension becomes that extension's lap
                        // number offset.
                        bext[idx].lap_number_offset = _laps.n_laps;
                        _laps.n_laps += bext[idx]._laps.n_laps;

                    }
                    Array.Resize(ref _laps.laps, _laps.n_laps);
                    for (int idx = 0; idx < bext.Length; idx++)
                    {
                        bext[idx].time_offset = _geninfo.duration;
                        // Each extension's TIME series continues from the duration summed so far.
                        // Its RTC offset adds the real-time gap between start dates, capped at 12
                        // hours and treated as 0 when negative. For example, 600000 ms recorded
                        // and a start gap of 900000 ms give time_offset 600000 and rtc_offset
                        // 1500000.
                        TimeSpan ts_off = bext[idx].acq_date - dt_init_extend;
                        int add_time = 0;
                        if (ts_off.TotalHours > 12) //Error configuracion del instrumento con mas de la mitad del dia de desvio
                            add_time = (12 * 60 * 60 * 1000); //Grabo la mitad del dia
                        else if (ts_off.TotalMilliseconds > 0)
                            add_time = (int)ts_off.TotalMilliseconds;
                        dt_init_extend = dt_init_extend.AddMilliseconds(add_time);
                        bext[idx].rtc_offset = _geninfo.duration + (UInt32)add_time;
                        _geninfo.duration += bext[idx].acq_duration;

                        bext[idx].distance_offset = _geninfo.distance;
                        _geninfo.distance += bext[idx].acq_distance;
                        tam_data += bext[idx].acq_chs_tam;
                        for (int idx_lap = 0; idx_lap < bext[idx]._laps.n_laps; idx_lap++)
                        {
                            // Shifts the extension's own lap records in place before they are
                            // copied into this block's list.
                            bext[idx]._laps.laps[idx_lap].time_off += bext[idx].time_offset;
                        }
                        Array.Copy(bext[idx]._laps.laps, 0, _laps.laps, ext_lap, bext[idx]._laps.n_laps);
                        ext_lap += bext[idx]._laps.n_laps;
                    }
                }
                // block.tam_block already includes this block's sample section from
                // CalculeBlockSize. Only the extensions' series are added, because the channel
                // headers are written once for all blocks.
                _geninfo.block_tam = (UInt32)(block.tam_block + tam_data);
                // tam_data becomes the DATOS size written in that field's header: 18 bytes per
                // channel plus the series of every block.
                tam_data += (UInt32)(enc_chs_tam + acq_chs_tam);
                // The buffer also holds the 10-byte ID and the 4-byte size in front of block_tam.
                buf_dst = new byte[10 + 4 + _geninfo.block_tam];
                Convertion.String_to_Byte(block.ID_Block, ref buf_dst, off_dst, 10);
                off_dst += 10;
                Convertion.UInt32_to_Byte(_geninfo.block_tam, ref buf_dst, off_dst, align);
                off_dst += 4;
                byte n_camp = block.n_campos;
                buf_dst[off_dst] = n_camp;
                off_dst += 1;
                for (byte idx_block = 0; idx_block < n_camp; idx_block++)
                {
                    Convertion.String_to_Byte(block.id_cmp[idx_block], ref buf_dst, off_dst, 10);
                    off_dst += 10;
                    Convertion.String_to_Byte(block.name_cmp[idx_block], ref buf_dst, off_dst, 15);
                    off_dst += 15;
                    UInt32 tmp_cmp = block.tam_cmp[idx_block]; //tamño de datos del campo
                    if (ADQ_ID_CMP[idx_block] == ADQ_ID_CMP_DATOS)
                    {
                        tmp_cmp = tam_data;
                    }
                    Convertion.UInt32_to_Byte(tmp_cmp, ref buf_dst, off_dst, align);
                    off_dst += 4;
                    ReturnCodes rsp = ReturnCodes.ERR;
                    switch (ADQ_ID_CMP[idx_block])
                    {
                        case ADQ_ID_CMP_CHANNEL:
                            rsp = SaveAdqChannels(buf_dst, off_dst, align);
                            break;
                        case ADQ_ID_CMP_FH:
                            DateTime t_dt = acq_date;
                            if (!String.IsNullOrEmpty(init_dt))
                            {
                                // Convert.ToDateTime parses using the current culture and throws
                                // on text it cannot read, which the catch turns into ERR.
                                t_dt = Convert.ToDateTime(init_dt);
                            }
                            Convertion.FH_to_Byte(t_dt, ref buf_dst, off_dst, align);
                            rsp = ReturnCodes.OK;
                            break;
                        case ADQ_ID_CMP_DURACION:
                            Convertion.UInt32_to_Byte(_geninfo.duration, ref buf_dst, off_dst, align);
                            rsp = ReturnCodes.OK;
                            break;
                        case ADQ_ID_CMP_DATOS:
                            rsp = SaveAdqSamples(buf_dst, off_dst, bext, 0);
                            break;
                    }
                    // Advances by the declared field size, whatever the field writer actually
                    // wrote.
                    off_dst += (int)tmp_cmp;
                    if (rsp != ReturnCodes.OK)
                        return ReturnCodes.ERR;
                }
                return ReturnCodes.OK;
            }
            catch (Exception exc)
            {
                _exception = exc;
                return ReturnCodes.ERR;
            }
        }
        /// <summary>
        /// Writes the channel count and then each 30-byte record, in the layout LoadAdqChannels
        /// reads. Predefined channels appended at load are written too, so a reload finds them by
        /// id.
        /// </summary>
        private ReturnCodes SaveAdqChannels(byte[] buf_dst, int off_dst, byte align)
        {
            try
            {
                buf_dst[off_dst++] = block.d_channel.n_ch;
                for (byte idx_ch = 0; idx_ch < block.d_channel.n_ch; idx_ch++)
                {
                    Convertion.String_to_Byte(block.d_channel.list_ch[idx_ch].id, ref buf_dst, off_dst, 4);
                    off_dst += 4;
                    buf_dst[off_dst++] = block.d_channel.list_ch[idx_ch].sub_id;
                    Convertion.String_to_Byte(block.d_channel.list_ch[idx_ch].name, ref buf_dst, off_dst, 15);
                    off_dst += 15;
                    Convertion.String_to_Byte(block.d_channel.list_ch[idx_ch].unity, ref buf_dst, off_dst, 7);
                    off_dst += 7;
                    Convertion.UInt16_to_Byte(block.d_channel.list_ch[idx_ch].frecuency, ref buf_dst, off_dst, align);
                    off_dst += 2;
                    buf_dst[off_dst++] = (byte)block.d_channel.list_ch[idx_ch].type_data;
                }
                return ReturnCodes.OK;
            }
            catch (Exception exc)
            {
                _exception = exc;
                return ReturnCodes.ERR;
            }
        }
        /// <summary>
        /// For each channel of this block, writes an 18-byte header with combined statistics, then
        /// four runs: times, values, RTC times and distances. Each run is this block's slots
        /// followed by every extension's slots, which is the layout LoadAdqSamplePlot reads.
        /// </summary>
        private ReturnCodes SaveAdqSamples(byte[] buf_dst, int off_dst, valbezaBAdq[] bext, byte align)
        {
            try
            {
                int n_channels = block.d_channel.n_ch;
                ChannelInfo[] lch_info = new ChannelInfo[n_channels];
                ChannelInfo lch_tmp = new ChannelInfo();

                for (int x = 0; x < n_channels; x++)
                {
                    // Extensions are matched to this block's channels by the same sub_id.
                    GetChannelInfo(block.d_channel.list_ch[x].sub_id, ref lch_info[x]);
                    if (bext != null)
                    {
                        for (int idx = 0; idx < bext.Length; idx++)
                        {
                            bext[idx].GetChannelInfo(block.d_channel.list_ch[x].sub_id, ref lch_tmp);
                            lch_info[x].cant += lch_tmp.cant;
                            if (lch_tmp.max > lch_info[x].max)
                                lch_info[x].max = lch_tmp.max;
                            if (lch_tmp.min < lch_info[x].min)
                                lch_info[x].min = lch_tmp.min;
                            lch_info[x].media += lch_tmp.media;
                        }
                        // The combined mean is the plain average of the per-block means, not
                        // weighted by slot count. For example, means of 10 and 20 from blocks of
                        // 100 and 300 slots give 15.
                        lch_info[x].media /= bext.Length + 1;
                    }
                }
                for (int idx = 0; idx < n_channels; idx++)
                {
                    buf_dst[off_dst++] = lch_info[idx].sub_id;
                    buf_dst[off_dst++] = (byte)TYPE_DATA_FLOAT;
                    Convertion.UInt32_to_Byte(lch_info[idx].cant, ref buf_dst, off_dst, align);
                    off_dst += 4;
                    Convertion.Single_to_Byte(lch_info[idx].max, ref buf_dst, off_dst, align);
                    off_dst += 4;
                    Convertion.Single_to_Byte(lch_info[idx].min, ref buf_dst, off_dst, align);
                    off_dst += 4;
                    Convertion.Single_to_Byte(lch_info[idx].media, ref buf_dst, off_dst, align);
                    off_dst += 4;
                    GenChannelData(lch_info[idx].sub_id, TypeGenDataCh.TIME, buf_dst, ref off_dst);
                    if (bext != null)
                    {
                        for (int ibx = 0; ibx < bext.Length; ibx++)
                            bext[ibx].GenChannelData(lch_info[idx].sub_id, TypeGenDataCh.TIME, buf_dst, ref off_dst);
                    }
                    GenChannelData(lch_info[idx].sub_id, TypeGenDataCh.SAMPLE, buf_dst, ref off_dst);
                    if (bext != null)
                    {
                        for (int ibx = 0; ibx < bext.Length; ibx++)
                            bext[ibx].GenChannelData(lch_info[idx].sub_id, TypeGenDataCh.SAMPLE, buf_dst, ref off_dst);
                    }
                    GenChannelData(lch_info[idx].sub_id, TypeGenDataCh.RTC, buf_dst, ref off_dst);
                    if (bext != null)
                    {
                        for (int ibx = 0; ibx < bext.Length; ibx++)
                            bext[ibx].GenChannelData(lch_info[idx].sub_id, TypeGenDataCh.RTC, buf_dst, ref off_dst);
                    }
                    GenChannelData(lch_info[idx].sub_id, TypeGenDataCh.DISTANCE, buf_dst, ref off_dst);
                    if (bext != null)
                    {
                        for (int ibx = 0; ibx < bext.Length; ibx++)
                            bext[ibx].GenChannelData(lch_info[idx].sub_id, TypeGenDataCh.DISTANCE, buf_dst, ref off_dst);
                    }
                }
                return ReturnCodes.OK;
            }
            catch (Exception exc)
            {
                _exception = exc;
                return ReturnCodes.ERR;
            }
        }
        /// <summary>
        /// Returns the AdqLaps struct by value, but its laps array is the same object this instance
        /// uses.
        /// </summary>
        public AdqLaps gen_laps { get { return _laps; } }
        #region OPTIMIZED FOR PLOT
        /// <summary>
        /// One channel as stored in a generated sample section: the header statistics and the value
        /// run. The time, RTC and distance runs are skipped when reading.
        /// </summary>
        public struct ChannelDataPlot
        {
            public byte sub_id;
            public UInt32 cant;
            public float max;
            public float min;
            public float media;
            public float[] values;
        }
        /// <summary>
        /// Reads a block in the layout GenAcquisition writes. Header and fields are checked as in
        /// LoadAcquisition, but an unreadable date fails the load. DATOS is read through
        /// LoadAdqSamplePlot directly into per-channel arrays instead of being replayed, so no laps
        /// or GPS distance are built and block.d_sample is left unchanged.
        /// </summary>
        public ReturnCodes LoadAcquisitionPlot(byte[] buf_src, int off_src, int tam_src, byte align)
        {
            BAcquisition bsrc = new BAcquisition();
            ChannelDataPlot[] chplot = null;
            if (buf_src == null)
                return ReturnCodes.ERR;
            if (off_src < 0)
                return ReturnCodes.ERR;
            if (tam_src < 100)
                return ReturnCodes.ERR;
            if (buf_src.Length < (off_src + tam_src))
                return ReturnCodes.ERR;
            int off_end = off_src + tam_src;
            try
            {
                bsrc.ID_Block = Convertion.Byte_to_String(buf_src, off_src, (10 - 1));//9
                off_src += 10;
                if (bsrc.ID_Block != block.ID_Block)
                    return ReturnCodes.ERR;
                Convertion.Byte_to_UInt32(buf_src, off_src, ref bsrc.tam_block, align);
                off_src += 4;

                if ((bsrc.tam_block + 10 + 4) != tam_src)
                    return ReturnCodes.ERR;
                byte n_campos = buf_src[off_src++];
                bsrc.n_campos = n_campos;
                if (bsrc.n_campos != block.n_campos)
                    return ReturnCodes.ERR;
                bsrc.id_cmp = new string[n_campos];
                bsrc.name_cmp = new string[n_campos];
                bsrc.tam_cmp = new UInt32[n_campos];
                bsrc.data_cmp = new byte[n_campos][];

                for (byte idx = 0; idx < n_campos; idx++)
                {
                    bsrc.id_cmp[idx] = Convertion.Byte_to_String(buf_src, off_src, (10 - 1));//9
                    off_src += 10;
                    if (bsrc.id_cmp[idx] != block.id_cmp[idx])
                        return ReturnCodes.ERR;
                    bsrc.name_cmp[idx] = Convertion.Byte_to_String(buf_src, off_src, (15 - 1));//14
                    off_src += 15;
                    Convertion.Byte_to_UInt32(buf_src, off_src, ref bsrc.tam_cmp[idx], align);
                    off_src += 4;
                    if ((bsrc.tam_cmp[idx]) > (off_end - off_src))
                        return ReturnCodes.ERR;
                    bsrc.data_cmp[idx] = new byte[bsrc.tam_cmp[idx]];
                    Array.Copy(buf_src, off_src, bsrc.data_cmp[idx], 0, bsrc.tam_cmp[idx]);
                    ReturnCodes rsp = ReturnCodes.ERR;
                    switch (ADQ_ID_CMP[idx])
                    {
                        case ADQ_ID_CMP_CHANNEL:
                            rsp = LoadAdqChannels(bsrc.data_cmp[idx], (int)bsrc.tam_cmp[idx], ref bsrc.d_channel, align);
                            break;
                        case ADQ_ID_CMP_FH:
                            bsrc.d_date = new DateTime(); ;
                            if (bsrc.tam_cmp[idx] != 7)
                                break;
                            if (!Convertion.Byte_to_FH(bsrc.data_cmp[idx], 0, ref bsrc.d_date, align))
                                break;
                            rsp = ReturnCodes.OK;
                            break;
                        case ADQ_ID_CMP_DURACION:
                            bsrc.d_duration = 0;
                            if (bsrc.tam_cmp[idx] != 4)
                                break;
                            Convertion.Byte_to_UInt32(bsrc.data_cmp[idx], 0, ref bsrc.d_duration, align);
                            rsp = ReturnCodes.OK;
                            break;
                        case ADQ_ID_CMP_DATOS:
                            // Sized from the channel field already decoded from this same source.
                            chplot = new ChannelDataPlot[bsrc.d_channel.n_ch];

                            rsp = LoadAdqSamplePlot(bsrc.data_cmp[idx], (int)bsrc.tam_cmp[idx], chplot, 0);
                            break;
                    }
                    off_src += (int)bsrc.tam_cmp[idx];
                    if (rsp != ReturnCodes.OK)
                        return ReturnCodes.ERR;
                }
                if ((bsrc.tam_block + 10 + 4) != off_src)
                    return ReturnCodes.ERR;
                block.tam_block = bsrc.tam_block;
                for (byte idx = 0; idx < CANT_ADQ_CAMPOS; idx++)
                {
                    block.name_cmp[idx] = bsrc.name_cmp[idx];
                    block.tam_cmp[idx] = bsrc.tam_cmp[idx];
                }
                block.d_channel = bsrc.d_channel;
                block.d_date = bsrc.d_date;
                block.d_duration = bsrc.d_duration;
                //decodifico datos

                InitData();
                InitChannelsData();
                _laps.n_chs = block.d_channel.n_ch;
                // Channels appended as predefined on the first load were saved with the block, so
                // they are found by id here and the counts still line up with the stored section.
                if (LoadDataCH_Plot(chplot) != ReturnCodes.OK)
                    return ReturnCodes.ERR;
                return ReturnCodes.OK;
            }
            catch (Exception exc)
            {
                _exception = new Exception("RdAdqPlot: " + exc.Message);
                return ReturnCodes.ERR;
            }
        }
        /// <summary>
        /// Walks a generated block as LoadAcquisitionPlot does and applies the given filters to the
        /// value runs of its DATOS field, writing the results back into buf_src at the same
        /// positions. This instance's block and derived data are not changed. Size fields here are
        /// read with the NO_Swap conversions, unlike in LoadAcquisitionPlot.
        /// </summary>
        public ReturnCodes FilterAcquisitionPlot(byte[] buf_src, int off_src, int tam_src, byte align, valbezaAdq.filterChannel[] cfilters)
        {
            BAcquisition bsrc = new BAcquisition();
            if (buf_src == null)
                return ReturnCodes.ERR;
            if (off_src < 0)
                return ReturnCodes.ERR;
            if (tam_src < 100)
                return ReturnCodes.ERR;
            if (buf_src.Length < (off_src + tam_src))
                return ReturnCodes.ERR;
            int off_end = off_src + tam_src;
            try
            {
                bsrc.ID_Block = Convertion.Byte_to_String(buf_src, off_src, (10 - 1));//9
                off_src += 10;
                if (bsrc.ID_Block != block.ID_Block)
                    return ReturnCodes.ERR;
                Convertion.Byte_to_UInt32_NO_Swap(buf_src, off_src, ref bsrc.tam_block, align);
                off_src += 4;

                if ((bsrc.tam_block + 10 + 4) != tam_src)
                    return ReturnCodes.ERR;
                byte n_campos = buf_src[off_src++];
                bsrc.n_campos = n_campos;
                if (bsrc.n_campos != block.n_campos)
                    return ReturnCodes.ERR;
                bsrc.id_cmp = new string[n_campos];
                bsrc.name_cmp = new string[n_campos];
                bsrc.tam_cmp = new UInt32[n_campos];
                bsrc.data_cmp = new byte[n_campos][];

                for (byte idx = 0; idx < n_campos; idx++)
                {
                    bsrc.id_cmp[idx] = Convertion.Byte_to_String(buf_src, off_src, (10 - 1));//9
                    off_src += 10;
                    if (bsrc.id_cmp[idx] != block.id_cmp[idx])
                        return ReturnCodes.ERR;
                    bsrc.name_cmp[idx] = Convertion.Byte_to_String(buf_src, off_src, (15 - 1));//14
                    off_src += 15;
                    Convertion.Byte_to_UInt32_NO_Swap(buf_src, off_src, ref bsrc.tam_cmp[idx], align);
                    off_src += 4;
                    if ((bsrc.tam_cmp[idx]) > (off_end - off_src))
                        return ReturnCodes.ERR;
                    bsrc.data_cmp[idx] = new byte[bsrc.tam_cmp[idx]];
                    Array.Copy(buf_src, off_src, bsrc.data_cmp[idx], 0, bsrc.tam_cmp[idx]);
                    ReturnCodes rsp = ReturnCodes.ERR;
                    switch (ADQ_ID_CMP[idx])
                    {
                        case ADQ_ID_CMP_CHANNEL:
                            rsp = LoadAdqChannels(bsrc.data_cmp[idx], (int)bsrc.tam_cmp[idx], ref bsrc.d_channel, align);
                            break;
                        case ADQ_ID_CMP_FH:
                            bsrc.d_date = new DateTime(); ;
                            if (bsrc.tam_cmp[idx] != 7)
                                break;
                            if (!Convertion.Byte_to_FH_NO_Swap(bsrc.data_cmp[idx], 0, ref bsrc.d_date, align))
                                break;
                            rsp = ReturnCodes.OK;
                            break;
                        case ADQ_ID_CMP_DURACION:
                            bsrc.d_duration = 0;
                            if (bsrc.tam_cmp[idx] != 4)
                                break;
                            Convertion.Byte_to_UInt32_NO_Swap(bsrc.data_cmp[idx], 0, ref bsrc.d_duration, align);
                            rsp = ReturnCodes.OK;
                            break;
                        case ADQ_ID_CMP_DATOS:
                            rsp = SetFilterAdqSamplePlot(bsrc.data_cmp[idx], (int)bsrc.tam_cmp[idx], 0, bsrc.d_channel, cfilters);
                            // The filtered copy is written back into buf_src before rsp is
                            // checked, so it is written even when filtering failed.
                            Array.Copy(bsrc.data_cmp[idx], 0, buf_src, off_src, (int)bsrc.tam_cmp[idx]);
                            break;
                    }
                    off_src += (int)bsrc.tam_cmp[idx];
                    if (rsp != ReturnCodes.OK)
                        return ReturnCodes.ERR;
                }
                if ((bsrc.tam_block + 10 + 4) != off_src)
                    return ReturnCodes.ERR;

                return ReturnCodes.OK;
            }
            catch (Exception exc)
            {
                _exception = new Exception("FilterAdqPlot: " + exc.Message);
                return ReturnCodes.ERR;
            }
        }
        /// <summary>
        /// chplot is passed by value, but its values array is shared, so filtering in place changes
        /// the caller's data. The moving average divides by the number of samples seen until the
        /// window fills. For example, a window of 3 over 3, 6, 9, 12 gives 3, 4.5, 6, 9. The window
        /// holds raw inputs, not earlier outputs.
        /// </summary>
        public void FilterCH(ChannelDataPlot chplot, chFilters filter)
        {
            if (filter.filter_type == ADQ_FILTERS.ADQ_FILTER_AVERAGE_MOVE)
            {
                if (filter.value_optional < 1 || filter.value_optional > 1024)
                    return;

                double[] array = new double[filter.value_optional];
                double average = 0;
                for (int i = 0; i < filter.value_optional; i++)
                { array[i] = 0; }

                for (int i = 0; i < chplot.cant; i++)
                {
                    if (i < filter.value_optional)
                    {
                        array[i] = (double)(chplot.values[i]);
                    }
                    else
                    {
                        for (int l = 0; l < filter.value_optional - 1; l++)
                        {
                            array[l] = array[l + 1];
                        }
                        array[filter.value_optional - 1] = (double)(chplot.values[i]);
                    }
                    average = 0;
                    for (int l = 0; l < filter.value_optional; l++)
                        average += array[l];
                    if (i < filter.value_optional)
                    {
                        average /= (i + 1);
                    }
                    else
                    {
                        average /= filter.value_optional;
                    }
                    chplot.values[i] = (float)average;
                }
                return;
            }
            //Filtro PasaBajos LP
            if (filter.filter_type == ADQ_FILTERS.ADQ_FILTER_LP)
            {
                // First-order low-pass with alpha = dt / (dt + RC), where dt = 1 / frecuency and
                // RC = 1 / fcutoff. For example, 100 Hz with a 10 Hz cutoff gives 0.01 / 0.11,
                // about 0.091. alpha is capped at 0.5.
                double dt = 1.0 / filter.frecuency;
                double RC = 1.0 / filter.fcutoff;
                double alpha = dt / (dt + RC);
                if (alpha > 0.5)
                {
                    alpha = 0.5;
                }
                double oneMAlpha = 1.0f - alpha;
                // The output starts from 0, so the first outputs rise gradually toward the signal
                // instead of starting at its first value.
                double value = 0;
                for (int i = 0; i < chplot.cant; i++)
                {
                    value = (double)(chplot.values[i]) * alpha + value * oneMAlpha;
                    chplot.values[i] = (float)value;
                }
            }
        }
        /// <summary>
        /// Finds the channel with this sub_id, then the first filter whose id_ch equals that
        /// channel's id. Returns the filter index and copies the channel into cinfo, or returns -1
        /// when either lookup fails.
        /// </summary>
        private int CheckSetFilterCH_pSubId(byte sub_id, AdqChannel clist, valbezaAdq.filterChannel[] cfilters, ref AdqChannelData cinfo)
        {
            cinfo = new AdqChannelData();
            for (int i = 0; i < clist.n_ch; i++)
            {
                if (clist.list_ch[i].sub_id == sub_id)
                {
                    for (int j = 0; j < cfilters.Length; j++)
                    {
                        if (cfilters[j].id_ch == clist.list_ch[i].id)
                        {
                            cinfo = clist.list_ch[i];
                            return j;
                        }
                    }
                    return -1;
                }
            }
            return -1;
        }
        /// <summary>
        /// Same walk as LoadAdqSamplePlot over a generated sample section, except that only
        /// channels with a filter have their value run decoded, filtered and rewritten at the same
        /// offsets in buf_src; all other runs are skipped. The filter's frecuency is set from the
        /// channel record first, so the low-pass step uses the channel's own rate.
        /// </summary>
        private ReturnCodes SetFilterAdqSamplePlot(byte[] buf_src, int tam_src, byte align, AdqChannel clist, valbezaAdq.filterChannel[] cfilters)
        {
            ChannelDataPlot[] chplot = new ChannelDataPlot[clist.n_ch];
            int idx_src = 0;
            try
            {
                for (int idx = 0; idx < chplot.Length; idx++)
                {
                    // 18 bytes is the channel header; room for the four runs of cant floats (cant
                    // * 16 bytes) is checked next.
                    if ((idx_src + 18) > tam_src)
                        return ReturnCodes.ERR;
                    chplot[idx].sub_id = buf_src[idx_src++];
                    idx_src++;
                    Convertion.Byte_to_UInt32_NO_Swap(buf_src, idx_src, ref chplot[idx].cant, align);
                    idx_src += 4;
                    Convertion.Byte_to_Single_NO_Swap(buf_src, idx_src, ref chplot[idx].max, align);
                    idx_src += 4;
                    Convertion.Byte_to_Single_NO_Swap(buf_src, idx_src, ref chplot[idx].min, align);
                    idx_src += 4;
                    Convertion.Byte_to_Single_NO_Swap(buf_src, idx_src, ref chplot[idx].media, align);
                    idx_src += 4;
                    if ((idx_src + (chplot[idx].cant * 16)) > tam_src)
                        return ReturnCodes.ERR;
                    // Skips the time run so that idx_src points at the value run.
                    idx_src += (int)chplot[idx].cant * 4;

                    AdqChannelData ch_cinfo = new AdqChannelData();
                    int idx_filter = CheckSetFilterCH_pSubId(chplot[idx].sub_id, clist, cfilters, ref ch_cinfo);
                    if (idx_filter != -1)
                    {
                        cfilters[idx_filter].filter.frecuency = ch_cinfo.frecuency;
                        int idx_ch_write = idx_src;
                        chplot[idx].values = new float[chplot[idx].cant];
                        for (int i = 0; i < chplot[idx].cant; i++)
                        {
                            Convertion.Byte_to_Single_NO_Swap(buf_src, idx_src, ref chplot[idx].values[i], align);
                            idx_src += 4;
                        }
                        FilterCH(chplot[idx], cfilters[idx_filter].filter);
                        for (int i = 0; i < chplot[idx].cant; i++)
                        {
                            Convertion.Single_to_Byte(chplot[idx].values[i], ref buf_src, idx_ch_write, align);
                            idx_ch_write += 4;
                        }
                    }
                    else
                        idx_src += (int)chplot[idx].cant * 4;
                    idx_src += (int)chplot[idx].cant * 4; //After First Sample
                    idx_src += (int)chplot[idx].cant * 4; //Second Sample
                }
                // The walk must end exactly at the field size, which rejects extra channels as
                // well as trailing bytes.
                if (idx_src != tam_src)
                    return ReturnCodes.ERR;
                return ReturnCodes.OK;
            }
            catch (Exception exc)
            {
                _exception = exc;
                return ReturnCodes.ERR;
            }
        }
        /// <summary>
        /// Reads the channel headers and value runs of a generated sample section into chplot, in
        /// stored order, skipping the time, RTC and distance runs. For example, cant 100 uses 18 +
        /// 400 * 4 = 1618 bytes per channel.
        /// </summary>
        private ReturnCodes LoadAdqSamplePlot(byte[] buf_src, int tam_src, ChannelDataPlot[] chplot, byte align)
        {
            int idx_src = 0;
            try
            {
                for (int idx = 0; idx < chplot.Length; idx++)
                {
                    if ((idx_src + 18) > tam_src)
                        return ReturnCodes.ERR;
                    chplot[idx].sub_id = buf_src[idx_src++];
                    idx_src++;
                    Convertion.Byte_to_UInt32_NO_Swap(buf_src, idx_src, ref chplot[idx].cant, align);
                    idx_src += 4;
                    Convertion.Byte_to_Single_NO_Swap(buf_src, idx_src, ref chplot[idx].max, align);
                    idx_src += 4;
                    Convertion.Byte_to_Single_NO_Swap(buf_src, idx_src, ref chplot[idx].min, align);
                    idx_src += 4;
                    Convertion.Byte_to_Single_NO_Swap(buf_src, idx_src, ref chplot[idx].media, align);
                    idx_src += 4;
                    if ((idx_src + (chplot[idx].cant * 16)) > tam_src)
                        return ReturnCodes.ERR;
                    idx_src += (int)chplot[idx].cant * 4;
                    chplot[idx].values = new float[chplot[idx].cant];
                    for (int i = 0; i < chplot[idx].cant; i++)
                    {
                        Convertion.Byte_to_Single_NO_Swap(buf_src, idx_src, ref chplot[idx].values[i], align);
                        idx_src += 4;
                    }
                    idx_src += (int)chplot[idx].cant * 4; //After First Sample
                    idx_src += (int)chplot[idx].cant * 4; //Second Sample
                }
                if (idx_src != tam_src)
                    return ReturnCodes.ERR;
                return ReturnCodes.OK;
            }
            catch (Exception exc)
            {
                _exception = exc;
                return ReturnCodes.ERR;
            }
        }

        /// <summary>
        /// Replaces the statistics and value arrays built by InitChannelsData with the stored ones;
        /// the channels must line up by position and by sub_id. cant comes from the file and can
        /// differ from duration / rate, while _rate stays as computed from the channel frequency.
        /// </summary>
        private ReturnCodes LoadDataCH_Plot(ChannelDataPlot[] chplot)
        {
            if (block.d_channel.n_ch != chplot.Length)
                return ReturnCodes.ERR;
            for (int idx = 0; idx < chplot.Length; idx++)
            {
                if (_chdata[idx].sub_id != chplot[idx].sub_id)
                    return ReturnCodes.ERR;
                _chdata[idx].cant = chplot[idx].cant;
                _chdata[idx].max = chplot[idx].max;
                _chdata[idx].min = chplot[idx].min;
                _chdata[idx].media = chplot[idx].media;
                _chdata[idx].values = chplot[idx].values;
            }
            return ReturnCodes.OK;
        }
        #endregion

        /// <summary>
        /// For each listed id that is found, writes &lt;id&gt;.txt in the working directory as a C
        /// int16_t array initialiser, keeping one value per 100 ms and 16 values per line. Values
        /// are cast to Int16, which drops any fraction. Returns false at the first file error.
        /// </summary>
        public bool ExportChannelsData(string[] chs)
        {
            for (int idx_aux = 0; idx_aux < chs.Length; idx_aux++)
            {
                int idx_ch = GetChIdx(chs[idx_aux]);
                if (idx_ch >= 0)
                {
                    UInt32 cant = _chdata[idx_ch].cant;
                    try
                    {
                        FileInfo fif = new FileInfo(chs[idx_aux] + ".txt");
                        if (fif.Exists)
                            fif.Delete();
                        StreamWriter sw = new StreamWriter(fif.FullName);
                        sw.WriteLine("const int16_t " + chs[idx_aux] + "[] = {");
                        int aux = 100;
                        int aux_rate = (int)_chdata[idx_ch]._rate;
                        int control = 0;
                        int addnl = 0;
                        for (int idx = 0; idx < cant; idx++)
                        {
                            control += aux_rate;
                            // control adds up the channel period, and a value is kept each time it
                            // reaches 100 ms. For example, a 20 ms period keeps every fifth value
                            // and a 200 ms period keeps every value.
                            if (control >= aux)
                            {
                                control %= aux;
                                if (addnl < 16)
                                {
                                    Int16 ca = (Int16)(_chdata[idx_ch].values[idx]);
                                    sw.Write(ca.ToString() + ", ");
                                }
                                addnl++;
                                if (addnl >= 16)
                                {
                                    addnl = 0;
                                    sw.WriteLine("");
                                }
                            }
                        }
                        sw.WriteLine("};");
                        sw.Close();
                    }
                    catch (Exception exc)
                    {
                        _exception = exc;
                        return false;
                    }

                }
            }
            return true;
        }
        /// <summary>
        /// Averages, slot by slot, the listed channels whose period equals rate; unknown ids and
        /// channels with other rates are skipped. mergeCh.cant is taken from the last matching
        /// channel, and every match is added into an array of that length. Returns false when no
        /// channel matches.
        /// </summary>
        public bool MergeChannels(ref ChannelInfoMerged mergeCh, UInt32 rate, string[] chs)
        {
            UInt32 cant_chs = 0;
            mergeCh = new ChannelInfoMerged();
            mergeCh.cant = 0;
            mergeCh.frequency = 0;
            for (int idx_aux = 0; idx_aux < chs.Length; idx_aux++)
            {
                int idx_ch = GetChIdx(chs[idx_aux]);
                if (idx_ch >= 0)
                {
                    if (_chdata[idx_ch]._rate == rate)
                    {
                        mergeCh.cant = _chdata[idx_ch].cant;
                        cant_chs++;
                    }
                }
            }
            if (cant_chs == 0)
                return false;
            // Example: a rate of 100 gives a frequency of 10.
            mergeCh.frequency = 1000 / rate;

            double[] values_aux = new double[mergeCh.cant];
            for (int idx_aux = 0; idx_aux < chs.Length; idx_aux++)
            {
                int idx_ch = GetChIdx(chs[idx_aux]);
                if (idx_ch >= 0)
                {
                    if (_chdata[idx_ch]._rate == rate)
                    {
                        UInt32 maxVal = _chdata[idx_ch].cant;
                        for (int idx = 0; idx < maxVal; idx++)
                        {
                            values_aux[idx] += _chdata[idx_ch].values[idx];
                        }
                    }
                }
            }
            for (int idx = 0; idx < mergeCh.cant; idx++)
            {

                values_aux[idx] /= cant_chs;

            }


            mergeCh.values = new double[mergeCh.cant];
            Array.Copy(values_aux, 0, mergeCh.values, 0, mergeCh.cant);

            return true;
        }
        /// <summary>
        /// Fills dgps from the channels named by latitude_id and longitude_id. It returns false
        /// when either channel is not found or has a mean of 0. The value arrays are shared with
        /// _chdata, so CalculeLaps and the caller read the live series.
        /// </summary>
        public bool GetGPSInfo(ref gpsData dgps)
        {
            dgps = new gpsData();
            int lat_idx = GetChIdx(latitude_id);
            if (lat_idx < 0)
                return false;
            if (_chdata[lat_idx].media == 0)
                return false;
            int long_idx = GetChIdx(longitude_id);
            if (long_idx < 0)
                return false;
            if (_chdata[long_idx].media == 0)
                return false;
            dgps.latitude.id = latitude_id;
            dgps.latitude.sub_id = _chdata[lat_idx].sub_id;
            dgps.latitude.max = _chdata[lat_idx].max;
            dgps.latitude.min = _chdata[lat_idx].min;
            dgps.latitude.media = _chdata[lat_idx].media;
            dgps.latitude.cant = _chdata[lat_idx].cant;
            dgps.latitude.rate = _chdata[lat_idx]._rate;
            dgps.latitude.values = _chdata[lat_idx].values;
            dgps.longitude.id = longitude_id;
            dgps.longitude.sub_id = _chdata[long_idx].sub_id;
            dgps.longitude.max = _chdata[long_idx].max;
            dgps.longitude.min = _chdata[long_idx].min;
            dgps.longitude.media = _chdata[long_idx].media;
            dgps.longitude.cant = _chdata[long_idx].cant;
            dgps.longitude.rate = _chdata[long_idx]._rate;
            dgps.longitude.values = _chdata[long_idx].values;
            return true;
        }
        /// <summary>
        /// Splits the GPS series into laps at passes near a reference point, measuring closeness as
        /// |Δlat| + |Δlong| in degrees against ref_dir. Inside that zone the smallest distance is
        /// tracked, and the index where it first stops falling, or where the zone is left while it
        /// is still falling, starts a new lap. At most one split happens per pass through the zone.
        /// </summary>
        public bool CalculeLaps(ref gpsData dgps, float ref_lat, float ref_long, float ref_dir)
        {
            int vueltas = 0;
            // offsets[k] is the first sample index of lap k, and the last entry is the series
            // length.
            UInt32[] offsets = new UInt32[1];
            dgps.laps = null;
            try
            {

                double calc_lat;
                double calc_long;
                double calc_total;
                int reset_detect = 0;
                // Sentinel larger than any degree distance, restored each time the zone is left.
                double tmp_total = 10000;
                offsets[0] = 0;
                for (UInt32 idx = 0; idx < dgps.latitude.cant; idx++)
                {
                    //calculo la distancia
                    calc_lat = dgps.latitude.values[idx] - ref_lat;
                    calc_long = dgps.longitude.values[idx] - ref_long;
                    if (calc_lat < 0)
                        calc_lat *= -1;
                    if (calc_long < 0)
                        calc_long *= -1;
                    calc_total = calc_lat + calc_long;
                    // Example with ref_dir 0.001 and distances 0.005, 0.0008, 0.0003, 0.0005,
                    // 0.002: index 1 enters the zone, index 2 is a new minimum, index 3 stops
                    // falling and starts lap 2, and index 4 leaves the zone and rearms detection.
                    // The laps are [0,3) and [3,5).
                    if (calc_total < ref_dir)
                    {

                        if (calc_total < tmp_total)
                        {
                            tmp_total = calc_total;
                            reset_detect = 1;
                        }
                        else if (reset_detect == 1)
                        {
                            vueltas++;
                            reset_detect = 2;
                            Array.Resize(ref offsets, vueltas + 1);
                            offsets[vueltas] = idx;
                        }
                    }
                    else
                    {
                        if (reset_detect == 1)
                        {
                            vueltas++;
                            Array.Resize(ref offsets, vueltas + 1);
                            offsets[vueltas] = idx;
                        }
                        tmp_total = 10000;
                        reset_detect = 0;
                    }
                }
                // The end of the series closes the last lap, so the lap count is the number of
                // splits plus one.
                vueltas++;
                Array.Resize(ref offsets, vueltas + 1);
                offsets[vueltas] = dgps.latitude.cant;

                dgps.laps = new gpsLap[vueltas];
                for (int idx = 0; idx < vueltas; idx++)
                {
                    // Longitude is copied using latitude's offsets, so both series must be the
                    // same length; a shorter one throws, and the catch returns false.
                    UInt32 tam = offsets[idx + 1] - offsets[idx];
                    dgps.laps[idx].latitude = new float[tam];
                    dgps.laps[idx].longitude = new float[tam];
                    dgps.laps[idx].speed = new float[tam];
                    Array.Copy(dgps.latitude.values, offsets[idx], dgps.laps[idx].latitude, 0, tam);
                    Array.Copy(dgps.longitude.values, offsets[idx], dgps.laps[idx].longitude, 0, tam);
                }


            }
            catch
            {
                // Any exception discards the partial lap list.
                dgps.laps = null;
                return false;
            }
            return true;
        }
    }
}
