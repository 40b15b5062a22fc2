using System;
using System.Collections.Generic;
using System.IO;
using Taldavo;

/// <summary>
/// Glue of the bootloader host: the communications delegates that valbezaDevice binds to the HID
/// boot device, and CyBtldr_Program, which reads a .cyacd file and drives the CyBtldr layer.
/// Stays in the global namespace for the "using static ptrUtils" of valbezaDevice.cs.
/// </summary>
public static class ptrUtils
{
    public delegate int OpenConnection();
    public delegate int CloseConnection();
    public delegate int WriteData(ref byte[] buf, int size);
    public delegate int ReadData(ref byte[] buf, int size);
    /// <summary>
    /// Called after each row is programmed and verified.
    /// </summary>
    public delegate void CyBtldr_ProgressUpdate(byte arrayID, UInt16 rowNum);

    public struct CyBtldr_CommunicationsData
    {
        public OpenConnection OpenConnection;
        public CloseConnection CloseConnection;
        public WriteData WriteData;
        public ReadData ReadData;
        /// <summary>
        /// Largest packet, in bytes, that one WriteData call may carry.
        /// </summary>
        public UInt32 MaxTransferSize;
    }

    /* Values returned by the communications delegates. Success must be CYRET_SUCCESS (0). */
    public static class CyBtldr_CommStatus
    {
        public const int CYBTLDR_COMM_SUCCESS = (int)CyBtldr_Commands.CYRET_SUCCESS;
    }
    public static class CyBtldr_CommOpenStatus
    {
        public const int CYBTLDR_COMM_STATUS_COMM_ERROR = 0x01;
    }
    public static class CyBtldr_CommWriteStatus
    {
        public const int CYBTLDR_COMM_SUCCESS = (int)CyBtldr_Commands.CYRET_SUCCESS;
        public const int CYBTLDR_COMM_STATUS_COMM_ERROR = 0x02;
    }
    public static class CyBtldr_CommReadStatus
    {
        public const int CYBTLDR_COMM_STATUS_COMM_ERROR = 0x03;
    }

    /// <summary>
    /// Result of CyBtldr_Program as valbezaDevice.Update returns it. Any other value is a
    /// CyBtldr_Commands code, with the masks it carries.
    /// </summary>
    public enum ReturnCodes
    {
        CYRET_SUCCESS = (int)CyBtldr_Commands.CYRET_SUCCESS
    }

    private const char CYACD_ROW_START = ':';

    /// <summary>
    /// One data row of the .cyacd file.
    /// </summary>
    private class CyBtldr_Row
    {
        public byte arrayId;
        public UInt16 rowNum;
        public byte[] data;
        public UInt16 size;
        public byte checksum; /* Row checksum as the device reports it (2's complement of the data sum). */
    }

    /// <summary>
    /// Converts a line of hex text into bytes. Odd lengths or non hex characters give
    /// CYRET_ERR_DATA.
    /// </summary>
    private static int CyBtldr_FromHex(string line, int offset, ref byte[] buf)
    {
        int i;
        int size = line.Length - offset;

        if ((size % 2) != 0) return (int)CyBtldr_Commands.CYRET_ERR_DATA;

        buf = new byte[size / 2];
        for (i = 0; i < buf.Length; i++)
        {
            if (!Byte.TryParse(line.Substring(offset + (i * 2), 2), System.Globalization.NumberStyles.AllowHexSpecifier, null, out buf[i]))
                return (int)CyBtldr_Commands.CYRET_ERR_DATA;
        }
        return (int)CyBtldr_Commands.CYRET_SUCCESS;
    }

    /// <summary>
    /// Reads the whole .cyacd file. Header line: silicon ID (4 bytes), silicon revision (1) and
    /// packet checksum type (1). Each row: ':' array ID (1), row number (2), data length (2), data,
    /// checksum (1, 2's complement of the sum of the bytes before it); multi-byte values are big
    /// endian. A row whose checksum does not match gives CYRET_ERR_CHECKSUM, so nothing is sent to
    /// the device for a damaged file.
    /// </summary>
    private static int CyBtldr_ReadFile(string file, ref UInt64 siliconId, ref byte siliconRev, ref byte chksumType, List<CyBtldr_Row> rows)
    {
        string[] lines;
        byte[] buf = null;
        byte sum;
        int i, j;
        int status;

        try
        {
            lines = File.ReadAllLines(file);
        }
        catch (Exception)
        {
            return (int)CyBtldr_Commands.CYRET_ERR_FILE;
        }
        if (lines.Length == 0) return (int)CyBtldr_Commands.CYRET_ERR_EOF;

        status = CyBtldr_FromHex(lines[0].Trim(), 0, ref buf);
        if ((status == (int)CyBtldr_Commands.CYRET_SUCCESS) && (buf.Length != 6)) status = (int)CyBtldr_Commands.CYRET_ERR_LENGTH;
        if (status == (int)CyBtldr_Commands.CYRET_SUCCESS)
        {
            siliconId = ((UInt64)buf[0] << 24) | ((UInt64)buf[1] << 16) | ((UInt64)buf[2] << 8) | buf[3];
            siliconRev = buf[4];
            chksumType = buf[5];
        }

        for (i = 1; (i < lines.Length) && (status == (int)CyBtldr_Commands.CYRET_SUCCESS); i++)
        {
            string line = lines[i].Trim();
            if (line.Length == 0) continue;

            if (line[0] != CYACD_ROW_START) status = (int)CyBtldr_Commands.CYRET_ERR_DATA;
            if (status == (int)CyBtldr_Commands.CYRET_SUCCESS) status = CyBtldr_FromHex(line, 1, ref buf);
            if ((status == (int)CyBtldr_Commands.CYRET_SUCCESS) &&
                ((buf.Length < 6) || (buf.Length != (((buf[3] << 8) | buf[4]) + 6)))) status = (int)CyBtldr_Commands.CYRET_ERR_LENGTH;
            if (status == (int)CyBtldr_Commands.CYRET_SUCCESS)
            {
                /* The checksum byte makes the sum of the whole row 0. */
                sum = 0;
                for (j = 0; j < buf.Length; j++) sum += buf[j];
                if (sum != 0) status = (int)CyBtldr_Commands.CYRET_ERR_CHECKSUM;
            }
            if (status == (int)CyBtldr_Commands.CYRET_SUCCESS)
            {
                CyBtldr_Row row = new CyBtldr_Row();
                row.arrayId = buf[0];
                row.rowNum = (UInt16)((buf[1] << 8) | buf[2]);
                row.size = (UInt16)((buf[3] << 8) | buf[4]);
                row.data = new byte[row.size];
                Buffer.BlockCopy(buf, 5, row.data, 0, row.size);
                sum = 0;
                for (j = 0; j < row.size; j++) sum += row.data[j];
                row.checksum = (byte)(0 - sum);
                rows.Add(row);
            }
        }
        return status;
    }

    /// <summary>
    /// Programs a .cyacd file: the file is read and checked first, then bootloader entry with its
    /// silicon ID/revision, every row programmed and verified (update is called after each), the
    /// application checksum verified and the bootloader left. Once entry succeeded the bootloader
    /// is left also after a failure; the first error is returned.
    /// </summary>
    public static int CyBtldr_Program(string file, ref CyBtldr_CommunicationsData comm, CyBtldr_ProgressUpdate update)
    {
        UInt64 siliconId = 0;
        UInt64 blVer = 0;
        byte siliconRev = 0;
        byte chksumType = 0;
        List<CyBtldr_Row> rows = new List<CyBtldr_Row>();
        int status;
        int endStatus;

        status = CyBtldr_ReadFile(file, ref siliconId, ref siliconRev, ref chksumType, rows);
        if (status == (int)CyBtldr_Commands.CYRET_SUCCESS)
        {
            CyCommand.CyBtldr_SetCheckSumType(chksumType);
            status = CyBtldr.CyBtldr_StartBootloadOperation(ref comm, siliconId, siliconRev, ref blVer);

            if (status != (int)CyBtldr_Commands.CYRET_SUCCESS) return status;

            foreach (CyBtldr_Row row in rows)
            {
                status = CyBtldr.CyBtldr_ProgramRow(row.arrayId, row.rowNum, ref row.data, row.size, ref comm);
                if (status == (int)CyBtldr_Commands.CYRET_SUCCESS)
                {
                    status = CyBtldr.CyBtldr_VerifyRow(row.arrayId, row.rowNum, row.checksum, ref comm);
                }
                if (status != (int)CyBtldr_Commands.CYRET_SUCCESS) break;

                if (update != null) update(row.arrayId, row.rowNum);
            }
            if (status == (int)CyBtldr_Commands.CYRET_SUCCESS)
            {
                status = CyBtldr.CyBtldr_VerifyApplication(ref comm);
            }
            endStatus = CyBtldr.CyBtldr_EndBootloadOperation(ref comm);
            if (status == (int)CyBtldr_Commands.CYRET_SUCCESS) status = endStatus;
        }
        return status;
    }
}

namespace Taldavo
{
    /// <summary>
    /// Status codes of the bootloader host. CYRET_ERR_COMM_MASK marks a failure of the
    /// communications delegates and CYRET_ERR_CMD a status reported by the device (its code in the
    /// low byte).
    /// </summary>
    public enum CyBtldr_Commands
    {
        CYRET_SUCCESS = 0x00,
        CYRET_ERR_FILE = 0x01,
        CYRET_ERR_EOF = 0x02,
        CYRET_ERR_LENGTH = 0x03,
        CYRET_ERR_DATA = 0x04,
        CYRET_ERR_DEVICE = 0x06,
        CYRET_ERR_VERSION = 0x07,
        CYRET_ERR_CHECKSUM = 0x08,
        CYRET_ERR_ARRAY = 0x09,
        CYRET_ERR_ROW = 0x0A,
        CYRET_ERR_COMM_MASK = 0x2000,
        CYRET_ERR_CMD = 0x4000
    }

    enum CyBtldr_DebugOptions
    {
        CYBTLDR_NORMAL_EXIT = 0x00
    }

    static class _BTLDR_SCOPE_
    {
        public const int MAX_BUFFER_SIZE = 512;
    }

    /// <summary>
    /// Bootloader packets. Command: SOP (0x01), command, data length (2), data, checksum (2), EOP
    /// (0x17). Response: SOP, status, data length (2), data, checksum (2), EOP. Multi-byte values
    /// are little endian. The checksum covers every byte before it: the 2's complement of their
    /// 16-bit sum, or CRC-16-CCITT when the .cyacd header selects it.
    /// Every Create call gives the command size and the size of its full (successful) response.
    /// </summary>
    static class CyCommand
    {
        public const int COMMAND_OVERHEAD = 7; /* SOP, command, length (2), checksum (2), EOP. */
        public const int BASE_CMD_SIZE = 7;
        public const byte CMD_START = 0x01;
        public const byte CMD_STOP = 0x17;

        public const byte CMD_VERIFY_CHECKSUM = 0x31;
        public const byte CMD_GET_FLASH_SIZE = 0x32;
        public const byte CMD_ERASE_ROW = 0x34;
        public const byte CMD_SEND_DATA = 0x37;
        public const byte CMD_ENTER_BOOTLOADER = 0x38;
        public const byte CMD_PROGRAM_ROW = 0x39;
        public const byte CMD_VERIFY_ROW = 0x3A;
        public const byte CMD_EXIT_BOOTLOADER = 0x3B;

        public const byte CHECKSUM_SUM = 0x00;
        public const byte CHECKSUM_CRC = 0x01;

        /* Version sent by Enter Bootloader: 3 bytes, minor, major, build. Only major.minor is
           compared. */
        public const UInt64 CYBTLDR_BOOTLOADER_VERSION_MASK = 0x00FFFF;
        public const UInt64 CYBTLDR_BOOTLOADER_VERSION_41 = 0x000401;

        private static byte CyBtldr_Checksum = CHECKSUM_SUM;

        /// <summary>
        /// Selects the packet checksum, from the checksum type of the .cyacd header.
        /// </summary>
        public static void CyBtldr_SetCheckSumType(byte chksumType)
        {
            CyBtldr_Checksum = chksumType;
        }

        private static UInt16 CyBtldr_ComputeChecksum(ref byte[] buf, ulong size)
        {
            UInt16 crc;
            ulong i;
            int bit;

            if (CyBtldr_Checksum == CHECKSUM_CRC)
            {
                crc = 0xFFFF;
                for (i = 0; i < size; i++)
                {
                    crc ^= (UInt16)(buf[i] << 8);
                    for (bit = 0; bit < 8; bit++)
                        crc = ((crc & 0x8000) != 0) ? (UInt16)((crc << 1) ^ 0x1021) : (UInt16)(crc << 1);
                }
                return crc;
            }
            crc = 0;
            for (i = 0; i < size; i++) crc += buf[i];
            return (UInt16)(1 + ~crc);
        }

        /// <summary>
        /// Builds a command packet around data[dataOff..dataOff+size], after the prefix bytes.
        /// </summary>
        private static int CyBtldr_CreateCmd(byte cmd, byte[] prefix, ref byte[] data, ulong dataOff, UInt16 size, ref byte[] cmdBuf, ref ulong cmdSize)
        {
            UInt16 checksum;
            int len = prefix.Length + size;

            cmdBuf[0] = CMD_START;
            cmdBuf[1] = cmd;
            cmdBuf[2] = (byte)len;
            cmdBuf[3] = (byte)(len >> 8);
            Buffer.BlockCopy(prefix, 0, cmdBuf, 4, prefix.Length);
            if (size > 0) Buffer.BlockCopy(data, (int)dataOff, cmdBuf, 4 + prefix.Length, size);
            checksum = CyBtldr_ComputeChecksum(ref cmdBuf, (ulong)(4 + len));
            cmdBuf[4 + len] = (byte)checksum;
            cmdBuf[5 + len] = (byte)(checksum >> 8);
            cmdBuf[6 + len] = CMD_STOP;
            cmdSize = (ulong)(BASE_CMD_SIZE + len);
            return (int)CyBtldr_Commands.CYRET_SUCCESS;
        }

        private static int CyBtldr_CreateCmd(byte cmd, byte[] prefix, ref byte[] cmdBuf, ref ulong cmdSize)
        {
            byte[] none = null;
            return CyBtldr_CreateCmd(cmd, prefix, ref none, 0, 0, ref cmdBuf, ref cmdSize);
        }

        /// <summary>
        /// Checks a response packet and gives its status. A successful response must carry the
        /// cmdSize - BASE_CMD_SIZE data bytes its command expects; an error status comes without
        /// data.
        /// </summary>
        private static int CyBtldr_ParseDefaultCmdResult(ref byte[] cmdBuf, ulong cmdSize, ref byte status)
        {
            int len;

            if ((cmdBuf == null) || (cmdBuf.Length < BASE_CMD_SIZE) || (cmdBuf[0] != CMD_START))
                return (int)CyBtldr_Commands.CYRET_ERR_DATA;

            len = cmdBuf[2] | (cmdBuf[3] << 8);
            if ((BASE_CMD_SIZE + len) > cmdBuf.Length)
                return (int)CyBtldr_Commands.CYRET_ERR_LENGTH;
            if (cmdBuf[6 + len] != CMD_STOP)
                return (int)CyBtldr_Commands.CYRET_ERR_DATA;
            if (CyBtldr_ComputeChecksum(ref cmdBuf, (ulong)(4 + len)) != (UInt16)(cmdBuf[4 + len] | (cmdBuf[5 + len] << 8)))
                return (int)CyBtldr_Commands.CYRET_ERR_CHECKSUM;

            status = cmdBuf[1];
            if ((status == (byte)CyBtldr_Commands.CYRET_SUCCESS) && ((ulong)(BASE_CMD_SIZE + len) != cmdSize))
                return (int)CyBtldr_Commands.CYRET_ERR_LENGTH;
            return (int)CyBtldr_Commands.CYRET_SUCCESS;
        }

        public static int CyBtldr_CreateEnterBootLoaderCmd(ref byte[] cmdBuf, ref ulong cmdSize, ref ulong resSize)
        {
            resSize = BASE_CMD_SIZE + 8;
            return CyBtldr_CreateCmd(CMD_ENTER_BOOTLOADER, new byte[0], ref cmdBuf, ref cmdSize);
        }

        /// <summary>
        /// Response data: silicon ID (4), silicon revision (1), bootloader version (3).
        /// </summary>
        public static int CyBtldr_ParseEnterBootLoaderCmdResult(ref byte[] cmdBuf, ulong cmdSize, ref UInt64 siliconId, ref byte siliconRev, ref UInt64 blVer, ref byte status)
        {
            int err = CyBtldr_ParseDefaultCmdResult(ref cmdBuf, cmdSize, ref status);
            if ((err == (int)CyBtldr_Commands.CYRET_SUCCESS) && (status == (byte)CyBtldr_Commands.CYRET_SUCCESS))
            {
                siliconId = ((UInt64)cmdBuf[7] << 24) | ((UInt64)cmdBuf[6] << 16) | ((UInt64)cmdBuf[5] << 8) | cmdBuf[4];
                siliconRev = cmdBuf[8];
                blVer = ((UInt64)cmdBuf[11] << 16) | ((UInt64)cmdBuf[10] << 8) | cmdBuf[9];
            }
            return err;
        }

        /// <summary>
        /// The exit command carries no data; CYBTLDR_NORMAL_EXIT is the only option. No response.
        /// </summary>
        public static int CyBtldr_CreateExitBootLoaderCmd(byte option, ref byte[] cmdBuf, ref ulong cmdSize, ref ulong resSize)
        {
            resSize = 0;
            return CyBtldr_CreateCmd(CMD_EXIT_BOOTLOADER, new byte[0], ref cmdBuf, ref cmdSize);
        }

        public static int CyBtldr_CreateEraseRowCmd(byte arrayId, UInt16 rowNum, ref byte[] cmdBuf, ref ulong cmdSize, ref ulong resSize)
        {
            resSize = BASE_CMD_SIZE;
            return CyBtldr_CreateCmd(CMD_ERASE_ROW, new byte[] { arrayId, (byte)rowNum, (byte)(rowNum >> 8) }, ref cmdBuf, ref cmdSize);
        }

        public static int CyBtldr_ParseEraseRowCmdResult(ref byte[] cmdBuf, ulong cmdSize, ref byte status)
        {
            return CyBtldr_ParseDefaultCmdResult(ref cmdBuf, cmdSize, ref status);
        }

        public static int CyBtldr_CreateGetFlashSizeCmd(byte arrayId, ref byte[] cmdBuf, ref ulong cmdSize, ref ulong resSize)
        {
            resSize = BASE_CMD_SIZE + 4;
            return CyBtldr_CreateCmd(CMD_GET_FLASH_SIZE, new byte[] { arrayId }, ref cmdBuf, ref cmdSize);
        }

        /// <summary>
        /// Response data: first row (2), last row (2).
        /// </summary>
        public static int CyBtldr_ParseGetFlashSizeCmdResult(ref byte[] cmdBuf, ulong cmdSize, ref UInt16 startRow, ref UInt16 endRow, ref byte status)
        {
            int err = CyBtldr_ParseDefaultCmdResult(ref cmdBuf, cmdSize, ref status);
            if ((err == (int)CyBtldr_Commands.CYRET_SUCCESS) && (status == (byte)CyBtldr_Commands.CYRET_SUCCESS))
            {
                startRow = (UInt16)(cmdBuf[4] | (cmdBuf[5] << 8));
                endRow = (UInt16)(cmdBuf[6] | (cmdBuf[7] << 8));
            }
            return err;
        }

        public static int CyBtldr_CreateSendDataCmd(ref byte[] buf, ulong offset, UInt16 size, ref byte[] cmdBuf, ref ulong cmdSize, ref ulong resSize)
        {
            resSize = BASE_CMD_SIZE;
            return CyBtldr_CreateCmd(CMD_SEND_DATA, new byte[0], ref buf, offset, size, ref cmdBuf, ref cmdSize);
        }

        public static int CyBtldr_ParseSendDataCmdResult(ref byte[] cmdBuf, ulong cmdSize, ref byte status)
        {
            return CyBtldr_ParseDefaultCmdResult(ref cmdBuf, cmdSize, ref status);
        }

        public static int CyBtldr_CreateProgramRowCmd(byte arrayId, UInt16 rowNum, ref byte[] buf, ulong offset, UInt16 size, ref byte[] cmdBuf, ref ulong cmdSize, ref ulong resSize)
        {
            resSize = BASE_CMD_SIZE;
            return CyBtldr_CreateCmd(CMD_PROGRAM_ROW, new byte[] { arrayId, (byte)rowNum, (byte)(rowNum >> 8) }, ref buf, offset, size, ref cmdBuf, ref cmdSize);
        }

        public static int CyBtldr_ParseProgramRowCmdResult(ref byte[] cmdBuf, ulong cmdSize, ref byte status)
        {
            return CyBtldr_ParseDefaultCmdResult(ref cmdBuf, cmdSize, ref status);
        }

        public static int CyBtldr_CreateVerifyRowCmd(byte arrayId, UInt16 rowNum, ref byte[] cmdBuf, ref ulong cmdSize, ref ulong resSize)
        {
            resSize = BASE_CMD_SIZE + 1;
            return CyBtldr_CreateCmd(CMD_VERIFY_ROW, new byte[] { arrayId, (byte)rowNum, (byte)(rowNum >> 8) }, ref cmdBuf, ref cmdSize);
        }

        /// <summary>
        /// Response data: the row checksum (1), 2's complement of the sum of the row's data.
        /// </summary>
        public static int CyBtldr_ParseVerifyRowCmdResult(ref byte[] cmdBuf, ulong cmdSize, ref byte checksum, ref byte status)
        {
            int err = CyBtldr_ParseDefaultCmdResult(ref cmdBuf, cmdSize, ref status);
            if ((err == (int)CyBtldr_Commands.CYRET_SUCCESS) && (status == (byte)CyBtldr_Commands.CYRET_SUCCESS))
            {
                checksum = cmdBuf[4];
            }
            return err;
        }

        public static int CyBtldr_CreateVerifyChecksumCmd(ref byte[] cmdBuf, ref ulong cmdSize, ref ulong resSize)
        {
            resSize = BASE_CMD_SIZE + 1;
            return CyBtldr_CreateCmd(CMD_VERIFY_CHECKSUM, new byte[0], ref cmdBuf, ref cmdSize);
        }

        /// <summary>
        /// Response data: application valid (1), 0 when the application checksum is wrong.
        /// </summary>
        public static int CyBtldr_ParseVerifyChecksumCmdResult(ref byte[] cmdBuf, ulong cmdSize, ref byte checksumValid, ref byte status)
        {
            int err = CyBtldr_ParseDefaultCmdResult(ref cmdBuf, cmdSize, ref status);
            if ((err == (int)CyBtldr_Commands.CYRET_SUCCESS) && (status == (byte)CyBtldr_Commands.CYRET_SUCCESS))
            {
                checksumValid = cmdBuf[4];
            }
            return err;
        }
    }
}
