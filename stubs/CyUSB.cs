// Stand-in for CyUSB.dll (the Cypress USB library), with only the members valbezaDevice uses.
// There is no real USB here: the indexer finds only a device the stand-in unit (StandInUnit.cs) has
// plugged in, which is its HID bootloader during a firmware update; otherwise it gives null.
// USBDevice, USBPipe, USBNotifier, USBEventHandler and USBDeviceInfo are not declared here: valbezaDevice
// also imports MadWizard.WinUSBNet, which has those names.
using System;
using System.Collections.Generic;
using System.Threading;

namespace CyUSB
{
    /// <summary>
    /// Base of what the list's indexer returns.
    /// </summary>
    public class CyUSBBaseDevice : IDisposable
    {
        internal int vid, pid;

        public virtual void Dispose()
        {
        }
    }

    public class USBDeviceList : IDisposable
    {
        static readonly List<USBDeviceList> lists = new List<USBDeviceList>();
        // Devices now plugged in (the stand-in unit adds and removes itself).
        internal static readonly List<CyUSBBaseDevice> plugged = new List<CyUSBBaseDevice>();

        public event EventHandler DeviceAttached;
        public event EventHandler DeviceRemoved;

        public USBDeviceList(byte deviceMask)
        {
            Taldavo.StandInUnit.Attach();
            lock (lists)
                lists.Add(this);
        }

        public CyUSBBaseDevice this[int vid, int pid]
        {
            get
            {
                lock (plugged)
                    return plugged.Find(d => d.vid == vid && d.pid == pid);
            }
        }

        public void Dispose()
        {
            lock (lists)
                lists.Remove(this);
        }

        // The library reports plug events from its own notification thread.
        internal static void Notify(bool attached)
        {
            USBDeviceList[] list;
            lock (lists)
                list = lists.ToArray();
            foreach (USBDeviceList l in list)
            {
                EventHandler h = attached ? l.DeviceAttached : l.DeviceRemoved;
                if (h != null)
                    ThreadPool.QueueUserWorkItem(s => h(l, EventArgs.Empty));
            }
        }
    }

    public class CyUSBEndPoint
    {
        public bool bIn;
        public int TimeOut;
        public int XferSize;

        public bool XferData(ref byte[] buf, ref int len)
        {
            len = 0;
            return false;
        }

        public bool Abort()
        {
            return true;
        }
    }

    public class CyBulkEndPoint : CyUSBEndPoint
    {
    }

    /// <summary>
    /// A CyUSB-driver device. The stand-in unit plugs in through WinUSB, so none is ever listed.
    /// </summary>
    public class CyUSBDevice : CyUSBBaseDevice
    {
        public CyUSBEndPoint[] EndPoints = new CyUSBEndPoint[0];
        public ushort BcdDevice;

        public int EndPointCount
        {
            get { return EndPoints.Length; }
        }

        public bool Reset()
        {
            return false;
        }

        public bool ReConnect()
        {
            return false;
        }
    }

    public class CyHidReport
    {
        public readonly int RptByteLen;
        // Byte 0 is the report id, the report data follows; RptByteLen counts both.
        public readonly byte[] DataBuf;

        internal CyHidReport(int len)
        {
            RptByteLen = len;
            DataBuf = new byte[len];
        }

        public void Clear()
        {
            Array.Clear(DataBuf, 0, DataBuf.Length);
        }
    }

    public class CyHidDevice : CyUSBBaseDevice
    {
        readonly Func<byte[], bool> _write;
        readonly Func<byte[], bool> _read;

        public ushort Version { get; }
        public CyHidReport Outputs { get; }
        public CyHidReport Inputs { get; }

        // write gets the output report; read fills the input report and returns false when none is ready.
        internal CyHidDevice(int vidDev, int pidDev, ushort version, int rptLen, Func<byte[], bool> write, Func<byte[], bool> read)
        {
            vid = vidDev;
            pid = pidDev;
            Version = version;
            Outputs = new CyHidReport(rptLen);
            Inputs = new CyHidReport(rptLen);
            _write = write;
            _read = read;
        }

        public bool WriteOutput()
        {
            return _write(Outputs.DataBuf);
        }

        public bool ReadInput()
        {
            return _read(Inputs.DataBuf);
        }
    }
}
