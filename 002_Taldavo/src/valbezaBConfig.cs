using System;
using System.Runtime.InteropServices;
using System.Windows.Forms;

namespace Taldavo
{
    // ------------------------------------------------------------------------
    public partial class valbezaBConfig : ICloneable
    {
        #region Declaraciones y Constantes

        /// <summary>
        /// Each top-level CONFIG_* index below (ENTRADAS 0, SALIDAS 1, COMUNICACION 2, PROPIOS 3)
        /// must stay under this count. Adding a fourth-level family means raising it.
        /// </summary>
        public const byte CANT_CONFIG_CAMPOS = 4;               // Número de columnas en la matriz de configuración

        public const string TYPE_CH_MIXER_IN = "MIXER_IN";      // Tipo de canal mezclador análogico/digital
        public const string TYPE_CH_COUNT = "COUNT";            // Tipo de contador
        public const string TYPE_CH_LOGICOS = "LOGICOS";        // Tipo de canal lógico
        public const string TYPE_CH_PWM = "PWM";                // Tipo de salida modulada
        public const string TYPE_CH_RS232 = "RS232";            // Tipo de canales de comunicación RS232
        public const string TYPE_CH_CAN = "CAN";                // Tipo de canales de comunicación CANBus
        public const string TYPE_CH_OBD = "OBD2";               // Tipo de canales de comunicación OBD
        public const string TYPE_CH_MONITOR = "MONITOR";        // Tipo de canales para monitor
        public const string TYPE_CH_PERIPHERICAL = "PERIPHER";  // Tipo de canales de los periféricos
        public const string TYPE_CH_EVENTOS = "EVENTOS";        // Tipo de canales de eventos
        public const string TYPE_CH_DATE = "DATE";              // Tipo de canales de fecha/hora
        public const string TYPE_CH_SPECIAL = "SPECIAL";        // Tipo de canales especiales (V1.3D o superior)
        public const string TYPE_CH_ALARM = "CHALARM";          // Tipo de canal de alarmas (V1.3D o superior)
        public const string TYPE_CH_ERRORS = "ERRORES";         // Tipo de canal de errores (V1.3F o superior)
        public const string TYPE_CH_SYSTEM = "SYSTEM";           // Tipo de canal de sistema (V1.5D o superior)
        public const string TYPE_CH_PSHIFT = "PSHIFT";           // Tipo de canal de pneumatic shifter (V1.7B o superior)
        public const string TYPE_CH_MDRIVER = "MDRIVER";        // Tipo de canal de MD (V1.9A o superior)
        /// <summary>
        /// The top-level indices and the sub-indices share numbering. CONFIG_ENTRADAS and
        /// CONFIG_ENTRADAS_MIX_IN are both 0 but address different levels of the matrix, so an
        /// index must be used only at its own level.
        /// </summary>
        public const byte CONFIG_ENTRADAS = 0;                  // Indice en matriz para canales de entrada físicos
        public const byte CONFIG_ENTRADAS_MIX_IN = 0;           // Indice en matriz de canales de entradas mezclador análogico/digital
        public const byte CONFIG_ENTRADAS_PULSE = 1;            // Indice en matriz de canales de entradas de pulsación
        public const byte CONFIG_SALIDAS = 1;                   // Indice en matriz para canales de salida
        public const byte CONFIG_SALIDAS_LOG = 0;               // Indice en matriz de canales de salidas lógicas
        public const byte CONFIG_SALIDAS_PWM = 1;               // Indice en matriz de canales de salidas PWM
        public const byte CONFIG_COMUNICACION = 2;              // Indice en matriz para canales de comunicación
        public const byte CONFIG_COMUNICACION_RS232 = 0;        // Indice en matriz de canales RS232
        public const byte CONFIG_COMUNICACION_CAN = 1;          // Indice en matriz de canales CANBUS
        public const byte CONFIG_COMUNICACION_OBD2 = 2;         // Indice en matriz de canales OBD
        /// <summary>
        /// The sub-indices of CONFIG_PROPIOS run 0..9 without gaps. A new own-channel family should
        /// take the next free number.
        /// </summary>
        public const byte CONFIG_PROPIOS = 3;                   // Indice en matriz para canales propios del derkp
        public const byte CONFIG_PROPIOS_MON = 0;               // Indice en matriz de canales del monitor
        public const byte CONFIG_PROPIOS_PER = 1;               // Indice en matriz de canales del los perifericos
        public const byte CONFIG_PROPIOS_EVT = 2;               // Indice en matriz de canales de eventos
        public const byte CONFIG_PROPIOS_DATE = 3;              // Indice en matriz de canales de fecha
        public const byte CONFIG_PROPIOS_SPE = 4;               // Indice en matriz de canales especiales
        public const byte CONFIG_PROPIOS_ALARM = 5;             // Indice en matriz de canales de alarmas
        public const byte CONFIG_PROPIOS_ERR = 6;               // Indice en matriz de canales de errores
        public const byte CONFIG_PROPIOS_SYS = 7;               // Indice en matriz de canales de sistema
        public const byte CONFIG_PROPIOS_PSHIFT = 8;            // Indice en matriz de canales de pshifter
        public const byte CONFIG_PROPIOS_MDRIVER = 9;           // Indice en matriz de canales de MDriver
        /// <summary>
        /// The initial letters must match the first character of the ID_CH_* strings further down.
        /// For example, 'S' leads "S00" and 'R' leads "R01". Changing a letter breaks the match
        /// with those ids.
        /// </summary>
        public const char CHAR_ID_CH_IN_MINX = 'A';             // Inicial del canal de entrada mixer/IN (y modelo)
        public const char CHAR_ID_CH_IN_DIG = 'N';              // Inicial del canal de entrada lógico/OUT
        public const char CHAR_ID_CH_OUT_LOG = 'L';             // Inicial del canal de salida lógica
        public const char CHAR_ID_CH_OUT_PULSE = 'O';           // Inicial del canal de salida modulación
        public const char CHAR_ID_CH_RS232 = 'R';               // Inicial del canal de comunicación RS232
        public const char CHAR_ID_CH_CAN = 'C';                 // Inicial del canal de comunicación CAN
        public const char CHAR_ID_CH_OBD = 'B';                 // Inicial del canal de comunicación OBD
        public const char CHAR_ID_CH_MONITOR = 'M';             // Inicial del canal de monitor
        public const char CHAR_ID_CH_PER = 'P';                 // Inicial del canal de periferico
        public const char CHAR_ID_CH_EVENT = 'E';               // Inicial del canal de eventos
        public const char CHAR_ID_CH_DATE = 'D';                // Inicial del canal de fecha
        public const char CHAR_ID_CH_SPECIAL = 'S';             // Inicial del canal especial
        public const char CHAR_ID_CH_ALARM = 'K';               // Inicial del canal de alarmas
        public const char CHAR_ID_CH_DIAG = 'H';                // Inicial del canal de errores
        public const char CHAR_ID_CH_SYSTEM = 'Y';              // Inicial del canal de sistema
        public const char CHAR_ID_CH_PSHIFT = 'F';              // Inicial del canal de Pneumatic Shifter
        public const char CHAR_ID_CH_MDRIVER = 'T';             // Inicial del canal de MDriver
        /// <summary>
        /// The CAN block layout in bytes is: master at 0 (1 byte), then TX/RX groups at 1..8, then
        /// RX groups at 9..16, then Id channels from 17 (58 bytes). 17 + 58 = 75 =
        /// CONFIG_CANT_CANS, so these offsets and the CONFIG_CANT_CAN_* sizes must be changed
        /// together.
        /// </summary>
        public const byte CONFIG_OFF_CAN_MASTER = 0;            // Offset de definición de canal master CAN
        public const byte CONFIG_OFF_CAN_SUBID = 1;             // Offset de definición de grupos de Id. en canal master CAN (de 1 a 8)
        /// <summary>
        /// This has the same value as CONFIG_OFF_CAN_SUBID. The 16 group bytes begin with the 8
        /// TX/RX ones, so both offsets point to the same byte.
        /// </summary>
        public const byte CONFIG_OFF_CAN_SUBID_RXTX = 1;        // Offset de definición de grupos de Id. en canal master CAN (de 1 a 8)
        public const byte CONFIG_OFF_CAN_SUBID_RX = 9;          // Offset de definición de grupos de Id. en canal master CAN (de 9 a 16)
        public const byte CONFIG_OFF_CAN_CH_ID = 17;            // Offset de definición de canales Can Id.
        /// <summary>
        /// The OBD layout is master 1 byte plus subchannel from 1. 1 + 29 = 30 = CONFIG_CANT_OBDS.
        /// </summary>
        public const byte CONFIG_OFF_OBD_MASTER = 0;            // Offset de definición de canal OBD master
        public const byte CONFIG_OFF_OBD_SUBCH = 1;             // Offset del primer parámetro de subcanal OBD (tamaño 10 Bytes cada uno)
        /// <summary>
        /// The event layout is scoring 0 (1), bands 1..8 (8), time 9..12 (4), calendar 13..16 (4),
        /// reserved 17..24 (8) and public 25..34 (10). The total is 35 = CONFIG_CANT_EVTS. Each
        /// offset is the previous offset plus its size.
        /// </summary>
        public const byte CONFIG_OFF_EVT_SCORING = 0;           // Offset de definición de canal Scoring
        public const byte CONFIG_OFF_EVT_SCOR_BAND = 1;         // Offset de definición de bandas de canal Scoring
        public const byte CONFIG_OFF_EVT_TIME = 9;              // Offset de definición de canal contador tiempo
        public const byte CONFIG_OFF_EVT_CALENDAR = 13;         // Offset de definición de canal contador fecha
        public const byte CONFIG_OFF_EVT_RSV = 17;              // Offset de definición de canal eventos reservados
        public const byte CONFIG_OFF_EVT_PUBLIC = 25;              // Offset de definición de canal eventos públicos
        public const byte CONFIG_OFF_SYS_GEAR = 0;              // Offset de definición de canal GEAR
        public const byte CONFIG_OFF_SYS_RPM_LIMIT = 1;         // Offset de definición de canal RPM_Limit
        /// <summary>
        /// The pshifter layout is master 0 (1), shifts 1..4 (4) and valves 5..8 (4). 1 + 4 + 4 = 9
        /// = CONFIG_CANT_PSHFS.
        /// </summary>
        public const byte CONFIG_OFF_SHF_MASTER = 0;            // Offset de definición de canal pshifter master
        public const byte CONFIG_OFF_SHF_SHIFTS = 1;            // Offset de definición de canales shift
        public const byte CONFIG_OFF_SHF_VALVES = 5;            // Offset de definición de canales valve
        /// <summary>
        /// The MDriver layout is ctrl 0 (1), state 1..2 (2), gen 3..7, man 8..12, sim 13..17 and
        /// source 18..22 (5 each). The total is 23 = CONFIG_CANT_MDRIVER.
        /// </summary>
        public const byte CONFIG_OFF_MDRV_CTRL = 0;             // Offset de definición de canal control
        public const byte CONFIG_OFF_MDRV_STATE = 1;            // Offset de definición de canal estados
        public const byte CONFIG_OFF_MDRV_GEN = 3;              // Offset de definición de canal generador
        public const byte CONFIG_OFF_MDRV_MAN = 8;              // Offset de definición de canal manual
        public const byte CONFIG_OFF_MDRV_SIM = 13;             // Offset de definición de canal señales de control
        public const byte CONFIG_OFF_MDRV_SOURCE = 18;          // Offset de definición de canal señales de fuente
        public const byte CONFIG_CANT_CAN_MASTER = 1;           // Cantidad de bytes de configuración por el canal master CAN
        /// <summary>
        /// 16 is the sum of CONFIG_CANT_CAN_SUBID_RXTX (8) and CONFIG_CANT_CAN_SUBID_RX (8).
        /// </summary>
        public const byte CONFIG_CANT_CAN_SUBID = 16;           // Cantidad de bytes de configuración por cada grupo de Id.
        public const byte CONFIG_CANT_CAN_SUBID_RXTX = 8;       // Cantidad de bytes de configuración por cada grupo de Id. TX/RX
        public const byte CONFIG_CANT_CAN_SUBID_RX = 8;         // Cantidad de bytes de configuración por cada grupo de Id. RX
        public const byte CONFIG_CANT_CAN_CH_ID = 58;           // Cantidad de bytes de configuración por canal de Id.
        public const byte CONFIG_CANT_CANS = 75;                // Cantidad de bytes de configuración por canales CAN
        public const byte CONFIG_CANT_OBD_MASTER = 1;           // Cantidad de bytes de configuración por el canal master OBD2
        public const byte CONFIG_CANT_OBD_SUBCH = 29;           // Cantidad de bytes de configuración por cada subcanal OBD
        public const byte CONFIG_CANT_OBDS = 30;                // Cantidad de bytes de configuración por canales OBD2
        public const byte CONFIG_CANT_EVT_SCORING = 1;          // Cantidad de bytes de configuración por el canal scoring
        public const byte CONFIG_CANT_EVT_SCOR_BAND = 8;        // Cantidad de bytes de configuración por banda scoring
        public const byte CONFIG_CANT_EVT_TIME = 4;             // Cantidad de bytes de configuración por canal contador tiempo
        public const byte CONFIG_CANT_EVT_CALENDAR = 4;         // Cantidad de bytes de configuración por canal contador fecha
        public const byte CONFIG_CANT_EVT_RESERV = 8;           // Cantidad de bytes de configuración por canal eventos reservados
        public const byte CONFIG_CANT_EVT_PUBLIC = 10;          // Cantidad de bytes de configuración por canal eventos públicos
        public const byte CONFIG_CANT_EVTS = 35;                // Cantidad de bytes de configuración por canales eventos
        public const byte CONFIG_CANT_MIX_IN = 12;              // Cantidad de bytes de configuración por canales mixer in
        /// <summary>
        /// 20 is CONFIG_CANT_DIAG_MIN_IN (12) plus CONFIG_CANT_DIAG_GRAL (8). The generic part
        /// starts right after the MIX_IN part, at offset 12.
        /// </summary>
        public const byte CONFIG_CANT_DIAG = 20;                // Cantidad de bytes de configuración por canal alarmas/errores
        public const byte CONFIG_CANT_DIAG_MIN_IN = 12;         // Cantidad de bytes de configuración por canal alarmas/errores per MIX_IN
        public const byte CONFIG_CANT_DIAG_GRAL = 8;            // Cantidad de bytes de configuración por canal alarmas/errores genérico
        /// <summary>
        /// This is defined from the MIX_IN size, so resizing the MIX_IN part moves the generic part
        /// with it.
        /// </summary>
        public const byte CONFIG_OFF_DIAG_GRAL = CONFIG_CANT_DIAG_MIN_IN;         // Offset en canal alarmas/errores de elementos genéricos
        public const byte CONFIG_CANT_PSHF_MASTER =1;           // Cantidad de bytes de configuración por canal pshifter master
        public const byte CONFIG_CANT_PSHF_SHIFTS = 4;          // Cantidad de bytes de configuración por canal shifter
        public const byte CONFIG_CANT_PSHF_VALVES = 4;          // Cantidad de bytes de configuración por canal valves
        public const byte CONFIG_CANT_PSHFS = 9;                // Cantidad de bytes de configuración por canales pshifter
        public const byte CONFIG_CANT_MDRV_CTRL = 1;            // Cantidad de bytes de configuración por canal Control
        public const byte CONFIG_CANT_MDRV_STATE = 2;           // Cantidad de bytes de configuración por canal Estados
        public const byte CONFIG_CANT_MDRV_GEN = 5;             // Cantidad de bytes de configuración por canal Generador
        public const byte CONFIG_CANT_MDRV_MAN = 5;             // Cantidad de bytes de configuración por canal Manual
        public const byte CONFIG_CANT_MDRV_SIM = 5;             // Cantidad de bytes de configuración por canal Señales de Control
        public const byte CONFIG_CANT_MDRV_SOURCE = 5;          // Cantidad de bytes de configuración por canal Señales de Fuente
        public const byte CONFIG_CANT_MDRIVER = 23;             // Cantidad de bytes de configuración por canales MDriver
        public const string TYPE_CH_EVENTOS_SCORING = "EVT_SCOR";       // Tipo de subcanal de scoring
        public const string TYPE_CH_EVENTOS_BANDAS_SCORING = "EVT_SCORBAND";// Tipo de subcanal de bandas de scoring
        public const string TYPE_CH_EVENTOS_COUNTER = "EVT_COUNT";      // Tipo de subcanal de contador
        public const string TYPE_CH_EVENTOS_DATE = "EVT_DATE";          // Tipo de subcanal de fecha
        public const string TYPE_CH_EVENTOS_RESERV = "EVT_RESERV";      // Tipo de subcanal de eventos reservados
        public const string TYPE_CH_EVENTOS_PUBLIC = "EVT_PUBLIC";      // Tipo de subcanal de eventos públicos
        public const string TYPE_CH_CAN_MASTER = "CAN_MASTER";          // Tipo de canal master de canbus
        public const string TYPE_CH_CAN_DEVICE_TR = "CAN_DEVICE_TXRX";  // Tipo de dispositivo canbus
        public const string TYPE_CH_CAN_DEVICE_R = "CAN_DEVICE_RX";     // Tipo de dispositivo canbus
        public const string TYPE_CH_CAN_CHANNEL = "CAN_CHANNEL";        // Tipo de subcanal canbus
        public const string TYPE_CH_OBD_MASTER = "OBD2_MASTER";         // Tipo de canal master de OBD
        public const string TYPE_CH_OBD_CHANNEL = "OBD2_CHANNEL";       // Tipo de subcanal OBD
        public const string TYPE_CH_SHF_MASTER = "PSHF_MASTER";         // Tipo de canal master de pshifter
        public const string TYPE_CH_SHF_SHIFTS = "PSHF_SHIFTS";         // Tipo de canal de shifts de pshifter
        public const string TYPE_CH_SHF_VALVES = "PSHF_VALVES";         // Tipo de canal de valves de pshifter
        public const string TYPE_CH_MDRV_CTRL = "MDRV_CTRL";            // Tipo de canal Control
        public const string TYPE_CH_MDRV_STATE = "MDRV_STATES";         // Tipo de canal Estados
        public const string TYPE_CH_MDRV_GEN = "MDRV_GEN";              // Tipo de canal Generador
        public const string TYPE_CH_MDRV_MAN = "MDRV_MAN";              // Tipo de canal Manual
        public const string TYPE_CH_MDRV_SIM = "MDRV_SIM";              // Tipo de canal Señales de control
        public const string TYPE_CH_MDRV_SOURCE = "MDRV_SRC";           // Tipo de canal Selección de fuente

        // ---------- Declaración de los ID de CH para acceder a datos específicos ----
        public const string ID_CH_DATE = "D00";                 // Canal de fecha/hora
        public const string ID_CH_RPM = "S00";                  // Canal de RPM
        public const string ID_CH_RUN_LAP_TIME = "S01";         // Canal de cronómetro de vuelta o carrera
        public const string ID_CH_INIT_OPER = "S02";            // Canal de comienzo de operación
        public const string ID_CH_BEACON = "S03";               // Canal de balicción (inicio de vuelta)
        public const string ID_CH_LAP_NUMBER = "S04";           // Canal de número de vuelta
        public const string ID_CH_DISTANCE = "S05";             // Canal de distacia
        public const string ID_CH_LAP_TIME = "S06";             // Canal de tiempo de vuelta
        public const string ID_CH_ALARMA_LEVE = "S07";          // Alarma Nivel Leve
        public const string ID_CH_ALARMA_GRAVE = "S08";         // Alarma Nivel Grave
        public const string ID_CH_ALARMA_MUY_GRAVE = "S09";     // Alarma Nivel Muy Grave
        public const string ID_CH_CTRL_ALARMA = "S10";          // Canal de control de alarmas
        public const string ID_CH_STS_DEVICE = "S11";           // Canal de estado del dispositivo
        public const string ID_CH_STS_SYSTEM = "S12";           // Canal de estado del sistema
		public const string ID_CH_LAP_DISTANCE = "S13";	        // Canal de distancia recorrida en vuelta (m)
		public const string ID_CH_LAP_SPEED = "S14";	        // Canal o velocidad media en vuelta (km/h)
        public const string ID_CH_CAN_MASTER = "C00";           // Canal de configuración CAN
        public const string ID_CH_OBD_MASTER = "B00";           // Canal de configuración OBD
        public const string ID_CH_SCORING = "E00";              // Canal de scoring
        public const string ID_CH_RS232_MASTER = "R00";         // Canal de configuración RS232
        public const string ID_CH_GPS_TIME = "R01";             // Canal de hora GPS
        public const string ID_CH_GPS_LATITUDE = "R02";         // Canal de latitud GPS
        public const string ID_CH_GPS_LONGITUDE = "R03";        // Canal de longitud GPS
        public const string ID_CH_GPS_SPEED = "R04";            // Canal de velocidad GPS
        public const string ID_CH_GPS_COURSE_OG = "R05";        // Canal de ángulo de rumbo GPS
        public const string ID_CH_GPS_DATE = "R06";             // Canal de día GPS
        public const string ID_CH_GPS_SATS = "R07";             // Canal de cantidad de satélites en uso en GPS
        public const string ID_CH_GPS_ALTITUDE = "R08";         // Canal de altitud GPS
        public const string ID_CH_VIN = "M00";                  // Canal medida de Vin de derivery
        public const string ID_CH_3V3 = "M01";                  // Canal medida de Vcc 3V3
        public const string ID_CH_5V_INT = "M02";               // Canal medida de Vcc 5V interna
        public const string ID_CH_5V_EXT = "M03";               // Canal medida de Vcc 5V externa
        public const string ID_CH_RTC_STS = "M04";              // Canal de estado del rtc de derivery
        public const string ID_CH_GEAR = "Y00";                 // Canal de estado de gear
        public const string ID_CH_RPM_LIMIT = "Y01";            // Canal de estado de rpm limit
        public const string ID_CH_PSHF_MASTER = "F00";          // Canal del pshifter master
        public const string ID_CH_PSHF_SHF_UP = "F01";          // Canal de datos de shift up
        public const string ID_CH_PSHF_SHF_DOWN = "F02";        // Canal de datos de shift down
        public const string ID_CH_PSHF_SHF_NEUTRAL = "F03";     // Canal de datos de shift neutral
        public const string ID_CH_PSHF_SHF_REVERSE = "F04";     // Canal de datos de shift reverse
        public const string ID_CH_PSHF_VALVE_UP = "F05";        // Canal de datos de valve up
        public const string ID_CH_PSHF_VALVE_SPARK = "F06";     // Canal de datos de valve spark
        public const string ID_CH_PSHF_VALVE_DOWN = "F07";      // Canal de datos de valve down
        public const string ID_CH_PSHF_VALVE_BLIP = "F08";      // Canal de datos de valve blip
        public const string ID_CH_ACCEL_X = "P00";              // Canal de aceleración en X
        public const string ID_CH_ACCEL_Y = "P01";              // Canal de aceleración en Y
        public const string ID_CH_ACCEL_Z = "P02";              // Canal de aceleración en Z
        public const string ID_CH_MDRV_CTRL = "T00";            // Canal de control de M_DRIVER
        public const string ID_CH_MDRV_CYCLES = "T01";          // Canal de estado de M_DRIVER en ciclos
        public const string ID_CH_MDRV_TIME = "T02";            // Canal de estado de M_DRIVER en tiempos

        //--------------Canales previstos--------------------------------------------------
        public const string RSV_ID_CH_CANBUS = "Z00";           // Canal free corridor de canbus

        // ------- V1.3B ---------
        public const string ID_CH_BT_STS = "S12";               // Estado del Beacon Teat
        /// <summary>
        /// "S13" is also the value of ID_CH_LAP_DISTANCE. Any comparison by id string matches both
        /// names.
        /// </summary>
        public const string ID_CH_BT_VIRT_POT = "S13";          // Valor Potenciometro Virtual
        /// <summary>
        /// "S14" is also the value of ID_CH_LAP_SPEED. Any comparison by id string matches both
        /// names.
        /// </summary>
        public const string ID_CH_BT_CH_SIG = "S14";            // Canal de la Señal de Trigger

        //----------- V1.9B ---------------
        public const string ID_CH_BT_GEN_SIGNAL = "O00";        // Señal Generador Señal de Trigger
        public const string ID_CH_BT_CYCLES = "H18";            // Canal de ciclos transcurridos
        public const string ID_CH_BT_TIME = "H19";              // Canal de tiempo transcurrido



        // -------Nombres dentro del subcanal MDRIVER
        private const string COMM_NAME_MDRIVER_MAN = "DrvCtrlMan";      // Nombre del canal Manual 
        private const string COMM_NAME_MDRIVER_SOURCE = "DrvSource";    // Nombre del canal Selección de Fuente

        // canbus
        public const byte MODE_MONITOR_READ_ONLY = 0;           // Config sólo lectura
        public const byte MODE_MONITOR_WRITE = 1;               // Config escritura
        public const byte MODE_MONITOR_CALIB = 2;               // Config calibrar entrada

        // ----------------------------------------------------------------
        // ---------- Definiciones de los subcanales GRAL_CNF --------------
        public const byte GRAL_CNF_POLARIDAD_LOW = 0;           // Comparación con polaridad Low
        public const byte GRAL_CNF_POLARIDAD_HIGH = 1;          // Comparación con polaridad High
        public const byte GRAL_CNF_POLARIDAD_LOW_IDX = 0;       // en formato idx. POLARIDAD_LOW
        public const byte GRAL_CNF_POLARIDAD_HIGH_IDX = 1;      // en formato idx. POLARIDAD_HIGH
        public const char GRAL_CNF_CMP_IGUAL = '=';             // Comparación si es igual
        public const char GRAL_CNF_CMP_DISTINTO = '!';          // Comparación si es distinto
        public const char GRAL_CNF_CMP_MENOR = '<';             // Comparación si es menor
        public const char GRAL_CNF_CMP_MAYOR = '>';             // Comparación si es mayor
        public const byte GRAL_CNF_CMP_IGUAL_IDX = 0;           // Idx. comparación si es igual
        public const byte GRAL_CNF_CMP_DISTINTO_IDX = 1;        // Idx. comparación si es distinto
        public const byte GRAL_CNF_CMP_MENOR_IDX = 2;           // Idx. comparación si es menor
        public const byte GRAL_CNF_CMP_MAYOR_IDX = 3;           // Idx. comparación si es mayor

        // ----------------------------------------------------------------
        //          Definiciones de los subcanales MIX_IN
        public const char MIXIN_TYPE_ANALOG_SIN = 'A';          // Valor analógico sin convertir
        public const char MIXIN_TYPE_TEMPERATURE = 'T';         // Valor analógico con curva de convertir a escala de temperatura asociada
        public const char MIXIN_TYPE_LOGIC = 'L';               // Valor logico
        public const byte MIXIN_TYPE_ANALOG_SIN_IDX = 0;        // en formato idx. ANALOG_SIN
        public const byte MIXIN_TYPE_TEMPERATURE_IDX = 1;       // en formato idx. TEMPERATURE
        public const byte MIXIN_TYPE_LOGIC_IDX = 2;             // en formato idx. LOGIC
        public const float MIXIN_VIN_MIN = 0.0F;                // Tensión de entrada mínima
        public const float MIXIN_VIN_MAX = 5.0F;                // Tensión de entrada máxima
        public const byte MIXIN_RESISTOR_NONE = 0;              // Sin resistor
        public const byte MIXIN_RESISTOR_UP = 1;                // Resistor up
        public const byte MIXIN_RESISTOR_DOWN = 2;              // Resistor down
        public const byte MIXIN_RESISTOR_NONE_IDX = 0;          // Idx. resistor none
        public const byte MIXIN_RESISTOR_UP_IDX = 1;            // Idx. resistor up
        public const byte MIXIN_RESISTOR_DOWN_IDX = 2;          // Idx. resistor down
        public const byte MIXIN_MAX_TABLE = 20;                 // Máxima cantidad de ítems en las tablas de cnf de Mix-IN

        // ----------------------------------------------------------------
        //              Definiciones de los subcanales PULSE_IN
        public const char PULSEIN_TYPE_LOGIC = 'L';             // Señal lógica de entrada
        public const char PULSEIN_TYPE_RPM = 'R';               // Señala de RPM o sensor inductivo
        public const char PULSEIN_TYPE_VELOCIDAD = 'V';         // Señal de velocidad, generador telefónico
        public const byte PULSEIN_TYPE_LOGIC_IDX = 0;           // en formato idx. PULSEIN_TYPE_LOGIC
        public const byte PULSEIN_TYPE_RPM_IDX = 1;             // en formato idx. PULSEIN_TYPE_RPM
        public const byte PULSEIN_TYPE_VELOCIDAD_IDX = 2;       // en formato idx. PULSEIN_TYPE_VELOCIDAD
        // ----------------------------------------------------------------
        //      Definiciones de los subcanales de salida modulada
        public const ushort OUTPWM_FRECUENCY_MIN = 0;           // Mínima frecuencia en Hz
        public const ushort OUTPWM_FRECUENCY_MAX = 50000;       // Máxima frecuencia en Hz
        public const byte OUTPWM_TYPE_PWM = 0;                  // Tipo de salida PWM
        public const byte OUTPWM_TYPE_LOGIC = 1;                // Tipo de salida Lógica
        public const byte OUTPWM_TYPE_FRECUENCIA = 2;           // Tipo de salida Frecuencia

        // ----------------------------------------------------------------
        //                Definiciones de los subcanales RS232
        public const char RS232_TYPE_MASTER = 'M';              // Tipo de subcanal Master
        public const char RS232_TYPE_CH_DATA = 'C';             // Tipo de subcanal definición de datos
        // ----------------------------------------------------------------
        //                Definiciones de los subcanales CAN
        public const char CAN_TYPE_MASTER = 'M';                // Tipo de subcanal Master
        public const char CAN_TYPE_SUBID = 'C';                 // Tipo de subcanal control de Id.
        public const char CAN_TYPE_CH_SID = 'I';                // Tipo de subcanal definición de SubId.
        public const byte CAN_DIR_ENTRADA = 0;                  // Dirección de dirección CANBus como entrada
        public const byte CAN_DIR_SALIDA = 1;                   // Dirección de dirección CANBus como salida
        public const byte CAN_DIR_ENTRADA_IDX = 0;              // Dirección de dirección CANBus como entrada - ídx
        public const byte CAN_DIR_SALIDA_IDX = 1;               // Dirección de dirección CANBus como salida - ídx
        public const byte CAN_ALIGN_MOTOROLA = 0;               // Alineación de tipo Motorola
        public const byte CAN_ALIGN_INTEL    = 1;               // Alineación de tipo Intel
        public const byte CAN_ALIGN_MOTOROLA_IDX = 0;           // Alineación de tipo Motorola - ídx
        public const byte CAN_ALIGN_INTEL_IDX    = 1;           // Alineación de tipo Intel - ídx
        public const byte CAN_MODE_STANDARD = 0;                // Id. en modo CANBus estándar
        public const byte CAN_MODE_EXTENDED = 1;                // Id. en modo CANBus extendido
        public const byte CAN_MODE_STANDARD_IDX = 0;            // Id. en modo CANBus estándar - ídx
        public const byte CAN_MODE_EXTENDED_IDX = 1;            // Id. en modo CANBus extendido - ídx        
        public const byte CAN_TDATA_SIMPLE       = 0;           // Definición de un elemento simple en un dato CANBus
        public const byte CAN_TDATA_MOTEC_S1     = 1;           // Definición de un elemento Motec S1 en un dato CANBus
        public const byte CAN_TDATA_MOTEC_S2     = 2;           // Definición de un elemento Motec S2 en un dato CANBus
        public const byte CAN_TDATA_COMPUESTO    = 3;           // Definición de un elemento compuesto en un dato CANBus
        public const byte CAN_TDATA_SECUENCIAL   = 4;           // Definición de un elemento simple de cuenta secuencial
        public const byte CAN_TDATA_SIMPLE_IDX   = 0;           // Definición de un elemento simple en un dato CANBus - ídx
        public const byte CAN_TDATA_MOTEC_S1_IDX = 1;           // Definición de un elemento Motec S1 en un dato CANBus - ídx
        public const byte CAN_TDATA_MOTEC_S2_IDX = 2;           // Definición de un elemento Motec S2 en un dato CANBus - ídx
        public const byte CAN_TDATA_COMPUESTO_IDX = 3;          // Definición de un elemento compuestoo en un dato CANBus - ídx
        public const byte CAN_TDATA_SECUENCIAL_IDX = 4;         // Definición de un elemento simple de cuenta secuencial - ídx
        public const byte CAN_MAX_LIST_PER_SUBID = 4;           // Indica la cantidad máxima de datos por Id.
        /// <summary>
        /// 16 per master matches the 8 TX/RX plus 8 RX group bytes of the CAN layout.
        /// </summary>
        public const byte CAN_MAX_SID_PER_SUBID = 16;           // Indica la cantidad máxima de Id por canal master CAN
        public const byte CAN_MAX_SID = 75;                     // Indica la cantidad máxima de Id. totales
        // Estados de actividad del canal
        public const byte CANBUS_MON_STS_NONE = 0;              // Sin actividad
        public const byte CANBUS_MON_STS_NEW = 1;               // Con actividad de nuevas líneas recibidas
        public const byte CANBUS_MON_STS_OWRITE = 2;            // Con actividad de sobreescrituras 
        public const byte CANBUS_MON_STS_UNK = 255;             // Estado desconocido

        // ----------------------------------------------------------------
        //                Definiciones de los subcanales OBD2
        public const byte OBD2_CANT_BLOQUES = 32;               // Máximo de pedidos de OBD2 dentro del equipo
        public const char OBD2_TYPE_MASTER = 'M';               // Tipo de subcanal Master
        public const char OBD2_TYPE_SUB_CH = 'C';               // Tipo de subcanal de pedido
        public const byte OBD2_PROT_KW1281 = 0;                 // KW1285
		public const byte OBD2_PROT_CAN_J2284 = 1;              // CAN J2284
        public const byte OBD2_PROT_KW2000 = 2;                 // KW2000
        public const byte OBD2_PROT_KW1281_IDX = 0;             // KW1285
        public const byte OBD2_PROT_CAN_J2284_IDX = 1;          // CAN J2284
        public const byte OBD2_PROT_KW2000_IDX = 2;             // KW2000
		public const byte OBD2_PROT_CANT = 3;                   // Cantidad de protocolos

        /// <summary>
        /// Definiciones de bloque de CalendarMon
        /// </summary>
        public const byte CALENDAR_MAX_DATE = 60;               // Maxima cantidad de items de fechas en monitor

        /// <summary>
        /// Definiciones para contador de fechas en EVENTO
        /// </summary>
        public const byte CALENDAR_LINK_EVT_MAX = 35;         // Máxima cantidad de elementos en lista LinkEvt

        /// <summary>
        /// Canal de Alarmas
        /// </summary>
        public const byte ALARM_TYPE_NONE = 0;                  //  Tipo: Nunca alarma
        /// <summary>
        /// These are single bits, so a type can combine them. For example, LEVE | INCREMENTO =
        /// 0x11.
        /// </summary>
        public const byte ALARM_TYPE_LEVE_MASK = 0x01;          //  Tipo: Bit de alarma Leve
        public const byte ALARM_TYPE_GRAVE_MASK = 0x02;         //  Tipo: Bit de alarma Grave
        public const byte ALARM_TYPE_MUY_GRAVE_MASK = 0x04;     //  Tipo: Bit de alarma Muy Grave
        public const byte ALARM_TYPE_INCREMENTO_MASK = 0x10;    //  Tipo: Bit de incremento
        public const byte ALARM_TYPE_INTERPOLAR_MASK = 0x20;    //  Tipo: Bit de interpolación
        /// <summary>
        /// OFF is 0, so "disabled" means no bit is set. It cannot be tested with a mask AND.
        /// </summary>
        public const byte ALARM_MODE_OFF_MASK = 0x00;           //  Deshabilitada
        public const byte ALARM_MODE_ON_ACTIV_MASK = 0x01;      //  Habilitada solo al activarse
        public const byte ALARM_MODE_ON_DEACT_MASK = 0x02;      //  Habilitada al activarse y desactivarse
        public const byte ALARM_MODE_ON_ACTIV_INC_MASK = 0x10;  //  Habilitada solo al activarse con incremento
        public const byte ALARM_MODE_ON_DEACT_INC_MASK = 0x20;  //  Habilitada al activarse y desactivarse con incremento
        public const byte ALARM_MAX_ITEMS = 5;                  //  Cantidad de Items en el canal de Alarmas


        // Canal Errores
        public const byte ERRORS_CHECK_MASK = 0x03;             // Máscara para el canal borrado
        public const byte ERRORS_CHECK_OFF = 0;                 // Config. para no verificar la medida
        public const byte ERRORS_CHECK_LOW = 1;                 // Config. para verificar las bajas tensiones
        public const byte ERRORS_CHECK_HIGH = 2;                // Config. para verificar las altas tensiones
        public const byte ERRORS_ALM_MASK = 0xF0;               // Máscara para el canal borrado
        public const byte ERRORS_ALM_NONE = 0;                  // Config. para no mostrar alarma
        public const byte ERRORS_ALM_LEVE = 16;                 // Config. para mostrar alarmas leves
        public const byte ERRORS_ALM_GRAVE = 32;                // Config. para mostrar alarmas graves
        /// <summary>
        /// 48 = 0x30, which is LEVE | GRAVE in bit terms. The level is therefore a value in the
        /// nibble, not a set of flags.
        /// </summary>
        public const byte ERRORS_ALM_MGRAVE = 48;               // Config. para mostrar alarmas muy graves

        /// <summary>
        /// Canal de eventos
        /// </summary>
        // Definiciones de las configuraciones de los eventos
        public const char EVENT_TYPE_LOGIC = 'L';               // Evento de tipo lógico
        public const char EVENT_TYPE_EVAL = 'E';                // Evento de tipo evaluación contínua
        public const char EVENT_TYPE_EVAL_INT = 'B';            // Evento de tipo evaluación continua con interpolación de valor L->H

        // Resultados de los eventos lógicos
        public const char EVENT_LOGIC_RESULT_MON_OFF = 'L';
        public const char _EVENT_LOGIC_RESULT_UP_TIME = 'U';
        public const char EVENT_LOGIC_RESULT_UP_COUNT = 'C';
        public const char EVENT_LOGIC_RESULT_CRV = 'V';
        public const char _EVENT_LOGIC_RESULT_IOF = 'I';
        public const char EVENT_LOGIC_RESULT_MATH = 'M';
        public const char EVENT_LOGIC_RESULT_DOWN_COUNT = 'D';
        public const char EVENT_LOGIC_RESULT_UP_TIME_RST = 'B';
        public const byte EVENT_LOGIC_RESULT_MON_OFF_IDX = 0;
        public const byte EVENT_LOGIC_RESULT_UP_COUNT_IDX = 1;
        public const byte EVENT_LOGIC_RESULT_CRV_IDX = 2;
        public const byte EVENT_LOGIC_RESULT_MATH_IDX = 3;
        public const byte EVENT_LOGIC_RESULT_DOWN_COUNT_IDX = 4;
        public const byte EVENT_LOGIC_RESULT_UP_TIME_RST_IDX = 5;

        // Operaciones matemáticas por ítem
        public const char EVENT_L_MATH_OP_ITEM_NONE = '\0';
        public const char EVENT_L_MATH_OP_ITEM_ADD = '\u0001';
        public const char EVENT_L_MATH_OP_ITEM_SUB = '\u0002';
        public const char EVENT_L_MATH_OP_ITEM_MULT = '\u0003';
        public const char EVENT_L_MATH_OP_ITEM_DIV = '\u0004';
        public const char EVENT_L_MATH_OP_ITEM_MOD = '\u0005';
        public const char EVENT_L_MATH_OP_ITEM_BINARY_MASK = '\u0006';

        // Operaciones matemáticas por grupo
        public const char EVENT_L_MATH_OP_GROUP_NONE = '\0';
        public const char EVENT_L_MATH_OP_GROUP_ABS = '\u0001';
        public const char EVENT_L_MATH_OP_GROUP_MIN = '\u0002';
        public const char EVENT_L_MATH_OP_GROUP_MAX = '\u0003';
        public const char EVENT_L_MATH_OP_GROUP_NATURAL = '\u0004';
        public const char EVENT_L_MATH_OP_GROUP_INTEGER = '\u0005';
        public const char EVENT_L_MATH_OP_GROUP_LPF = '\u0006';

        /// <summary>
        /// There are at most 4 OR terms of 3 AND comparisons each, so 12 comparisons per event.
        /// </summary>
        public const byte EVENT_LOGIC_MAX_CMPS_OR = 4;          // Máxima cantidad de comparaciones OR
        public const byte EVENT_LOGIC_CMPS_AND_PER_OR = 3;      // Cantidad de comparaciones AND por cada OR

        // ----------------------------------------------------------------
        // Definiciones de los subcanales SYSTEM
        public const byte SYS_GEARS_CANT_MIN = 6;               // Mínima cantidad de cambios
        public const byte SYS_GEARS_CANT_MAX = 10;              // Máxima cantidad de cambios
        public const byte SYS_TYPE_GEAR = 0;                    // Canal de GEARS
        public const byte SYS_TYPE_RPM_LIMIT = 1;               // Canal de RPM_LIMIT

		// ----------------------------------------------------------------
		// Definiciones de los subcanales PSHIFT
        public const byte EVENT_SCORING_BANDS_MAX = 8;          // Máxima cantidad de bandas en el canal SCORING
        public const byte PSHF_TYPE_MASTER = 0;                 // Tipo canal master
        public const byte PSHF_TYPE_SHIFTS = 1;                 // Tipo canal de shift
        public const byte PSHF_TYPE_VALVES = 2;                 // Tipo canal de valvula
        public const byte PSHF_MASTER_MODE_NONE = 0;            // El PShifter está desactivado completamente
        public const byte PSHF_MASTER_MODE_AUTO = 1;            // El PShifter está activo
        public const byte PSHF_VALVE_MODE_NONE = 0;             // Configuracion de valvula : Off
        public const byte PSHF_VALVE_MODE_CLOSELOOP = 1;        // Configuracion de valvula : Close Loop [Tipo delim.(2B)|SP(t1)|ValTrue(t1)|t2]  
        public const byte PSHF_SHIFTS_INH_CANT = 2;             // Cantidad de inhibiciones en el canal PSHIFT per Shift       
        public const byte PSHF_SHIFTS_REINT_MAX = 5;            // Máximos reintentos en el canal PSHIFT per Shift
        public const byte PSHF_VALVES_FUNC_UP = 0;              // Tipo de valvula Up
        public const byte PSHF_VALVES_FUNC_DOWN = 1;            // Tipo de valvula Down


		// ----------------------------------------------------------------
		// Definiciones de los subcanales BeaconTest   V1.3B
		public const byte BT_STS_STOP = 0;                          // Estado Detenido BeaconTest
		public const byte BT_STS_RUN = 1;                           // Estado Funcionando BeaconTest
		public const byte BT_STS_PAUSE = 2;                         // Estado Pausa BeaconTest

		public const byte BT_SRC_NONE = 0;                          // Senial origen inhabilitada
		public const byte BT_SRC_CH_1 = 1;                          // Senial de origen canal 1
		public const byte BT_SRC_CH_2 = 2;                          // Senial de origen canal 2
		public const byte BT_SRC_CH_3 = 3;                          // Senial de origen canal 3
		public const byte BT_SRC_GSIG = 4;                          // Senial de origen generador
		public const byte BT_SRC_VIRT_POT = 5;                      // Senial de origen potenciometro virtual

        // ----------------------------------------------------------------
		// Definiciones de los subcanales M_DRIVER
        public const byte MDRV_TYPE_CTRL = 0;                   // Canal Control
        public const byte MDRV_TYPE_STATE = 1;                  // Canal Estados
        public const byte MDRV_TYPE_GEN = 2;                    // Canal Generador
        public const byte MDRV_TYPE_MAN = 3;                    // Canal Manual
        public const byte MDRV_TYPE_SIM = 4;                    // Canal Señales de Control
        public const byte MDRV_TYPE_SOURCE = 5;                 // Canal Selección de fuente

        public const byte MDRV_CTRL_STOP = 0;                   // Estado Detenido M_Driver
        public const byte MDRV_CTRL_EMERGENCY = 1;              // Estado Emergencia M_Driver
        public const byte MDRV_CTRL_RUN = 2;                    // Estado Funcionando M_Driver
        public const byte MDRV_CTRL_PAUSE = 3;                  // Estado Pausa M_Driver
		
       //----------------------------------------------------------------
		// Definiciones del canal SIM en el M_DRIVER
		public const byte MDRV_SIM_TYPE_ONOFF = 0;              // Señal de control Tipo OnOff
		public const byte MDRV_SIM_TYPE_PWM = 1;                // Señal de control Tipo PWM
		public const byte MDRV_SIM_TYPE_FREC = 2;               // Señal de control Tipo Frecuencia
		public const byte MDRV_SIM_TYPE_ANALOG = 3;             // Señal de control Tipo Analogica
		
		//----------------------------------------------------------------
		// Definiciones del canal GEN en el M_DRIVER
		public const byte MDRV_GEN_TYPE_DIGITAL = 0;            // Señal de Generador Tipo digital
		public const byte MDRV_GEN_TYPE_ANALOG = 1;             // Señal de Generador Tipo analogica
		
		//----------------------------------------------------------------
		// Definiciones del canal SOURCE en el M_DRIVER
        public const byte MDRV_SOURCE_NONE = 0;                 // Origen inhabilitado
        public const byte MDRV_SOURCE_MANUAL = 1;               // Origen desde el canal Manual
        public const byte MDRV_SOURCE_REFERENCE = 2;            // Origen desde la referencia del canal SIM
        public const byte MDRV_SOURCE_GEN = 3;                  // Origen desde el Generdor de señal
		
		//----------------------------------------------------------------
		// Limites de las señales de control en el M_DRIVER
		public const Int32 MDRV_LIMIT_ONOFF_LOW = 0;
		public const Int32 MDRV_LIMIT_ONOFF_HIGH = 1;
		public const Int32 MDRV_LIMIT_PWM_LOW = 0;
		public const Int32 MDRV_LIMIT_PWM_HIGH = 100;
		public const Int32 MDRV_LIMIT_FREC_LOW = 0;
		public const Int32 MDRV_LIMIT_FREC_HIGH = 20000;


        // ----------------------------------------------------------------
        //                   Variables locales de la clase
        //                Accesor de bloque2             
        public const int TAM_NAME_FILE_END = 5;                 // Tamaño máximo del archivo para abreviar   
        public const int TAM_NAME_FILE_TEXT = 54;               // Tamaño máximo de Nombre De Configuracion

        #endregion

        #region Variables Locales

        /// <summary>
        /// Clone relies on this field and the arrays inside it, and rebuilds them per level.
        /// </summary>
        private BConfig block = new BConfig();
        private byte _n_ch;
        private Exception _exception;
        private valbezaDef.HeaderFiles _header = new valbezaDef.HeaderFiles();
        private uint _time_mon;
        private ListCHAdq _listadq = new ListCHAdq();           // Estructura para armar un listado de canales de ADQ
        private CHCalendarMon _calendar;
        private CHCANBusMon _canbus;
        private int _n_model;
        #endregion

        #region Canales predefinidos

        /// <summary>
        /// Obtiene la información de un canal predefinido (nombre, unidad y número de subcanal)
        /// </summary>
        public static CHInfoAdq GetValuesCHPredef(string id, int model, float firm)
        {
            CHInfoAdq info = new CHInfoAdq();
            info.id = id;
            info.name = "";
            int n_ch = 0;
            info.sub_id = 255;
            if (GetCH_nch(id, ref n_ch, model, firm))
                info.sub_id = (byte)n_ch;
            info.unity = "";

            // The model check comes after GetCH_nch, so sub_id is filled even for a model that has
            // no name table. Only models 0..4 index CH_PREDEF_NAME.
            if (model >= 5)
                return info;
            if (model < 0)
                return info;

            // Each table row is [id, name, unit]. The first row whose id matches wins.
            for (int i = 0; i < CH_PREDEF_NAME[model].Length; i++)
            {
                if (CH_PREDEF_NAME[model][i][0] == id)
                {
                    info.name = CH_PREDEF_NAME[model][i][1];
                    info.unity = CH_PREDEF_NAME[model][i][2];
                    break;
                }
            }
            return info;
        }

        #endregion

        #region Propiedades

        /// <summary>
        /// Propiedad exception
        /// </summary>
        public Exception exception
        {
            get
            {
                return _exception;
            }
        }

        public void ClearException()
        {
            _exception = null;
        }


        /// <summary>
        /// Propiedad name_config (NO PUEDE SER NULA!)
        /// </summary>
        public string name_config
        {
            get { return _header.name; }
            set
            {
                if (value.Length > 0)
                {
                    if (value.Length > TAM_NAME_FILE_TEXT)
                        _header.name = value.Substring(0, TAM_NAME_FILE_TEXT);
                    else
                        _header.name = value;
                }
            }
        }

        /// <summary>
        /// Propiedad name_config_full (solo lectura!)
        /// </summary>
        public string name_config_full
        {
            get { return _header.name + "_" + _header.crc.ToString("X4"); }
        }

        /// <summary>
        /// Propiedad header
        /// </summary>
        public valbezaDef.HeaderFiles header_config
        {
            get
            {
                return _header;
            }
        }

        /// <summary>
        /// Propiedad time_mon
        /// </summary>
        public uint time_mon
        {
            get { return _time_mon; }
            set { _time_mon = value; }
        }

        #endregion

        #region Constructores y metodos de Clone de la Estructura

		/// <summary>
		/// MemberwiseClone copies only references. Array.Clone is shallow too, so each nested array
		/// level (id, name, size, value groups, subgroups, monitors, channel lists, channel config
		/// bytes) is cloned again one level down. A null array at any level is left as it is.
		/// </summary>
		public object Clone()
		{
			valbezaBConfig objRes = (valbezaBConfig)this.MemberwiseClone();

            if (block.id_cmp != null)
            {
                objRes.block.id_cmp = (string[])block.id_cmp.Clone();
            }

            if (block.name_cmp != null)
            {
                objRes.block.name_cmp = (string[])block.name_cmp.Clone();
            }

            if (block.tam_cmp != null)
            {
                objRes.block.tam_cmp = (UInt32[])block.tam_cmp.Clone();
            }
            if (block.value_cmp != null)
            {
                objRes.block.value_cmp = (GroupCH[])block.value_cmp.Clone();
            }
            // This runs after value_cmp has been cloned, so the writes below go to the copy's
            // array elements, not to the source's.
            if (block.value_cmp != null)
            {
                for (int i = 0; i < block.value_cmp.Length; i++)
                {
                    if (block.value_cmp[i].str != null)
                    {
                        objRes.block.value_cmp[i].str = (SubGroupCH[])block.value_cmp[i].str.Clone();
                        for (int j = 0; j < block.value_cmp[i].str.Length; j++)
                        {
                            if (block.value_cmp[i].str[j].monitor != null)
                            {
                                objRes.block.value_cmp[i].str[j].monitor = (ChMonitor[])block.value_cmp[i].str[j].monitor.Clone();
                            }

                            if (block.value_cmp[i].str[j].lst_chn != null)
                            {
                                objRes.block.value_cmp[i].str[j].lst_chn = (Channel[])block.value_cmp[i].str[j].lst_chn.Clone();
                                // Each channel's config bytes are cloned separately, so editing a
                                // byte in the copy leaves the source channel's bytes unchanged.
                                for (int k = 0; k < block.value_cmp[i].str[j].lst_chn.Length; k++)
                                {
                                    if (block.value_cmp[i].str[j].lst_chn[k].config != null)
                                    {
                                        objRes.block.value_cmp[i].str[j].lst_chn[k].config = (byte[])block.value_cmp[i].str[j].lst_chn[k].config.Clone();
                                    }
                                }
                            }
                        }
                    }
                }
            }
			return objRes;
		}

		#endregion
	}
}
