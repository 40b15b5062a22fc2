using System;

namespace Taldavo
{
    /// <summary>
    /// Definiciones varias
    /// </summary>
    public class valbezaDef
    {
        /// <summary>
        /// Estado del dispositivo
        /// </summary>
        public enum StatusCodes
        {
            /// <summary>
            /// The enum values are the ASCII codes of the characters the device sends, so 'K' is
            /// stored as 75. UNK = 0 matches no character and stands for a status not read yet.
            /// </summary>
            UNK = 0,   // Desconocido
            OK = 'K',  // Ok (equipo preparado para recibir comandos)
            BUSY = 'B',// Ocupado (equipo realizando una tarea)
            FAIL = 'F' // Falla
        }
        /// <summary>
        /// STATUS_CODES and STATUS_CODES_STR are parallel arrays. The text for a code is at the
        /// same index, so both must keep the same order and length.
        /// </summary>
        public static StatusCodes[] STATUS_CODES = { StatusCodes.UNK, StatusCodes.OK, StatusCodes.BUSY, StatusCodes.FAIL };
        public static string[] STATUS_CODES_STR = { "Desconocido", "OK", "Ocupado", "Falla" };

        /// <summary>
        /// Modo de funcionamiento del dispositivo
        /// </summary>
        public enum ModeCodes
        {
            NORMAL = 'N',		// Modo normal
            CONFIGURATION = 'C',// Modo configuración
            TEST = 'T',			// Modo test 
            CALIBRATION = 'S',	// Modo calibre
            ACQUISITION = 'A',	// Modo adquisición
            UPGRADE = 'U',		// Modo upgrade de firmware
        }
        /// <summary>
        /// This array runs parallel to MODE_CODES_STR by index. Reorder or extend both together.
        /// </summary>
        public static ModeCodes[] MODE_CODES = { ModeCodes.NORMAL, ModeCodes.CONFIGURATION, ModeCodes.TEST, ModeCodes.CALIBRATION, ModeCodes.ACQUISITION, ModeCodes.UPGRADE };
        public static string[] MODE_CODES_STR = { "Normal", "Configuración", "Prueba", "Calibración", "Adquisición", "Actualización" };

        /// <summary>
        /// funciones VALBEZA
        /// </summary>
        public enum FunctionsCode
        {   // las funciones son bits de control, representan la salud de los servicios
            FUNC_CAN_BUS,//0
            FUNC_GPS,//1
            FUNC_OBD2,//2
            FUNC_TALDAVO,//3
            FUNC_SHIFT,//4
        }
        /// <summary>
        /// These hold the type numbers 0..4, which go in the low six bits of a function byte. They
        /// run parallel to FUNCTIONS_VALBEZA_STR.
        /// </summary>
        public static byte[] FUNCTIONS_VALBEZA = { (byte)FunctionsCode.FUNC_CAN_BUS, (byte)FunctionsCode.FUNC_GPS, (byte)FunctionsCode.FUNC_OBD2, (byte)FunctionsCode.FUNC_TALDAVO, (byte)FunctionsCode.FUNC_SHIFT };
        public static string[] FUNCTIONS_VALBEZA_STR = { "CAN Bus", "GPS", "OBD2", "TALDAVO", "SHIFT" };

        /// <summary>
        /// Layout of a function byte: bit 7 means enabled, bit 6 means active, and bits 0..5 hold
        /// the FunctionsCode type. For example, 0xC1 means enabled, active and type 1 (FUNC_GPS).
        /// 0x81 means enabled but not active.
        /// </summary>
        public const byte FUNCTION_VALBEZA_ENABLE = 0x80;
        public const byte FUNCTION_VALBEZA_ACTIVE = 0x40;
        /// <summary>
        /// Mask the byte with this before comparing it to FunctionsCode. Otherwise the enable and
        /// active bits make the type numbers fail to match.
        /// </summary>
        public const byte FUNCTION_VALBEZA_MASK_TYPE = 0x3F;

        // Máscaras de los permisos que se pueden invocar
        public enum AccessMask
        {
            /// <summary>
            /// Each permission is a single bit, and a user's rights are the OR of them. A right is
            /// granted when (rights &amp; bit) != 0. The enum has no [Flags] attribute, so ToString
            /// of a combined value prints a number instead of names.
            /// </summary>
            NONE = 0x00000000,	// sin acceso
            // PERMISOS DE USUARIOS NORMALES
            DONWLOAD    = 0x00000001,	// Descarga
            UPGRADE     = 0x00000002,	// upgrade
            CONFIG      = 0x00000004,	// configuración de parámetros
            USER_PASS   = 0x00000008,	// configuración de usuario y password
            VALUE_CH    = 0x00000010,	// visualización de valores de canales
            // PERMISOS PARA TECNICOS
            NSERIE      = 0x00000020,	// configurar nro de serie y nro de placa
            SCORING     = 0x00000040,	// configurar scoring
            DEL_FILES   = 0x00000080,  // borrar archivos
            RTC         = 0x00000100,  // configurar el RTC
            INFO        = 0x00000200,  // modificar la info general
            CONFIG_ADDASH           = 0x00000400,  // permitir configurar parametros addash de proformas
            /// <summary>
            /// TECH_MASK covers bits 0..11, so it includes every normal-user permission as well as
            /// the technician ones.
            /// </summary>
            TECH_MASK   = 0x00000FFF,	// mascara para los posibles permisos del tecnico
            // PERMISOS DE ADMINISTRADOR
            USERS       = 0x00001000,  // crear y modificar usuarios
            /// <summary>
            /// ADMIN_MASK covers bits 0..19, which is a superset of TECH_MASK and includes USERS.
            /// </summary>
            ADMIN_MASK  = 0x000FFFFF,	// mascara para los posibles permisos del administrador
        }

        /// <summary>
		/// estructura de comandos que se deben enviar al VALBEZA, que tiene formato ASCII
		/// </summary>
        public enum GroupCmdCodes
        {
            /// <summary>
            /// Command groups, directions and flags go on the wire as single ASCII characters. A
            /// cmd code is only meaningful together with its group.
            /// </summary>
            GENERAL = 'G',
            CONNECTION = 'R',
            CONFIG = 'C',
            TEST = 'T',
            ACQUISITION = 'A'
        }
        public enum CmdGeneralCodes
        {
            STATUS = 0X01,      ///< estado del dispositivo
            MODE = 0X02,      ///< cambio a modo operación DUMPER NORMAL,CONFIG
            CANCEL_TASK = 0X04,      ///< cancel la tarea en ejecución
        }
        public enum CmdCnxCodes
        {
            AUTHENTIC = 0X02,      ///< control de autenticación de usuario (acceso al equipo)
            IDENT	= 0X03,      ///< petición de identificación de equipo
        }
        public enum CmdCnfCodes
        {
            STRUCT		= 0X01,      ///< petición de estructura de supervisión de programa
            INFO_GRAL	= 0X02,      ///< petición de info gral
            RTC			= 0X03,      ///< petición config RTC
            CODIGOS		= 0X04,      ///< petición de códigos
            S_DEFAULT	= 0X05,      ///< petición de seteo de los parámetros por default
            SET_SERIAL	= 0X06,      ///< petición de seteo de nro serie
            SET_USER	= 0X07,      ///< petición de seteo de usuario y contraseña
            SET_NPLACA	= 0X08,      ///< petición de seteo de nro de placa o identificador device
            GEN_SIGNAL	= 0X09,		///< petición de generación de señal específica		
            CONFIG_MULTIGEN = 0X0A,	///< petición de configuración del generador de señal para motos
            MULTIGEN_SIG=0x0B,		///< petición de generación de señal para motos
            GRAPHICS	= 0X0C,		///< configura parámetros para los displays gráficos
            CALIB		= 0X0D,     ///< calibres 
            CAN_FILE	= 0X0E,		///< archivo de configuración canbus
        }
        public enum CmdTestCodes
        {
            RTCHN		= 0X01,      ///< petición de valor del canal
            REALTIME	= 0X02,      ///< petición de valores en tiempo real
            PNP			= 0X03,      ///< petición de transmisión de estructura de la placa PNP		
        }
        public enum CmdAdqCodes
        {
            ADQ_LIST		= 0X01,      ///< petición de lista de archivos de adquisición
            ADQ_FILE		= 0X02,      ///< petición de archivo de adquisición
            ADQ_DEL_ALL		= 0X03,      ///< petición de borrado de todos los archivos de adquisición
            ADQ_DEL_FILE	= 0X04,      ///< petición de borrado de un archivo de adquisición
            STS_MEMORY		= 0X05,      ///< petición de estado de ocupación de la memoria de adquisición
        }

        /// <summary>
        /// indica cual es la direccion del dato
        /// </summary>
        public enum DirCodes
        {
            READ = 'R',
            WRITE = 'W'
        }

        /// <summary>
        /// bandera de comandos de usuario
        /// </summary>
        public enum FlagCodes
        {
            /// <summary>
            /// I_ERR and END share 'E', and ACK and E_DENY share 'A'. They are the same value in
            /// C#, so a switch cannot hold both labels of a pair, and ToString may return either
            /// name. Which meaning applies must come from context.
            /// </summary>
            NONE = 'N',
            I_FAIL = 'F',
            I_ERR = 'E',
            INIT = 'I',
            CONTINUE = 'C',
            MULTIPLE = 'M',
            END = 'E',
            ACK = 'A',
            I_DENY = 'S',
            E_DENY = 'A'
        }

        /// <summary>
        /// estructura que tiene informacion de los campos del protocolo de comunic
        /// </summary>
        public struct ProtocolField
        {
            /// <summary>
            /// tam is the number of bytes of dato that make up the field.
            /// </summary>
            public ushort tam;     ///< tamaño del campo
            public byte[] dato;    ///< array que contiene el campo
        }

        /// <summary>
        /// estructura que contiene todos los campos del mensaje
        /// de comunicación (excepto ESC <0x1B> y CRC <1 byte>).
        /// </summary>
        public struct Protocol
        {
            public ushort n_msg;    ///< numero de mensaje
            public DirCodes dir;      ///< dirección del mensaje INGRESO/SALIDA)
            public GroupCmdCodes g_cmd;      ///< ID del grupo de comandos
            public byte cmd;        ///< comandos para el VALBEZA (p.e. STATUS, RTCHN, REALTIME, EVENT...)
            public FlagCodes flag_1;     ///< flag 1
            public FlagCodes flag_2;     ///< flag 2
            /// <summary>
            /// tam_data is the total size of the data fields, and n_cmp is the number of entries
            /// expected in campos.
            /// </summary>
            public ushort tam_data; ///< tamaño total de los campos donde está el dato
            public byte n_cmp;      ///< nro de campos de datos
            public ProtocolField[] campos;
            public ushort crc;      ///< Cyclic Redundancy Check
        }

        /// <summary>
        /// 0x8408 is the bit-reversed form of the CCITT polynomial 0x1021. It is used with the
        /// right-shifting, LSB-first loop below.
        /// </summary>
        public const ushort CRC_POLYNOM = 0x8408;

        /// <summary>
        /// chequea el CRC de un buffer.
        /// </summary>
        /// <param name="src_buf">buffer sobre el que se hará el chequeo</param>
        /// <param name="src_off">offset del buffer sobre el que se hará el chequeo</param>
        /// <param name="src_tam">tamaño del buffer sobre el que se hará el chequeo</param>
        /// <param name="crc">resultado del CRC</param>
        public static void CalculeCRC(byte[] src_buf, int src_off, int src_tam, ref ushort crc)
        {
            int i, j;

            if (src_tam < 1)
                return;
            for (i = 0; i < src_tam; i++)
            {
                // Each byte is XORed into the low end of crc and then shifted out one bit at a
                // time. This is what makes the CRC reflected.
                crc ^= src_buf[src_off + i];
                for (j = 0; j < 8; j++)
                {
                    // When the bit shifted out is 1, the polynomial is XORed in. The casts keep
                    // the result within 16 bits.
                    if ((crc & 0x01) > 0)
                        crc = (ushort)((crc >> 1) ^ CRC_POLYNOM);
                    else
                        crc = (ushort)(crc >> 1);
                }
            }
        }

        /// <summary>
        /// Máximos soportes de datos del valbeza
        /// </summary>
        public const UInt16 PT_TAM_MIN		= 17;		// Mínima longitud de paquete
        /// <summary>
        /// Field sizes are in bytes and are fixed on the wire. Shorter values must be padded to
        /// these sizes.
        /// </summary>
        public const UInt16 PT_TAM_IDENT_CMP= 30;		// Máxima longitud del comando de indentificacion de equipo
        public const UInt16 PT_TAM_USERNAME	= 16,
                            PT_TAM_PASSWORD	= 12,
                            PT_TAM_SERIAL	= 8,        // Mxima logitud del nro de serie (sin incluir CRC)
                            PT_TAM_NPLACA	= 8;		// Nro placa



        /// <summary>
        /// Formato del archivo de adquisición con extensión *.PLA
        /// Campos TDATA
        /// Formato nuevo a partir del byte 0 
        /// </summary>
        public const UInt16 PT_TAM_NAME_FILE_ADQ= 16;		// Nombre del archivo de adquisición + \0
        public const ushort PT_TAM_CMP_FILE_LIST = 24;
        // Campos cabezales

        public const char FADQ_INI_DATA0 = '$';
        public const char FADQ_INI_DATA1 = '$';
        public const char FADQ_END_DATA0 = '$';
        public const char FADQ_END_DATA1 = '$';

        public const byte FADQ_TAM_INIEND= 9;
        public const byte FADQ_TAM_ID_BLOCK = 10;          // identificador del bloque, por ejemplo: CONFIG
        /// <summary>
        /// The block header is the identifier plus 1 + 1 + 2 bytes, which is 10 + 4 = 14.
        /// </summary>
        public const byte FADQ_TAM_ENC_BLOCK= FADQ_TAM_ID_BLOCK+1+1+2;
        public const byte FADQ_TAM_ID_CAMPO = 10;          // identificador del bloque, por ejemplo: CONFIG
        public const byte FADQ_TAM_NAME_CAMPO = 15;	    // identificador del bloque, por ejemplo: CONFIG
        public const byte FADQ_TAM_ENC_CAMPO= 29;
        public const byte FADQ_TAM_ID_SUBG = 10;          // identificador del bloque, por ejemplo: CONFIG
        public const byte FADQ_TAM_NAME_SUBG = 15;	        // identificador del bloque, por ejemplo: CONFIG
        public const byte FADQ_TAM_ENC_SUBG = 27;
        public const byte FADQ_TAM_CH_ID_HARD = 4;          // identificador del canal de HW
        public const byte FADQ_TAM_CH_NAME = 15;
        public const byte FADQ_TAM_CH_UNIDAD = 7;
        // mensaje ascci
        public const byte FADQ_TAM_CH_ENC = 31;
        /// <summary>
        /// The channel header inside an acquisition block is one byte shorter than FADQ_TAM_CH_ENC
        /// (30 against 31).
        /// </summary>
        public const byte FADQ_TAM_CH_ENC_ADQ = 30; // 20121221 V3.0.20.1 se agrego adq_crc

        // valor de ID de bloque posible
        public const byte FADQ_BLOCK_INFO_GRAL = 0;
        /// <summary>
        /// These block IDs run parallel to the FADQ_BLOCK_*_NAME strings below, with the same order
        /// and meaning.
        /// </summary>
        public const byte FADQ_BLOCK_CONFIG = 1;
        public const byte FADQ_BLOCK_ADQ = 2;
        public const byte FADQ_BLOCK_RESULT = 3;
        public const byte FADQ_BLOCK_PARAM_PLOT = 4;

        // strings de los bloques
        public const string FADQ_BLOCK_INFO_GRAL_NAME = "INFO GRAL";
        public const string FADQ_BLOCK_CONFIG_NAME = "CONFIG";
        public const string FADQ_BLOCK_ADQ_NAME = "MUESTREO";
        public const string FADQ_BLOCK_RESULT_NAME = "RESULT";
        public const string FADQ_BLOCK_PARAM_PLOT_NAME = "PARAMPLOT";

        public const char TDATA_CH_FLOAT = 'F';
        public const char TDATA_CH_BYTE = 'B';
        public const char TDATA_CH_CALENDAR = 'H';
        public const char TDATA_CH_FLOAT_CALIB = 'M';
        public const char TDATA_CH_CANBUS_MONITOR = 'P';

        public const int TAM_NAME_FILE_STR_CMP = 7; // tamaño del nombre sin la parte date
        public const int TAM_NAME_FILE_PLOT_NO_EXT = 22;    // tamaños del nombre del archivo sin extensión para adqPlot

        /// <summary>
        /// These are the second index into SUPPORT_MODELS_PROTOCOL and SUPPORT_MODELS_FIRMWARE: 0
        /// is the minimum, 1 the default and 2 the maximum.
        /// </summary>
        public const int SUPPORT_MIN_IDX = 0;
        public const int SUPPORT_DEF_IDX = 1;
        public const int SUPPORT_MAX_IDX = 2;
        // nombre de los soportes de los dispositivos
        public const int SUPPORT_MODEL_TALDAVO_NG_IDX        = 0;
        /// <summary>
        /// These are the first index into SUPPORT_MODELS_NAME, SUPPORT_MODELS_PROTOCOL and
        /// SUPPORT_MODELS_FIRMWARE.
        /// </summary>
        public const int SUPPORT_MODEL_TALDAVO_SHIFT_IDX     = 1;
        public const int SUPPORT_MODEL_TALDAVO_BT_IDX        = 2;
        public const int SUPPORT_MODEL_TALDAVO_SHIFT_VALBEZA_IDX = 3;
        public const int SUPPORT_MODEL_TALDAVO_MOTO_DRIVER_IDX = 4;
        /// <summary>
        /// SUPPORT_MODELS_CANT must equal the length of every SUPPORT_MODELS_* array. A new model
        /// needs a row in each one, at the same index.
        /// </summary>
        public const int SUPPORT_MODELS_CANT = 5;
        public static string[] SUPPORT_MODELS_NAME = {  valbezaDevice.NAME_MODEL_TALDAVO_NG,
                                                        valbezaDevice.NAME_MODEL_TALDAVO_SHIFT,
                                                        valbezaDevice.NAME_MODEL_TALDAVO_BT,
                                                        valbezaDevice.NAME_MODEL_TALDAVO_SHIFT_VALBEZA,
                                                        valbezaDevice.NAME_MODEL_TALDAVO_MOTO_DRIVER
        };

        // el protocolo
        public static float[][] SUPPORT_MODELS_PROTOCOL = { 
            new float[] {3.00f, 3.00f, 3.10f},  // minimo, default, maximo
            new float[] {3.00f, 3.01f, 3.02f},  // minimo, default, maximo
            new float[] {4.00f, 4.00f, 4.00f},  // minimo, default, maximo
            new float[] {3.02f, 3.02f, 3.02f},  // minimo, default, maximo
            new float[] {5.00f, 5.00f, 5.00f}   // minimo, default, maximo
         };
        // el firmware
        public static float[][] SUPPORT_MODELS_FIRMWARE = {
            new float[] {5.0f, 7.02f, 8.99f},
            new float[] {1.0f, 3.00f, 3.99f},
            new float[] {3.0f, 3.00f, 3.99f},
            new float[] {3.0f, 3.00f, 3.99f},
            new float[] {0.01f, 1.00f, 3.99f}
         };
        // el modelo
        public const float MODEL_FIRM_SHIFT_VALBEZA_CONFIG_MIN = 3.1f;

        /// <summary>
        /// File header fields: name, model and firmware are text, and crc is a 16-bit check value
        /// of the same width as CalculeCRC produces.
        /// </summary>
        public struct HeaderFiles
        {
            public string name;
            public string model;
            public string firmware;
            public ushort crc;
        }
        // tipo de archivos 
        public const string EXT_FILE_MIXIN_CALIB        = ".clb";
        public const string EXT_FILE_INFO_GRAL          = ".i5n";
        public const string EXT_FILE_CONFIG_NG          = ".c5n";
        public const string EXT_FILE_CONFIG_SHIFT       = ".c5s";
        public const string EXT_FILE_CONFIG_BT          = ".c8b";
        public const string EXT_FILE_CONFIG_SHIFT_VALBEZA   = ".c5t";
        public const string EXT_FILE_CONFIG_MOTO_DRIVER = ".c8d";
        public const string EXT_FILE_ENC_CONFIG_NG      = ".x5n";
        public const string EXT_FILE_ENC_COMMAND_NG     = ".o5n";
        public const string EXT_FILE_FIRMWARE_NG        = ".f5n";
        public const string EXT_FILE_FIRMWARE_NG_REV1   = ".f8n";
        public const string EXT_FILE_FIRMWARE_NG_REV2   = ".f8g";
        public const string EXT_FILE_FIRMWARE_NG_REV3   = ".f5g";
        public const string EXT_FILE_FIRMWARE_NG_REV4   = ".f8m";
        public const string EXT_FILE_FIRMWARE_NG_REV5   = ".f8f";
        public const string EXT_FILE_FIRMWARE_SHIFT     = ".f8s";
        public const string EXT_FILE_FIRMWARE_BT        = ".f8b";
        public const string EXT_FILE_FIRMWARE_SHIFT_VALBEZA = ".f8t";
        public const string EXT_FILE_FIRMWARE_MOTO_DRIVER = ".f8d";
        public const string EXT_FILE_ADQ                = ".pla";
        public const string EXT_FILE_ADQ_ORIG           = ".otc";
        // archivos de configuracion PNP
        public const string EXT_FILE_ALARM_CNF  = ".cca";
        public const string EXT_FILE_CANBUS_CNF = ".ccc";
        public const string EXT_FILE_LISTCH_CNF = ".ctl";
        public const string EXT_FILE_GEN_SIGNAL = ".gsl";
        public const string EXT_FILE_GEN_MOTODRIVER = ".smd";
        // info AdditionalInfo de los archivos
        public const int TAM_ADDINFO_CNF_FILE_INI = 13;
        public const int TAM_ADDINFO_FILE = 122;
    }
}
