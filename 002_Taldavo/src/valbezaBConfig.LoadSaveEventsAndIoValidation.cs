/*
 * Converts channel configuration structures to and from byte buffers and checks channel settings
 * before they are used. Each Load method parses a buffer of cnf_tam bytes, and each Save method
 * allocates a buffer and fills it, using cnf_tam as its write cursor. Both kinds return Invalid
 * for a malformed layout, Disable for a well-formed but inactive entry, and Enable otherwise. The
 * Valid methods check field ranges and test channel references with CheckCH_Exists. They can also
 * rewrite fields through their ref parameter, for example turning null strings into "". The
 * _n_model field changes what LoadDataEvents and ValidSpecial accept, and align is passed to every
 * multi-byte Convertion call.
 */
using System;
using System.Windows.Forms;

namespace Taldavo
{
    // -------------------------------------------------------------------------
    public partial class valbezaBConfig : ICloneable
    {
        /// <summary>
        /// Writes only the range byte, so the result is a one-byte buffer and cnf_tam ends at 1.
        /// </summary>
        private ConfigCodes SaveDataPeripheral(CHPeripherical cnf_str, ref byte[] cnf_buf, ref ushort cnf_tam, byte align)
        {
            cnf_buf = new byte[1];
            cnf_tam = 0;

            cnf_buf[cnf_tam++] = cnf_str.range;

            return ConfigCodes.Enable;
        }

        /// <summary>
        /// Accepts only a zero-length payload and leaves cnf_str untouched; this pairs with
        /// SaveDataEmpty, which produces a null buffer of length 0.
        /// </summary>
        private ConfigCodes LoadDataEmpty(byte[] cnf_buf, ushort cnf_tam, ref object cnf_str, byte align)
        {
            if (cnf_tam != 0) return ConfigCodes.Invalid;
            return ConfigCodes.Enable;
        }

        private ConfigCodes SaveDataEmpty(object cnf_str, ref byte[] cnf_buf, ref ushort cnf_tam, byte align)
        {
            cnf_buf = null;
            cnf_tam = 0;

            return ConfigCodes.Enable;
        }

        /// <summary>
        /// Layout: a 4-byte channel name slot, a 4-byte single, type_comp, n_date, and then n_date
        /// records of 7 bytes each (4 for fecha, 1 for tipo, 2 for time). The four header fields
        /// add up to the 10-byte minimum.
        /// </summary>
        private ConfigCodes LoadDataCalendar(byte[] cnf_buf, ushort cnf_tam, ref CHCalendar cnf_str, byte align)
        {
            int i = 0;

            if (cnf_tam < 10) return ConfigCodes.Invalid;

            // Reads three characters but advances four bytes, so the last byte of the name slot is
            // skipped.
            cnf_str.ch_input = Convertion.Byte_to_String(cnf_buf, 0, 3);
            i += 4;
            Convertion.Byte_to_Single(cnf_buf, i, ref cnf_str.value_in, align);
            i += 4;

            cnf_str.type_comp = (char)cnf_buf[i++];

            cnf_str.n_date = cnf_buf[i++];

            // At most 60 records are allowed, so the largest accepted payload is 10 + 60 × 7 = 430
            // bytes.
            if (cnf_str.n_date > 60) return ConfigCodes.Invalid;

            // Checks the size before allocating, so the loop below consumes exactly the remaining
            // bytes; for example, n_date 3 requires cnf_tam = 10 + 21 = 31.
            if ((cnf_str.n_date * 7) != (cnf_tam - i)) return ConfigCodes.Invalid;

            // With no records, the previous check has already forced cnf_tam to 10, so the entry
            // is treated as present but inactive.
            if (cnf_str.n_date == 0)
            {
                cnf_str.dias = null;
                if (cnf_tam != i) return ConfigCodes.Invalid;
                return ConfigCodes.Disable;
            }

            cnf_str.dias = new CHCalendarDate[cnf_str.n_date];
            for (byte j = 0; j < cnf_str.n_date; j++)
            {
                Convertion.Byte_to_Fecha(cnf_buf, i, ref cnf_str.dias[j].fecha, align);
                i += 4;

                cnf_str.dias[j].tipo = cnf_buf[i++];

                Convertion.Byte_to_UInt16(cnf_buf, i, ref cnf_str.dias[j].time, align);
                i += 2;
            }

            if (cnf_tam != i) return ConfigCodes.Invalid;

            return ConfigCodes.Enable;
        }

        /// <summary>
        /// Mirrors LoadDataCalendar: it writes the 10-byte header first, then grows the buffer by 7
        /// bytes per record. With n_date 2 the buffer and cnf_tam both end at 24.
        /// </summary>
        private ConfigCodes SaveDataCalendar(CHCalendar cnf_str, ref byte[] cnf_buf, ref ushort cnf_tam, byte align)
        {
            cnf_buf = new byte[10];
            cnf_tam = 0;

            // Width 4 matches the 4-byte slot that the loader skips over.
            Convertion.String_to_Byte(cnf_str.ch_input, ref cnf_buf, cnf_tam, 4);
            cnf_tam += 4;
            Convertion.Single_to_Byte(cnf_str.value_in, ref cnf_buf, cnf_tam, align);
            cnf_tam += 4;

            cnf_buf[cnf_tam++] = (byte)cnf_str.type_comp;

            cnf_buf[cnf_tam++] = cnf_str.n_date;

            // Returns with only the 10-byte header, which LoadDataCalendar also maps to Disable.
            if (cnf_str.n_date == 0) return ConfigCodes.Disable;

            Array.Resize(ref cnf_buf, (int)cnf_tam + 7 * cnf_str.n_date);

            for (byte i = 0; i < cnf_str.n_date; i++)
            {
                Convertion.Fecha_to_Byte(cnf_str.dias[i].fecha, ref cnf_buf, cnf_tam, align);
                cnf_tam += 4;

                cnf_buf[cnf_tam++] = cnf_str.dias[i].tipo;

                Convertion.UInt16_to_Byte(cnf_str.dias[i].time, ref cnf_buf, cnf_tam, align);
                cnf_tam += 2;
            }

            return ConfigCodes.Enable;
        }

        /// <summary>
        /// Header: the condicion byte, then a 2-byte tam_str that must equal the remaining byte
        /// count (cnf_tam − 3). The method reads cnf_str.ch_id but never sets it, so the caller has
        /// to fill it in beforehand. Convert.ToUInt16 throws on non-numeric digits, and Substring
        /// throws if ch_id is shorter than three characters.
        /// </summary>
        private ConfigCodes LoadDataEvents(byte[] cnf_buf, ushort cnf_tam, ref CHEvent cnf_str, byte align)
        {
            int iLen;
            int i = 0;
            int ipos = 0;

            if (cnf_tam < 3) return ConfigCodes.Invalid;

            cnf_str.condicion = (char)cnf_buf[i++];
            Convertion.Byte_to_UInt16(cnf_buf, i, ref cnf_str.tam_str, align);
            i += 2;

            if (cnf_str.tam_str != (cnf_tam - i)) return ConfigCodes.Invalid;

            switch (cnf_str.condicion)
            {
                case 'B':
                    // Takes the two characters after the first as a number; for example, ch_id
                    // "X05" gives 5. Models 0, 2 and 3 require 1–8, other models allow 0–8, and
                    // the payload must be empty.
                    int i1 = Convert.ToUInt16(cnf_str.ch_id.Substring(1, 2));
                    if (_n_model == 0 || _n_model == 2 || _n_model==3)
                    {
                        if (i1 < 1) return ConfigCodes.Invalid;
                    }

                    if (i1 >= 9) return ConfigCodes.Invalid;

                    if (cnf_str.tam_str != 0) return ConfigCodes.Invalid;

                    cnf_str.str = null;

                    break;

                // Only the scoring channel may use 'E'. The payload is a 10-byte header (name,
                // single, type_cmp, n_band) plus 12 bytes per band, with at most 8 bands. For
                // example, 2 bands need tam_str = 34. ipos marks where the payload starts, so i −
                // ipos counts the bytes consumed.
                case 'E':
                    {
                        ipos = i;

                        if (cnf_str.ch_id != ID_CH_SCORING) return ConfigCodes.Invalid;

                        if (cnf_str.tam_str < 10) return ConfigCodes.Invalid;

                        CHEventEval str = new CHEventEval();
                        str.ch_in = Convertion.Byte_to_String(cnf_buf, i, 3);
                        i += 4;
                        Convertion.Byte_to_Single(cnf_buf, i, ref str.value_in, align);
                        i += 4;
                        str.type_cmp = (char)cnf_buf[i++];
                        str.n_band = cnf_buf[i];
                        i++;
                        if (str.n_band > 8) return ConfigCodes.Invalid;

                        str.bandas = null;
                        // With zero bands, both checks ensure nothing follows the header. str is
                        // stored on cnf_str before Disable is returned, so the caller still
                        // receives the parsed header.
                        if (str.n_band == 0)
                        {
                            cnf_str.str = str;
                            if (cnf_tam != i) return ConfigCodes.Invalid;
                            if ((i - ipos) != cnf_str.tam_str) return ConfigCodes.Invalid;
                            return ConfigCodes.Disable;
                        }
                        str.bandas = new CHEventEvalBand[str.n_band];
                        for (int ib = 0; ib < str.n_band; ib++)
                        {
                            Convertion.Byte_to_Single(cnf_buf, i, ref str.bandas[ib].peso, align);
                            i += 4;
                            Convertion.Byte_to_Single(cnf_buf, i, ref str.bandas[ib].limite, align);
                            i += 4;
                            str.bandas[ib].ch_out = Convertion.Byte_to_String(cnf_buf, i, 3);
                            i += 4;
                        }
                        cnf_str.str = str;

                        if ((i - ipos) != cnf_str.tam_str) return ConfigCodes.Invalid;
                    }
                    break;

                // Only 'L' reaches valid parsing here; any other condicion is Invalid. The ch_id
                // number must be at least 9, and it decides the result byte. For 9–12 the result
                // is forced to 'U' and the stored byte is skipped, for 13–16 it is forced to 'L',
                // and from 17 up the stored byte is used. For example, "X14" gives 'L'.
                default:
                    {
                        ipos = i;

                        if (cnf_str.condicion != 'L') return ConfigCodes.Invalid;

                        iLen = Convert.ToUInt16(cnf_str.ch_id.Substring(1, 2));

                        if (iLen < 9) return ConfigCodes.Invalid;

                        if (cnf_str.tam_str < 2) return ConfigCodes.Invalid;

                        CHEventLogic str = new CHEventLogic();

                        if (iLen < 13)
                        {
                            str.result = 'U';
                            i++;
                        }
                        else if (iLen < 17)
                        {
                            str.result = 'L';
                            i++;
                        }
                        else
                        {
                            str.result = (char)cnf_buf[i++];
                        }

                        // Allows up to 4 groups of 3 operands. Each operand takes 13 fixed bytes
                        // plus 2 more, either item_operl and group_operh when result is 'M' or the
                        // 2-byte time otherwise, so it is always 15 bytes. For example, n_oper 2
                        // requires tam_str = 2 + 2 × 45 = 92.
                        str.n_oper = cnf_buf[i++];
                        if (str.n_oper > 4) return ConfigCodes.Invalid;

                        if (str.n_oper == 0)
                        {
                            cnf_str.str = str;
                            if (cnf_tam != i) return ConfigCodes.Invalid;
                            if ((i - ipos) != cnf_str.tam_str) return ConfigCodes.Invalid;
                            return ConfigCodes.Disable;
                        }
                        // Every group is a fixed-length inner array of three operands, matching
                        // the three-iteration loop used by SaveDataEvents.
                        str.oper = new CHEventLogicOper[str.n_oper][];
                        for (int ih = 0; ih < str.n_oper; ih++)
                        {
                            str.oper[ih] = new CHEventLogicOper[3];
                            for (int ic = 0; ic < 3; ic++)
                            {
                                str.oper[ih][ic].ch_oper_1 = Convertion.Byte_to_String(cnf_buf, i, 3);
                                i += 4;
                                str.oper[ih][ic].ch_oper_2 = Convertion.Byte_to_String(cnf_buf, i, 3);
                                i += 4;
                                str.oper[ih][ic].type_comp = (char)cnf_buf[i++];
                                Convertion.Byte_to_Single(cnf_buf, i, ref str.oper[ih][ic].value_2, align);
                                i += 4;

                                if (str.result == 'M')
                                {
                                    str.oper[ih][ic].item_operl = (char)cnf_buf[i++];
                                    str.oper[ih][ic].group_operh = (char)cnf_buf[i++];
                                    // Operands with an 'M' result carry no time on the wire, so
                                    // time is set to zero to keep the struct consistent.
                                    str.oper[ih][ic].time = 0;
                                }
                                else
                                {
                                    Convertion.Byte_to_UInt16(cnf_buf, i, ref str.oper[ih][ic].time, align);
                                    i += 2;
                                }
                            }
                        }
                        cnf_str.str = str;

                        if ((i - ipos) != cnf_str.tam_str) return ConfigCodes.Invalid;
                    }
                    break;
            }

            // For 'B' nothing was read after the header, so i is 3 here and cnf_tam must also be
            // 3.
            if (cnf_tam != i) return ConfigCodes.Invalid;

            return ConfigCodes.Enable;
        }

        /// <summary>
        /// Writes the 3-byte header using the tam_str already stored on cnf_str rather than a
        /// recomputed length, and sizes the buffer to 3 + tam_str. The payload written below
        /// therefore has to fit the stored tam_str, which is the same value LoadDataEvents checks
        /// against.
        /// </summary>
        private ConfigCodes SaveDataEvents(CHEvent cnf_str, ref byte[] cnf_buf, ref ushort cnf_tam, byte align, ConfigIdentNumber info)
        {
            ConfigCodes ret = ConfigCodes.Enable;

            cnf_buf = new byte[3];
            cnf_tam = 0;

            cnf_buf[cnf_tam++] = (byte)cnf_str.condicion;

            Convertion.UInt16_to_Byte(cnf_str.tam_str, ref cnf_buf, cnf_tam, align);
            cnf_tam += 2;

            // For 'B' nothing follows, so cnf_tam stays at 3.
            Array.Resize(ref cnf_buf, cnf_tam + cnf_str.tam_str);

            switch (cnf_str.condicion)
            {
                case 'B':
                    break;

                case 'E':
                    {
                        CHEventEval str = new CHEventEval();
                        // The cast requires cnf_str.str to hold a CHEventEval; a different type
                        // throws InvalidCastException. The new instance created on the line above
                        // is simply replaced.
                        str = (CHEventEval)cnf_str.str;

                        Convertion.String_to_Byte(str.ch_in, ref cnf_buf, cnf_tam, 4);
                        cnf_tam += 4;
                        Convertion.Single_to_Byte(str.value_in, ref cnf_buf, cnf_tam, align);
                        cnf_tam += 4;

                        cnf_buf[cnf_tam++] = (byte)str.type_cmp;

                        cnf_buf[cnf_tam++] = str.n_band;

                        // Zero bands return Disable after writing the 10-byte evaluation header,
                        // matching the loader's Disable case.
                        if (str.n_band == 0) return ConfigCodes.Disable;

                        for (int ib = 0; ib < (int)str.n_band; ib++)
                        {
                            Convertion.Single_to_Byte(str.bandas[ib].peso, ref cnf_buf, cnf_tam, align);
                            cnf_tam += 4;
                            Convertion.Single_to_Byte(str.bandas[ib].limite, ref cnf_buf, cnf_tam, align);
                            cnf_tam += 4;
                            Convertion.String_to_Byte(str.bandas[ib].ch_out, ref cnf_buf, cnf_tam, 4);
                            cnf_tam += 4;
                        }
                    }
                    break;

                default:
                    {
                        CHEventLogic str = new CHEventLogic();
                        str = (CHEventLogic)cnf_str.str;

                        // The result byte is always written, although LoadDataEvents overrides it
                        // with 'U' or 'L' for channel numbers below 17.
                        cnf_buf[cnf_tam++] = (byte)str.result;

                        cnf_buf[cnf_tam++] = str.n_oper;

                        for (int ih = 0; ih < (int)str.n_oper; ih++)
                        {
                            for (int ic = 0; ic < 3; ic++)
                            {
                                Convertion.String_to_Byte(str.oper[ih][ic].ch_oper_1, ref cnf_buf, cnf_tam, 4);
                                cnf_tam += 4;
                                Convertion.String_to_Byte(str.oper[ih][ic].ch_oper_2, ref cnf_buf, cnf_tam, 4);
                                cnf_tam += 4;
                                cnf_buf[cnf_tam++] = (byte)str.oper[ih][ic].type_comp;
                                Convertion.Single_to_Byte(str.oper[ih][ic].value_2, ref cnf_buf, cnf_tam, align);
                                cnf_tam += 4;

                                if (str.result == 'M')
                                {
                                    cnf_buf[cnf_tam++] = (byte)str.oper[ih][ic].item_operl;
                                    cnf_buf[cnf_tam++] = (byte)str.oper[ih][ic].group_operh;

                                    // For model 0, 'M' operands set the result to Disable when
                                    // n_firm is below 5.15 or falls in [6, 7.02); for example, 6.5
                                    // gives Disable and 7.02 stays Enable. The bytes are still
                                    // written, and ret keeps its value through the remaining
                                    // operands.
                                    if (info.n_model == 0)
                                    {
                                        if (info.n_firm < 5.15f) ret = ConfigCodes.Disable;
                                        if (info.n_firm >= 6f && info.n_firm < 7.02f) ret = ConfigCodes.Disable;
                                    }
                                }
                                else
                                {
                                    Convertion.UInt16_to_Byte(str.oper[ih][ic].time, ref cnf_buf, cnf_tam, align);
                                    cnf_tam += 2;
                                }
                            }
                        }
                    }
                    break;
            }

            return ret;
        }

        /// <summary>
        /// Requires polaridad of 0 or 1, resistor between 0 and 2, and n_tabla of at most 20. A
        /// table with fewer than 2 points is replaced, through ref, with the two-point table (0,0)
        /// to (5,5).
        /// </summary>
        private ConfigCodes ValidMixin(string id, ref CHMixerIN cnf)
        {
            if (cnf.polaridad != 0 && cnf.polaridad != 1)
                return ConfigCodes.Invalid;

            if (cnf.resistor < 0) return ConfigCodes.Invalid;
            if (cnf.resistor > 2) return ConfigCodes.Invalid;

            if (cnf.n_tabla > 20) return ConfigCodes.Invalid;

            if (cnf.n_tabla < 2)
            {
                cnf.n_tabla = 2;
                cnf.tabla = new float[cnf.n_tabla][];
                for (int i = 0; i < (int)cnf.n_tabla; i++)
                    cnf.tabla[i] = new float[2];
                cnf.tabla[0][0] = 0;
                cnf.tabla[0][1] = 0;
                cnf.tabla[1][0] = 5;
                cnf.tabla[1][1] = 5;
            }
            // Mode 'L' is accepted without the table consistency checks that follow.
            if (cnf.mode == 'L') return ConfigCodes.Enable;

            if (cnf.tabla == null) return ConfigCodes.Invalid;
            if (cnf.n_tabla != cnf.tabla.Length) return ConfigCodes.Invalid;

            return ConfigCodes.Enable;
        }

        /// <summary>
        /// Accepts the types 'L', 'R' and 'V', and any other type is Invalid. 'R' needs pvuelta of
        /// at least 1, and 'V' also needs diametro of at least 1. Failing these gives Disable
        /// rather than Invalid.
        /// </summary>
        private ConfigCodes ValidPulsein(string id, ref CHPulseIN cnf)
        {
            if (cnf.polarity != 0 && cnf.polarity != 1)
                return ConfigCodes.Invalid;

            switch (cnf.type)
            {
                case 'L':
                    return ConfigCodes.Enable;

                case 'R':
                    if (cnf.pvuelta < 1) return ConfigCodes.Disable;
                    return ConfigCodes.Enable;

                case 'V':
                    if (cnf.pvuelta < 1) return ConfigCodes.Disable;
                    if (cnf.diametro < 1) return ConfigCodes.Disable;
                    return ConfigCodes.Enable;

                default:
                    return ConfigCodes.Invalid;
            }
        }

        /// <summary>
        /// A null ch_ref is written back as "" and gives Disable. A reference to the channel itself
        /// is Invalid, and any other reference must name an existing channel.
        /// </summary>
        private ConfigCodes ValidLogicOut(string id, ref CHOutLog cnf)
        {
            if (cnf.polarity != 0 && cnf.polarity != 1)
                return ConfigCodes.Invalid;

            if (cnf.ch_ref == null) cnf.ch_ref = "";

            if (cnf.ch_ref == "") return ConfigCodes.Disable;

            if (cnf.ch_ref == id) return ConfigCodes.Invalid;

            if (CheckCH_Exists(cnf.ch_ref)) return ConfigCodes.Enable;

            return ConfigCodes.Invalid;
        }

        /// <summary>
        /// An empty ch_active only records Disable in ret, so validation continues and a later bad
        /// field still returns Invalid. ch_duty is optional, but when set it must exist and must
        /// not be the channel itself.
        /// </summary>
        private ConfigCodes ValidPWMOut(string id, ref CHOutPWM cnf)
        {
            if (cnf.polarity != 0 && cnf.polarity != 1)
                return ConfigCodes.Invalid;

            ConfigCodes ret = ConfigCodes.Enable;
            if (cnf.ch_active == null) cnf.ch_active = "";
            if (cnf.ch_active == "")
                ret = ConfigCodes.Disable;
            else
            {
                if (cnf.ch_active == id) return ConfigCodes.Invalid;
                if (!CheckCH_Exists(cnf.ch_active)) return ConfigCodes.Invalid;
            }

            if (cnf.ch_duty == null) cnf.ch_duty = "";
            if (cnf.ch_duty != "")
            {
                if (cnf.ch_duty == id) return ConfigCodes.Invalid;
                if (!CheckCH_Exists(cnf.ch_duty)) return ConfigCodes.Invalid;
            }

            // Each linear search ends with i equal to the array length when no entry matches,
            // which the following test rejects.
            int i;
            for (i = 0; i < GRAL_CNF_CMP.Length; i++)
            {
                if (cnf.type_comp == GRAL_CNF_CMP[i]) break;
            }
            if (i >= GRAL_CNF_CMP.Length) return ConfigCodes.Invalid;

            // frecuency must lie in 0–50000, and a zero divisor is rejected outright.
            if (cnf.divisor == 0) return ConfigCodes.Invalid;
            if (cnf.frecuency < 0) return ConfigCodes.Invalid;
            if (cnf.frecuency > 50000) return ConfigCodes.Invalid;

            for (i = 0; i < PWM_OUT_TYPE.Length; i++)
            {
                if (cnf.type == PWM_OUT_TYPE[i]) break;
            }
            if (i >= PWM_OUT_TYPE.Length) return ConfigCodes.Invalid;

            return ret;
        }

        /// <summary>
        /// The master channel needs type 'M', a config with tam_cnf 4 and a velocidad listed in
        /// RS232_BPS. Casting config throws if it holds another type. Every other id needs type
        /// 'C', tam_cnf 0 and no config.
        /// </summary>
        private ConfigCodes ValidRS232(string id, ref CHRS232 cnf)
        {
            if (id == ID_CH_RS232_MASTER)
            {
                if (cnf.type != 'M') return ConfigCodes.Invalid;

                if (cnf.config == null) return ConfigCodes.Invalid;
                if (cnf.tam_cnf != 4) return ConfigCodes.Invalid;

                CHRS232_Master param = (CHRS232_Master)cnf.config;

                for (int i = 0; i < RS232_BPS.Length; i++)
                {
                    if (param.velocidad == RS232_BPS[i]) return ConfigCodes.Enable;
                }

                return ConfigCodes.Invalid;
            }
            else
            {
                if (cnf.type != 'C')
                    return ConfigCodes.Invalid;

                if (cnf.tam_cnf != 0)
                    return ConfigCodes.Invalid;

                if (cnf.config != null)
                    return ConfigCodes.Invalid;
            }

            return ConfigCodes.Enable;
        }

        /// <summary>
        /// Each of the three references is optional, but a non-empty one must exist. All three
        /// comparison types are checked against GRAL_CNF_CMP for every id, before the id decides
        /// which references are required.
        /// </summary>
        private ConfigCodes ValidSpecial(string id, ref CHSpecial cnf)
        {
            if (cnf.ch_ref1 == null) cnf.ch_ref1 = "";
            if (cnf.ch_ref2 == null) cnf.ch_ref2 = "";
            if (cnf.ch_ref3 == null) cnf.ch_ref3 = "";

            if (cnf.ch_ref1 != "" && !CheckCH_Exists(cnf.ch_ref1)) return ConfigCodes.Invalid;
            if (cnf.ch_ref2 != "" && !CheckCH_Exists(cnf.ch_ref2)) return ConfigCodes.Invalid;
            if (cnf.ch_ref3 != "" && !CheckCH_Exists(cnf.ch_ref3)) return ConfigCodes.Invalid;

            int i;
            for (i = 0; i < GRAL_CNF_CMP.Length; i++)
            {
                if (cnf.type_cmp1 == GRAL_CNF_CMP[i]) break;
            }
            if (i >= GRAL_CNF_CMP.Length) return ConfigCodes.Invalid;

            for (i = 0; i < GRAL_CNF_CMP.Length; i++)
            {
                if (cnf.type_cmp2 == GRAL_CNF_CMP[i]) break;
            }
            if (i >= GRAL_CNF_CMP.Length) return ConfigCodes.Invalid;

            for (i = 0; i < GRAL_CNF_CMP.Length; i++)
            {
                if (cnf.type_cmp3 == GRAL_CNF_CMP[i]) break;
            }
            if (i >= GRAL_CNF_CMP.Length) return ConfigCodes.Invalid;

            switch (id)
            {
                case ID_CH_RPM:
                case ID_CH_CTRL_ALARMA:
                    if (cnf.ch_ref1 == "") return ConfigCodes.Disable;
                    return ConfigCodes.Enable;

                case ID_CH_RUN_LAP_TIME:
                    if (cnf.ch_ref1 == "") return ConfigCodes.Disable;
                    if (cnf.ch_ref2 == "") return ConfigCodes.Disable;
                    return ConfigCodes.Enable;

                case ID_CH_INIT_OPER:
                    // Either reference is enough here, whereas the beacon and run lap time cases
                    // need both.
                    if (cnf.ch_ref1 == "" && cnf.ch_ref2 == "") return ConfigCodes.Disable;
                    return ConfigCodes.Enable;

                case ID_CH_BEACON:
                    if (cnf.ch_ref1 == "" || cnf.ch_ref2 == "") return ConfigCodes.Disable;
                    return ConfigCodes.Enable;

                case ID_CH_LAP_TIME:
                case ID_CH_LAP_NUMBER:
                case ID_CH_DISTANCE:
                case ID_CH_ALARMA_GRAVE:
                case ID_CH_ALARMA_LEVE:
                case ID_CH_ALARMA_MUY_GRAVE:
                case ID_CH_STS_DEVICE:
                case "S12":
                    return ConfigCodes.Enable;

                // "S13" and "S14" are enabled only for models 0 and 2. On other models they fall
                // through to Disable, like any id not listed.
                case "S14":
                case "S13":
                    if (_n_model == 2) return ConfigCodes.Enable;
                    if (_n_model == 0) return ConfigCodes.Enable;
                    break;
            }

            return ConfigCodes.Disable;
        }

        /// <summary>
        /// ch_input is required and must name an existing channel. The low two bits of limit select
        /// the checks, so for example limit 4 gives Disable while limit 5 gives Enable.
        /// </summary>
        private ConfigCodes ValidErrors(string id, ref CHErrores cnf)
        {
            if (cnf.ch_input == null) cnf.ch_input = "";

            if (cnf.ch_input != "")
            {
                if (!CheckCH_Exists(cnf.ch_input)) return ConfigCodes.Invalid;
            }
            else
            {
                return ConfigCodes.Disable;
            }

            if ((cnf.limit & 3) == 0) return ConfigCodes.Disable;

            return ConfigCodes.Enable;
        }
    }
    // -------------------------------------------------------------------------
}
