/*
 * Builds the default channel matrix for one device model and answers lookups and updates against
 * it. The constructor walks per-model tables indexed by _n_model. For each of four fields it
 * creates that model's subgroups, and for each subgroup its channels, each with a monitor entry. A
 * type-specific Init method sets each channel's default config and returns its serialized size,
 * and these sizes add up into subgroup, field and block totals. The other methods turn a
 * three-character id (prefix character plus two digits), a name or a flat index into a [field,
 * subgroup, channel] triple that indexes block.value_cmp. Changes to status or sampling end with
 * UpdateListAdq.
 */
using System;
using System.Globalization;

namespace Taldavo
{
    /// <summary>
    /// Clase que genera una tabla de las subdivisiones de cada subgupo y la referencia del objeto que controla el estado de los canales.
    /// Esta clase genera una estructura de informacion para guardar los nombres de los canales, la cantidad y ademas, los configura.
    /// Además los tamaños de la configuración de cada canal.
    /// Permite la serialización binaria de su configuración y también la deserialización de su informacion binaria.
    /// </summary>
    public partial class valbezaBConfig : System.ICloneable
    {

        #region "Config Matrix"

        /// <summary>
        /// Tipos de canales de cada subgrupo, por modelo.
        /// </summary>
        public readonly string[][][] CONFIG_ID_SUBG = new string[][][] {
            new string[][] {new string [] {TYPE_CH_MIXER_IN,TYPE_CH_COUNT},
                        new string [] {TYPE_CH_LOGICOS,TYPE_CH_PWM},
                        new string [] {TYPE_CH_RS232,TYPE_CH_CAN,TYPE_CH_OBD},
                        new string [] {TYPE_CH_MONITOR,TYPE_CH_PERIPHERICAL,TYPE_CH_EVENTOS,TYPE_CH_DATE,TYPE_CH_SPECIAL,TYPE_CH_ALARM,TYPE_CH_ERRORS,TYPE_CH_SYSTEM}},
            new string[][] {new string [] {TYPE_CH_MIXER_IN,TYPE_CH_COUNT},
                        new string [] {TYPE_CH_LOGICOS,TYPE_CH_PWM},
                        new string [] {TYPE_CH_RS232,TYPE_CH_CAN},
                        new string [] {TYPE_CH_MONITOR,TYPE_CH_PERIPHERICAL,TYPE_CH_EVENTOS,TYPE_CH_SPECIAL,TYPE_CH_ALARM,TYPE_CH_ERRORS,TYPE_CH_SYSTEM,TYPE_CH_PSHIFT}},
            new string[][] { new string [] {TYPE_CH_MIXER_IN,TYPE_CH_COUNT},
                        new string [] {TYPE_CH_LOGICOS,TYPE_CH_PWM},
                        new string [] {TYPE_CH_RS232,TYPE_CH_CAN},
                        new string [] {TYPE_CH_MONITOR,TYPE_CH_PERIPHERICAL,TYPE_CH_EVENTOS,TYPE_CH_DATE,TYPE_CH_SPECIAL,TYPE_CH_ALARM,TYPE_CH_ERRORS}},
            new string[][] { new string [] {TYPE_CH_MIXER_IN,TYPE_CH_COUNT},
                        new string [] {TYPE_CH_LOGICOS,TYPE_CH_PWM},
                        new string [] {TYPE_CH_RS232,TYPE_CH_CAN},
                        new string [] {TYPE_CH_MONITOR,TYPE_CH_PERIPHERICAL,TYPE_CH_EVENTOS,TYPE_CH_DATE,TYPE_CH_SPECIAL,TYPE_CH_ALARM,TYPE_CH_ERRORS,TYPE_CH_SYSTEM,TYPE_CH_PSHIFT}},
            new string[][] { new string [] {TYPE_CH_MIXER_IN,TYPE_CH_COUNT},
                        new string [] {TYPE_CH_LOGICOS,TYPE_CH_PWM},
                        new string [] {TYPE_CH_CAN},
                        new string [] {TYPE_CH_MONITOR,TYPE_CH_PERIPHERICAL,TYPE_CH_EVENTOS,TYPE_CH_DATE,TYPE_CH_SPECIAL,TYPE_CH_ALARM,TYPE_CH_ERRORS,TYPE_CH_MDRIVER}}
        };

        #endregion

        #region "Constructor de la clase valbezaBConfig, al iniciar ya asigna la configuración estandar general un solo canal por tipo. Tambien inicia las cabeceras del archivo binario. Luego permite deserializar la configuración"

        /// <summary>
        /// Constructor de la clase configuración que obtiene desde un packet de String en este caso desde el archivo *.bin de configuración.
        /// </summary>
        public valbezaBConfig(valbezaDevice.DevCodes n_model)
        {
            // Out-of-range model codes fall back to TALDAVO_NG, so every later table lookup
            // indexed by _n_model stays within the per-model arrays.
            if(n_model >= valbezaDevice.DevCodes.CANT) n_model = valbezaDevice.DevCodes.TALDAVO_NG;
            if (n_model < valbezaDevice.DevCodes.TALDAVO_NG) n_model = valbezaDevice.DevCodes.TALDAVO_NG;

            // _n_ch starts at zero and grows by each subgroup's channel count inside the loop, so
            // n_channel ends up as the total channel count for the model.
            _exception = null;
            _n_ch = 0;
            _n_model = (int)n_model;

            _header.model = valbezaDef.SUPPORT_MODELS_NAME[_n_model];
            _header.name = "Default";
            // InvariantCulture makes the firmware number format with a dot as the decimal
            // separator whatever the machine's locale is, so the header string does not depend on
            // the host settings.
            _header.firmware = Convert.ToString(valbezaDef.SUPPORT_MODELS_FIRMWARE[_n_model][1],CultureInfo.InvariantCulture.NumberFormat); //Adquirir la ultimo firmaware obtenido valbezaDef.SUPPORT_MODELS_FIRMWARE[_n_model][1]
            _header.crc = 0;

            _calendar = new CHCalendarMon();
            _canbus = new CHCANBusMon();
            // The CAN monitor starts with an 8-byte data buffer and status 255, the value that
            // GetCANBusMonitor reads as "no frame pending".
            _canbus.data = new byte[8];
            _canbus.status = 255;
            _listadq = new ListCHAdq();

            // The block always has four fields, and each field holds the subgroups that
            // CANT_CONFIG_SUBG lists for this model.
            block.ID_Block = "CONFIG";
            block.n_campos = 4;
            block.id_cmp = new string[block.n_campos];
            block.name_cmp = new string[block.n_campos];
            block.tam_cmp = new uint[block.n_campos];
            block.value_cmp = new GroupCH[block.n_campos];

            block.tam_block = 1; //Las estructuras empiezan con 1 byte adicional.

            // After the fixed part of this loop, tam_block is 1 + 4×29 = 117, and each field's
            // tam_cmp is then added to it at the end of that field's pass.
            for (int xx = 0; xx < 4; xx++) //Cuatro campos
            {
                block.tam_block += 29; // cada campo ocupa 29 bytes.

                block.id_cmp[xx] = CONFIG_ID_CMP[xx];
                block.name_cmp[xx] = CONFIG_NAME_CMP[xx];
                // Each field's size starts at 1 and then grows by the full size of every subgroup
                // in the field.
                block.tam_cmp[xx] = 1;

                // CONFIG_ID_SUBG, CONFIG_NAME_SUBG, CONFIG_NCH_SUBG and CONFIG_IDCH_SUBG must have
                // at least CANT_CONFIG_SUBG[model][field] entries for each field, or the inner
                // loop indexes past their end.
                block.value_cmp[xx].n_subg = CANT_CONFIG_SUBG[_n_model][xx];
                block.value_cmp[xx].str = new SubGroupCH[CANT_CONFIG_SUBG[_n_model][xx]];

                // One SubGroupCH is reused for every subgroup of the field, but it gets new
                // lst_chn and monitor arrays on each pass before it is stored.
                SubGroupCH structch = new SubGroupCH();

                //Por cada campo hay una cantidad x de subcampos
                for (int yy = 0; yy < CANT_CONFIG_SUBG[_n_model][xx]; yy++)
                {
                    structch.id = CONFIG_ID_SUBG[_n_model][xx][yy];
                    structch.name = CONFIG_NAME_SUBG[_n_model][xx][yy];
                    structch.tam = 1;
                    structch.n_ch = CONFIG_NCH_SUBG[_n_model][xx][yy];

                    // Every channel of every subgroup counts toward the total, whether or not it
                    // ends up configured or active.
                    _n_ch += structch.n_ch;
                    structch.lst_chn = new Channel[structch.n_ch];
                    structch.monitor = new ChMonitor[structch.n_ch];

                    // CHcurrent and CHMcurrent are reused for every channel of the subgroup, so
                    // each field below is reset on every pass so that values do not carry over
                    // from the previous channel.
                    Channel CHcurrent = new Channel();
                    ChMonitor CHMcurrent = new ChMonitor();
                    for (int zz = 0; zz < structch.n_ch; zz++)
                    {
                        // The id is the subgroup's prefix character followed by the index padded
                        // to two digits. For example, a prefix T and zz = 9 give "T09".
                        CHcurrent.id = CONFIG_IDCH_SUBG[_n_model][xx][yy] + zz.ToString("00");
                        CHcurrent.name = "";
                        CHcurrent.unidad = "";
                       
                        // The first row of CH_PREDEF_NAME for this model whose id matches supplies
                        // the name and the unit. When no row matches, both stay empty, and that
                        // keeps the channel at status 0 unless its type's case sets the status
                        // itself.
                        for (int k = 0; k < CH_PREDEF_NAME[_n_model].Length; k++)
                        {
                            if (CH_PREDEF_NAME[_n_model][k][0] == CHcurrent.id)
                            {
                                CHcurrent.name = CH_PREDEF_NAME[_n_model][k][1];
                                CHcurrent.unidad = CH_PREDEF_NAME[_n_model][k][2];
                                break;
                            }
                        }
                        CHcurrent.pin = "";
                        // CH_PIN_NAME is one table for all models, not indexed by _n_model. A
                        // channel with no matching row keeps an empty pin.
                        for (int k = 0; k < CH_PIN_NAME.Length; k++)
                        {
                            if (CH_PIN_NAME[k][0] == CHcurrent.id)
                            {
                                CHcurrent.pin = CH_PIN_NAME[k][1];
                                break;
                            }
                        }
                        CHcurrent.f_muestreo = 0;
                        CHcurrent.status = 0;
                        CHcurrent.sts_cfg = false;
                        CHcurrent.ch_cfg = null;
                        CHcurrent.config = null;
                        CHcurrent.tam = 0;

                        CHMcurrent.status = false;
                        CHMcurrent.mode = 0;
                        CHMcurrent.value = 0;
                        CHMcurrent.value_real = 0;
                        CHMcurrent.time = 0;
                        //No puede ser un caso de default o iva a generar error, completar con todos los casos para cada uno.
                    
                        switch (CONFIG_ID_SUBG[_n_model][xx][yy])
                        {

                            // A subgroup type with no case here keeps ch_cfg null, tam 0, sts_cfg
                            // false and monitor mode 0. Mixer inputs are marked configured at
                            // once, with monitor mode 2.
                            case TYPE_CH_MIXER_IN:
                                CHMixerIN CHMDATA = new CHMixerIN();
                                
                                // InitMixerIN returns 2×8+3 = 19 for the default two-point table,
                                // so this channel adds 31+19 = 50 bytes to its subgroup.
                                CHcurrent.tam = InitMixerIN(CHcurrent.id, ref CHMDATA);
                                CHcurrent.ch_cfg = CHMDATA;
                                CHcurrent.sts_cfg = true;
                                CHMcurrent.mode = 2;
                                break;

                            case TYPE_CH_COUNT:
                                CHPulseIN CHCDATA = new CHPulseIN();

                                CHcurrent.tam = InitPulseIN(CHcurrent.id, ref CHCDATA);
                                CHcurrent.ch_cfg =  CHCDATA;
                                CHcurrent.sts_cfg = true;
                                break;

                            // Logic and PWM outputs leave sts_cfg false, so ChangeStatus refuses
                            // to activate them until they are configured elsewhere.
                            case TYPE_CH_LOGICOS:
                                CHOutLog CHOLData = new CHOutLog();
                                CHcurrent.tam = InitLogicOut(CHcurrent.id, ref CHOLData);
                                CHcurrent.ch_cfg = CHOLData;
                                break;

                            case TYPE_CH_PWM:
                                CHOutPWM CHOWData = new CHOutPWM();
                                CHcurrent.tam = InitPWMOut(CHcurrent.id, ref CHOWData);
                                CHcurrent.ch_cfg = CHOWData;
                                break;

                            case TYPE_CH_RS232:
                                CHRS232 CHR232DATA = new CHRS232();
                                // sts_cfg is passed by ref so that the Init method decides it. For
                                // RS232 it ends true in both branches. The size is 7 for the
                                // master channel and 3 for the others.
                                CHcurrent.tam = InitRS232(CHcurrent.id, ref CHR232DATA, ref CHcurrent.sts_cfg);
                                CHcurrent.ch_cfg = CHR232DATA;
                                break;

                            case TYPE_CH_CAN:
                                CHCANBus CHCANDATA = new CHCANBus();
                                CHcurrent.tam = InitCAN(CHcurrent.id, ref CHCANDATA, ref CHcurrent.sts_cfg);
                                CHcurrent.ch_cfg = CHCANDATA;
                                // Only a CAN channel whose Init gave type 'C' gets monitor mode 1,
                                // and every other CAN channel stays at 0.
                                if (CHCANDATA.type == 'C') CHMcurrent.mode = 1;
                                break;

                            case TYPE_CH_OBD:
                                CHOBD2 CHOBDDATA = new CHOBD2();
                                // InitODB returns 38 for channel 00 and 16 for the others, and
                                // leaves sts_cfg false in both cases.
                                CHcurrent.tam = InitODB(CHcurrent.id, ref CHOBDDATA, ref CHcurrent.sts_cfg);
                                CHcurrent.ch_cfg = CHOBDDATA;
                                break;

                            /* Los canales de monitoreo nunca van a tener configuración.*/

                            case TYPE_CH_MONITOR:
                                // Monitor channels carry an empty config tagged with their id and
                                // tam 0. They are configured and active from the start, even
                                // without a name.
                                CHcurrent.ch_cfg = new CHEmpty() { ch_id = CHcurrent.id };
                                CHcurrent.sts_cfg = true;
                                CHcurrent.status = 1;
                                break;

                            case TYPE_CH_PERIPHERICAL:
                                CHPeripherical CHPDATA = new CHPeripherical();
                                // Peripheral channels are active from creation whatever InitPer
                                // returns, and they use monitor mode 2 like mixer inputs.
                                CHcurrent.tam = InitPer(CHcurrent.id, ref CHPDATA);
                                CHcurrent.ch_cfg = CHPDATA;
                                CHcurrent.sts_cfg = true;
                                CHcurrent.status = 1;
                                CHMcurrent.mode = 2;
                                break;

                            // Every event channel except the scoring channel gets monitor mode 1.
                            case TYPE_CH_EVENTOS:;
                                CHEvent CHEDATA = new CHEvent();
                                CHcurrent.tam = InitEvents(CHcurrent.id, ref CHEDATA, ref CHcurrent.sts_cfg);
                                CHcurrent.ch_cfg = CHEDATA;
                                if (CHcurrent.id != ID_CH_SCORING) CHMcurrent.mode = 1;
                                break;

                            case TYPE_CH_DATE:
                                CHCalendar CHCDATA2 = new CHCalendar();
                                CHcurrent.tam = InitDate(CHcurrent.id, ref CHCDATA2);
                                CHcurrent.ch_cfg = CHCDATA2;
                                break;
                            case TYPE_CH_SPECIAL:
                                CHSpecial CHSDATA = new CHSpecial();
                                // InitSpecial decides sts_cfg through the ref parameter. The
                                // monitor mode is then chosen from the model and the channel id,
                                // as follows.
                                CHcurrent.tam = InitSpecial(CHcurrent.id, ref CHSDATA, ref CHcurrent.sts_cfg);
                                CHcurrent.ch_cfg = CHSDATA;
                                // The DIAGNOSTICO_AMF model, where S12, S13 and S14 used monitor
                                // mode 1, is not among the DevCodes models (UNK, never matched).
                                // For NG, only the init-oper channel does.
                                if (_n_model == (int)valbezaDevice.DevCodes.UNK)
                                {
                                    if (CHcurrent.id == "S14") //Frecuencia de Impulso Salida
                                    {
                                        CHMcurrent.mode = 1;
                                    } else if (CHcurrent.id == "S12") //Counter Mecanica Forward Neutro y Reverse
                                    {
                                        CHMcurrent.mode = 1;
                                    } else if (CHcurrent.id == "S13") //Angulo Pedal Acelerador
                                    {
                                        CHMcurrent.mode = 1;
                                    } 
                                } else if( _n_model == (int)valbezaDevice.DevCodes.TALDAVO_NG &&  CHcurrent.id == ID_CH_INIT_OPER)
                                {
                                    CHMcurrent.mode = 1;
                                }
                                break;

                            case TYPE_CH_ALARM:
                                CHAlarm CHADATA = new CHAlarm();
                                CHcurrent.tam = InitAlarms(CHcurrent.id, ref CHADATA);
                                CHcurrent.ch_cfg = CHADATA;
                                // Alarm channels always use monitor mode 1 and keep sts_cfg false,
                                // since InitAlarms does not receive the flag.
                                CHMcurrent.mode = 1;
                                break;

                            case TYPE_CH_ERRORS:
                                CHErrores CHEADATA = new CHErrores();
                                CHcurrent.tam = InitErros(CHcurrent.id, ref CHEADATA, ref CHcurrent.sts_cfg);
                                CHcurrent.ch_cfg = CHEADATA;
                                break;

                            case TYPE_CH_SYSTEM:
                                CHSystem CHSYSDATA = new CHSystem();
                                // InitSystem gives 111 bytes for channel 00, which holds the gear
                                // table, and 6 bytes for the others. Only the others come back
                                // configured.
                                CHcurrent.tam = InitSystem(CHcurrent.id, ref CHSYSDATA, ref CHcurrent.sts_cfg);
                                CHcurrent.ch_cfg = CHSYSDATA;
                                break;

                            case TYPE_CH_PSHIFT:
                                CHPShift CHSHFDATA = new CHPShift();
                                CHcurrent.tam = InitPShift(CHcurrent.id, ref CHSHFDATA, ref CHcurrent.sts_cfg);
                                CHcurrent.ch_cfg = CHSHFDATA;
                                break;

                            case TYPE_CH_MDRIVER:
                                CHMotoDriver CHMOTDATA = new CHMotoDriver();
                                CHcurrent.tam = InitMDriver(CHcurrent.id, ref CHMOTDATA, ref CHcurrent.sts_cfg);
                                CHcurrent.ch_cfg = CHMOTDATA;
                                // Motor-driver channel indices 8–12 and 18–22 and the control
                                // channel get monitor mode 1. AutoSetNameCH then overwrites any
                                // predefined name for those same index ranges, and it does so only
                                // when the id starts with T.
                                if (CHcurrent.id == ID_CH_MDRV_CTRL) CHMcurrent.mode = 1;
                                else if (zz >= 8 && zz < 13) CHMcurrent.mode = 1;
                                else if (zz >= 18 && zz < 23) CHMcurrent.mode = 1;
                                AutoSetNameCH(ref CHcurrent);
                                break;
                        }
                        // This only ever raises the status to 1. Channels whose case already set
                        // status 1, such as the monitor channels, keep it even with an empty name.
                        if (CHcurrent.name != "" && CHcurrent.sts_cfg) CHcurrent.status = 1; //Dispositivo configurado con Nombre
                       
                        structch.lst_chn[zz] = CHcurrent;
                        structch.monitor[zz] = CHMcurrent;
                        // Each channel adds a fixed 31 bytes plus its own config size. The cast to
                        // ushort wraps if a subgroup ever passes 65535 bytes.
                        structch.tam += (ushort)(31 + CHcurrent.tam);
                    }
                    block.value_cmp[xx].str[yy] = structch;
                    block.tam_cmp[xx] += structch.tam;

                }
                block.tam_block += block.tam_cmp[xx];
            }
            
            // Runs once the whole matrix exists, so the acquisition list is built from the final
            // statuses. The same call follows every later status or sampling change.
            UpdateListAdq();
        }

        /// <summary>
        /// Reads the two digits after a leading T as a number. T08 becomes "DrvCtrlMan 1", T12
        /// becomes "DrvCtrlMan 5" and T18 becomes "DrvSource 1", and any other index keeps its
        /// name. Convert.ToInt16 throws FormatException if those two characters are not digits.
        /// </summary>
        private void AutoSetNameCH(ref Channel cinfo)
        {
            if (cinfo.id.Substring(0, 1) == "T") //Conf de control de motor
            {
                int n_ch = Convert.ToInt16(cinfo.id.Substring(1, 2));
                if (n_ch >= 8 && n_ch < 13) //MANUAL_CTRL
                {
                    int n_mch = n_ch - 8;
                    n_mch++;
                    cinfo.name = "DrvCtrlMan " + n_mch;
                }
                else if (n_ch >= 18 && n_ch < 23)
                {
                    int n_mch = n_ch - 18;
                    n_mch++;
                    cinfo.name = "DrvSource " + n_mch;
                }
            }
        }

        #endregion

        public byte n_channel { get { return _n_ch;} }

        #region "Metodos para obeterner canales de la configuración"

        /// <summary>
        /// Turns a flat channel index into a triple by adding subgroup counts in matrix order. For
        /// example, with counts 4 and 2 in field 0, nch = 5 fails after the first subgroup (5 &lt;
        /// 4 is false) and matches the second (5 &lt; 6), giving [0,1,5−4] = [0,1,1]. An index at
        /// or past the total returns false and leaves ofch unchanged.
        /// </summary>
        bool GetCH_Ids(int nch, ref int[] ofch)
        {
            int nch_act = 0;

            for (int xx = 0; xx < 4; xx++) //Cuatro campos CONFIG,AUX,FREQ,MONITOR
            {
                for (int yy = 0; yy < (int)CANT_CONFIG_SUBG[_n_model][xx]; yy++) //Por cada campo hay una cantidad x de subcampos
                {
                    nch_act += (int)CONFIG_NCH_SUBG[_n_model][xx][yy];
                    if (nch < nch_act)
                    {
                        ofch = new int[3];
                        ofch[0] = xx;
                        ofch[1] = yy;
                        ofch[2] = nch - (nch_act - (int)CONFIG_NCH_SUBG[_n_model][xx][yy]);
                        return true;

                    }
                }
            }

            return false;
        }

        /// <summary>
        /// Works the other way from the int overload. It gives a channel's flat offset for any
        /// model and firmware without an instance, and leaves out subgroups that older firmware
        /// lacks. It does not clamp the model: a code outside the supported range returns false.
        /// ofch is reset only after these checks pass.
        /// </summary>
        public static bool GetCH_nch(string id, ref int ofch, int model, float firm)
        {
            if (id == null) return false;
            if (id.Length != 3) return false;

            if (model >= (int)valbezaDevice.DevCodes.CANT) return false;
            if (model < (int)valbezaDevice.DevCodes.TALDAVO_NG) return false;

            ofch = 0;

            for (int xx = 0; xx < 4; xx++) //Cuatro campos CONFIG,AUX,FREQ,MONITOR
            {
                for (int yy = 0; yy < (int)CANT_CONFIG_SUBG[model][xx]; yy++) //Por cada campo hay una cantidad x de subcampos
                {
                    // On TALDAVO_NG firmware below 7.0, the OBD2 subgroup (field 2, subgroup 2) is
                    // left out of the offset.
                    if (xx == 2 && yy == 2 && model == (int)valbezaDevice.DevCodes.TALDAVO_NG && firm < 7.0f ) continue; //Omitir para las conf viejas el canal OBD2, se le reduce la cantidad.
                    // On TALDAVO_NG this skips field 3 subgroup 7 when firmware is below 5.4, or
                    // from 7.0 up to but not including 7.2. A skipped subgroup neither matches the
                    // id nor adds to the offset.
                    if(xx == 3 && yy == 7 && model == (int)valbezaDevice.DevCodes.TALDAVO_NG && 
                        ((firm < 5.4f && firm < 6.0f)
                        || (firm >= 7.0f && firm < 7.2f ))) continue; //Omitir para las conf viejas el canal de errores TALDAVO

                    // The first subgroup whose prefix matches decides the result. An index at or
                    // past its count returns false at once, with no search of later subgroups.
                    // Every earlier subgroup that was not skipped adds its full count to ofch.
                    if (id[0] == (char)CONFIG_IDCH_SUBG[model][xx][yy])
                    {
                        // Convert.ToInt16 throws FormatException when the last two characters are
                        // not digits, rather than returning false.
                        int zz = Convert.ToInt16(id.Substring(1,2));
                        if (zz < (int)CONFIG_NCH_SUBG[model][xx][yy])
                        {
                            ofch += zz;
                            return true;
                        } else return false; //Chequear numero incorrecto de canal

                    } else ofch += (int)CONFIG_NCH_SUBG[model][xx][yy];
                }
            }
            return false;
        }

        /// <summary>
        /// Same prefix search as GetCH_nch but for this instance's model with no firmware skipping.
        /// It returns the triple that the setters below use to index block.value_cmp. ofch is only
        /// assigned on success.
        /// </summary>
        public bool GetCH_Ids(string id, ref int[] ofch)
        {
            if (id == null) return false;
            if (id.Length != 3) return false;

            for (int xx = 0; xx < 4; xx++) //Cuatro campos CONFIG,AUX,FREQ,MONITOR
            {
                for (int yy = 0; yy < (int)CANT_CONFIG_SUBG[_n_model][xx]; yy++) //Por cada campo hay una cantidad x de subcampos
                {
                    if (id[0] == (char)CONFIG_IDCH_SUBG[_n_model][xx][yy])
                    {
                        int zz = Convert.ToInt16(id.Substring(1, 2));
                        if (zz < (int)CONFIG_NCH_SUBG[_n_model][xx][yy])
                        {
                            ofch = new int[3];
                            ofch[0] = xx;
                            ofch[1] = yy;
                            ofch[2] = zz;
                            return true;

                        } else return false; //Chequear numero incorrecto de canal

                    }
                }
            }
            return false;
        }

        /// <summary>
        /// Returns the first channel in field, subgroup and channel order whose name matches
        /// exactly. Empty or null names are rejected up front, so unnamed channels are never found
        /// this way.
        /// </summary>
        bool GetCH_IdsName(string name, ref int[] ofch)
        {

            if (name == null) return false;
            if (name.Length < 1) return false;

            for (int xx = 0; xx < 4; xx++) //Cuatro campos CONFIG,AUX,FREQ,MONITOR
            {
                for (int yy = 0; yy < (int)CANT_CONFIG_SUBG[_n_model][xx]; yy++) //Por cada campo hay una cantidad x de subcampos
                {
                    for (int zz = 0; zz < (int)CONFIG_NCH_SUBG[_n_model][xx][yy]; zz++)
                    {
                        if (block.value_cmp[xx].str[yy].lst_chn[zz].name == name)
                        {
                            ofch = new int[3];
                            ofch[0] = xx;
                            ofch[1] = yy;
                            ofch[2] = zz;
                            return true;
                        }
                    }
                }
            }
            return false;

        }

        /// <summary>
        /// Gives the channel count of the first subgroup of that type in the current model. Alarm
        /// subgroups answer with CONFIG_CANT_ALARMS for the model instead. A type the model lacks
        /// gives 0.
        /// </summary>
        public byte GetCantCh(string tipo)
        {
            for (int xx = 0; xx < 4; xx++) //Cuatro campos CONFIG,AUX,FREQ,MONITOR
            {
                for (int yy = 0; yy < (int)CANT_CONFIG_SUBG[_n_model][xx]; yy++) //Por cada campo hay una cantidad x de subcampos
                {
                    if (CONFIG_ID_SUBG[_n_model][xx][yy] == tipo)
                    {
                        if (tipo == TYPE_CH_ALARM) return CONFIG_CANT_ALARMS[_n_model];
                        return (byte) CONFIG_NCH_SUBG[_n_model][xx][yy];
                    }
                }
            }

            return 0;
        }

        public byte GetCantChDiagGral()
        {
            return 8;
        }

        /// <summary>
        /// The type's position in LIST_TYPE_EVT_CH selects the count in this model's row of
        /// CONFIG_CANT_EVENTS_TYPE, and an unlisted type gives 0.
        /// </summary>
        public byte GetCantEventsCh(string tipo)
        {
            for (int xx = 0; xx < LIST_TYPE_EVT_CH.Length; xx++) //6 Counters
            {
                if (LIST_TYPE_EVT_CH[xx] == tipo)
                {
                    return CONFIG_CANT_EVENTS_TYPE[_n_model][xx];
                }
            }
            return 0;
        }

        /// <summary>
        /// Unlike the event counts, the PShift, motor-driver, CAN and OBD2 counts below come from
        /// single rows shared by all models.
        /// </summary>
        public byte GetCantPShiftCh(string tipo)
        {
            for (int xx = 0; xx < LIST_TYPE_SHF_CH.Length; xx++) //6 Counters and 3 vars
            {
                if (LIST_TYPE_SHF_CH[xx] == tipo)
                {
                    return CONFIG_CANT_SHF_TYPE[xx];
                }
            }
            return 0;
        }

        public byte GetCantMDriverCh(string tipo)
        {
            for (int xx = 0; xx < LIST_TYPE_MDRV_CH.Length; xx++) //6 Counters and 3 vars
            {
                if (LIST_TYPE_MDRV_CH[xx] == tipo)
                {
                    return CONFIG_CANT_MDRV_TYPE[xx];
                }
            }
            return 0;
        }

        public byte GetCantCANCh(string tipo)
        {
            for (int xx = 0; xx < LIST_TYPE_CAN_CH.Length; xx++) //6 Counters
            {
                if (LIST_TYPE_CAN_CH[xx] == tipo)
                {
                    return CONFIG_CANT_CAN_TYPE[xx];
                }
            }
            return 0;
        }

        public byte GetCantOBD2Ch(string tipo)
        {
            for (int xx = 0; xx < LIST_TYPE_OBD_CH.Length; xx++) //1
            {
                if (LIST_TYPE_OBD_CH[xx] == tipo)
                {
                    return CONFIG_CANT_OBD_TYPE[xx];
                }
            }
            return 0;
        }
        #endregion

        #region "Metodos para leer y escribir en la config matrix"
        /// <summary>
        /// Uses the same search and index check as the string GetCH_Ids but returns only whether
        /// the id exists, with the same FormatException on non-digit indices.
        /// </summary>
        bool CheckCH_Exists(string id)
        {
            if (id == null) return false;
            if (id.Length != 3) return false;

            for (int xx = 0; xx < 4; xx++) //Cuatro campos CONFIG,AUX,FREQ,MONITOR
            {
                for (int yy = 0; yy < (int)CANT_CONFIG_SUBG[_n_model][xx]; yy++) //Por cada campo hay una cantidad x de subcampos
                {
                    if (id[0] == (char)CONFIG_IDCH_SUBG[_n_model][xx][yy])
                    {
                        int zz = Convert.ToInt16(id.Substring(1, 2));
                        if (zz < (int)CONFIG_NCH_SUBG[_n_model][xx][yy])
                        {
                            return true;
                        } else return false; //Chequear numero incorrecto de canal

                    }
                }
            }
            return false;
        }

        /// <summary>
        /// Returns true when no other channel already uses the name. Unnamed channels and the
        /// channel with the given id are skipped, so saving a channel under its current name
        /// passes. A null or empty name returns false.
        /// </summary>
        public bool CheckNameCH(string id, string name)
        {
            if (name == null) return false;
            if (name == "") return false;

            //Si hay más de un caso..
            for (int xx = 0; xx < 4; xx++) //Cuatro campos CONFIG,AUX,FREQ,MONITOR
            {
                for (int yy = 0; yy < (int)CANT_CONFIG_SUBG[_n_model][xx]; yy++) //Por cada campo hay una cantidad x de subcampos
                {
                    for (int zz = 0; zz < (int)CONFIG_NCH_SUBG[_n_model][xx][yy]; zz++)
                    {
                        if (block.value_cmp[xx].str[yy].lst_chn[zz].name == "" || block.value_cmp[xx].str[yy].lst_chn[zz].id == id) continue;
                        if (block.value_cmp[xx].str[yy].lst_chn[zz].name == name) return false;
                    }
                }
            }
            return true;
        }

        /// <summary>
        /// Clears value, real value, time and status of every monitor entry but keeps each entry's
        /// mode from the constructor. It also resets the monitor time and the calendar, stamping
        /// the calendar with the current local time.
        /// </summary>
        public void InitMonitorCH()
        {
            for (int xx = 0; xx < 4; xx++) //Cuatro campos CONFIG,AUX,FREQ,MONITOR
            {
                for (int yy = 0; yy < (int)CANT_CONFIG_SUBG[_n_model][xx]; yy++) //Por cada campo hay una cantidad x de subcampos
                {
                    for (int zz = 0; zz < (int)CONFIG_NCH_SUBG[_n_model][xx][yy]; zz++)
                    {
                        block.value_cmp[xx].str[yy].monitor[zz].value = 0.0f;
                        block.value_cmp[xx].str[yy].monitor[zz].value_real = 0.0f;
                        block.value_cmp[xx].str[yy].monitor[zz].time = 0;
                        block.value_cmp[xx].str[yy].monitor[zz].status = false;
                    }
                }
            }
            _time_mon = 0;
            _calendar.avail_time = 0;
            _calendar.time_set = 0;
            _calendar.value = 0;
            _calendar.fecha = DateTime.Now;

        }

        /// <summary>
        /// Marks the channel's monitor entry as holding data. It reads the entry, changes it and
        /// stores it back at the same triple. An unknown id returns false and changes nothing.
        /// </summary>
        public bool SetValuesCH(string id, float value, float value_real, uint time)
        {
            int[] offch = null;
            if (!GetCH_Ids(id, ref offch)) return false;

            ChMonitor temp = block.value_cmp[offch[0]].str[offch[1]].monitor[offch[2]];
            
            temp.status = true;
            temp.value_real = value_real;
            temp.value = value;
            temp.time = time;
            
            block.value_cmp[offch[0]].str[offch[1]].monitor[offch[2]] = temp;

            return true;
        }

        /// <summary>
        /// Overwrites the single CAN monitor slot. The stored data is the caller's array itself, so
        /// later changes to that array show up here.
        /// </summary>
        public void SetValueCanBus(uint time, byte status, uint id, byte len, byte[] data)
        {
            _canbus.time = time;
            _canbus.status = status;
            _canbus.id = id;
            _canbus.len = len;
            _canbus.data = data;
        }

        public void SetValueCalendar(DateTime date, byte dvalue, ushort dtset, ushort dtavail)
        {
            _calendar.fecha = date;
            _calendar.value = dvalue;
            _calendar.time_set = dtset;
            _calendar.avail_time = dtavail;
        }

        /// <summary>
        /// infoc always receives the calendar values. The return value is the date channel's
        /// sts_mon, or false when GetInfoCH cannot find that channel.
        /// </summary>
        public bool GetCalendarStatus(ref CHCalendarMon infoc)
        {
            infoc = _calendar;
            ChannelInfo info = new ChannelInfo();
            if (!GetInfoCH(ID_CH_DATE, ref info)) return false;

            return info.sts_mon;

        }

        /// <summary>
        /// Each frame is reported once. A status other than 255 returns true and is then set back
        /// to 255, so the next call returns false until SetValueCanBus runs again. infomon is
        /// filled even when the result is false.
        /// </summary>
        public bool GetCANBusMonitor(ref CHCANBusMon infomon)
        {
            infomon = _canbus;
            if (_canbus.status == 255) return false;
            _canbus.status = 255;
            return true;
        }

        public bool ClearValuesCH(string id)
        {
            int[] offch = null;
            if (!GetCH_Ids(id, ref offch)) return false;

            ChMonitor temp = block.value_cmp[offch[0]].str[offch[1]].monitor[offch[2]];

            temp.status = false;
            temp.value_real = 0.0f;
            temp.value = 0.0f;
            temp.time = 0;

            block.value_cmp[offch[0]].str[offch[1]].monitor[offch[2]] = temp;

            return true;
        }

        /// <summary>
        /// Units of 7 or more characters are cut to their first 6. For example, "kPa/sec" becomes
        /// "kPa/se". A null unit is stored as empty.
        /// </summary>
        public bool ChangeUnidad(string id, string unidad)
        {
            int[] offch = null;
            if (!GetCH_Ids(id, ref offch)) return false;
            if (unidad == null) unidad = "";

            if(unidad.Length >= 7) unidad = unidad.Substring(0, 6);
            block.value_cmp[offch[0]].str[offch[1]].lst_chn[offch[2]].unidad = unidad;

            return true;
        }

        /// <summary>
        /// Names of 15 or more characters are cut to 14 before the duplicate check. A duplicate
        /// name returns false and leaves the old name in place. An empty name first sets the status
        /// to 0, which also rebuilds the acquisition list, and then clears the name.
        /// </summary>
        public bool ChangeName(string id, string name)
        {
            int[] offch = null;
            if (!GetCH_Ids(id, ref offch)) return false;
            if (name == null) name = "";

            if (name.Length >= 15) name = name.Substring(0, 14);

            if (name != "")
            {
                if (!CheckNameCH(id,name)) return false;
            }
            else UpdateStatusCh(offch, 0);

            block.value_cmp[offch[0]].str[offch[1]].lst_chn[offch[2]].name = name;

            return true;
        }

        /// <summary>
        /// Rebuilds the acquisition list only when the stored status actually changes, so setting
        /// the same status again costs nothing.
        /// </summary>
        void UpdateStatusCh(int[] offch, byte sts)
        {

            //Si el canal cambia su estatus, debe cambiar el estado de la lista de canales para actualizar el campo Frecuencia.
            if (block.value_cmp[offch[0]].str[offch[1]].lst_chn[offch[2]].status != sts)
            {
                block.value_cmp[offch[0]].str[offch[1]].lst_chn[offch[2]].status = sts;
                UpdateListAdq();
            }

        }

        /// <summary>
        /// Changing the status requires a configured channel with a name, and without both it
        /// returns false. True maps to 1 and false to 0.
        /// </summary>
        public bool ChangeStatus(string id, bool sts)
        {
            int[] offch = null;
            if (!GetCH_Ids(id, ref offch)) return false;

            //Si el canal no fue configurado no poner en diente de funcionamiento.
            if (!block.value_cmp[offch[0]].str[offch[1]].lst_chn[offch[2]].sts_cfg) return false;
            //Si no se le asignó un nombre no poner en diente
            if (block.value_cmp[offch[0]].str[offch[1]].lst_chn[offch[2]].name == "") return false;

            byte txsts = 0;

            if (sts) txsts = 1;

            UpdateStatusCh(offch, txsts);

            return true;
        }

        /// <summary>
        /// Accepts only rates that appear exactly in ADQ_SAMPLING, with no rounding to the nearest
        /// allowed value.
        /// </summary>
        bool CheckSampling(ushort sampling)
        {
            for( int xx=0; xx < ADQ_SAMPLING.Length; xx++)
            {
                if (sampling == ADQ_SAMPLING[xx]) return true;
            }
            return false;
        }

        /// <summary>
        /// The id is checked before the rate. A successful call always rebuilds the acquisition
        /// list, even when the rate is unchanged.
        /// </summary>
        public bool ChangeChSampling(string id, ushort sampling)
        {
            int[] offch = null;
            if (!GetCH_Ids(id, ref offch)) return false;

            if(!CheckSampling(sampling)) return false;

            block.value_cmp[offch[0]].str[offch[1]].lst_chn[offch[2]].f_muestreo = sampling;
            UpdateListAdq();
            return true;

        }

        #endregion

        #region "Metodos particulares de configuración para cada canal, único para cada uno de ellos"

        /// <summary>
        /// The default table maps 0→0 and 5→5, so the input passes through unchanged. The size
        /// counts 8 bytes per point (two floats) plus 3, which gives 19 here.
        /// </summary>
        ushort InitMixerIN(string id, ref CHMixerIN cnf)
        {
            cnf.ch_id = id;
            cnf.mode = 'L'; // Modo relativo (Linear function) o Modo Ratio (Ratio function)
            cnf.resistor = 0;// NO USADO, DESTINADA OBTENER TEMPERATURA CON Rt EXTERNA
            cnf.polaridad = 0; // NO USADO, DESTINADA OBTENER TEMPERATURA CON Rt EXTERNA
            cnf.n_tabla = 2; //2 Standar de 0 a 5v
            cnf.tabla = new float[cnf.n_tabla][];
            for (int x = 0; x < cnf.n_tabla; x++)
            {
                cnf.tabla[x] = new float[2];
            }
            cnf.tabla[0][0] = 0;
            cnf.tabla[0][1] = 0;
            cnf.tabla[1][0] = 5;
            cnf.tabla[1][1] = 5;

            return (ushort)(cnf.n_tabla*8+3);
        
        }

        /// <summary>
        /// Returns a fixed size of 5 whatever config values are set.
        /// </summary>
        ushort InitPulseIN(string id, ref CHPulseIN cnf)
        {
            cnf.ch_id = id;
            cnf.type = 'L'; //Tipo Linear o con Cadencia

            cnf.diametro = 0;

            cnf.polarity = 0; //Polaridad +12V o -12V (Activo Alto o Bajo).
            cnf.pvuelta = 1;  // Defecto de fabrica para el sensor de TM
            return 5;
        }

        ushort InitLogicOut(string id, ref CHOutLog cnf)
        {
            cnf.ch_id = id;
            cnf.ch_ref = "";
            cnf.polarity = 0; //Polaridad +12V o -12V (Activo Alto o Bajo).
            return 5;
        }

        ushort InitPWMOut(string id, ref CHOutPWM cnf)
        {   //[(VOut + SUMA)/DIV]*MULT + FREC(Offset)// Debian estar en 900 para calcular min <1, si es 1900 ó 1500. Es el valor del cerear el PWM.

            cnf.ch_id = id;
            cnf.polarity = 0; //Polaridad +12V o -12V (Activo Alto o Bajo).
            cnf.ch_active = "";
            cnf.value_in = 0;
            cnf.type_comp = '='; // > OR <
            cnf.ch_duty = "";
            cnf.adder = 0;
            cnf.divisor = 1;
            cnf.multiplier = 0;
            cnf.frecuency = 0;
            cnf.type = 0;  // 0 = PWM, 1 or 2 = DRV

            // TALDAVO_NG PWM configs take one byte more than those of other models, 23 against 22.
            if (_n_model == (int)valbezaDevice.DevCodes.TALDAVO_NG) return 23;
            return 22;
        }

        /// <summary>
        /// Only the master id gets the 'M' type, with the last and fastest entry of RS232_BPS,
        /// which gives 4+3 = 7 bytes. Every other id becomes 'C' with no config, which gives 3
        /// bytes.
        /// </summary>
        ushort InitRS232(string id, ref CHRS232 cnf, ref bool sts_cnf)
        {
            cnf.ch_id = id;

            sts_cnf = false;
            if(id == ID_CH_RS232_MASTER) //Crear el Canal Master en la configuración matriz por defecto al resetear.
            {
                cnf.type = 'M';
                CHRS232_Master cnfrx = new CHRS232_Master();
                cnfrx.velocidad = RS232_BPS[RS232_BPS.Length -1]; //Seleccionar la más rápida por defecto.
                cnf.config = cnfrx;
                sts_cnf = true;
                cnf.tam_cnf = 4;  // 1 Velocidad, nada más
               
            }
            else //Cualquier otro canal creado es tipo Expansion
            {
                cnf.type = 'C';
                cnf.tam_cnf = 0;
                sts_cnf = true;
                cnf.config = null;
            }
            return (ushort)(cnf.tam_cnf +3); //Siempre Tipo + Tamaño (2 byte)
            
        }

        /// <summary>
        /// Index 00 becomes the master, with protocol 0 and 32 zeroed block bytes, so tam_cnf is
        /// 3+32 = 35 and the return value is 38. Other indices become sub-channels with a 2000
        /// timeout, 13+3 = 16 bytes. Convert.ToInt32 throws on non-digit ids.
        /// </summary>
        ushort InitODB(string id, ref CHOBD2 cnf, ref bool sts_cnf)
        {
            cnf.ch_id = id;
            
            sts_cnf = false;
            if (Convert.ToInt32(id.Substring(1, 2)) == 0) //Crear el Canal Master en la configuración matriz por defecto al resetear.
            {
                cnf.type = 'M';
                CHOBD2_Master cnfobd = new CHOBD2_Master();
                cnfobd.protocol = 0;

                CHOBD2_KW1281 cnfkw = new CHOBD2_KW1281();
                cnfkw.bloques = new byte[32];
                for(int xx=0; xx< 32; xx++)
                {
                    cnfkw.bloques[xx] = 0;
                }
                cnfobd.tam_cnf = (byte) cnfkw.bloques.Length;
                cnfobd.config = cnfkw;
                cnf.tam_cnf = (ushort)(3 + cnfobd.tam_cnf); //ushort protocol, 32 cnt

                cnf.config = cnfobd;

            }
            else //Cualquier otro canal creado es tipo Consola
            {
                cnf.type = 'C';
                CHOBD2_SubCH cnfobd = new CHOBD2_SubCH();
                cnfobd.pid = 0;
                cnfobd.timeout = 2000;
                cnfobd.type_conv = 0; //Ninguna Interpretación por defecto
                cnfobd.aux_c = 0.0f;
                cnfobd.aux_d = 0.0f;
                cnf.tam_cnf = 13; //Todo el Contenido de la estructura.
                cnf.config = cnfobd;
            }
            return (ushort)(cnf.tam_cnf + 3); //Siempre Tipo + Tamaño (2 byte)

        }

        /// <summary>
        /// Index 00 becomes the gear-analysis channel. It gets 10 gear slots, of which cant_gear
        /// marks 6 as used, and stays unconfigured. Other indices become RPM-limit channels that
        /// are configured at once. The size adds 2, not 3 as in RS232 and OBD2, so 109 gives 111
        /// and 4 gives 6.
        /// </summary>
        ushort InitSystem(string id, ref CHSystem cnf, ref bool sts_cnf)
        {
            cnf.ch_id = id;

            sts_cnf = false;
            if (Convert.ToInt32(id.Substring(1, 2)) == 0) //Crear el Canal de analisis de cambio de corona, de modo que sugiera calibración de AirEqui
            {
                cnf.type = 0;
                CHSystem_Gear cnfEC = new CHSystem_Gear();
                cnfEC.cant_gear = 6;
                cnfEC.ch_in = null;
                cnfEC.v_tolerance = 0;
                cnfEC.gears = new CHSystem_GearItem[10];

                for(int xx=0; xx< 10; xx++) //Maximo 10 cambios
                {
                    // Slot numbers and values run from −1 to 8 (xx − 1), with a ratio of 1.0 and
                    // vin and vout of 1.
                    cnfEC.gears[xx].number = xx - 1; //fwd1,fwd2,fwd3,fwd4,fwd5, Neu, Rvr
                    cnfEC.gears[xx].value = xx - 1;
                    cnfEC.gears[xx].ratio = 1.0f;
                    cnfEC.gears[xx].vin = 1;
                    cnfEC.gears[xx].vout = 1;
                }
                cnf.tam_cnf = 109; // Tamaño total de la estructura serializada.
                cnf.config = cnfEC;

            }else //Crear el Canal de Limite de RPM (tomado para otras operaciones)
            {
                cnf.type = 1;
                CHSystem_RPMLimit cnfEC = new CHSystem_RPMLimit();
               
               cnfEC.value = 0;
                cnf.tam_cnf = 4;
                cnf.config = cnfEC;
                sts_cnf = true;
            }

            return (ushort)(cnf.tam_cnf+2);
        }

        #endregion
    }
}
