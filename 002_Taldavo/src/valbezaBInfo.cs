/*
 * Keeps the fifteen-field general identification block in memory and moves it to and from a byte
 * buffer and a file. The constructor fills parallel arrays from INFO_GRAL_ID_CMP and
 * INFO_GRAL_NAME_CMP, gives each field 60 data bytes and marks the INFO_GRAL_ID_RO ids read-only;
 * the get and set methods then search those arrays by id or index, and the setters refuse
 * read-only fields. LoadInfo parses a buffer made of a 10-byte block id, a 4-byte size, a field
 * count and, per field, a 10-byte id, a 15-byte name, a 4-byte size and the data; GenInfo writes
 * the same layout. SaveFile appends model, firmware and a CRC to GenInfo's output, and LoadFile
 * checks that CRC before handing the block to LoadInfo. Exceptions caught along the way are kept
 * in exception until ClearException.
 */
using System;

namespace Taldavo
{
	/// <summary>
	/// Clase para manejar el bloque de identificación de la configuración Física
	/// </summary>
	public class valbezaBInfo : ICloneable
	{
		#region Estructures

        /// <summary>
        /// Entry i of id_cmp, name_cmp, tam_cmp, value_cmp and write_cmp all describe the same
        /// field, and n_campos is the length those arrays are allocated with.
        /// </summary>
        public struct BInfoGral
        {
            public string ID_Block;
            public uint tam_block;
            public byte n_campos;
            public string[] id_cmp;
            public string[] name_cmp;
            public uint[] tam_cmp;
            public string[] value_cmp;
            public bool[] write_cmp;
        };


        /// <summary>
        /// One field copied out of the block; write mirrors write_cmp and is false for read-only
        /// ids.
        /// </summary>
        public struct InfoItem
        {
            public string id;
            public string name;
            public string value;
            public bool write;
        };

        #endregion

		#region Constants


        public const string INFO_GRAL_ID_N_CONF = "N_CONFIG";
        public const string INFO_GRAL_ID_MODEL = "MODELO EQ";
        public const string INFO_GRAL_ID_N_SERIE = "N_SERIE";
        public const string INFO_GRAL_ID_FIRMWARE = "FIRMWARE";
        public const string INFO_GRAL_ID_PROT = "PROTOCOLO";

        public const string INFO_GRAL_ID_SESION = "SESION";

        /// <summary>
        /// Field ids in block order. LoadInfo compares each parsed id with the one at the same
        /// index, so a loaded buffer must list its fields in exactly this order.
        /// </summary>
        public static readonly string[] INFO_GRAL_ID_CMP = 
		{
             "PILOTO","MOTOR","CIRCUITO","VEHI ID","VEHI DESC","MODELO EQ","N_SERIE","FIRMWARE","PROTOCOLO",
             "VUELTAS","SESION","LUGAR","EVENTO","COMENT","N_CONFIG"
        };

        /// <summary>
        /// Display names, matched to INFO_GRAL_ID_CMP by index.
        /// </summary>
        public static readonly string[] INFO_GRAL_NAME_CMP = 
		{
             "Piloto","Motor","Circuito","ID Vehículo","Desc. Vehíc.","Modelo","Nº Serie","Firmware","Protocolo",
             "Vueltas","Sesión","Lugar","Evento","Comentarios","Configuración"
        };

        /// <summary>
        /// Ids whose write flag the constructor clears, so SetValueByID, SetList and the bchg
        /// override in LoadInfo leave their values alone.
        /// </summary>
        public static readonly string[] INFO_GRAL_ID_RO ="MODELO EQ,N_SERIE,FIRMWARE,PROTOCOLO,N_CONFIG".Split(',');

        public const byte CANT_INFO_PARAM = 15;
        /// <summary>
        /// CANT_INFO_PARAM is the full field count; LoadInfo also accepts a buffer with
        /// CANT_INFO_PARAM_VALID (14) fields, that is, without the last id, N_CONFIG.
        /// </summary>
        public const byte CANT_INFO_PARAM_VALID = 14;
		//		Cantidad máximo de caracteres de un campo del tipo String

        public const ushort FADQ_BINFO_TAM_CMP = 60;

        #endregion

        #region Enums

        

        public enum ReturnCodes
		{
			OK = 0,
			ERR = 1
		};

        #endregion

        #region Fields

        private BInfoGral block;


		#endregion

		#region Exception

		private Exception _exception;

		public Exception exception
		{
			get{ return _exception;}
		}

		public void ClearException()
		{
			_exception = null;
		}
		#endregion

		#region ICloneable Methods
		/// <summary>
		/// Crear una copia exacta de este objeto.
		/// <para>Este método implementa le interface ICloneable</para>
		/// </summary>
		/// <remarks>ICloneable</remarks>
		/// <returns></returns>
		public object Clone()
		{
			// MemberwiseClone copies the block struct, but its arrays would still be shared with
			// this instance, so each one is cloned; the string elements need no deeper copy
			// because strings are immutable.
			valbezaBInfo clon = (valbezaBInfo)this.MemberwiseClone();
			if (block.id_cmp!=null)
				clon.block.id_cmp=(string[])block.id_cmp.Clone();
			if (block.name_cmp != null)
				clon.block.name_cmp = (string[])block.name_cmp.Clone();

			if (block.tam_cmp != null)
				clon.block.tam_cmp = (uint[])block.tam_cmp.Clone();

			if (block.value_cmp != null)
				clon.block.value_cmp = (string[])block.value_cmp.Clone();

			if (block.write_cmp != null)
				clon.block.write_cmp = (bool[])block.write_cmp.Clone();
			
			
			return clon;
		}
		#endregion

		#region Constructors

		public valbezaBInfo()
		{
			_exception = null;
            block.ID_Block = "INFO GRAL";
            // Hard-coded to 15, equal to CANT_INFO_PARAM, which bounds the loop below; the two
            // must change together or the loop and the arrays disagree.
            block.n_campos = 15;

            block.id_cmp = new string[block.n_campos];
            block.name_cmp = new string[block.n_campos];
            block.tam_cmp = new uint[block.n_campos];
            block.value_cmp = new string[block.n_campos];
            block.write_cmp = new bool[block.n_campos];
            

            for (int i = 0; i < CANT_INFO_PARAM; i++)
            {
                block.tam_cmp[i] = FADQ_BINFO_TAM_CMP;

                block.id_cmp[i] = INFO_GRAL_ID_CMP[i];
                block.name_cmp[i] = INFO_GRAL_NAME_CMP[i];
                block.value_cmp[i] = "";
                block.write_cmp[i] = true;

                // Clears the write flag when the id appears in INFO_GRAL_ID_RO; with the default
                // table this makes indexes 5 to 8 and 14 read-only.
                for (int j = 0; j < INFO_GRAL_ID_RO.Length; j++)
                {
                    if (INFO_GRAL_ID_CMP[i] == INFO_GRAL_ID_RO[j])
                    {
                        block.write_cmp[i] = false;
                        break;
                    }
                }
            }

            // 1 byte for the field count plus 15 fields of 10 id + 15 name + 4 size + 60 data
            // bytes: 1 + 15 × 89 = 1336. The 14-byte id and size prefix is not included.
            block.tam_block = 1336;
        }
		#endregion

		#region Methods





        /// <summary>
        /// Empties the values only; ids, names, sizes and write flags stay, and read-only fields
        /// are emptied too.
        /// </summary>
        public void ClearValues()
        {
            for (int i = 0; i < block.n_campos; i++)
                block.value_cmp[i] = "";
        }

        /// <summary>
        /// info is reset first, so on a miss the caller gets an empty item and false; the first
        /// field with a matching id wins.
        /// </summary>
        public bool GetItem(string id, ref InfoItem info)
        {
            info = new InfoItem();

            for (int i = 0; i < block.n_campos; i++)
            {
                if (block.id_cmp[i] == id)
                {
                    info.id = id;
                    info.name = block.name_cmp[i];
                    info.value = block.value_cmp[i];
                    info.write = block.write_cmp[i];
                    return true;
                }
            }
            return false;
        }

        /// <summary>
        /// Always allocates a new array of copies, so edits to it reach the block only when passed
        /// back through SetList.
        /// </summary>
        public void GetList(ref InfoItem[] lstinfo)
        {
            lstinfo = new InfoItem[block.n_campos];

            for (int i = 0; i < block.n_campos; i++)
            {
                lstinfo[i].id = block.id_cmp[i];
                lstinfo[i].name = block.name_cmp[i];
                lstinfo[i].value = block.value_cmp[i];
                lstinfo[i].write = block.write_cmp[i];
            }
        }

        /// <summary>
        /// Rejects null or a list longer than the block. Otherwise it matches each item by id,
        /// skips read-only fields and unknown ids without notice, and still returns true. If an id
        /// repeats in the list, the later item's value is the one kept.
        /// </summary>
        public bool SetList(InfoItem[] lstinfo)
        {
            if (lstinfo == null)
                return false;
            if (lstinfo.Length > block.n_campos)
                return false;

            for (int i = 0; i < lstinfo.Length; i++)
                for (int j = 0; j < block.n_campos; j++)
                    if (block.id_cmp[j] == lstinfo[i].id)
                    {
                        // break leaves only the inner search, so the read-only field is skipped
                        // and the next list item is still processed.
                        if (!block.write_cmp[j])
                            break;
                        block.value_cmp[j] = lstinfo[i].value;
                    }

            return true;
        }

        /// <summary>
        /// Index form of GetItem: only the upper bound is checked, and info is overwritten field by
        /// field rather than reset.
        /// </summary>
        public bool GetItem(int num, ref InfoItem info)
        {
            if (num >= block.n_campos)
                return false;

            info.id = block.id_cmp[num];
            info.name = block.name_cmp[num];
            info.value = block.value_cmp[num];
            info.write = block.write_cmp[num];

            return true;
        }

        /// <summary>
        /// value is left untouched when the id is not found, and false is returned.
        /// </summary>
        public bool GetStsWrite_fID(string id_param, ref bool value)
        {
            for (int i = 0; i < block.n_campos; i++)
            {
                if (block.id_cmp[i].Equals(id_param))
                {
                    value = block.write_cmp[i];
                    return true;
                }
            }
            return false;
        }

        /// <summary>
        /// Returns false both for an unknown id and for a read-only field, so the result alone does
        /// not tell the two apart.
        /// </summary>
        public bool SetValueByID(string id_param, string value)
        {
            for (int i = 0; i < block.n_campos; i++)
            {
                if (block.id_cmp[i] == id_param)
                {
                    if (!block.write_cmp[i])
                        return false;
                    block.value_cmp[i] = value;
                    return true;
                }
            }
            return false;
        }



        #region Procesamiento trama de datos
        /// <summary>
        /// Checks a serialized block against this instance's ids, then copies names, sizes and
        /// values into it. Parsing fills a separate info struct and the block is changed only after
        /// every check passes, so an ERR result leaves it as it was. When bchg is given, each of
        /// its writable fields replaces the parsed value, and that value is also written back into
        /// buf_src at the same place, changing the caller's buffer.
        /// </summary>
        public ReturnCodes LoadInfo(byte[] buf_src, int off_src, int tam_src, byte align, valbezaBInfo bchg = null)
        {
            BInfoGral info = new BInfoGral();

            if (buf_src == null)
                return ReturnCodes.ERR;

            if (off_src < 0)
                return ReturnCodes.ERR;

            if (buf_src.Length < off_src + tam_src)
                return ReturnCodes.ERR;

            int off_end = off_src + tam_src;

            try
            {
                //					Identificación del Bloque de Datos:
                //					bloque->id						10bytes		string +NULL
                info.ID_Block = Convertion.Byte_to_String(buf_src, off_src, 9);
                off_src += 10;

                if (info.ID_Block != block.ID_Block)
                    return ReturnCodes.ERR;

                //					bloque->tam						4bytes		4A
                Convertion.Byte_to_UInt32(buf_src, off_src, ref info.tam_block, align);
                off_src += 4;

                // tam_block excludes the 10-byte id and 4-byte size just read, so with the default
                // block tam_src must be 1336 + 14 = 1350.
                if (info.tam_block + 14 != tam_src)
                    return ReturnCodes.ERR;

                //					Campos de datos
                //					Número de Campos
                int n_cmp = info.n_campos = buf_src[off_src++];

                if (info.n_campos != CANT_INFO_PARAM && info.n_campos != CANT_INFO_PARAM_VALID)
                    return ReturnCodes.ERR;

                info.id_cmp = new string[n_cmp];
                info.name_cmp = new string[n_cmp];
                info.tam_cmp = new uint[n_cmp];
                info.value_cmp = new String[n_cmp];

                for (int i = 0; i < n_cmp; i++)
                {
                    //					Campo id
                    info.id_cmp[i] = Convertion.Byte_to_String(buf_src, off_src, 9);
                    off_src += 10;

                    // A reordered or renamed field fails the whole load, because ids are compared
                    // index by index.
                    if (info.id_cmp[i] != block.id_cmp[i])
                        return ReturnCodes.ERR;

                    //					Campo name
                    info.name_cmp[i] = Convertion.Byte_to_String(buf_src, off_src, 14);
                    off_src += 15;

                    //					Campo tam
                    Convertion.Byte_to_UInt32(buf_src, off_src, ref info.tam_cmp[i], align);
                    off_src += 4;

                    // Rejects a data size larger than the bytes left before off_end, so the read
                    // cannot run past the block.
                    if (info.tam_cmp[i] > off_end - off_src)
                        return ReturnCodes.ERR;


                    //					Campo data
                    info.value_cmp[i] = Convertion.Byte_to_String(buf_src, off_src, (int)info.tam_cmp[i] - 1);

                    if (bchg != null)
                    {
                        InfoItem itm = new InfoItem();
                        if (bchg.GetItem(info.id_cmp[i], ref itm))
                        {
                            if (itm.write)
                            {
                                info.value_cmp[i] = itm.value;
	                            Convertion.String_to_Byte(info.value_cmp[i], ref buf_src, off_src, (int)info.tam_cmp[i]);
                            }
                        }
                    }


                    off_src += (int)info.tam_cmp[i];

                }
                block.tam_block = info.tam_block;
                // With a 14-field buffer the last field (N_CONFIG) is absent; its header and data
                // size are added back and its stored value kept, so GenInfo still writes all
                // n_campos fields into a buffer of the right size.
                for (int i = n_cmp; i < block.n_campos; i++)
                    block.tam_block += valbezaDef.FADQ_TAM_ENC_CAMPO + block.tam_cmp[i];

				// id_cmp and write_cmp are not taken from the buffer: the ids already matched, and
				// the write flags stay as the constructor set them.
				for( int i = 0; i < n_cmp; i++ )
				{
					block.name_cmp[i]	= info.name_cmp[i];
					block.tam_cmp[i]	= info.tam_cmp[i];
					block.value_cmp[i]	= info.value_cmp[i];

				}

				
                return ReturnCodes.OK;
            }

            catch (Exception e)
            {
                _exception = e;
                return ReturnCodes.ERR;
            }
        }

        /// <summary>
        /// Allocates 14 + tam_block bytes and writes every field in the layout LoadInfo reads. This
        /// fits only while tam_block equals 1 plus, for each field, 29 header bytes and tam_cmp,
        /// which the constructor and LoadInfo keep true; with the defaults the buffer is 1350
        /// bytes.
        /// </summary>
        public ReturnCodes GenInfo(ref byte[] buf_dst, byte align)
        {
            int i_dst = 0;

            buf_dst = new byte[14 + block.tam_block];
			//bloque.nombre	nombre	string(8)	bloque.nombre	
			//						NULL
			//bloque.tam		tam_bloque
			//						cant_campos
			//						bloque.cmp[0].nombre	nombre	string(8)	bloque.cmp[0].nombre	
			//														NULL
			//						bloque.cmp[0].tam		tam
			//						bloque.cmp[0].data		dato
			//			.
			//			.
			//						bloque.cmp[N-1].nombre	nombre	string(8)	bloque.cmp[N-1].nombre	
			//																	NULL
			//						bloque.cmp[N-1].tam		tam
			//						bloque.cmp[N-1].data	dato
            try
            {
				//					Identificación del Bloque de Datos:
				//					nombre						10bytes		string +NULL
                Convertion.String_to_Byte(block.ID_Block, ref buf_dst, i_dst, 10);
                i_dst += 10;

                //					tam						4bytes		4A
                Convertion.UInt32_to_Byte(block.tam_block, ref buf_dst, i_dst, align);
                i_dst += 4;

					//					Campos de datos
					//					Número de Campos
                byte n_cmp = block.n_campos;
                buf_dst[i_dst] = n_cmp;
                i_dst++;

                for (byte i = 0; i < n_cmp; i++)
                {
					//					Campo nombre
                    Convertion.String_to_Byte(block.id_cmp[i], ref buf_dst, i_dst, 10);
                    i_dst += 10;
					//					Campo descripción
                    Convertion.String_to_Byte(block.name_cmp[i], ref buf_dst, i_dst, 15);
                    i_dst += 15;
						//					Campo tam
                    Convertion.UInt32_to_Byte(block.tam_cmp[i], ref buf_dst, i_dst, align);
                    i_dst += 4;
						//					Campo data
                    Convertion.String_to_Byte(block.value_cmp[i], ref buf_dst, i_dst, (int)block.tam_cmp[i]);
                    // i_dst advances by the full tam_cmp whatever the string length, so each field
                    // starts at a fixed offset.
                    i_dst += (int)block.tam_cmp[i];
                }

                return ReturnCodes.OK;
            }

            catch (Exception e)
            {
                _exception = e;
                return ReturnCodes.ERR;
            }
        }
        #endregion

        #region Archivos



        /// <summary>
        /// The file holds the GenInfo block, then header.model and header.firmware in 60 bytes
        /// each, then a 2-byte CRC over everything before it: 1350 + 122 = 1472 bytes with the
        /// default block.
        /// </summary>
        public bool SaveFile(string fullname, byte align, valbezaDef.HeaderFiles header)
        {
            try
            {

                byte[] buff_block = null;
                System.IO.FileInfo fullfile = new System.IO.FileInfo(fullname);

                // The block is generated before the old file is deleted, so a GenInfo failure
                // leaves any existing file in place.
                if (GenInfo(ref buff_block, align) != ReturnCodes.OK)
                    return false;

                if (fullfile.Exists)
                    fullfile.Delete();

                System.IO.BinaryWriter writer = new System.IO.BinaryWriter(fullfile.OpenWrite());

                //ENCABEZADO
                int i = buff_block.Length;
                // Only the bytes up to i are written below, so the file ends right after the CRC
                // whatever TAM_ADDINFO_FILE adds.
                Array.Resize<byte>(ref buff_block, i + valbezaDef.TAM_ADDINFO_FILE);
                     
                //Implementacion del encabezado
                Convertion.String_to_Byte(header.model, ref buff_block, i, FADQ_BINFO_TAM_CMP);
                i += FADQ_BINFO_TAM_CMP;

                Convertion.String_to_Byte(header.firmware, ref buff_block, i, FADQ_BINFO_TAM_CMP);
                i += FADQ_BINFO_TAM_CMP;

                // The CRC starts at 0xFFFF, covers the block and both 60-byte strings, and is
                // stored with align 1, the same setting LoadFile reads it with.
                ushort res_crc = 0xFFFF;
                valbezaDef.CalculeCRC(buff_block, 0, i, ref res_crc);
                Convertion.UInt16_to_Byte(res_crc, ref buff_block, i, 1);
              
                i += 2;
                //FIN ENCABEZADO

                writer.BaseStream.Write(buff_block, 0, i);
                writer.Close();
                return true;
            }
            catch (Exception e)
            {
                _exception = e;
                return false;
            }
        }


        /// <summary>
        /// Splits the file into the block and a 122-byte trailer of two 60-byte strings and a
        /// 2-byte CRC, so a file of 122 bytes or fewer is rejected before reading.
        /// </summary>
        public bool LoadFile(string fullname, byte align)
        {
            try
            {
                System.IO.FileInfo fullfile = new System.IO.FileInfo(fullname);

                if (!fullfile.Exists)
                    return false;
                System.IO.BinaryReader reader = new System.IO.BinaryReader(fullfile.OpenRead());
                int tam_total = (int)reader.BaseStream.Length;
                

                if (tam_total <= FADQ_BINFO_TAM_CMP * 2 + 2)
                    return false;

                byte[] buff_block = new byte[tam_total - FADQ_BINFO_TAM_CMP * 2 - 2];

                reader.BaseStream.Read(buff_block, 0, tam_total - FADQ_BINFO_TAM_CMP * 2 - 2);

                byte[] header = null;
                header = new byte[FADQ_BINFO_TAM_CMP * 2 + 2];
                reader.BaseStream.Read(header, 0, FADQ_BINFO_TAM_CMP * 2 + 2);

                reader.Close();


                //VERIFICAR HEADER 
                int i = 0;
                Convertion.Byte_to_String(header, i, FADQ_BINFO_TAM_CMP - 1);
                i += FADQ_BINFO_TAM_CMP;

                Convertion.Byte_to_String(header, i, FADQ_BINFO_TAM_CMP - 1);
                i += FADQ_BINFO_TAM_CMP;

                ushort crc_head = 0;
                Convertion.Byte_to_UInt16(header, i, ref crc_head, 1);

                ushort res_crc = 0xFFFF;
                
                // Running the CRC over the block and then over the first 120 trailer bytes, from
                // the same 0xFFFF start, covers the same bytes in the same order as the single
                // pass in SaveFile.
                valbezaDef.CalculeCRC(buff_block, 0, tam_total - FADQ_BINFO_TAM_CMP * 2 - 2, ref res_crc);
                valbezaDef.CalculeCRC(header, 0, FADQ_BINFO_TAM_CMP * 2, ref res_crc);
               
                if (res_crc != crc_head)
                    return false;

                int block_tam=tam_total-FADQ_BINFO_TAM_CMP*2-2;
                // No bchg is passed, so every field value comes from the file.
                if (LoadInfo(buff_block, 0, block_tam, align) != ReturnCodes.OK)
                    return false;

                return true;
            }
            catch (Exception e)
            {
                _exception = e;
                return false;
            }
        }
        #endregion
    }
    #endregion

}
