/*
 * Round-trip tests for recording files. RawPart builds one unit part byte by byte from an info
 * block, a config block and a hand-built sampling block, and Recording wraps the parts into a
 * filesAdq. Each test saves through valbezaAdq.SaveFile and reads back with LoadFileAdqPlot. The
 * checks cover the session values, the model, the total duration and the samples joined across
 * parts. They also cover refusal of a flipped byte or a truncated part, and an info block of
 * fourteen fields regaining its fifteenth when it is generated again.
 */
using System;
using System.IO;
using System.Text;
using Taldavo;
using Xunit;

namespace Taldavo.Tests
{
    public class AcquisitionTests
    {
        /// <summary>
        /// MODEL and FIRM go into both the info and config blocks so the loaded file can be checked
        /// against them.
        /// </summary>
        const string MODEL = "TaldavoNG";
        const string FIRM = "7.02";

        // One raw recording part as the unit sends it: INFO GRAL (GenInfo, with the read-only model and
        // firmware filled in as the unit does) + CONFIG (GenConfig) + raw MUESTREO with channel A00 at
        // 10 Hz, one float sample every 100 ms.
        static byte[] RawPart(float[] values)
        {
            byte[] binfo = null;
            new valbezaBInfo().GenInfo(ref binfo, 0);
            // The info block is a 15-byte header followed by 89-byte fields. This writes a 60-byte
            // value 29 bytes into field index 5, which the first test reads back as MODELO EQ.
            // Field index 7 gets the firmware the same way.
            Convertion.String_to_Byte(MODEL, ref binfo, 15 + 5 * 89 + 29, 60);
            Convertion.String_to_Byte(FIRM, ref binfo, 15 + 7 * 89 + 29, 60);
            byte[] bcfg = null;
            valbezaBConfig.ConfigIdent ident = new valbezaBConfig.ConfigIdent();
            ident.model = MODEL;
            ident.firmware = FIRM;
            Assert.Equal(valbezaBConfig.ReturnCodes.OK, new valbezaBConfig(valbezaDevice.DevCodes.TALDAVO_NG).GenConfig(ref bcfg, 0, ident));

            // The sub_id for A00 is looked up once and used both in the channel description and in
            // every sample record, so the two agree.
            byte sub = valbezaBConfig.GetValuesCHPredef("A00", 0, 7.02f).sub_id;
            MemoryStream ms = new MemoryStream();
            BinaryWriter w = new BinaryWriter(ms);
            w.Write(binfo);
            w.Write(bcfg);
            int start = (int)ms.Position;
            w.Write(Text("MUESTREO", 10));
            // Placeholder block size, patched at the end once the block length is known.
            w.Write(0u);
            // Field count of the sampling block: CANALES, FH_INICIO, DURACION and DATOS follow.
            w.Write((byte)4);
            Field(w, "CANALES", new byte[] { 1 }, Text("A00", 4), new byte[] { sub }, Text("Canal A", 15), Text("V", 7), BitConverter.GetBytes((ushort)10), new byte[] { (byte)'F' });
            Field(w, "FH_INICIO", BitConverter.GetBytes((ushort)2024), new byte[] { 3, 5, 10, 20, 30 });
            // Duration is 100 ms per sample, so parts of 5 and 3 values give 500 + 300 = 800, the
            // acq_duration the first test expects.
            Field(w, "DURACION", BitConverter.GetBytes((uint)(values.Length * 100)));
            MemoryStream datos = new MemoryStream();
            for (int i = 0; i < values.Length; i++)
            {
                // Each sample record is 10 bytes: time u32 in ms, a byte 1, the sub_id and the
                // float value. Time restarts at 0 in every part.
                datos.Write(BitConverter.GetBytes((uint)(i * 100)), 0, 4);
                datos.WriteByte(1);
                datos.WriteByte(sub);
                datos.Write(BitConverter.GetBytes(values[i]), 0, 4);
            }
            Field(w, "DATOS", datos.ToArray());
            byte[] part = ms.ToArray();
            // The block size counts everything after its 10-byte id and 4-byte size, hence the -
            // 14. It is written at start + 10, right after the id.
            Array.Copy(BitConverter.GetBytes((uint)(part.Length - start - 14)), 0, part, start + 10, 4);
            return part;
        }

        static byte[] Text(string s, int tam)
        {
            byte[] b = new byte[tam];
            Encoding.ASCII.GetBytes(s, 0, s.Length, b, 0);
            return b;
        }

        /// <summary>
        /// Each field is a 10-byte id, the same text again in 15 bytes, a u32 length and then the
        /// concatenated pieces.
        /// </summary>
        static void Field(BinaryWriter w, string id, params byte[][] data)
        {
            int tam = 0;
            foreach (byte[] d in data)
                tam += d.Length;
            w.Write(Text(id, 10));
            w.Write(Text(id, 15));
            w.Write((uint)tam);
            foreach (byte[] d in data)
                w.Write(d);
        }

        static talraRia.filesAdq Recording(params byte[][] parts)
        {
            talraRia.filesAdq rec = new talraRia.filesAdq();
            rec.files = new talraRia.fileAdqInt[parts.Length];
            for (int i = 0; i < parts.Length; i++)
            {
                // tam is the full part length; the second test shows that a cut part makes
                // SaveFile fail.
                rec.files[i].data = parts[i];
                rec.files[i].tam = (uint)parts[i].Length;
            }
            return rec;
        }

        [Fact]
        public void RecordingBuiltFromRawPartsLoadsBack()
        {
            // A fixed temp name, so each run overwrites the previous file.
            string pla = Path.Combine(Path.GetTempPath(), "acq_test_rec.pla");
            valbezaBInfo session = new valbezaBInfo();
            session.SetValueByID("PILOTO", "Juan");
            talraRia.filesAdq rec = Recording(RawPart(new float[] { 1, 2, 3, 4, 5 }), RawPart(new float[] { 6, 7, 8 }));

            Assert.Equal(valbezaAdq.ReturnCodes.OK, valbezaAdq.SaveFile(pla, rec, session, "", 0));
            valbezaAdq.fileADQ fadq = new valbezaAdq.fileADQ();
            Assert.Equal(valbezaAdq.ReturnCodes.OK, valbezaAdq.LoadFileAdqPlot(pla, ref fadq, 0));

            valbezaBInfo.InfoItem item = new valbezaBInfo.InfoItem();
            fadq.b_info.cnf.GetItem("PILOTO", ref item);
            Assert.Equal("Juan", item.value);
            fadq.b_info.cnf.GetItem("MODELO EQ", ref item);
            Assert.Equal(MODEL, item.value);
            Assert.Equal(MODEL, fadq.b_config.cnf.header_config.model);
            Assert.Equal(800u, fadq.b_adq.cnf.acq_duration);
            valbezaBAdq.ChannelInfoFull ch = new valbezaBAdq.ChannelInfoFull();
            Assert.True(fadq.b_adq.cnf.GetChannelInfoIdx(0, ref ch));
            Assert.Equal("A00", ch.id);
            float[] values = null;
            Assert.True(fadq.b_adq.cnf.GetChannelValue(0, ref values));
            // The values of both parts come back as one channel, in part order.
            Assert.Equal(new float[] { 1, 2, 3, 4, 5, 6, 7, 8 }, values);
        }

        [Fact]
        public void BrokenRecordingIsRefused()
        {
            string pla = Path.Combine(Path.GetTempPath(), "acq_test_broken.pla");
            byte[] part = RawPart(new float[] { 1, 2, 3 });
            Assert.Equal(valbezaAdq.ReturnCodes.OK, valbezaAdq.SaveFile(pla, Recording(part), new valbezaBInfo(), "", 0));
            byte[] file = File.ReadAllBytes(pla);
            // Flipping one byte in the middle of the saved file must be caught by the file CRC
            // when loading.
            file[file.Length / 2] ^= 0x55;
            File.WriteAllBytes(pla, file);
            valbezaAdq.fileADQ fadq = new valbezaAdq.fileADQ();
            Assert.Equal(valbezaAdq.ReturnCodes.ERR_CRC, valbezaAdq.LoadFileAdqPlot(pla, ref fadq, 0));

            // Dropping the last byte leaves DATOS and the sampling block shorter than their
            // declared sizes, and saving must not report OK.
            Array.Resize(ref part, part.Length - 1); // a raw part cut short
            Assert.NotEqual(valbezaAdq.ReturnCodes.OK, valbezaAdq.SaveFile(pla, Recording(part), new valbezaBInfo(), "", 0));
        }

        [Fact]
        public void InfoOfFourteenFieldsIsWrittenAgainWithItsFifteenth()
        {
            // the default info block with its last field left out, as a recording of an older unit holds it
            byte[] full = null;
            Assert.Equal(valbezaBInfo.ReturnCodes.OK, new valbezaBInfo().GenInfo(ref full, 0));
            // Keeps the 15-byte header and the first 14 fields of 89 bytes each.
            byte[] fourteen = new byte[15 + 14 * 89];
            Array.Copy(full, fourteen, fourteen.Length);
            // Byte 14 is the field count and bytes 10 to 13 hold the size after the first 14
            // bytes. Both are rewritten so the cut block stays consistent.
            fourteen[14] = 14;
            Convertion.UInt32_to_Byte((uint)(fourteen.Length - 14), ref fourteen, 10, 0);

            valbezaBInfo info = new valbezaBInfo();
            Assert.Equal(valbezaBInfo.ReturnCodes.OK, info.LoadInfo(fourteen, 0, fourteen.Length, 0));
            byte[] again = null;
            Assert.Equal(valbezaBInfo.ReturnCodes.OK, info.GenInfo(ref again, 0));
            // Equal length means GenInfo wrote all fifteen fields again, filling in the one the
            // loaded block lacked.
            Assert.Equal(full.Length, again.Length);
        }
    }
}
