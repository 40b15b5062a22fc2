// Stand-in for the USB unit itself (the data logger), behind the CyUSB and WinUSBNet stand-ins.
// There is no unit on these machines. When the environment variable TALDAVO_STANDIN names a model
// (NG, SHIFT, BT, SHIFT_VALBEZA or MOTO_DRIVER) this plain unit is plugged in; without it nothing is.
// Its first user comes from TALDAVO_STANDIN_USER / TALDAVO_STANDIN_PASS (default admin / admin).
// It answers the frame protocol talraRia speaks, keeps what it is sent and returns it, refuses a command
// the logged-in user has no right to, and makes one recording from its own configuration and values.
// It reports no function active and refuses every activation code. For a firmware update see
// StandInUnitBoot.cs.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Text;
using System.Threading;
using MadWizard.WinUSBNet;

namespace Taldavo
{
    internal partial class StandInUnit
    {
        const int VID = 0x04B4;
        const int TAM_CHUNK = 2048;
        // per model: PID, bcdDevice (hardware revision), protocol, firmware
        static readonly int[] PID = { 0x1142, 0x1160, 0x1170, 0x1142, 0x1175 };
        static readonly ushort[] BCD = { 0x1001, 0x2001, 0x3001, 0x4001, 0x8001 };
        static readonly string[] PROTOCOL = { "3.00", "3.01", "4.00", "3.02", "5.00" };
        static readonly string[] FIRMWARE = { "7.02", "3.00", "3.00", "3.10", "1.00" };
        const string SERIAL = "00001234";
        const int USER_SLOTS = 8;

        static StandInUnit unit;

        readonly valbezaDevice.DevCodes model;
        readonly int m;
        readonly USBDeviceInfo port;
        readonly int start = Environment.TickCount;
        readonly object sync = new object();
        readonly List<byte> rx = new List<byte>();
        readonly List<byte> tx = new List<byte>();
        // what it was sent, by command: C1 config, C2 info, C9 gen-signal, C10/C11 multigen, C14 dash
        readonly Dictionary<string, byte[]> mem = new Dictionary<string, byte[]>();
        readonly Dictionary<string, float> values = new Dictionary<string, float>();
        readonly List<string[]> users = new List<string[]>();     // name, password, access
        readonly List<byte[]> recNames = new List<byte[]>();
        readonly List<byte[]> recData = new List<byte[]>();
        valbezaBConfig cfg;
        string serial = SERIAL, plate = "", user = "";
        uint access;
        char mode = 'N';
        TimeSpan clock = TimeSpan.Zero;
        byte calib;
        byte[] outData;
        int outOff;
        bool plugged;

        /// <summary>
        /// Called when the USB library starts: plugs in the unit the environment names, if any, and
        /// pulls out one it no longer names; plugged in again, the same unit keeps what it holds.
        /// </summary>
        internal static void Attach()
        {
            valbezaDevice.DevCodes mdl;
            string name = Environment.GetEnvironmentVariable("TALDAVO_STANDIN");
            if (String.IsNullOrEmpty(name) || !Enum.TryParse("TALDAVO_" + name.ToUpperInvariant(), out mdl)
                || mdl < valbezaDevice.DevCodes.TALDAVO_NG || mdl >= valbezaDevice.DevCodes.CANT)
                mdl = valbezaDevice.DevCodes.CANT;
            lock (typeof(StandInUnit))
            {
                if (unit != null && unit.model != mdl && unit.plugged)
                    unit.Unplug(true);
                if (mdl == valbezaDevice.DevCodes.CANT)
                    return;
                if (unit == null || unit.model != mdl)
                    unit = new StandInUnit(mdl);
                if (!unit.plugged)
                    unit.Plug(true);
            }
        }

        StandInUnit(valbezaDevice.DevCodes mdl)
        {
            model = mdl;
            m = (int)mdl;
            port = new USBDeviceInfo(VID, PID[m], BCD[m], Write, Read);
            users.Add(new string[] { Environment.GetEnvironmentVariable("TALDAVO_STANDIN_USER") ?? "admin",
                Environment.GetEnvironmentVariable("TALDAVO_STANDIN_PASS") ?? "admin", ((uint)valbezaDef.AccessMask.ADMIN_MASK).ToString() });
            // the other user slots hold plain users with no rights: a user is added by writing one
            while (users.Count < USER_SLOTS)
                users.Add(new string[] { "usuario" + users.Count, "", "0" });
            mem["C1"] = DefaultConfig();
            byte[] b = null;
            new valbezaBInfo().GenInfo(ref b, 0);
            mem["C2"] = b;
            if (model == valbezaDevice.DevCodes.TALDAVO_BT)
            {
                new valbezaGenSignal().SaveConfig(ref b, 0);
                mem["C9"] = b;
            }
            if (model == valbezaDevice.DevCodes.TALDAVO_MOTO_DRIVER)
            {
                valbezaMultiGen mg = new valbezaMultiGen(null);
                mg.SaveConfig(ref b, 0);
                mem["C10"] = b;
                mg.SaveData(ref b, 0);
                mem["C11"] = b;
            }
            MakeRecording(DateTime.Now);
        }

        byte[] DefaultConfig()
        {
            byte[] b = null;
            valbezaBConfig.ConfigIdent ident = new valbezaBConfig.ConfigIdent();
            ident.model = valbezaDef.SUPPORT_MODELS_NAME[m];
            ident.firmware = FIRMWARE[m];
            new valbezaBConfig(model).GenConfig(ref b, 0, ident);
            cfg = null;
            return b;
        }

        // WinUSB side: plugged in (Arrival) or pulled out (Removal)
        void Plug(bool notify)
        {
            lock (USBDevice.plugged)
                USBDevice.plugged.Add(port);
            plugged = true;
            if (notify)
                USBNotifier.Notify(true);
        }

        void Unplug(bool notify)
        {
            plugged = false;
            // the next connection starts with nobody logged in
            user = "";
            access = 0;
            lock (USBDevice.plugged)
                USBDevice.plugged.Remove(port);
            if (notify)
                USBNotifier.Notify(false);
        }

        static void Later(int ms, Action a)
        {
            ThreadPool.QueueUserWorkItem(s => { Thread.Sleep(ms); a(); });
        }

        // OUT pipe: collects frame bytes; each whole frame gets its reply queued for the IN pipe
        void Write(byte[] buf, int off, int len)
        {
            if (!plugged)
                throw new IOException("Dispositivo desconectado");
            lock (sync)
            {
                for (int i = 0; i < len; i++)
                    rx.Add(buf[off + i]);
                while (rx.Count >= 12 && rx.Count >= 17 + (rx[10] | (rx[11] << 8)))
                {
                    int tam = 17 + (rx[10] | (rx[11] << 8));
                    byte[] req = rx.GetRange(0, tam).ToArray();
                    rx.RemoveRange(0, tam);
                    tx.AddRange(Answer(req));
                }
                Monitor.PulseAll(sync);
            }
        }

        // IN pipe: the queued reply bytes, 0 when nothing came in time
        int Read(byte[] buf, int off, int len)
        {
            if (!plugged)
                throw new IOException("Dispositivo desconectado");
            lock (sync)
            {
                if (tx.Count == 0)
                    Monitor.Wait(sync, 2000);
                int n = Math.Min(len, tx.Count);
                tx.CopyTo(0, buf, off, n);
                tx.RemoveRange(0, n);
                return n;
            }
        }

        static byte[] Reply(byte[] q, char f1, char f2, params byte[][] fields)
        {
            int len = fields.Length > 0 ? 1 : 0;
            foreach (byte[] f in fields)
                len += 2 + f.Length;
            byte[] r = new byte[17 + len];
            r[0] = 0x2A; r[1] = 0x2A; r[2] = 0x23;
            Buffer.BlockCopy(q, 3, r, 3, 5);
            r[8] = (byte)f1;
            r[9] = (byte)f2;
            r[10] = (byte)len;
            r[11] = (byte)(len >> 8);
            int off = 12;
            if (fields.Length > 0)
                r[off++] = (byte)fields.Length;
            foreach (byte[] f in fields)
            {
                r[off] = (byte)f.Length;
                r[off + 1] = (byte)(f.Length >> 8);
                Buffer.BlockCopy(f, 0, r, off + 2, f.Length);
                off += 2 + f.Length;
            }
            ushort x = 0;
            for (int i = 0; i < off; i++)
                x ^= r[i];
            r[off] = (byte)x;
            r[off + 1] = (byte)(x >> 8);
            r[off + 2] = 0x23; r[off + 3] = 0x2A; r[off + 4] = 0x2A;
            return r;
        }

        static byte[][] Fields(byte[] q)
        {
            int len = q[10] | (q[11] << 8);
            if (len == 0)
                return new byte[0][];
            byte[][] f = new byte[q[12]][];
            int off = 13;
            for (int i = 0; i < f.Length; i++)
            {
                f[i] = new byte[q[off] | (q[off + 1] << 8)];
                Buffer.BlockCopy(q, off + 2, f[i], 0, f[i].Length);
                off += 2 + f[i].Length;
            }
            return f;
        }

        static byte[] Text(string s, int tam)
        {
            byte[] b = new byte[tam];
            Convertion.String_to_Byte(s, ref b, 0, tam);
            return b;
        }

        static string Str(byte[] b)
        {
            return Convertion.Byte_to_String(b, 0, b.Length);
        }

        byte[] Answer(byte[] q)
        {
            byte[][] f = Fields(q);
            string key = "" + (char)q[6] + q[7];
            bool wr = q[5] == 'W';
            char more = (char)q[9];
            byte[] ok = { 0 };
            uint t = (uint)(Environment.TickCount - start);
            // a command the logged-in user has no right to gets the no-access reply
            string cmd = key + (wr ? "W" : "R");
            uint need = (uint)Right(cmd, f);
            if ((access & need) != need)
                return Reply(q, 'S', 'A', ok);
            switch (cmd)
            {
                case "G1R":
                    return Reply(q, 'A', 'N', new byte[] { (byte)'K' });
                case "G2R":
                    return Reply(q, 'A', 'N', new byte[] { (byte)mode });
                case "G2W":
                    mode = (char)f[0][0];
                    if (mode == 'U')
                        Later(200, ToBootloader);
                    return Reply(q, 'A', 'N', new byte[] { (byte)mode });
                case "G4W":
                    outData = null;
                    return Reply(q, 'A', 'N', ok);
                case "R2R":
                    return Reply(q, 'A', 'N', Text(user, 16), BitConverter.GetBytes(access));
                case "R2W":
                    foreach (string[] u in users)
                    {
                        if (u[0] == Str(f[0]) && u[1] == Str(f[1]))
                        {
                            user = u[0];
                            access = UInt32.Parse(u[2]);
                            return Reply(q, 'A', 'N', ok);
                        }
                    }
                    return Reply(q, 'S', 'A', ok);
                case "R3R":
                    return Reply(q, 'A', 'N', Text(PROTOCOL[m], 30), Text(valbezaDef.SUPPORT_MODELS_NAME[m], 30),
                        Text(serial, 30), Text(FIRMWARE[m], 30), Text(plate, 30));
                case "C1R":
                case "C9R":
                case "C10R":
                    if (!mem.ContainsKey(key))
                        return Reply(q, 'F', 'N', ok);
                    return Reply(q, 'A', 'N', (byte[])mem[key].Clone());
                case "C2R":
                    return Reply(q, 'A', 'N', Info());
                case "C1W":
                case "C2W":
                case "C9W":
                case "C10W":
                case "C11W":
                case "C14W":
                    // chunks: 'I' begins, 'C' continues
                    if (more == 'C' && mem.ContainsKey(key))
                    {
                        byte[] b = mem[key];
                        Array.Resize(ref b, b.Length + f[0].Length);
                        Buffer.BlockCopy(f[0], 0, b, b.Length - f[0].Length, f[0].Length);
                        mem[key] = b;
                    }
                    else
                        mem[key] = (byte[])f[0].Clone();
                    if (key == "C1")
                        cfg = null;
                    return Reply(q, 'A', 'N', ok);
                case "C3R":
                    byte[] fh = new byte[7];
                    Convertion.FH_to_Byte(DateTime.Now + clock, ref fh, 0, 0);
                    return Reply(q, 'A', 'N', fh);
                case "C3W":
                    try
                    {
                        clock = new DateTime(BitConverter.ToUInt16(f[0], 0), f[0][2], f[0][3], f[0][4], f[0][5], f[0][6]) - DateTime.Now;
                        return Reply(q, 'A', 'N', ok);
                    }
                    catch (ArgumentException)
                    {
                        return Reply(q, 'F', 'N', ok);
                    }
                case "C4R":
                    // every function present, none active, no test time
                    int nf = valbezaDef.FUNCTIONS_VALBEZA.Length;
                    byte[] fun = new byte[Single.Parse(PROTOCOL[m], CultureInfo.InvariantCulture) >= 3.02f ? 2 * nf : nf];
                    for (int i = 0; i < nf; i++)
                        fun[i] = (byte)(valbezaDef.FUNCTION_VALBEZA_ENABLE | valbezaDef.FUNCTIONS_VALBEZA[i]);
                    return Reply(q, 'A', 'N', fun);
                case "C4W":
                    // activation code: always refused
                    return Reply(q, 'F', 'N', ok);
                case "C5W":
                    mem["C1"] = DefaultConfig();
                    return Reply(q, 'A', 'N', ok);
                case "C6W":
                    serial = Str(f[0]);
                    return Reply(q, 'A', 'N', ok);
                case "C8W":
                    plate = Str(f[0]);
                    return Reply(q, 'A', 'N', ok);
                case "C7R":
                    List<byte[]> lu = new List<byte[]>();
                    lu.Add(new byte[] { (byte)users.Count });
                    foreach (string[] u in users)
                    {
                        lu.Add(Text(u[0], 16));
                        lu.Add(BitConverter.GetBytes(UInt32.Parse(u[2])));
                    }
                    return Reply(q, 'A', 'N', lu.ToArray());
                case "C7W":
                    string[] nu = { Str(f[1]), Str(f[2]), BitConverter.ToUInt32(f[3], 0).ToString() };
                    if (f[0][0] < users.Count)
                        users[f[0][0]] = nu;
                    else
                        users.Add(nu);
                    return Reply(q, 'A', 'N', ok);
                case "C11R":
                case "A2R":
                    // sent in chunks; 'C' = more follows, 'E' = last
                    if (more != 'C')
                    {
                        outOff = 0;
                        outData = null;
                        if (key == "C11" && mem.ContainsKey(key))
                            outData = mem[key];
                        int ir = key == "A2" ? Find(f[0]) : -1;
                        if (ir >= 0)
                            outData = recData[ir];
                    }
                    if (outData == null)
                        return Reply(q, 'F', 'N', ok);
                    byte[] chunk = new byte[Math.Min(TAM_CHUNK, outData.Length - outOff)];
                    Buffer.BlockCopy(outData, outOff, chunk, 0, chunk.Length);
                    outOff += chunk.Length;
                    return Reply(q, 'A', outOff >= outData.Length ? 'E' : 'C', chunk);
                case "C13R":
                    return Reply(q, 'A', 'N', new byte[] { f[0][0] == 0 ? calib : (byte)0 });
                case "C13W":
                    calib = f[0][0];
                    return Reply(q, 'A', 'N', ok);
                case "T1R":
                    if (f.Length > 0)
                        return Reply(q, 'A', 'N', BitConverter.GetBytes(t));
                    List<byte[]> lv = new List<byte[]>();
                    lv.Add(BitConverter.GetBytes(t));
                    foreach (string id in Channels())
                    {
                        if (lv.Count == 255)
                            break;
                        byte[] v = new byte[9];
                        Convertion.String_to_Byte(id, ref v, 0, 4);
                        v[4] = (byte)'F';
                        Buffer.BlockCopy(BitConverter.GetBytes(Value(id, lv.Count, t)), 0, v, 5, 4);
                        lv.Add(v);
                    }
                    return Reply(q, 'A', 'N', lv.ToArray());
                case "T1W":
                    if (f[1].Length == 4)
                        values[Str(f[0])] = BitConverter.ToSingle(f[1], 0);
                    return Reply(q, 'A', 'N', ok);
                case "A1R":
                    List<byte[]> lf = new List<byte[]>();
                    for (int i = 0; i < recNames.Count; i++)
                    {
                        byte[] e = new byte[24];
                        Buffer.BlockCopy(BitConverter.GetBytes((uint)recData[i].Length), 0, e, 0, 4);
                        Buffer.BlockCopy(recNames[i], 0, e, 4, 16);
                        Buffer.BlockCopy(BitConverter.GetBytes(DURATION), 0, e, 20, 4);
                        lf.Add(e);
                    }
                    return Reply(q, 'A', 'E', lf.ToArray());
                case "A3W":
                    recNames.Clear();
                    recData.Clear();
                    return Reply(q, 'A', 'N', ok);
                case "A4W":
                    int d = Find(f[0]);
                    if (d < 0)
                        return Reply(q, 'F', 'N', ok);
                    recNames.RemoveAt(d);
                    recData.RemoveAt(d);
                    return Reply(q, 'A', 'N', ok);
                case "A5R":
                    // total, healthy, bad blocks (none), bad list, first block, last block, free
                    const uint TOTAL = 64 * 1024 * 1024;
                    uint used = 0;
                    foreach (byte[] rec in recData)
                        used += (uint)rec.Length;
                    return Reply(q, 'A', 'N', BitConverter.GetBytes(TOTAL), BitConverter.GetBytes(TOTAL), new byte[2], new byte[2],
                        new byte[2], BitConverter.GetBytes((ushort)(used / 65536)), BitConverter.GetBytes(TOTAL - used));
            }
            return Reply(q, 'F', 'N', ok);
        }

        // the right (valbezaDef.AccessMask) the unit asks of the logged-in user for a command
        valbezaDef.AccessMask Right(string cmd, byte[][] f)
        {
            switch (cmd)
            {
                case "C6W":
                case "C8W":
                    return valbezaDef.AccessMask.NSERIE;
                case "C3W":
                    return valbezaDef.AccessMask.RTC;
                case "C2W":
                    return valbezaDef.AccessMask.INFO;
                case "C1W":
                case "C5W":
                    return valbezaDef.AccessMask.CONFIG;
                case "A3W":
                case "A4W":
                    return valbezaDef.AccessMask.DEL_FILES;
                case "C14W":
                    return valbezaDef.AccessMask.CONFIG_ADDASH;
                case "G2W":
                    return f[0][0] == 'U' ? valbezaDef.AccessMask.UPGRADE : valbezaDef.AccessMask.NONE;
                case "T1W":
                    // bytes go to the AdDash; the VIN calibration (M00) is set with the serial and plate
                    if (f[1].Length != 4)
                        return valbezaDef.AccessMask.CONFIG_ADDASH;
                    return Str(f[0]) == "M00" ? valbezaDef.AccessMask.NSERIE : valbezaDef.AccessMask.VALUE_CH;
                case "C7W":
                    // users changing their own password keep their name and rights
                    int s = f[0][0];
                    bool own = s < users.Count && users[s][0] == user && Str(f[1]) == user
                        && BitConverter.ToUInt32(f[3], 0).ToString() == users[s][2];
                    return own ? valbezaDef.AccessMask.USER_PASS : valbezaDef.AccessMask.USERS;
            }
            return valbezaDef.AccessMask.NONE;
        }

        int Find(byte[] name)
        {
            return recNames.FindIndex(n => Convert.ToBase64String(n) == Convert.ToBase64String(name));
        }

        // the stored info, with the fields the unit fills itself
        byte[] Info()
        {
            byte[] b = (byte[])mem["C2"].Clone();
            string[] own = { valbezaDef.SUPPORT_MODELS_NAME[m], serial, FIRMWARE[m], PROTOCOL[m] };
            for (int i = 0; i < own.Length; i++)
                Convertion.String_to_Byte(own[i], ref b, 15 + (5 + i) * 89 + 29, 60);
            return b;
        }

        // the enabled channels of its stored configuration, and those it was given a value for
        List<string> Channels()
        {
            if (cfg == null)
            {
                byte[] b = (byte[])mem["C1"].Clone();
                valbezaDef.HeaderFiles h = new valbezaDef.HeaderFiles();
                Convertion.Byte_to_UInt16_NO_Swap(b, b.Length - 62, ref h.crc, 0);
                h.name = Convertion.Byte_to_String(b, b.Length - 60, 60);
                h.model = valbezaDef.SUPPORT_MODELS_NAME[m];
                h.firmware = FIRMWARE[m];
                cfg = new valbezaBConfig(model);
                if (!cfg.LoadConfigFull(b, 0, b.Length - 62, 0, h))
                    cfg = new valbezaBConfig(model);
            }
            List<string> ids = new List<string>();
            valbezaBConfig.ChannelInfo info = new valbezaBConfig.ChannelInfo();
            for (int i = 0; i < cfg.n_channel; i++)
            {
                if (cfg.GetInfoCH(i, ref info) && info.status != 0)
                    ids.Add(info.id);
            }
            foreach (string id in values.Keys)
            {
                if (!ids.Contains(id))
                    ids.Add(id);
            }
            return ids;
        }

        // a value written to the channel, or a plain wave
        float Value(string id, int n, uint t)
        {
            float v;
            if (values.TryGetValue(id, out v))
                return v;
            return (float)Math.Round(50 + 50 * Math.Sin(t / 1000.0 + n), 2);
        }

        const uint DURATION = 3000;
        const int RATE_MS = 100;

        /// <summary>
        /// One recording part as valbezaAdq reads it: INFO GRAL, CONFIG, raw MUESTREO (10 Hz, float).
        /// </summary>
        void MakeRecording(DateTime at)
        {
            List<string> ids = new List<string>();
            List<byte> subs = new List<byte>();
            float firm = Single.Parse(FIRMWARE[m], CultureInfo.InvariantCulture);
            foreach (string id in Channels())
            {
                byte sub = valbezaBConfig.GetValuesCHPredef(id, m, firm).sub_id;
                if (sub != 255 && ids.Count < 255)
                {
                    ids.Add(id);
                    subs.Add(sub);
                }
            }
            MemoryStream ms = new MemoryStream();
            BinaryWriter w = new BinaryWriter(ms);
            w.Write(Info());
            w.Write(mem["C1"]);
            int st = (int)ms.Position;
            w.Write(Text("MUESTREO", 10));
            w.Write(0u);
            w.Write((byte)4);
            MemoryStream chs = new MemoryStream();
            chs.WriteByte((byte)ids.Count);
            valbezaBConfig.ChannelInfo info = new valbezaBConfig.ChannelInfo();
            for (int i = 0; i < ids.Count; i++)
            {
                cfg.GetInfoCH(ids[i], ref info);
                chs.Write(Text(ids[i], 4), 0, 4);
                chs.WriteByte(subs[i]);
                chs.Write(Text(info.name, 15), 0, 15);
                chs.Write(Text(info.unidad, 7), 0, 7);
                chs.Write(BitConverter.GetBytes((ushort)(1000 / RATE_MS)), 0, 2);
                chs.WriteByte((byte)'F');
            }
            Field(w, "CANALES", chs.ToArray());
            byte[] fh = new byte[7];
            Convertion.FH_to_Byte(at, ref fh, 0, 0);
            Field(w, "FH_INICIO", fh);
            Field(w, "DURACION", BitConverter.GetBytes(DURATION));
            MemoryStream data = new MemoryStream();
            for (uint t = 0; t < DURATION; t += RATE_MS)
            {
                data.Write(BitConverter.GetBytes(t), 0, 4);
                data.WriteByte((byte)ids.Count);
                for (int i = 0; i < ids.Count; i++)
                {
                    data.WriteByte(subs[i]);
                    data.Write(BitConverter.GetBytes(Value(ids[i], i, t)), 0, 4);
                }
            }
            Field(w, "DATOS", data.ToArray());
            byte[] part = ms.ToArray();
            Buffer.BlockCopy(BitConverter.GetBytes((uint)(part.Length - st - 14)), 0, part, st + 10, 4);

            // name: yy mm dd hh mm ss as bytes, 8 characters, part, sequence
            byte[] name = new byte[16];
            byte[] dt = { (byte)(at.Year % 100), (byte)at.Month, (byte)at.Day, (byte)at.Hour, (byte)at.Minute, (byte)at.Second };
            Buffer.BlockCopy(dt, 0, name, 0, 6);
            Encoding.ASCII.GetBytes(SERIAL, 0, 8, name, 6);
            name[15] = (byte)(recNames.Count + 1);
            recNames.Add(name);
            recData.Add(part);
        }

        static void Field(BinaryWriter w, string id, byte[] data)
        {
            w.Write(Text(id, 10));
            w.Write(Text(id, 15));
            w.Write((uint)data.Length);
            w.Write(data);
        }
    }
}
