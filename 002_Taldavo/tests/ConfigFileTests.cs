/*
 * Checks that a valbezaBConfig written with SaveFile and read back with LoadFile keeps every
 * channel for each model, and that LoadFile refuses three files: one saved for another model, one
 * with a flipped bit, and one whose trailer names a firmware the model does not support. The
 * constructor creates a temporary directory and Dispose deletes it with its contents. xUnit builds
 * a new instance for each test, so each test writes its own prueba.cfg into a fresh directory.
 */
using System;
using System.IO;
using Taldavo;
using Xunit;

namespace Taldavo.Tests
{
    // Configuration files as the program writes and reads them (talraRia NEW_CONFIG, SAVE_FILE_CONFIG, LOAD_FILE_CONFIG).
    public class ConfigFileTests : IDisposable
    {
        /// <summary>
        /// The GUID suffix gives every test instance a directory of its own, so tests never share a
        /// file.
        /// </summary>
        readonly string dir = Path.Combine(Path.GetTempPath(), "cfgtest_" + Guid.NewGuid().ToString("N"));

        public ConfigFileTests() { Directory.CreateDirectory(dir); }
        public void Dispose() { Directory.Delete(dir, true); }

        /// <summary>
        /// Saves the model's default configuration with format 0 and returns its path, for tests
        /// that only need some valid file.
        /// </summary>
        string SavedDefault(valbezaDevice.DevCodes model)
        {
            string path = Path.Combine(dir, "prueba.cfg");
            Assert.True(new valbezaBConfig(model).SaveFile(path, 0));
            return path;
        }

        [Theory]
        [InlineData(valbezaDevice.DevCodes.TALDAVO_NG)]
        [InlineData(valbezaDevice.DevCodes.TALDAVO_SHIFT)]
        [InlineData(valbezaDevice.DevCodes.TALDAVO_BT)]
        [InlineData(valbezaDevice.DevCodes.TALDAVO_SHIFT_VALBEZA)]
        [InlineData(valbezaDevice.DevCodes.TALDAVO_MOTO_DRIVER)]
        public void DefaultConfigSavedAndLoadedKeepsItsChannels(valbezaDevice.DevCodes model)
        {
            valbezaBConfig saved = new valbezaBConfig(model);
            Assert.True(saved.ChangeName("A00", "Presion"));
            string path = Path.Combine(dir, "prueba.cfg");
            Assert.True(saved.SaveFile(path, 0));

            valbezaBConfig loaded = new valbezaBConfig(model);
            Assert.True(loaded.LoadFile(path, 0));
            valbezaBConfig.ChannelInfo a = new valbezaBConfig.ChannelInfo(), b = new valbezaBConfig.ChannelInfo();
            int n = 0;
            // Walks the channels by index until GetInfoCH fails on the saved copy. The loaded copy
            // must hold a matching channel at every index and must fail at that same index
            // afterwards, so neither copy has extra channels.
            for (; saved.GetInfoCH(n, ref a); n++)
            {
                Assert.True(loaded.GetInfoCH(n, ref b));
                // The file holds 14 characters of a name (ChangeName's limit); some predefined names are longer.
                string name = a.name.Length > 14 ? a.name.Substring(0, 14) : a.name;
                Assert.Equal(a.id + name + "|" + a.unidad + "|" + a.f_muestreo, b.id + b.name + "|" + b.unidad + "|" + b.f_muestreo);
            }
            Assert.False(loaded.GetInfoCH(n, ref b));
            // Keeps a near-empty channel list from passing the loop trivially.
            Assert.True(n > 100);
        }

        [Fact]
        public void FileOfAnotherModelIsRefused()
        {
            string path = SavedDefault(valbezaDevice.DevCodes.TALDAVO_NG);
            Assert.False(new valbezaBConfig(valbezaDevice.DevCodes.TALDAVO_BT).LoadFile(path, 0));
        }

        [Fact]
        public void FileWithBrokenCrcIsRefused()
        {
            string path = SavedDefault(valbezaDevice.DevCodes.TALDAVO_NG);
            byte[] data = File.ReadAllBytes(path);
            // Flips the lowest bit of the middle byte without redoing the CRC, so LoadFile must
            // detect the damage and refuse the file.
            data[data.Length / 2] ^= 0x01;
            File.WriteAllBytes(path, data);
            Assert.False(new valbezaBConfig(valbezaDevice.DevCodes.TALDAVO_NG).LoadFile(path, 0));
        }

        [Fact]
        public void FileOfUnsupportedFirmwareIsRefusedAndLeavesTheOpenConfiguration()
        {
            valbezaBConfig saved = new valbezaBConfig(valbezaDevice.DevCodes.TALDAVO_NG);
            Assert.True(saved.ChangeName("A00", "Presion"));
            string path = Path.Combine(dir, "prueba.cfg");
            Assert.True(saved.SaveFile(path, 0));
            // the trailer's firmware, above what the model supports, with its CRC made again
            byte[] data = File.ReadAllBytes(path);
            // Writes "9.50" into the 60-byte firmware field that starts 62 bytes from the end,
            // which leaves the last two bytes for the CRC.
            Convertion.String_to_Byte("9.50", ref data, data.Length - 62, 60);
            // The CRC is computed again from 0xFFFF over every byte but the last two, so the only
            // thing wrong with the file is its firmware.
            ushort crc = 0xFFFF;
            valbezaDef.CalculeCRC(data, 0, data.Length - 2, ref crc);
            Convertion.UInt16_to_Byte(crc, ref data, data.Length - 2, 1);
            File.WriteAllBytes(path, data);

            valbezaBConfig open = new valbezaBConfig(valbezaDevice.DevCodes.TALDAVO_NG);
            // The refused load must leave the configuration already in the object untouched, so
            // A00 keeps its default name rather than the saved "Presion".
            Assert.False(open.LoadFile(path, 0));
            valbezaBConfig.ChannelInfo info = new valbezaBConfig.ChannelInfo();
            Assert.True(open.GetInfoCH("A00", ref info));
            Assert.NotEqual("Presion", info.name);
        }
    }
}
