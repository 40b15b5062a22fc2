/*
 * Validates channel configurations of several kinds (events, calendars, alarms, OBD2, shift
 * control, motor drivers, system, CAN bus) and keeps CAN sub-channel bookkeeping. Each validator
 * reads the channel number from the id, picks a branch by that number, checks the record's type
 * tag, sets its serialized size field, and turns null channel names into empty strings. It then
 * returns Invalid on the first failed check, Disable when the record is valid but has nothing to
 * act on, or Enable otherwise. The public CAN helpers rescan the stored CAN configuration to clear
 * unlinked input channels and to count free CAN slots against a fixed total of 75.
 */
using System;


namespace Taldavo
{

    /// <summary>
    /// Definición de la configuración general de un equipo Taldavo
    /// </summary>
    public partial class valbezaBConfig : ICloneable
    {
        /// <summary>
        /// Validates one event channel and sets cnf.tam_str to its serialized length. The branch
        /// depends on the channel number and, for number 0, on _n_model: an evaluation event ('E'),
        /// a basic event ('B') for numbers below 9, or a logic event ('L') for every higher number.
        /// On models other than 0, 2 and 3, event 0 falls into the basic branch.
        /// </summary>
        private ConfigCodes ValidEvents(string id, ref CHEvent cnf)
        {
            // The channel number comes from the second and third characters of the id, so "x12"
            // gives 12. Convert.ToInt16 throws on non-numeric text, and Substring throws when the
            // id has fewer than three characters.
            int n = Convert.ToInt16(id.Substring(1, 2));

            if ((n == 0) && ((_n_model == 0) || (_n_model == 2) || (_n_model == 3)))     // Evento 0 es ESPECIAL
            {
                // The condition tag must match the branch, or the whole record is rejected before
                // any size is set.
                if (cnf.condicion != 'E') return ConfigCodes.Invalid;

                CHEventEval cnf_eval;
                cnf_eval = (CHEventEval)cnf.str;
                // The base size is set before the checks, so an Invalid result still leaves
                // tam_str at 10.
                cnf.tam_str = 10;

                int j;
                // The search loop leaves j equal to the table length only when no entry matched,
                // and that case is treated as an unknown comparison type.
                for (j = 0; j < GRAL_CNF_CMP.Length; j++) if (cnf_eval.type_cmp == GRAL_CNF_CMP[j]) break;
                if (j >= GRAL_CNF_CMP.Length) return ConfigCodes.Invalid;

                // At most 8 bands are accepted, which caps the size at 10 + 8 * 12 = 106.
                if (cnf_eval.n_band > 8) return ConfigCodes.Invalid;

                // Empty and null both mean "no input channel", and both lead to Disable.
                if (cnf_eval.ch_in == null) cnf_eval.ch_in = "";
                if (cnf_eval.ch_in != "")
                {
                    if (!CheckCH_Exists(cnf_eval.ch_in)) return ConfigCodes.Invalid;
                    // An existing input with zero bands is valid but does nothing, so it returns
                    // Disable without looking at the bands array.
                    if (cnf_eval.n_band == 0) return ConfigCodes.Disable;

                    if (cnf_eval.bandas == null) return ConfigCodes.Invalid;
                    if (cnf_eval.bandas.Length != cnf_eval.n_band) return ConfigCodes.Invalid;
                    for (j = 0; j < cnf_eval.n_band; j++)
                    {
                        if (!CheckCH_Exists(cnf_eval.bandas[j].ch_out)) return ConfigCodes.Invalid;
                    }
                    // Each band adds 12 bytes, so 3 bands give 10 + 36 = 46.
                    cnf.tam_str += (ushort)(cnf_eval.n_band * 12);
                    return ConfigCodes.Enable;
                }
                else
                {
                    return ConfigCodes.Disable;
                }
            }
            else if (n < 9)
            {
                if (cnf.condicion != 'B') return ConfigCodes.Invalid;

                // Basic events carry no extra payload, so their size is zero and they are always
                // enabled once the tag matches.
                cnf.tam_str = 0;
                return ConfigCodes.Enable;
            }
            else
            {

                if (cnf.condicion != 'L') return ConfigCodes.Invalid;

                CHEventLogic cnf_logic;

                cnf_logic = (CHEventLogic)cnf.str;
                // Logic events start at 2 bytes; each operation adds 45 (3 items of 15) further
                // down.
                cnf.tam_str = 2;

                // Channels 9–12 are forced to result 'U' and 13–16 to 'L', whatever the caller
                // supplied. Channels 17–24 must hold a value from EVENT_LOGIC_ADV_RESULT, and 25
                // and above one from EVENT_LOGIC_RESULT.
                if (n < 13)
                {
                    cnf_logic.result = 'U';
                }
                else if (n < 17)
                {
                    cnf_logic.result = 'L';
                }
                else if (n < 25)
                {
                    int i = 0;
                    for (i = 0; i < EVENT_LOGIC_ADV_RESULT.Length; i++) if (cnf_logic.result == EVENT_LOGIC_ADV_RESULT[i]) break;
                    if (i >= EVENT_LOGIC_ADV_RESULT.Length) return ConfigCodes.Invalid;
                }
                else
                {
                    int i = 0;
                    for (i = 0; i < EVENT_LOGIC_RESULT.Length; i++) if (cnf_logic.result == EVENT_LOGIC_RESULT[i]) break;
                    if (i >= EVENT_LOGIC_RESULT.Length) return ConfigCodes.Invalid;
                }

                // At most 4 operations; with 3 operations the final size is 2 + 3 * 45 = 137.
                if (cnf_logic.n_oper > 4) return ConfigCodes.Invalid;

                // With no operations the array is dropped and the record is written back before
                // returning Disable.
                if (cnf_logic.n_oper == 0)
                {
                    cnf_logic.oper = null;
                    cnf.str = cnf_logic;
                    return ConfigCodes.Disable;
                }

                // A non-zero count needs an array of exactly that length.
                if (cnf_logic.oper == null) return ConfigCodes.Invalid;
                if (cnf_logic.n_oper != cnf_logic.oper.Length) return ConfigCodes.Invalid;

                // La longitud de las operaciones se verifica inicialmente
                cnf.tam_str += (ushort)(15 * 3 * cnf_logic.n_oper);

                // The result stays Disable unless at least one operand names a channel, so a
                // record whose operands are all empty validates as Disable.
                ConfigCodes rt_dsbl = ConfigCodes.Disable;
                for (int i = 0; i < cnf_logic.n_oper; i++)
                {
                    // Every operation must have exactly three items; the loops below index 0 to 2
                    // without further checks.
                    if (cnf_logic.oper[i].Length != 3) return ConfigCodes.Invalid;

                    // Result 'M' checks items against the math item and group tables; other
                    // results check type_comp against the general comparison table.
                    if (cnf_logic.result == 'M')
                    {
                        for (int j = 0; j < 3; j++)
                        {
                            if (cnf_logic.oper[i][j].ch_oper_1 == null) cnf_logic.oper[i][j].ch_oper_1 = "";
                            if (cnf_logic.oper[i][j].ch_oper_1 != "")
                            {
                                if (!CheckCH_Exists(cnf_logic.oper[i][j].ch_oper_1)) return ConfigCodes.Invalid;
                                rt_dsbl = ConfigCodes.Enable;
                            }
                            if (cnf_logic.oper[i][j].ch_oper_2 == null) cnf_logic.oper[i][j].ch_oper_2 = "";
                            if (cnf_logic.oper[i][j].ch_oper_2 != "")
                            {
                                if (!CheckCH_Exists(cnf_logic.oper[i][j].ch_oper_2)) return ConfigCodes.Invalid;
                                rt_dsbl = ConfigCodes.Enable;
                            }
                            int k = 0;

                            // type_comp and item_operl are both checked against
                            // EVENT_L_MATH_OP_ITEM, while group_operh uses EVENT_L_MATH_OP_GROUP.
                            for (k = 0; k < EVENT_L_MATH_OP_ITEM.Length; k++) if (cnf_logic.oper[i][j].type_comp == EVENT_L_MATH_OP_ITEM[k]) break;
                            if (k >= EVENT_L_MATH_OP_ITEM.Length) return ConfigCodes.Invalid;

                            for (k = 0; k < EVENT_L_MATH_OP_ITEM.Length; k++) if (cnf_logic.oper[i][j].item_operl == EVENT_L_MATH_OP_ITEM[k]) break;
                            if (k >= EVENT_L_MATH_OP_ITEM.Length) return ConfigCodes.Invalid;

                            for (k = 0; k < EVENT_L_MATH_OP_GROUP.Length; k++) if (cnf_logic.oper[i][j].group_operh == EVENT_L_MATH_OP_GROUP[k]) break;
                            if (k >= EVENT_L_MATH_OP_GROUP.Length) return ConfigCodes.Invalid;




                        }
                    }
                    else
                    {
                        for (int j = 0; j < 3; j++)
                        {
                            if (cnf_logic.oper[i][j].ch_oper_1 == null) cnf_logic.oper[i][j].ch_oper_1 = "";
                            if (cnf_logic.oper[i][j].ch_oper_1 != "")
                            {
                                if (!CheckCH_Exists(cnf_logic.oper[i][j].ch_oper_1)) return ConfigCodes.Invalid;
                                rt_dsbl = ConfigCodes.Enable;
                            }
                            if (cnf_logic.oper[i][j].ch_oper_2 == null) cnf_logic.oper[i][j].ch_oper_2 = "";
                            // In this branch a second operand is checked for existence but does
                            // not enable the event; only ch_oper_1 sets Enable.
                            if (cnf_logic.oper[i][j].ch_oper_2 != "")
                            {
                                if (!CheckCH_Exists(cnf_logic.oper[i][j].ch_oper_2)) return ConfigCodes.Invalid;
                            }
                            int k = 0;

                            for (k = 0; k < GRAL_CNF_CMP.Length; k++) if (cnf_logic.oper[i][j].type_comp == GRAL_CNF_CMP[k]) break;
                            if (k >= GRAL_CNF_CMP.Length) return ConfigCodes.Invalid;
                        }
                    }
                }

                // Writes the logic record back into cnf.str, including the result value forced
                // above for channels 9–16.
                cnf.str = cnf_logic;
                return rt_dsbl;
            }

        }

        /// <summary>
        /// Validates a calendar channel: up to 60 dates, an existing input channel, a known
        /// comparison type, and a dias array whose length matches n_date, with each tipo from 0 to
        /// 35.
        /// </summary>
        private ConfigCodes ValidCalendar(string id, ref CHCalendar cnf)
        {
            if (cnf.n_date > 60) return ConfigCodes.Invalid;

            if (cnf.ch_input == null) cnf.ch_input = "";
            // The empty-input check comes before the comparison check, so an empty input is
            // Disable even when type_comp is unknown.
            if (cnf.ch_input == "") return ConfigCodes.Disable;
            if (!CheckCH_Exists(cnf.ch_input)) return ConfigCodes.Invalid;

            int i = 0;
            for (i = 0; i < GRAL_CNF_CMP.Length; i++) if (cnf.type_comp == GRAL_CNF_CMP[i]) break;
            if (i >= GRAL_CNF_CMP.Length) return ConfigCodes.Invalid;

            // With an input but no dates, the record is valid but inactive, and dias is not
            // inspected.
            if (cnf.n_date == 0) return ConfigCodes.Disable;

            if (cnf.dias == null) return ConfigCodes.Invalid;
            if (cnf.dias.Length != cnf.n_date) return ConfigCodes.Invalid;

            for (i = 0; i < cnf.n_date; i++)
            {
                // Each date's tipo must fall in 0..35; one value outside the range rejects the
                // whole calendar.
                if (cnf.dias[i].tipo < 0) return ConfigCodes.Invalid;
                if (cnf.dias[i].tipo > 35) return ConfigCodes.Invalid;
            }

            return ConfigCodes.Enable;
        }

        /// <summary>
        /// Validates an alarm channel. Both the input and reference channels must exist when named,
        /// and the alarm is enabled only when it has an input and at least one item. The reference
        /// channel never affects enable.
        /// </summary>
        private ConfigCodes ValidAlarms(string id, ref CHAlarm cnf)
        {
            if (cnf.ch_input == null) cnf.ch_input = "";
            if (cnf.ch_ref == null) cnf.ch_ref = "";
            if (cnf.ch_input != "")
                if (!CheckCH_Exists(cnf.ch_input)) return ConfigCodes.Invalid;

            if (cnf.ch_ref != "")
                if (!CheckCH_Exists(cnf.ch_ref)) return ConfigCodes.Invalid;

            // More than 5 items is rejected even when the alarm would otherwise be disabled.
            if (cnf.nitems > 5) return ConfigCodes.Invalid;

            // Only the count of items is checked against the array length; item contents are not
            // validated here.
            if ((cnf.ch_input != "") && (cnf.nitems != 0))
            {
                if (cnf.items == null) return ConfigCodes.Invalid;
                if (cnf.items.Length != cnf.nitems) return ConfigCodes.Invalid;
                return ConfigCodes.Enable;
            }
            else
            {
                // A disabled alarm is normalized to zero items and a null array, so later code
                // sees a consistent empty state.
                cnf.nitems = 0;
                cnf.items = null;
                return ConfigCodes.Disable;
            }


        }

        /// <summary>
        /// Validates an OBD2 channel: number 0 is the master record ('M'), and any other number is
        /// a sub-channel ('C') with a fixed size of 13 and no further checks.
        /// </summary>
        private ConfigCodes ValidOBD2(string id, ref CHOBD2 cnf)
        {
            int n = Convert.ToInt16(id.Substring(1, 2));
            if (n == 0)
            {
                if (cnf.type != 'M') return ConfigCodes.Invalid;
                CHOBD2_Master mstr;
                mstr = (CHOBD2_Master)cnf.config;
                // The master base size is 3; protocols 0–2 add the 32-byte block table, giving 35.
                cnf.tam_cnf = 3;
                // Protocol values of 3 or more are rejected.
                if (mstr.protocol >= 3) return ConfigCodes.Invalid;

                int f = 0;
                if ((mstr.protocol == 0) || (mstr.protocol == 1) || (mstr.protocol == 2))
                {
                    if (mstr.config == null) return ConfigCodes.Invalid;
                    CHOBD2_KW1281 kw1281 = (CHOBD2_KW1281)mstr.config;

                    // The block table must have exactly 32 entries.
                    if (kw1281.bloques == null) return ConfigCodes.Invalid;
                    if (kw1281.bloques.Length != 32) return ConfigCodes.Invalid;

                    // f records whether any block is non-zero; the scan stops at the first one.
                    for (int i = 0; i < 32; i++)
                    {
                        if (kw1281.bloques[i] != 0)
                        {
                            f = 1;
                            break;
                        }
                    }
                    mstr.tam_cnf = 32;
                }

                cnf.tam_cnf += mstr.tam_cnf;
                // A master whose blocks are all zero is valid but disabled.
                if (f == 0) return ConfigCodes.Disable;
                return ConfigCodes.Enable;
            }
            else
            {
                if (cnf.type != 'C') return ConfigCodes.Invalid;
                CHOBD2_SubCH subch;
                subch = (CHOBD2_SubCH)cnf.config;
                cnf.tam_cnf = 13;
                return ConfigCodes.Enable;
            }
        }

        /// <summary>
        /// Validates a shift-control channel. Number 0 is the master (type 0, 14 bytes), 1–4 are
        /// shift records (type 1, 37 bytes), and 5 and above are valve records (type 2, 131 bytes).
        /// </summary>
        private ConfigCodes ValidPShift(string id, ref CHPShift cnf)
        {
            int n = Convert.ToInt16(id.Substring(1, 2));
            if (n == 0)
            {
                if (cnf.type != 0) return ConfigCodes.Invalid;

                CHPShift_Master mstr;
                mstr = (CHPShift_Master)cnf.config;
                cnf.tam_cnf = 14;
                int i = 0;
                for (i = 0; i < PSHF_MASTER_MODE.Length; i++) if (mstr.modo == PSHF_MASTER_MODE[i]) break;
                // The mode must appear in PSHF_MASTER_MODE; the master is always enabled once it
                // does.
                if (i == PSHF_MASTER_MODE.Length) return ConfigCodes.Invalid;

                return ConfigCodes.Enable;
            }
            else if (n < 5)
            {
                if (cnf.type != 1) return ConfigCodes.Invalid;
                CHPShift_Shifts shifts;
                shifts = (CHPShift_Shifts)cnf.config;
                cnf.tam_cnf = 37;
                // Retry counts up and down are limited to 5 each.
                if (shifts.reint_up > 5) return ConfigCodes.Invalid;
                if (shifts.reint_down > 5) return ConfigCodes.Invalid;

                int i = 0;
                for (i = 0; i < GRAL_CNF_CMP.Length; i++) if (shifts.type_activ == GRAL_CNF_CMP[i]) break;
                if (i >= GRAL_CNF_CMP.Length) return ConfigCodes.Invalid;

                // Exactly two inhibit entries are required. Each needs a known comparison type,
                // and its channel must exist when named.
                if (shifts.inh == null) return ConfigCodes.Invalid;
                if (shifts.inh.Length != 2) return ConfigCodes.Invalid;
                for (int j = 0; j < 2; j++)
                {
                    i = 0;
                    for (i = 0; i < GRAL_CNF_CMP.Length; i++) if (shifts.inh[j].type_cmp == GRAL_CNF_CMP[i]) break;
                    if (i >= GRAL_CNF_CMP.Length) return ConfigCodes.Invalid;
                    if (shifts.inh[j].ch_in == null) shifts.inh[j].ch_in = "";
                    if (shifts.inh[j].ch_in != "")
                        if (!CheckCH_Exists(shifts.inh[j].ch_in)) return ConfigCodes.Invalid;

                }

                if (shifts.ch_in == null) shifts.ch_in = "";
                // A missing input channel disables the record, but only after the inhibit entries
                // have passed their checks.
                if (shifts.ch_in == "")
                {
                    return ConfigCodes.Disable;
                }
                else if (!CheckCH_Exists(shifts.ch_in)) return ConfigCodes.Invalid;

                return ConfigCodes.Enable;
            }
            else
            {
                if (cnf.type != 2) return ConfigCodes.Invalid;
                CHPShift_Valves valves;
                valves = (CHPShift_Valves)cnf.config;
                cnf.tam_cnf = 131;

                int i = 0;
                for (i = 0; i < PSHF_VALVES_FUNC.Length; i++) if (valves.function == PSHF_VALVES_FUNC[i]) break;
                // The function must be listed in PSHF_VALVES_FUNC, and gears must hold exactly 10
                // entries.
                if (i == PSHF_VALVES_FUNC.Length) return ConfigCodes.Invalid;

                if (valves.gears == null) return ConfigCodes.Invalid;
                if (valves.gears.Length != 10) return ConfigCodes.Invalid;

                // The valve record is enabled as soon as any gear has a non-zero duration; if all
                // ten durations are zero it is Disable.
                ConfigCodes dbl = ConfigCodes.Disable;


                for (int j = 0; j < 10; j++)
                {
                    i = 0;
                    for (i = 0; i < GRAL_CNF_CMP.Length; i++) if (valves.gears[j].type_comp == GRAL_CNF_CMP[i]) break;
                    if (i >= GRAL_CNF_CMP.Length) return ConfigCodes.Invalid;
                    if (valves.gears[j].ch_inh == null) valves.gears[j].ch_inh = "";
                    if (valves.gears[j].ch_inh != "")
                        if (!CheckCH_Exists(valves.gears[j].ch_inh)) return ConfigCodes.Invalid;
                    if (valves.gears[j].duration != 0) dbl = ConfigCodes.Enable;
                }

                return dbl;
            }

            return ConfigCodes.Invalid;
        }

        /// <summary>
        /// Validates a motor-driver channel by number range: 0 or less is control (type 0), 1–2
        /// type 1, 3–7 generator (type 2), 8–12 type 3, 13–17 simulation (type 4), 18 and above
        /// source (type 5).
        /// </summary>
        private ConfigCodes ValidMDriver(string id, ref CHMotoDriver cnf)
        {
            int n = Convert.ToInt16(id.Substring(1, 2));
            if (n <= 0)
            {
                if (cnf.type != 0) return ConfigCodes.Invalid;

                CHMotoDriver_Ctrl ctrl;
                ctrl = (CHMotoDriver_Ctrl)cnf.config;
                // The control record holds four signals (start, pause, stop, emergency) of 9 bytes
                // each, 36 in total.
                cnf.tam_cnf = 9 * 4;

                // Start
                if (ctrl.start.ch == null) ctrl.start.ch = "";
                if (ctrl.start.ch != "")
                    if (!CheckCH_Exists(ctrl.start.ch)) return ConfigCodes.Invalid;

                int i = 0;

                for (i = 0; i < GRAL_CNF_CMP.Length; i++) if (ctrl.start.type_cmp == GRAL_CNF_CMP[i]) break;
                if (i >= GRAL_CNF_CMP.Length) return ConfigCodes.Invalid;

                // Pause
                if (ctrl.pause.ch == null) ctrl.pause.ch = "";
                if (ctrl.pause.ch != "")
                    if (!CheckCH_Exists(ctrl.pause.ch)) return ConfigCodes.Invalid;

                for (i = 0; i < GRAL_CNF_CMP.Length; i++) if (ctrl.pause.type_cmp == GRAL_CNF_CMP[i]) break;
                if (i >= GRAL_CNF_CMP.Length) return ConfigCodes.Invalid;

                // Stop

                if (ctrl.stop.ch == null) ctrl.stop.ch = "";
                if (ctrl.stop.ch != "")
                    if (!CheckCH_Exists(ctrl.stop.ch)) return ConfigCodes.Invalid;

                for (i = 0; i < GRAL_CNF_CMP.Length; i++) if (ctrl.stop.type_cmp == GRAL_CNF_CMP[i]) break;
                if (i >= GRAL_CNF_CMP.Length) return ConfigCodes.Invalid;

                // Emergencia

                if (ctrl.emergency.ch == null) ctrl.emergency.ch = "";
                if (ctrl.emergency.ch != "")
                    if (!CheckCH_Exists(ctrl.emergency.ch)) return ConfigCodes.Invalid;

                for (i = 0; i < GRAL_CNF_CMP.Length; i++) if (ctrl.emergency.type_cmp == GRAL_CNF_CMP[i]) break;
                if (i >= GRAL_CNF_CMP.Length) return ConfigCodes.Invalid;

                // Control is enabled even when all four signal channels are empty; only named
                // channels and comparison types are checked.
                return ConfigCodes.Enable;
            }
            else if (n < 3)
            {
                if (cnf.type != 1) return ConfigCodes.Invalid;
                // Types 1 and 3 carry no payload, so their size is 0 and only the type tag is
                // checked.
                cnf.tam_cnf = 0;
                return ConfigCodes.Enable;
            }
            else if (n < 8)
            {
                if (cnf.type != 2) return ConfigCodes.Invalid;
                CHMotoDriver_Gen gen;
                gen = (CHMotoDriver_Gen)cnf.config;
                cnf.tam_cnf = 9;

                int i = 0;
                // The generator type must be listed in MDRV_GEN_TYPE.
                for (i = 0; i < MDRV_GEN_TYPE.Length; i++) if (gen.type == MDRV_GEN_TYPE[i]) break;
                if (i >= MDRV_GEN_TYPE.Length) return ConfigCodes.Invalid;
                return ConfigCodes.Enable;
            }
            else if (n < 13)
            {
                if (cnf.type != 3) return ConfigCodes.Invalid;
                cnf.tam_cnf = 0;
                return ConfigCodes.Enable;
            }
            else if (n < 18)
            {
                if (cnf.type != 4) return ConfigCodes.Invalid;
                CHMotoDriver_Sim sim;
                sim = (CHMotoDriver_Sim)cnf.config;
                cnf.tam_cnf = 21;

                if (sim.ch_source == null) sim.ch_source = "";

                if (sim.ch_source != "")
                    if (!CheckCH_Exists(sim.ch_source)) return ConfigCodes.Invalid;

                int i = 0;
                for (i = 0; i < MDRV_SIM_TYPE.Length; i++) if (sim.type == MDRV_SIM_TYPE[i]) break;
                if (i >= MDRV_SIM_TYPE.Length) return ConfigCodes.Invalid;

                // A simulation with no source channel is valid but disabled; its type is still
                // checked first.
                if (sim.ch_source == "") return ConfigCodes.Disable;
                return ConfigCodes.Enable;
            }
            else
            {
                if (cnf.type != 5) return ConfigCodes.Invalid;
                CHMotoDriver_Source src;
                src = (CHMotoDriver_Source)cnf.config;
                cnf.tam_cnf = 12;

                if (src.ch_ref == null) src.ch_ref = "";
                if (src.ch_ref != "")
                    if (!CheckCH_Exists(src.ch_ref)) return ConfigCodes.Invalid;
                if (src.ch_gen == null) src.ch_gen = "";
                if (src.ch_gen != "")
                    if (!CheckCH_Exists(src.ch_gen)) return ConfigCodes.Invalid;
                if (src.ch_man == null) src.ch_man = "";
                if (src.ch_man != "")
                    if (!CheckCH_Exists(src.ch_man)) return ConfigCodes.Invalid;

                // A source record needs both a manual and a generator channel to be enabled; the
                // reference channel is optional.
                if (src.ch_man == "") return ConfigCodes.Disable;
                if (src.ch_gen == "") return ConfigCodes.Disable;
                return ConfigCodes.Enable;
            }
        }

        /// <summary>
        /// Validates a system channel: number 0 is the gear table (type 0, 109 bytes), number 1 is
        /// the RPM limit (type 1, 4 bytes), and any other number is rejected.
        /// </summary>
        private ConfigCodes ValidSytem(string id, ref CHSystem cnf)
        {
            int n = Convert.ToInt16(id.Substring(1, 2));
            if (n == 0)
            {
                if (cnf.type != 0) return ConfigCodes.Invalid;
                CHSystem_Gear gear;
                gear = (CHSystem_Gear)cnf.config;
                cnf.tam_cnf = 109;
                // The number of gears in use must be 6 to 10. The gears array always has 10 slots,
                // whatever cant_gear is.
                if (gear.cant_gear < 6) return ConfigCodes.Invalid;
                if (gear.cant_gear > 10) return ConfigCodes.Invalid;
                if (gear.gears == null) return ConfigCodes.Invalid;
                if (gear.gears.Length != 10) return ConfigCodes.Invalid;
                if (gear.ch_in == null) gear.ch_in = "";
                // With no input channel the gear table is valid but disabled.
                if (gear.ch_in == "")
                {
                    return ConfigCodes.Disable;
                }
                else if (!CheckCH_Exists(gear.ch_in)) return ConfigCodes.Invalid;

                return ConfigCodes.Enable;
            }
            else if (n == 1)
            {
                if (cnf.type != 1) return ConfigCodes.Invalid;
                CHSystem_RPMLimit rpmlmt;
                rpmlmt = (CHSystem_RPMLimit)cnf.config;
                cnf.tam_cnf = 4;
                // The RPM limit record's fields are not checked; it is enabled once the type tag
                // matches.
                return ConfigCodes.Enable;
            }
            else
            {
                return ConfigCodes.Invalid;
            }
        }

        /// <summary>
        /// Validates a CAN channel: number 0 is the bus master ('M'), 1–16 are sub-channels ('C')
        /// that pack lists of input channels into messages, and 17 and above are input channels
        /// ('I') with no payload.
        /// </summary>
        private ConfigCodes ValidCAN(string id, ref CHCANBus cnf)
        {
            int n = Convert.ToInt16(id.Substring(1, 2));
            if (n == 0)
            {
                if (cnf.type != 'M') return ConfigCodes.Invalid;
                CHCANBus_Master mstr;
                mstr = (CHCANBus_Master)cnf.config;
                // The master is 2 bytes. Its speed must match an entry of CAN_BPS; if none
                // matches, the loop ends and control reaches the final Invalid.
                cnf.tam_cnf = 2;

                for (int i = 0; i < CAN_BPS.Length; i++)
                {
                    if (mstr.velocidad == CAN_BPS[i])
                    {
                        // A matching speed of 0 means the bus is off, so the master returns
                        // Disable.
                        if (mstr.velocidad == 0) return ConfigCodes.Disable;
                        return ConfigCodes.Enable;
                    }
                }
            }
            else if (n < 17)
            {
                if (cnf.type != 'C') return ConfigCodes.Invalid;
                CHCANBus_SubCH subch;
                subch = (CHCANBus_SubCH)cnf.config;

                // Model 4 uses a 17-byte sub-channel header and the high-rate transmit table;
                // other models use 16 bytes and CAN_TX_HZ.
                if (_n_model == 4) cnf.tam_cnf = 17;
                else cnf.tam_cnf = 16;

                if ((subch.type_dir != 0) && (subch.type_dir != 1)) return ConfigCodes.Invalid;
                // Direction 1 is allowed only on sub-channels 1–8.
                if ((subch.type_dir == 1) && (n >= 9)) return ConfigCodes.Invalid;
                if ((subch.modo != 0) && (subch.modo != 1)) return ConfigCodes.Invalid;

                int i = 0;
                for (i = 0; i < CAN_TDATA.Length; i++) if (subch.type == CAN_TDATA[i]) break;
                if (i >= CAN_TDATA.Length) return ConfigCodes.Invalid;

                // Alignment, like direction and mode, must be 0 or 1.
                if ((subch.align != 1) && (subch.align != 0)) return ConfigCodes.Invalid;

                if (_n_model == 4)
                {
                    for (i = 0; i < CAN_TX_HIGH_HZ.Length; i++) if (subch.tx_rate == CAN_TX_HIGH_HZ[i]) break;
                    if (i >= CAN_TX_HIGH_HZ.Length) return ConfigCodes.Invalid;
                }
                else
                {
                    for (i = 0; i < CAN_TX_HZ.Length; i++) if (subch.tx_rate == CAN_TX_HZ[i]) break;
                    if (i >= CAN_TX_HZ.Length) return ConfigCodes.Invalid;
                }

                // A sub-channel with no lists is cleared and written back as Disable before the
                // count limit is checked.
                if (subch.cant_list == 0)
                {
                    subch.ch_list = null;
                    cnf.config = subch;
                    return ConfigCodes.Disable;
                }

                // Up to 4 lists are allowed, and the array length must equal cant_list.
                if (subch.cant_list > 4) return ConfigCodes.Invalid;
                if (subch.ch_list == null) return ConfigCodes.Invalid;
                if (subch.cant_list != subch.ch_list.Length) return ConfigCodes.Invalid;
                // Each list adds 7 bytes and each of its channels 14. Two lists with 3 and 2
                // channels on a non-4 model give 16 + 14 + 70 = 100.
                cnf.tam_cnf += (ushort)(7 * (subch.cant_list));

                // bs collects the OR of every list's offset bits for the mask computed below.
                uint bs = 0;
                for (i = 0; i < subch.cant_list; i++)
                {
                    // Each list must hold 1 to 16 channels.
                    if (subch.ch_list[i].n_ch > 16) return ConfigCodes.Invalid;
                    if (subch.ch_list[i].n_ch == 0) return ConfigCodes.Invalid;
                    bs |= subch.ch_list[i].offset;
                    cnf.tam_cnf += (ushort)(14 * (subch.ch_list[i].n_ch));
                    for (int j = 0; j < subch.ch_list[i].n_ch; j++)
                    {
                        // Every listed channel must exist, with a length of 1 to 4 and a non-zero
                        // divisor.
                        if (!CheckCH_Exists(subch.ch_list[i].lst_ch[j].ch_in)) return ConfigCodes.Invalid;
                        if (subch.ch_list[i].lst_ch[j].length < 1) return ConfigCodes.Invalid;
                        if (subch.ch_list[i].lst_ch[j].length > 4) return ConfigCodes.Invalid;
                        if (subch.ch_list[i].lst_ch[j].divisor == 0) return ConfigCodes.Invalid;
                    }
                }

                // With one list or a data type other than 4, the mask keeps all bits. Otherwise
                // the offset bits are removed: offsets 1 and 2 give bs 3 and mask 0xFFFFFFFC.
                if ((subch.cant_list == 1) || (subch.type != 4))
                    subch.mask = 0xffffffff;
                else
                    subch.mask = 0xffffffff - bs;


                // Stores subch back into cnf.config together with the computed mask.
                cnf.config = subch;
                return ConfigCodes.Enable;
            }
            else
            {
                // Input channels ('I') carry no payload; they are linked through the sub-channel
                // lists instead.
                if (cnf.type != 'I') return ConfigCodes.Invalid;
                cnf.tam_cnf = 0;
                return ConfigCodes.Enable;
            }

            return ConfigCodes.Invalid;
        }

        /// <summary>
        /// Returns true when any 'C' record lists id as an input channel. This assumes every such
        /// record has already passed ValidCAN, so each ch_list has cant_list entries and each
        /// lst_ch has n_ch entries.
        /// </summary>
        private bool CheckLinkCANSub(string id, CHCANBus[] cfg)
        {
            for (int i = 0; i < cfg.Length; i++)
                if (cfg[i].type == 'C')
                {
                    CHCANBus_SubCH subch;
                    subch = (CHCANBus_SubCH)cfg[i].config;
                    for (int j = 0; j < subch.cant_list; j++)
                    {
                        for (int k = 0; k < subch.ch_list[j].n_ch; k++)
                        {
                            if (subch.ch_list[j].lst_ch[k].ch_in == id) return true;
                        }

                    }
                }

            return false;
        }

        /// <summary>
        /// Clears the name and unit of every CAN input channel ('I') that no sub-channel list
        /// references, using the configuration returned by GetCH_ConfigCAN.
        /// </summary>
        public void UpdateCANSubStatus()
        {
            CHCANBus[] cfg;

            cfg = GetCH_ConfigCAN();

            for (int i = 0; i < cfg.Length; i++)
                if (cfg[i].type == 'I')
                {
                    // The whole configuration is rescanned for each input channel, so the cost
                    // grows with the number of inputs times the total list entries.
                    if (!CheckLinkCANSub(cfg[i].ch_id, cfg))
                    {
                        ChangeName(cfg[i].ch_id, "");
                        ChangeUnidad(cfg[i].ch_id, "");
                    }
                }
        }

        /// <summary>
        /// Counts how many listed channels all 'C' sub-channels use and returns how many of the 75
        /// slots remain.
        /// </summary>
        public int GetCAN_SlotAvailable()
        {
            int used = 0;

            CHCANBus[] cfg;
            cfg = GetCH_ConfigCAN();

            for (int i = 0; i < cfg.Length; i++)
                if (cfg[i].type == 'C')
                {
                    CHCANBus_SubCH subch;
                    subch = (CHCANBus_SubCH)cfg[i].config;
                    // Every list entry counts as one slot, so the same channel listed twice uses
                    // two.
                    for (int j = 0; j < subch.cant_list; j++) used += subch.ch_list[j].n_ch;
                }

            // The result never goes below zero: 30 used gives 45, and 80 used gives 0.
            if (used >= 75) return 0;

            return (75 - used);

        }

    }
}
