// Stand-in for MadWizard.WinUSBNet (the WinUSB access library), with only the members valbezaDevice uses.
// There is no real USB here: GetDevices lists only what the stand-in unit (StandInUnit.cs) has plugged in,
// so without it the list is empty and USBNotifier never fires.
using System;
using System.Collections.Generic;
using System.Windows.Forms;

namespace MadWizard.WinUSBNet
{
    public delegate void USBEventHandler(object sender, USBEvent e);

    public class USBEvent : EventArgs
    {
    }

    public class USBDeviceInfo
    {
        internal readonly ushort bcd;
        internal readonly Action<byte[], int, int> write;
        internal readonly Func<byte[], int, int, int> read;

        internal USBDeviceInfo(int vid, int pid, ushort bcdDevice, Action<byte[], int, int> writeOut, Func<byte[], int, int, int> readIn)
        {
            VID = vid;
            PID = pid;
            bcd = bcdDevice;
            write = writeOut;
            read = readIn;
        }

        public int VID { get; }
        public int PID { get; }
    }

    public class USBDeviceDescriptor
    {
        internal USBDeviceDescriptor(ushort bcdDevice)
        {
            BcdDevice = bcdDevice;
        }

        public ushort BcdDevice { get; }
    }

    public class USBDevice : IDisposable
    {
        // Devices now plugged in (the stand-in unit adds and removes itself).
        internal static readonly List<USBDeviceInfo> plugged = new List<USBDeviceInfo>();

        public static USBDeviceInfo[] GetDevices(string guid)
        {
            lock (plugged)
                return plugged.ToArray();
        }

        public USBDevice(USBDeviceInfo info)
        {
            Descriptor = new USBDeviceDescriptor(info.bcd);
            Pipes = new USBPipe[] { new USBPipe(true, info), new USBPipe(false, info) };
        }

        public USBDeviceDescriptor Descriptor { get; }

        public USBPipe[] Pipes { get; }

        public void Dispose()
        {
        }
    }

    public class USBPipe
    {
        readonly USBDeviceInfo _info;

        internal USBPipe(bool isIn, USBDeviceInfo info)
        {
            IsIn = isIn;
            _info = info;
        }

        public bool IsIn { get; }

        public void Write(byte[] buffer, int offset, int length)
        {
            _info.write(buffer, offset, length);
        }

        // Returns 0 when nothing arrived in time.
        public int Read(byte[] buffer, int offset, int length)
        {
            return _info.read(buffer, offset, length);
        }

        public void Abort()
        {
        }
    }

    /// <summary>
    /// Like the real one, it reports through the message loop of the window whose handle it was
    /// given, and goes quiet once that window is gone.
    /// </summary>
    public class USBNotifier
    {
        static readonly List<USBNotifier> notifiers = new List<USBNotifier>();
        readonly IntPtr _handle;

        public event USBEventHandler Arrival;
        public event USBEventHandler Removal;

        public USBNotifier(IntPtr windowHandle, string guidString)
        {
            _handle = windowHandle;
            lock (notifiers)
                notifiers.Add(this);
        }

        internal static void Notify(bool arrival)
        {
            USBNotifier[] list;
            lock (notifiers)
            {
                notifiers.RemoveAll(n => { Control c = Control.FromHandle(n._handle); return c == null || c.IsDisposed; });
                list = notifiers.ToArray();
            }
            foreach (USBNotifier n in list)
            {
                USBEventHandler h = arrival ? n.Arrival : n.Removal;
                if (h != null)
                    Control.FromHandle(n._handle).BeginInvoke(h, n, new USBEvent());
            }
        }
    }
}
