using System;
using System.Windows.Forms;
using System.Drawing;

namespace Taldavo
{
    public partial class valbezaBConfig : ICloneable
    {
        #region Config Base definition

        // Funciones Publicas ///////////////////////////////////////

        #region Funciones InitCH
        ///////////////////////////////////////////////////////

        private ushort InitPShift(string id, ref valbezaBConfig.CHPShift cnf, ref bool sts_cnf)
        {
            // Builds the default power-shift config from the two digits after the id's first
            // character, and returns the config size plus 2. Component 0 is the master, 1 to 4 are
            // shift inputs, and any higher number is a valve. Only the valve branch starts
            // enabled. An id shorter than three characters makes Substring throw, and non-digit
            // characters make Convert.ToInt32 throw.
            cnf.ch_id = id;
            sts_cnf = false;
            // For example, an id like "X07" gives n_cmp 7, which falls through to the valve
            // branch.
            int n_cmp = Convert.ToInt32(id.Substring(1, 2));
            if (n_cmp == 0)
            {
                cnf.type = (byte)PSHF_TYPE_MASTER;
                CHPShift_Master master;
                master = new CHPShift_Master();
                master.modo = (byte)PSHF_MASTER_MODE_NONE;
                master.delay_afault = 800;
                master.delay_inh = MDRV_LIMIT_PWM_HIGH;
                master.ch_fault = null;
                master.cmp_fault = '=';
                master.value_fault = 0;
                // 1+2+2+4+1+4 = 14 bytes, so the master returns 16.
                cnf.tam_cnf = (byte)(1 + 2 + 2 + 4 + 1 + 4);
                cnf.config = master;
            }
            else if (n_cmp < 5)
            {
                cnf.type = (byte)PSHF_TYPE_SHIFTS;
                CHPShift_Shifts shifts;
                shifts = new CHPShift_Shifts();
                shifts.ch_in = null;
                shifts.type_activ = '=';
                shifts.value_activ = 0;
                shifts.retention = 0;
                if (id == ID_CH_PSHF_SHF_DOWN)
                    shifts.retention = 200;
                shifts.delay_inh = 0;
                shifts.reint_up = 0;
                shifts.reint_down = 0;
                shifts.ch_in2 = null;
                shifts.type_activ2 = '=';
                shifts.value_activ2 = 0;
                shifts.retention2 = 0;
                shifts.inh = new CHPShift_ShiftsItem[2];
                for (int i = 0; i < 2; ++i)
                {
                    shifts.inh[i].ch_in = null;
                    shifts.inh[i].delay = 0;
                    shifts.inh[i].type_cmp = '=';
                    shifts.inh[i].value = 0;
                }
                // Shift configs have a fixed 48-byte size, so this branch returns 50.
                cnf.tam_cnf = 48;
                cnf.config = shifts;
            }
            else
            {
                cnf.type = (byte)PSHF_TYPE_VALVES;
                CHPShift_Valves valve;
                valve = new CHPShift_Valves();
                // The up and spark valves share the up function. Every other valve id is treated
                // as down.
                if ((id == ID_CH_PSHF_VALVE_UP) || (id == ID_CH_PSHF_VALVE_SPARK))
                    valve.function = (byte)PSHF_VALVES_FUNC_UP;
                else
                    valve.function = (byte)PSHF_VALVES_FUNC_DOWN;
                // Ten gear entries are always allocated, and the size below counts all ten whether
                // or not they are used.
                valve.gears = new CHPShift_ValvesItem[10];
                for (int i = 0; i < 10; ++i)
                {
                    valve.gears[i].delay = 0;
                    valve.gears[i].duration = 0;
                    valve.gears[i].ch_inh = null;
                    valve.gears[i].type_comp = '=';
                    valve.gears[i].value = 0;
                    valve.gears[i].mode = (byte) PSHF_VALVE_MODE_NONE;
                }

                // Each gear entry is 2+2+4+1+4+1 = 14 bytes, so 1 + 10*14 = 141. The valve returns
                // 143.
                cnf.tam_cnf = (byte)(1 + 10 * (2 + 2 + 4 + 1 + 4 + 1));
                cnf.config = valve;
                sts_cnf = true;

            }
            return (ushort)(cnf.tam_cnf + 2);
        }
        /// <summary>
        /// Builds the default motor-driver config. The component number is checked against the
        /// CONFIG_OFF_MDRV_* bounds in order (control, diodes, generator, manual, simulation), and
        /// anything from CONFIG_OFF_MDRV_SOURCE up becomes a source. sts_cnf is true on every branch.
        /// </summary>
        private ushort InitMDriver(string id, ref valbezaBConfig.CHMotoDriver cnf, ref bool sts_cnf)
        {
            cnf.ch_id = id;
            sts_cnf = false;
            int n_cmp = Convert.ToInt32(id.Substring(1, 2));
            if (n_cmp >= 0 && n_cmp < (int) CONFIG_OFF_MDRV_STATE){
                cnf.type = (byte)MDRV_TYPE_CTRL;
                CHMotoDriver_Ctrl ctrl;
                ctrl = new CHMotoDriver_Ctrl();
                ctrl.start.ch = "";
                ctrl.start.value = 0;
                ctrl.start.type_cmp = '=';
                ctrl.pause.ch = "";
                ctrl.pause.value = 0;
                ctrl.pause.type_cmp = '=';
                ctrl.stop.ch = "";
                ctrl.stop.value = 0;
                ctrl.stop.type_cmp = '=';
                ctrl.emergency.ch = "";
                ctrl.emergency.value = 0;
                ctrl.emergency.type_cmp = '=';
                cnf.tam_cnf = (byte)(9 + 9 + 9 + 9);
                cnf.config = ctrl;
                sts_cnf = true;
            }
            else if (n_cmp >= (int)CONFIG_OFF_MDRV_STATE && n_cmp < (int)CONFIG_OFF_MDRV_GEN){
                cnf.type = (byte)MDRV_TYPE_STATE;
                cnf.tam_cnf = 0;
                cnf.config = null;
                sts_cnf = true;
            }
            else if (n_cmp >= (int)CONFIG_OFF_MDRV_GEN && n_cmp < (int)CONFIG_OFF_MDRV_MAN){
                cnf.type = (byte)MDRV_TYPE_GEN;
                CHMotoDriver_Gen gen;
                gen = new CHMotoDriver_Gen();
                gen.type = (byte) MDRV_GEN_TYPE_DIGITAL;
                gen.min = 0;
                gen.max = 1;
                cnf.tam_cnf = 9;
                cnf.config = gen;
                sts_cnf = true;
            }
            else if (n_cmp >= (int)CONFIG_OFF_MDRV_MAN && n_cmp < (int)CONFIG_OFF_MDRV_SIM)
            {
                cnf.type = (byte)MDRV_TYPE_MAN;
                cnf.tam_cnf = 0;
                cnf.config = null;
                sts_cnf = true;
            }
            else if (n_cmp >= (int)CONFIG_OFF_MDRV_SIM && n_cmp < (int)CONFIG_OFF_MDRV_SOURCE)
            {
                cnf.type = (byte)MDRV_TYPE_SIM;
                CHMotoDriver_Sim sim;
                sim = new CHMotoDriver_Sim();
                sim.type = 3;
                // The simulation channel points at the source with the same offset inside its
                // block. The third simulation channel (offset 2) gets CONFIG_OFF_MDRV_SOURCE+2,
                // written as two digits after the id's first letter.
                int n_aux = n_cmp - (int)CONFIG_OFF_MDRV_SIM + (int)CONFIG_OFF_MDRV_SOURCE;
                sim.ch_source = id.Substring(0, 1) + n_aux.ToString("00");
                sim.calib_init.reference = 0;
                sim.calib_init.value = 0;
                sim.calib_end.reference = 1;
                sim.calib_end.value = 1;
                cnf.tam_cnf = 21;
                cnf.config = sim;
                sts_cnf = true;
            }
            else{
                cnf.type = (byte)MDRV_TYPE_SOURCE;
                CHMotoDriver_Source source;
                source = new CHMotoDriver_Source();
                source.ch_ref = "";
                // A source links to the generator and manual channels at its own offset in those
                // blocks, so the three stay paired by position.
                int n_aux = n_cmp - (int) CONFIG_OFF_MDRV_SOURCE + (int)CONFIG_OFF_MDRV_GEN;
                source.ch_gen = id.Substring(0, 1) + n_aux.ToString("00");
                n_aux = n_cmp - (int)CONFIG_OFF_MDRV_SOURCE + (int)CONFIG_OFF_MDRV_MAN;
                source.ch_man = id.Substring(0, 1) + n_aux.ToString("00");
                cnf.tam_cnf = (byte)(4 + 4 + 4);
                cnf.config = source;
                sts_cnf = true;
            }
            // Sizes per type are 36 for control, 9 for generator, 21 for simulation, 12 for source
            // and 0 for the others, each plus 2.
            return (ushort) (cnf.tam_cnf + 2);
        }
        /// <summary>
        /// Builds the default CAN config. Component 0 is the bus master, 1 to 16 are sub-channels
        /// that start disabled, and 17 and up become type 'I' with no payload. Unlike the other
        /// Init methods it returns the size plus 3, so the master gives 2+3 = 5.
        /// </summary>
        private ushort InitCAN(string id, ref valbezaBConfig.CHCANBus cnf, ref bool sts_cnf)
        {
            cnf.ch_id = id;
            sts_cnf = false;
            int n_cmp = Convert.ToInt32(id.Substring(1, 2));
            if (n_cmp == 0)
            {
                // Master
                cnf.type = 'M';
                CHCANBus_Master master;
                master = new CHCANBus_Master();
                // The master starts at the last bit rate in CAN_BPS.
                master.velocidad = CAN_BPS[CAN_BPS.Length-1];
                cnf.tam_cnf = 2;
                cnf.config = master;
                sts_cnf = true;
            }
            else if (n_cmp < 17)
            {
                cnf.type = 'C';
                CHCANBus_SubCH subch;
                subch = new CHCANBus_SubCH();
                subch.type_dir = (byte) CAN_DIR_ENTRADA;
                subch.modo = (byte)CAN_MODE_STANDARD;
                subch.device = 0;
                // An all-ones mask, standard mode and device 0 are the starting filter settings.
                // tx_rate takes the first CAN_TX_HZ entry.
                subch.mask = 0xFFFFFFFF;
                subch.type = (byte)CAN_TDATA_SIMPLE;
                subch.align = (byte)CAN_ALIGN_MOTOROLA;
                subch.timeout = 2200; // ms
                subch.tx_rate = (byte)CAN_TX_HZ[0];
                subch.cant_list = 0;
                // An empty channel list goes with cant_list 0. This branch leaves sts_cnf false,
                // so sub-channels must be enabled elsewhere.
                subch.ch_list = null;
                // On the MotoDriver model the sub-channel takes one extra byte (17 against
                // 16). This must match what is written and read for that model.
                if (_n_model == (int)valbezaDevice.DevCodes.TALDAVO_MOTO_DRIVER)
                    cnf.tam_cnf = (ushort)(16 + 1);
                else
                    cnf.tam_cnf = (ushort)(16);

                cnf.config = subch;
            }
            else
            {
                // Ids from 17 up carry no config data and are marked enabled.
                cnf.type = 'I';
                cnf.tam_cnf = 0;
                cnf.config = null;
                sts_cnf = true;
            }
            return (ushort)(cnf.tam_cnf + 3);
        }
        /// <summary>
        /// Starts a calendar channel with no dates, so it returns 10. Each date added later grows
        /// the size by 7 bytes.
        /// </summary>
        private ushort InitDate(string id, ref valbezaBConfig.CHCalendar cnf)
        {
            cnf.ch_id = id;
            cnf.ch_input = "";
            cnf.value_in = 0;
            cnf.type_comp = '=';
            cnf.n_date = (byte)0;
            return (ushort)(10 + cnf.n_date * 7);
        }
        /// <summary>
        /// A peripheral config is a single range byte, set to 6 by default, so the size is always
        /// 1.
        /// </summary>
        private ushort InitPer(string id, ref valbezaBConfig.CHPeripherical cnf)
        {
            cnf.ch_id = id;
            cnf.range = 6;
            return 1;
        }
        /// <summary>
        /// Points the lap-time channel at the given latitude and longitude ids, then points the
        /// beacon at the given speed id and at the lap-time channel. It returns false at the first
        /// failed read or write. If the beacon step fails, the lap-time change already written
        /// stays in place.
        /// </summary>
        public bool SetCH_Gps(string id_latitude, string id_longitude, string id_speed)
        {
            object sp = null;
            bool has_gps = GetConfig(ID_CH_RUN_LAP_TIME, ref sp);
            if (!has_gps)
                return false;
            CHSpecial sp_ch = new CHSpecial();
            sp_ch = (CHSpecial)sp;
            sp_ch.ch_ref1 = id_latitude;
            sp_ch.ch_ref2 = id_longitude;
            // The lap time must be written before the beacon is updated, because the beacon's
            // second reference names the lap-time channel.
            if (!SetConfig(ID_CH_RUN_LAP_TIME, sp_ch))
                return false;

            sp = null;
            has_gps = GetConfig(ID_CH_BEACON, ref sp);
            if (!has_gps)
                return false;
            sp_ch = new CHSpecial();
            sp_ch = (CHSpecial)sp;
            sp_ch.ch_ref1 = id_speed;
            sp_ch.ch_ref2 = ID_CH_RUN_LAP_TIME;
            if (!SetConfig(ID_CH_BEACON , sp_ch))
                return false;
            return true;
        }

        /// <summary>
        /// Clears all three references and comparisons, then enables and links channels by id and
        /// model. It only ever sets sts_cnf to true, so any id not listed leaves it as the caller
        /// passed it. The returned size is the same 27 bytes (3 * (3+4+1) + 3) for every id.
        /// </summary>
        private ushort InitSpecial(string id, ref valbezaBConfig.CHSpecial cnf, ref bool sts_cnf)
        {

            cnf.ch_id = id;

            cnf.ch_ref1 = "";
            cnf.ch_ref2 = "";
            cnf.ch_ref3 = "";
            cnf.value_ref1 = 0;
            cnf.value_ref2 = 0;
            cnf.value_ref3 = 0;
            cnf.type_cmp1 = '=';
            cnf.type_cmp2 = '=';
            cnf.type_cmp3 = '=';
            switch (id)
            {
                case ID_CH_RUN_LAP_TIME:
                    // The default GPS links are made only when the model is not MotoDriver; on
                    // MotoDriver these channels stay unset.
                    if (_n_model != (int) valbezaDevice.DevCodes.TALDAVO_MOTO_DRIVER){
                        cnf.ch_ref1 = ID_CH_GPS_LATITUDE;
                        cnf.ch_ref2 = ID_CH_GPS_LONGITUDE;
                        sts_cnf = true;
                    }
                break;

                case ID_CH_BEACON:
                    if (_n_model != (int) valbezaDevice.DevCodes.TALDAVO_MOTO_DRIVER){
                        cnf.ch_ref1 = ID_CH_GPS_SPEED;
                        // The beacon fires when GPS speed is above 5 and the lap time is above 3.
                        cnf.type_cmp1 = '>';
                        cnf.value_ref1 = 5;
                        cnf.ch_ref2 = ID_CH_RUN_LAP_TIME;
                        cnf.type_cmp2 = '>';
                        cnf.value_ref2 = 3; //segundos
                        sts_cnf = true;
                    }
                break;
                
                case ID_CH_ALARMA_LEVE:
                case ID_CH_ALARMA_GRAVE:
                case ID_CH_ALARMA_MUY_GRAVE:
                case ID_CH_LAP_TIME:   
                case ID_CH_LAP_NUMBER:                   
                case ID_CH_DISTANCE:  
                case "S12": 
                    sts_cnf = true;  
                break;

                case ID_CH_STS_DEVICE:
                    // The device-status channel starts with 2000 as its first reference value.
                    cnf.value_ref1 = 2000;
                    sts_cnf = true;
                break;

                // Enabled only on BT and NG; other models leave these channels off.
                case "S13":
                case "S14":
                    if (_n_model == (int)valbezaDevice.DevCodes.TALDAVO_BT)
                        sts_cnf = true;
                    if (_n_model == (int)valbezaDevice.DevCodes.TALDAVO_NG)
                        sts_cnf = true;
                break;

            }
            
            // Each reference takes 3 bytes for the channel id, 4 for the value and 1 for the
            // comparator, plus 3 bytes for the id.
            return 3 * (3 + 4 + 1) + 3; // TAM STR
        }

        /// <summary>
        /// Starts an alarm with no items, so it returns 10. Each item adds 17 bytes.
        /// </summary>
        private ushort InitAlarms(string id, ref valbezaBConfig.CHAlarm cnf)
        {
            cnf.ch_id = id;
            cnf.ch_input = "";
            cnf.ch_ref = "";
            cnf.type = 0; //0 = Maximo, 1 = mínimo
            cnf.nitems = 0;
            cnf.items = null;
            return (ushort)(10 + cnf.nitems * 17); // CHANNEL + COMPARATOR + VALUE + TIME
        }

        /// <summary>
        /// Builds an error channel with zero limits, always returning 13 bytes. It is disabled
        /// except for the two BT cases below.
        /// </summary>
        private ushort InitErros(string id, ref valbezaBConfig.CHErrores cnf, ref bool sts_cnf)
        {
            sts_cnf = false;
            cnf.ch_id = id;
            cnf.ch_input = "";
            // ERRORS_PREDEF_CH_IN holds [error id, input id] pairs, and the first pair whose first
            // entry matches gives the default input. If none match, the input stays "".
            for (int i = 0; i < ERRORS_PREDEF_CH_IN.Length; i++)
            {
                if (ERRORS_PREDEF_CH_IN[i][0] == id)
                {
                    cnf.ch_input = ERRORS_PREDEF_CH_IN[i][1];
                    break;
                }
            }
            cnf.limit = 0;
            cnf.low_value = 0;
            cnf.high_value = 0;
            // On BT the two BT error channels take S12 as input and are configured, with
            // limits 2 and 1.
            if (_n_model == (int)valbezaDevice.DevCodes.TALDAVO_BT)
            {
                if (id == ID_CH_BT_CYCLES)
                {
                    cnf.ch_input = "S12";
                    cnf.limit = 2;
                    sts_cnf = true;
                }
                else if (id == ID_CH_BT_TIME)
                {
                    cnf.ch_input = "S12";
                    cnf.limit = 1;
                    sts_cnf = true;
                }
            }
            return (ushort)(3+10);
        }

        /// <summary>
        /// Returns the id of the first error channel whose input equals id, or "" if none does. On
        /// BT both error channels above use "S12", so asking for "S12" returns whichever comes
        /// first in the list.
        /// </summary>
        public string GetDiagnosticCH(string id)
        {
            int j = CONFIG_PROPIOS_ERR;
            GetOffConfigRev(CONFIG_PROPIOS, ref j);

            // The number of error channels comes from the model's table, not from the subgroup's
            // n_ch. j is first passed through GetOffConfigRev and is then used as the subgroup
            // index both here and into block.
            int nerrores = CONFIG_NCH_SUBG[_n_model][CONFIG_PROPIOS][j];
            valbezaBConfig.CHErrores cfg = new valbezaBConfig.CHErrores();
            for (byte n = 0; n < nerrores; ++n)
            {
                cfg = (valbezaBConfig.CHErrores)block.value_cmp[CONFIG_PROPIOS].str[j].lst_chn[n].ch_cfg;
                if (cfg.ch_input == id)
                    return cfg.ch_id;
            }
            return "";
        }

        /// <summary>
        /// Builds a default event from the two digits after the id's first letter, returning its
        /// payload size plus 3. There are four outcomes: an evaluation event for event 0 on three
        /// models, Boolean events below 9, and logic events above that split into the 9–12, 13–16
        /// and 17-and-up ranges.
        /// </summary>
        private ushort InitEvents(string id, ref valbezaBConfig.CHEvent cnf, ref bool sts_cnf)
        {
            cnf.ch_id = id;
            sts_cnf = false;
            int n_ev = Convert.ToInt32(id.Substring(1, 2));
            // Event 0 is an evaluation event only on NG, BT and Shift VALBEZA. On other models it
            // falls into the Boolean branch below.
            if (n_ev == 0 && (_n_model == (int)valbezaDevice.DevCodes.TALDAVO_NG || _n_model == (int)valbezaDevice.DevCodes.TALDAVO_BT || _n_model == (int)valbezaDevice.DevCodes.TALDAVO_SHIFT_VALBEZA))
            {
                cnf.condicion = 'E';
                CHEventEval cond_eval;
                cond_eval = new CHEventEval();
                cond_eval.n_band = (byte)0;
                cond_eval.ch_in = "";
                cond_eval.value_in = 0;
                cond_eval.type_cmp = '=';
                // n_band is 0, so bandas is an empty array, the loop below does not run, and
                // tam_str is 10. This branch also leaves sts_cnf false.
                cond_eval.bandas = new valbezaBConfig.CHEventEvalBand[cond_eval.n_band];
                int j = CONFIG_PROPIOS_EVT;
                GetOffConfigRev(CONFIG_PROPIOS, ref j);
                for (byte n = 1; n < 1 + cond_eval.n_band; ++n)
                {
                    // Each band output is named with the subgroup's id prefix followed by the band
                    // number, starting at 01.
                    cond_eval.bandas[n - 1].ch_out = CONFIG_IDCH_SUBG[_n_model][CONFIG_PROPIOS][j] + n.ToString("00");
                    cond_eval.bandas[n - 1].limite = 0;
                    cond_eval.bandas[n - 1].peso = 0;

                }
                cnf.str = cond_eval;
                cnf.tam_str = (ushort)(10 + (cond_eval.n_band * 12));
            }
            else if (n_ev < 9)
            {
                cnf.condicion = 'B'; // Boolean
                cnf.str = null;
                cnf.tam_str = 0;
                sts_cnf = true;
            }
            else
            {
                // Logic events start with a 2-byte payload, and each operator group adds 45 bytes.
                // For example, event 14 has one group, so tam_str is 47 and the method returns 50.
                cnf.condicion = 'L';
                CHEventLogic cond_log;
                cond_log = new CHEventLogic();
                cond_log.n_oper = 0;
                cond_log.oper = null;
                cnf.tam_str = 2;
                if (n_ev < 13)
                {
                    // Events 9 to 12 get result 'U' and no operators, and stay disabled.
                    cond_log.result = 'U';
                }
                else if (n_ev < 17)
                {
                    cond_log.result = 'L';
                    cond_log.n_oper = 1;
                    cond_log.oper = new valbezaBConfig.CHEventLogicOper[cond_log.n_oper][];
                    cond_log.oper[0] = new valbezaBConfig.CHEventLogicOper[3];
                    for (int n = 0; n < 3; ++n)
                    {
                        cond_log.oper[0][n].ch_oper_1 = "";
                        cond_log.oper[0][n].ch_oper_2 = "";
                        cond_log.oper[0][n].value_2 = 0;
                        cond_log.oper[0][n].type_comp = '=';
                        cond_log.oper[0][n].time = 0;
                        // Only the first of the three entries is linked, comparing the date
                        // channel against the event's own number. Event 13 therefore compares
                        // against 13.
                        if (n == 0)
                        {
                            if (_n_model == (int)valbezaDevice.DevCodes.TALDAVO_NG || _n_model == (int)valbezaDevice.DevCodes.TALDAVO_BT || _n_model == (int)valbezaDevice.DevCodes.TALDAVO_SHIFT_VALBEZA || _n_model == (int)valbezaDevice.DevCodes.TALDAVO_MOTO_DRIVER)
                            {
                                cond_log.oper[0][n].ch_oper_1 = ID_CH_DATE;
                                cond_log.oper[0][n].value_2 = n_ev;
                            }
                        }
                    }
                    if (_n_model == (int)valbezaDevice.DevCodes.TALDAVO_NG || _n_model == (int)valbezaDevice.DevCodes.TALDAVO_BT || _n_model == (int)valbezaDevice.DevCodes.TALDAVO_SHIFT_VALBEZA || _n_model == (int)valbezaDevice.DevCodes.TALDAVO_MOTO_DRIVER)
                        sts_cnf = true;
                }
                else
                {
                    // Events 17 and up get result 'L' with no operators and stay disabled.
                    cond_log.result = 'L';
                }
                cnf.str = cond_log;
                cnf.tam_str += (ushort)(cond_log.n_oper * 45);
            }
            return (ushort)(cnf.tam_str + 3);
        }
        #endregion
        #region Save Configuration
        /// <summary>
        /// Recomputes every size field in block, producing each channel's byte buffer along the
        /// way. Sizes nest: a subgroup is 1 byte plus 31 per channel plus each channel's tam, a
        /// group is 1 plus 27 per subgroup plus its subgroups, and the block is 1 plus 29 per group
        /// plus its groups. With one group, one subgroup and one 5-byte channel, that gives 37,
        /// then 65, then 95.
        /// </summary>
        private ReturnCodes UpdateSizeCfg(byte align, ConfigIdentNumber info)
        {
            try
            {
                byte n_groups = block.n_campos;
                block.tam_block = 1;//Numero de campos
                for (int n_cfg = 0; n_cfg < n_groups; ++n_cfg)
                {
                    block.tam_block += 29;//Size config header
                    byte n_subgrs = block.value_cmp[n_cfg].n_subg;
                    block.tam_cmp[n_cfg] = 1;//Numero de subgrupos
                    // For model 0 with firmware below 7, only the first two communication
                    // subgroups are counted and serialized.
                    if(info.n_model == 0 && info.n_firm < 7)
                        if(n_cfg == CONFIG_COMUNICACION)
                            n_subgrs = 2;  
                    for (int n_subg = 0; n_subg < n_subgrs; ++n_subg)
                    {
                        block.tam_cmp[n_cfg] += 27;//Size subgrup header
                        byte n_ch = block.value_cmp[n_cfg].str[n_subg].n_ch;
                        block.value_cmp[n_cfg].str[n_subg].tam = 1;//Numero de variables por subgrupo
                        for (int n_v = 0; n_v < n_ch; ++n_v)
                        {
                            block.value_cmp[n_cfg].str[n_subg].tam += 31;
                            Channel ch = block.value_cmp[n_cfg].str[n_subg].lst_chn[n_v];
                            // SaveConfigCh fills ch.config and ch.tam. An invalid channel stops
                            // the whole pass and returns ERR, leaving the sizes already written
                            // only partly updated.
                            ConfigCodes res = SaveConfigCh(ch.id, ch.ch_cfg, ref ch.config, ref ch.tam, align, info);
                            if (res == ConfigCodes.Invalid)
                                return ReturnCodes.ERR;

                            else if (res == ConfigCodes.Disable)
                            {
                                // A disabled channel stays in the block and its bytes still count
                                // toward the sizes, but its sampling rate, status and config flag
                                // are cleared.
                                ch.f_muestreo = 0;
                                ch.status = 0;
                                ch.sts_cfg = false;
                            }
                            // Storing ch back puts the new buffer, size and flags into the block's
                            // list.
                            block.value_cmp[n_cfg].str[n_subg].lst_chn[n_v] = ch;
                            block.value_cmp[n_cfg].str[n_subg].tam += ch.tam;
                             

                        }
                        block.tam_cmp[n_cfg] += block.value_cmp[n_cfg].str[n_subg].tam;
                    }
                    block.tam_block += block.tam_cmp[n_cfg];
                }
            }
            catch (Exception ex)
            {
                // Exceptions from any step, including bad casts in SaveConfigCh, are kept in
                // _exception and reported as ERR.
                _exception = ex;
                return ReturnCodes.ERR;
            }
            return ReturnCodes.OK;
        }
        /// <summary>
        /// Serializes one channel's config into cnf_buf and cnf_tam. GetCH_Ids gives the group in
        /// idx[0], and GetOffConfig turns idx[1] into the subgroup kind used to pick the writer.
        /// cnf_str must be the struct type that matches that kind, or the cast throws.
        /// </summary>
        private ConfigCodes SaveConfigCh(string id, object cnf_str, ref byte[] cnf_buf, ref ushort cnf_tam, byte align, ConfigIdentNumber info)
        {
            ConfigCodes res = ConfigCodes.Invalid;
            if (id == null)
                return res;
            int[] idx = null;
            if (!GetCH_Ids(id, ref idx))
                return res; //CHANNEL Invalid;
            // A null id, an unknown id, or a group and subgroup pair with no case all return
            // Invalid.
            int off_conf = idx[1];
            GetOffConfig(idx[0], ref off_conf);
            switch (idx[0])
            {
                case CONFIG_ENTRADAS:
                    switch (off_conf)
                    {
                        case CONFIG_ENTRADAS_MIX_IN:
                            res = SaveDataMixIn((CHMixerIN)cnf_str, ref cnf_buf, ref cnf_tam, align);
                            break;
                        case CONFIG_ENTRADAS_PULSE:
                            res = SaveDataPulseIn((CHPulseIN)cnf_str, ref cnf_buf, ref cnf_tam, align);
                            break;
                    }
                    break;
                case CONFIG_SALIDAS:
                    switch (off_conf)
                    {
                        case CONFIG_SALIDAS_LOG:
                            res = SaveDataLogOut((CHOutLog)cnf_str, ref cnf_buf, ref cnf_tam, align);
                            break;
                        case CONFIG_SALIDAS_PWM:
                            res = SaveDataPWMOut((CHOutPWM)cnf_str, ref cnf_buf, ref cnf_tam, align);
                            break;
                    }
                    break;
                case CONFIG_COMUNICACION:
                    switch (off_conf)
                    {
                        case CONFIG_COMUNICACION_CAN:
                            res = SaveDataCAN((CHCANBus)cnf_str, ref cnf_buf, ref cnf_tam, align);
                            break;
                        case CONFIG_COMUNICACION_RS232:
                            res = SaveDataRS232((CHRS232)cnf_str, ref cnf_buf, ref cnf_tam, align);
                            break;
                        case CONFIG_COMUNICACION_OBD2:
                            res = SaveDataOBD2((CHOBD2)cnf_str, ref cnf_buf, ref cnf_tam, align);
                            break;
                    }
                    break;
                case CONFIG_PROPIOS:
                    switch (off_conf)
                    {
                        case CONFIG_PROPIOS_ALARM:
                            res = SaveDataAlarm((CHAlarm)cnf_str, ref cnf_buf, ref cnf_tam, align);
                            break;
                        case CONFIG_PROPIOS_DATE:
                            res = SaveDataCalendar((CHCalendar)cnf_str, ref cnf_buf, ref cnf_tam, align);
                            break;
                        case CONFIG_PROPIOS_ERR:
                            res = SaveDataErrors((CHErrores)cnf_str, ref cnf_buf, ref cnf_tam, align);
                            break;
                        case CONFIG_PROPIOS_EVT:
                            // Only the event writer receives the device identity, so its output
                            // can depend on model or firmware.
                            res = SaveDataEvents((CHEvent)cnf_str, ref cnf_buf, ref cnf_tam, align, info);
                            break;
                        case CONFIG_PROPIOS_MON:
                            res = SaveDataEmpty((CHEmpty)cnf_str, ref cnf_buf, ref cnf_tam, align);
                            break;
                        case CONFIG_PROPIOS_PER:
                            res = SaveDataPeripheral((CHPeripherical)cnf_str, ref cnf_buf, ref cnf_tam, align);
                            break;
                        case CONFIG_PROPIOS_SPE:
                            res = SaveDataSpecial((CHSpecial)cnf_str, ref cnf_buf, ref cnf_tam, align);
                            break;
                        case CONFIG_PROPIOS_SYS:
                            res = SaveDataSystem((CHSystem)cnf_str, ref cnf_buf, ref cnf_tam, align);
                            break;
                        case CONFIG_PROPIOS_PSHIFT:
                            res = SaveDataPShift((CHPShift)cnf_str, ref cnf_buf, ref cnf_tam, align);
                            break;
                        case CONFIG_PROPIOS_MDRIVER:
                            res = SaveDataMDriver((CHMotoDriver)cnf_str, ref cnf_buf, ref cnf_tam, align);
                            break;
                    }

                    break;
            }
            // Only an Invalid result is recorded. Disable is returned as-is for the caller to act
            // on.
            if (res == ConfigCodes.Invalid)
                _exception = new Exception(id + ": Configuración Inválida");
            return res;
        }
        /// <summary>
        /// Returns the position of the first exact, case-sensitive match of model in
        /// SUPPORT_MODELS_NAME, or -1 if there is none.
        /// </summary>
        private int GetIdxModel(string model)
        {
            int idx_model = -1;
            for (int i = 0; i < valbezaDef.SUPPORT_MODELS_NAME.Length; ++i)
            {
                if (valbezaDef.SUPPORT_MODELS_NAME[i] == model)
                {
                    idx_model = i;
                    break;
                }
            }
            return idx_model;
        }
        /// <summary>
        /// Parses a channel's bytes into a new config struct whose ch_id is id, and stores it in
        /// cnf_str. Both Enable and Disable count as success. On Invalid it returns false, records
        /// the error in _exception, and in most cases leaves cnf_str as it was.
        /// </summary>
        public bool LoadConfigCh(string id, byte[] cnf_buf, ushort cnf_tam, ref object cnf_str, byte align, int nmodel = -1)
        {
            if (id == null)
                return false;
            int[] idx = null;
            if (!GetCH_Ids(id, ref idx))
                return false; //CHANNEL Invalid;
            ConfigCodes res = ConfigCodes.Invalid;
            int off_conf = idx[1];
            GetOffConfig(idx[0], ref off_conf);
            switch (idx[0])
            {
                case CONFIG_ENTRADAS:
                    switch (off_conf)
                    {
                        case CONFIG_ENTRADAS_MIX_IN:
                            CHMixerIN cfg_in = new CHMixerIN();
                            cfg_in.ch_id = id;
                            res = LoadDataMixIn(cnf_buf, cnf_tam, ref cfg_in, align);
                            if (res != ConfigCodes.Invalid)
                                cnf_str = cfg_in;
                            break;
                        case CONFIG_ENTRADAS_PULSE:
                            CHPulseIN pulse = new CHPulseIN();
                            pulse.ch_id = id;
                            res = LoadDataPulseIn(cnf_buf, cnf_tam, ref pulse, align);
                            if (res != ConfigCodes.Invalid)
                                cnf_str = pulse;
                            break;
                    }
                    break;
                case CONFIG_SALIDAS:
                    switch (off_conf)
                    {
                        case CONFIG_SALIDAS_LOG:
                            CHOutLog out_log = new CHOutLog();
                            out_log.ch_id = id;
                            res = LoadDataLogOut(cnf_buf, cnf_tam, ref out_log, align);
                            if (res != ConfigCodes.Invalid)
                                cnf_str = out_log;
                            break;
                        case CONFIG_SALIDAS_PWM:
                            CHOutPWM out_pwm = new CHOutPWM();
                            out_pwm.ch_id = id;
                            res = LoadDataPWMOut(cnf_buf, cnf_tam, ref out_pwm, align);
                            if (res != ConfigCodes.Invalid)
                                cnf_str = out_pwm;
                            break;
                    }
                    break;
                case CONFIG_COMUNICACION:
                    switch (off_conf)
                    {
                        case CONFIG_COMUNICACION_CAN:
                            CHCANBus bus = new CHCANBus();
                            bus.ch_id = id;
                            // Only the CAN reader gets nmodel, which defaults to -1 when the
                            // caller gives none.
                            res = LoadDataCAN(cnf_buf, cnf_tam, ref bus, align,nmodel);
                            if (res != ConfigCodes.Invalid)
                                cnf_str = bus;
                            break;
                        case CONFIG_COMUNICACION_RS232:
                            CHRS232 rs232 = new CHRS232();
                            rs232.ch_id = id;
                            res = LoadDataRS232(cnf_buf, cnf_tam, ref rs232, align);
                            if (res != ConfigCodes.Invalid)
                                cnf_str = rs232;
                            break;
                        case CONFIG_COMUNICACION_OBD2:
                            CHOBD2 obd2 = new CHOBD2();
                            obd2.ch_id = id;
                            res = LoadDataOBD2(cnf_buf, cnf_tam, ref obd2, align);
                            if (res != ConfigCodes.Invalid)
                                cnf_str = obd2;
                            break;
                    }
                    break;
                case CONFIG_PROPIOS:
                    switch (off_conf)
                    {
                        case CONFIG_PROPIOS_ALARM:
                            CHAlarm alarm = new CHAlarm();
                            alarm.ch_id = id;
                            res = LoadDataAlarm(cnf_buf, cnf_tam, ref alarm, align);
                            if (res != ConfigCodes.Invalid)
                                cnf_str = alarm;
                            break;
                        case CONFIG_PROPIOS_DATE:
                            CHCalendar date = new CHCalendar();
                            date.ch_id = id;
                            res = LoadDataCalendar(cnf_buf, cnf_tam, ref date, align);
                            if (res != ConfigCodes.Invalid)
                                cnf_str = date;
                            break;
                        case CONFIG_PROPIOS_ERR:
                            CHErrores error = new CHErrores();
                            error.ch_id = id;
                            res = LoadDataErrors(cnf_buf, cnf_tam, ref error, align);
                            if (res != ConfigCodes.Invalid)
                                cnf_str = error;
                            break;
                        case CONFIG_PROPIOS_EVT:
                            CHEvent ev = new CHEvent();
                            ev.ch_id = id;
                            res = LoadDataEvents(cnf_buf, cnf_tam, ref ev, align);
                            if (res != ConfigCodes.Invalid)
                                cnf_str = ev;
                            break;
                        case CONFIG_PROPIOS_MON:
                            // LoadDataEmpty works on an object reference, so cnf_str is set before
                            // the call. That means this case replaces cnf_str even when parsing
                            // fails. ch_id is set afterwards so it holds whatever the reader put
                            // there.
                            CHEmpty empty = new CHEmpty();
                            cnf_str = empty;
                            res = LoadDataEmpty(cnf_buf, cnf_tam, ref cnf_str, align);
                            if (res != ConfigCodes.Invalid)
                            {
                                empty = (CHEmpty)cnf_str;
                                empty.ch_id = id;
                                cnf_str = empty;
                            }
                            break;
                        case CONFIG_PROPIOS_PER:
                            CHPeripherical per = new CHPeripherical();
                            per.ch_id = id;
                            res = LoadDataPeripheral(cnf_buf, cnf_tam, ref per, align);
                            if (res != ConfigCodes.Invalid)
                                cnf_str = per;
                            break;
                        case CONFIG_PROPIOS_SPE:
                            CHSpecial spe = new CHSpecial();
                            spe.ch_id = id;
                            res = LoadDataSpecial(cnf_buf, cnf_tam, ref spe, align);
                            if (res != ConfigCodes.Invalid)
                                cnf_str = spe;
                            break;
                        case CONFIG_PROPIOS_SYS:
                            CHSystem sys = new CHSystem();
                            sys.ch_id = id;
                            res = LoadDataSystem(cnf_buf, cnf_tam, ref sys, align);
                            if (res != ConfigCodes.Invalid)
                                cnf_str = sys;
                            break;
                        case CONFIG_PROPIOS_PSHIFT:
                            CHPShift shift = new CHPShift();
                            shift.ch_id = id;
                            res = LoadDataPShift(cnf_buf, cnf_tam, ref shift, align);
                            if (res != ConfigCodes.Invalid)
                                cnf_str = shift;
                            break;
                        case CONFIG_PROPIOS_MDRIVER:
                            CHMotoDriver mdrv = new CHMotoDriver();
                            mdrv.ch_id = id;
                            res = LoadDataMDriver(cnf_buf, cnf_tam, ref mdrv, align);
                            if (res != ConfigCodes.Invalid)
                                cnf_str = mdrv;
                            break;
                    }

                    break;
            }
            // The error text is built from the id, the same way as in SaveConfigCh.
            if (res == ConfigCodes.Invalid)
            {
                _exception = new Exception(id + ": Configuración Inválida");
                return false;
            }
            return true;
        }


        /////////////////////////////////////////////////////////

        private ConfigCodes LoadDataMixIn(byte[] cnf_buf, ushort cnf_tam, ref CHMixerIN cnf_str, byte align)
        {
            // The layout is mode, polarity, resistor and entry count (one byte each), followed by
            // that many pairs of 4-byte floats. A buffer under 4 bytes is rejected before anything
            // is read.
            int n = 0;
            if (cnf_tam < 4)
                return ConfigCodes.Invalid;
            cnf_str.mode = (char)cnf_buf[n++];
            cnf_str.polaridad = cnf_buf[n++];
            cnf_str.resistor = cnf_buf[n++];
            cnf_str.n_tabla = cnf_buf[n++];
            // The table holds at most 20 entries.
            if (cnf_str.n_tabla > 20)
                return ConfigCodes.Invalid;
            // The remaining bytes must be exactly 8 per entry. For example, 3 entries need cnf_tam
            // = 4 + 24 = 28.
            if (cnf_str.n_tabla * 8 != (cnf_tam - n))
                return ConfigCodes.Invalid;
            // With no table, the channel counts as enabled only in mode 'L'. Any other mode
            // reports Disable.
            if (cnf_str.n_tabla < 1)
            {
                cnf_str.tabla = null;
                if (cnf_tam != n)
                    return ConfigCodes.Invalid;
                if (cnf_str.mode != 'L')
                    return ConfigCodes.Disable;
                else
                    return ConfigCodes.Enable;
            }
            cnf_str.tabla = new float[cnf_str.n_tabla][];
            for (int i = 0; i < cnf_str.n_tabla; ++i)
            {
                cnf_str.tabla[i] = new float[2];

                // align is passed through to Convertion so the floats are read the same way
                // SaveDataMixIn writes them.
                Convertion.Byte_to_Single(cnf_buf, n, ref cnf_str.tabla[i][0], align);
                n += sizeof(float);
                Convertion.Byte_to_Single(cnf_buf, n, ref cnf_str.tabla[i][1], align);
                n += sizeof(float);
            }
            if (cnf_tam != n)
                return ConfigCodes.Invalid;
            return ConfigCodes.Enable;
        }
        /// <summary>
        /// Writes the mirror of LoadDataMixIn: a 4-byte header, then 8 bytes per table entry. Two
        /// entries make 20 bytes.
        /// </summary>
        private ConfigCodes SaveDataMixIn(CHMixerIN cnf_str, ref byte[] cnf_buf, ref ushort cnf_tam, byte align)
        {
            cnf_buf = new byte[4];
            cnf_tam = 0;
            cnf_buf[cnf_tam++] = (byte)cnf_str.mode;
            cnf_buf[cnf_tam++] = cnf_str.polaridad;
            cnf_buf[cnf_tam++] = cnf_str.resistor;
            cnf_buf[cnf_tam++] = cnf_str.n_tabla;
            // With no entries the 4-byte header is still returned, and Enable or Disable follows
            // the same 'L' rule as on load.
            if (cnf_str.n_tabla < 1)
            {
                if (cnf_str.mode != 'L')
                    return ConfigCodes.Disable;
                else
                    return ConfigCodes.Enable;
            }
            // The buffer grows once to its final size before the floats are written at cnf_tam,
            // which advances 4 bytes per value.
            Array.Resize<byte>(ref cnf_buf, cnf_tam + cnf_str.n_tabla * 8);
            for (int i = 0; i < cnf_str.n_tabla; ++i)
            {
                Convertion.Single_to_Byte(cnf_str.tabla[i][0], ref cnf_buf, cnf_tam, align);
                cnf_tam += sizeof(float);
                Convertion.Single_to_Byte(cnf_str.tabla[i][1], ref cnf_buf, cnf_tam, align);
                cnf_tam += sizeof(float);
            }
            return ConfigCodes.Enable;
        }
        #endregion
        #endregion

    }
}
