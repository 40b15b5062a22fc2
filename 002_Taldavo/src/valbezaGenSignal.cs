using System;
using System.Globalization;
using System.IO;

namespace Taldavo
{
    /// <summary>
    /// Configuración del generador de señal del TaldavoBT (canal O00).
    /// <para>Formato en el equipo (CONFIG cmd 9), con la alineación del equipo:
    /// n_points u16, period u16, v_conv float, ciclos u16, duration u32, unidad (7),
    /// n_marks u16, marks u16 x n_marks, points u16 x GSIG_CANT_POINTS, crc u16, nombre (60).
    /// El crc cubre todo lo anterior y el nombre es name_config_full, como en la configuración general.</para>
    /// <para>Archivo *.gsl: el mismo bloque con alineación 1, seguido de modelo (60), firmware (60) y crc u16 del archivo.</para>
    /// </summary>
    public class valbezaGenSignal : ICloneable
    {
        #region Estructures

        public struct GenSignalCnf
        {
            public UInt16 n_points;     // puntos dentro del ciclo
            public UInt16 period;       // ms por punto
            public float v_conv;        // valor de conversión (escala)
            public UInt16 ciclos;       // cantidad de ciclos (0 = sin límite)
            public UInt32 duration;     // duración en ms (0 = sin límite)
            public string unidad;       // unidad de conversión
            public UInt16[] points;     // tabla de puntos (GSIG_CANT_POINTS)
            public UInt16[] marks;      // índices de puntos marcados (puede ser null)
        }

        public struct paramGenSignal
        {
            public UInt32 duration;     // duración programada en ms
            public UInt16 ciclos;       // ciclos programados
        }

        #endregion

        #region Constants

        public const int GSIG_CANT_POINTS = 2048;                           // Tamaño de la tabla de puntos
        public const int GSIG_TAM_UNIDAD = valbezaDef.FADQ_TAM_CH_UNIDAD;
        public const int GSIG_TAM_NAME = 60;
        // n_points, period, v_conv, ciclos, duration, unidad, n_marks
        public const int GSIG_TAM_ENC = 2 + 2 + 4 + 2 + 4 + GSIG_TAM_UNIDAD + 2;

        #endregion

        #region Variables Locales

        private GenSignalCnf _cnf;
        private valbezaDef.HeaderFiles _header = new valbezaDef.HeaderFiles();

        #endregion

        #region Constructores y Clone

        public valbezaGenSignal()
        {
            int n_model = valbezaDef.SUPPORT_MODEL_TALDAVO_BT_IDX;
            _header.model = valbezaDef.SUPPORT_MODELS_NAME[n_model];
            _header.firmware = Convert.ToString(valbezaDef.SUPPORT_MODELS_FIRMWARE[n_model][valbezaDef.SUPPORT_DEF_IDX], CultureInfo.InvariantCulture.NumberFormat);
            _header.name = "Default";
            _header.crc = 0;

            _cnf.n_points = GSIG_CANT_POINTS;
            _cnf.period = 1;
            _cnf.v_conv = 10000;
            _cnf.ciclos = 1;
            _cnf.duration = 0;
            _cnf.unidad = "";
            _cnf.points = new UInt16[GSIG_CANT_POINTS];
            _cnf.marks = null;
        }

        public object Clone()
        {
            valbezaGenSignal clon = (valbezaGenSignal)this.MemberwiseClone();
            clon._cnf = CopyCnf(_cnf);
            return clon;
        }

        #endregion

        #region Propiedades

        /// <summary>
        /// Nombre de la configuración + "_" + crc, como valbezaBConfig.name_config_full.
        /// </summary>
        public string name_config_full
        {
            get { return _header.name + "_" + _header.crc.ToString("X4"); }
        }

        #endregion

        #region Métodos

        public bool SetConfig(GenSignalCnf cnf)
        {
            if (cnf.points == null || cnf.points.Length < GSIG_CANT_POINTS)
                return false;
            if (cnf.n_points > GSIG_CANT_POINTS)
                return false;
            if (cnf.marks != null)
            {
                for (int i = 0; i < cnf.marks.Length; i++)
                {
                    if (cnf.marks[i] >= GSIG_CANT_POINTS)
                        return false;
                }
            }
            _cnf = CopyCnf(cnf);
            return true;
        }

        public void GetConfig(ref GenSignalCnf cnf)
        {
            cnf = CopyCnf(_cnf);
        }

        public void GetParam(ref paramGenSignal param)
        {
            param.duration = _cnf.duration;
            param.ciclos = _cnf.ciclos;
        }

        /// <summary>
        /// Genera el bloque que se envía al equipo y actualiza el crc de la configuración.
        /// </summary>
        public void SaveConfig(ref byte[] data, byte align)
        {
            int n_marks = (_cnf.marks == null) ? 0 : _cnf.marks.Length;
            int tam = GSIG_TAM_ENC + 2 * n_marks + 2 * GSIG_CANT_POINTS;
            data = new byte[tam + 2 + GSIG_TAM_NAME];
            int off = 0;

            Convertion.UInt16_to_Byte(_cnf.n_points, ref data, off, align);
            off += 2;
            Convertion.UInt16_to_Byte(_cnf.period, ref data, off, align);
            off += 2;
            Convertion.Single_to_Byte(_cnf.v_conv, ref data, off, align);
            off += 4;
            Convertion.UInt16_to_Byte(_cnf.ciclos, ref data, off, align);
            off += 2;
            Convertion.UInt32_to_Byte(_cnf.duration, ref data, off, align);
            off += 4;
            Convertion.String_to_Byte(_cnf.unidad, ref data, off, GSIG_TAM_UNIDAD);
            off += GSIG_TAM_UNIDAD;
            Convertion.UInt16_to_Byte((UInt16)n_marks, ref data, off, align);
            off += 2;
            for (int i = 0; i < n_marks; i++)
            {
                Convertion.UInt16_to_Byte(_cnf.marks[i], ref data, off, align);
                off += 2;
            }
            for (int i = 0; i < GSIG_CANT_POINTS; i++)
            {
                Convertion.UInt16_to_Byte(_cnf.points[i], ref data, off, align);
                off += 2;
            }

            _header.crc = 0xFFFF;
            valbezaDef.CalculeCRC(data, 0, off, ref _header.crc);
            Convertion.UInt16_to_Byte(_header.crc, ref data, off, align);
            off += 2;
            Convertion.String_to_Byte(this.name_config_full, ref data, off, GSIG_TAM_NAME);
        }

        /// <summary>
        /// Carga el bloque leído del equipo (inverso de SaveConfig). Si el tamaño o el crc no
        /// corresponden no se modifica nada.
        /// </summary>
        public bool LoadConfig(byte[] data, int tam, byte align)
        {
            try
            {
                if (tam < GSIG_TAM_ENC + 2 * GSIG_CANT_POINTS + 2 + GSIG_TAM_NAME)
                    return false;

                GenSignalCnf cnf = new GenSignalCnf();
                int off = 0;
                Convertion.Byte_to_UInt16_NO_Swap(data, off, ref cnf.n_points, align);
                off += 2;
                Convertion.Byte_to_UInt16_NO_Swap(data, off, ref cnf.period, align);
                off += 2;
                Convertion.Byte_to_Single_NO_Swap(data, off, ref cnf.v_conv, align);
                off += 4;
                Convertion.Byte_to_UInt16_NO_Swap(data, off, ref cnf.ciclos, align);
                off += 2;
                Convertion.Byte_to_UInt32_NO_Swap(data, off, ref cnf.duration, align);
                off += 4;
                cnf.unidad = Convertion.Byte_to_String(data, off, GSIG_TAM_UNIDAD - 1);
                off += GSIG_TAM_UNIDAD;
                UInt16 n_marks = 0;
                Convertion.Byte_to_UInt16_NO_Swap(data, off, ref n_marks, align);
                off += 2;

                if (tam != GSIG_TAM_ENC + 2 * n_marks + 2 * GSIG_CANT_POINTS + 2 + GSIG_TAM_NAME)
                    return false;

                if (n_marks > 0)
                {
                    cnf.marks = new UInt16[n_marks];
                    for (int i = 0; i < n_marks; i++)
                    {
                        Convertion.Byte_to_UInt16_NO_Swap(data, off, ref cnf.marks[i], align);
                        off += 2;
                    }
                }
                cnf.points = new UInt16[GSIG_CANT_POINTS];
                for (int i = 0; i < GSIG_CANT_POINTS; i++)
                {
                    Convertion.Byte_to_UInt16_NO_Swap(data, off, ref cnf.points[i], align);
                    off += 2;
                }

                UInt16 crc = 0xFFFF;
                valbezaDef.CalculeCRC(data, 0, off, ref crc);
                UInt16 crc_src = 0;
                Convertion.Byte_to_UInt16_NO_Swap(data, off, ref crc_src, align);
                off += 2;
                if (crc != crc_src)
                    return false;

                // El nombre se guardó como name_config_full: se quita "_XXXX"
                string name = Convertion.Byte_to_String(data, off, GSIG_TAM_NAME);
                if (name.Length > 5)
                    name = name.Substring(0, name.Length - 5);
                else
                    name = "Default";

                _cnf = cnf;
                _header.crc = crc;
                _header.name = name;
                return true;
            }
            catch
            {
                return false;
            }
        }

        /*****************************************************************/
        /// <summary>
        /// Guarda la configuración en un archivo *.gsl. El nombre de la configuración pasa a ser
        /// el del archivo.
        /// </summary>
        public bool SaveCnfFile(string fullname)
        {
            try
            {
                FileInfo file = new FileInfo(fullname);

                //Actualizar el nombre de la configuracion
                _header.name = NameFromFile(file, _header.name);

                byte[] sbuf = null;
                SaveConfig(ref sbuf, 1);
                WriteFileCRC(file, sbuf, _header);
                return true;
            }
            catch
            {
                return false;
            }
        }

        /// <summary>
        /// Carga la configuración de un archivo *.gsl (inverso de SaveCnfFile).
        /// </summary>
        public bool LoadCnfFile(string fullname)
        {
            try
            {
                byte[] sbuf = null;
                int tam = ReadFileCRC(fullname, 1, ref sbuf);
                if (tam < 0)
                    return false;

                return LoadConfig(sbuf, tam, 1);
            }
            catch
            {
                return false;
            }
        }

        #endregion

        #region Métodos privados

        private static GenSignalCnf CopyCnf(GenSignalCnf src)
        {
            GenSignalCnf dst = src;
            if (src.points != null)
                dst.points = (UInt16[])src.points.Clone();
            if (src.marks != null)
                dst.marks = (UInt16[])src.marks.Clone();
            return dst;
        }

        /*****************************************************************/
        // Comunes a los archivos *.gsl y *.smd (también los usa valbezaMultiGen)

        /// <summary>
        /// Nombre de la configuración tomado del nombre del archivo (sin extensión); si queda vacío
        /// se mantiene el actual.
        /// </summary>
        internal static string NameFromFile(FileInfo file, string actual)
        {
            string name = file.Name.Substring(0, file.Name.Length - file.Extension.Length);
            if (name.Length > valbezaBConfig.TAM_NAME_FILE_TEXT)
                name = name.Substring(0, valbezaBConfig.TAM_NAME_FILE_TEXT);
            return (name.Length > 0) ? name : actual;
        }

        /// <summary>
        /// Escribe el archivo: datos + modelo/firw (60 + 60) + CRC.
        /// </summary>
        internal static void WriteFileCRC(FileInfo file, byte[] sbuf, valbezaDef.HeaderFiles header)
        {
            //Almacena modelo/firw + CRC
            int off = sbuf.Length;
            Array.Resize<byte>(ref sbuf, off + 60 + 60 + 2);
            Convertion.String_to_Byte(header.model, ref sbuf, off, 60);
            off += 60;
            Convertion.String_to_Byte(header.firmware, ref sbuf, off, 60);
            off += 60;
            UInt16 crc = 0xFFFF;
            valbezaDef.CalculeCRC(sbuf, 0, off, ref crc);
            Convertion.UInt16_to_Byte(crc, ref sbuf, off, 1);
            off += 2;

            if (file.Exists)
                file.Delete();

            //Escribe datos
            BinaryWriter writer = new BinaryWriter(file.OpenWrite());
            writer.BaseStream.Write(sbuf, 0, off);
            writer.Close();
        }

        /// <summary>
        /// Lee el archivo (inverso de WriteFileCRC) y verifica el CRC. Devuelve el tamaño de los datos
        /// (sin modelo/firw + CRC), o -1 si no existe, tiene menos de tam_min datos o el CRC no coincide.
        /// </summary>
        internal static int ReadFileCRC(string fullname, int tam_min, ref byte[] sbuf)
        {
            FileInfo file = new FileInfo(fullname);
            if (file.Exists == false)
                return -1;

            BinaryReader reader = new BinaryReader(file.OpenRead());
            int fsize = (int)reader.BaseStream.Length;
            if (fsize < tam_min + valbezaDef.TAM_ADDINFO_FILE)
            {
                reader.Close();
                return -1;
            }
            sbuf = new byte[fsize];
            reader.BaseStream.Read(sbuf, 0, fsize);
            reader.Close();

            //Verificar CRC
            UInt16 crc1 = 0;
            Convertion.Byte_to_UInt16_NO_Swap(sbuf, fsize - 2, ref crc1, 1);
            UInt16 crc = 0xFFFF;
            valbezaDef.CalculeCRC(sbuf, 0, fsize - 2, ref crc);
            if (crc != crc1)
                return -1;

            return fsize - valbezaDef.TAM_ADDINFO_FILE;
        }

        #endregion
    }
}
