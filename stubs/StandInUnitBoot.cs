// Stand-in for the unit's HID bootloader (firmware update), the second part of StandInUnit.cs.
// On mode 'U' the stand-in unit leaves WinUSB and comes back as a CyUSB HID device under the boot PID.
// It answers the Cypress bootloader packets (SOP 0x01, command, length, data, checksum, EOP 0x17) with
// the sum checksum: enter, flash size, erase, send data, program row, verify row, verify checksum, and
// on exit it comes back as the normal unit. A firmware file for it carries its silicon id and revision.
using System;
using System.Collections.Generic;
using CyUSB;

namespace Taldavo
{
    internal partial class StandInUnit
    {
        const int PID_BOOT = 0x1143;
        const int TAM_REPORT = 64;
        const uint SILICON_ID = 0x2E161069;
        const byte SILICON_REV = 0x00;
        // minor, major, build: bootloader 4.1
        static readonly byte[] BOOTLOADER_VERSION = { 0x01, 0x04, 0x00 };
        // flash arrays and rows per array, as valbezaDevice.FLASH_MODEL
        const byte FLASH_ARRAYS = 2;
        const ushort FLASH_ROWS = 0x100;

        CyHidDevice boot;
        readonly List<byte> bootRx = new List<byte>();
        readonly Queue<byte[]> bootTx = new Queue<byte[]>();
        readonly Dictionary<int, byte[]> flash = new Dictionary<int, byte[]>();
        readonly List<byte> rowData = new List<byte>();

        void ToBootloader()
        {
            Unplug(true);
            Later(1000, () =>
            {
                boot = new CyHidDevice(VID, PID_BOOT, BCD[m], TAM_REPORT, BootWrite, BootRead);
                lock (USBDeviceList.plugged)
                    USBDeviceList.plugged.Add(boot);
                USBDeviceList.Notify(true);
            });
        }

        void FromBootloader()
        {
            lock (USBDeviceList.plugged)
                USBDeviceList.plugged.Remove(boot);
            USBDeviceList.Notify(false);
            mode = 'N';
            Later(1000, () => Plug(true));
        }

        // output report: byte 0 is the report id; a packet may take several reports
        bool BootWrite(byte[] report)
        {
            lock (bootTx)
            {
                for (int i = 1; i < TAM_REPORT; i++)
                    bootRx.Add(report[i]);
                if (bootRx.Count < 7 + (bootRx[2] | (bootRx[3] << 8)))
                    return true;
                byte[] p = bootRx.GetRange(0, 7 + (bootRx[2] | (bootRx[3] << 8))).ToArray();
                bootRx.Clear();
                Packet(p);
                return true;
            }
        }

        bool BootRead(byte[] report)
        {
            lock (bootTx)
            {
                if (bootTx.Count == 0)
                    return false;
                byte[] r = bootTx.Dequeue();
                Buffer.BlockCopy(r, 0, report, 1, r.Length);
                return true;
            }
        }

        static ushort Checksum(byte[] b, int tam)
        {
            ushort sum = 0;
            for (int i = 0; i < tam; i++)
                sum += b[i];
            return (ushort)(1 + ~sum);
        }

        void BootReply(CyBtldr_Commands status, params byte[] data)
        {
            byte[] r = new byte[7 + data.Length];
            r[0] = 0x01;
            r[1] = (byte)status;
            r[2] = (byte)data.Length;
            r[3] = (byte)(data.Length >> 8);
            Buffer.BlockCopy(data, 0, r, 4, data.Length);
            ushort c = Checksum(r, 4 + data.Length);
            r[4 + data.Length] = (byte)c;
            r[5 + data.Length] = (byte)(c >> 8);
            r[6 + data.Length] = 0x17;
            bootTx.Enqueue(r);
        }

        void Packet(byte[] p)
        {
            int len = p[2] | (p[3] << 8);
            if (p[0] != 0x01 || p[6 + len] != 0x17 || Checksum(p, 4 + len) != (p[4 + len] | (p[5 + len] << 8)))
            {
                BootReply(CyBtldr_Commands.CYRET_ERR_CHECKSUM);
                return;
            }
            // array id and row number, for the row commands
            byte array = p[4];
            int row = len >= 3 ? p[5] | (p[6] << 8) : 0;
            bool valid = array < FLASH_ARRAYS && row < FLASH_ROWS;
            int key = (array << 16) | row;
            switch (p[1])
            {
                case 0x38: // enter bootloader
                    rowData.Clear();
                    byte[] id = BitConverter.GetBytes(SILICON_ID);
                    BootReply(CyBtldr_Commands.CYRET_SUCCESS, id[0], id[1], id[2], id[3], SILICON_REV,
                        BOOTLOADER_VERSION[0], BOOTLOADER_VERSION[1], BOOTLOADER_VERSION[2]);
                    break;
                case 0x32: // flash size: first and last row
                    if (array < FLASH_ARRAYS)
                        BootReply(CyBtldr_Commands.CYRET_SUCCESS, 0, 0, (byte)(FLASH_ROWS - 1), (byte)((FLASH_ROWS - 1) >> 8));
                    else
                        BootReply(CyBtldr_Commands.CYRET_ERR_ARRAY);
                    break;
                case 0x34: // erase row
                    flash.Remove(key);
                    BootReply(valid ? CyBtldr_Commands.CYRET_SUCCESS : CyBtldr_Commands.CYRET_ERR_ROW);
                    break;
                case 0x37: // send data: first part of a row
                    for (int i = 0; i < len; i++)
                        rowData.Add(p[4 + i]);
                    BootReply(CyBtldr_Commands.CYRET_SUCCESS);
                    break;
                case 0x39: // program row: the rest of the row
                    for (int i = 3; i < len; i++)
                        rowData.Add(p[4 + i]);
                    if (valid)
                        flash[key] = rowData.ToArray();
                    rowData.Clear();
                    BootReply(valid ? CyBtldr_Commands.CYRET_SUCCESS : CyBtldr_Commands.CYRET_ERR_ROW);
                    break;
                case 0x3A: // verify row: checksum of the row it stored
                    if (flash.ContainsKey(key))
                        BootReply(CyBtldr_Commands.CYRET_SUCCESS, (byte)Checksum(flash[key], flash[key].Length));
                    else
                        BootReply(CyBtldr_Commands.CYRET_ERR_ROW);
                    break;
                case 0x31: // verify application checksum
                    BootReply(CyBtldr_Commands.CYRET_SUCCESS, 1);
                    break;
                case 0x3B: // exit: back to the application, no answer
                    Later(200, FromBootloader);
                    break;
                default:
                    BootReply(CyBtldr_Commands.CYRET_ERR_DATA);
                    break;
            }
        }
    }
}
