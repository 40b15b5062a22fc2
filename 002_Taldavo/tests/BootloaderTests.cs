/*
 * Runs ptrUtils.CyBtldr_Program against FakeBootloader, which sits behind the communications
 * delegates. Program writes a two-row .cyacd file. The library sends packets through Write and
 * gets each answer through Read, while the fake checks framing, records command bytes and rebuilds
 * flash rows. One test follows a full run; the other damages a row checksum and expects failure
 * before any packet is sent.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using Taldavo;
using Xunit;

namespace Taldavo.Tests
{
    public class BootloaderTests
    {
        /// <summary>
        /// The fake reports this ID and revision, and the file header starts with the same ID as 8
        /// hex digits.
        /// </summary>
        const uint SILICON_ID = 0x1E2F3040;
        const byte SILICON_REV = 0x01;

        // Tiny bootloader behind the communications delegates: checks each packet, keeps the rows it
        // is sent and answers like the device.
        class FakeBootloader
        {
            public List<byte> cmds = new List<byte>();
            public Dictionary<int, List<byte>> flash = new Dictionary<int, List<byte>>();
            List<byte> pending = new List<byte>();
            byte[] reply;

            /// <summary>
            /// The checksum is the two's complement of the byte sum, kept to 16 bits, so adding it
            /// to the sum gives zero.
            /// </summary>
            static ushort Sum(IEnumerable<byte> b) { return (ushort)(0 - b.Sum(x => (int)x)); }

            public int Write(ref byte[] buf, int size)
            {
                byte[] p = buf.Take(size).ToArray();
                // Frame layout: 0x01, command, little-endian length, data, a 16-bit checksum over
                // everything before it, then 0x17. The 4 header, 2 checksum and 1 end bytes give
                // len + 7.
                int len = p[2] | (p[3] << 8);
                Assert.Equal(0x01, p[0]);
                Assert.Equal(0x17, p[size - 1]);
                Assert.Equal(size, len + 7);
                Assert.Equal(Sum(p.Take(4 + len)), (ushort)(p[4 + len] | (p[5 + len] << 8)));
                cmds.Add(p[1]);
                byte[] d = p.Skip(4).Take(len).ToArray();
                switch (p[1])
                {
                    case 0x38: reply = Reply(BitConverter.GetBytes(SILICON_ID).Concat(new byte[] { SILICON_REV, 0x01, 0x04, 0x00 }).ToArray()); break;
                    case 0x32: reply = Reply(new byte[] { 0, 0, 0xFF, 0 }); break;
                    // Data sent before a row is only buffered; it reaches flash when the row
                    // packet itself arrives.
                    case 0x37: pending.AddRange(d); reply = Reply(new byte[0]); break;
                    // The row packet carries one byte, the row number little-endian and the last
                    // data bytes. The pending buffer becomes that row and a new one starts.
                    case 0x39: pending.AddRange(d.Skip(3)); flash[d[1] | (d[2] << 8)] = pending; pending = new List<byte>(); reply = Reply(new byte[0]); break;
                    // Answers with the low byte of the stored row's checksum, so verifying a row
                    // that was never programmed would throw.
                    case 0x3A: reply = Reply(new byte[] { (byte)Sum(flash[d[1] | (d[2] << 8)]) }); break;
                    // Commands outside the switch, such as the final 0x3B, leave the previous
                    // reply in place.
                    case 0x31: reply = Reply(new byte[] { 1 }); break;
                }
                return 0;
            }

            public int Read(ref byte[] buf, int size)
            {
                // Read returns the latest reply whatever size is asked for, so buf must be large
                // enough to hold it.
                Buffer.BlockCopy(reply, 0, buf, 0, reply.Length);
                return 0;
            }

            static byte[] Reply(byte[] data)
            {
                List<byte> r = new List<byte> { 0x01, 0x00, (byte)data.Length, (byte)(data.Length >> 8) };
                r.AddRange(data);
                ushort ck = Sum(r);
                r.AddRange(new byte[] { (byte)ck, (byte)(ck >> 8), 0x17 });
                return r.ToArray();
            }
        }

        static string Row(ushort rowNum, byte[] data, int damage)
        {
            // A .cyacd row is a zero byte, the row number and length big-endian, the data and a
            // one-byte checksum. A non-zero damage shifts that checksum so the row no longer sums
            // correctly.
            List<byte> r = new List<byte> { 0x00, (byte)(rowNum >> 8), (byte)rowNum, (byte)(data.Length >> 8), (byte)data.Length };
            r.AddRange(data);
            r.Add((byte)(0 - r.Sum(x => (int)x) + damage));
            return ":" + BitConverter.ToString(r.ToArray()).Replace("-", "");
        }

        static int Program(int damage, FakeBootloader bl, List<int> progress)
        {
            byte[] row1 = Enumerable.Range(0, 128).Select(i => (byte)(i * 7)).ToArray();
            byte[] row2 = Enumerable.Range(0, 128).Select(i => (byte)(255 - i)).ToArray();
            // Unique temp name, removed in finally even if programming throws.
            string file = Path.Combine(Path.GetTempPath(), Guid.NewGuid() + ".cyacd");
            File.WriteAllLines(file, new[] { SILICON_ID.ToString("X8") + "0100", Row(16, row1, 0), Row(17, row2, damage) });

            ptrUtils.CyBtldr_CommunicationsData comm = new ptrUtils.CyBtldr_CommunicationsData();
            comm.OpenConnection = () => 0;
            comm.CloseConnection = () => 0;
            comm.WriteData = bl.Write;
            comm.ReadData = bl.Read;
            // 64-byte packets force each 128-byte row into several transfers.
            comm.MaxTransferSize = 64;
            try
            {
                // The callback records the row number of each row it reports.
                return ptrUtils.CyBtldr_Program(file, ref comm, (a, r) => progress.Add(r));
            }
            finally
            {
                File.Delete(file);
            }
        }

        [Fact]
        public void Program_SendsEveryRowInPacketsAndVerifies()
        {
            FakeBootloader bl = new FakeBootloader();
            List<int> progress = new List<int>();

            Assert.Equal((int)CyBtldr_Commands.CYRET_SUCCESS, Program(0, bl, progress));

            // 128-byte rows with 64-byte packets: two SendData and the ProgramRow with the rest.
            Assert.Equal(new byte[] { 0x38, 0x32, 0x37, 0x37, 0x39, 0x3A, 0x37, 0x37, 0x39, 0x3A, 0x31, 0x3B }, bl.cmds);
            Assert.Equal(new[] { 16, 17 }, progress);
            // Matching flash[17] to row2 shows that the pieces of the split row were rejoined in
            // order and filed under the right row number. This holds although the file stores the
            // number big-endian and the packets little-endian.
            Assert.Equal(Enumerable.Range(0, 128).Select(i => (byte)(255 - i)), bl.flash[17]);
        }

        [Fact]
        public void Program_BadRowChecksum_IsReportedBeforeAnyPacket()
        {
            FakeBootloader bl = new FakeBootloader();
            List<int> progress = new List<int>();

            Assert.Equal((int)CyBtldr_Commands.CYRET_ERR_CHECKSUM, Program(1, bl, progress));
            // No command at all was sent, not even the first 0x38, so the file must be checked
            // before the connection is used.
            Assert.Empty(bl.cmds);
            Assert.Empty(progress);
        }
    }
}
