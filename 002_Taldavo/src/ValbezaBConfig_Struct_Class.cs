/*
 * Static lookup tables and plain data structs that describe a device configuration made of
 * components, subgroups and channels, plus code/label pairs for every selectable option. Four
 * subgroup tables (CANT_CONFIG_SUBG, CONFIG_NAME_SUBG, CONFIG_NCH_SUBG, CONFIG_IDCH_SUBG) are
 * parallel: each is indexed by one of five version rows, then by one of the four components in
 * CONFIG_ID_CMP, then by subgroup, and their lengths agree at every level. The larger subgroups
 * are split again by per-type count and offset tables whose counts add up to that subgroup's
 * channel count. Option tables mostly come as a code array plus a _STR array read at the same
 * index. Each struct holds one channel's or one sub-item's settings; several pair a type code and
 * a size with an object-typed config field.
 */
using System;

namespace Taldavo
{
    public partial class valbezaBConfig : System.ICloneable
    {
        /// <summary>
        /// Four component ids. CONFIG_NAME_CMP and every version row of the subgroup tables below
        /// also have exactly four entries, so a component index runs from 0 to 3 everywhere.
        /// </summary>
        public static readonly string[] CONFIG_ID_CMP = { "ENTRADAS", "SALIDAS", "COMUNICA", "PROPIOS" };
        /// <summary>
        /// Display labels read at the same index as CONFIG_ID_CMP, so CONFIG_NAME_CMP[2] is the
        /// label shown for "COMUNICA".
        /// </summary>
        public static readonly string[] CONFIG_NAME_CMP = { "Entradas", "Salidas", "Comunicación", "Propios" };

        #region Variables SubGrupos Configuracion
        /// <summary>
        /// Subgroup count per component, with one row per version and one column per component.
        /// Each number equals the length of the matching inner array in CONFIG_NAME_SUBG,
        /// CONFIG_NCH_SUBG and CONFIG_IDCH_SUBG. For example, row VER_3_0 column 2 is 1, and those
        /// three tables hold only the CAN entry at that spot. Nothing here checks that the four
        /// tables agree, so adding or removing a subgroup means editing all four in step. The field
        /// is readonly, but its elements can still be written.
        /// </summary>
        public static readonly byte[][] CANT_CONFIG_SUBG = {
            new byte[] {2,           2,         3,  8}, // VER_1_0
            new byte[] {2,           2,         2,  8}, // VER_1_3
            new byte[] {2,           2,         2,  7}, // VER_1_4
            new byte[] {2,           2,         2,  9}, // VER_2_0

            // ADAPTA NAFTA
            new byte[] {2,           2,         1,  8} // VER_3_0 Naftero
            };

        /// <summary>
        /// Seventeen channel-type tags, one for each distinct letter used across all rows of
        /// CONFIG_IDCH_SUBG (A, N, L, O, R, C, B, M, P, E, D, S, K, H, Y, F, T). The order follows
        /// the VER_1_0 subgroups and then appends the Sistema, PaddleShift and MotoDriver kinds.
        /// This field is not readonly, so the array reference itself can be replaced at run time.
        /// </summary>
        public static string[] LIST_TYPE_CH = { "MIXER_IN", "COUNT", "LOGICOS", "PWM", "RS232", "CAN", "OBD2",
                                                "MONITOR", "PERIPHER", "EVENTOS", "DATE", "SPECIAL", "CHALARM",
                                                "ERRORES", "SYSTEM", "PSHIFT", "MDRIVER"};

        /// <summary>
        /// Subgroup labels indexed as [version][component][subgroup]. A given label does not keep a
        /// fixed position across versions. In VER_1_0, component 3 has "Calendario" at index 3, but
        /// VER_1_3 has no "Calendario" and puts "Especiales" at index 3. A subgroup must therefore
        /// be looked up within the selected version row, never by a hard-coded index.
        /// </summary>
        public static readonly string[][][] CONFIG_NAME_SUBG = {
            new string[][] { new string[] { "Mixtas", "Pulsos" },            // VER_1_0
                             new string[] { "Lógicos", "PWM" },
                             new string[] { "RS232", "CAN", "OBD2" },
                             new string[] { "Monitoreo", "Periféricos", "Eventos", "Calendario", "Especiales", "Alarmas", "Errores", "Sistema"} },

            new string[][] { new string[] { "Mixtas", "Pulsos" },            // VER_1_3
                             new string[] { "Lógicos", "PWM" },
                             new string[] { "RS232", "CAN" },
                             new string[] { "Monitoreo", "Periféricos", "Eventos", "Especiales", "Alarmas", "Errores", "Sistema", "PaddleShift" } },

            new string[][] { new string[] { "Mixtas", "Pulsos" },            // VER_1_4
                             new string[] { "Lógicos", "PWM" },
                             new string[] { "RS232", "CAN" },
                             new string[] { "Monitoreo", "Periféricos", "Eventos", "Calendario", "Especiales", "Alarmas", "Errores" } },

            new string[][] { new string[] { "Mixtas", "Pulsos" },            // VER_2_0
                             new string[] { "Lógicos", "PWM" },
                             new string[] { "RS232", "CAN" },
                             new string[] { "Monitoreo", "Periféricos", "Eventos", "Calendario", "Especiales", "Alarmas", "Errores", "Sistema", "PaddleShift" } },
            
            // ADAPTA NAFTA
            new string[][] { new string[] { "Mixtas", "Pulsos" },            // VER_3_0 Naftero
                             new string[] { "Lógicos", "PWM" },
                             new string[] { "CAN" },
                             new string[] { "Monitoreo", "Periféricos", "Eventos", "Calendario", "Especiales", "Alarmas", "Errores", "MotoDriver" } }
        };

        /// <summary>
        /// Channel count per subgroup, with the same shape as CONFIG_NAME_SUBG. Several counts
        /// equal the sum of a per-type count table declared further down. Eventos 35 = 1+8+4+4+8+10
        /// (first row of CONFIG_CANT_EVENTS_TYPE). CAN 75 = 1+8+8+58. OBD2 30 = 1+29. PaddleShift 9
        /// = 1+4+4. MotoDriver 23 = 1+2+5+5+5+5. If one of those type tables changes, the matching
        /// count here has to change with it. Every value is at most 75, so it fits in a byte and in
        /// a two-digit channel number.
        /// </summary>
        public static readonly byte[][][] CONFIG_NCH_SUBG = {
            new byte[][] { new byte[] {12,    2},             // VER_1_0
                           new byte[] { 2,    2},
                           new byte[] { 9,   75,  30},
                           new byte[] { 5,   3,  35,  1,  15,  20,  20,   2}},

            new byte[][] { new byte[] {12,    2},             // VER_1_3
                           new byte[] { 3,    2},
                           new byte[] { 9,   75},
                           new byte[] { 5,   3,  35,  15,  20,  20,   2,   9}},

            new byte[][] { new byte[] {12,    2},             // VER_1_4
                           new byte[] { 2,    2},
                           new byte[] { 9,   75},
                           new byte[] { 5,   3,  35,  1,  15,  20,  20}},

            new byte[][] { new byte[] {12,    2},             // VER_2_0
                           new byte[] { 3,    2},
                           new byte[] { 9,   75},
                           new byte[] { 5,   3,  35,  1,  15,  20,  20,   2,   9}},

            // ADAPTA NAFTA
            new byte[][] { new byte[] {12,    2},             // VER_3_0 Naftero
                           new byte[] { 3,    2},
                           new byte[] { 75},
                           new byte[] { 5,    3,  35,  1,  15,  20,  20,  23}}
        };

        /// <summary>
        /// One id letter per subgroup, with the same shape as the two tables above. No letter
        /// repeats inside a version row, so a letter alone identifies the subgroup within a
        /// version. The channel ids listed in CH_PIN_NAME and CH_PREDEF_NAME are this letter
        /// followed by a two-digit number. For example, 'A' with 12 channels gives A00 to A11, and
        /// 'M' with 5 gives M00 to M04.
        /// </summary>
        public static readonly char[][][] CONFIG_IDCH_SUBG = {
            new char[][] { new char[] {'A','N'},            // VER_1_0
                           new char[] {'L','O'},
                           new char[] {'R', 'C', 'B'},
                           new char[] {'M', 'P', 'E', 'D', 'S', 'K', 'H', 'Y'}},

            new char[][] { new char[] {'A','N'},            // VER_1_3
                           new char[] {'L','O'},
                           new char[] {'R', 'C'},
                           new char[] {'M', 'P', 'E', 'S', 'K', 'H', 'Y', 'F'}},

            new char[][] { new char[] {'A','N'},            // VER_1_4
                           new char[] {'L','O'},
                           new char[] {'R', 'C'},
                           new char[] {'M', 'P', 'E', 'D', 'S', 'K', 'H'}},

            new char[][] { new char[] {'A','N'},            // VER_2_0
                           new char[] {'L','O'},
                           new char[] {'R', 'C'},
                           new char[] {'M', 'P', 'E', 'D', 'S', 'K', 'H', 'Y', 'F'}},

            // ADAPTA NAFTA
            new char[][] { new char[] {'A','N'},            // VER_3_0 Naftero
                           new char[] {'L','O'},
                           new char[] {'C'},
                           new char[] {'M', 'P', 'E', 'D', 'S', 'K', 'H', 'T'}}
        };
        // END SubGrupos Configuracion
        #endregion

        #region Configuraciones Eventos
        public static string[] LIST_TYPE_EVT_CH = { "EVT_SCOR", "EVT_SCORBAND", "EVT_COUNT", "EVT_DATE", "EVT_RESERV", "EVT_PUBLIC" };

        //                                           scoring;  scoreband; counter;   date;     reserv;    public;
        public static byte[][] CONFIG_CANT_EVENTS_TYPE = {new byte[] {1, 8, 4, 4, 8, 10},
                                                          new byte[] {0, 0, 0, 0, 2, 10},
                                                          new byte[] {1, 8, 4, 4, 8, 10},
                                                          new byte[] {1, 8, 4, 4, 8, 10},
                                                          new byte[] {0, 0, 4, 4, 8, 10}};
        //                                             scoring;  scoreband; counter;  date;  reserv;  public;
        public static byte[] CONFIG_OFF_EVENTS_TYPE = {     0,            1,	      9,     13,     17,       25 };

        // Eventos que pueden activar alarmas
        public static byte[] CONFIG_CANT_ALARMS = {20, 4, 10, 20, 20};
        // END Eventos
        #endregion

        #region Configuraciones CAN
        public static string[] LIST_TYPE_CAN_CH = { "CAN_MASTER", "CAN_DEVICE_TXRX", "CAN_DEVICE_RX", "CAN_CHANNEL"};

        //                                             Master;  De_TxRx;  De_Rx;  Addr canales;
        public static byte[] CONFIG_CANT_CAN_TYPE = {      1,       8,      8,       58};
        //                                             Master; De_TxRx;  De_Rx;  Addr canales;
        public static byte[] CONFIG_OFF_CAN_TYPE = {       0,	       1,	   9,      17 };
        // END CAN
        #endregion

        #region Configuraciones OBD2
        public static string[] LIST_TYPE_OBD_CH = { "OBD2_MASTER", "OBD2_CHANNEL" };
        /// <summary>
        /// Counts per OBD2 sub-type, read at the same index as LIST_TYPE_OBD_CH: one master plus 29
        /// channels, which is the 30 channels that CONFIG_NCH_SUBG gives subgroup 'B'. The event,
        /// CAN, paddle-shift and motor-driver count tables follow the same pattern, and so does
        /// their sum rule.
        /// </summary>
        public static byte[] CONFIG_CANT_OBD_TYPE = { 1, 29 };
        /// <summary>
        /// Start index of each sub-type inside the subgroup's channel range. Each entry is the
        /// running sum of the counts before it: here 0, then 0+1. The other offset tables are built
        /// the same way. EVT_COUNT starts at 9 = 1+8, CAN_CHANNEL at 17 = 1+8+8, PSHF_VALVES at 5 =
        /// 1+4, and MDRV_SIM at 13 = 1+2+5+5. The event offsets come from the first count row and
        /// stay fixed, while other rows set some types to zero. Row 4, for instance, keeps
        /// EVT_COUNT at 9 even though it has no scoring entries.
        /// </summary>
        public static byte[] CONFIG_OFF_OBD_TYPE = { 0, 1 };
        // END OBD2
        #endregion

        #region Configuraciones PADDLE SHIFT
        public static string[] LIST_TYPE_SHF_CH = { "PSHF_MASTER", "PSHF_SHIFTS", "PSHF_VALVES" };

        //                                            master; shifts; valves;
        public static byte[] CONFIG_CANT_SHF_TYPE = {     1,     4,     4};
        //                                            master; shifts; valves;
        public static byte[] CONFIG_OFF_SHF_TYPE = {      0,      1,      5 };
        // END PSHIFT
        #endregion

        #region MotoDriver
        public static string[] LIST_TYPE_MDRV_CH = { "MDRV_CTRL", "MDRV_STATES", "MDRV_GEN", "MDRV_MAN", "MDRV_SIM", "MDRV_SRC" };

        //                                            ctrl; state; gen; man; sim; source
        public static byte[] CONFIG_CANT_MDRV_TYPE = {  1,    2,    5,   5,   5,   5 };
        //                                            ctrl; state;  gen;  man;  sim;  source
        public static byte[] CONFIG_OFF_MDRV_TYPE = {   0,    1,     3,    8,   13,   18 };
        // END MotoDriver
        #endregion

        #region Calibraciones Ptec (DEFAULT)

        private static readonly string[][][] CH_PREDEF_NAME = { // TaldavoR0
                                                                new string[][] { new string[] {"D00",	"Calendario",     ""},
														                          new string[] {"S00",	"Valbeza RPM",       "RPM"},
													                              new string[] {"S01",	"ValbezaRunLapTime", "seg"},
                                                                                  new string[] {"S02",	"Valbeza InitOper",   ""},
                                                                                  new string[] {"S03",	"Valbeza Beacon",     ""},
                                                                                  new string[] {"S04",	"Valbeza LapNumber",  ""},
                                                                                  new string[] {"S05",	"Valbeza Distance",   "m"},
                                                                                  new string[] {"S06",	"Valbeza LapTime",   "seg"},
                                                                                  new string[] {"S07",	"Pres.Aceite",    ""},
                                                                                  new string[] {"S08",	"Temperaturas",   ""},
                                                                                  new string[] {"S09",	"Muy Grave",      ""},
                                                                                  new string[] {"S10",	"ControlAlarmas", ""},
                                                                                  new string[] {"S11",	"Valbeza Status",     ""},
                                                                                  new string[] {"S12",	"Valbeza System",     ""},
                                                                                  new string[] {"S13",	"Valbeza LapDist",    ""},
                                                                                  new string[] {"S14",	"Valbeza LapSpeed",   ""},

                                                                                  new string[] {"C00",	"Valbeza CAN",        ""},

                                                                                  new string[] {"B00",  "Valbeza OBD2",       ""},

                                                                                  new string[] {"R00",	"Valbeza RS232 0",    ""},
                                                                                  new string[] {"R01",	"GPS Time", "seg"},
                                                                                  new string[] {"R02",	"GPS Latitude",  "º"},
                                                                                  new string[] {"R03",	"GPS Longitude", "º"},
                                                                                  new string[] {"R04",	"GPS Speed",   "km/h"},
                                                                                  new string[] {"R05",	"GPS CourseOG",  "º"},
                                                                                  new string[] {"R06",	"GPS Date", "date"},
                                                                                  new string[] {"R07",	"GPS Sats Used",  ""},
                                                                                  new string[] {"R08",	"GPS Altitude", "m"},

                                                                                  new string[] {"E00",  "Scoring",         "%"},

                                                                                  new string[] {"M00",	"Valbeza BatVolt",     "V"},
                                                                                  new string[] {"M01",	"Valbeza 3.3V Int",    "V"},
                                                                                  new string[] {"M02",	"Valbeza 5V Int",      "V"},
                                                                                  new string[] {"M03",	"Valbeza 5V Ext",      "V"},
                                                                                  new string[] {"M04",	"Valbeza StsBatInt",  ""},

                                                                                  new string[] {"P00",	"Valbeza Acel X",    "g"},
                                                                                  new string[] {"P01",	"Valbeza Acel Y",    "g"},
                                                                                  new string[] {"P02",	"Valbeza Acel Z",    "g"},

                                                                                  new string[] {"E09",	"MotorUnderLoad", "seg"},
                                                                                  new string[] {"E10",	"MotorUse", "seg"},
                                                                                  new string[] { "E11", "", "seg" },
                                                                                  new string[] { "E12", "", "seg" },

                                                                                  new string[] {"E17",	"RPM Status",       ""},
                                                                                  new string[] {"E18",	"RPM Control",      ""},
                                                                                  new string[] {"E19",	"RPM Off Alarm",    ""},
                                                                                  new string[] {"E20",	"RTC Alarm",       ""},
                                                                                  new string[] {"E21",	"LimitCalendar",     ""},
                                                                                  new string[] {"E22",	"Date Evt",     ""},

														                          new string[] {"E01",  	"1 ScorBand",    ""},
														                          new string[] {"E02",  	"2 ScorBand",    ""},
														                          new string[] {"E03",  	"3 ScorBand",    ""},
														                          new string[] {"E04",  	"4 ScorBand",    ""},
														                          new string[] {"E05",  	"5 ScorBand",    ""},
														                          new string[] {"E06",  	"6 ScorBand",    ""},
														                          new string[] {"E07",  	"7 ScorBand",    ""},
														                          new string[] {"E08",  	"8 ScorBand",    ""},

                                                                                  new string[] {"L00",	"Corte Motor",  ""},

                                                                                  new string[] {"O00",	"Led Azul",        ""},
                                                                                  new string[] {"O01",	"Led Rojo",        ""},

                                                                                  new string[] {"Y00",	"Gear",           ""},
                                                                                  new string[] {"Y01",	"RPM Limit", "RPM"},
												                                },

                                                                // TaldavoR3
                                                                new string[][] { new string[] {"S00",	"Valbeza RPM",     "RPM"},
													                              new string[] {"S01",     "ValbezaRunLapTime", "seg"},
                                                                                  new string[] {"S02",	"Valbeza InitOper", ""},
                                                                                  new string[] {"S03",	"Valbeza Beacon", ""},
                                                                                  new string[] {"S04",	"Valbeza LapNumber", ""},
                                                                                  new string[] {"S05",	"Valbeza Distance", "m"},
                                                                                  new string[] {"S06",	"Valbeza LapTime", "seg"},
                                                                                  new string[] {"S07",	"Alm Leve", ""},
                                                                                  new string[] {"S08",	"Alm Grave", ""},
                                                                                  new string[] {"S09",	"Alm MuyGrave", ""},
                                                                                  new string[] {"S10",	"ControlAlarmas", ""},
                                                                                  new string[] {"S11",	"Valbeza Status", ""},
                                                                                  new string[] {"S12",	"Valbeza System", ""},
                                                                                  new string[] {"C00",	"Valbeza CAN", ""},
                                                                                  new string[] {"M00",	"Valbeza BatVolt", "V"},
                                                                                  new string[] {"M01",	"Valbeza 3.3V Int", "V"},
                                                                                  new string[] {"M02",	"Valbeza 5V Int", "V"},
                                                                                  new string[] {"M03",	"Valbeza 5V Ext", "V"},
                                                                                  new string[] {"M04",	"Valbeza StsBatInt", ""},
                                                                                  new string[] {"P00",	"Valbeza Acel X", "g"},
                                                                                  new string[] {"P01",	"Valbeza Acel Y", "g"},
                                                                                  new string[] {"P02",	"Valbeza Acel Z", "g"},
                                                                                  new string[] {"Y00",	"Gear", ""},
                                                                                  new string[] {"Y01",	"RPM Limit", "RPM"},

                                                                                  new string[] {"F00",	"PShift Status", ""},
                                                                                  new string[] {"F01",	"Up Shift", ""},
                                                                                  new string[] {"F02",	"Down Shift", ""},
                                                                                  new string[] {"F03",	"Neutral Shift",  ""},
                                                                                  new string[] {"F04",	"Reverse Shift", ""},
                                                                                  new string[] {"F05",	"UP Valve", ""},
                                                                                  new string[] {"F06",	"Spark Cut", ""},
                                                                                  new string[] {"F07",	"DOWN Valve", ""},
                                                                                  new string[] {"F08",	"BLIP Valve", ""},
												                                },

                                                                // TaldavoR8
                                                                new string[][] { new string[] {"D00",	"Calendario", ""},
														                          new string[] {"S00",	"Valbeza RPM", "RPM"},
													                              new string[] {"S01",	"ValbezaRunLapTime", "seg"},
                                                                                  new string[] {"S02",	"Valbeza InitOper", ""},
                                                                                  new string[] {"S03",	"Valbeza Beacon", ""},
                                                                                  new string[] {"S04",	"Valbeza LapNumber", ""},
                                                                                  new string[] {"S05",	"Valbeza Distance", "m"},
                                                                                  new string[] {"S06",	"Valbeza LapTime", "seg"},
                                                                                  new string[] {"S07",	"Pres.Aceite", ""},
                                                                                  new string[] {"S08",	"Temperaturas", ""},
                                                                                  new string[] {"S09",	"Muy Grave", ""},
                                                                                  new string[] {"S10",	"ControlAlarmas", ""},
                                                                                  new string[] {"S11",	"Valbeza Status", ""},
                                                                                  new string[] {"C00",	"Valbeza CAN", ""},

                                                                                  new string[] {"R00",	"Valbeza RS232 0", ""},
                                                                                  new string[] {"R01",	"GPS Time", "seg"},
                                                                                  new string[] {"R02",	"GPS Latitude",  "º"},
                                                                                  new string[] {"R03",	"GPS Longitude", "º"},
                                                                                  new string[] {"R04",	"GPS Speed",   "km/h"},
                                                                                  new string[] {"R05",	"GPS CourseOG",  "º"},
                                                                                  new string[] {"R06",	"GPS Date", "date"},
                                                                                  new string[] {"R07",	"GPS Sats Used",  ""},
                                                                                  new string[] {"R08",	"GPS Altitude", "m"},

                                                                                  new string[] {"E00",  "Scoring",     "%"},

                                                                                  new string[] {"M00",	"Valbeza BatVolt", "V"},
                                                                                  new string[] {"M01",	"Valbeza 3.3V Int", "V"},
                                                                                  new string[] {"M02",	"Valbeza 5V Int", "V"},
                                                                                  new string[] {"M03",	"Valbeza 5V Ext", "V"},
                                                                                  new string[] {"M04",	"Valbeza StsBatInt", ""},
                                                                                  new string[] {"P00",	"Valbeza Acel X", "g"},
                                                                                  new string[] {"P01",	"Valbeza Acel Y", "g"},
                                                                                  new string[] {"P02",	"Valbeza Acel Z", "g"},

                                                                                  new string[] {"E09",	"MotorUnderLoad", "seg"},
                                                                                  new string[] {"E10",	"MotorUse", "seg"},
                                                                                  new string[] { "E11", "", "seg" },
                                                                                  new string[] { "E12", "", "seg" },

                                                                                  new string[] {"E17",	"RPM Status", ""},
                                                                                  new string[] {"E18",	"RPM Control", ""},
                                                                                  new string[] {"E19",	"RPM Off Alarm", ""},
                                                                                  new string[] {"E20",	"RTC Alarm", ""},
                                                                                  new string[] {"E21",	"LimitCalendar", ""},
                                                                                  new string[] {"E22",	"Date Evt", ""},

														                          new string[] {"E01",  	"1 ScorBand", ""},
														                          new string[] {"E02",  	"2 ScorBand", ""},
														                          new string[] {"E03",  	"3 ScorBand", ""},
														                          new string[] {"E04",  	"4 ScorBand", ""},
														                          new string[] {"E05",  	"5 ScorBand", ""},
														                          new string[] {"E06",  	"6 ScorBand", ""},
														                          new string[] {"E07",  	"7 ScorBand", ""},
														                          new string[] {"E08",  	"8 ScorBand", ""},

                                                                                  new string[] {"L00",	"Corte Motor", ""},

                                                                                  new string[] {"O01",	"Led Rojo", ""},

                                                                                  new string[] {"S12",	"BT Status", ""},
                                                                                  new string[] {"S13",	"BT VirtualPot", "%"},
                                                                                  new string[] {"S14",	"BT ChSource", ""},

                                                                                  new string[] {"O00",	"GenSignal", "%"},

                                                                                  new string[] {"H18",	"BT Cycles", ""},
                                                                                  new string[] {"H19",	"BT Time", "seg"},
                                                                                },

                                                                // TaldavoR71
                                                                new string[][] { new string[] {"D00",	"Calendario", ""},
                                                                                  new string[] {"S00",	"Valbeza RPM", "RPM"},
													                              new string[] {"S01",	"ValbezaRunLapTime", "seg"},
                                                                                  new string[] {"S02",	"Valbeza InitOper", ""},
                                                                                  new string[] {"S03",	"Valbeza Beacon", ""},
                                                                                  new string[] {"S04",	"Valbeza LapNumber", ""},
                                                                                  new string[] {"S05",	"Valbeza Distance", "m"},
                                                                                  new string[] {"S06",	"Valbeza LapTime", "seg"},
                                                                                  new string[] {"S07",	"Alm Leve", ""},
                                                                                  new string[] {"S08",	"Alm Grave", ""},
                                                                                  new string[] {"S09",	"Alm MuyGrave", ""},
                                                                                  new string[] {"S10",	"ControlAlarmas", ""},
                                                                                  new string[] {"S11",	"Valbeza Status", ""},
                                                                                  new string[] {"S12",	"Valbeza System", ""},
                                                                                  new string[] {"C00",	"Valbeza CAN", ""},

                                                                                  new string[] {"R00",	"Valbeza RS232 0", ""},
                                                                                  new string[] {"R01",	"GPS Time", "seg"},
                                                                                  new string[] {"R02",	"GPS Latitude",  "º"},
                                                                                  new string[] {"R03",	"GPS Longitude", "º"},
                                                                                  new string[] {"R04",	"GPS Speed",   "km/h"},
                                                                                  new string[] {"R05",	"GPS CourseOG",  "º"},
                                                                                  new string[] {"R06",	"GPS Date", "date"},
                                                                                  new string[] {"R07",	"GPS Sats Used",  ""},
                                                                                  new string[] {"R08",	"GPS Altitude", "m"},

                                                                                  new string[] {"E00",  "Scoring",     "%"},

                                                                                  new string[] {"M00",	"Valbeza BatVolt", "V"},
                                                                                  new string[] {"M01",	"Valbeza 3.3V Int", "V"},
                                                                                  new string[] {"M02",	"Valbeza 5V Int", "V"},
                                                                                  new string[] {"M03",	"Valbeza 5V Ext", "V"},
                                                                                  new string[] {"M04",	"Valbeza StsBatInt", ""},
                                                                                  new string[] {"P00",	"Valbeza Acel X", "g"},
                                                                                  new string[] {"P01",	"Valbeza Acel Y", "g"},
                                                                                  new string[] {"P02",	"Valbeza Acel Z", "g"},

                                                                                  new string[] {"Y00",	"Gear", ""},
                                                                                  new string[] {"Y01",	"RPM Limit", "RPM"},

                                                                                  new string[] {"F00",	"PShift Status", ""},
                                                                                  new string[] {"F01",	"Up Shift", ""},
                                                                                  new string[] {"F02",	"Down Shift", ""},
                                                                                  new string[] {"F03",	"Neutral Shift",  ""},
                                                                                  new string[] {"F04",	"Reverse Shift", ""},
                                                                                  new string[] {"F05",	"UP Valve", ""},
                                                                                  new string[] {"F06",	"Spark Cut", ""},
                                                                                  new string[] {"F07",	"DOWN Valve", ""},
                                                                                  new string[] {"F08",	"BLIP Valve", ""},
                                                },

                                                                // Taldavo_Naft_R0
                                                                new string[][] { new string[] {"D00",	"Calendario", ""},
														                              new string[] {"S00",	"Valbeza RPM", "RPM"},
                                                                                  new string[] {"S02",	"Valbeza InitOper", ""},
                                                                                  new string[] {"S07",	"Alm Leve", ""},
                                                                                  new string[] {"S08",	"Alm Grave", ""},
                                                                                  new string[] {"S09",	"Alm MuyGrave", ""},
                                                                                  new string[] {"S10",	"ControlAlarmas", ""},
                                                                                  new string[] {"S11",	"Valbeza Status", ""},
                                                                                  new string[] {"C00",	"Valbeza CAN", ""},
                                                                                  new string[] {"M00",	"Valbeza BatVolt", "V"},
                                                                                  new string[] {"M01",	"Valbeza 3.3V Int", "V"},
                                                                                  new string[] {"M02",	"Valbeza 5V Int", "V"},
                                                                                  new string[] {"M03",	"Valbeza 5V Ext", "V"},
                                                                                  new string[] {"M04",	"Valbeza StsBatInt", ""},
                                                                                  new string[] {"P00",	"Valbeza Acel X", "g"},
                                                                                  new string[] {"P01",	"Valbeza Acel Y", "g"},
                                                                                  new string[] {"P02",	"Valbeza Acel Z", "g"},

                                                                                  new string[] {"T00",	"MD Ctrl", ""},
                                                                                  new string[] {"T01",	"MT Cycles", ""},
                                                                                  new string[] {"T02",	"MD Time", "seg"},
                                                                },
        };

        #region DEFAULT PINOUT

        /// <summary>
        /// Pairs of {channel id, connector pin label}; a label with a dash such as "G4-G3" names
        /// two pins for one channel. The table covers only 22 ids: A00–A11, N00–N01, L00–L02,
        /// O00–O01, C00, R00 and B00. Both B00 and L02 map to "H2", so the pin column is not unique
        /// and a reverse lookup by pin finds two ids.
        /// </summary>
        public static readonly string[][] CH_PIN_NAME = {
                                                       new string[] {"A00", "A4"},
                                                       new string[] {"A01", "B4"},
                                                       new string[] {"A02", "C4"},
                                                       new string[] {"A03", "D4"},
                                                       new string[] {"A04", "E4"},
                                                       new string[] {"A05", "F4"},
                                                       new string[] {"A06", "A3"},
                                                       new string[] {"A07", "B3"},
                                                       new string[] {"A08", "C3"},
                                                       new string[] {"A09", "D3"},
                                                       new string[] {"A10", "E3"},
                                                       new string[] {"A11", "F3"},
                                                       new string[] {"N00", "G4-G3"},
                                                       new string[] {"N01", "H4-H3"},
                                                       new string[] {"L00", "J4"},
                                                       new string[] {"L01", "J3"},
                                                       new string[] {"O00", "K4"},
                                                       new string[] {"O01", "K3"},
                                                       new string[] {"C00", "A2-A1"},
                                                       new string[] {"R00", "D2-D1"},
                                                       new string[] {"B00", "H2"},
                                                       new string[] {"L02", "H2"},
                                                 };
        /// <summary>
        /// Ascending list of selectable sampling values, starting at 0. The element type is ushort,
        /// matching CHAdq.f_muestreo.
        /// </summary>
        public static readonly ushort[] ADQ_SAMPLING = { 0, 1, 2, 5, 10, 20, 25, 50, 100, 200};

        /// <summary>
        /// Polarity codes; the code equals its own index, so a stored value can index
        /// GRAL_CNF_POLARIDAD_STR directly.
        /// </summary>
        public static readonly byte[] GRAL_CNF_POLARIDAD = { 0, 1};
        /// <summary>
        /// Labels at the same index as GRAL_CNF_POLARIDAD: 0 gives "Bajo" and 1 gives "Alto".
        /// </summary>
        public static readonly string[] GRAL_CNF_POLARIDAD_STR = { "Bajo", "Alto"};

        /// <summary>
        /// The four comparison characters. No label array exists for them, so the character itself
        /// is what is shown and stored.
        /// </summary>
        public static readonly char[] GRAL_CNF_CMP = { '=', '!', '<', '>' };

        /// <summary>
        /// Mixed-input mode characters, with labels in MIXIN_TYPE_STR at the same index.
        /// CHMixerIN.mode is a char, the same element type as this array.
        /// </summary>
        public static readonly char[] MIXIN_TYPE = { 'A', 'T', 'L'};
        /// <summary>
        /// For example, MIXIN_TYPE[1] 'T' pairs with "Temperatura".
        /// </summary>
        public static readonly string[] MIXIN_TYPE_STR = { "Analógica", "Temperatura", "Digital"};
        /// <summary>
        /// Resistor codes 0 to 2, each equal to its index in MIXIN_RESISTOR_STR. The element type
        /// is byte, matching CHMixerIN.resistor.
        /// </summary>
        public static readonly byte[] MIXIN_RESISTOR  = {   0,          1,              2};
        /// <summary>
        /// Labels read at the same index: code 1 is "Pull-Up".
        /// </summary>
        public static readonly string[] MIXIN_RESISTOR_STR = { "Ninguno", "Pull-Up", "Pull-Down"};

        /// <summary>
        /// Pulse-input mode characters, with labels at the same index in PULSE_IN_TYPE_STR. 'L' is
        /// used here and also in MIXIN_TYPE, so a mode character means something only together with
        /// its table.
        /// </summary>
        public static readonly char[] PULSE_IN_TYPE = { 'L', 'R', 'V' };
        /// <summary>
        /// Labels read at the same index as PULSE_IN_TYPE: 'R' gives "RPM".
        /// </summary>
        public static readonly string[] PULSE_IN_TYPE_STR = { "Lógico", "RPM", "Velocidad" };

        /// <summary>
        /// PWM output modes 0 to 2; each value equals its index in PWM_OUT_TYPE_STR.
        /// </summary>
        public static readonly byte[] PWM_OUT_TYPE = { 0, 1, 2 };
        /// <summary>
        /// Labels read at the same index: 2 gives "Frecuencia".
        /// </summary>
        public static readonly string[] PWM_OUT_TYPE_STR = { "PWM", "Lógico", "Frecuencia" };

        /// <summary>
        /// Selectable RS232 bit rates. The element type is uint because 115200 is above 65535, the
        /// ushort maximum.
        /// </summary>
        public static readonly uint[] RS232_BPS = { 4800, 9600, 14400, 19200, 38400, 57600, 115200};

        /// <summary>
        /// CAN direction codes 0 and 1; each equals its index in CAN_DIR_STR.
        /// CHCANBus_SubCH.type_dir is a byte of the same kind.
        /// </summary>
        public static readonly byte[] CAN_DIR = { 0, 1};
        /// <summary>
        /// Labels read at the same index: 0 gives "Entrada".
        /// </summary>
        public static readonly string[] CAN_DIR_STR = { "Entrada", "Salida"};
        /// <summary>
        /// Byte-order codes; each equals its index in CAN_ALIGN_STR. Motorola is big-endian and
        /// Intel is little-endian in common CAN signal naming.
        /// </summary>
        public static readonly byte[] CAN_ALIGN = { 0, 1};
        /// <summary>
        /// Labels read at the same index: 1 gives "Intel".
        /// </summary>
        public static readonly string[] CAN_ALIGN_STR = { "Motorola", "Intel"};
        /// <summary>
        /// Identifier mode codes, with labels in CAN_MODE_STR. In CAN, standard frames carry 11-bit
        /// ids and extended frames carry 29-bit ids. Both fit in the uint device and mask fields of
        /// CHCANBus_SubCH.
        /// </summary>
        public static readonly byte[] CAN_MODE = { 0, 1};
        /// <summary>
        /// Labels read at the same index: 1 gives "Extendido".
        /// </summary>
        public static readonly string[] CAN_MODE_STR = { "Estandar", "Extendido"};
        /// <summary>
        /// Data-layout codes 0 to 4; each value is its index in CAN_TDATA_STR.
        /// </summary>
        public static readonly byte[] CAN_TDATA = { 0, 1, 2, 3, 4};
        /// <summary>
        /// Labels read at the same index: 3 gives "Compuesto".
        /// </summary>
        public static readonly string[] CAN_TDATA_STR = { "Simple", "Motec Set1", "Motec Set2", "Compuesto", "Secuencial"};
        /// <summary>
        /// Transmit-rate choices stored as bytes. The largest value, 100, fits in a byte.
        /// </summary>
        public static readonly byte[] CAN_TX_HZ = { 0, 1, 5, 10, 25, 50, 100};
        /// <summary>
        /// The same first seven values as CAN_TX_HZ, extended with 200, 500 and 1000. The type is
        /// ushort because 500 and 1000 exceed 255, the byte maximum. CHCANBus_SubCH.tx_rate is a
        /// ushort and can hold every value here.
        /// </summary>
        public static readonly ushort[] CAN_TX_HIGH_HZ = { 0, 1, 5, 10, 25, 50, 100, 200, 500, 1000 };
        /// <summary>
        /// CAN bus speed choices. These need ushort because 1000 does not fit in a byte.
        /// CHCANBus_Master.velocidad has the same type.
        /// </summary>
        public static readonly ushort[] CAN_BPS = { 125, 250, 500, 1000 };

        /// <summary>
        /// OBD2 protocol codes 0 to 2; each value is its index in OBD2_PROT_STR.
        /// CHOBD2_Master.protocol is a byte of the same kind.
        /// </summary>
        public static readonly byte[] OBD2_PROT = { 0, 1, 2 };
        /// <summary>
        /// Labels read at the same index: 0 gives "KW1281".
        /// </summary>
        public static readonly string[] OBD2_PROT_STR = { "KW1281", "CAN J2284", "KW2000" };
        /// <summary>
        /// Ten conversion formulas shown as text, with CHOBD2_SubCH.type_conv as a byte alongside
        /// them. The letters are terms. With the second formula and A=1, B=2, C=0.5, D=10 the
        /// result is ((1*256)+2)*0.5+10 = 139. The last two formulas use neither C nor D; they
        /// combine only A, B, A2 and B2.
        /// </summary>
        public static readonly string[] OBD2_TCONV_STR = { "(A * B * C) + D",
                                                            "[((A * 256) + B) * C] + D",
						                                    "[((B * 256) + A) * C] + D",
					                                        "A * (B - C) * D",
					                                        "B * (A - C) * D",
					                                        "(A * C) + (B * D)",
					                                        "(C * B) / A",
				                                            "[((A2 * 256) + B2) * C] + D",
                                                            "(A * 65536) + (B * 256) + A2",
					                                        "(B * 65536) + (A2 * 256) + B2"};
        
        /// <summary>
        /// Twelve default {error channel, input channel} pairs that tie H00–H11 to the twelve
        /// Mixtas inputs A00–A11, one to one by number. Each pair has the same two-string shape as
        /// CHErrores.ch_id and ch_input. Subgroup 'H' has 20 channels, so H12 to H19 get no default
        /// here.
        /// </summary>
        public static readonly string[][] ERRORS_PREDEF_CH_IN = { new string[] {"H00","A00"},
                                                                  new string[] {"H01","A01"},
			                                                      new string[] {"H02","A02"},
                                                                  new string[] {"H03","A03"},
                                                                  new string[] {"H04","A04"},
                                                                  new string[] {"H05","A05"},
                                                                  new string[] {"H06","A06"},
                                                                  new string[] {"H07","A07"},
                                                                  new string[] {"H08","A08"},
                                                                  new string[] {"H09","A09"},
                                                                  new string[] {"H10","A10"},
		                                                          new string[] {"H11","A11"}};

        /// <summary>
        /// Result-type characters for logic events, with labels in EVENT_LOGIC_RESULT_STR at the
        /// same index. CHEventLogic.result is a char of the same kind.
        /// </summary>
        public static readonly char[] EVENT_LOGIC_RESULT = { 'L', 'C', 'V', 'M' };
        /// <summary>
        /// Labels read at the same index: 'V' gives "Contador Auto-Reset".
        /// </summary>
        public static readonly string[] EVENT_LOGIC_RESULT_STR = { "Lógico", "Contador", "Contador Auto-Reset", "Matemático" };
        /// <summary>
        /// The same first four codes as EVENT_LOGIC_RESULT, in the same order, plus 'D' and 'B'. An
        /// index below 4 gives the same code in both tables.
        /// </summary>
        public static readonly char[] EVENT_LOGIC_ADV_RESULT = { 'L', 'C', 'V', 'M', 'D', 'B' };
        /// <summary>
        /// Labels read at the same index: 'D' is at index 4 and gives "Tiempo Decremental".
        /// </summary>
        public static readonly string[] EVENT_LOGIC_ADV_RESULT_STR = { "Lógico", "Contador", "Contador Auto-Reset", "Matemático", "Tiempo Decremental", "Tiempo Auto-reset" };

        /// <summary>
        /// Per-item math operator codes. Each char's numeric value equals its index, so (int)code
        /// can index EVENT_L_MATH_OP_ITEM_STR directly. Code 0 stands for no operator and has an
        /// empty label.
        /// </summary>
        public static readonly char[] EVENT_L_MATH_OP_ITEM = { '\0', '\x01', '\x02', '\x03', '\x04', '\x05', '\x06' };
        /// <summary>
        /// Labels read at the same index: '\x03' gives "*" and '\x05' gives "MOD".
        /// </summary>
        public static readonly string[] EVENT_L_MATH_OP_ITEM_STR = { "", "+", "-", "*", "/", "MOD", "AND" };
        /// <summary>
        /// Group operator codes with the same values, 0 to 6, as EVENT_L_MATH_OP_ITEM. A code alone
        /// does not say which list it belongs to: 4 means "/" as an item operator but "NAT" as a
        /// group operator.
        /// </summary>
        public static readonly char[] EVENT_L_MATH_OP_GROUP = { '\0', '\x01', '\x02', '\x03', '\x04', '\x05', '\x06' };
        /// <summary>
        /// Labels read at the same index: '\x06' gives "LPF", and 0 again means none.
        /// </summary>
        public static readonly string[] EVENT_L_MATH_OP_GROUP_STR = { "", "ABS", "MIN", "MAX", "NAT", "INT", "LPF" };

        /// <summary>
        /// System channel kinds; each value is its index in SYS_TYPE_STR.
        /// </summary>
        public static readonly byte[] SYS_TYPE = { 0, 1 };
        /// <summary>
        /// The two labels match the predefined channel names Y00 "Gear" and Y01 "RPM Limit" in
        /// CH_PREDEF_NAME.
        /// </summary>
        public static readonly string[] SYS_TYPE_STR = { "Gear", "RPM Limit" };

        /// <summary>
        /// Paddle-shift sub-types in the same order as LIST_TYPE_SHF_CH, so code 2 ("Valves") has
        /// offset 5 and count 4 in the SHF tables.
        /// </summary>
        public static readonly byte[] PSHF_TYPE = { 0, 1, 2 };
        /// <summary>
        /// Labels read at the same index as PSHF_TYPE.
        /// </summary>
        public static readonly string[] PSHF_TYPE_STR = { "Master", "Shifts", "Valves" };
        /// <summary>
        /// Master mode codes; each equals its index in PSHF_MASTER_MODE_STR.
        /// </summary>
        public static readonly byte[] PSHF_MASTER_MODE = { 0, 1 };
        /// <summary>
        /// Labels read at the same index: 1 gives "Automatico".
        /// </summary>
        public static readonly string[] PSHF_MASTER_MODE_STR = { "Ninguno", "Automatico" };
        /// <summary>
        /// Valve mode codes; each equals its index in PSHF_VALVE_MODE_STR.
        /// </summary>
        public static readonly byte[] PSHF_VALVE_MODE = { 0, 1 };
        /// <summary>
        /// Labels read at the same index: 1 gives "Close Loop".
        /// </summary>
        public static readonly string[] PSHF_VALVE_MODE_STR = { "Ninguno", "Close Loop" };
        /// <summary>
        /// Valve function codes; each equals its index in PSHF_VALVES_FUNC_STR.
        /// </summary>
        public static readonly byte[] PSHF_VALVES_FUNC = { 0, 1 };
        /// <summary>
        /// Labels read at the same index: 0 gives "Up" and 1 gives "Down".
        /// </summary>
        public static readonly string[] PSHF_VALVES_FUNC_STR = { "Up", "Down" };

        /// <summary>
        /// Allowed status codes 0 to 2. No label array goes with them.
        /// </summary>
        public static readonly byte[] BT_STS = { 0, 1, 2 };
        /// <summary>
        /// Allowed source codes 0 to 5, with no label array.
        /// </summary>
        public static readonly byte[] BT_SOURCE = { 0, 1, 2, 3, 4, 5 };
        /// <summary>
        /// Two kinds of byte array with explicit values 0 and 1, so a cast to or from byte gives
        /// these numbers.
        /// </summary>
        public enum BArray_Type { CODE = 0, CONFIG = 1 };

        /// <summary>
        /// Motor-driver sub-types, in the same order as LIST_TYPE_MDRV_CH and the MDRV count/offset
        /// tables. Code 4 ("Simulator") therefore starts at offset 13 and has 5 channels.
        /// CHMotoDriver.type is a byte of the same kind.
        /// </summary>
        public static readonly byte[] MDRV_TYPE = { 0, 1, 2, 3, 4, 5 };
        /// <summary>
        /// Labels read at the same index as MDRV_TYPE.
        /// </summary>
        public static readonly string[] MDRV_TYPE_STR = { "Control", "State", "Generator", "Manual", "Simulator", "Source" };
        /// <summary>
        /// Four control codes, as many as the condition fields in CHMotoDriver_Ctrl. No label array
        /// goes with them.
        /// </summary>
        public static readonly byte[] MDRV_CTRL = { 0, 1, 2, 3 };
        /// <summary>
        /// Simulator kind codes 0 to 3, matching the byte CHMotoDriver_Sim.type.
        /// </summary>
        public static readonly byte[] MDRV_SIM_TYPE = { 0, 1, 2, 3 };
        /// <summary>
        /// Generator kind codes 0 and 1, matching the byte CHMotoDriver_Gen.type.
        /// </summary>
        public static readonly byte[] MDRV_GEN_TYPE = { 0, 1 };
        /// <summary>
        /// Source codes 0 to 3, with no label array.
        /// </summary>
        public static readonly byte[] MDRV_SOURCE = { 0, 1, 2, 3 };
        // END Config. Ptec
        #endregion

        #endregion

        #region Estructura Configuracion
        public struct BConfig
        {
            /// <summary>
            /// Block identifier string. Like every reference field in these structs, it is null in
            /// default(BConfig).
            /// </summary>
            public string ID_Block;
            /// <summary>
            /// Block size as an unsigned 32-bit value.
            /// </summary>
            public uint tam_block;
            /// <summary>
            /// Field count kept as its own byte. The struct does not tie it to the lengths of the
            /// arrays below, so it must be kept in step by hand, and a byte limits it to 255.
            /// </summary>
            public byte n_campos;
            /// <summary>
            /// Per-field ids, with the same element type as CONFIG_ID_CMP.
            /// </summary>
            public string[] id_cmp;
            /// <summary>
            /// Per-field labels, with the same element type as CONFIG_NAME_CMP.
            /// </summary>
            public string[] name_cmp;
            /// <summary>
            /// Size of each field, one per entry of id_cmp.
            /// </summary>
            public uint[] tam_cmp;
            /// <summary>
            /// Per-field contents. Copying a BConfig copies these array references, not the arrays,
            /// so the copy and the original share their elements.
            /// </summary>
            public GroupCH[] value_cmp;
        }
        #endregion

        #region Structs Canales
        /// <summary>
        /// Only the ch_id field. Most channel structs in this file (CHMixerIN, CHOutLog, CHCANBus,
        /// CHOBD2, CHEvent, CHErrores, CHCalendar, CHAlarm, CHMotoDriver) also start with a string
        /// ch_id.
        /// </summary>
        public struct CHEmpty { public string ch_id;} // Estructura para copiar las primeras partes de los canales

        /// <summary>
        /// Descriptive data for one channel. Its id, name and unity strings have the same shape as
        /// the {id, name, unit} rows of CH_PREDEF_NAME, with an extra sub_id byte.
        /// </summary>
        public struct CHInfoAdq
        {
            /// <summary>
            /// Channel id such as "S00".
            /// </summary>
            public string id;
            /// <summary>
            /// Sub-index as a byte, 0 to 255.
            /// </summary>
            public byte sub_id;
            /// <summary>
            /// Display name; CH_PREDEF_NAME has entries whose name is an empty string, such as E11.
            /// </summary>
            public string name;
            /// <summary>
            /// Unit text such as "RPM", "V" or "seg"; it is an empty string where the predefined
            /// table gives no unit.
            /// </summary>
            public string unity;
        };

        /// <summary>
        /// Settings for one mixed input, covering mode, polarity, pull resistor and a table of
        /// float rows.
        /// </summary>
        public struct CHMixerIN
        {
            /// <summary>
            /// Channel id, for example one of A00 to A11.
            /// </summary>
            public string ch_id;
            /// <summary>
            /// One of the characters in MIXIN_TYPE.
            /// </summary>
            public char mode;
            /// <summary>
            /// One of the GRAL_CNF_POLARIDAD codes.
            /// </summary>
            public byte polaridad;
            /// <summary>
            /// One of the MIXIN_RESISTOR codes.
            /// </summary>
            public byte resistor;
            /// <summary>
            /// Row count stored separately from tabla.Length. Nothing in the struct keeps the two
            /// equal.
            /// </summary>
            public byte n_tabla;
            /// <summary>
            /// Jagged array, so each row can have its own length. It is null in a
            /// default-constructed value.
            /// </summary>
            public float[][] tabla;
        };

        /// <summary>
        /// Settings for one logic output: its id, a referenced channel and a polarity.
        /// </summary>
        public struct CHOutLog
        {
            /// <summary>
            /// Output channel id.
            /// </summary>
            public string ch_id;
            /// <summary>
            /// Id of another channel that this output refers to.
            /// </summary>
            public string ch_ref;
            /// <summary>
            /// One of the GRAL_CNF_POLARIDAD codes.
            /// </summary>
            public byte polarity;
        };

        /// <summary>
        /// One acquisition channel entry, with id, name, type tag and sampling value.
        /// </summary>
        public struct CHAdq
        {
            /// <summary>
            /// Channel id.
            /// </summary>
            public string id;
            /// <summary>
            /// Display name.
            /// </summary>
            public string name;
            /// <summary>
            /// Type tag as a string, of the same kind as the entries of LIST_TYPE_CH.
            /// </summary>
            public string type_ch;
            /// <summary>
            /// ushort, the same type as the ADQ_SAMPLING entries.
            /// </summary>
            public ushort f_muestreo;
        };

        /// <summary>
        /// Header of one CAN channel. The type char chooses nothing by itself here, and config is
        /// typed as object.
        /// </summary>
        public struct CHCANBus
        {
            /// <summary>
            /// Channel id, one of the 75 'C' channels.
            /// </summary>
            public string ch_id;
            /// <summary>
            /// Kind character.
            /// </summary>
            public char type;
            /// <summary>
            /// Size value stored as a ushort, 0 to 65535.
            /// </summary>
            public ushort tam_cnf;
            /// <summary>
            /// Holds any value. A struct stored here is boxed as a copy. Reading it back needs a
            /// cast, which unboxes another copy, so changes to that copy are lost unless it is
            /// assigned back to config.
            /// </summary>
            public object config;
        }

        /// <summary>
        /// One list of signals taken from a CAN message.
        /// </summary>
        public struct CHCANBus_SubCHList
        {
            /// <summary>
            /// Offset as a ushort.
            /// </summary>
            public ushort offset;
            /// <summary>
            /// Sub-identifier as a ushort.
            /// </summary>
            public ushort sub_id;
            /// <summary>
            /// 16-bit mask.
            /// </summary>
            public ushort mask;
            /// <summary>
            /// Entry count kept apart from lst_ch.Length, with a byte range of 0 to 255.
            /// </summary>
            public byte n_ch;
            /// <summary>
            /// Signal entries. The array is shared, not copied, when the struct is copied.
            /// </summary>
            public CHCANBus_SID[] lst_ch;
        }
        
        /// <summary>
        /// One signal inside a CAN payload: its target channel, position, mask and scale terms.
        /// </summary>
        public struct CHCANBus_SID
        {
            /// <summary>
            /// Id of the channel that receives the value.
            /// </summary>
            public string ch_in;
            /// <summary>
            /// Length as a byte.
            /// </summary>
            public byte length;
            /// <summary>
            /// Position as a byte.
            /// </summary>
            public byte offset;
            /// <summary>
            /// 16-bit mask.
            /// </summary>
            public ushort mask;
            /// <summary>
            /// Signed 16-bit scale term, -32768 to 32767.
            /// </summary>
            public short multiplier;
            /// <summary>
            /// Signed 16-bit term. It is stored as-is and the struct does not check it.
            /// </summary>
            public short divisor;
            /// <summary>
            /// Signed 16-bit term.
            /// </summary>
            public short adder;
        }

        /// <summary>
        /// Its only field is a ushort speed, the same type as the CAN_BPS choices.
        /// </summary>
        public struct CHCANBus_Master { public ushort velocidad;} // Estructura para acceder al Master del CHBus
        
        /// <summary>
        /// Settings for one CAN device or channel entry: direction, id mode, id and mask, layout,
        /// byte order, timing and signal lists.
        /// </summary>
        public struct CHCANBus_SubCH
        {   public byte type_dir;
            /// <summary>
            /// One of the CAN_MODE codes.
            /// </summary>
            public byte modo;
            /// <summary>
            /// Message identifier. A uint holds both 11-bit and 29-bit CAN ids.
            /// </summary>
            public uint device;
            /// <summary>
            /// Identifier mask, with the same width as device.
            /// </summary>
            public uint mask;
            /// <summary>
            /// One of the CAN_TDATA codes.
            /// </summary>
            public byte type;
            /// <summary>
            /// One of the CAN_ALIGN codes.
            /// </summary>
            public byte align;
            /// <summary>
            /// Timeout as a ushort.
            /// </summary>
            public ushort timeout;
            /// <summary>
            /// ushort, so it can hold every CAN_TX_HIGH_HZ value, including 1000.
            /// </summary>
            public ushort tx_rate;
            /// <summary>
            /// Count kept apart from ch_list.Length.
            /// </summary>
            public byte cant_list;
            /// <summary>
            /// Signal lists, each a CHCANBus_SubCHList.
            /// </summary>
            public CHCANBus_SubCHList[] ch_list;
        }

        /// <summary>
        /// One monitored CAN frame: timestamp, status, identifier, length and payload bytes.
        /// </summary>
        public struct CHCANBusMon
        {
            /// <summary>
            /// Time stamp as a uint.
            /// </summary>
            public uint time;
            /// <summary>
            /// Status byte.
            /// </summary>
            public byte status;
            /// <summary>
            /// Frame identifier, wide enough for extended ids.
            /// </summary>
            public uint id;
            /// <summary>
            /// Length byte stored next to data. Classic CAN frames carry at most 8 data bytes.
            /// </summary>
            public byte len;
            /// <summary>
            /// Payload bytes; null in a default value.
            /// </summary>
            public byte[] data;
        }

        /// <summary>
        /// Header of one OBD2 channel, with the same layout as CHCANBus: id, kind character, ushort
        /// size and an object config that is boxed and unboxed as copies.
        /// </summary>
        public struct CHOBD2
        {
            /// <summary>
            /// Channel id, one of the 'B' channels.
            /// </summary>
            public string ch_id;
            /// <summary>
            /// Kind character.
            /// </summary>
            public char type;
            /// <summary>
            /// Size as a ushort.
            /// </summary>
            public ushort tam_cnf;
            /// <summary>
            /// Object-typed settings. A cast back to a struct type yields a copy.
            /// </summary>
            public object config;
        }
        
        /// <summary>
        /// OBD2 master settings. A protocol code is followed by its own size and object config, so
        /// one more boxed level sits inside CHOBD2.config.
        /// </summary>
        public struct CHOBD2_Master
        { 
            /// <summary>
            /// One of the OBD2_PROT codes.
            /// </summary>
            public byte protocol;
            /// <summary>
            /// Size as a ushort.
            /// </summary>
            public ushort tam_cnf;
            /// <summary>
            /// Object-typed protocol settings.
            /// </summary>
            public object config;
        }

        /// <summary>
        /// Settings for one OBD2 value: timeout, parameter id, formula choice and two float terms.
        /// </summary>
        public struct CHOBD2_SubCH
        {
            /// <summary>
            /// Timeout as a ushort.
            /// </summary>
            public ushort timeout;
            /// <summary>
            /// Parameter id as a ushort.
            /// </summary>
            public ushort pid;
            /// <summary>
            /// Byte, with OBD2_TCONV_STR listing ten formulas.
            /// </summary>
            public byte type_conv;
            /// <summary>
            /// Float term that shares its letter with the C in the formula texts.
            /// </summary>
            public float aux_c;
            /// <summary>
            /// Float term that shares its letter with the D in the formula texts.
            /// </summary>
            public float aux_d;
        }

        /// <summary>
        /// Only a byte array, which is null in a default value.
        /// </summary>
        public struct CHOBD2_KW1281 { public byte[] bloques; }

        /// <summary>
        /// One event channel. It holds a condition character, a size, raw bytes and an object
        /// field.
        /// </summary>
        public struct CHEvent
        {
            /// <summary>
            /// Event channel id, one of the 'E' channels.
            /// </summary>
            public string ch_id;
            /// <summary>
            /// Condition character.
            /// </summary>
            public char condicion;
            /// <summary>
            /// Size as a ushort.
            /// </summary>
            public ushort tam_str;
            /// <summary>
            /// Raw bytes.
            /// </summary>
            public byte[] buf;
            /// <summary>
            /// Object-typed payload, with the same boxing rules as the other config fields.
            /// </summary>
            public Object str;
        }

        /// <summary>
        /// Score evaluation: one input channel and value compared by a character, plus a list of
        /// weighted bands.
        /// </summary>
        public struct CHEventEval
        {
            /// <summary>
            /// Input channel id.
            /// </summary>
            public string ch_in;
            /// <summary>
            /// Input value as a float.
            /// </summary>
            public float value_in;
            /// <summary>
            /// Comparison character, of the same char type as GRAL_CNF_CMP.
            /// </summary>
            public char type_cmp;
            /// <summary>
            /// Band count stored apart from bandas.Length.
            /// </summary>
            public byte n_band;
            /// <summary>
            /// Band entries.
            /// </summary>
            public CHEventEvalBand[] bandas;
        }
        /// <summary>
        /// One band, with a weight, a limit and an output channel.
        /// </summary>
        public struct CHEventEvalBand
        {
            /// <summary>
            /// Weight as a float.
            /// </summary>
            public float peso;
            /// <summary>
            /// Limit as a float.
            /// </summary>
            public float limite;
            /// <summary>
            /// Output channel id. CH_PREDEF_NAME lists E01 to E08 as "ScorBand" channels, which
            /// matches the 8 scoreband slots in CONFIG_CANT_EVENTS_TYPE.
            /// </summary>
            public string ch_out;
        }

        /// <summary>
        /// Logic event: a result kind and a jagged table of operations.
        /// </summary>
        public struct CHEventLogic
        {
            /// <summary>
            /// One of the EVENT_LOGIC_RESULT or EVENT_LOGIC_ADV_RESULT characters.
            /// </summary>
            public char result;
            /// <summary>
            /// Count stored apart from oper.Length.
            /// </summary>
            public byte n_oper;
            /// <summary>
            /// Jagged array, so each inner array can have a different number of operations.
            /// </summary>
            public CHEventLogicOper[][] oper;
        }
        /// <summary>
        /// One operation: two operands, a comparison, a value, a time and two operator codes.
        /// </summary>
        public struct CHEventLogicOper
        {
            /// <summary>
            /// First operand channel id.
            /// </summary>
            public string ch_oper_1;
            /// <summary>
            /// Second operand channel id.
            /// </summary>
            public string ch_oper_2;
            /// <summary>
            /// Comparison character.
            /// </summary>
            public char type_comp;
            /// <summary>
            /// Float compared against.
            /// </summary>
            public float value_2;
            /// <summary>
            /// Time as a ushort.
            /// </summary>
            public ushort time;
            /// <summary>
            /// Operator char with values 0 to 6, the same code set as EVENT_L_MATH_OP_GROUP.
            /// </summary>
            public char group_operh;
            /// <summary>
            /// Operator char with values 0 to 6, the same code set as EVENT_L_MATH_OP_ITEM.
            /// </summary>
            public char item_operl;
        }

        /// <summary>
        /// Error channel: the watched input, a byte limit and a low/high pair.
        /// </summary>
        public struct CHErrores
        {
            /// <summary>
            /// Error channel id, such as H00 in ERRORS_PREDEF_CH_IN.
            /// </summary>
            public string ch_id;
            /// <summary>
            /// Watched input, such as A00, the partner of H00 in that table.
            /// </summary>
            public string ch_input;
            /// <summary>
            /// Limit as a byte, 0 to 255.
            /// </summary>
            public byte limit;
            /// <summary>
            /// Low float bound.
            /// </summary>
            public float low_value;
            /// <summary>
            /// High float bound. The struct does not require it to be above low_value.
            /// </summary>
            public float high_value;
        }

        /// <summary>
        /// Calendar channel: an input compared by a character and value, plus a list of dates.
        /// </summary>
        public struct CHCalendar
        {
            /// <summary>
            /// Calendar channel id, such as D00.
            /// </summary>
            public string ch_id;
            /// <summary>
            /// Input channel id.
            /// </summary>
            public string ch_input;
            /// <summary>
            /// Comparison character.
            /// </summary>
            public char type_comp;
            /// <summary>
            /// Value compared against.
            /// </summary>
            public float value_in;
            /// <summary>
            /// Count stored apart from dias.Length.
            /// </summary>
            public byte n_date;
            /// <summary>
            /// Date entries.
            /// </summary>
            public CHCalendarDate[] dias;
        }
        /// <summary>
        /// One calendar entry: a date, a kind byte and a time.
        /// </summary>
        public struct CHCalendarDate
        {
            /// <summary>
            /// DateTime is a value type; an unset field holds default(DateTime), its minimum value.
            /// </summary>
            public DateTime fecha;
            /// <summary>
            /// Kind byte.
            /// </summary>
            public byte tipo;
            /// <summary>
            /// Time as a ushort.
            /// </summary>
            public ushort time;
        }
        /// <summary>
        /// Monitored calendar state: a date, a value and two ushort times.
        /// </summary>
        public struct CHCalendarMon
        {
            /// <summary>
            /// DateTime value.
            /// </summary>
            public DateTime fecha;
            /// <summary>
            /// Float value.
            /// </summary>
            public float value;
            /// <summary>
            /// ushort time.
            /// </summary>
            public ushort time_set;
            /// <summary>
            /// ushort time.
            /// </summary>
            public ushort avail_time;
        }

        /// <summary>
        /// Alarm channel: an input, a reference channel, a type byte and a list of items.
        /// </summary>
        public struct CHAlarm
        {
            /// <summary>
            /// Alarm channel id, one of the 'K' channels.
            /// </summary>
            public string ch_id;
            /// <summary>
            /// Input channel id.
            /// </summary>
            public string ch_input;
            /// <summary>
            /// Reference channel id.
            /// </summary>
            public string ch_ref;
            /// <summary>
            /// Type byte.
            /// </summary>
            public byte type;
            /// <summary>
            /// Count stored apart from items.Length.
            /// </summary>
            public byte nitems;
            /// <summary>
            /// Alarm items.
            /// </summary>
            public CHAlarmItem[] items;
        }
        /// <summary>
        /// One alarm item. Activation and deactivation each have their own value and time, so the
        /// two thresholds can differ.
        /// </summary>
        public struct CHAlarmItem
        {
            /// <summary>
            /// Mode byte.
            /// </summary>
            public byte mode;
            /// <summary>
            /// Reference float.
            /// </summary>
            public float vref;
            /// <summary>
            /// Value used for activation.
            /// </summary>
            public float vcomp_act;
            /// <summary>
            /// Value used for deactivation.
            /// </summary>
            public float vcomp_deact;
            /// <summary>
            /// ushort time tied to activation.
            /// </summary>
            public ushort tcomp_act;
            /// <summary>
            /// ushort time tied to deactivation.
            /// </summary>
            public ushort tcomp_deact;
        }

        /// <summary>
        /// Motor-driver channel header. It has the same shape as CHCANBus, but tam_cnf is a byte
        /// here, not a ushort.
        /// </summary>
        public struct CHMotoDriver
        {
            /// <summary>
            /// Channel id, one of the 'T' channels.
            /// </summary>
            public string ch_id;
            /// <summary>
            /// One of the MDRV_TYPE codes.
            /// </summary>
            public byte type;
            /// <summary>
            /// Byte size, 0 to 255.
            /// </summary>
            public byte tam_cnf;
            /// <summary>
            /// Object-typed settings, with the same copy-on-unbox behaviour.
            /// </summary>
            public object config;
        }

        /// <summary>
        /// Four conditions, one each for start, pause, stop and emergency.
        /// </summary>
        public struct CHMotoDriver_Ctrl
        {
            /// <summary>
            /// Condition for start.
            /// </summary>
            public CHMotoDriver_Condition start;
            /// <summary>
            /// Condition for pause.
            /// </summary>
            public CHMotoDriver_Condition pause;
            /// <summary>
            /// Condition for stop.
            /// </summary>
            public CHMotoDriver_Condition stop;
            /// <summary>
            /// Condition for emergency.
            /// </summary>
            public CHMotoDriver_Condition emergency;
        }
        /// <summary>
        /// Generator settings: a kind and a float range.
        /// </summary>
        public struct CHMotoDriver_Gen
        {
            /// <summary>
            /// One of the MDRV_GEN_TYPE codes.
            /// </summary>
            public byte type;
            /// <summary>
            /// Lower float bound.
            /// </summary>
            public float min;
            /// <summary>
            /// Upper float bound; the struct does not check its order against min.
            /// </summary>
            public float max;
        }
        /// <summary>
        /// Simulator settings: a kind, a source channel and two calibration points.
        /// </summary>
        public struct CHMotoDriver_Sim
        {
            /// <summary>
            /// One of the MDRV_SIM_TYPE codes.
            /// </summary>
            public byte type;
            /// <summary>
            /// Source channel id.
            /// </summary>
            public string ch_source;

            /// <summary>
            /// First calibration point, as a reference and value pair.
            /// </summary>
            public CHMotodriver_Calib calib_init;
            /// <summary>
            /// Second calibration point.
            /// </summary>
            public CHMotodriver_Calib calib_end;
        }

        /// <summary>
        /// Three channel ids: reference, generator and manual.
        /// </summary>
        public struct CHMotoDriver_Source
        {
            /// <summary>
            /// Reference channel id.
            /// </summary>
            public string ch_ref;
            /// <summary>
            /// Generator channel id.
            /// </summary>
            public string ch_gen;
            /// <summary>
            /// Manual channel id.
            /// </summary>
            public string ch_man;
        }

        /// <summary>
        /// The same three ids as CHMotoDriver_Source plus ch_source.
        /// </summary>
        public struct CHMotoDriver_SimRefs
        {
            /// <summary>
            /// Reference channel id.
            /// </summary>
            public string ch_ref;
            /// <summary>
            /// Generator channel id.
            /// </summary>
            public string ch_gen;
            /// <summary>
            /// Manual channel id.
            /// </summary>
            public string ch_man;
            /// <summary>
            /// Source channel id.
            /// </summary>
            public string ch_source;
        }

        /// <summary>
        /// One calibration point, a reference and value pair of floats.
        /// </summary>
        public struct CHMotodriver_Calib
        {
            /// <summary>
            /// Reference float.
            /// </summary>
            public float reference;
            /// <summary>
            /// Value float.
            /// </summary>
            public float value;
        }

        /// <summary>
        /// One condition: a channel, a value and a comparison character.
        /// </summary>
        public struct CHMotoDriver_Condition
        {
            /// <summary>
            /// Channel id tested.
            /// </summary>
            public string ch;
            /// <summary>
            /// Value compared against.
            /// </summary>
            public float value;
            /// <summary>
            /// Comparison character, of the same char type as GRAL_CNF_CMP.
            /// </summary>
            public char type_cmp;
        }
        #endregion
    }
}
