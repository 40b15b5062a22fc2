/*
 * Declares the plain value structs and two enums nested in the partial valbezaBConfig class, used
 * for channel records, their per-type setting structs, channel groups, monitor values and
 * identification data. Every member is a public field with no logic. Nothing here checks that a
 * count field such as n_ch, n_subg or cant_gear matches the length of the array beside it, so
 * whoever fills a struct must keep them in step. Because these are structs, assigning one copies
 * its fields but not the arrays or boxed objects they point to, which stay shared between the
 * copies.
 */
using System;

namespace Taldavo
{
	public partial class valbezaBConfig : ICloneable
	{
		#region Estructures
        /// <summary>
        /// n_ch is a byte, so it can record at most 255 entries even if list_ch holds more.
        /// </summary>
        public struct ListCHAdq
        {
            public byte n_ch;
            public CHAdq[] list_ch;
            public uint kb_min;
        }
		/// <summary>
		/// Carries the descriptive fields of Channel together with the value, value_real, time,
		/// status and mode fields that ChMonitor holds, so one record can hold both sets.
		/// </summary>
		public struct ChannelInfo
		{
			public string  id          ;
			public byte    status      ;
			public string  pin         ;
			public ushort  f_muestreo  ;
			public string  name        ;
			public string  unidad      ;
			public bool    sts_cfg     ;
			public float   value		;        
			public float   value_real   ;
			public uint	   time			;
			public bool	   sts_mon		;
			public byte	   mode_mon		;
			/// <summary>
			/// Holds a System.Type object rather than a type name, so it compares by reference
			/// against typeof results.
			/// </summary>
			public Type	   type_cnf		;
			public string  type_ch		;
        }
		public struct Channel
		{
			public string   id          ;
			public byte     status      ;   
			public string   pin         ;
			public ushort   f_muestreo  ;
			public string   name        ;
			public string   unidad      ;
			public ushort   tam         ;
			public byte[]   config      ;
			/// <summary>
			/// ch_cfg is typed as object, so a struct stored here is boxed; changing it means
			/// unboxing to the concrete type, editing that copy and assigning it back.
			/// </summary>
			public object   ch_cfg		;
			public bool		sts_cfg		;
		}
		public struct ChannelCnf
		{
			public string   id          ;
			public byte     status      ;   
			public string   name        ;
			public string   unidad      ;
			public object   ch_cfg		;
		}
		public struct CHPeripherical{
			public string	ch_id;
			public byte		range;
		}
		public struct CHOutPWM{
			public string	ch_id;
			public string	ch_active;
			public float	value_in;
			public char		type_comp;
			public string	ch_duty;
			public ushort	frecuency;
            /// <summary>
            /// multiplier, divisor and adder are signed 16-bit values, limited to -32768..32767.
            /// </summary>
            public short multiplier;
            public short divisor;
            public short adder;

			public byte polarity;
			public byte type;
		}
		public struct CHPulseIN{
			public string	ch_id;
			public char		type;
			public byte		polarity;
			public ushort	diametro;
			public byte		pvuelta;
		}
		public struct CHSystem{
			public string	ch_id;
			public byte		type;
			/// <summary>
			/// tam_cnf is a byte here and in CHPShift but a ushort in CHRS232, so these size fields
			/// allow up to 255 and 65535 respectively.
			/// </summary>
			public byte		tam_cnf;
			public object	config;
		}
		public struct CHSystem_RPMLimit{
			public float	value;
		}
		public struct CHSystem_Gear{
			public string			ch_in;
			public byte				cant_gear;
			public float			v_tolerance;
			public CHSystem_GearItem[] gears;
		}
		public struct CHSystem_GearItem{
			public int		number;
			public float	value;
			public byte		vin;
			public byte		vout;
			public float	ratio;
		}
		public struct CHSpecial{
			public string	ch_id;
			public string	ch_ref1;
			public string	ch_ref2;
			public string	ch_ref3;
			public float	value_ref1;
			public float	value_ref2;
			public float	value_ref3;
			public char		type_cmp1;
			public char		type_cmp2;
			public char		type_cmp3;
		}
		public struct CHRS232{
			public string	ch_id;
			public char		type;
			public ushort	tam_cnf;
			public object	config;
		}
		public struct CHRS232_Master{
			/// <summary>
			/// velocidad is a uint, so it can hold values above 65535, unlike the ushort frecuency
			/// of CHOutPWM.
			/// </summary>
			public uint		velocidad;
		}
		public struct CHPShift{
			public string		ch_id;
			public byte			type;
			public byte			tam_cnf;
			public object		config;
		}
		public struct CHPShift_Master{
			public byte			modo;
			public ushort		delay_inh;
			public ushort		delay_afault;
			public string		ch_fault;
			public char			cmp_fault;
			public float		value_fault;
		}
		public struct CHPShift_Shifts{
			public string					ch_in;
			public char						type_activ;
			public float					value_activ;
			public ushort					retention;
			public string					ch_in2;
			public char						type_activ2;
			public float					value_activ2;
			public ushort					retention2;
			public ushort					delay_inh;
			public byte						reint_up;
			public byte						reint_down;
			public CHPShift_ShiftsItem[]	inh;
		}
		public struct CHPShift_ShiftsItem{
			public string		ch_in;
			public char			type_cmp;
			public float		value;
			public ushort		delay;
		}
		public struct CHPShift_Valves{
			public byte						function;
			public CHPShift_ValvesItem[]	gears;
		}
		public struct CHPShift_ValvesItem{
			public ushort		delay;
			public ushort		duration;
			public string		ch_inh;
			public char			type_comp;
			public float		value;
			public byte			mode;
		}
		public struct GroupCH
		{
			public byte n_subg;
			public SubGroupCH[] str;
		}
		public struct SubGroupCH
		{
			public string  id;
			public string  name; 
			public ushort  tam;
			public byte    n_ch;
			/// <summary>
			/// lst_chn and monitor are two separate arrays; n_ch is a byte, so it can count at most
			/// 255 entries.
			/// </summary>
			public Channel[] lst_chn;
			public ChMonitor[] monitor;
		}
		public struct ChMonitor
		{
			public bool status;          
			public float value;          
			public float value_real;     
			public byte mode;            
			public uint time;            
		}
		public struct ChMonitorValue
		{
			public string id;
			public float value; 
		}
		public struct ConfigIdent
		{
			public string model;
			public string firmware;
		}
		public struct ConfigIdentNumber
		{
			public int	  n_model;
			public float  n_firm;
		}
        public struct ConfigExtraCANBus
        {
            public byte status;
            public string name;
            public string unidad;
        }
		public struct ChBArrayValue
		{
			public string	id;
			public string	data;
			public BArray_Type type;
			public ushort	mask;
		}
		#endregion

		#region Enums

		/// <summary>
		/// The numbers match valbezaBInfo.ReturnCodes and valbezaBParam.ReturnCodes, but the three enums
		/// are distinct types and need a cast to be compared.
		/// </summary>
		public enum ReturnCodes
		{
			OK = 0,
			ERR = 1
		}
		/// <summary>
		/// Private, so only valbezaBConfig and its nested types can use it; Enable, Disable and
		/// Invalid map to 0, 1 and 2.
		/// </summary>
		private enum ConfigCodes
		{
			Enable = 0,
			Disable = 1,
			Invalid = 2
		}
		#endregion
	}
}
