/*
 * Round-trips the signal generators of two models. The BT model's valbezaGenSignal configuration
 * goes through a .gsl file using talraRia.ProcessCmd, and also through the byte form that
 * SaveConfig writes and LoadConfig reads. The MotoDriver model's valbezaMultiGen configuration and
 * per-channel samples go through SaveConfig and SaveData, and the data is rebuilt from 2048-byte
 * chunks before LoadData. SameCnf is the shared check and compares every field of two generator
 * configurations.
 */
using System;
using System.IO;
using System.Linq;
using Taldavo;
using Xunit;

namespace Taldavo.Tests
{
    public class GeneratorTests
    {
        /// <summary>
        /// Assert.Equal compares the points and marks arrays element by element, so they must match
        /// in both length and content.
        /// </summary>
        static void SameCnf(valbezaGenSignal.GenSignalCnf a, valbezaGenSignal.GenSignalCnf b)
        {
            Assert.Equal(a.n_points, b.n_points);
            Assert.Equal(a.period, b.period);
            Assert.Equal(a.v_conv, b.v_conv);
            Assert.Equal(a.ciclos, b.ciclos);
            Assert.Equal(a.duration, b.duration);
            Assert.Equal(a.unidad, b.unidad);
            Assert.Equal(a.points, b.points);
            Assert.Equal(a.marks, b.marks);
        }

        // BT signal generator: saved to a .gsl file and loaded back through talraRia.ProcessCmd, sent
        // in the unit's wire form to a second copy, and a damaged file is refused.
        [Fact]
        public void GenSignalSurvivesGslFileAndWireForm()
        {
            // This talraRia has no window, its UI callback discards every update and Start is
            // never called, so only its local configuration and file commands run.
            talraRia taldavo = new talraRia(valbezaDevice.DevCodes.TALDAVO_BT, null, u => { });
            valbezaGenSignal.GenSignalCnf cnf = new valbezaGenSignal.GenSignalCnf();
            // Starting from the current configuration keeps valid values in the fields this test
            // does not set.
            taldavo.GetConfigGSignal(ref cnf);
            cnf.n_points = 500;
            cnf.period = 2;
            cnf.v_conv = 250.5f;
            cnf.ciclos = 3;
            cnf.duration = 12345;
            cnf.unidad = "bar";
            // Gives each point a distinct value, i*3, so a dropped or shifted point fails the
            // comparison; for example, point 100 holds 300.
            for (int i = 0; i < cnf.points.Length; i++)
                cnf.points[i] = (ushort)(i * 3);
            // With n_points at 500, the mark at 499 sits on the last point.
            cnf.marks = new ushort[] { 10, 499 };
            Assert.True(taldavo.SetConfigGSignal(cnf));

            string dir = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"));
            Directory.CreateDirectory(dir);
            string path = Path.Combine(dir, "rampa" + valbezaDef.EXT_FILE_GEN_SIGNAL);
            Assert.Equal(talraRia.ProcCodes.OK, taldavo.ProcessCmd(talraRia.CmdRxCodes.SAVE_FILE_GEN_SIGNAL, path));

            // Replaces the live configuration with different values: ciclos 1, no marks and zeroed
            // points. The later load must then really restore the saved values rather than find
            // them already in place.
            valbezaGenSignal.GenSignalCnf other = new valbezaGenSignal.GenSignalCnf();
            taldavo.GetConfigGSignal(ref other);
            other.ciclos = 1;
            other.marks = null;
            Array.Clear(other.points, 0, other.points.Length);
            Assert.True(taldavo.SetConfigGSignal(other));

            // The load must overwrite the live configuration, so every field compares equal to the
            // values saved earlier.
            Assert.Equal(talraRia.ProcCodes.OK, taldavo.ProcessCmd(talraRia.CmdRxCodes.LOAD_FILE_GEN_SIGNAL, path));
            valbezaGenSignal.GenSignalCnf loaded = new valbezaGenSignal.GenSignalCnf();
            taldavo.GetConfigGSignal(ref loaded);
            SameCnf(cnf, loaded);
            // The configuration name set by the load starts with the file's base name followed by
            // an underscore.
            Assert.StartsWith("rampa_", taldavo.name_cnf_gsignal);

            // One valbezaGenSignal serializes with FMT_INTEL and a second instance reads those
            // bytes, as the unit would on receipt.
            valbezaGenSignal gsig = new valbezaGenSignal();
            Assert.True(gsig.SetConfig(cnf));
            byte[] wire = null;
            gsig.SaveConfig(ref wire, Convertion.FMT_INTEL);
            valbezaGenSignal dev = new valbezaGenSignal();
            // LoadConfig takes the length as a ushort, so this route only covers configurations
            // shorter than 65536 bytes.
            Assert.True(dev.LoadConfig(wire, (ushort)wire.Length, Convertion.FMT_INTEL));
            valbezaGenSignal.GenSignalCnf got = new valbezaGenSignal.GenSignalCnf();
            dev.GetConfig(ref got);
            SameCnf(cnf, got);
            Assert.Equal(gsig.name_config_full, dev.name_config_full);
            valbezaGenSignal.paramGenSignal param = new valbezaGenSignal.paramGenSignal();
            dev.GetParam(ref param);
            // GetParam must report the duration and cycle count that were set, 12345 and 3.
            Assert.Equal(12345u, param.duration);
            Assert.Equal(3, param.ciclos);

            byte[] file = File.ReadAllBytes(path);
            // Inverting every bit of byte 20 of the saved file must make the load answer ERR
            // instead of OK.
            file[20] ^= 0xFF;
            File.WriteAllBytes(path, file);
            Assert.Equal(talraRia.ProcCodes.ERR, taldavo.ProcessCmd(talraRia.CmdRxCodes.LOAD_FILE_GEN_SIGNAL, path));
            Directory.Delete(dir, true);
        }

        // MotoDriver multi-generator: config and data go to a second copy the way talraRia reads them
        // from the unit (GetCmdConfigMultiGen / GetCmdDataMultiGen): the data arrives in chunks and
        // the total size is taken from the first one.
        [Fact]
        public void MultiGenSurvivesChunkedWireForm()
        {
            string[] ids = { "T03", "T04", "T05", "T06", "T07" };
            // The copy is built from the same id list, so its channels match the original's by id.
            valbezaMultiGen mgen = new valbezaMultiGen(ids);
            valbezaMultiGen.MultiGen_Config cnf = new valbezaMultiGen.MultiGen_Config();
            cnf.duration = 60000;
            cnf.ciclos = 4;
            Assert.True(mgen.SetConfig(cnf));
            for (int k = 0; k < ids.Length; k++)
            {
                // Each channel gets 300 samples 10 ms apart, valued k + i*0.5, so the channels
                // differ from one another; for example, T05 (k = 2) has sample 4 at 40 ms with
                // value 4.0.
                valbezaMultiGen.MultiGen_ChSample[] s = new valbezaMultiGen.MultiGen_ChSample[300];
                for (int i = 0; i < s.Length; i++)
                {
                    s[i].time = (uint)(i * 10);
                    s[i].value = k + i * 0.5f;
                }
                Assert.True(mgen.SetDataCH(ids[k], s));
            }

            byte[] bcnf = null;
            mgen.SaveConfig(ref bcnf, Convertion.FMT_INTEL);
            byte[] bdata = null;
            mgen.SaveData(ref bdata, Convertion.FMT_INTEL);
            // The predicted size must equal the number of bytes SaveData actually produced.
            Assert.Equal(mgen.estimate_size, (uint)bdata.Length);

            valbezaMultiGen dev = new valbezaMultiGen(ids);
            // The configuration is loaded before the data, in the order talraRia reads them from
            // the unit.
            Assert.True(dev.LoadConfig(bcnf, (ushort)bcnf.Length, Convertion.FMT_INTEL));

            const int CHUNK = 2048;
            // The data must span more than two chunks, so the rebuild covers a first, a middle and
            // a last chunk.
            Assert.True(bdata.Length > 2 * CHUNK);
            byte[] data = null;
            int tam = 0;
            for (int off = 0; off < bdata.Length; off += CHUNK)
            {
                byte[] chunk = bdata.Skip(off).Take(CHUNK).ToArray();
                // Only the first chunk goes to GetTamData, which reads the total size from the
                // start of the data. The buffer is sized once from that total, and every later
                // chunk is copied in at its own offset.
                if (off == 0)
                {
                    uint offaux = 0;
                    tam = (int)dev.GetTamData(chunk, ref offaux, Convertion.FMT_INTEL);
                    Array.Resize<byte>(ref data, tam);
                }
                // If GetTamData gave less than the real length, a later chunk would not fit and
                // Array.Copy would throw.
                Array.Copy(chunk, 0, data, off, chunk.Length);
            }
            // LoadData gets the size read from the first chunk, not the length of the original
            // array.
            Assert.True(dev.LoadData(data, tam, Convertion.FMT_INTEL));

            valbezaMultiGen.MultiGen_Config got = new valbezaMultiGen.MultiGen_Config();
            dev.GetConfig(ref got);
            // The structs are compared by value, so both duration and ciclos must have survived.
            Assert.Equal(cnf, got);
            Assert.Equal(mgen.name_config_full, dev.name_config_full);
            foreach (string id in ids)
            {
                valbezaMultiGen.MultiGen_ChSample[] a = null, b = null;
                Assert.True(mgen.GetDataCH(id, ref a));
                Assert.True(dev.GetDataCH(id, ref b));
                Assert.Equal(a, b);
            }
        }
    }
}
