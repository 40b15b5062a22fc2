/*
 * Packs the instance's configuration into byte buffers and files, and reads it back again.
 * GenConfig writes the configuration as a nested block of fields, subgroups and channels, followed
 * by a CRC and the full configuration name. SaveFile adds a trailer to that buffer: a 60-byte
 * model, a 60-byte firmware string and an outer CRC. LoadFile and LoadEncryptedFile take that
 * layout apart, check the model and the outer CRC, and hand the configuration bytes to
 * LoadConfigFull. The channel-list and single-channel cnf files use the same kind of trailer.
 * UpdateListAdq builds the acquisition list from the active channels, and failures are caught,
 * stored in _exception and returned as ERR or false.
 */
using System.IO;

using System;
using System.Windows.Forms;
using System.Globalization;
using System.Timers;

namespace Taldavo
{
    #region valbezaBConfig
    public partial class valbezaBConfig:ICloneable
    {
        #region Metodos públicos

        /*****************************************************************/
        /// <summary>
        /// ParsGeneración a byte de la configuración
        /// </summary>
        /// <param name="buf_dst"></param>
        /// <param name="align"></param>
        /// <param name="strinfo"></param>
        /// <returns></returns>
        public ReturnCodes GenConfig(ref byte[] buf_dst, byte align, ConfigIdent strinfo)
       {
            int off = 0;
            // The output is set to null first, so a caller sees null when identifier parsing or
            // sizing fails. Once the buffer has been allocated, a later exception leaves the
            // caller with the partly filled buffer.
            buf_dst = null;
            
            //Parse identificadores
            ConfigIdentNumber n_info;
            // The firmware string must parse as an invariant-culture number and the model must be
            // one of the supported names; otherwise nothing is sized or written.
            if(!ConvertConfigIdent(strinfo, out n_info))
                return ReturnCodes.ERR;

            //Calcular tamaño
            if (UpdateSizeCfg(align, n_info) != ReturnCodes.OK)
            {
                // UpdateSizeCfg must succeed before allocation, because block.tam_block, which it
                // computes, decides the buffer size.
                return ReturnCodes.ERR;
            } 

            //Crear buffer
            buf_dst = new byte[14 + block.tam_block + 60 + 2];

            // Buffer layout: a 14-byte header (10-byte block ID and 4-byte size), then tam_block
            // bytes of body, then a 2-byte CRC and a 60-byte name. For example, tam_block = 500
            // gives 14 + 500 + 60 + 2 = 576 bytes.
            try
            {
                //Cabecera del bloque
                Convertion.String_to_Byte(block.ID_Block, ref buf_dst, off, 10);
                off += 10;
                // Multi-byte numbers pass the caller's align value to Convertion, so the same
                // align must be used when the buffer is read back.
                Convertion.UInt32_to_Byte(block.tam_block, ref buf_dst, off, align);
                off += 4;
                //Numero de campos
                Byte n_campos = block.n_campos;
                // The field count takes one byte, so a block can describe at most 255 fields.
                buf_dst[off] = n_campos;
                off += 1;

                //Guardar campos
                for (Byte i = 0; i < n_campos; i++)
                {
                    // Each field record is a 10-byte id, a 15-byte name, a 4-byte size and a
                    // 1-byte subgroup count, followed by its subgroups.
                    Convertion.String_to_Byte(block.id_cmp[i], ref buf_dst, off, 10);
                    off += 10;
                    Convertion.String_to_Byte(block.name_cmp[i], ref buf_dst, off, 15);
                    off += 15;
                    Convertion.UInt32_to_Byte(block.tam_cmp[i], ref buf_dst, off, align);
                    off += 4;
                                
                    //Número de subcampos
                    byte n_subg = block.value_cmp[i].n_subg;

                    // For model index 0 with firmware below 7, the third field (index 2) is
                    // written with a subgroup count of 2, so only its first two subgroups are
                    // emitted. For example, n_subg = 4 is written as 2 and two subgroups are
                    // serialized.
                    if ((n_info.n_model == 0) && 
                        (n_info.n_firm < (float)7) &&
                        (i == 2)) //Magnitudes DL,DF
                    {
                        n_subg = 2;
                    }
                    buf_dst[off] = n_subg;
                    off += 1;
                    //Guardar campos
                    for (int y = 0; y < n_subg; y++)
                    {
                        // Each subgroup record is a 10-byte id, a 15-byte name, a 2-byte size and
                        // a 1-byte channel count, followed by its channels.
                        SubGroupCH str = block.value_cmp[i].str[y];//datos del subcanal
                        Convertion.String_to_Byte(str.id, ref buf_dst, off, 10);
                        off += 10;
                        Convertion.String_to_Byte(str.name, ref buf_dst, off, 15);
                        off += 15;
                        Convertion.UInt16_to_Byte(str.tam, ref buf_dst, off, align);
                        off += 2;
                        //Número de canales
                        byte n_channel = str.n_ch;
                        buf_dst[off] = (byte)n_channel;
                        off += 1;
                        //Guardar canales
                        for (byte z = 0; z < n_channel; z++)
                        {
                            // Each channel takes 31 fixed bytes (4 id, 1 status, 2 sampling rate,
                            // 15 name, 7 unit, 2 size) plus tam bytes of raw settings. A channel
                            // with tam = 6 therefore occupies 37 bytes.
                            Channel config = str.lst_chn[z];//datos canal
                            Convertion.String_to_Byte(config.id, ref buf_dst, off, 4);
                            off += 4;
                            buf_dst[off] = config.status;
                            off += 1;
                            Convertion.UInt16_to_Byte(config.f_muestreo, ref buf_dst, off, align);
                            off += 2;
                            Convertion.String_to_Byte(config.name, ref buf_dst, off, 15);
                            off += 15;
                            Convertion.String_to_Byte(config.unidad, ref buf_dst, off, 7);
                            off += 7;
                            Convertion.UInt16_to_Byte(config.tam, ref buf_dst, off, align);
                            off += 2;
                            // The channel's config array must hold at least tam bytes; a tam of
                            // zero writes nothing after the size.
                            if (config.tam > 0)
                            {//datos propiso general
                                Buffer.BlockCopy(config.config, 0, buf_dst, off, config.tam);
                                off += config.tam;
                            }
                        }
                    }

                }
            }
            catch (Exception ex)
            {
                // The exception is kept in _exception so the caller can inspect why ERR was
                // returned.
                _exception = ex;
                return ReturnCodes.ERR;
            }

            //Cabecera
            _header.crc = 0xFFFF;
            // A single running CRC starts at 0xFFFF and is fed the body first and the 14-byte
            // header second. A reader must repeat this order, because swapping the two parts gives
            // a different value.
            valbezaDef.CalculeCRC(buf_dst, 14, off - 14, ref _header.crc);//parte datos
            valbezaDef.CalculeCRC(buf_dst, 0, 14, ref _header.crc);//parte cabecera
            // The CRC goes directly after the body, at offset 14 + tam_block, and the 60-byte name
            // follows it. off is not advanced past the name, but the buffer was sized to include
            // it.
            Convertion.UInt16_to_Byte(_header.crc, ref buf_dst, off, align);
            off += 2;
            Convertion.String_to_Byte(this.name_config_full, ref buf_dst, off, 60);
            //-----------------------------------------------------
            return ReturnCodes.OK;
        }



        /*****************************************************************/
        /*****************************************************************/
        /// <summary>
        /// Guarda la configuracion general del taldavo en un fichero.
        /// </summary>
        /// <param name="fullname"></param>
        /// <returns></returns>
        public bool SaveFile(string fullname, byte align)
        {
            try
            {
                byte[] sbuf = null;
                // name_config is taken from the file name without its extension, for example
                // "motor.cfg" gives "motor". It is set before GenConfig builds the buffer.
                FileInfo file = new FileInfo(fullname);

               //Actualizar el nombre de la configuracion
                name_config = file.Name.Substring(0, file.Name.Length - file.Extension.Length);

                 //Actualizar el nombre de la configuracion
                ConfigIdent str_info =new ConfigIdent();
                // Model and firmware come from the current header; GenConfig uses them to check
                // support and to apply firmware-dependent layout rules.
                str_info.model = _header.model;
                str_info.firmware = _header.firmware;

                ReturnCodes ret = GenConfig(ref sbuf, align, str_info);
                if (ret != ReturnCodes.OK)
                    return false;

                // An existing file is deleted first because OpenWrite does not truncate, so a
                // shorter new file would otherwise keep the old file's trailing bytes.
                if (file.Exists)
                    file.Delete();

                //Escribe datos
                BinaryWriter writer = new BinaryWriter(file.OpenWrite());

                int off = sbuf.Length;
                // The GenConfig buffer is extended by 122 bytes for the model and firmware strings
                // and the outer CRC.
                Array.Resize<byte>(ref sbuf, off + 60 + 60 + 2);//Almacena modelo/firw + CRC
                Convertion.String_to_Byte(_header.model, ref sbuf, off, 60);
                off += 60;
                Convertion.String_to_Byte(_header.firmware, ref sbuf, off, 60);
                
                off += 60;
                UInt16 crc = 0xFFFF;
                // The outer CRC covers everything before it, including GenConfig's inner CRC and
                // name, and is stored with align 1 whatever align the caller passed. Both loaders
                // read it back the same way.
                valbezaDef.CalculeCRC(sbuf, 0, off, ref crc);
                Convertion.UInt16_to_Byte(crc, ref sbuf, off, 1);
                off += 2;
               


                // off now equals the full buffer length, so the whole buffer is written.
                writer.BaseStream.Write(sbuf, 0, off);
                writer.Close();


                return true;
            }
            catch (Exception ex)
            {
                _exception = ex;
                return false;
            }
        }
        /*****************************************************************/
        /*****************************************************************/
        /// <summary>
        /// Cargar desde fichero
        /// </summary>
        /// <param name="fullname"></param>
        /// <returns></returns>
        public bool LoadEncryptedFile(string fullname,byte align,
            ref String usr,ref String pwd)
        {
            // The whole file is read, decrypted, checked for expiry, stripped of a 128-byte
            // information block, and then validated and loaded in the same way as LoadFile.
            try
            {
                // These two 16-byte arrays are passed to AES_Decrypt as its second and third
                // arguments.
                byte[] kbuf = { 0x00, 0x00, 0x00, 0x00, 0x00, 0x00, 0x00, 0x00,
                                0x00, 0x00, 0x00, 0x00, 0x00, 0x00, 0x00, 0x00 };
                byte[] kbuf2= { 0x00, 0x00, 0x00, 0x00, 0x00, 0x00, 0x00, 0x00,
                                0x00, 0x00, 0x00, 0x00, 0x00, 0x00, 0x00, 0x00 };

                FileInfo file = new FileInfo(fullname);
                if (file.Exists == false)
                    return false;

                //Copia los datos
                BinaryReader reader = new BinaryReader(file.OpenRead());
                // The file is read into memory in one piece because decryption works on the whole
                // buffer.
                byte[] buf_enc = new byte[reader.BaseStream.Length];
                reader.BaseStream.Read(buf_enc, 0, (int)reader.BaseStream.Length);
                reader.Close();

                //Descriptar
                byte[] nbuf = valbezaSecurity.AES_Decrypt(buf_enc, kbuf, kbuf2);
                // A failed decryption, or plaintext of 250 bytes or fewer, is rejected before any
                // offset is used.
                if (nbuf == null)
                    return false;
                // Decrypted layout: a 128-byte information block, then the GenConfig configuration
                // bytes, then a TAM_ADDINFO_FILE trailer holding model, firmware and CRC.
                if (nbuf.Length <= 250)
                    return false;

                //Desglosar
                int off = nbuf.Length - 128;

                //usr: 64-94
                //pwd: 96-126
                //expire: 32-39
                Int64 t_Expires = System.BitConverter.ToInt64(nbuf, 32);
                // Bytes 32 to 39 hold DateTime ticks. Zero or a negative value means no expiry; a
                // positive value earlier than the current local time rejects the file.
                if (t_Expires > 0)
                {
                    DateTime date1 = DateTime.Now;
                    DateTime date2 = new DateTime(t_Expires);
                    if (date1.CompareTo(date2) > 0)
                    {
                        return false;//Caducado
                    }
                }

                // User and password are read from offsets 64 and 96, up to 31 bytes each. They are
                // assigned before the model and CRC checks, so the caller's references change even
                // when the method later returns false.
                usr = Convertion.Byte_to_String(nbuf, 64, 31);
                pwd = Convertion.Byte_to_String(nbuf, 96, 31);
                
                
                
                // The configuration part is whatever lies between the 128-byte block and the
                // trailer. For a 1000-byte plaintext, it is 872 - TAM_ADDINFO_FILE bytes long.
                byte[] buf_cfg = new byte[(nbuf.Length - 128) - valbezaDef.TAM_ADDINFO_FILE];
                System.Array.Copy(nbuf, 128, buf_cfg, 0, buf_cfg.Length);

                string nmodel;
                string nfirw;

                //Datos de cabecera
                byte[] sbuf = new byte[valbezaDef.TAM_ADDINFO_FILE];
                // The trailer is copied into its own buffer so it can be parsed from offset 0.
                System.Array.Copy(nbuf, 128 + buf_cfg.Length, sbuf, 0, valbezaDef.TAM_ADDINFO_FILE);
                off=0;
                // Each string slot is 60 bytes long but only 59 bytes are read from it.
                nmodel = Convertion.Byte_to_String(sbuf, off, 59);
                off += 60;
                nfirw = Convertion.Byte_to_String(sbuf, off, 59);
                off += 60;
                UInt16 crc1 = 0;
                // The stored CRC is read with align 1, which matches how SaveFile wrote it.
                Convertion.Byte_to_UInt16(sbuf, off, ref crc1, 1);

                //Si el modelo es diferente
                if (this._header.model != nmodel)
                    return false;

                //Verificar CRC
                UInt16 crc = 0xFFFF;
                // The CRC is recomputed over the configuration bytes and then the 120 model and
                // firmware bytes. Since SaveFile wrote these contiguously in the same order, the
                // result matches its single pass.
                valbezaDef.CalculeCRC(buf_cfg, 0, buf_cfg.Length, ref crc);
                valbezaDef.CalculeCRC(sbuf, 0, 60 + 60, ref crc);

                if (crc != crc1)
                    return false;

                
                
                
                //Obtener los datos de la cabecera
                int hoff = buf_cfg.Length - 62;
                // The last 62 bytes of the configuration are GenConfig's 2-byte inner CRC and
                // 60-byte name. The CRC is read without byte swapping.
                valbezaDef.HeaderFiles hd = new valbezaDef.HeaderFiles();
                Convertion.Byte_to_UInt16_NO_Swap(buf_cfg, hoff, ref hd.crc, align);
                hd.name = Convertion.Byte_to_String(buf_cfg, hoff + 2, 60);

                // Names longer than five characters lose their last five, for example "motor.tcfg"
                // becomes "motor"; shorter names are replaced by "Default".
                if (hd.name.Length > 5)
                {
                    hd.name = hd.name.Substring(0, hd.name.Length - 5);//Quitar la extensión
                }
                else
                {
                    hd.name = "Default";
                }
                // Firmware comes from the file trailer, while the model comes from the current
                // header, which the check above has already matched.
                hd.firmware = nfirw;
                hd.model = this._header.model;

                //Cargar
                return LoadConfigFull(buf_cfg, 0, hoff, align, hd);
            }
            catch (Exception ex)
            {
                _exception = ex;
                return false;
            }
        }


        public bool LoadFile(string fullname, byte align)
        {
            // Reads a plain file written by SaveFile: the configuration bytes followed by a
            // trailer. It checks the model and CRC, then loads the configuration up to its final
            // 62 bytes.
            try
            {
                FileInfo file = new FileInfo(fullname);
                if (file.Exists == false)
                    return false;

                //Copia los datos
                BinaryReader reader = new BinaryReader(file.OpenRead());

                int fsize = (int)reader.BaseStream.Length;
                // A file no longer than the trailer has no configuration bytes and is rejected.
                if (fsize <= valbezaDef.TAM_ADDINFO_FILE)
                {
                    reader.Close();
                    return false;
                }


                // Everything before the trailer is read as the configuration, and the trailer is
                // read next from the same stream position.
                byte[] buf_cfg = new byte[fsize-valbezaDef.TAM_ADDINFO_FILE];
                reader.BaseStream.Read(buf_cfg, 0, fsize-valbezaDef.TAM_ADDINFO_FILE);
                
                byte[] nbuf = null;
  
             
                //Cargar el modelo y el firmware
                nbuf = new byte[valbezaDef.TAM_ADDINFO_FILE];
                reader.BaseStream.Read(nbuf, 0, 60+60+2);
                reader.Close();

                int off = 0;
             
                // Model and firmware are read from the two 60-byte slots, 59 bytes each.
                string nmodel = Convertion.Byte_to_String(nbuf, off,59);
                off += 60;

                string nfirw = Convertion.Byte_to_String(nbuf, off,59);
                off += 60;

                UInt16 crc1 = 0;
                // The outer CRC follows the two strings and is stored with align 1.
                Convertion.Byte_to_UInt16(nbuf, off, ref crc1, 1);

                //Si el modelo es diferente
                if (this._header.model != nmodel)
                    return false;

                //Verificar CRC
                UInt16 crc = 0xFFFF;
                // The CRC runs over the configuration and then the model and firmware bytes, the
                // same sequence SaveFile covered.
                valbezaDef.CalculeCRC(buf_cfg, 0, buf_cfg.Length, ref crc);
                valbezaDef.CalculeCRC(nbuf, 0, 60 + 60, ref crc);
                

                if (crc != crc1)
                    return false;

                //Obtener los datos de la cabecera
                int hoff = buf_cfg.Length - 62;
                valbezaDef.HeaderFiles hd = new valbezaDef.HeaderFiles();
                Convertion.Byte_to_UInt16_NO_Swap(buf_cfg, hoff, ref hd.crc, align);
                hd.name = Convertion.Byte_to_String(buf_cfg, hoff + 2, 60);

                // The last five characters are stripped from the stored name, and a name of five
                // or fewer characters becomes "Default".
                if (hd.name.Length > 5)
                {
                    hd.name = hd.name.Substring(0, hd.name.Length - 5);//Quitar la extensión
                }
                else
                {
                    hd.name = "Default";
                }
                hd.firmware = nfirw;
                hd.model = this._header.model;

                //Cargar
                return LoadConfigFull(buf_cfg, 0, hoff, align, hd);
            }
            catch (Exception ex)
            {
                _exception = ex;
                return false;
            }
        }


        #endregion

        #region Métodos privados
        
        /// <summary>
        /// Shifts a channel index within a group according to the model index, before the index is
        /// used. In group 2 with model 4, every non-negative index moves up by 1. In group 3, model
        /// 1 adds 1 from index 3 upward and model 4 adds 2 from index 7 upward. For example, group
        /// 3, model 4, index 8 becomes 10, while index 6 stays 6.
        /// </summary>
        private void GetOffConfig(int group, ref int off) 
        {
            if (group == 2)
            {
                if ((_n_model == 4) && (off >= 0))    
                    off = off + 1;//Offset: PLC.BC2          
            }
            else if (group == 3)
            {
                if (this._n_model == 1)
                {
                    if (off >= 3)
                        off = off + 1;//Offset:TT.TO
                }
                else if (this._n_model == 4)
                {
                    if (off >= 7)
                        off = off + 2;//Offset:DQL.CR => DQ,DL,DLS,DF,DR,DG,DH,DQL,CR
                }
            }

            return;
        }

        /// <summary>
        /// Undoes GetOffConfig for indexes it produced, using the same groups and models. For
        /// example, group 3, model 4, index 10 goes back to 8, and group 2, model 4, index 1 goes
        /// back to 0.
        /// </summary>
        private void GetOffConfigRev(int group, ref int off) 
        {
            if (group == 2)
            {
                if ((_n_model == 4) && (off >= 0))
                    off = off - 1;//Offset: PLC.BC2          
            }
            else if (group == 3)
            {
                if (_n_model == 1)
                {
                    if (off >= 3)
                        off = off - 1;//Offset:TT.TO
                }
                else if (_n_model == 4)
                {
                    if (off >= 7)
                        off = off - 2;//Offset:DQL.CR => DQ,DL,DLS,DF,DR,DG,DH,DQL,CR
                }
            }
            return;
        }


        /// <summary>
        /// Firmware is parsed with invariant culture, so "6.5" gives 6.5 in any locale. The model
        /// string is compared with the first five entries of SUPPORT_MODELS_NAME. On a match,
        /// n_model is copied from _n_model rather than from the matching position. A parse error or
        /// no match returns false.
        /// </summary>
        private bool ConvertConfigIdent(ConfigIdent str_info, out ConfigIdentNumber n_info)
        {
            n_info = new ConfigIdentNumber();
            try
            {
                NumberFormatInfo fnmb = NumberFormatInfo.InvariantInfo;

                //FIRMWARE
                n_info.n_firm = Convert.ToSingle(str_info.firmware, fnmb);

                //MODELO
                for (int x = 0; x < 5; x++)
                {
                    if (str_info.model == valbezaDef.SUPPORT_MODELS_NAME[x])
                    {
                        n_info.n_model = this._n_model;
                        return true;
                    }
                }
               
                return false;
            }
            catch
            {
                return false;
            }

        }

        /*****************************************************************/

        #region Configuración CH: GUARDA/CARGA

        public bool SaveListCnfFile(string fullname, ChannelCnf[] chlist)
        {
            // File layout: one count byte, then per channel a 4-byte id, 15-byte name, 7-byte
            // unit, 1-byte status, 2-byte size and that many payload bytes, then a 60-byte model,
            // 60-byte firmware and 2-byte CRC.
            try
            {

                if (chlist == null)
                    return false;

                if (chlist.Length < 1)
                    return false;

                // The count is stored in one byte, so lists must hold between 1 and 255 channels.
                if (chlist.Length > 255)
                    return false;
                
                ConfigIdent str_info = new ConfigIdent();
                str_info.model = _header.model;
                str_info.firmware = _header.firmware;

                ConfigIdentNumber n_info;
                // The current model and firmware must be supported, because SaveConfigCh receives
                // the parsed identifiers.
                if (!ConvertConfigIdent(str_info, out n_info))
                    return false;

                byte[] sbuf = new byte[1];
                int off = 1;

                //Número de canales cnf
                sbuf[0] = (byte)chlist.Length;

                for (int i = 0; i < chlist.Length; i++)
                {

                    // The buffer grows by 29 bytes per channel, covering the 27 descriptive bytes
                    // and the 2-byte size. The payload gets its own resize below.
                    Array.Resize<byte>(ref sbuf, off + 26 + 3);//26=Minimo 3=CRC
                    //ID
                    Convertion.String_to_Byte(chlist[i].id, ref sbuf, off, 4);
                    off += 4;
                    //Nombre
                    Convertion.String_to_Byte(chlist[i].name, ref sbuf, off, 15);
                    off += 15;
                    //Unidad
                    Convertion.String_to_Byte(chlist[i].unidad, ref sbuf, off, 7);
                    off += 7;
                    //Estado
                    sbuf[off++] = chlist[i].status;

                    //Datos dependientes del canal
                    byte[] buf1 = null;
                    UInt16 tbuf1 = 0;
                    // Each channel's settings are serialized with align 1. An Invalid result
                    // aborts the whole save, and no file is touched.
                    if (SaveConfigCh(chlist[i].id, chlist[i].ch_cfg, ref buf1, ref tbuf1, 1, n_info) == ConfigCodes.Invalid)
                        return false;

                    //Tamaño
                    Convertion.UInt16_to_Byte(tbuf1, ref sbuf, off, 1);
                    off += 2;

                    if (tbuf1 > 0)
                    {
                        // The buffer grows again by exactly the payload size before the copy.
                        Array.Resize<byte>(ref sbuf, off + tbuf1);
                        Array.Copy(buf1, 0, sbuf, off, tbuf1);
                        off += tbuf1;
                    }
                }
                //Almacena modelo/firw + CRC
                Array.Resize<byte>(ref sbuf, off + 60 + 60 + 2);
                Convertion.String_to_Byte(str_info.model, ref sbuf, off, 60);
                off += 60;
                Convertion.String_to_Byte(str_info.firmware, ref sbuf, off, 60);
                off += 60;
                UInt16 crc = 0xFFFF;
                // The CRC covers every byte before it, from the count byte through the firmware
                // string.
                valbezaDef.CalculeCRC(sbuf, 0, off, ref crc);
                Convertion.UInt16_to_Byte(crc, ref sbuf, off, 1);
                off += 2;

                FileInfo file = new FileInfo(fullname);
                // The old file is removed first because OpenWrite would otherwise leave stale
                // bytes after a shorter write.
                if (file.Exists)
                    file.Delete();

                //Escribe datos
                BinaryWriter writer = new BinaryWriter(file.OpenWrite());
                writer.BaseStream.Write(sbuf, 0, off);
                writer.Close();

                return true;
            }
            catch (Exception ex)
            {
                _exception = ex;
                return false;
            }

        }

        public bool LoadListCnfFile(string fullname, ref ChannelCnf[] chlist)
        {
            // Reads a file written by SaveListCnfFile. It checks the CRC over everything except
            // the stored CRC and rebuilds each channel, decoding its payload with LoadConfigCh.
            try
            {
                //Lee el fichero
                chlist = null;
                FileInfo file = new FileInfo(fullname);
                if (file.Exists == false)
                    return false;

                //Copia los datos
                BinaryReader reader = new BinaryReader(file.OpenRead());

                int fsize = (int)reader.BaseStream.Length;
                // Files of 123 bytes or fewer are rejected before any offset is computed.
                if (fsize <= 123)
                {
                    reader.Close();
                    return false;//caso minimo 1 canal con 1 Byte
                }

                byte[] sbuf = new byte[fsize];
                reader.BaseStream.Read(sbuf, 0, fsize);
                reader.Close();//Cerrar el fichero
                //------------------


                //Cabecera
                int off = fsize - valbezaDef.TAM_ADDINFO_FILE;
                string nmodel;
                string nfirw;
                nmodel = Convertion.Byte_to_String(sbuf, off, 59);
                off += 60;

                nfirw = Convertion.Byte_to_String(sbuf, off, 59);
                off += 60;

                UInt16 crc1 = 0;
                Convertion.Byte_to_UInt16(sbuf, off, ref crc1, 1);


                //Verificar CRC
                UInt16 crc = 0xFFFF;
                // The CRC covers the whole file except its final two bytes. The model read from
                // the trailer is not compared with the current header here.
                valbezaDef.CalculeCRC(sbuf, 0, fsize - 2, ref crc);

                if (crc != crc1)
                    return false;

                //Comprobar n_canales 1
                byte n_ch = sbuf[0];
                // A zero channel count is rejected.
                if (n_ch == 0)
                    return false;

                chlist = new ChannelCnf[n_ch];
                int xpos = 1;
                //Añadir canales
                for (int m = 0; m < n_ch; m++)
                {
                    // Fields are read one byte short of their slot (3 of 4, 14 of 15, 6 of 7),
                    // while xpos moves by the full slot width.
                    chlist[m].id = Convertion.Byte_to_String(sbuf, xpos, 3);
                    xpos += 4;

                    chlist[m].name = Convertion.Byte_to_String(sbuf, xpos, 14);
                    xpos += 15;

                    chlist[m].unidad = Convertion.Byte_to_String(sbuf, xpos, 6);
                    xpos += 7;

                    chlist[m].status = sbuf[xpos++];


                    UInt16 tbuf = 0;
                    Convertion.Byte_to_UInt16(sbuf, xpos, ref tbuf, 1);
                    xpos += 2;
 
                    byte[] nbuf = new byte[tbuf];
                    Array.Copy(sbuf, xpos, nbuf, 0, tbuf);

                    // Payloads are decoded with align 1 and model index -1. Any channel that fails
                    // aborts the load.
                    if (!LoadConfigCh(chlist[m].id, nbuf, tbuf, ref chlist[m].ch_cfg, 1, -1))
                    {
                        return false;
                    }

                    xpos += tbuf;
                }

                return true;
            }
            catch (Exception ex)
            {
                _exception = ex;
                return false;
            }
        }


        #region Funciones CH : SAVE/LOAD


        public bool SaveCnfFile(string fullname, string id, string unidad, object cnf, object extra)
        {
            // File layout: a 4-byte id, 7-byte unit, 2-byte size and channel payload, then a
            // 2-byte size and extra payload, then the 60-byte model, 60-byte firmware and 2-byte
            // CRC. All sizes use align 1.
            try
            {
                //Configuración interna
                byte[] buf1 = null;
                UInt16 tbuf1 = 0;

                byte[] buf_extra = null;

                ConfigIdent str_info = new ConfigIdent();
                str_info.model = _header.model;
                str_info.firmware = _header.firmware;

                ConfigIdentNumber n_info;
                if (!ConvertConfigIdent(str_info, out n_info))
                    return false;

                // The channel settings must serialize successfully; an Invalid result stops the
                // save before any file is touched.
                if (SaveConfigCh(id, cnf, ref buf1, ref tbuf1, 1, n_info) == ConfigCodes.Invalid)
                    return false;

                // SaveConfigExtra returns 0 when the channel has no extra data, in which case only
                // a zero size is written for the extra section.
                UInt16 tbuf2 = SaveConfigExtra(id, cnf, out buf_extra, extra);

                FileInfo file = new FileInfo(fullname);
                // The existing file is deleted so OpenWrite starts from an empty file.
                if (file.Exists)
                    file.Delete();

                //1.2 guardar datos
                BinaryWriter writer = new BinaryWriter(file.OpenWrite());

                // The buffer is sized up front for the id, unit, both size fields, both payloads
                // and the trailer, and the whole buffer is written at the end.
                int tbuf = tbuf1 + tbuf2 + 2 + valbezaDef.TAM_ADDINFO_FILE + valbezaDef.TAM_ADDINFO_CNF_FILE_INI;
                byte[] sbuf = new byte[tbuf];

                int off = 0;

                Convertion.String_to_Byte(id, ref sbuf, off, 4);
                off += 4;

                Convertion.String_to_Byte(unidad, ref sbuf, off, 7);
                off += 7;

                Convertion.UInt16_to_Byte(tbuf1, ref sbuf, off, 1);
                off += 2;

                if (tbuf1 > 0)
                {
                    Array.Copy(buf1, 0, sbuf, off, tbuf1);
                    off += tbuf1;
                }

                Convertion.UInt16_to_Byte(tbuf2, ref sbuf, off, 1);
                off += 2;

                if (tbuf2 > 0)
                {
                    Array.Copy(buf_extra, 0, sbuf, off, tbuf2);
                    off += tbuf2;
                }
                //Almacena modelo/firw + CRC
                Convertion.String_to_Byte(str_info.model, ref sbuf, off, 60);
                off += 60;
                Convertion.String_to_Byte(str_info.firmware, ref sbuf, off, 60);
                off += 60;
                UInt16 crc = 0xFFFF;
                // The CRC covers every byte before it and is stored with align 1.
                valbezaDef.CalculeCRC(sbuf, 0, off, ref crc);
                Convertion.UInt16_to_Byte(crc, ref sbuf, off, 1);
                off += 2;

                writer.BaseStream.Write(sbuf, 0, tbuf);
                writer.Close();


                return true;

            }
            catch (Exception ex)
            {
                _exception = ex;
                return false;
            }
        }



        public bool LoadCnfFile(string fullname, ref string id, ref string unidad, ref object cnf, ref object extra)
        {
            // Reads a file written by SaveCnfFile. It verifies the CRC, decodes the channel
            // payload with the model index from the file's trailer, and decodes the extra section
            // only when bytes remain before the trailer.
            try
            {
                // extra stays null unless an extra section is present and decodes successfully.
                extra = null;

                //Lee el fichero
                FileInfo file = new FileInfo(fullname);
                if (file.Exists == false)
                    return false;

                //Copia los datos
                BinaryReader reader = new BinaryReader(file.OpenRead());

                int fsize = (int)reader.BaseStream.Length;

                // Files of 135 bytes or fewer are rejected.
                if (fsize <= 135)
                {
                    reader.Close();
                    return false;//Caso mínimo: extra==NULL
                }


                byte[] sbuf = new byte[fsize];
                reader.BaseStream.Read(sbuf, 0, fsize);
                reader.Close();
            
                //Cabecera
                int off = fsize - valbezaDef.TAM_ADDINFO_FILE;
                string nmodel;
                string nfirw;
                nmodel = Convertion.Byte_to_String(sbuf, off, 59);
                off += 60;

                nfirw = Convertion.Byte_to_String(sbuf, off, 59);
                off += 60;

                UInt16 crc1 = 0;
                Convertion.Byte_to_UInt16(sbuf, off, ref crc1, 1);


                //Verificar CRC
                UInt16 crc = 0xFFFF;
                // The CRC covers every byte except the final two, which hold the stored CRC.
                valbezaDef.CalculeCRC(sbuf, 0, fsize - 2, ref crc);

                if (crc != crc1)
                    return false;

                //Cargar datos
                off = 0;

                // id and unidad are read as 3 and 6 bytes from their 4-byte and 7-byte slots.
                id = Convertion.Byte_to_String(sbuf, off, 3);
                off += 4;

                unidad = Convertion.Byte_to_String(sbuf, off, 6);
                off += 7;

                UInt16 tbuf1 = 0;
                Convertion.Byte_to_UInt16(sbuf, off, ref tbuf1, 1);
                off += 2;

                // The declared payload size must fit inside the file together with the fixed
                // parts.
                if (tbuf1 + valbezaDef.TAM_ADDINFO_FILE + valbezaDef.TAM_ADDINFO_CNF_FILE_INI > fsize)
                    return false;//No hay suficientes datos.

                byte[] buf1 = new byte[tbuf1];
                Array.Copy(sbuf, off, buf1, 0, tbuf1);

                // The stored model name is mapped to an index with GetIdxModel and passed to
                // LoadConfigCh, so files are decoded with their own model's layout.
                int idx_model = GetIdxModel(nmodel);
                if (!LoadConfigCh(id, buf1, tbuf1, ref cnf, 1, idx_model))
                    return false;

                off += tbuf1;

                //Existen extra datos
                if ((off + valbezaDef.TAM_ADDINFO_FILE) < fsize)
                {
                    UInt16 tbuf2 = 0;
                    Convertion.Byte_to_UInt16(sbuf, off, ref tbuf2, 1);
                    off += 2;

                    if (off + tbuf2 + valbezaDef.TAM_ADDINFO_FILE != fsize)
                        return false;

                    if (tbuf2 > 0)
                    {
                        byte[] buf2 = new byte[tbuf2];
                        Array.Copy(sbuf, off, buf2, 0, tbuf2);

                        // A failure to decode the extra bytes fails the whole load.
                        if (!LoadConfigExtra(id, cnf, buf2, out extra))
                        {
                            return false;
                        }
                    }
                }
                return true;
            }
            catch (Exception ex)
            {
                _exception = ex;
                return false;
            }
        }

        private UInt16 SaveConfigExtra(string id, object cnf, out byte[] bdata, object extra)
        {
            // Extra data is produced only for a CAN bus channel: group 2, adjusted index 1,
            // subchannel 1 to 16, with type_dir 0. Every other case returns 0 with a null buffer.
            int[] n_ch_sub = null;
            bdata = null;
            if (!GetCH_Ids(id, ref n_ch_sub))
                return 0;

            try
            {
                int off = n_ch_sub[1];//Offset del canal dependiente del modelo
                // GetCH_Ids returns the group, channel index and subchannel for id. The index is
                // shifted by GetOffConfig before it is compared.
                GetOffConfig(n_ch_sub[0], ref off);

                if (n_ch_sub[0] == 2 && off == 1 && //Indice de CHCANBus
                    (n_ch_sub[2] > 0 && n_ch_sub[2] < 17))
                {
                    CHCANBus cfg = (CHCANBus)cnf;
                    CHCANBus_SubCH ccfg = (CHCANBus_SubCH)(cfg.config);

                    if (ccfg.type_dir == 0)//Solo para CAN IN
                    {
                        UInt16 data_len = 0;
                        bdata = null;
                        // Each channel in every list adds one 23-byte record: 15-byte name, 7-byte
                        // unit and 1-byte status, taken from the input channel it refers to. Two
                        // lists with 3 and 1 channels give 92 bytes.
                        for (int i = 0; i < ccfg.cant_list; i++)
                        {
                            for (int k = 0; k < ccfg.ch_list[i].n_ch; k++)
                            {
                                // Array.Resize on a null array creates a new one, so the first
                                // iteration needs no separate allocation.
                                Array.Resize<byte>(ref bdata, data_len + (15 + 7 + 1));

                                ChannelInfo info = new ChannelInfo();
                                // Looking up any referenced input channel can fail, and a single
                                // failure discards all extra data by returning 0.
                                if (!GetInfoCH(ccfg.ch_list[i].lst_ch[k].ch_in, ref info))
                                    return 0;

                                Convertion.String_to_Byte(info.name, ref bdata, data_len, 15);
                                data_len += 15;
 
                                Convertion.String_to_Byte(info.unidad, ref bdata, data_len, 7);
                                data_len += 7;
             
                                bdata[data_len++] = (byte)info.status;

                            }
                        }
                        return data_len;
                    }
                }
                return 0;
            }
            catch (Exception ex)
            {
                _exception = ex;
                return 0;
            }
        }



        private bool LoadConfigExtra(string id, object cnf, byte[] bdata, out object extra)
        {
            // Null or empty data is rejected. Otherwise the same CAN bus conditions as
            // SaveConfigExtra must hold for extra data to be decoded.
            int[] n_ch_sub = null;
            extra = null;
            if (bdata == null)
                return false;

            if (bdata.Length == 0)
                return false;

            if (!GetCH_Ids(id, ref n_ch_sub))
                return false;

            try
            {
                int off = n_ch_sub[1];//Offset del canal dependiente del modelo
                GetOffConfig(n_ch_sub[0], ref off);

                if (n_ch_sub[0] == 2 && off == 1 && //Indice de CHCANBus
                    (n_ch_sub[2] > 0 && n_ch_sub[2] < 17))
                {
                    int length = (int)bdata.Length;//Datos extra = (information_Rev1)|(information_Rev2)
                    bool s_state = false;            //Contiene status? 

                    // The length decides the record format. A multiple of 22 means 22-byte records
                    // without status; otherwise a multiple of 23 means 23-byte records with
                    // status. For example, 92 bytes give 4 records with status and 66 bytes give 3
                    // without. Because 22 is tested first, a length divisible by both, such as
                    // 506, is read as 23 records without status.
                    if ((length % 22) != 0)//(15+7):information_Rev1  - CHECK LENGTH
                    {
                        if ((length % 23) != 0)//(15+7+1):information_Rev2 - CHECK LENGTH
                            return false;//Error de longitud

                        s_state = true;
                        length = length / 23;
                    }
                    else
                    {
                        length = length / 22;
                    }

                    if (length == 0)
                        return false;
     

                    ConfigExtraCANBus[] vextra = new ConfigExtraCANBus[length];

                    int xpos = 0;
                    for (int z = 0; z < length; z++)
                    {
                        // Names and units are read as 14 and 6 bytes from their 15-byte and 7-byte
                        // slots.
                        vextra[z].name = Convertion.Byte_to_String(bdata, xpos, 14);
                        xpos += 15;
                        vextra[z].unidad = Convertion.Byte_to_String(bdata, xpos, 6);
                        xpos += 7;

                        if (s_state)
                            vextra[z].status = (byte)bdata[xpos++];
                    }

                    extra = vextra;
                    return true;
                }
                return false;
            }
            catch (Exception ex)
            {
                _exception = ex;
                return false;
            }
        }

        
        #endregion
        #endregion
        #endregion

        #region CALLBACKS
        #region CHANNEL ADQ

        private void UpdateListAdq()
        {
            // _listadq is replaced with a fresh list, so each call rebuilds it from the current
            // channel state.
            _listadq = new ListCHAdq();
            _listadq.kb_min = 0;
            _listadq.n_ch = 0;

            // The temporary array is sized for every channel; only the first m_n_ch entries get
            // filled.
            CHAdq[] tmp_list = new valbezaBConfig.CHAdq[n_channel];

            //Actualizar los parametros medidos
            ChannelInfo info = new ChannelInfo();

            //1. Recorre canales:
            byte m_n_ch = 0;
            UInt16 m_max_fsm = 0;
            UInt32 m_sum_fsm = 0;


            for (int i = 0; i < n_channel; i++)
            {
                // The return value of GetInfoCH is not checked. A channel is listed only when its
                // status is above zero and sts_cfg is set.
                GetInfoCH(i, ref info);
                if (info.status > 0 && info.sts_cfg)
                {
                    tmp_list[m_n_ch].id = info.id;
                    tmp_list[m_n_ch].f_muestreo = info.f_muestreo;
                    tmp_list[m_n_ch].name = info.name;
                    tmp_list[m_n_ch].type_ch = info.type_ch;

                    m_n_ch++;
                    // Each listed channel adds five times its sampling rate to the running sum.
                    m_sum_fsm += info.f_muestreo * 5u;

                    if (info.f_muestreo > m_max_fsm)
                        m_max_fsm = info.f_muestreo;
                }
            }

            //Actualizar la lista de canales:
            _listadq.list_ch = new valbezaBConfig.CHAdq[m_n_ch];
            // Only the filled entries are copied into the exposed list.
            Array.Copy(tmp_list, _listadq.list_ch, m_n_ch);
            _listadq.n_ch = m_n_ch;

            // Five times the highest rate is added once more, and the total is divided by 17 using
            // integer division. For example, rates 100 and 200 give 500 + 1000 + 1000 = 2500, and
            // kb_min = 147.
            m_sum_fsm += m_max_fsm * 5u;
            _listadq.kb_min = (uint)m_sum_fsm / 17;
        }

        /// <summary>
        /// These three properties show the state left by the most recent UpdateListAdq.
        /// </summary>
        public CHAdq[] list_ch_adq { get { return _listadq.list_ch; } }

        public byte n_ch_adq { get { return _listadq.n_ch; } }

        public uint kb_min_adq { get { return _listadq.kb_min; } }

        #endregion

        public string[] list_ch_types
        {
            get
            {
                int n_ch =0;
                // The first pass counts the ids across all subgroups of the current model, so the
                // result can be sized exactly.
                for (int x = 0; x < CONFIG_ID_SUBG[_n_model].Length; x++)
                    n_ch = n_ch + CONFIG_ID_SUBG[_n_model][x].Length;

                string[] nm_ch = new string[n_ch];
                int m = 0;
                 // The second pass flattens the ids in group order. For example, groups holding 2
                 // and 3 ids give 5 entries.
                 for (int x = 0; x < CONFIG_ID_SUBG[_n_model].Length; x++)
                      for (int y = 0; y < CONFIG_ID_SUBG[_n_model][x].Length; y++)
                          nm_ch[m++] = CONFIG_ID_SUBG[_n_model][x][y];

                return nm_ch;

            }
        }

        #endregion


        #region Métodos que requieren la función CONTEXTO
     

        /*****************************************************************/
        /// <summary>
        /// Obtener canales de referencia para calcular ángulos
        /// </summary>
        /// <param name="id"></param>
        /// <returns></returns>
        public CHMotoDriver_SimRefs GetMDriver_CHSim_refs(string id)
        {
            // All references start as empty strings, so any path that finds nothing returns empty
            // references.
            CHMotoDriver_SimRefs rs = new CHMotoDriver_SimRefs();
            rs.ch_gen = "";
            rs.ch_ref = "";
            rs.ch_man = "";
            rs.ch_source = "";

            // Ids shorter than three characters cannot carry the letter and two digits that are
            // parsed below.
            if (id.Length < 3)
                return rs;

            if (id.Substring(0,1) == 'T'.ToString())//Grupo C (TXX)
            {
                // Characters 1 and 2 are parsed as a number. Non-digits make Convert.ToInt16 throw
                // a FormatException, which this method does not catch.
                int nid = System.Convert.ToInt16(id.Substring(1, 2));

                //TT13 = T18 : T13000 ->T18000
                if (nid >= 13 && nid < 18)
                {
                    // Ids T13 to T17 map to source ids T18 to T22. For example, T15 gives an
                    // offset of 2 and the source id T20.
                    int n_inc = nid - 13; //inc 0-4
                    n_inc += 18;//n_inc = [18-22]
                    
                    string id_src = "T" + n_inc.ToString("00");

                    object obj = new object();
                    // If the source configuration cannot be fetched, the empty result is returned.
                    if (!GetConfig(id_src, ref obj))
                        return rs;

                    // The fetched object is cast to CHMotoDriver and its config to
                    // CHMotoDriver_Source. The source id and its three references are then copied
                    // into the result.
                    CHMotoDriver_Source ccfg = (CHMotoDriver_Source)(((CHMotoDriver)obj).config);

                    rs.ch_source = id_src;
                    rs.ch_gen = ccfg.ch_gen;
                    rs.ch_man = ccfg.ch_man;
                    rs.ch_ref = ccfg.ch_ref;
                }
            }

           return rs;

        }
        
        #endregion
    }
    #endregion



}
