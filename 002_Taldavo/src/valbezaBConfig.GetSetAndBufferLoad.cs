/*
 * Reads, validates and stores channel configurations held in a nested block addressed as
 * block.value_cmp[group].str[subgroup].lst_chn[channel]. Lookups turn a channel id, a name, a
 * global number or a per-type index into a three-element offset array, then combine that Channel
 * with the monitor entry at the same position. SetConfig finds the validator from the group and
 * the subgroup mapped by GetOffConfig, marks sts_cfg, and stores the object. LoadConfig parses a
 * serialized buffer into a temporary BConfig, checks its ids against the live block, and copies
 * nothing until the whole buffer has been read. It then replays each channel's decoded config
 * through SetConfig, and LoadConfigFull wraps this with model, CRC and firmware range checks.
 */
using System;

namespace Taldavo
{
///<summary>
///Clase que define interface con la configuración del sistema: canales y parámetros
///El sistema es agrupado en 5 grupos:
/// 0: Entradas
/// 1: Salidas
/// 2: Comunicaciones
/// 3: Adquisicion
/// 4: Flags
///Cada grupo es agrupado en subgrupos, cada subgrupo está compuesto por varios canales con parámetros específicos a cada uno de ellos
///</summary>

public partial class valbezaBConfig : System.ICloneable
{
/*****************************************************************************/
	public string GetCAN_SidRXFree() {
		// Nothing is scanned when GetCAN_SlotAvailable reports zero free slots.
		if (GetCAN_SlotAvailable() == 0) return "";
		CHCANBus[]cfg = GetCH_ConfigCAN();
		// Channels are scanned in index order, so the lowest-index channel of type 'I' that
		// CheckLinkCANSub reports as unlinked is returned.
		for(int i=0;i<cfg.Length;i++)
			if(
				(cfg[i].type == 'I') &&
				(!CheckLinkCANSub(cfg[i].ch_id, cfg))
				)
				return cfg[i].ch_id;
		return "";
	}

	/// <summary>
	/// Every ch_cfg in the CAN subgroup is cast to CHCANBus, so a channel holding another config
	/// type makes the cast throw.
	/// </summary>
	private CHCANBus[] GetCH_ConfigCAN() {
		int sub_grupo = 1;
		// GetOffConfigRev receives logical subgroup 1 (the CAN case in SetConfig) by ref, and the
		// value it leaves there indexes both the count table and the block.
		GetOffConfigRev(2, ref sub_grupo);
		// The channel count comes from the per-model table, not from the block itself.
		int n_ch = CONFIG_NCH_SUBG[_n_model][2][sub_grupo];
		CHCANBus[] temp = new CHCANBus[n_ch];
		for(byte n=0;n<n_ch;n++)
			temp[n] = (CHCANBus)block.value_cmp[2].str[sub_grupo].lst_chn[n].ch_cfg;
		return temp;
	}
#region GET_CONFIGURACIONES
	/// <summary>
	/// Returns the ch_cfg stored at the position GetCH_Ids resolves. Indexing exceptions are kept
	/// in _exception and nullify cnf.
	/// </summary>
	public bool GetConfig(string id, ref object cnf) {
		if (id == null) return false;

		int[] _charcfg_ids = null;
		if (!GetCH_Ids(id, ref _charcfg_ids)) {
			return false;
		}

		try {
			cnf = ((block.value_cmp[_charcfg_ids[0]].str[_charcfg_ids[1]])).lst_chn[_charcfg_ids[2]].ch_cfg;
			return true;
		}
		catch (Exception e) {
			_exception = e;
			cnf = null;
			return false;
		}
	}
/*
 * Obtener los Identificadores de los canales que se encuentran en monitoreo
 */
	public byte GetListCHMonitor(ref string[] list_id) {
		byte _n=0;
		list_id = null;
		// Only groups 0 to 3 are walked, so group 4 is never listed. The array grows by one per
		// monitored channel and stays null when none is found.
		for (int i = 0; i < 4; i++) {
			for (int j = 0; j < CANT_CONFIG_SUBG[_n_model][i]; j++) {
				for (int k = 0; k < CONFIG_NCH_SUBG[_n_model][i][j]; k++) {
					if (block.value_cmp[i].str[j].monitor[k].status) {
						Array.Resize(ref list_id, _n + 1);
						list_id[_n] = block.value_cmp[i].str[j].lst_chn[k].id;
						_n++;
					}
				}
			}
		}
		return _n;
	}

	public byte GetListCHMonitor(string type, ref ChannelInfo[] lst_info) {
		byte _n=0;
		lst_info = null;
		for (int i = 0; i < 4; i++) {
			for (int j = 0; j < CANT_CONFIG_SUBG[_n_model][i]; j++) {
				for (int k = 0; k < CONFIG_NCH_SUBG[_n_model][i][j]; k++) {
					// A channel is listed only when its subgroup's type id equals type and its
					// monitor status is set.
					if ((CONFIG_ID_SUBG[_n_model][i][j] == type) && (block.value_cmp[i].str[j].monitor[k].status)) {
						Array.Resize(ref lst_info, _n + 1);
						int[] offch = new int[3] {i,j,k};
						// The triple {group, subgroup, channel} is the form GetInfoCH_Ids expects.
						GetInfoCH_Ids(offch, ref lst_info[_n]);
						_n++;
					}
				}
			}
		}
		return _n;
	}
	/*
	 * Obtener Info del Canal a monitorear de Sboard
	 */
	private bool GetInfoCH_Ids(int[] offch, ref ChannelInfo info) {
		// Out-of-range offsets or a null ch_cfg throw here and are reported as false, with the
		// exception kept in _exception.
		try {
			if(offch == null) return false;
			// Static fields come from the Channel, while live state (monitor status, mode, value
			// and time) comes from the ChMonitor at the same offsets.
			Channel Cnl = block.value_cmp[offch[0]].str[offch[1]].lst_chn[offch[2]];
			ChMonitor Mnt = block.value_cmp[offch[0]].str[offch[1]].monitor[offch[2]];
			info = new ChannelInfo();
			info.id			= Cnl.id;
			info.name		= Cnl.name;
			info.f_muestreo	= Cnl.f_muestreo;
			info.pin		= Cnl.pin;
			info.status		= Cnl.status;
			info.unidad		= Cnl.unidad;
			info.sts_cfg	= Cnl.sts_cfg;
			info.sts_mon	= Mnt.status;
			info.mode_mon	= Mnt.mode;
			info.value		= Mnt.value;
			info.value_real	= Mnt.value_real;
			info.time		= Mnt.time;
			// type_cnf is the runtime type of the stored config, and type_ch is the subgroup's
			// type id for this model.
			info.type_cnf	= Cnl.ch_cfg.GetType();
			info.type_ch	= CONFIG_ID_SUBG[_n_model][offch[0]][offch[1]];
			return true;
		}
		catch(Exception e) {
			_exception = e;
			return false;
		}
	}

	public bool GetInfoCH(string id, ref ChannelInfo info) {
		if (id == null) return false;

		int[] _charcfg_ids = null;
		if (!GetCH_Ids(id, ref _charcfg_ids)) {
			return false;
		}
		return GetInfoCH_Ids(_charcfg_ids, ref info);
	}
	/// <summary>
	/// nch is an index inside the first subgroup whose type id equals tipo. The search ends there,
	/// so nch past that subgroup's count returns false; for example, with 4 channels, nch 4 fails.
	/// </summary>
	public bool GetInfoCH(int nch, string tipo, ref ChannelInfo info){
		for (int i = 0; i < 4; i++) {
			for (int j = 0; j < CANT_CONFIG_SUBG[_n_model][i]; j++) {
				if (CONFIG_ID_SUBG[_n_model][i][j] == tipo) {
					int n_ch = CONFIG_NCH_SUBG[_n_model][i][j];
					if (nch >= n_ch) return false;
					int[] offch = new int[3] {i,j,nch};
					return GetInfoCH_Ids(offch, ref info);
				}
			}
		}
		return false;
	}
	public bool GetInfoEventsCH(int nch, string tipo, ref ChannelInfo info) {		
		// Event channels of all types share one subgroup, and each type owns a slice of it. nch is
		// shifted by the type's offset; for example, offset 10 and nch 3 address channel 13.
		for(int i=0;i<LIST_TYPE_EVT_CH.Length;i++)
			if(LIST_TYPE_EVT_CH[i] == tipo) {
				// The per-type count is taken per model here, while the pulse-shift and
				// motor-driver counts below do not depend on the model.
				if (nch >= CONFIG_CANT_EVENTS_TYPE[_n_model][i]) return false;
				nch += CONFIG_OFF_EVENTS_TYPE[i];
				int[] offch = new int[3] { 3, 2, nch };
				// Logical subgroup 2 is turned into the block's subgroup index before the lookup.
				GetOffConfigRev(3, ref offch[1]);
				return GetInfoCH_Ids(offch, ref info);
			}
		return false;
	}

	public bool GetInfoPShiftCH(int nch, string tipo, ref ChannelInfo info) {		
		for(int i=0;i<LIST_TYPE_SHF_CH.Length;i++)
			if(LIST_TYPE_SHF_CH[i] == tipo) {
				if (nch >= CONFIG_CANT_SHF_TYPE[i]) return false;
				nch += CONFIG_OFF_SHF_TYPE[i];
				// Same slicing scheme as the events, applied to logical subgroup 8 of group 3.
				int[] offch = new int[3] { 3, 8, nch };
				GetOffConfigRev(3, ref offch[1]);
				return GetInfoCH_Ids(offch, ref info);
			}
		return false;
	}

	public bool GetInfoMDriverCH(int nch, string tipo, ref ChannelInfo info) {		
		for(int i=0;i<LIST_TYPE_MDRV_CH.Length;i++)
			if(LIST_TYPE_MDRV_CH[i] == tipo) {
				if (nch >= CONFIG_CANT_MDRV_TYPE[i]) return false;
				nch += CONFIG_OFF_MDRV_TYPE[i];
				// Same slicing scheme, applied to logical subgroup 9 of group 3.
				int[] offch = new int[3] { 3, 9, nch };
				GetOffConfigRev(3, ref offch[1]);
				return GetInfoCH_Ids(offch, ref info);
			}
		return false;
	}
	/// <summary>
	/// Obtener info CH del diagnostico general, ChInfo = 8
	/// </summary>
	public bool GetInfoDiagGralCH(int nch, ref ChannelInfo info) {		
		// The general diagnostic uses 8 fixed slots starting at channel 12 of logical subgroup 6,
		// so nch 0 maps to 12 and nch 7 to 19.
		if(nch >= 8) return false;
		nch += 12;
		int[] offch = new int[3] { 3, 6, nch };
		GetOffConfigRev(3, ref offch[1]);
		return GetInfoCH_Ids(offch, ref info);
	}
	/// <summary>
	/// Obtener on Off Modo CH del diagnostico general, ChInfo = 8
	/// </summary>
	public string GetChDiagToAlarm(string id_alm, byte limit, bool only_req) {
		// Returns the diagnostic slot already bound to id_alm with the same limit. Failing that,
		// and unless only_req is set, it returns the first slot with status 0, or null.
		ChannelInfo info = new ChannelInfo();
		string first_chl = null;
		object cnf = new object();
		CHErrores dign = new CHErrores();
		for(int i=0;i<8; i++) {
			// Slots whose info or config cannot be read are skipped, not treated as errors.
			if( !GetInfoDiagGralCH(i, ref info)) continue;
			if( !GetConfig(info.id, ref cnf)) continue;
			// Diagnostic slots are expected to hold CHErrores, and any other type makes this cast
			// throw.
			dign = (CHErrores)cnf;
			if((dign.ch_input == id_alm) && (dign.limit == limit))
				return info.id;
			if((first_chl == null) && (info.status == 0))
				first_chl = info.id;
		}
		if(only_req)
			return null;
		return first_chl;
	}
	/// <summary>
	/// Liberar Alarma para el Modo CH del diagnostico general, ChInfo = 8
	/// </summary>
	public void FreeChDiagToAlarm(string id_alm, byte limit) {
		// Only slots with a nonzero status are checked. The first one bound to id_alm with the
		// same limit gets ch_input cleared and is written back.
		ChannelInfo info = new ChannelInfo();
		object cnf = new object();
		CHErrores dign = new CHErrores();
		for(int i=0;i<8; i++) {
			if( !GetInfoDiagGralCH(i, ref info)) continue;
			if(info.status == 0) continue;
			if( !GetConfig(info.id, ref cnf)) continue;
			dign = (CHErrores)cnf;
			if((dign.ch_input == id_alm) && (dign.limit == limit)) {
				dign.ch_input = "";
				cnf = dign;
				// The change is stored only through SetConfig, which runs ValidErrors again on the
				// edited config.
				SetConfig(info.id, cnf);
				return;
			}
		}
	}
	/// <summary>
	/// CAN channel types share logical subgroup 1 of group 2, each type owning a slice given by
	/// CONFIG_OFF_CAN_TYPE.
	/// </summary>
	public bool GetInfoCANCH(int nch, string tipo, ref ChannelInfo info){		
		for(int i=0;i<LIST_TYPE_CAN_CH.Length;i++)
			if(LIST_TYPE_CAN_CH[i] == tipo) {
				if (nch >= CONFIG_CANT_CAN_TYPE[i]) return false;
				nch += CONFIG_OFF_CAN_TYPE[i];
				int[] offch = new int[3] { 2, 1, nch };
				GetOffConfigRev(2, ref offch[1]);
				return GetInfoCH_Ids(offch, ref info);
			}
		return false;
	}

	/// <summary>
	/// The offsets are resolved by channel name through GetCH_IdsName, not by id.
	/// </summary>
	public bool GetInfoCHpName(string name, ref ChannelInfo info) {
		if (name == null) return false;

		int[] offch = null;
		if (!GetCH_IdsName(name, ref offch)) {
			return false;
		}
		return GetInfoCH_Ids(offch, ref info);
	}
	public string GetIDCHpName(string name) {
		// On a null name or a failed lookup this returns an empty string, not null.
		if (name == null) return "";

		int[] offch = null;
		if (!GetCH_IdsName(name, ref offch)) {
			return "";
		}
		return block.value_cmp[offch[0]].str[offch[1]].lst_chn[offch[2]].id;
	}
	/*
	 * Obtener Info del Canal a monitorear de Sboard
	 */
	public bool GetInfoCH(int nch, ref ChannelInfo info) {
		// nch is a global channel number, rejected at _n_ch before GetCH_Ids maps it to offsets.
		if (nch >= _n_ch) return false;

		int[] offch = null;
		if (!GetCH_Ids(nch, ref offch)) {
			return false;
		}
		return GetInfoCH_Ids(offch, ref info);
	}
#endregion
	/// <summary>
	/// Returns the runtime type of the stored config, or null when id is null or unknown.
	/// </summary>
	public Type GetTypeConfig(string id) {
		if (id == null) return null;

		int[] _charcfg_ids = null;
		if (!GetCH_Ids(id, ref _charcfg_ids)) {
			return null;
		}
		return (block.value_cmp[_charcfg_ids[0]].str[_charcfg_ids[1]]).lst_chn[
		_charcfg_ids[2]].ch_cfg.GetType();
	}
#region SET_CONFIGURACIONES
	/*
	 * NECESARIO AGREGAR NUEVO CASE PARA MODIFICAR LA CONFIGURACION
	 */
	public bool SetConfig(string id, object cnf) {
		// The config is cast to the type expected for its group and logical subgroup. A ch_id
		// differing from id returns false with nothing stored, and a wrong type throws
		// InvalidCastException to the caller.
		if (id == null) return false;

		int[] _charcfg_ids = null;
		if (!GetCH_Ids(id, ref _charcfg_ids)) {
			return false;
		}
		// Any group or subgroup with no case keeps Invalid and is rejected below; group 4 is
		// always rejected.
		ConfigCodes result = ConfigCodes.Invalid;
		int _off=_charcfg_ids[1];
		// The block's subgroup index is mapped to the logical number used by the inner case
		// labels.
		GetOffConfig(_charcfg_ids[0], ref _off);
		switch (_charcfg_ids[0]) {
			//Entradas diversas
			case 0:
				switch (_off) {
					case 0:
						CHMixerIN mi = new CHMixerIN();
						mi = (CHMixerIN)cnf;
						if (id != mi.ch_id)
							return false;
						else 
							result = ValidMixin(id, ref mi);
						// Reassigning cnf makes the stored object the one the validator may have
						// adjusted by ref.
						cnf = mi;
						break;
					case 1:
						CHPulseIN pi = new CHPulseIN();
						pi = (CHPulseIN)cnf;
						if (id != pi.ch_id)
							return false;
						else 
							result = ValidPulsein(id, ref pi);
						cnf = pi;
						break;
				}
				break;
			//Salidas Diversas
			case 1:
				switch (_off) {
					case 0:
						CHOutLog ol = new CHOutLog();
						ol = (CHOutLog)cnf;
						if (id != ol.ch_id)
							return false;
						else 
							result = ValidLogicOut(id, ref ol);
						cnf = ol;
						break;
					case 1:
						CHOutPWM op = new CHOutPWM();
						op = (CHOutPWM)cnf;
						if (id != op.ch_id)
							return false;
						else 
							result = ValidPWMOut(id, ref op);
						cnf = op;
						break;
				}
				break;
			//Comunicaciones
			case 2:
				switch (_off) {
					case 1://CAN..................
						CHCANBus cb = new CHCANBus();
						cb = (CHCANBus)cnf;
						if (id != cb.ch_id)
							return false;
						else 
							result = ValidCAN(id, ref cb);
						cnf = cb;
						break;
					case 0://RS232
						CHRS232 rs = new CHRS232();
						rs = (CHRS232)cnf;
						if (id != rs.ch_id)
							return false;
						else 
							result = ValidRS232(id, ref rs);
						cnf = rs;
						break;
					case 2://OBD2
						CHOBD2 ob = new CHOBD2();
						ob = (CHOBD2)cnf;
						if (id != ob.ch_id)
							return false;
						else 
							result = ValidOBD2(id, ref ob);
						cnf = ob;
						break;
				}
				break;
			//Adquisición
			case 3:
				switch (_off) {
					case 5:
						CHAlarm alarm = new CHAlarm();
						alarm = (CHAlarm)cnf;
						if (id != alarm.ch_id)
							return false;
						else 
							result = ValidAlarms(id, ref alarm);
						cnf = alarm;
						break;
					case 3:
						CHCalendar cale = new CHCalendar();
						cale = (CHCalendar)cnf;
						if (id != cale.ch_id)
							return false;
						else 
							result = ValidCalendar(id, ref cale);
						cnf = cale;
						break;
					case 6:
						CHErrores ciag = new CHErrores();
						ciag = (CHErrores)cnf;
						if (id != ciag.ch_id)
							return false;
						else 
							result = ValidErrors(id, ref ciag);
						cnf = ciag;
						break;
					case 2:
						CHEvent evens = new CHEvent();
						evens = (CHEvent)cnf;
						if (id != evens.ch_id)
							return false;
						else 
							result = ValidEvents(id, ref evens);
						// EN EL CASO DEL MANEJO DE SCORING EL CANAL SOLO LLEVA TIPO 5 EN EL MOMENTO EN QUE
						// SE ENCUENTRA PRENDIDO, ENTONCES SE DEBE LIMPIAR LA CONFIGURACION EN CASO DE QUE ESTE
						// MAPEADO A OTRO LUGAR
						if(id == ID_CH_SCORING) {
							// For models 0, 2 and 3 with a valid result, the status of the eight
							// channels named by the subgroup prefix plus 01 to 08 is cleared. Each
							// band's ch_out is then enabled again.
							if((_n_model == 0)||(_n_model == 2)||(_n_model == 3))
							if(result != ConfigCodes.Invalid) {
								CHEventEval scoring = new CHEventEval();
								scoring = (CHEventEval)evens.str;
								int sub_group = 2;
								GetOffConfigRev(3, ref sub_group);
								for(byte oi=1; oi<9; oi++)
									ChangeStatus(CONFIG_IDCH_SUBG[_n_model][3][sub_group].ToString()+oi.ToString("00"), false);
								for(int ni=0; ni<scoring.n_band; ni++) 
									ChangeStatus(scoring.bandas[ni].ch_out, true);
							}
						}
						cnf = evens;
						break;
					// Empty and peripheral configs have no validator and are accepted as Enable
					// once the cast and id check pass.
					case 0:
						CHEmpty empy = new CHEmpty();
						empy = (CHEmpty)cnf;
						if (id != empy.ch_id)
							return false;
						else 
							result = ConfigCodes.Enable;
						break;
					case 1:
						CHPeripherical peri = new CHPeripherical();
						peri = (CHPeripherical)cnf;
						if (id != peri.ch_id)
							return false;
						else 
							result = ConfigCodes.Enable;
						break;
					case 4:
						CHSpecial spec = new CHSpecial();
						spec = (CHSpecial)cnf;
						if (id != spec.ch_id)
							return false;
						else 
							result = ValidSpecial(id, ref spec);
						cnf = spec;
						break;
					case 7:
						CHSystem syst = new CHSystem();
						syst = (CHSystem)cnf;
						if (id != syst.ch_id)
							return false;
						else 
							result = ValidSytem(id, ref syst);
						cnf = syst;
						break;

					case 8:
						CHPShift pshf = new CHPShift();
						pshf = (CHPShift)cnf;
						if (id != pshf.ch_id)
							return false;
						else 
							result = ValidPShift(id, ref pshf);
						cnf = pshf;
						break;

					case 9:
						CHMotoDriver mdrv = new CHMotoDriver();
						mdrv = (CHMotoDriver)cnf;
						if (id != mdrv.ch_id)
							return false;
						else 
							result = ValidMDriver(id, ref mdrv);
						cnf = mdrv;
						break;
				}
				break;
			//Flags
			case 4:
				break;
		}

		//seteamos
		if (result == ConfigCodes.Invalid) {
			_exception = new Exception(id + ": Configuración Inválida");
			return false;
		}
		// Enable marks the config as valid; any other accepted code marks it invalid and passes 0
		// to UpdateStatusCh.
		if (result == ConfigCodes.Enable) {
			block.value_cmp[_charcfg_ids[0]].str[_charcfg_ids[1]].lst_chn[_charcfg_ids[2]].sts_cfg = true;
		}
		else {
			block.value_cmp[_charcfg_ids[0]].str[_charcfg_ids[1]].lst_chn[_charcfg_ids[2]].sts_cfg = false;
			UpdateStatusCh(_charcfg_ids, 0);
		}

		// The config is stored whether it was marked valid or invalid.
		block.value_cmp[_charcfg_ids[0]].str[_charcfg_ids[1]].lst_chn[_charcfg_ids[2]].ch_cfg = cnf;
		return true;
	}
#endregion SET_CONFIGURACIONES
	/// <summary>
	/// Linear search by subgroup id that returns the first match, or 0xFF when none matches.
	/// </summary>
	private byte GetIdSubGroup(SubGroupCH[] sg, string id) {
		for(int i=0; i< sg.Length; i++) {
			if(sg[i].id == id)
				return (byte)i;
		}
		return 0xFF;
	}
	/// <summary>
	/// Función para Leer Información de los Canales de Configuración
	/// </summary>
	/// <param name="buf_src">arreglo de bytes</param>
	/// <param name="off_src">offset en arreglo</param>
	/// <param name="tam_src">cantidad de bytes a leer</param>
	/// <returns>ReturnCodes.OK o ReturnCodes.ERR</returns>
	public ReturnCodes LoadConfig(byte[] buf_src, int off_src, int tam_src, byte align, byte align_cnf) {
		BConfig tmpConfig = new BConfig();
		if (buf_src == null) return ReturnCodes.ERR;
		if (off_src < 0) return ReturnCodes.ERR;
		// Buffers shorter than 3000 bytes are rejected outright.
		if (tam_src < 3000) return ReturnCodes.ERR;
		if (buf_src.Length < (off_src + tam_src)) return ReturnCodes.ERR;
		int off_ini = off_src;
		try {
			//Bloque
			tmpConfig.ID_Block = Convertion.Byte_to_String(buf_src, off_src, 9);
			off_src += 10;
			if (tmpConfig.ID_Block != block.ID_Block) return ReturnCodes.ERR;
			Convertion.Byte_to_UInt32(buf_src, off_src, ref tmpConfig.tam_block, align);
			off_src += 4;
			// The stored size excludes the 14 header bytes, so a tam_src of 3500 requires a stored
			// size of 3486.
			if (tmpConfig.tam_block + 10 + 4 != tam_src) return ReturnCodes.ERR;
			byte n_cmp = buf_src[off_src]; off_src++;
			tmpConfig.n_campos = n_cmp;
			if (tmpConfig.n_campos != block.n_campos) return ReturnCodes.ERR;
			tmpConfig.id_cmp = new string[n_cmp];
			tmpConfig.name_cmp = new string[n_cmp];
			tmpConfig.tam_cmp = new uint[n_cmp];
			tmpConfig.value_cmp = new GroupCH[n_cmp];
			for (byte i = 0; i < n_cmp; i++) {
				//Campo
				tmpConfig.id_cmp[i] = Convertion.Byte_to_String(buf_src, off_src, 9);
				off_src += 10;
				if (tmpConfig.id_cmp[i] != block.id_cmp[i]) return ReturnCodes.ERR;
				tmpConfig.name_cmp[i] = Convertion.Byte_to_String(buf_src, off_src, 14);
				off_src += 15;
				Convertion.Byte_to_UInt32(buf_src, off_src, ref tmpConfig.tam_cmp[i], align);
				off_src += 4;
				// A field's declared size must fit in the bytes still left after the current
				// offset.
				if (tmpConfig.tam_cmp[i] > (tam_src - (off_src - off_ini))) return ReturnCodes.ERR;
				tmpConfig.value_cmp[i].n_subg = buf_src[off_src]; off_src++;
				// A buffer may carry fewer subgroups than the block has, but never more; str is
				// sized to the block's count.
				if (tmpConfig.value_cmp[i].n_subg > block.value_cmp[i].n_subg) return ReturnCodes.ERR;
				byte n_subg = tmpConfig.value_cmp[i].n_subg;
				byte n_subgO = block.value_cmp[i].n_subg;
				tmpConfig.value_cmp[i].str = new SubGroupCH[n_subgO];
				for (int j = 0; j < n_subg; j++) {
					//subGRupo
					SubGroupCH temp	= tmpConfig.value_cmp[i].str[j];
					temp.id = Convertion.Byte_to_String(buf_src, off_src, 9);
					off_src += 10;
					// Subgroups are matched by id, so their order in the buffer may differ from
					// the block. Channels inside are matched by position k.
					byte nsubg_off = GetIdSubGroup(block.value_cmp[i].str, temp.id);
					if(nsubg_off == 0xFF) return ReturnCodes.ERR;
					temp.name = Convertion.Byte_to_String(buf_src, off_src, 14);
					off_src += 15;
					Convertion.Byte_to_UInt16(buf_src, off_src, ref temp.tam, align);
					off_src += 2;
					byte n_ch = buf_src[off_src]; off_src++;
					temp.n_ch = n_ch;
					if (n_ch > block.value_cmp[i].str[nsubg_off].n_ch) return ReturnCodes.ERR;
					temp.lst_chn = new Channel[n_ch];
					for (int k = 0; k < n_ch; k++) {
						//Canal
						Channel tCh = temp.lst_chn[k];
						tCh.id = Convertion.Byte_to_String(buf_src, off_src, 3);
						off_src += 4;
						if (tCh.id != block.value_cmp[i].str[nsubg_off].lst_chn[k].id) return ReturnCodes.ERR;
						tCh.status = buf_src[off_src]; off_src++;
						// Any nonzero status byte is normalized to 1.
						if (tCh.status != 0)
							tCh.status = 1;
						Convertion.Byte_to_UInt16(buf_src, off_src, ref tCh.f_muestreo, align);
						off_src += 2;
						if (!CheckSampling(tCh.f_muestreo))
								return ReturnCodes.ERR;
						tCh.name = Convertion.Byte_to_String(buf_src, off_src, 14);
						off_src += 15;
						tCh.unidad = Convertion.Byte_to_String(buf_src, off_src, 6);
						off_src += 7;
						Convertion.Byte_to_UInt16(buf_src, off_src, ref tCh.tam, align);
						off_src += 2;
						tCh.config = null;
						if (tCh.tam > 0) {
							tCh.config = new byte[tCh.tam];
							Buffer.BlockCopy(buf_src, off_src, tCh.config, 0, tCh.tam);
						}
						// LoadConfigCh decodes the raw config bytes with align_cnf into ch_cfg. A
						// failed decode aborts before anything is committed.
						if(!LoadConfigCh(tCh.id, tCh.config, tCh.tam, ref tCh.ch_cfg, align_cnf, -1)) {
								return ReturnCodes.ERR;
						}
						// The offset skips the config bytes only after they have been decoded.
						off_src += tCh.tam;
						temp.lst_chn[k] = tCh;
					}
					tmpConfig.value_cmp[i].str[j] = temp;
				}
			}
			// LECTURA EXITOSA, PASAMOS A GUARDAR LOS DATOS
			block.tam_block = tmpConfig.tam_block;
			// Only the first four groups are copied.
			for (int i = 0; i < 4; i++) {
				block.name_cmp[i] = tmpConfig.name_cmp[i];
				block.tam_cmp[i] = tmpConfig.tam_cmp[i];
				byte n_subg = tmpConfig.value_cmp[i].n_subg;
				for (int j = 0; j < n_subg; j++) {
					byte off_nsg = GetIdSubGroup(block.value_cmp[i].str, tmpConfig.value_cmp[i].str[j].id);
					if(off_nsg == 0xFF) return ReturnCodes.ERR;
					block.value_cmp[i].str[off_nsg].name = tmpConfig.value_cmp[i].str[j].name;
					block.value_cmp[i].str[off_nsg].tam = tmpConfig.value_cmp[i].str[j].tam;
					byte n_ch = tmpConfig.value_cmp[i].str[j].n_ch;
					for (int k = 0; k < n_ch; k++) {
						// Channel k of the buffer's subgroup maps to channel k of the matched
						// block subgroup.
						block.value_cmp[i].str[off_nsg].lst_chn[k].status = tmpConfig.value_cmp[i].str[j].lst_chn[k].status;
						block.value_cmp[i].str[off_nsg].lst_chn[k].f_muestreo = tmpConfig.value_cmp[i].str[j].lst_chn[k].f_muestreo;
						block.value_cmp[i].str[off_nsg].lst_chn[k].name = tmpConfig.value_cmp[i].str[j].lst_chn[k].name;
						block.value_cmp[i].str[off_nsg].lst_chn[k].unidad = tmpConfig.value_cmp[i].str[j].lst_chn[k].unidad;
						block.value_cmp[i].str[off_nsg].lst_chn[k].tam = tmpConfig.value_cmp[i].str[j].lst_chn[k].tam;
					}
				}
			}	
			for (int i = 0; i < 4; i++) {
				byte n_subg = tmpConfig.value_cmp[i].n_subg;
				for (int j = 0; j < n_subg; j++) {
					byte n_ch = tmpConfig.value_cmp[i].str[j].n_ch;
					for (int k = 0; k < n_ch; k++) {
						// Configs pass through the same validation as external callers. The first
						// rejection returns ERR, and channels applied before it stay applied.
						if (!SetConfig(tmpConfig.value_cmp[i].str[j].lst_chn[k].id, 
						               tmpConfig.value_cmp[i].str[j].lst_chn[k].ch_cfg))
							return ReturnCodes.ERR;
					}
				}
			}
			// Runs once, after every channel config has been applied.
			UpdateListAdq();
			return ReturnCodes.OK;
		}
		catch (Exception e) {
			// Any exception, such as a short buffer or a cast failing in SetConfig, becomes ERR
			// with its message kept.
			_exception = new Exception("RdCfg: " + e.Message);
			return ReturnCodes.ERR;
		}
	}
    public bool CheckConfigCRC(byte[] buf_src, int off_src, int tam_src, ushort crc_src) {
    	// The CRC starts at 0xFFFF and is chained through crc. The body after the 14-byte header
    	// is hashed first, then the header, so offset 0 with size 3500 covers bytes 14 to 3499,
    	// then 0 to 13.
    	ushort crc = 0xFFFF;
        valbezaDef.CalculeCRC(buf_src, off_src + 14, tam_src - 14, ref crc);
        valbezaDef.CalculeCRC(buf_src, off_src, 14, ref crc);
        if(crc != crc_src)
			return false;
        return true;
    }	
	public bool LoadConfigFull(byte[] buf_src, int off_src, int tam_src, byte align, valbezaDef.HeaderFiles enc) {
		// The file is rejected unless its model matches the current header and its CRC matches
		// enc.crc.
		if(_header.model != enc.model) return false;
		if(!CheckConfigCRC(buf_src, off_src, tam_src, enc.crc)) {
			_exception = new Exception("Configuración incorreta");
			return false;
		}
		try {
	    	// The firmware string is parsed with the invariant culture, so a period is the decimal
	    	// separator. A parse failure ends in the catch and returns false.
	    	float firm_file = Convert.ToSingle(enc.firmware, System.Globalization.CultureInfo.InvariantCulture.NumberFormat);
			// The file firmware must lie between entries [0] and [2] of the model's supported
			// range.
			if(firm_file < valbezaDef.SUPPORT_MODELS_FIRMWARE[_n_model][0])
				return false;
			if(firm_file > valbezaDef.SUPPORT_MODELS_FIRMWARE[_n_model][2])
				return false;
			// The same alignment is used for the block layout and for the channel configs.
			if (LoadConfig(buf_src, off_src, tam_src, align, align) != ReturnCodes.OK) return false;
	    	float firm_current = Convert.ToSingle(_header.firmware, System.Globalization.CultureInfo.InvariantCulture.NumberFormat);
			// The header firmware is only ever raised to the file's value, never lowered.
			if(firm_current < firm_file)
				_header.firmware = enc.firmware;
		} catch { return false; }
		// CRC, name and model are copied only after a successful load.
		_header.crc		= enc.crc;
		_header.name	= enc.name;
		_header.model	= enc.model;
		return true;
	}
}
}
