/*
 * Holds the two-field PARAMPLOT block, B_TIME and B_DISTANC, and serializes it with GenBlock into
 * the same id, size, count and per-field layout that valbezaBInfo uses. The constructor fixes the
 * field table, the default values and tam_block, and GenBlock sizes its buffer from tam_block, so
 * the two must agree. Exceptions caught during generation are kept in exception until
 * ClearException.
 */
using System;

namespace Taldavo
{
	/// <summary>
	/// Descripción breve de valbezaBParam.
	/// </summary>
	public class valbezaBParam : ICloneable
	{
		#region Estructures



        /// <summary>
        /// Uses the same buffer layout as valbezaBInfo's block. d_btime and d_bdistance hold the values
        /// written as field data, and data_cmp is never written by GenBlock.
        /// </summary>
        public struct BParam
        {
            public string ID_Block;
            public uint tam_block;
            public byte n_campos;
            public string[] id_cmp;
            public string[] name_cmp;
            public uint[] tam_cmp;
            public byte[][] data_cmp;
            public uint d_btime;
            public uint d_bdistance;
        }

        #endregion

        #region Constants

        public const byte CANT_PARAM_CAMPOS = 2;


        /// <summary>
        /// In block order; GenBlock picks what to write by looking up this table at the field's
        /// index rather than block.id_cmp, so the two must keep the same order.
        /// </summary>
        public static readonly string[] PARAM_ID_CMP = 
		{
              "B_TIME","B_DISTANC"
        };

        public static readonly string[] PARAM_NAME_CMP = 
		{
              "Resol Tiempo", "ResolDistancia"
        };

        public const string PARAM_ID_CMP_BTIME = "B_TIME";
        public const string PARAM_ID_CMP_BDISTANCE = "B_DISTANC";


        /// <summary>
        /// Loaded by the constructor: d_btime gets 1000 and d_bdistance gets 1.
        /// </summary>
        public const uint BASE_TIME_DEFAULT = 1000;
        public const uint BASE_DISTANCE_DEFAULT = 1;

        #endregion

        #region Enums



        public enum ReturnCodes
		{
			OK = 0,
			ERR = 1
		};


        #endregion

        #region Fields

        private BParam block;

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
			// The outer data_cmp array is copied, but Array.Clone on a jagged array leaves each
			// inner byte[] shared with the original.
			valbezaBParam clon = (valbezaBParam)this.MemberwiseClone();
			if (block.id_cmp!=null)
				clon.block.id_cmp=(string[])block.id_cmp.Clone();
			if (block.name_cmp != null)
				clon.block.name_cmp = (string[])block.name_cmp.Clone();

			if (block.tam_cmp != null)
				clon.block.tam_cmp = (uint[])block.tam_cmp.Clone();

			if (block.data_cmp != null)
				clon.block.data_cmp = (byte[][])block.data_cmp.Clone();

			
			return clon;
		}
		#endregion

		#region Constructors

		public valbezaBParam()
		{
			_exception = null;
			block.ID_Block	= "PARAMPLOT";
			block.n_campos = CANT_PARAM_CAMPOS;

			block.id_cmp	= new string[block.n_campos];
			block.name_cmp	= new string[block.n_campos];
			block.tam_cmp	= new uint[block.n_campos];
			block.data_cmp	= new byte[block.n_campos][];

            // Starts at 1 for the field-count byte; each field then adds 29 header bytes (10 id +
            // 15 name + 4 size) plus its data size.
            block.tam_block = 1;

            for (int i = 0; i < CANT_PARAM_CAMPOS; i++)
            {
                block.tam_block += 29;

                block.id_cmp[i] = PARAM_ID_CMP[i];
                block.name_cmp[i] = PARAM_NAME_CMP[i];
                block.data_cmp[i] = null;
                block.tam_cmp[i] = 0;
                

                switch (PARAM_ID_CMP[i])
                {
                    // Each known id gets 4 data bytes for its uint value, so tam_block ends at 1 +
                    // 2 × (29 + 4) = 67; an id matching neither case would keep a data size of 0.
                    case PARAM_ID_CMP_BTIME: block.d_btime = BASE_TIME_DEFAULT; block.tam_cmp[i] += 4; break;
                    case PARAM_ID_CMP_BDISTANCE: block.d_bdistance = 1; block.tam_cmp[i] += 4; break;
                }

                block.tam_block += block.tam_cmp[i];
            }
            
		}
        #endregion

        #region Properties
        
        /// <summary>
        /// Excludes the 14-byte id and size prefix, so GenBlock's buffer is block_tam + 14 bytes,
        /// 81 by default.
        /// </summary>
        public uint block_tam{
			get{return block.tam_block;}
		}
        #endregion

        #region Methods



        public ReturnCodes GenBlock(ref byte[] buf_dst, byte align)
        {
			int i_dst=0;

			// The buffer is allocated before the try, so the caller's reference is replaced even
			// when generation later fails.
			buf_dst = new byte[14+block.tam_block];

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
				Convertion.String_to_Byte(block.ID_Block,ref buf_dst, i_dst, 10);
				i_dst +=10;

			//					tam						4bytes		4A
				Convertion.UInt32_to_Byte(block.tam_block,ref buf_dst, i_dst, align);
				i_dst +=4;


			//					Campos de datos
			//					Número de Campos
				byte n_cmp = block.n_campos;
				buf_dst[i_dst]= n_cmp;
				i_dst++;

				for (byte i=0;i<n_cmp;i++)
				{
				//					Campo nombre
					Convertion.String_to_Byte(block.id_cmp[i], ref buf_dst, i_dst, 10);
					i_dst +=10;
				//					Campo descripción
                    Convertion.String_to_Byte(block.name_cmp[i], ref buf_dst, i_dst, 15);
					i_dst +=15;
				//					Campo tam
					Convertion.UInt32_to_Byte(block.tam_cmp[i],ref buf_dst, i_dst, align);
					i_dst +=4;
                    switch (PARAM_ID_CMP[i])
                    {
                        case PARAM_ID_CMP_BTIME:
                            Convertion.UInt32_to_Byte(block.d_btime,ref buf_dst, i_dst, align);
                            break;
                        case PARAM_ID_CMP_BDISTANCE:
                            Convertion.UInt32_to_Byte(block.d_bdistance, ref buf_dst, i_dst, align);
                            break;
                    }
                    // Advances by tam_cmp, 4 for each field, which matches the uint just written.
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
	}
}
