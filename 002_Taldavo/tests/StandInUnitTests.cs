using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;
using System.Threading;
using System.Windows.Forms;
using Taldavo;
using Xunit;

namespace Taldavo.Tests
{
    // The stand-in unit stays plugged in for the whole run once a test has named it, so these tests
    // run apart from the others.
    [CollectionDefinition("StandInUnit", DisableParallelization = true)]
    public class StandInUnitCollection
    {
    }

    /// <summary>
    /// The unit's jobs through talraRia as the program joins it, against the stand-in unit that the
    /// TALDAVO_STANDIN setting plugs in.
    /// </summary>
    [Collection("StandInUnit")]
    public class StandInUnitTests
    {
        // the program side: a window for talraRia's UI calls, and what it reported
        class Program : IDisposable
        {
            public readonly Form form = new Form();
            public readonly talraRia dev;
            /// <summary>
            /// Every UiUpdate in arrival order; Run scans it from the count it had when the command
            /// was queued.
            /// </summary>
            public readonly List<talraRia.UiUpdate> ui = new List<talraRia.UiUpdate>();

            public Program()
            {
                Environment.SetEnvironmentVariable("TALDAVO_STANDIN", "NG");
                // CreateControl gives the form a handle without showing it.
                form.CreateControl();
                dev = new talraRia(valbezaDevice.DevCodes.TALDAVO_NG, form, u => ui.Add(u));
                dev.Start();
                // Fails the test if initialisation does not complete within Wait's default 15
                // seconds.
                Assert.True(Wait(() => dev.dev_init == talraRia.InitializeCodes.COMPLETE));
                // the unit keeps each job to the rights of the user logged in: the tests work as its admin
                Assert.Equal(talraRia.ProcCodes.OK, Run(talraRia.CmdRxCodes.AUTHENTICATE, User("admin", "admin")));
            }

            public static talraRia.userTaldavo User(string name, string password)
            {
                talraRia.userTaldavo user = new talraRia.userTaldavo();
                user.username = name;
                user.password = password;
                return user;
            }

            /// <summary>
            /// Checks done before checking the time, so a condition that already holds returns true
            /// at once. Otherwise it pumps messages, sleeps about 5 ms and checks again, and gives
            /// false once ms milliseconds have passed.
            /// </summary>
            public bool Wait(Func<bool> done, int ms = 15000)
            {
                Stopwatch sw = Stopwatch.StartNew();
                while (!done())
                {
                    if (sw.ElapsedMilliseconds > ms)
                        return false;
                    Application.DoEvents();
                    Thread.Sleep(5);
                }
                return true;
            }

            // queues a unit command and gives the status it ends with
            public talraRia.ProcCodes Run(talraRia.CmdRxCodes cmd, object data = null)
            {
                // Only reports arriving after this point count, so an earlier report for the same
                // command is not taken as this one's result.
                int from = ui.Count;
                // A queued job answers WAIT straight away; its final status arrives later as a
                // VALBEZA_PROCESS report whose code is the command's number.
                Assert.Equal(talraRia.ProcCodes.WAIT, dev.ProcessCmd(cmd, data));
                // i is declared outside the lambda, so each poll resumes where the last one
                // stopped, and after the wait i indexes the matching report.
                int i = from;
                Assert.True(Wait(() =>
                {
                    for (; i < ui.Count; i++)
                        if (ui[i].cmd == talraRia.CmdCodes.VALBEZA_PROCESS && ui[i].code == (int)cmd)
                            return true;
                    return false;
                }));
                return ui[i].status;
            }

            public void Dispose()
            {
                dev.Dispose();
                form.Dispose();
            }
        }

        [Fact]
        public void ConnectReachesInitialisedStateWithTheUnitsIdentity()
        {
            using (Program p = new Program())
            {
                Assert.Contains(p.ui, u => u.cmd == talraRia.CmdCodes.VALBEZA_INITIALIZATION && u.code == 1);
                Assert.Equal("TaldavoNG", p.dev.info.model);
                Assert.Equal("00001234", p.dev.info.serie);
                Assert.Equal("7.02", p.dev.info.firmware);
            }
        }

        [Fact]
        public void ConfigurationSentIsReadBack()
        {
            using (Program p = new Program())
            {
                // The name is changed locally and sent with SEND_CONFIG. NEW_CONFIG then runs at
                // once, answering OK rather than WAIT, and the name must come back from the unit
                // through GET_CONFIG.
                Assert.True(p.dev.SetNameCH("A00", "Presion"));
                Assert.Equal(talraRia.ProcCodes.OK, p.Run(talraRia.CmdRxCodes.SEND_CONFIG));
                Assert.Equal(talraRia.ProcCodes.OK, p.dev.ProcessCmd(talraRia.CmdRxCodes.NEW_CONFIG, null));
                Assert.Equal(talraRia.ProcCodes.OK, p.Run(talraRia.CmdRxCodes.GET_CONFIG));
                valbezaBConfig.ChannelInfo info = new valbezaBConfig.ChannelInfo();
                Assert.True(p.dev.GetInfoCH("A00", ref info));
                Assert.Equal("Presion", info.name);
            }
        }

        [Fact]
        public void LoginIsCheckedAgainstTheUsersOfTheUnit()
        {
            using (Program p = new Program())
            {
                talraRia.userTaldavo user = new talraRia.userTaldavo();
                user.username = "admin";
                user.password = "wrong";
                // A wrong password gives DENY_ACCESS. The right one then logs in and sets the user
                // name and the full ADMIN_MASK rights.
                Assert.Equal(talraRia.ProcCodes.DENY_ACCESS, p.Run(talraRia.CmdRxCodes.AUTHENTICATE, user));
                user.password = "admin";
                Assert.Equal(talraRia.ProcCodes.OK, p.Run(talraRia.CmdRxCodes.AUTHENTICATE, user));
                Assert.Equal("admin", p.dev.info.username);
                Assert.Equal((uint)valbezaDef.AccessMask.ADMIN_MASK, p.dev.info.access);
            }
        }

        [Fact]
        public void ACommandIsRefusedWithoutItsRight()
        {
            using (Program p = new Program())
            {
                talraRia.setUserTaldavo slot = new talraRia.setUserTaldavo();
                // Slot 2 gets a user with only the DONWLOAD and INFO rights, which is not enough
                // for SET_SERIAL.
                slot.num = 2;
                slot.info = Program.User("lector", "clave");
                slot.info.access = (uint)(valbezaDef.AccessMask.DONWLOAD | valbezaDef.AccessMask.INFO);
                Assert.Equal(talraRia.ProcCodes.OK, p.Run(talraRia.CmdRxCodes.SET_USER, slot));
                Assert.Equal(talraRia.ProcCodes.OK, p.Run(talraRia.CmdRxCodes.AUTHENTICATE, slot.info));
                Assert.Equal(talraRia.ProcCodes.DENY_ACCESS, p.Run(talraRia.CmdRxCodes.SET_SERIAL, "00005678"));
                // After logging back in as admin, the serial is written back to 00001234, which
                // the identity test expects, because the unit keeps its state across tests.
                Assert.Equal(talraRia.ProcCodes.OK, p.Run(talraRia.CmdRxCodes.AUTHENTICATE, Program.User("admin", "admin")));
                Assert.Equal(talraRia.ProcCodes.OK, p.Run(talraRia.CmdRxCodes.SET_SERIAL, "00001234"));
            }
        }

        [Fact]
        public void RecordingDownloadsIntoPlaFile()
        {
            using (Program p = new Program())
            {
                talraRia.filesAdqList[] list = null;
                // Expects exactly one recording on the unit.
                Assert.Equal(1, p.dev.GetListFiles(ref list));
                talraRia.fileDownload down = new talraRia.fileDownload();
                down.name = list[0].name;
                // GET_FILE saves into this folder as name + ".pla". GetTempPath ends with a
                // separator, so joining the strings gives the full file path.
                down.path = Path.GetTempPath();
                Assert.Equal(talraRia.ProcCodes.OK, p.Run(talraRia.CmdRxCodes.GET_FILE, down));
                valbezaAdq.fileADQ fadq = new valbezaAdq.fileADQ();
                Assert.Equal(valbezaAdq.ReturnCodes.OK, valbezaAdq.LoadFileAdqPlot(down.path + down.name + ".pla", ref fadq, 0));
                Assert.Equal(3000u, fadq.b_adq.cnf.acq_duration);
            }
        }

        [Fact]
        public void ActivationCodeIsRefused()
        {
            using (Program p = new Program())
            {
                // No function may be active on connect, and SET_CODE must end in ERR.
                Assert.DoesNotContain(p.dev.functions, f => f.active);
                Assert.Equal(talraRia.ProcCodes.ERR, p.Run(talraRia.CmdRxCodes.SET_CODE, 0x12345678u));
            }
        }

        [Fact]
        public void FirmwareIsProgrammedAndTheUnitComesBack()
        {
            // .cyacd: silicon id 2E161069, revision 00, sum checksum; rows of array 0 and 1
            string fw = Path.Combine(Path.GetTempPath(), "standin.f8n");
            List<string> lines = new List<string> { "2E16106900" + "00" };
            // Three rows: array 0 row 0, array 0 row 1 and array 1 row 0xFF.
            foreach (int[] row in new[] { new[] { 0, 0 }, new[] { 0, 1 }, new[] { 1, 0xFF } })
            {
                // Each row has the array in byte 0, the row in byte 2 and the length 100 in byte
                // 4, with bytes 1 and 3 left at 0. Then come 100 data bytes and one checksum byte.
                byte[] r = new byte[5 + 100 + 1];
                r[0] = (byte)row[0]; r[2] = (byte)row[1]; r[4] = 100;
                byte sum = 0;
                for (int i = 0; i < r.Length - 1; i++)
                {
                    // Data byte i holds i*7 truncated to a byte; for example, byte 40 holds 280 &
                    // 0xFF = 24.
                    if (i >= 5) r[i] = (byte)(i * 7);
                    sum += r[i];
                }
                // The checksum is the two's complement of the sum, so all 106 bytes add up to 0
                // modulo 256.
                r[r.Length - 1] = (byte)(0 - sum);
                lines.Add(":" + BitConverter.ToString(r).Replace("-", ""));
            }
            File.WriteAllLines(fw, lines);

            using (Program p = new Program())
            {
                Assert.Equal(talraRia.ProcCodes.OK, p.Run(talraRia.CmdRxCodes.SEND_FIRMWARE, fw));
                // A second SEND_FIRMWARE process report must follow the one Run returned. The last
                // process report must be OK, and the last upgrade progress must be 100.
                Assert.True(p.Wait(() => p.ui.FindAll(u => u.cmd == talraRia.CmdCodes.VALBEZA_PROCESS && u.code == (int)talraRia.CmdRxCodes.SEND_FIRMWARE).Count == 2));
                Assert.Equal(talraRia.ProcCodes.OK, p.ui.FindLast(u => u.cmd == talraRia.CmdCodes.VALBEZA_PROCESS).status);
                Assert.Equal(100, p.ui.FindLast(u => u.cmd == talraRia.CmdCodes.VALBEZA_UPGRADE_PROGRESS).code);
                // The unit must leave boot mode and finish initialising again.
                Assert.True(p.Wait(() => !p.dev.boot_mode && p.dev.dev_init == talraRia.InitializeCodes.COMPLETE));
            }
        }
    }
}
