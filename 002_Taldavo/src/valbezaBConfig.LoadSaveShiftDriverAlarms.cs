/*
 * Converts per-channel configuration records between typed structures and the flat byte blocks of
 * the firmware configuration image, with Save and Load routines for shift, moto driver, CAN bus,
 * alarm, error-limit, special and peripheral channels. Each Save routine allocates a fresh buffer,
 * writes fields in a fixed order and returns the byte count through cnf_tam. Each Load routine
 * moves a pos cursor over the same layout and checks that it ends exactly on cnf_tam. Channel ids
 * take 4-byte slots, and Load reads the first 3 characters of each. Multi-byte numbers pass
 * through Convertion with the caller's align value, so a record round-trips only when Save and
 * Load use the same align.
 */
using System;

namespace Taldavo
{
    #region Class: valbezaBConfig
    /// <summary>
    /// valbezaBConfig.cs
    /// 
    /// Administración del Archivo de Configuracion 
    /// del firmware GALILEO
    /// </summary>
    public partial class valbezaBConfig : ICloneable
    {
        #region funciones privadas de conversión

        /// <summary>
        /// Serializes a shift record as a 2-byte header (type, then payload size) followed by the
        /// payload. Types 1 and 2 force the size byte to the exact number of bytes their cases
        /// write. Type 0 keeps whatever cnf_str.tam_cnf the caller supplied, and the buffer is
        /// sized from that byte, so the 14 bytes that case writes must fit in it.
        /// </summary>
        private ConfigCodes SaveDataPShift(CHPShift cnf_str, ref byte[] cnf_buf, ref ushort cnf_tam, byte align)
        {
            cnf_buf = new byte[2];

            cnf_tam = 0;

            // 48 for type 1 breaks down as 13 bytes of main input (4+1+4+2+2), 2 reintegration
            // bytes, two 11-byte inhibit blocks and 11 bytes of second input. 141 for type 2 is 1
            // function byte plus ten 14-byte gear blocks.
            if (cnf_str.type == 1)
                cnf_str.tam_cnf = 48;
            else if (cnf_str.type == 2)
                cnf_str.tam_cnf = 141;

            cnf_buf[cnf_tam++] = cnf_str.type;
            cnf_buf[cnf_tam++] = cnf_str.tam_cnf;

            // Grows the buffer to the header plus the declared payload; Array.Resize keeps the two
            // header bytes already written.
            Array.Resize<Byte>(ref cnf_buf, cnf_tam + cnf_str.tam_cnf);

            switch (cnf_str.type)
            {
                case 0:
                    // config is cast to the type that the type byte implies; a config object of
                    // another type throws InvalidCastException.
                    CHPShift_Master master_shift = new CHPShift_Master();
                    master_shift = (CHPShift_Master)cnf_str.config;
                    cnf_buf[cnf_tam++] = master_shift.modo;
                    // Type 0 payload: modo, delay_inh, delay_afault, a 4-byte fault channel slot,
                    // a comparison byte and the fault value float, 14 bytes in all.
                    Convertion.UInt16_to_Byte(master_shift.delay_inh, ref cnf_buf, cnf_tam, align);
                    cnf_tam += 2;
                    Convertion.UInt16_to_Byte(master_shift.delay_afault, ref cnf_buf, cnf_tam, align);
                    cnf_tam += 2;
                    // String_to_Byte is given a 4-byte width, and the cursor moves 4 bytes
                    // whatever the name's length.
                    Convertion.String_to_Byte(master_shift.ch_fault, ref cnf_buf, cnf_tam, 4);
                    cnf_tam += 4;
                    cnf_buf[cnf_tam++] = (byte)master_shift.cmp_fault;
                    Convertion.Single_to_Byte(master_shift.value_fault, ref cnf_buf, cnf_tam, align);
                    cnf_tam += 4;

                    break;
                case 1:
                    CHPShift_Shifts shift_t = new CHPShift_Shifts();
                    shift_t = (CHPShift_Shifts)cnf_str.config;
                    Convertion.String_to_Byte(shift_t.ch_in, ref cnf_buf, cnf_tam, 4);
                    cnf_tam += 4;
                    cnf_buf[cnf_tam++] = (byte)shift_t.type_activ;
                    Convertion.Single_to_Byte(shift_t.value_activ, ref cnf_buf, cnf_tam, align);
                    cnf_tam += 4;
                    Convertion.UInt16_to_Byte(shift_t.retention, ref cnf_buf, cnf_tam, align);
                    cnf_tam += 2;
                    Convertion.UInt16_to_Byte(shift_t.delay_inh, ref cnf_buf, cnf_tam, align);
                    cnf_tam += 2;

                    cnf_buf[cnf_tam++] = shift_t.reint_up;
                    cnf_buf[cnf_tam++] = shift_t.reint_down;
                    // Exactly two inhibit conditions are written, so shift_t.inh must hold at
                    // least two entries; each one takes 11 bytes.
                    for (int cont3 = 0; cont3 < 2; cont3++)
                    {
                        Convertion.String_to_Byte(shift_t.inh[cont3].ch_in, ref cnf_buf, cnf_tam, 4);
                        cnf_tam += 4;
                        cnf_buf[cnf_tam++] = (byte)shift_t.inh[cont3].type_cmp;
                        Convertion.Single_to_Byte(shift_t.inh[cont3].value, ref cnf_buf, cnf_tam, align);
                        cnf_tam += 4;
                        Convertion.UInt16_to_Byte(shift_t.inh[cont3].delay, ref cnf_buf, cnf_tam, align);
                        cnf_tam += 2;
                    }

                    // The second activation input repeats the first input's fields except the
                    // inhibit delay.
                    Convertion.String_to_Byte(shift_t.ch_in2, ref cnf_buf, cnf_tam, 4);
                    cnf_tam += 4;
                    cnf_buf[cnf_tam++] = (byte)shift_t.type_activ2;
                    Convertion.Single_to_Byte(shift_t.value_activ2, ref cnf_buf, cnf_tam, align);
                    cnf_tam += 4;
                    Convertion.UInt16_to_Byte(shift_t.retention2, ref cnf_buf, cnf_tam, align);
                    cnf_tam += 2;
                    break;

                case 2:
                    CHPShift_Valves valve = new CHPShift_Valves();
                    valve = (CHPShift_Valves)cnf_str.config;
                    cnf_buf[cnf_tam++] = valve.function;
                    // Ten gear entries of 14 bytes each are written, so valve.gears must hold at
                    // least ten.
                    for (int cont3 = 0; cont3 < 10; cont3++)
                    {
                        Convertion.UInt16_to_Byte(valve.gears[cont3].delay, ref cnf_buf, cnf_tam, align);
                        cnf_tam += 2;
                        Convertion.UInt16_to_Byte(valve.gears[cont3].duration, ref cnf_buf, cnf_tam, align);
                        cnf_tam += 2;
                        Convertion.String_to_Byte(valve.gears[cont3].ch_inh, ref cnf_buf, cnf_tam, 4);
                        cnf_tam += 4;
                        cnf_buf[cnf_tam++] = (byte)valve.gears[cont3].type_comp;
                        Convertion.Single_to_Byte(valve.gears[cont3].value, ref cnf_buf, cnf_tam, align);
                        cnf_tam += 4;
                        cnf_buf[cnf_tam++] = valve.gears[cont3].mode;
                    }

                    break;

            }

            // A type outside 0–2 also returns Enable, with its payload left as zero bytes.
            return ConfigCodes.Enable;

        }

        /// <summary>
        /// Parses a moto-driver block: a type and size header, then a payload whose fixed length
        /// and allowed channel numbers depend on the type. The caller must set cnf_str.ch_id
        /// beforehand, because it decides which kinds are accepted. On an Invalid return, fields
        /// already written into cnf_str, such as type and tam_cnf, stay changed.
        /// </summary>
        private ConfigCodes LoadDataMDriver(byte[] cnf_buf, ushort cnf_tam, ref CHMotoDriver cnf_str, byte align)
        {
            int pos = 0;

            // Fewer than 2 bytes cannot hold the header.
            if (cnf_tam < 2)
                return ConfigCodes.Invalid;
            cnf_str.type = cnf_buf[pos++];
            cnf_str.tam_cnf = cnf_buf[pos++];
            // The size byte must equal the bytes left after the header. For example, cnf_tam 11
            // with size byte 9 passes (11 − 2 = 9), and a size byte of 10 is rejected.
            if ((int)cnf_str.tam_cnf != (int)cnf_tam - pos)
                return ConfigCodes.Invalid;

            // Reads the second and third characters of the channel id as a decimal number, so "05"
            // there gives 5. Substring needs an id of at least 3 characters, and Convert.ToInt16
            // throws FormatException on non-digits, even for the control type, which does not use
            // num_ch.
            int num_ch = Convert.ToInt16(cnf_str.ch_id.Substring(1, 2));

            switch (cnf_str.type)
            {
                case MDRV_TYPE_CTRL:
                    if (cnf_str.ch_id != ID_CH_MDRV_CTRL)
                        return ConfigCodes.Invalid;
                    // 36 bytes is four trigger blocks (start, pause, stop, emergency), each made
                    // of a 4-byte channel slot, a 1-byte comparison char and a 4-byte float.
                    if ((int)cnf_str.tam_cnf != 36)
                        return ConfigCodes.Invalid;
                    CHMotoDriver_Ctrl control = new CHMotoDriver_Ctrl();

                    // Reads 3 characters from the 4-byte slot and then skips the whole slot; the
                    // slot width must stay 4 to match SaveDataMDriver.
                    control.start.ch = Convertion.Byte_to_String(cnf_buf, pos, 3);
                    pos += 4;
                    control.start.type_cmp = (char)cnf_buf[pos++];
                    Convertion.Byte_to_Single(cnf_buf, pos, ref control.start.value, align);
                    pos += 4;

                    control.pause.ch = Convertion.Byte_to_String(cnf_buf, pos, 3);
                    pos += 4;
                    control.pause.type_cmp = (char)cnf_buf[pos++];
                    Convertion.Byte_to_Single(cnf_buf, pos, ref control.pause.value, align);
                    pos += 4;

                    control.stop.ch = Convertion.Byte_to_String(cnf_buf, pos, 3);
                    pos += 4;
                    control.stop.type_cmp = (char)cnf_buf[pos++];
                    Convertion.Byte_to_Single(cnf_buf, pos, ref control.stop.value, align);
                    pos += 4;

                    control.emergency.ch = Convertion.Byte_to_String(cnf_buf, pos, 3);
                    pos += 4;
                    control.emergency.type_cmp = (char)cnf_buf[pos++];
                    Convertion.Byte_to_Single(cnf_buf, pos, ref control.emergency.value, align);
                    pos += 4;

                    cnf_str.config = control;
                    break;	// fin de caso configura de Control de Moto
                // The remaining kinds each own a band of channel numbers: state 1–2, generator
                // 3–7, manual 8–12, simulation 13–17, source 18–22. A number outside its kind's
                // band is rejected. State and manual carry no payload and set config to null.
                case MDRV_TYPE_STATE:
                    /////////////////// Posicionamiento Manual //////////////
                    if (num_ch < 1 || num_ch >= 3)
                        return ConfigCodes.Invalid;
                    if ((int)cnf_str.tam_cnf != 0)
                        return ConfigCodes.Invalid;
                    cnf_str.config = null;
                    break;
                case MDRV_TYPE_GEN:
                    /////////////////// Generador de Señal //////////////
                    if (num_ch < 3 || num_ch >= 8)
                        return ConfigCodes.Invalid;
                    // 9 bytes is the generator type byte plus the min and max floats.
                    if ((int)cnf_str.tam_cnf != 9)
                        return ConfigCodes.Invalid;
                    CHMotoDriver_Gen gen = new CHMotoDriver_Gen();
                    gen.type = cnf_buf[pos++];
                    Convertion.Byte_to_Single(cnf_buf, pos, ref gen.min, align);
                    pos += 4;
                    Convertion.Byte_to_Single(cnf_buf, pos, ref gen.max, align);
                    pos += 4;

                    cnf_str.config = gen;
                    /////////////////// fin de caso generador de señal //////////////
                    break;
                case MDRV_TYPE_MAN:
                    if (num_ch < 8 || num_ch >= 13)
                        return ConfigCodes.Invalid;
                    if ((int)cnf_str.tam_cnf != 0)
                        return ConfigCodes.Invalid;
                    cnf_str.config = null;
                    break;
                case MDRV_TYPE_SIM:
                    /////////////////// Leer desde Canal //////////////
                    if (num_ch < 13 || num_ch >= 18)
                        return ConfigCodes.Invalid;
                    // 21 bytes is a type byte, a 4-byte source channel slot, then the initial and
                    // end calibration points, each a reference float and a value float.
                    if ((int)cnf_str.tam_cnf != 21)
                        return ConfigCodes.Invalid;
                    CHMotoDriver_Sim sim = new CHMotoDriver_Sim();

                    sim.type = cnf_buf[pos++];
                    sim.ch_source = Convertion.Byte_to_String(cnf_buf, pos, 3);
                    pos += 4;

                    Convertion.Byte_to_Single(cnf_buf, pos, ref sim.calib_init.reference, align);
                    pos += 4;
                    Convertion.Byte_to_Single(cnf_buf, pos, ref sim.calib_init.value, align);
                    pos += 4;

                    Convertion.Byte_to_Single(cnf_buf, pos, ref sim.calib_end.reference, align);
                    pos += 4;
                    Convertion.Byte_to_Single(cnf_buf, pos, ref sim.calib_end.value, align);
                    pos += 4;
                    cnf_str.config = sim;
                    break;
                case MDRV_TYPE_SOURCE:
                    /////////////////// Fuente de Moto //////////////
                    if (num_ch < 18 || num_ch >= 23)
                        return ConfigCodes.Invalid;
                    // 12 bytes is three 4-byte channel slots: reference, generator and manual
                    // sources.
                    if ((int)cnf_str.tam_cnf != 12)
                        return ConfigCodes.Invalid;
                    CHMotoDriver_Source source = new CHMotoDriver_Source();
                    source.ch_ref = Convertion.Byte_to_String(cnf_buf, pos, 3);
                    pos += 4;
                    source.ch_gen = Convertion.Byte_to_String(cnf_buf, pos, 3);
                    pos += 4;
                    source.ch_man = Convertion.Byte_to_String(cnf_buf, pos, 3);
                    pos += 4;

                    cnf_str.config = source;
                    break;
                // Unknown type bytes are rejected.
                default:
                    return ConfigCodes.Invalid;
            }

            // Final guard that the cursor consumed exactly cnf_tam bytes. With the per-type size
            // checks above, it holds whenever a type matched.
            if ((int)cnf_tam != pos)
                return ConfigCodes.Invalid;
            return ConfigCodes.Enable;
        }

        /// <summary>
        /// Convierte la configuración del moto driver a bytes
        /// </summary>
        /// <param name="cnf_str">estructura con los datos a convertir</param>
        /// <param name="cnf_buf">buffer con los datos convertidos</param>
        /// <param name="cnf_tam">tamaño del buffer</param>
        /// <returns>Estado de la Conversión</returns>
        private ConfigCodes SaveDataMDriver(CHMotoDriver cnf_str, ref byte[] cnf_buf, ref ushort cnf_tam, byte align)
        {
            // Writes the layout that LoadDataMDriver reads. Unlike SaveDataPShift, the size byte
            // is copied unchanged from cnf_str.tam_cnf, so the caller must set it to the type's
            // payload length: 36, 9, 21, 12, or 0 for state and manual. LoadDataMDriver requires
            // the same values.
            cnf_buf = new byte[2];
            cnf_tam = 0;

            cnf_buf[cnf_tam++] = (byte)cnf_str.type;
            cnf_buf[cnf_tam++] = (byte)cnf_str.tam_cnf;
            Array.Resize<Byte>(ref cnf_buf, cnf_tam + cnf_str.tam_cnf);

            // State, manual and any type without a case write only the 2-byte header.
            switch (cnf_str.type)
            {
                case MDRV_TYPE_CTRL:
                    CHMotoDriver_Ctrl control = new CHMotoDriver_Ctrl();
                    control = (CHMotoDriver_Ctrl)cnf_str.config;

                    // Each trigger is written as a 4-byte channel slot, the comparison char cast
                    // to one byte, and a float, in the start, pause, stop, emergency order that
                    // LoadDataMDriver expects.
                    Convertion.String_to_Byte(control.start.ch, ref cnf_buf, cnf_tam, 4);
                    cnf_tam += 4;
                    cnf_buf[cnf_tam++] = (byte)control.start.type_cmp;
                    Convertion.Single_to_Byte(control.start.value, ref cnf_buf, cnf_tam, align);
                    cnf_tam += 4;

                    Convertion.String_to_Byte(control.pause.ch, ref cnf_buf, cnf_tam, 4);
                    cnf_tam += 4;
                    cnf_buf[cnf_tam++] = (byte)control.pause.type_cmp;
                    Convertion.Single_to_Byte(control.pause.value, ref cnf_buf, cnf_tam, align);
                    cnf_tam += 4;

                    Convertion.String_to_Byte(control.stop.ch, ref cnf_buf, cnf_tam, 4);
                    cnf_tam += 4;
                    cnf_buf[cnf_tam++] = (byte)control.stop.type_cmp;
                    Convertion.Single_to_Byte(control.stop.value, ref cnf_buf, cnf_tam, align);
                    cnf_tam += 4;

                    Convertion.String_to_Byte(control.emergency.ch, ref cnf_buf, cnf_tam, 4);
                    cnf_tam += 4;
                    cnf_buf[cnf_tam++] = (byte)control.emergency.type_cmp;
                    Convertion.Single_to_Byte(control.emergency.value, ref cnf_buf, cnf_tam, align);
                    cnf_tam += 4;

                    cnf_str.config = control;
                    break;	// fin de caso configura de Control de Moto
                case MDRV_TYPE_GEN:
                    CHMotoDriver_Gen gen = new CHMotoDriver_Gen();
                    gen = (CHMotoDriver_Gen)cnf_str.config;

                    cnf_buf[cnf_tam++] = gen.type;
                    Convertion.Single_to_Byte(gen.min, ref cnf_buf, cnf_tam, align);
                    cnf_tam += 4;
                    Convertion.Single_to_Byte(gen.max, ref cnf_buf, cnf_tam, align);
                    cnf_tam += 4;

                    cnf_str.config = gen;
                    break;
                case MDRV_TYPE_SIM:
                    CHMotoDriver_Sim sim = new CHMotoDriver_Sim();
                    sim = (CHMotoDriver_Sim)cnf_str.config;

                    cnf_buf[cnf_tam++] = sim.type;
                    Convertion.String_to_Byte(sim.ch_source, ref cnf_buf, cnf_tam, 4);
                    cnf_tam += 4;

                    Convertion.Single_to_Byte(sim.calib_init.reference, ref cnf_buf, cnf_tam, align);
                    cnf_tam += 4;
                    Convertion.Single_to_Byte(sim.calib_init.value, ref cnf_buf, cnf_tam, align);
                    cnf_tam += 4;
                    Convertion.Single_to_Byte(sim.calib_end.reference, ref cnf_buf, cnf_tam, align);
                    cnf_tam += 4;
                    Convertion.Single_to_Byte(sim.calib_end.value, ref cnf_buf, cnf_tam, align);
                    cnf_tam += 4;
                    cnf_str.config = sim;
                    break;
                case MDRV_TYPE_SOURCE:
                    /////////////////// Fuente de Moto //////////////
                    CHMotoDriver_Source source = new CHMotoDriver_Source();
                    source = (CHMotoDriver_Source)cnf_str.config;

                    Convertion.String_to_Byte(source.ch_ref, ref cnf_buf, cnf_tam, 4);
                    cnf_tam += 4;
                    Convertion.String_to_Byte(source.ch_gen, ref cnf_buf, cnf_tam, 4);
                    cnf_tam += 4;
                    Convertion.String_to_Byte(source.ch_man, ref cnf_buf, cnf_tam, 4);
                    cnf_tam += 4;
                    cnf_str.config = source;
                    break;
            }
            return ConfigCodes.Enable;
        }


        /// <summary>
        /// copia datos en el buffer desde el CHCANBus
        /// </summary>
        /// <param name="cnf_str">Estructura de datos</param>
        /// <param name="cnf_buf">buffer de recepción</param>
        /// <param name="cnf_tam">tamaño de los datos en el buffer</param>
        /// <returns>resultado de la operación</returns>
        private ConfigCodes SaveDataCAN(CHCANBus cnf_str, ref byte[] cnf_buf, ref ushort cnf_tam, byte align)
        {
            // CAN blocks use a 3-byte header: the type byte, then a 16-bit payload size written
            // with align, so payloads larger than 255 bytes can be described.
            cnf_buf = new Byte[3];
            cnf_tam = 0;

            cnf_buf[cnf_tam++] = (byte)cnf_str.type;
            Convertion.UInt16_to_Byte(cnf_str.tam_cnf, ref cnf_buf, cnf_tam, align);
            cnf_tam += 2;

            // The buffer is sized from the caller's tam_cnf rather than from what is written, so
            // tam_cnf must cover the whole payload.
            Array.Resize<Byte>(ref cnf_buf, cnf_tam + cnf_str.tam_cnf);

            switch (cnf_str.type)
            {
                // The master payload is only the 2-byte velocidad value.
                case CAN_TYPE_MASTER:
                    Convertion.UInt16_to_Byte(((CHCANBus_Master)(cnf_str.config)).velocidad, ref cnf_buf, cnf_tam, align);
                    cnf_tam += 2;

                    break;
                case CAN_TYPE_SUBID:
                    CHCANBus_SubCH temp = new CHCANBus_SubCH();
                    temp = (CHCANBus_SubCH)cnf_str.config;

                    // Fixed sub-id part: type_dir and modo bytes, 4-byte device and mask, type,
                    // then the record's own align byte (separate from the align parameter), a
                    // 2-byte timeout, tx_rate and cant_list.
                    cnf_buf[cnf_tam++] = temp.type_dir;
                    cnf_buf[cnf_tam++] = temp.modo;
                    Convertion.UInt32_to_Byte(temp.device, ref cnf_buf, cnf_tam, align);
                    cnf_tam += 4;
                    Convertion.UInt32_to_Byte(temp.mask, ref cnf_buf, cnf_tam, align);
                    cnf_tam += 4;
                    cnf_buf[cnf_tam++] = temp.type;
                    cnf_buf[cnf_tam++] = temp.align;
                    Convertion.UInt16_to_Byte(temp.timeout, ref cnf_buf, cnf_tam, align);
                    cnf_tam += 2;

                    // Model 4 stores tx_rate in 2 bytes and other models in 1, so the fixed part
                    // is 17 bytes on model 4 and 16 otherwise. On other models Convert.ToByte
                    // throws OverflowException when tx_rate is above 255.
                    if (this._n_model == 4)
                    {
                        Convertion.UInt16_to_Byte(temp.tx_rate, ref cnf_buf, cnf_tam, align);
                        cnf_tam += 2;
                    }
                    else
                        cnf_buf[cnf_tam++] = Convert.ToByte(temp.tx_rate);

                    cnf_buf[cnf_tam++] = temp.cant_list;

                    // An empty list returns Disable right after the count byte, and the rest of
                    // the buffer stays as sized.
                    if (temp.cant_list == 0)
                        return ConfigCodes.Disable;

                    // Each list entry takes 7 bytes (offset, sub_id, mask, n_ch) plus 14 per
                    // channel. For example, model 4 with one entry of two channels needs tam_cnf =
                    // 17 + 7 + 28 = 52.
                    for (int count1 = 0; count1 < temp.cant_list; count1++)
                    {
                        Convertion.UInt16_to_Byte(temp.ch_list[count1].offset, ref cnf_buf, cnf_tam, align);
                        cnf_tam += 2;
                        Convertion.UInt16_to_Byte(temp.ch_list[count1].sub_id, ref cnf_buf, cnf_tam, align);
                        cnf_tam += 2;
                        Convertion.UInt16_to_Byte(temp.ch_list[count1].mask, ref cnf_buf, cnf_tam, align);
                        cnf_tam += 2;
                        cnf_buf[cnf_tam++] = temp.ch_list[count1].n_ch;
                        // Each channel is a 4-byte name slot, length and offset bytes, a 16-bit
                        // mask, and signed 16-bit multiplier, divisor and adder.
                        for (int count2 = 0; count2 < temp.ch_list[count1].n_ch; count2++)
                        {
                            Convertion.String_to_Byte(temp.ch_list[count1].lst_ch[count2].ch_in, ref cnf_buf, cnf_tam, 4);
                            cnf_tam += 4;
                            cnf_buf[cnf_tam++] = temp.ch_list[count1].lst_ch[count2].length;
                            cnf_buf[cnf_tam++] = temp.ch_list[count1].lst_ch[count2].offset;
                            Convertion.UInt16_to_Byte(temp.ch_list[count1].lst_ch[count2].mask, ref cnf_buf, cnf_tam, align);
                            cnf_tam += 2;
                            Convertion.Int16_to_Byte(temp.ch_list[count1].lst_ch[count2].multiplier, ref cnf_buf, cnf_tam, align);
                            cnf_tam += 2;
                            Convertion.Int16_to_Byte(temp.ch_list[count1].lst_ch[count2].divisor, ref cnf_buf, cnf_tam, align);
                            cnf_tam += 2;
                            Convertion.Int16_to_Byte(temp.ch_list[count1].lst_ch[count2].adder, ref cnf_buf, cnf_tam, align);
                            cnf_tam += 2;
                        }
                    }

                    break;
            }

            return ConfigCodes.Enable;

        }

        /// <summary>
        /// Parses an alarm: a 10-byte fixed part (input and reference channel slots, type, item
        /// count) followed by nitems items of 17 bytes each. At most five items are accepted, and
        /// the remaining length must match the count exactly; for example, nitems 3 requires
        /// cnf_tam = 10 + 3 × 17 = 61.
        /// </summary>
        private ConfigCodes LoadDataAlarm(byte[] cnf_buf, ushort cnf_tam, ref CHAlarm cnf_str, byte align)
        {

            int pos = 0;
            // 10 bytes is the minimum, an alarm with no items.
            if (cnf_tam < 10)
                return ConfigCodes.Invalid;
            cnf_str.ch_input = Convertion.Byte_to_String(cnf_buf, pos, 3);
            pos += 4;
            cnf_str.ch_ref = Convertion.Byte_to_String(cnf_buf, pos, 3);
            pos += 4;
            cnf_str.type = cnf_buf[pos++];
            cnf_str.nitems = cnf_buf[pos++];
            if (cnf_str.nitems > 5)
                return ConfigCodes.Invalid;
            if (cnf_str.nitems * 17 != cnf_tam - pos)
                return ConfigCodes.Invalid;

            // items is reset only after the length checks pass, so a zero-item alarm ends with
            // items null and returns Disable. Earlier Invalid returns leave items as it was.
            cnf_str.items = null;

            if (cnf_str.nitems == 0)
            {
                if (cnf_tam != pos)
                    return ConfigCodes.Invalid;
                return ConfigCodes.Disable;
            }

            cnf_str.items = new CHAlarmItem[cnf_str.nitems];

            // Each item is a mode byte, three floats (vref, vcomp_act, vcomp_deact) and two 16-bit
            // times (tcomp_act, tcomp_deact), 17 bytes in all.
            for (int count = 0; count < cnf_str.nitems; count++)
            {

                cnf_str.items[count].mode = cnf_buf[pos++];
                Convertion.Byte_to_Single(cnf_buf, pos, ref cnf_str.items[count].vref, align);
                pos += 4;
                Convertion.Byte_to_Single(cnf_buf, pos, ref cnf_str.items[count].vcomp_act, align);
                pos += 4;
                Convertion.Byte_to_Single(cnf_buf, pos, ref cnf_str.items[count].vcomp_deact, align);
                pos += 4;
                Convertion.Byte_to_UInt16(cnf_buf, pos, ref cnf_str.items[count].tcomp_act, align);
                pos += 2;
                Convertion.Byte_to_UInt16(cnf_buf, pos, ref cnf_str.items[count].tcomp_deact, align);
                pos += 2;
            }
            if (cnf_tam != pos)
                return ConfigCodes.Invalid;
            return ConfigCodes.Enable;
        }

        /// <summary>
        /// Writes the layout that LoadDataAlarm reads. The 10-byte fixed part is always written.
        /// With nitems 0 the method returns Disable and that 10-byte buffer. Otherwise the buffer
        /// grows to 10 + 17 × nitems, and items must hold at least nitems entries.
        /// </summary>
        private ConfigCodes SaveDataAlarm(CHAlarm cnf_str, ref byte[] cnf_buf, ref ushort cnf_tam, byte align)
        {
            cnf_buf = new Byte[10];
            cnf_tam = 0;

            Convertion.String_to_Byte(cnf_str.ch_input, ref cnf_buf, cnf_tam, 4);
            cnf_tam += 4;
            Convertion.String_to_Byte(cnf_str.ch_ref, ref cnf_buf, cnf_tam, 4);
            cnf_tam += 4;
            cnf_buf[cnf_tam++] = cnf_str.type;
            cnf_buf[cnf_tam++] = cnf_str.nitems;

            if (cnf_str.nitems == 0)
                return ConfigCodes.Disable;

            Array.Resize<Byte>(ref cnf_buf, cnf_tam + 17 * cnf_str.nitems);


            for (int count = 0; count < cnf_str.nitems; count++)
            {
                cnf_buf[cnf_tam] = cnf_str.items[count].mode;
                cnf_tam += 1;
                Convertion.Single_to_Byte(cnf_str.items[count].vref, ref cnf_buf, cnf_tam, align);
                cnf_tam += 4;
                Convertion.Single_to_Byte(cnf_str.items[count].vcomp_act, ref cnf_buf, cnf_tam, align);
                cnf_tam += 4;
                Convertion.Single_to_Byte(cnf_str.items[count].vcomp_deact, ref cnf_buf, cnf_tam, align);
                cnf_tam += 4;
                Convertion.UInt16_to_Byte(cnf_str.items[count].tcomp_act, ref cnf_buf, cnf_tam, align);
                cnf_tam += 2;
                Convertion.UInt16_to_Byte(cnf_str.items[count].tcomp_deact, ref cnf_buf, cnf_tam, align);
                cnf_tam += 2;
            }
            return ConfigCodes.Enable;

        }



        /// <summary>
        /// Error-limit records are exactly 13 bytes: an input channel slot, a limit byte, then the
        /// low and high floats. Any other length is Invalid.
        /// </summary>
        private ConfigCodes LoadDataErrors(byte[] cnf_buf, ushort cnf_tam, ref CHErrores cnf_str, byte align)
        {

            int pos = 0;
            if (cnf_tam != 13)
                return ConfigCodes.Invalid;

            cnf_str.ch_input = Convertion.Byte_to_String(cnf_buf, pos, 3);
            pos += 4;
            cnf_str.limit = cnf_buf[pos++];
            Convertion.Byte_to_Single(cnf_buf, pos, ref cnf_str.low_value, align);
            pos += 4;
            Convertion.Byte_to_Single(cnf_buf, pos, ref cnf_str.high_value, align);
            pos += 4;
            if (cnf_tam != pos)
                return ConfigCodes.Invalid;
            return ConfigCodes.Enable;
        }

        /// <summary>
        /// Counterpart of LoadDataErrors that always produces exactly 13 bytes in the same order.
        /// </summary>
        private ConfigCodes SaveDataErrors(CHErrores cnf_str, ref byte[] cnf_buf, ref ushort cnf_tam, byte align)
        {
            cnf_buf = new Byte[13];
            cnf_tam = 0;

            Convertion.String_to_Byte(cnf_str.ch_input, ref cnf_buf, cnf_tam, 4);
            cnf_tam += 4;
            cnf_buf[cnf_tam++] = cnf_str.limit;
            Convertion.Single_to_Byte(cnf_str.low_value, ref cnf_buf, cnf_tam, align);
            cnf_tam += 4;
            Convertion.Single_to_Byte(cnf_str.high_value, ref cnf_buf, cnf_tam, align);
            cnf_tam += 4;

            return ConfigCodes.Enable;
        }




        /// <summary>
        /// Special records are exactly 27 bytes: three 4-byte channel slots, three reference
        /// floats, then three comparison characters of one byte each.
        /// </summary>
        private ConfigCodes LoadDataSpecial(byte[] cnf_buf, ushort cnf_tam, ref CHSpecial cnf_str, byte align)
        {
            int pos = 0;
            if (cnf_tam != 27)
                return ConfigCodes.Invalid;

            // Offset 0 equals pos at this point.
            cnf_str.ch_ref1 = Convertion.Byte_to_String(cnf_buf, 0, 3);
            pos += 4;
            cnf_str.ch_ref2 = Convertion.Byte_to_String(cnf_buf, pos, 3);
            pos += 4;
            cnf_str.ch_ref3 = Convertion.Byte_to_String(cnf_buf, pos, 3);
            pos += 4;
            Convertion.Byte_to_Single(cnf_buf, pos, ref cnf_str.value_ref1, align);
            pos += 4;
            Convertion.Byte_to_Single(cnf_buf, pos, ref cnf_str.value_ref2, align);
            pos += 4;
            Convertion.Byte_to_Single(cnf_buf, pos, ref cnf_str.value_ref3, align);
            pos += 4;
            // Each comparison char is stored as a single byte, so only char codes up to 255
            // survive SaveDataSpecial's byte cast and this read.
            cnf_str.type_cmp1 = (char)cnf_buf[pos++];
            cnf_str.type_cmp2 = (char)cnf_buf[pos++];
            cnf_str.type_cmp3 = (char)cnf_buf[pos++];
            if (cnf_tam != pos)
                return ConfigCodes.Invalid;
            return ConfigCodes.Enable;
        }

        /// <summary>
        /// Counterpart of LoadDataSpecial that writes 27 bytes in the same order.
        /// </summary>
        private ConfigCodes SaveDataSpecial(CHSpecial cnf_str, ref byte[] cnf_buf, ref ushort cnf_tam, byte align)
        {
            cnf_buf = new Byte[27];
            cnf_tam = 0;

            Convertion.String_to_Byte(cnf_str.ch_ref1, ref cnf_buf, cnf_tam, 4);
            cnf_tam += 4;
            Convertion.String_to_Byte(cnf_str.ch_ref2, ref cnf_buf, cnf_tam, 4);
            cnf_tam += 4;
            Convertion.String_to_Byte(cnf_str.ch_ref3, ref cnf_buf, cnf_tam, 4);
            cnf_tam += 4;
            Convertion.Single_to_Byte(cnf_str.value_ref1, ref cnf_buf, cnf_tam, align);
            cnf_tam += 4;
            Convertion.Single_to_Byte(cnf_str.value_ref2, ref cnf_buf, cnf_tam, align);
            cnf_tam += 4;
            Convertion.Single_to_Byte(cnf_str.value_ref3, ref cnf_buf, cnf_tam, align);
            cnf_tam += 4;
            cnf_buf[cnf_tam++] = (byte)cnf_str.type_cmp1;
            cnf_buf[cnf_tam++] = (byte)cnf_str.type_cmp2;
            cnf_buf[cnf_tam++] = (byte)cnf_str.type_cmp3;
            return ConfigCodes.Enable;
        }

        /// <summary>
        /// Peripheral records are exactly one byte, the range value.
        /// </summary>
        private ConfigCodes LoadDataPeripheral(byte[] cnf_buf, ushort cnf_tam, ref CHPeripherical cnf_str, byte align)
        {
            int pos = 0;
            if (cnf_tam != 1)
                return ConfigCodes.Invalid;
            cnf_str.range = cnf_buf[pos++];
            if (pos != cnf_tam)
                return ConfigCodes.Invalid;
            return ConfigCodes.Enable;
        }
        #endregion
    }
    #endregion
}
