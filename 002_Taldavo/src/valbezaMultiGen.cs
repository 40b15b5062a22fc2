using System;
using System.Globalization;
using System.IO;

namespace Taldavo
{
    /// <summary>
    /// Generador multicanal del MotoDriver: una secuencia de muestras por cada canal "MDRV_GEN".
    /// <para>Configuración (CONFIG cmd 10): duration u32, ciclos u16, crc u16, nombre (60). El crc
    /// cubre los campos anteriores y el nombre es name_config_full.</para>
    /// <para>Datos (CONFIG cmd 11, en varios bloques): tam u32 (tamaño total, se lee del primer
    /// bloque con GetTamData), n_ch u8, y por canal: id (4), n u16, n x (time u32 ms, value float).</para>
    /// <para>Archivo *.smd: configuración y datos con alineación 1, seguidos de modelo (60),
    /// firmware (60) y crc u16 del archivo.</para>
    /// </summary>
    public class valbezaMultiGen : ICloneable
    {
        #region Estructures

        public struct MultiGen_Config
        {
            public UInt32 duration;     // duración en ms (0 = sin límite)
            public UInt16 ciclos;       // cantidad de ciclos (0 = sin límite)
        }

        public struct MultiGen_ChSample
        {
            public UInt32 time;         // ms desde el inicio del ciclo
            public float value;         // valor del canal
        }

        #endregion

        #region Constants

        public const int MGEN_TAM_NAME = 60;
        public const int MGEN_TAM_CNF = 4 + 2;                                  // duration, ciclos
        public const int MGEN_TAM_CNF_FULL = MGEN_TAM_CNF + 2 + MGEN_TAM_NAME;  // + crc + nombre
        public const int MGEN_TAM_ENC_DATA = 4 + 1;                             // tam, n_ch
        public const int MGEN_TAM_ENC_CH = 4 + 2;                               // id, n
        public const int MGEN_TAM_SAMPLE = 4 + 4;                               // time, value

        #endregion

        #region Variables Locales

        private MultiGen_Config _cnf;
        private string[] _ids;
        private MultiGen_ChSample[][] _data;
        private valbezaDef.HeaderFiles _header = new valbezaDef.HeaderFiles();

        #endregion

        #region Constructores y Clone

        /// <summary>
        /// ids: canales generadores del equipo; null deja el generador sin canales.
        /// </summary>
        public valbezaMultiGen(string[] ids)
        {
            int n_model = valbezaDef.SUPPORT_MODEL_TALDAVO_MOTO_DRIVER_IDX;
            _header.model = valbezaDef.SUPPORT_MODELS_NAME[n_model];
            _header.firmware = Convert.ToString(valbezaDef.SUPPORT_MODELS_FIRMWARE[n_model][valbezaDef.SUPPORT_DEF_IDX], CultureInfo.InvariantCulture.NumberFormat);
            _header.name = "Default";
            _header.crc = 0;

            _cnf.duration = 0;
            _cnf.ciclos = 1;

            _ids = (ids == null) ? new string[0] : (string[])ids.Clone();
            _data = new MultiGen_ChSample[_ids.Length][];
            for (int i = 0; i < _ids.Length; i++)
                _data[i] = new MultiGen_ChSample[0];
        }

        public object Clone()
        {
            valbezaMultiGen clon = (valbezaMultiGen)this.MemberwiseClone();
            clon._ids = (string[])_ids.Clone();
            clon._data = new MultiGen_ChSample[_data.Length][];
            for (int i = 0; i < _data.Length; i++)
                clon._data[i] = (MultiGen_ChSample[])_data[i].Clone();
            return clon;
        }

        #endregion

        #region Propiedades

        public string name_config_full
        {
            get { return _header.name + "_" + _header.crc.ToString("X4"); }
        }

        /// <summary>
        /// Tamaño en bytes de los datos que genera SaveData.
        /// </summary>
        public UInt32 estimate_size
        {
            get
            {
                UInt32 tam = MGEN_TAM_ENC_DATA;
                for (int i = 0; i < _data.Length; i++)
                    tam += (UInt32)(MGEN_TAM_ENC_CH + MGEN_TAM_SAMPLE * _data[i].Length);
                return tam;
            }
        }

        #endregion

        #region Métodos

        public bool SetConfig(MultiGen_Config cnf)
        {
            _cnf = cnf;
            return true;
        }

        public void GetConfig(ref MultiGen_Config cnf)
        {
            cnf = _cnf;
        }

        public bool SetDataCH(string id, MultiGen_ChSample[] samples)
        {
            int i = Array.IndexOf(_ids, id);
            if (i < 0)
                return false;
            if (samples == null)
                samples = new MultiGen_ChSample[0];
            if (samples.Length > UInt16.MaxValue)
                return false;
            _data[i] = (MultiGen_ChSample[])samples.Clone();
            return true;
        }

        public bool GetDataCH(string id, ref MultiGen_ChSample[] samples)
        {
            int i = Array.IndexOf(_ids, id);
            if (i < 0)
                return false;
            samples = (MultiGen_ChSample[])_data[i].Clone();
            return true;
        }

        /// <summary>
        /// Genera el bloque de configuración y actualiza el crc.
        /// </summary>
        public void SaveConfig(ref byte[] data, byte align)
        {
            data = new byte[MGEN_TAM_CNF_FULL];
            int off = 0;
            Convertion.UInt32_to_Byte(_cnf.duration, ref data, off, align);
            off += 4;
            Convertion.UInt16_to_Byte(_cnf.ciclos, ref data, off, align);
            off += 2;

            _header.crc = 0xFFFF;
            valbezaDef.CalculeCRC(data, 0, off, ref _header.crc);
            Convertion.UInt16_to_Byte(_header.crc, ref data, off, align);
            off += 2;
            Convertion.String_to_Byte(this.name_config_full, ref data, off, MGEN_TAM_NAME);
        }

        public bool LoadConfig(byte[] data, int tam, byte align)
        {
            try
            {
                if (tam != MGEN_TAM_CNF_FULL)
                    return false;

                MultiGen_Config cnf = new MultiGen_Config();
                int off = 0;
                Convertion.Byte_to_UInt32_NO_Swap(data, off, ref cnf.duration, align);
                off += 4;
                Convertion.Byte_to_UInt16_NO_Swap(data, off, ref cnf.ciclos, align);
                off += 2;

                UInt16 crc = 0xFFFF;
                valbezaDef.CalculeCRC(data, 0, off, ref crc);
                UInt16 crc_src = 0;
                Convertion.Byte_to_UInt16_NO_Swap(data, off, ref crc_src, align);
                off += 2;
                if (crc != crc_src)
                    return false;

                // El nombre se guardó como name_config_full: se quita "_XXXX"
                string name = Convertion.Byte_to_String(data, off, MGEN_TAM_NAME);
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

        /// <summary>
        /// Genera el bloque de datos; sus primeros 4 bytes son el tamaño total.
        /// </summary>
        public void SaveData(ref byte[] data, byte align)
        {
            UInt32 tam = estimate_size;
            data = new byte[tam];
            int off = 0;
            Convertion.UInt32_to_Byte(tam, ref data, off, align);
            off += 4;
            data[off++] = (byte)_ids.Length;
            for (int i = 0; i < _ids.Length; i++)
            {
                Convertion.String_to_Byte(_ids[i], ref data, off, 4);
                off += 4;
                Convertion.UInt16_to_Byte((UInt16)_data[i].Length, ref data, off, align);
                off += 2;
                for (int j = 0; j < _data[i].Length; j++)
                {
                    Convertion.UInt32_to_Byte(_data[i][j].time, ref data, off, align);
                    off += 4;
                    Convertion.Single_to_Byte(_data[i][j].value, ref data, off, align);
                    off += 4;
                }
            }
        }

        /// <summary>
        /// Lee el tamaño total de los datos del primer bloque recibido.
        /// </summary>
        public UInt32 GetTamData(byte[] data, ref UInt32 off, byte align)
        {
            UInt32 tam = 0;
            Convertion.Byte_to_UInt32_NO_Swap(data, (int)off, ref tam, align);
            off += 4;
            return tam;
        }

        /// <summary>
        /// Carga los datos (inverso de SaveData). Cada canal recibido debe ser uno de los canales
        /// generadores; si algo no corresponde no se modifica nada.
        /// </summary>
        public bool LoadData(byte[] data, int tam, byte align)
        {
            try
            {
                UInt32 off = 0;
                if (tam < MGEN_TAM_ENC_DATA || GetTamData(data, ref off, align) != tam)
                    return false;

                MultiGen_ChSample[][] ndata = new MultiGen_ChSample[_ids.Length][];
                for (int i = 0; i < _ids.Length; i++)
                    ndata[i] = new MultiGen_ChSample[0];

                byte n_ch = data[off++];
                for (int k = 0; k < n_ch; k++)
                {
                    if (off + MGEN_TAM_ENC_CH > tam)
                        return false;
                    string id = Convertion.Byte_to_String(data, (int)off, 3);
                    off += 4;
                    UInt16 n = 0;
                    Convertion.Byte_to_UInt16_NO_Swap(data, (int)off, ref n, align);
                    off += 2;

                    int i = Array.IndexOf(_ids, id);
                    if (i < 0 || off + MGEN_TAM_SAMPLE * n > tam)
                        return false;
                    ndata[i] = new MultiGen_ChSample[n];
                    for (int j = 0; j < n; j++)
                    {
                        Convertion.Byte_to_UInt32_NO_Swap(data, (int)off, ref ndata[i][j].time, align);
                        off += 4;
                        Convertion.Byte_to_Single_NO_Swap(data, (int)off, ref ndata[i][j].value, align);
                        off += 4;
                    }
                }
                if (off != tam)
                    return false;

                _data = ndata;
                return true;
            }
            catch
            {
                return false;
            }
        }

        /*****************************************************************/
        /// <summary>
        /// Guarda configuración y datos en un archivo *.smd. El nombre de la configuración pasa a
        /// ser el del archivo.
        /// </summary>
        public bool SaveCnfFile(string fullname)
        {
            try
            {
                FileInfo file = new FileInfo(fullname);

                //Actualizar el nombre de la configuracion
                _header.name = valbezaGenSignal.NameFromFile(file, _header.name);

                byte[] bcnf = null;
                byte[] bdata = null;
                SaveConfig(ref bcnf, 1);
                SaveData(ref bdata, 1);

                byte[] sbuf = new byte[bcnf.Length + bdata.Length];
                Array.Copy(bcnf, 0, sbuf, 0, bcnf.Length);
                Array.Copy(bdata, 0, sbuf, bcnf.Length, bdata.Length);
                valbezaGenSignal.WriteFileCRC(file, sbuf, _header);
                return true;
            }
            catch
            {
                return false;
            }
        }

        /// <summary>
        /// Carga configuración y datos de un archivo *.smd (inverso de SaveCnfFile).
        /// </summary>
        public bool LoadCnfFile(string fullname)
        {
            try
            {
                byte[] sbuf = null;
                int tam = valbezaGenSignal.ReadFileCRC(fullname, MGEN_TAM_CNF_FULL + MGEN_TAM_ENC_DATA, ref sbuf);
                if (tam < 0)
                    return false;

                int tdata = tam - MGEN_TAM_CNF_FULL;
                byte[] bdata = new byte[tdata];
                Array.Copy(sbuf, MGEN_TAM_CNF_FULL, bdata, 0, tdata);

                // Se carga sobre una copia para no dejar la configuración a medias
                valbezaMultiGen tmp = (valbezaMultiGen)this.Clone();
                if (!tmp.LoadConfig(sbuf, MGEN_TAM_CNF_FULL, 1) || !tmp.LoadData(bdata, tdata, 1))
                    return false;

                _cnf = tmp._cnf;
                _header = tmp._header;
                _data = tmp._data;
                return true;
            }
            catch
            {
                return false;
            }
        }

        #endregion
    }
}
