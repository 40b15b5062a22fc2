using System;
using System.IO;
using System.Globalization;

namespace Taldavo
{
    /// <summary>
    /// Archivo de adquisición *.pla
    /// <para>Archivo: bloque "INFO GRAL" (GenInfo), bloque "CONFIG" (GenConfig: bloque + CRC 2 + nombre 60),
    /// bloque "MUESTREO" (GenAcquisition, formato para graficar), bloque "PARAMPLOT" (GenBlock) y al final
    /// modelo 60 + firmware 60 + CRC 2 (alineación 1) calculado sobre todo lo anterior, como los demás
    /// archivos de la librería (TAM_ADDINFO_FILE).</para>
    /// <para>Parte cruda de una grabación, tal como la envía el equipo (A2) o queda en un *.otc:
    /// bloque "INFO GRAL" como lo escribe GenInfo (el equipo completa MODELO EQ y FIRMWARE, que dicen
    /// con qué modelo y firmware leer el resto), seguido del bloque "CONFIG" como lo escribe GenConfig
    /// (bloque + CRC 2 + nombre 60), seguido del bloque "MUESTREO" crudo como lo lee
    /// valbezaBAdq.LoadAcquisition (campos CANALES, FH_INICIO, DURACION y DATOS con las muestras:
    /// tiempo 4, cantidad de canales 1, y por canal sub_id 1 + valor según su tipo F/S/B).
    /// El bloque MUESTREO termina exactamente al final de la parte.</para>
    /// </summary>
    public class valbezaAdq
    {
        #region Estructuras

        public enum ReturnCodes
        {
            OK,
            ERR,
            ERR_FILE,
            ERR_FORMAT,
            ERR_CRC,
        }

        /// <summary>
        /// Un bloque del archivo: el objeto cargado y su posición (offset y tamaño) en el archivo.
        /// </summary>
        public struct blockADQ<T>
        {
            public T cnf;
            public int off;
            public int tam;
        }

        public struct fileADQ
        {
            public blockADQ<valbezaBInfo> b_info;
            public blockADQ<valbezaBConfig> b_config;
            public blockADQ<valbezaBAdq> b_adq;
        }

        public struct filterChannel
        {
            public string id_ch;
            public valbezaBAdq.chFilters filter;
        }

        // CRC + nombre que GenConfig agrega al final del bloque CONFIG
        private const int TAM_CONFIG_TAIL = 2 + 60;
        private const int TAM_TEXT_ADDINFO = 60;

        #endregion

        #region Metodos públicos

        /// <summary>
        /// Arma el *.pla a partir de las partes crudas de la grabación (en orden). La información general
        /// y la configuración se toman de la primera parte; los valores editables de info reemplazan a
        /// los de la parte.
        /// </summary>
        public static ReturnCodes SaveFile(string fullname, talraRia.filesAdq adq, valbezaBInfo info, string init_dt, byte align)
        {
            try
            {
                if (adq.files == null || adq.files.Length == 0)
                    return ReturnCodes.ERR;
                fileADQ fpart = new fileADQ();
                valbezaBAdq[] bext = null;
                string model = "";
                string firmware = "";
                for (int i = 0; i < adq.files.Length; i++)
                {
                    fileADQ fp = new fileADQ();
                    ReturnCodes res = LoadPart(adq.files[i].data, info, align, ref fp, ref model, ref firmware);
                    if (res != ReturnCodes.OK)
                        return res;
                    if (i == 0)
                        fpart = fp;
                    else
                    {
                        Array.Resize(ref bext, i);
                        bext[i - 1] = fp.b_adq.cnf;
                    }
                }

                byte[] binfo = null;
                if (fpart.b_info.cnf.GenInfo(ref binfo, align) != valbezaBInfo.ReturnCodes.OK)
                    return ReturnCodes.ERR;
                byte[] bconfig = null;
                valbezaBConfig.ConfigIdent ident = new valbezaBConfig.ConfigIdent();
                ident.model = model;
                ident.firmware = firmware;
                if (fpart.b_config.cnf.GenConfig(ref bconfig, align, ident) != valbezaBConfig.ReturnCodes.OK)
                    return ReturnCodes.ERR;
                byte[] badq = null;
                if (fpart.b_adq.cnf.GenAcquisition(ref badq, bext, init_dt, align) != valbezaBAdq.ReturnCodes.OK)
                    return ReturnCodes.ERR;
                byte[] bparam = null;
                if (new valbezaBParam().GenBlock(ref bparam, align) != valbezaBParam.ReturnCodes.OK)
                    return ReturnCodes.ERR;

                byte[] sbuf = new byte[binfo.Length + bconfig.Length + badq.Length + bparam.Length + valbezaDef.TAM_ADDINFO_FILE];
                int off = 0;
                Array.Copy(binfo, 0, sbuf, off, binfo.Length);
                off += binfo.Length;
                Array.Copy(bconfig, 0, sbuf, off, bconfig.Length);
                off += bconfig.Length;
                Array.Copy(badq, 0, sbuf, off, badq.Length);
                off += badq.Length;
                Array.Copy(bparam, 0, sbuf, off, bparam.Length);
                off += bparam.Length;
                Convertion.String_to_Byte(model, ref sbuf, off, TAM_TEXT_ADDINFO);
                off += TAM_TEXT_ADDINFO;
                Convertion.String_to_Byte(firmware, ref sbuf, off, TAM_TEXT_ADDINFO);
                off += TAM_TEXT_ADDINFO;
                UInt16 crc = 0xFFFF;
                valbezaDef.CalculeCRC(sbuf, 0, off, ref crc);
                Convertion.UInt16_to_Byte(crc, ref sbuf, off, 1);

                return WriteFile(fullname, sbuf);
            }
            catch
            {
                return ReturnCodes.ERR;
            }
        }

        /// <summary>
        /// Carga un *.pla: información general, configuración y muestras (formato para graficar).
        /// </summary>
        public static ReturnCodes LoadFileAdqPlot(string fullname, ref fileADQ fadq, byte align)
        {
            try
            {
                byte[] buf = null;
                if (!ReadFile(fullname, ref buf))
                    return ReturnCodes.ERR_FILE;
                int tam_total = buf.Length;
                if (tam_total <= valbezaDef.TAM_ADDINFO_FILE)
                    return ReturnCodes.ERR_FORMAT;

                //Verificar CRC
                int hoff = tam_total - valbezaDef.TAM_ADDINFO_FILE;
                UInt16 crc_file = 0;
                Convertion.Byte_to_UInt16_NO_Swap(buf, tam_total - 2, ref crc_file, 1);
                UInt16 crc = 0xFFFF;
                valbezaDef.CalculeCRC(buf, 0, tam_total - 2, ref crc);
                if (crc != crc_file)
                    return ReturnCodes.ERR_CRC;

                string model = Convertion.Byte_to_String(buf, hoff, TAM_TEXT_ADDINFO - 1);
                string firmware = Convertion.Byte_to_String(buf, hoff + TAM_TEXT_ADDINFO, TAM_TEXT_ADDINFO - 1);
                int n_model = GetModel(model);
                if (n_model < 0)
                    return ReturnCodes.ERR_FORMAT;
                float firm = Convert.ToSingle(firmware, CultureInfo.InvariantCulture.NumberFormat);

                fadq = new fileADQ();
                fadq.b_info.cnf = new valbezaBInfo();
                fadq.b_config.cnf = new valbezaBConfig((valbezaDevice.DevCodes)n_model);
                fadq.b_adq.cnf = new valbezaBAdq((valbezaDevice.DevCodes)n_model, firm);
                SetIdsAdq(fadq.b_adq.cnf);

                bool[] loaded = new bool[valbezaDef.FADQ_BLOCK_PARAM_PLOT + 1];
                int off = 0;
                while (off < hoff)
                {
                    string id = Convertion.Byte_to_String(buf, off, valbezaDef.FADQ_TAM_ID_BLOCK - 1);
                    UInt32 tam_block = 0;
                    Convertion.Byte_to_UInt32_NO_Swap(buf, off + valbezaDef.FADQ_TAM_ID_BLOCK, ref tam_block, align);
                    if ((long)tam_block + 10 + 4 > hoff - off)
                        return ReturnCodes.ERR_FORMAT;
                    int tam = (int)tam_block + 10 + 4;
                    int n_block;
                    switch (id)
                    {
                        case valbezaDef.FADQ_BLOCK_INFO_GRAL_NAME:
                            n_block = valbezaDef.FADQ_BLOCK_INFO_GRAL;
                            if (fadq.b_info.cnf.LoadInfo(GetBlock(buf, off, tam), 0, tam, align) != valbezaBInfo.ReturnCodes.OK)
                                return ReturnCodes.ERR_FORMAT;
                            fadq.b_info.off = off;
                            fadq.b_info.tam = tam;
                            break;
                        case valbezaDef.FADQ_BLOCK_CONFIG_NAME:
                            n_block = valbezaDef.FADQ_BLOCK_CONFIG;
                            if (off + tam + TAM_CONFIG_TAIL > hoff)
                                return ReturnCodes.ERR_FORMAT;
                            if (!fadq.b_config.cnf.LoadConfigFull(GetBlock(buf, off, tam), 0, tam, align, GetHeaderConfig(buf, off + tam, align, model, firmware)))
                                return ReturnCodes.ERR_FORMAT;
                            fadq.b_config.off = off;
                            fadq.b_config.tam = tam;
                            tam += TAM_CONFIG_TAIL;
                            break;
                        case valbezaDef.FADQ_BLOCK_ADQ_NAME:
                            n_block = valbezaDef.FADQ_BLOCK_ADQ;
                            if (fadq.b_adq.cnf.LoadAcquisitionPlot(GetBlock(buf, off, tam), 0, tam, align) != valbezaBAdq.ReturnCodes.OK)
                                return ReturnCodes.ERR_FORMAT;
                            fadq.b_adq.off = off;
                            fadq.b_adq.tam = tam;
                            break;
                        case valbezaDef.FADQ_BLOCK_PARAM_PLOT_NAME:
                            n_block = valbezaDef.FADQ_BLOCK_PARAM_PLOT;
                            break;
                        default:
                            return ReturnCodes.ERR_FORMAT;
                    }
                    if (loaded[n_block])
                        return ReturnCodes.ERR_FORMAT;
                    loaded[n_block] = true;
                    off += tam;
                }
                if (off != hoff)
                    return ReturnCodes.ERR_FORMAT;
                if (!loaded[valbezaDef.FADQ_BLOCK_INFO_GRAL] || !loaded[valbezaDef.FADQ_BLOCK_CONFIG] || !loaded[valbezaDef.FADQ_BLOCK_ADQ])
                    return ReturnCodes.ERR_FORMAT;
                return ReturnCodes.OK;
            }
            catch
            {
                return ReturnCodes.ERR;
            }
        }

        /// <summary>
        /// Aplica los filtros a los canales indicados del *.pla y lo vuelve a grabar.
        /// </summary>
        public static ReturnCodes SetFilterChannel(string fullname, byte align, filterChannel[] cfilters)
        {
            try
            {
                fileADQ fadq = new fileADQ();
                ReturnCodes res = LoadFileAdqPlot(fullname, ref fadq, align);
                if (res != ReturnCodes.OK)
                    return res;
                byte[] buf = null;
                if (!ReadFile(fullname, ref buf))
                    return ReturnCodes.ERR_FILE;
                // el bloque se filtra aparte y se vuelve a copiar en su lugar
                byte[] badq = GetBlock(buf, fadq.b_adq.off, fadq.b_adq.tam);
                if (fadq.b_adq.cnf.FilterAcquisitionPlot(badq, 0, badq.Length, align, cfilters) != valbezaBAdq.ReturnCodes.OK)
                    return ReturnCodes.ERR;
                Array.Copy(badq, 0, buf, fadq.b_adq.off, badq.Length);
                UInt16 crc = 0xFFFF;
                valbezaDef.CalculeCRC(buf, 0, buf.Length - 2, ref crc);
                Convertion.UInt16_to_Byte(crc, ref buf, buf.Length - 2, 1);
                return WriteFile(fullname, buf);
            }
            catch
            {
                return ReturnCodes.ERR;
            }
        }

        #endregion

        #region Metodos privados

        /// <summary>
        /// Lee una parte cruda (ver el formato arriba).
        /// </summary>
        private static ReturnCodes LoadPart(byte[] buf, valbezaBInfo info, byte align, ref fileADQ fp, ref string model, ref string firmware)
        {
            int off = 0;
            int tam = GetTamBlock(buf, off, valbezaDef.FADQ_BLOCK_INFO_GRAL_NAME, align);
            if (tam < 0)
                return ReturnCodes.ERR_FORMAT;
            fp.b_info.cnf = new valbezaBInfo();
            if (fp.b_info.cnf.LoadInfo(GetBlock(buf, off, tam), 0, tam, align, info) != valbezaBInfo.ReturnCodes.OK)
                return ReturnCodes.ERR_FORMAT;
            valbezaBInfo.InfoItem item = new valbezaBInfo.InfoItem();
            fp.b_info.cnf.GetItem(valbezaBInfo.INFO_GRAL_ID_MODEL, ref item);
            model = item.value;
            fp.b_info.cnf.GetItem(valbezaBInfo.INFO_GRAL_ID_FIRMWARE, ref item);
            firmware = item.value;
            int n_model = GetModel(model);
            if (n_model < 0)
                return ReturnCodes.ERR_FORMAT;
            float firm = Convert.ToSingle(firmware, CultureInfo.InvariantCulture.NumberFormat);
            off += tam;

            tam = GetTamBlock(buf, off, valbezaDef.FADQ_BLOCK_CONFIG_NAME, align);
            if (tam < 0 || off + tam + TAM_CONFIG_TAIL > buf.Length)
                return ReturnCodes.ERR_FORMAT;
            fp.b_config.cnf = new valbezaBConfig((valbezaDevice.DevCodes)n_model);
            if (!fp.b_config.cnf.LoadConfigFull(GetBlock(buf, off, tam), 0, tam, align, GetHeaderConfig(buf, off + tam, align, model, firmware)))
                return ReturnCodes.ERR_FORMAT;
            off += tam + TAM_CONFIG_TAIL;

            tam = GetTamBlock(buf, off, valbezaDef.FADQ_BLOCK_ADQ_NAME, align);
            if (tam < 0 || off + tam != buf.Length)
                return ReturnCodes.ERR_FORMAT;
            fp.b_adq.cnf = new valbezaBAdq((valbezaDevice.DevCodes)n_model, firm);
            SetIdsAdq(fp.b_adq.cnf);
            if (fp.b_adq.cnf.LoadAcquisition(GetBlock(buf, off, tam), 0, tam, align) != valbezaBAdq.ReturnCodes.OK)
                return ReturnCodes.ERR_FORMAT;
            return ReturnCodes.OK;
        }

        /// <summary>
        /// Tamaño total del bloque (identificador + tamaño + datos) si el identificador es id, si no -1.
        /// </summary>
        private static int GetTamBlock(byte[] buf, int off, string id, byte align)
        {
            if (off + valbezaDef.FADQ_TAM_ID_BLOCK + 4 > buf.Length)
                return -1;
            if (Convertion.Byte_to_String(buf, off, valbezaDef.FADQ_TAM_ID_BLOCK - 1) != id)
                return -1;
            UInt32 tam_block = 0;
            Convertion.Byte_to_UInt32_NO_Swap(buf, off + valbezaDef.FADQ_TAM_ID_BLOCK, ref tam_block, align);
            if ((long)tam_block + 10 + 4 > buf.Length - off)
                return -1;
            return (int)tam_block + 10 + 4;
        }

        /// <summary>
        /// Copia de un bloque: los lectores de bloques esperan el bloque al comienzo del buffer y dan
        /// vuelta bytes en el buffer que leen.
        /// </summary>
        private static byte[] GetBlock(byte[] buf, int off, int tam)
        {
            byte[] block = new byte[tam];
            Array.Copy(buf, off, block, 0, tam);
            return block;
        }

        /// <summary>
        /// CRC y nombre que siguen al bloque CONFIG (como en la lectura de la configuración del equipo).
        /// </summary>
        private static valbezaDef.HeaderFiles GetHeaderConfig(byte[] buf, int off, byte align, string model, string firmware)
        {
            valbezaDef.HeaderFiles header = new valbezaDef.HeaderFiles();
            Convertion.Byte_to_UInt16_NO_Swap(buf, off, ref header.crc, align);
            header.name = Convertion.Byte_to_String(buf, off + 2, 60);
            if (header.name.Length > 5)
                header.name = header.name.Substring(0, header.name.Length - 5);//Quitar "_CRC"
            else
                header.name = "Default";
            header.model = model;
            header.firmware = firmware;
            return header;
        }

        private static int GetModel(string model)
        {
            for (int i = 0; i < valbezaDef.SUPPORT_MODELS_NAME.Length; i++)
            {
                if (valbezaDef.SUPPORT_MODELS_NAME[i] == model)
                    return i;
            }
            return -1;
        }

        /// <summary>
        /// Canales predefinidos que usa el bloque de muestreo (rpm, vueltas, GPS, distancia).
        /// </summary>
        private static void SetIdsAdq(valbezaBAdq badq)
        {
            badq.rpm_id = valbezaBConfig.ID_CH_RPM;
            badq.laptime_id = valbezaBConfig.ID_CH_LAP_TIME;
            badq.lapdistance_id = valbezaBConfig.ID_CH_LAP_DISTANCE;
            badq.latitude_id = valbezaBConfig.ID_CH_GPS_LATITUDE;
            badq.longitude_id = valbezaBConfig.ID_CH_GPS_LONGITUDE;
            badq.distance_id = valbezaBConfig.ID_CH_DISTANCE;
            badq.run_laptime_id = valbezaBConfig.ID_CH_RUN_LAP_TIME;
            badq.beacon_id = valbezaBConfig.ID_CH_BEACON;
            badq.lapnumber_id = valbezaBConfig.ID_CH_LAP_NUMBER;
        }

        private static bool ReadFile(string fullname, ref byte[] buf)
        {
            FileInfo file = new FileInfo(fullname);
            if (!file.Exists)
                return false;
            BinaryReader reader = new BinaryReader(file.OpenRead());
            buf = new byte[reader.BaseStream.Length];
            int n = reader.BaseStream.Read(buf, 0, buf.Length);
            reader.Close();
            return n == buf.Length;
        }

        private static ReturnCodes WriteFile(string fullname, byte[] buf)
        {
            FileInfo file = new FileInfo(fullname);
            if (file.Exists)
                file.Delete();
            BinaryWriter writer = new BinaryWriter(file.OpenWrite());
            writer.BaseStream.Write(buf, 0, buf.Length);
            writer.Close();
            return ReturnCodes.OK;
        }

        #endregion
    }
}
