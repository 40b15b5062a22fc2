/*
 * Converts channel configuration records between byte buffers and the typed channel structures,
 * with a Load method that parses each channel kind and, for most kinds, a Save method that
 * serializes it. Pulse input, logic output and PWM records have a fixed length. RS232, OBD2 and
 * CAN records start with a type byte and a 2-byte payload length. PShift and System records use a
 * 1-byte type and a 1-byte length. Load returns Invalid on any length, type or channel-ID
 * mismatch. The shared _n_model field changes the PWM and CAN layouts, so a buffer must be saved
 * and loaded under the same model.
 */
using System;

namespace Taldavo
{
    public partial class valbezaBConfig : System.ICloneable
    {
        /// <summary>
        /// Parses a fixed 5-byte pulse-input record. The layout is type at offset 0, polarity at 1,
        /// diametro at 2–3 and pvuelta at 4. Any other length is rejected before any byte is read,
        /// so a short buffer returns Invalid instead of being indexed.
        /// </summary>
        private valbezaBConfig.ConfigCodes LoadDataPulseIn(byte[] cnf_buf, ushort cnf_tam, ref CHPulseIN cnf_str, byte align)
        {
            int e = 0;

            if (cnf_tam != 5) return ConfigCodes.Invalid;

            cnf_str.type = (char)cnf_buf[e++];
            cnf_str.polarity = cnf_buf[e++];
            // The offset is passed to Convertion by value, so e is moved past the two bytes by
            // hand after the call. Both multi-byte directions take the same align setting.
            Convertion.Byte_to_UInt16(cnf_buf, e, ref cnf_str.diametro, align);
            e += 2;
            cnf_str.pvuelta = cnf_buf[e++];

            if (cnf_tam != e) return ConfigCodes.Invalid;
            return valbezaBConfig.ConfigCodes.Enable;
        }
        /// <summary>
        /// Writes the same 5-byte layout into a new array that replaces the caller's buffer.
        /// cnf_tam ends at 5, the number of bytes written, so LoadDataPulseIn accepts the result.
        /// </summary>
        private valbezaBConfig.ConfigCodes SaveDataPulseIn(CHPulseIN cnf_str, ref byte[] cnf_buf, ref ushort cnf_tam, byte align)
        {
            cnf_buf = new byte[5];
            cnf_tam = 0;
            cnf_buf[cnf_tam++] = (byte)cnf_str.type;
            cnf_buf[cnf_tam++] = cnf_str.polarity;
            Convertion.UInt16_to_Byte(cnf_str.diametro, ref cnf_buf, cnf_tam, align);
            cnf_tam += 2;
            cnf_buf[cnf_tam++] = cnf_str.pvuelta;

            return valbezaBConfig.ConfigCodes.Enable;
        }
        /// <summary>
        /// Parses a 5-byte logic-output record. A 4-byte channel-reference field at offset 0 is
        /// followed by polarity at offset 4. The string is read with a length argument of 3 from a
        /// field that takes four bytes in the record, and SaveDataLogOut writes it with a width of
        /// 4. The align argument is not used by this layout.
        /// </summary>
        private valbezaBConfig.ConfigCodes LoadDataLogOut(byte[] cnf_buf, int cnf_tam, ref CHOutLog cnf_str, byte align)
        {
            int e = 0;

            if (cnf_tam != 5) return ConfigCodes.Invalid;

            cnf_str.ch_ref = Convertion.Byte_to_String(cnf_buf, 0, 3);
            e += 4;
            cnf_str.polarity = cnf_buf[e++];

            if (cnf_tam != e) return ConfigCodes.Invalid;
            return valbezaBConfig.ConfigCodes.Enable;
        }
        /// <summary>
        /// Writes the 4-byte channel reference and then polarity into a new 5-byte buffer. cnf_tam
        /// finishes at 5.
        /// </summary>
        private valbezaBConfig.ConfigCodes SaveDataLogOut(CHOutLog cnf_str, ref byte[] cnf_buf, ref ushort cnf_tam, byte align)
        {
            cnf_buf = new byte[5];
            cnf_tam = 0;

            Convertion.String_to_Byte(cnf_str.ch_ref, ref cnf_buf, cnf_tam, 4);
            cnf_tam += 4;
            cnf_buf[cnf_tam] = cnf_str.polarity;
            cnf_tam++;

            return valbezaBConfig.ConfigCodes.Enable;
        }
        /// <summary>
        /// Parses a PWM-output record whose size depends on _n_model: 23 bytes on model 4 and 22
        /// otherwise. Offsets are ch_active 0–3, ch_duty 4–7, value_in 8–11, type_comp 12,
        /// frecuency 13–14, multiplier 15–16, divisor 17–18, adder 19–20 and polarity 21. On model
        /// 4 only, a type byte follows at offset 22.
        /// </summary>
        private valbezaBConfig.ConfigCodes LoadDataPWMOut(byte[] cnf_buf, int cnf_tam, ref CHOutPWM cnf_str, byte align)
        {
            int e = 0;

            if (_n_model == 4)
            {
                if (cnf_tam != 23) return ConfigCodes.Invalid;
            }
            else
            {
                if (cnf_tam != 22) return ConfigCodes.Invalid;
            }

            cnf_str.ch_active = Convertion.Byte_to_String(cnf_buf, 0, 3);
            e += 4;
            cnf_str.ch_duty = Convertion.Byte_to_String(cnf_buf, e, 3);
            e += 4;
            Convertion.Byte_to_Single(cnf_buf, e, ref cnf_str.value_in, align);
            e += 4;
            cnf_str.type_comp = (char)cnf_buf[e++];
            Convertion.Byte_to_UInt16(cnf_buf, e, ref cnf_str.frecuency, align);
            e += 2;
            Convertion.Byte_to_Int16(cnf_buf, e, ref cnf_str.multiplier, align);
            e += 2;
            Convertion.Byte_to_Int16(cnf_buf, e, ref cnf_str.divisor, align);
            e += 2;
            Convertion.Byte_to_Int16(cnf_buf, e, ref cnf_str.adder, align);
            e += 2;
            cnf_str.polarity = cnf_buf[e++];

            // type is reset first so that, on models other than 4, the ref structure does not keep
            // a value from an earlier load.
            cnf_str.type = 0;
            if (_n_model == 4) cnf_str.type = cnf_buf[e++];

            if (cnf_tam != e) return ConfigCodes.Invalid;
            return valbezaBConfig.ConfigCodes.Enable;
        }
        /// <summary>
        /// Mirrors LoadDataPWMOut and sizes the buffer from the current _n_model. A buffer saved
        /// under one model fails the length check when loaded under another.
        /// </summary>
        private valbezaBConfig.ConfigCodes SaveDataPWMOut(CHOutPWM cnf_str, ref byte[] cnf_buf, ref ushort cnf_tam, byte align)
        {
            if (_n_model == 4)
            {
                cnf_buf = new byte[23];
            }
            else
            {
                cnf_buf = new byte[22];
            }
            cnf_tam = 0;

            Convertion.String_to_Byte(cnf_str.ch_active, ref cnf_buf, cnf_tam, 4);
            cnf_tam += 4;
            Convertion.String_to_Byte(cnf_str.ch_duty, ref cnf_buf, cnf_tam, 4);
            cnf_tam += 4;
            Convertion.Single_to_Byte(cnf_str.value_in, ref cnf_buf, cnf_tam, align);
            cnf_tam += 4;
            cnf_buf[cnf_tam++] = (byte)cnf_str.type_comp;
            Convertion.UInt16_to_Byte(cnf_str.frecuency, ref cnf_buf, cnf_tam, align);
            cnf_tam += 2;
            Convertion.Int16_to_Byte(cnf_str.multiplier, ref cnf_buf, cnf_tam, align);
            cnf_tam += 2;
            Convertion.Int16_to_Byte(cnf_str.divisor, ref cnf_buf, cnf_tam, align);
            cnf_tam += 2;
            Convertion.Int16_to_Byte(cnf_str.adder, ref cnf_buf, cnf_tam, align);
            cnf_tam += 2;
            cnf_buf[cnf_tam++] = cnf_str.polarity;

            // Only model 4 has the trailing type byte. This is what makes its record 23 bytes
            // long.
            if (_n_model == 4)
            {
                cnf_buf[cnf_tam++] = cnf_str.type;
            }

            return valbezaBConfig.ConfigCodes.Enable;
        }
        /// <summary>
        /// RS232 records have a 3-byte header: type, then a 2-byte tam_cnf that must equal the
        /// remaining length cnf_tam − 3. ch_id is never read from the buffer. It is taken from
        /// cnf_str as passed in, so the caller must set it before loading.
        /// </summary>
        private valbezaBConfig.ConfigCodes LoadDataRS232(byte[] cnf_buf, ushort cnf_tam, ref CHRS232 cnf_str, byte align)
        {
            int e = 0;

            if (cnf_tam < 3) return ConfigCodes.Invalid;
            cnf_str.type = (char)cnf_buf[e++];
            Convertion.Byte_to_UInt16(cnf_buf, e, ref cnf_str.tam_cnf, align);
            e += 2;

            if (cnf_str.tam_cnf != (cnf_tam - e)) return ConfigCodes.Invalid;
            // Master records ('M') must carry the RS232 master channel ID and exactly 4 payload
            // bytes holding velocidad. For example, cnf_tam 7 gives tam_cnf 4, with velocidad read
            // from offsets 3–6.
            if (cnf_str.type == 'M')
            {
                int m_e;
                CHRS232_Master m_str;

                m_e = e;
                if (cnf_str.ch_id != ID_CH_RS232_MASTER) return valbezaBConfig.ConfigCodes.Invalid;
                if (cnf_str.tam_cnf != 4) return ConfigCodes.Invalid;
                m_str = new CHRS232_Master();
                Convertion.Byte_to_UInt32(cnf_buf, e, ref m_str.velocidad, align);
                e += 4;
                cnf_str.config = m_str;
                if ((e - m_e) != cnf_str.tam_cnf) return ConfigCodes.Invalid;
            }
            else
            {
                // Every other type must not use the master ID and must have an empty payload. Its
                // config is cleared to null.
                if (cnf_str.ch_id == ID_CH_RS232_MASTER) return valbezaBConfig.ConfigCodes.Invalid;
                if (cnf_str.tam_cnf != 0) return ConfigCodes.Invalid;
                cnf_str.config = null;
            }

            if (cnf_tam != e) return ConfigCodes.Invalid;
            return valbezaBConfig.ConfigCodes.Enable;
        }
        /// <summary>
        /// Writes the 3-byte header and then grows the buffer to 3 + tam_cnf. Array.Resize keeps
        /// the header and zero-fills the new bytes. The stored tam_cnf is written as-is rather than
        /// recomputed, so it must already match the payload: 4 for 'M' and 0 otherwise. Otherwise
        /// the master write does not fit, or Load rejects the result.
        /// </summary>
        private valbezaBConfig.ConfigCodes SaveDataRS232(CHRS232 cnf_str, ref byte[] cnf_buf, ref ushort cnf_tam, byte align)
        {
            cnf_buf = new byte[3];
            cnf_tam = 0;
            cnf_buf[cnf_tam++] = (byte)cnf_str.type;
            Convertion.UInt16_to_Byte(cnf_str.tam_cnf, ref cnf_buf, cnf_tam, align);
            cnf_tam += 2;

            Array.Resize<byte>(ref cnf_buf, cnf_tam + cnf_str.tam_cnf);
            if (cnf_str.type == 'M')
            {
                CHRS232_Master m_cnf;

                // The config object must be a CHRS232_Master for this cast to succeed. Its
                // velocidad then takes the 4 bytes after the header.
                m_cnf = (CHRS232_Master)cnf_str.config;
                Convertion.UInt32_to_Byte(m_cnf.velocidad, ref cnf_buf, cnf_tam, align);
                cnf_tam += 4;
            }

            return valbezaBConfig.ConfigCodes.Enable;
        }
        /// <summary>
        /// OBD2 records use the same 3-byte header as RS232. A master payload is 35 bytes: 1
        /// protocol byte, a 2-byte inner length and 32 block bytes. A sub-channel payload is 13
        /// bytes: timeout 2, pid 2, type_conv 1, aux_c 4 and aux_d 4. As with RS232, ch_id comes
        /// from the structure passed in, not from the buffer.
        /// </summary>
        private valbezaBConfig.ConfigCodes LoadDataOBD2(byte[] cnf_buf, ushort cnf_tam, ref CHOBD2 cnf_str, byte align)
        {
            int e = 0;
            string a;
            short b;
            int i;

            if (cnf_tam < 3) return ConfigCodes.Invalid;
            cnf_str.type = (char)cnf_buf[e++];
            Convertion.Byte_to_UInt16(cnf_buf, e, ref cnf_str.tam_cnf, align);
            e += 2;

            if (cnf_str.tam_cnf != (cnf_tam - e)) return ConfigCodes.Invalid;
            // Substring throws if ch_id is shorter than three characters, and Convert.ToInt16
            // throws FormatException on non-digits. Such an exception propagates to the caller
            // instead of producing Invalid.
            a = cnf_str.ch_id.Substring(1, 2);
            b = Convert.ToInt16(a);
            if (cnf_str.type == 'M')
            {
                if (cnf_str.ch_id != ID_CH_OBD_MASTER) return valbezaBConfig.ConfigCodes.Invalid;
                if (cnf_str.tam_cnf != 35) return ConfigCodes.Invalid;

                CHOBD2_Master m_str = new CHOBD2_Master();
                m_str.protocol = cnf_buf[e++];
                // Protocols 3 and above are rejected here. Every protocol that reaches the branch
                // below is therefore 0, 1 or 2, and each needs an inner length of exactly 32.
                if (m_str.protocol >= 3) return ConfigCodes.Invalid;
                Convertion.Byte_to_UInt16(cnf_buf, e, ref m_str.tam_cnf, align);
                e += 2;

                if ((m_str.protocol == 0) || (m_str.protocol == 1) || (m_str.protocol == 2))
                {
                    if (m_str.tam_cnf != 32) return ConfigCodes.Invalid;
                    CHOBD2_KW1281 m_cnf = new CHOBD2_KW1281();
                    m_cnf.bloques = new byte[32];
                    // The 32 block bytes are copied one by one into a fresh array, so the
                    // structure does not share storage with cnf_buf.
                    for (i = 0; i < 32; i++) m_cnf.bloques[i] = cnf_buf[e++];
                    m_str.config = m_cnf;
                }

                cnf_str.config = m_str;

            }
            else
            {
                // Non-master OBD2 records must not use the master ID and must have the 13-byte
                // sub-channel payload.
                if (cnf_str.ch_id == ID_CH_OBD_MASTER) return valbezaBConfig.ConfigCodes.Invalid;
                if (cnf_str.tam_cnf != 13) return ConfigCodes.Invalid;
                CHOBD2_SubCH m_str = new CHOBD2_SubCH();
                Convertion.Byte_to_UInt16(cnf_buf, e, ref m_str.timeout, align);
                e += 2;
                Convertion.Byte_to_UInt16(cnf_buf, e, ref m_str.pid, align);
                e += 2;
                m_str.type_conv = cnf_buf[e++];
                Convertion.Byte_to_Single(cnf_buf, e, ref m_str.aux_c, align);
                e += 4;
                Convertion.Byte_to_Single(cnf_buf, e, ref m_str.aux_d, align);
                e += 4;
                cnf_str.config = m_str;
            }

            if (cnf_tam != e) return ConfigCodes.Invalid;
            return valbezaBConfig.ConfigCodes.Enable;
        }
        /// <summary>
        /// Parses CAN records after the usual 3-byte header. Three types are accepted: 'C'
        /// sub-channels, 'I' entries with no payload and 'M' master. nmodel defaults to −1, meaning
        /// the current _n_model. Passing another model parses a record written in that model's
        /// layout, which mainly changes the width of tx_rate.
        /// </summary>
        private valbezaBConfig.ConfigCodes LoadDataCAN(byte[] cnf_buf, ushort cnf_tam, ref CHCANBus cnf_str, byte align, int nmodel = -1)
        {
            int e = 0;
            string a;
            short b;
            int i;

            if (cnf_tam < 3) return ConfigCodes.Invalid;
            cnf_str.type = (char)cnf_buf[e++];
            Convertion.Byte_to_UInt16(cnf_buf, e, ref cnf_str.tam_cnf, align);
            e += 2;

            if (cnf_str.tam_cnf != (cnf_tam - e)) return ConfigCodes.Invalid;
            // The two characters after the first one in ch_id give the channel number b, which
            // selects the allowed type. Substring and Convert.ToInt16 throw on a short or
            // non-numeric ID rather than returning Invalid.
            a = cnf_str.ch_id.Substring(1, 2);
            b = Convert.ToInt16(a);

            switch (cnf_str.type)
            {
                // Sub-channels require b from 1 to 16. The fixed part is type_dir 1, modo 1,
                // device 4, mask 4, type 1, align 1, timeout 2, tx_rate and cant_list 1. tx_rate
                // is 2 bytes on model 4 and 1 byte otherwise, which gives the minimum payload of
                // 17 or 16 bytes.
                case 'C':
                    {
                        int m_tam = e;
                        CHCANBus_SubCH m_str;

                        if (b < 1)
                            return ConfigCodes.Invalid;

                        if (b >= 17)
                            return ConfigCodes.Invalid;

                        if (nmodel == -1) nmodel = _n_model;

                        if (nmodel == 4)
                        {
                            if (cnf_str.tam_cnf < 17)
                                return ConfigCodes.Invalid;
                        }
                        else
                        {
                            if (cnf_str.tam_cnf < 16)
                                return ConfigCodes.Invalid;
                        }

                        m_str = new CHCANBus_SubCH();
                        m_str.type_dir = cnf_buf[e++];
                        m_str.modo = cnf_buf[e++];
                        Convertion.Byte_to_UInt32(cnf_buf, e, ref m_str.device, align);
                        e += 4;
                        Convertion.Byte_to_UInt32(cnf_buf, e, ref m_str.mask, align);
                        e += 4;
                        m_str.type = cnf_buf[e++];
                        m_str.align = cnf_buf[e++];

                        Convertion.Byte_to_UInt16(cnf_buf, e, ref m_str.timeout, align);
                        e += 2;

                        // When a model-4 record is parsed while the current model is different,
                        // tx_rate is capped at the last element of CAN_TX_HZ.
                        if (nmodel == 4)
                        {
                            Convertion.Byte_to_UInt16(cnf_buf, e, ref m_str.tx_rate, align);
                            e += 2;
                            if ((_n_model != nmodel) && (m_str.tx_rate > CAN_TX_HZ[CAN_TX_HZ.Length - 1]))
                            {
                                m_str.tx_rate = CAN_TX_HZ[CAN_TX_HZ.Length - 1];
                            }
                        }
                        else
                        {
                            m_str.tx_rate = cnf_buf[e++];
                        }


                        // Up to four lists are allowed. With zero lists, ch_list stays null and
                        // the record must end exactly here. The method then returns Disable
                        // instead of Enable, though config has still been filled in.
                        m_str.cant_list = cnf_buf[e++];
                        if (m_str.cant_list > 4) return ConfigCodes.Invalid;
                        m_str.ch_list = null;
                        if (m_str.cant_list == 0)
                        {
                            if (cnf_tam != e) return ConfigCodes.Invalid;
                            cnf_str.config = m_str;
                            if ((e - m_tam) != cnf_str.tam_cnf) return ConfigCodes.Invalid;
                            return valbezaBConfig.ConfigCodes.Disable;
                        }

                        // Each list has a 7-byte header (offset 2, sub_id 2, mask 2, n_ch 1)
                        // followed by n_ch entries of 14 bytes each, with n_ch from 1 to 16. For
                        // example, model 4 with one list of 2 channels gives tam_cnf 17 + 7 + 28 =
                        // 52 and cnf_tam 55.
                        m_str.ch_list = new CHCANBus_SubCHList[m_str.cant_list];
                        for (i = 0; i < m_str.cant_list; i++)
                        {
                            Convertion.Byte_to_UInt16(cnf_buf, e, ref m_str.ch_list[i].offset, align);
                            e += 2;
                            Convertion.Byte_to_UInt16(cnf_buf, e, ref m_str.ch_list[i].sub_id, align);
                            e += 2;
                            Convertion.Byte_to_UInt16(cnf_buf, e, ref m_str.ch_list[i].mask, align);
                            e += 2;
                            m_str.ch_list[i].n_ch = cnf_buf[e++];
                            if (m_str.ch_list[i].n_ch > 16) return ConfigCodes.Invalid;
                            m_str.ch_list[i].lst_ch = null;
                            if (m_str.ch_list[i].n_ch == 0) return ConfigCodes.Invalid;
                            m_str.ch_list[i].lst_ch = new CHCANBus_SID[m_str.ch_list[i].n_ch];
                            for (int j = 0; j < m_str.ch_list[i].n_ch; j++)
                            {
                                // Each entry is ch_in 4 bytes, length 1, offset 1, mask 2,
                                // multiplier 2, divisor 2 and adder 2, for 14 bytes in all.
                                m_str.ch_list[i].lst_ch[j].ch_in = Convertion.Byte_to_String(cnf_buf, e, 3);
                                e += 4;
                                m_str.ch_list[i].lst_ch[j].length = cnf_buf[e++];
                                m_str.ch_list[i].lst_ch[j].offset = cnf_buf[e++];
                                Convertion.Byte_to_UInt16(cnf_buf, e, ref m_str.ch_list[i].lst_ch[j].mask, align);
                                e += 2;
                                Convertion.Byte_to_Int16(cnf_buf, e, ref m_str.ch_list[i].lst_ch[j].multiplier, align);
                                e += 2;
                                Convertion.Byte_to_Int16(cnf_buf, e, ref m_str.ch_list[i].lst_ch[j].divisor, align);
                                e += 2;
                                Convertion.Byte_to_Int16(cnf_buf, e, ref m_str.ch_list[i].lst_ch[j].adder, align);
                                e += 2;
                            }
                        }
                        cnf_str.config = m_str;

                        // The bytes consumed after the header must equal tam_cnf exactly. A
                        // payload longer than the lists it declares is therefore Invalid, not
                        // silently ignored.
                        if ((e - m_tam) != cnf_str.tam_cnf) return ConfigCodes.Invalid;
                        break;
                    }
                // 'I' entries are only valid for channel numbers of 17 and above and carry no
                // payload.
                case 'I':
                    if (b < 17) return ConfigCodes.Invalid;
                    if (cnf_str.tam_cnf != 0) return ConfigCodes.Invalid;
                    cnf_str.config = null;
                    break;
                // The master record needs the CAN master ID and a 2-byte velocidad as its only
                // payload.
                case 'M':
                    if (cnf_str.ch_id != ID_CH_CAN_MASTER) return valbezaBConfig.ConfigCodes.Invalid;
                    if (cnf_str.tam_cnf != 2) return ConfigCodes.Invalid;
                    CHCANBus_Master m_cnf = new CHCANBus_Master();
                    Convertion.Byte_to_UInt16(cnf_buf, e, ref m_cnf.velocidad, align);
                    e += 2;
                    cnf_str.config = m_cnf;
                    break;
                default:
                    return ConfigCodes.Invalid;
            }

            if (cnf_tam != e) return ConfigCodes.Invalid;
            return valbezaBConfig.ConfigCodes.Enable;
        }
        /// <summary>
        /// Writes the 3-byte OBD2 header and grows the buffer to 3 + tam_cnf. The stored tam_cnf
        /// must already be 35 for a master or 13 for a sub-channel. For a master, the protocol
        /// byte, inner length and 32 blocks are written first. The method returns Disable when all
        /// 32 blocks are zero, after the buffer has been filled, and Invalid for a protocol outside
        /// 0–2.
        /// </summary>
        private valbezaBConfig.ConfigCodes SaveDataOBD2(CHOBD2 cnf_str, ref byte[] cnf_buf, ref ushort cnf_tam, byte align)
        {
            cnf_buf = new byte[3];
            cnf_tam = 0;
            cnf_buf[cnf_tam++] = (byte)cnf_str.type;
            Convertion.UInt16_to_Byte(cnf_str.tam_cnf, ref cnf_buf, cnf_tam, align);
            cnf_tam += 2;

            Array.Resize<byte>(ref cnf_buf, cnf_tam + cnf_str.tam_cnf);
            {
                if (cnf_str.type == 'M')
                {
                    CHOBD2_Master m_str = new CHOBD2_Master();
                    m_str = (CHOBD2_Master)cnf_str.config;
                    cnf_buf[cnf_tam++] = m_str.protocol;
                    Convertion.UInt16_to_Byte(m_str.tam_cnf, ref cnf_buf, cnf_tam, align);
                    cnf_tam += 2;

                    if ((m_str.protocol == 0) || (m_str.protocol == 1) || (m_str.protocol == 2))
                    {
                        CHOBD2_KW1281 m_cnf = new CHOBD2_KW1281();
                        int btot = 0;
                        m_cnf = (CHOBD2_KW1281)m_str.config;
                        for (int i = 0; i < 32; i++)
                        {
                            cnf_buf[cnf_tam++] = m_cnf.bloques[i];
                            if (m_cnf.bloques[i] != 0) btot = 1;
                        }
                        if (btot == 0)
                        {
                            return ConfigCodes.Disable;
                        }
                    }
                    else
                    {
                        return ConfigCodes.Invalid;
                    }


                }
                else
                {
                    // The sub-channel payload is 13 bytes, in the same order LoadDataOBD2 reads
                    // it. cnf_tam ends at 16.
                    CHOBD2_SubCH m_str = new CHOBD2_SubCH();
                    m_str = (CHOBD2_SubCH)cnf_str.config;
                    Convertion.UInt16_to_Byte(m_str.timeout, ref cnf_buf, cnf_tam, align);
                    cnf_tam += 2;
                    Convertion.UInt16_to_Byte(m_str.pid, ref cnf_buf, cnf_tam, align);
                    cnf_tam += 2;
                    cnf_buf[cnf_tam++] = m_str.type_conv;
                    Convertion.Single_to_Byte(m_str.aux_c, ref cnf_buf, cnf_tam, align);
                    cnf_tam += 4;
                    Convertion.Single_to_Byte(m_str.aux_d, ref cnf_buf, cnf_tam, align);
                    cnf_tam += 4;
                }
                return valbezaBConfig.ConfigCodes.Enable;
            }
        }
        /// <summary>
        /// PShift records use a 2-byte header: a numeric type byte and a 1-byte tam_cnf, unlike the
        /// 2-byte length used by CAN and OBD2. Type 0 is the master, type 1 a shift channel and
        /// type 2 a valve channel. ch_id is read from the structure passed in to get the channel
        /// number.
        /// </summary>
        private valbezaBConfig.ConfigCodes LoadDataPShift(byte[] cnf_buf, ushort cnf_tam, ref CHPShift cnf_str, byte align)
        {
            int e = 0;
            string a;
            short b;
            int i;

            if (cnf_tam < 2) return ConfigCodes.Invalid;
            cnf_str.type = cnf_buf[e++];
            cnf_str.tam_cnf = cnf_buf[e++];

            if (cnf_str.tam_cnf != (cnf_tam - e)) return ConfigCodes.Invalid;
            a = cnf_str.ch_id.Substring(1, 2);
            b = Convert.ToInt16(a);

            byte m_type = cnf_str.type;
            switch (m_type)
            {
                // Master payload is 14 bytes: modo 1, delay_inh 2, delay_afault 2, ch_fault 4,
                // cmp_fault 1 and value_fault 4. It is only accepted with the PShift master ID.
                case 0:
                    {
                        CHPShift_Master cnf_m;

                        if (cnf_str.ch_id != ID_CH_PSHF_MASTER) return valbezaBConfig.ConfigCodes.Invalid;
                        if (cnf_str.tam_cnf != 14) return valbezaBConfig.ConfigCodes.Invalid;
                        cnf_m = new CHPShift_Master();
                        cnf_m.modo = cnf_buf[e++];
                        Convertion.Byte_to_UInt16(cnf_buf, e, ref cnf_m.delay_inh, align);
                        e += 2;
                        Convertion.Byte_to_UInt16(cnf_buf, e, ref cnf_m.delay_afault, align);
                        e += 2;
                        cnf_m.ch_fault = Convertion.Byte_to_String(cnf_buf, e, 3);
                        e += 4;
                        cnf_m.cmp_fault = (char)cnf_buf[e++];
                        Convertion.Byte_to_Single(cnf_buf, e, ref cnf_m.value_fault, align);
                        e += 4;
                        cnf_str.config = cnf_m;
                        break;
                    }
                case 1:
                    {
                        CHPShift_Shifts cnf_m;

                        // Shift channels require a channel number from 1 to 4. The 37-byte form
                        // has a 15-byte head and two 11-byte inhibit items. The 48-byte form adds
                        // an 11-byte second activation block.
                        if (b < 1) return ConfigCodes.Invalid;
                        if (b >= 5) return ConfigCodes.Invalid;
                        if ((cnf_str.tam_cnf != 37) && (cnf_str.tam_cnf != 48)) return valbezaBConfig.ConfigCodes.Invalid;

                        cnf_m = new CHPShift_Shifts();
                        cnf_m.ch_in = Convertion.Byte_to_String(cnf_buf, e, 3);
                        e += 4;
                        cnf_m.type_activ = (char)cnf_buf[e++];
                        Convertion.Byte_to_Single(cnf_buf, e, ref cnf_m.value_activ, align);
                        e += 4;
                        Convertion.Byte_to_UInt16(cnf_buf, e, ref cnf_m.retention, align);
                        e += 2;
                        Convertion.Byte_to_UInt16(cnf_buf, e, ref cnf_m.delay_inh, align);
                        e += 2;
                        cnf_m.reint_up = cnf_buf[e++];
                        cnf_m.reint_down = cnf_buf[e++];

                        cnf_m.inh = new CHPShift_ShiftsItem[2];
                        // Each inhibit item is ch_in 4, type_cmp 1, value 4 and delay 2 bytes.
                        // There are always exactly two, occupying payload offsets 15–36.
                        for (i = 0; i < 2; i++)
                        {
                            cnf_m.inh[i].ch_in = Convertion.Byte_to_String(cnf_buf, e, 3);
                            e += 4;
                            cnf_m.inh[i].type_cmp = (char)cnf_buf[e++];
                            Convertion.Byte_to_Single(cnf_buf, e, ref cnf_m.inh[i].value, align);
                            e += 4;
                            Convertion.Byte_to_UInt16(cnf_buf, e, ref cnf_m.inh[i].delay, align);
                            e += 2;
                        }

                        // The long form reads the second activation from payload offsets 37–47.
                        // The short form fills fixed defaults, so these fields never keep values
                        // from an earlier load.
                        if (cnf_str.tam_cnf == 48)
                        {
                            cnf_m.ch_in2 = Convertion.Byte_to_String(cnf_buf, e, 3);
                            e += 4;
                            cnf_m.type_activ2 = (char)cnf_buf[e++];
                            Convertion.Byte_to_Single(cnf_buf, e, ref cnf_m.value_activ2, align);
                            e += 4;
                            Convertion.Byte_to_UInt16(cnf_buf, e, ref cnf_m.retention2, align);
                            e += 2;
                        }
                        else
                        {
                            cnf_m.ch_in2 = "";
                            cnf_m.type_activ2 = '=';
                            cnf_m.value_activ2 = 0;
                            cnf_m.retention2 = 0;
                        }


                        cnf_str.config = cnf_m;
                        break;
                    }
                case 2:
                    {
                        CHPShift_Valves cnf_m;

                        // Valve channels require a channel number from 5 to 8. The payload is 1
                        // function byte plus ten gear items of 13 bytes each (131), or 14 bytes
                        // each when every item ends with a mode byte (141).
                        if (b < 5) return ConfigCodes.Invalid;
                        if (b >= 9) return ConfigCodes.Invalid;
                        if ((cnf_str.tam_cnf != 131) && (cnf_str.tam_cnf != 141)) return valbezaBConfig.ConfigCodes.Invalid;

                        cnf_m = new CHPShift_Valves();
                        cnf_m.function = cnf_buf[e++];

                        cnf_m.gears = new CHPShift_ValvesItem[10];
                        for (i = 0; i < 10; i++)
                        {
                            Convertion.Byte_to_UInt16(cnf_buf, e, ref cnf_m.gears[i].delay, align);
                            e += 2;
                            Convertion.Byte_to_UInt16(cnf_buf, e, ref cnf_m.gears[i].duration, align);
                            e += 2;
                            cnf_m.gears[i].ch_inh = Convertion.Byte_to_String(cnf_buf, e, 3);
                            e += 4;
                            cnf_m.gears[i].type_comp = (char)cnf_buf[e++];
                            Convertion.Byte_to_Single(cnf_buf, e, ref cnf_m.gears[i].value, align);
                            e += 4;
                            // Only the 141-byte form carries mode. The 131-byte form sets it to 0,
                            // so 1 + 10 × 13 = 131 and 1 + 10 × 14 = 141.
                            if (cnf_str.tam_cnf == 141)
                            {
                                cnf_m.gears[i].mode = cnf_buf[e++];
                            }
                            else
                            {
                                cnf_m.gears[i].mode = 0;
                            }
                        }
                        cnf_str.config = cnf_m;
                        break;
                    }
                default:
                    return ConfigCodes.Invalid;
            }

            if (cnf_tam != e) return ConfigCodes.Invalid;
            return valbezaBConfig.ConfigCodes.Enable;
        }
        /// <summary>
        /// System records share the PShift 2-byte header. Type 0 is the gear table and is only
        /// valid with the gear channel ID. Type 1 is the RPM limit and is only valid with the
        /// RPM-limit channel ID. Any other type is Invalid.
        /// </summary>
        private valbezaBConfig.ConfigCodes LoadDataSystem(byte[] cnf_buf, ushort cnf_tam, ref CHSystem cnf_str, byte align)
        {
            int e = 0;
            string a;
            short b;
            int i;

            if (cnf_tam < 2) return ConfigCodes.Invalid;
            cnf_str.type = cnf_buf[e++];
            cnf_str.tam_cnf = cnf_buf[e++];

            if (cnf_str.tam_cnf != (cnf_tam - e)) return ConfigCodes.Invalid;
            a = cnf_str.ch_id.Substring(1, 2);
            b = Convert.ToInt16(a);

            byte m_type = cnf_str.type;
            switch (m_type)
            {
                case 0:
                    {
                        CHSystem_Gear cnf_m;

                        if (cnf_str.ch_id != ID_CH_GEAR) return valbezaBConfig.ConfigCodes.Invalid;
                        // The gear payload is ch_in 4, cant_gear 1 and v_tolerance 4, followed by
                        // ten 10-byte items: value 4, vin 1, vout 1 and ratio 4. That gives 9 +
                        // 100 = 109 bytes.
                        if (cnf_str.tam_cnf != 109) return valbezaBConfig.ConfigCodes.Invalid;
                        cnf_m = new CHSystem_Gear();
                        cnf_m.ch_in = Convertion.Byte_to_String(cnf_buf, e, 3);
                        e += 4;
                        cnf_m.cant_gear = cnf_buf[e++];
                        Convertion.Byte_to_Single(cnf_buf, e, ref cnf_m.v_tolerance, align);
                        e += 4;
                        cnf_m.gears = new CHSystem_GearItem[10];
                        // All ten gear slots are always read, whatever cant_gear says, because the
                        // record length is fixed at 109.
                        for (i = 0; i < 10; i++)
                        {
                            Convertion.Byte_to_Single(cnf_buf, e, ref cnf_m.gears[i].value, align);
                            e += 4;
                            cnf_m.gears[i].vin = cnf_buf[e++];
                            cnf_m.gears[i].vout = cnf_buf[e++];
                            Convertion.Byte_to_Single(cnf_buf, e, ref cnf_m.gears[i].ratio, align);
                            e += 4;
                        }
                        cnf_str.config = cnf_m;
                        break;
                    }
                case 1:
                    {
                        CHSystem_RPMLimit cnf_m;

                        if (cnf_str.ch_id != ID_CH_RPM_LIMIT) return valbezaBConfig.ConfigCodes.Invalid;
                        if (cnf_str.tam_cnf != 4) return valbezaBConfig.ConfigCodes.Invalid;
                        cnf_m = new CHSystem_RPMLimit();
                        Convertion.Byte_to_Single(cnf_buf, e, ref cnf_m.value, align);
                        e += 4;
                        cnf_str.config = cnf_m;
                        break;
                    }
                default:
                    return valbezaBConfig.ConfigCodes.Invalid;
            }
            if (cnf_tam != e) return ConfigCodes.Invalid;
            return valbezaBConfig.ConfigCodes.Enable;
        }
        /// <summary>
        /// Writes the 2-byte System header and grows the buffer to 2 + tam_cnf. The stored tam_cnf
        /// must already be 109 for the gear table or 4 for the RPM limit. The (ushort) casts are
        /// needed because ushort plus int yields int in C#. The config object must be of the type
        /// matching cnf_str.type for the cast in each case to succeed.
        /// </summary>
        private valbezaBConfig.ConfigCodes SaveDataSystem(CHSystem cnf_str, ref byte[] cnf_buf, ref ushort cnf_tam, byte align)
        {
            cnf_buf = new byte[2];
            cnf_tam = 0;
            cnf_buf[cnf_tam++] = cnf_str.type;
            cnf_buf[cnf_tam++] = cnf_str.tam_cnf;

            Array.Resize<byte>(ref cnf_buf, cnf_tam + cnf_str.tam_cnf);
            byte m_type = cnf_str.type;
            switch (m_type)
            {
                case 0:
                    {
                        CHSystem_Gear m_str = (CHSystem_Gear)cnf_str.config;

                        Convertion.String_to_Byte(m_str.ch_in, ref cnf_buf, cnf_tam, 4);
                        cnf_tam = (ushort)(cnf_tam + 4);
                        cnf_buf[cnf_tam++] = m_str.cant_gear;
                        Convertion.Single_to_Byte(m_str.v_tolerance, ref cnf_buf, cnf_tam, align);
                        cnf_tam = (ushort)(cnf_tam + 4);

                        // Exactly ten gear items are written in Load's order. This fills offsets
                        // 11–110 of the 111-byte buffer.
                        for (int i = 0; i < 10; i++)
                        {
                            Convertion.Single_to_Byte(m_str.gears[i].value, ref cnf_buf, cnf_tam, align);
                            cnf_tam = (ushort)(cnf_tam + 4);
                            cnf_buf[cnf_tam++] = m_str.gears[i].vin;
                            cnf_buf[cnf_tam++] = m_str.gears[i].vout;
                            Convertion.Single_to_Byte(m_str.gears[i].ratio, ref cnf_buf, cnf_tam, align);
                            cnf_tam = (ushort)(cnf_tam + 4);
                        }
                        break;
                    }
                case 1:
                    {
                        CHSystem_RPMLimit m_str = (CHSystem_RPMLimit)cnf_str.config;

                        Convertion.Single_to_Byte(m_str.value, ref cnf_buf, cnf_tam, align);
                        cnf_tam = (ushort)(cnf_tam + 4);
                        break;
                    }

            }
            return valbezaBConfig.ConfigCodes.Enable;
        }
    }
}
