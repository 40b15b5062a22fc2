using System;

namespace Taldavo
{
    /// <summary>
    /// Host side of the bootloader protocol. Every call returns a status code: communication
    /// failures carry CYRET_ERR_COMM_MASK and device-reported status carries CYRET_ERR_CMD, so
    /// callers can tell which layer failed.
    /// </summary>
    class CyBtldr
    {
        private const int MAX_FLASH_ARRAYS = 4; /* Maximum number of flash arrays for
                                                   PSoC 4 silicon. */
        private const int NO_FLASH_ARRAY_DATA = 0;
        /// <summary>
        /// Per-array cache of the valid row range, packed as start &lt;&lt; 16 | end; rows 16 to
        /// 511 pack as 0x001001FF. 0 means not yet read. The cache is static, shared by all calls
        /// and cleared at the start of each bootload operation, so a range read from one device is
        /// not reused for the next.
        /// </summary>
        private static UInt64[] g_validRows = new UInt64[MAX_FLASH_ARRAYS];

        /// <summary>
        /// Opens the connection, enters bootloader mode and checks the device. Each step runs only
        /// if all earlier ones succeeded. blVer is filled from the response even when the ID or
        /// version check then fails.
        /// </summary>
        public static int CyBtldr_StartBootloadOperation(ref ptrUtils.CyBtldr_CommunicationsData comm, UInt64 expSiId, byte expSiRev, ref UInt64 blVer)
        {
            UInt64 i;
            /* outSize and parseSize are not used in this function. They're only
            needed for the call to TransferData. */
            UInt64 outSize = 0;
            UInt64 parseSize = 0;
            UInt64 siliconId = 0;
            byte[] cmd = new byte[_BTLDR_SCOPE_.MAX_BUFFER_SIZE];
            byte[] result = new byte[_BTLDR_SCOPE_.MAX_BUFFER_SIZE];
            byte siliconRev = 0;
            byte status = 0;
            int cyBtldrStatus = 0;

            /* Clear out the valid rows. This is not known until the flash size
               is read. */
            for (i = 0; i < MAX_FLASH_ARRAYS; i++) g_validRows[i] = 0;

            /* Call Open Connection to invoke programming mode. */
            cyBtldrStatus = comm.OpenConnection();

            if (cyBtldrStatus != (int)CyBtldr_Commands.CYRET_SUCCESS)
            {
                cyBtldrStatus |= (int)CyBtldr_Commands.CYRET_ERR_COMM_MASK; // This mask is used to differentiate serial comm errors */
            }

            /* Create the Enter Bootloader command. */
            if (cyBtldrStatus == (int)CyBtldr_Commands.CYRET_SUCCESS)
            {
                cyBtldrStatus = CyCommand.CyBtldr_CreateEnterBootLoaderCmd(ref cmd, ref outSize, ref parseSize);
            }
            /* Complete the command transaction and get the response. */
            if (cyBtldrStatus == (int)CyBtldr_Commands.CYRET_SUCCESS)
            {
                cyBtldrStatus = CyBtldr_TransferData(ref cmd, (int)outSize, ref result, (int)parseSize, ref comm);
            }
            /* Parse the response. */
            if (cyBtldrStatus == (int)CyBtldr_Commands.CYRET_SUCCESS)
            {
                cyBtldrStatus = CyCommand.CyBtldr_ParseEnterBootLoaderCmdResult(ref result, parseSize, ref siliconId, ref siliconRev, ref blVer, ref status);
            }
            /* Check the status of the command. */
            if (cyBtldrStatus == (int)CyBtldr_Commands.CYRET_SUCCESS)
            {
                // A mismatched silicon ID or revision, or a bootloader version other than
                // CYBTLDR_BOOTLOADER_VERSION_41 under the mask, replaces any command error set
                // here.
                if (status != (int)CyBtldr_Commands.CYRET_SUCCESS) cyBtldrStatus = ((int)status | (int)CyBtldr_Commands.CYRET_ERR_CMD); // This mask is used to differntiate command errors */

                /* Verify that the Silicon ID and revision match. */
                if ((expSiId != siliconId) || (expSiRev != siliconRev)) cyBtldrStatus = (int)CyBtldr_Commands.CYRET_ERR_DEVICE;
                else if ((blVer & CyCommand.CYBTLDR_BOOTLOADER_VERSION_MASK) != CyCommand.CYBTLDR_BOOTLOADER_VERSION_41) cyBtldrStatus = (int)CyBtldr_Commands.CYRET_ERR_VERSION;
            }

            return cyBtldrStatus;
        }

        /// <summary>
        /// Sends inSize bytes and then reads an outSize-byte response for the matching parse call.
        /// The read is skipped if the write fails.
        /// </summary>
        private static int CyBtldr_TransferData(ref byte[] inBuf, int inSize, ref byte[] outBuf, int outSize, ref ptrUtils.CyBtldr_CommunicationsData comm)
        {
            int status;
            /* There's no valid reason why both of these serial actions would
               fail. But if the need arises, explicitly check for the success
               of both operations. Return an error if either operation fails. */

            status = comm.WriteData(ref inBuf, inSize);
            if(status == (int)CyBtldr_Commands.CYRET_SUCCESS) status = comm.ReadData(ref outBuf, outSize);
            if(status != (int)CyBtldr_Commands.CYRET_SUCCESS) status |= (int)CyBtldr_Commands.CYRET_ERR_COMM_MASK; // This mask is used to differentiate serial comm errors */
            return status;
        }

        /// <summary>
        /// Sends the normal exit command and closes the connection. No response is read, so toRead
        /// goes unused. Close is skipped if the write fails.
        /// </summary>
        public static int CyBtldr_EndBootloadOperation(ref ptrUtils.CyBtldr_CommunicationsData comm)
        {
            UInt64 outCount = 0;
            UInt64 toRead = 0;
            byte[] outBuf = new byte[_BTLDR_SCOPE_.MAX_BUFFER_SIZE];
            int status;

            status = CyCommand.CyBtldr_CreateExitBootLoaderCmd((byte)CyBtldr_DebugOptions.CYBTLDR_NORMAL_EXIT, ref outBuf, ref outCount, ref toRead);
            if (status == (int)CyBtldr_Commands.CYRET_SUCCESS)
            {
                status = comm.WriteData(ref outBuf, (int)outCount);
                if (status == (int)CyBtldr_Commands.CYRET_SUCCESS)
                {
                    status = comm.CloseConnection();
                }
                if (status != (int)CyBtldr_Commands.CYRET_SUCCESS) status |= (int)CyBtldr_Commands.CYRET_ERR_COMM_MASK; // This mask is used to differentiate serial comm errors */
            }
            return status;
        }

        /// <summary>
        /// Checks rowNum against the array's range first, which adds a flash-size transaction the
        /// first time an array is used in a session.
        /// </summary>
        public static int CyBtldr_EraseRow(byte arrayID, UInt16 rowNum, ref ptrUtils.CyBtldr_CommunicationsData comm)
        {
            byte[] erBuf = new byte[_BTLDR_SCOPE_.MAX_BUFFER_SIZE];
            byte[] erRBuf = new byte[_BTLDR_SCOPE_.MAX_BUFFER_SIZE];
            UInt64 send = 0;
            UInt64 parseSize = 0;
            byte rStatus = 0;
            int status;

            status = CyBtldr_ValidateRow(arrayID, rowNum, ref comm);
            if (status == (int)CyBtldr_Commands.CYRET_SUCCESS)
            {
                status = CyCommand.CyBtldr_CreateEraseRowCmd(arrayID, rowNum, ref erBuf, ref send, ref parseSize);
            }
            if (status == (int)CyBtldr_Commands.CYRET_SUCCESS)
            {
                status = CyBtldr_TransferData(ref erBuf, (int)send, ref erRBuf, (int)parseSize, ref comm);
            }
            if (status == (int)CyBtldr_Commands.CYRET_SUCCESS)
            {
                status = CyCommand.CyBtldr_ParseEraseRowCmdResult(ref erRBuf, parseSize, ref rStatus); 
            }
            if (rStatus != (int)CyBtldr_Commands.CYRET_SUCCESS) status = ((int)rStatus | (int)CyBtldr_Commands.CYRET_ERR_CMD); // This mask is used to differntiate command errors */
            return status;
        }

        /// <summary>
        /// Array IDs of MAX_FLASH_ARRAYS or more fail with CYRET_ERR_ARRAY without any device
        /// traffic. The range is fetched once per array per session, and rowNum must lie within
        /// start..end inclusive, else CYRET_ERR_ROW. A reported range of 0..0 packs to 0 and is
        /// fetched again on every call.
        /// </summary>
        private static int CyBtldr_ValidateRow(byte arrayId, UInt16 rowNum, ref ptrUtils.CyBtldr_CommunicationsData comm)
        {
            UInt64 outSize = 0;
            UInt64 parseSize = 0;
            UInt16 start = 0;
            UInt16 end = 0;
            byte[] cmd = new byte[_BTLDR_SCOPE_.MAX_BUFFER_SIZE];
            byte[] result = new byte[_BTLDR_SCOPE_.MAX_BUFFER_SIZE];
            byte status = 0;
            int cyBtldrStatus = 0;

            if (arrayId < MAX_FLASH_ARRAYS)
            {
                /* The only way to tell if the valid rows is set is to check the
                   arraySize part of the structure. If it's 0, then the valid
                   rows haven't been read yet. */
                if (g_validRows[arrayId] == NO_FLASH_ARRAY_DATA)
                {
                    /* Get the flash size information. */
                    cyBtldrStatus = CyCommand.CyBtldr_CreateGetFlashSizeCmd(arrayId, ref cmd, ref outSize, ref parseSize);
                    if (cyBtldrStatus == (int)CyBtldr_Commands.CYRET_SUCCESS)
                    {
                        cyBtldrStatus = CyBtldr_TransferData(ref cmd, (int)outSize, ref result, (int)parseSize, ref comm);
                    }
                    if (cyBtldrStatus == (int)CyBtldr_Commands.CYRET_SUCCESS)
                    {
                        cyBtldrStatus = CyCommand.CyBtldr_ParseGetFlashSizeCmdResult(ref result, parseSize, ref start, ref end, ref status);
                    }
                    if (status != (int)CyBtldr_Commands.CYRET_SUCCESS) cyBtldrStatus = ((int)status | (int)CyBtldr_Commands.CYRET_ERR_CMD); // This mask is used to differentiate command errors */
                    if (cyBtldrStatus == (int)CyBtldr_Commands.CYRET_SUCCESS)
                    {
                        if (status == (int)CyBtldr_Commands.CYRET_SUCCESS)
                        {
                            // Packs both 16-bit bounds into one value. Below they are unpacked by
                            // shifting back 16 and truncating to 16 bits.
                            g_validRows[arrayId] = (UInt64)((UInt64)start << 16) | end;
                        }
                        else
                        {
                            cyBtldrStatus = ((int)status | (int)CyBtldr_Commands.CYRET_ERR_CMD); // This mask is used to differentiate command errors */
                        }
                    }
                }

                /* Verify if valid rows have been set before checking Row Number. */
                if (cyBtldrStatus == (int)CyBtldr_Commands.CYRET_SUCCESS)
                {
                    start = (UInt16)(g_validRows[arrayId] >> 16);
                    end = (UInt16)g_validRows[arrayId];
                    if ((rowNum < start) || (rowNum > end)) cyBtldrStatus = (int)CyBtldr_Commands.CYRET_ERR_ROW;
                }
            }
            else
            {
                cyBtldrStatus = (int)CyBtldr_Commands.CYRET_ERR_ARRAY;
            }
            return cyBtldrStatus;
        }

        /// <summary>
        /// Splits a row into transfers. For a 128-byte row where MaxTransferSize minus
        /// COMMAND_OVERHEAD is 57, two SendData chunks carry 114 bytes and ProgramRow carries the
        /// last 14. The row is validated before any data is sent, and the loop stops at the first
        /// failed chunk.
        /// </summary>
        public static int CyBtldr_ProgramRow(byte arrayID, UInt16 rowNum, ref byte[] buf, UInt16 size, ref ptrUtils.CyBtldr_CommunicationsData comm)
        {
            byte[] pData = new byte[_BTLDR_SCOPE_.MAX_BUFFER_SIZE];
            byte[] pDResult = new byte[_BTLDR_SCOPE_.MAX_BUFFER_SIZE];
            UInt64 outCount = 0;
            UInt64 parseCount = 0;
            UInt64 arrayOffset = 0; /* The array buffer offset when breaking a row into chunks. */
            UInt16 dataChunkSize = 0; /* The amount of data to send with a given command. */
            byte rStatus = 0;
            int status;

            status = CyBtldr_ValidateRow(arrayID, rowNum, ref comm);

            /* Break the program command down into chunks, if necessary. */
            while ((status == (int)CyBtldr_Commands.CYRET_SUCCESS) &&
                   ((size - arrayOffset + CyCommand.COMMAND_OVERHEAD) > comm.MaxTransferSize)) /* The overhead accounts for the
                                                                                                 number of non-data bytes
                                                                                                 in the SendData command. */
            {
                dataChunkSize = (UInt16)(comm.MaxTransferSize - CyCommand.COMMAND_OVERHEAD);
                status = CyCommand.CyBtldr_CreateSendDataCmd(ref buf, arrayOffset, dataChunkSize, 
                                                             ref pData, ref outCount, ref parseCount);
                if (status == (int)CyBtldr_Commands.CYRET_SUCCESS)
                {
                    status = CyBtldr_TransferData(ref pData, (int)outCount, ref pDResult, (int)parseCount, ref comm);
                }
                if (status == (int)CyBtldr_Commands.CYRET_SUCCESS)
                {
                    status = CyCommand.CyBtldr_ParseSendDataCmdResult(ref pDResult, parseCount, ref rStatus);
                }
                if (rStatus != (int)CyBtldr_Commands.CYRET_SUCCESS) status = ((int)rStatus | (int)CyBtldr_Commands.CYRET_ERR_CMD); // This mask is used to differntiate command errors */
                arrayOffset += dataChunkSize;
            }
            if (status == (int)CyBtldr_Commands.CYRET_SUCCESS)
            {
                // At most MaxTransferSize - COMMAND_OVERHEAD bytes are left, so the remainder fits
                // one transfer. A row that fits from the start sends no SendData at all.
                dataChunkSize = (UInt16)(size - arrayOffset);
                status = CyCommand.CyBtldr_CreateProgramRowCmd(arrayID, rowNum, ref buf, arrayOffset, dataChunkSize, 
                                                               ref pData, ref outCount, ref parseCount);
                if (status == (int)CyBtldr_Commands.CYRET_SUCCESS)
                {
                    status = CyBtldr_TransferData(ref pData, (int)outCount, ref pDResult, (int)parseCount, ref comm);
                }
                if (status == (int)CyBtldr_Commands.CYRET_SUCCESS)
                {
                    status = CyCommand.CyBtldr_ParseProgramRowCmdResult(ref pDResult, parseCount, ref rStatus);
                }
                if (rStatus != (int)CyBtldr_Commands.CYRET_SUCCESS) status = ((int)rStatus | (int)CyBtldr_Commands.CYRET_ERR_CMD); // This mask is used to differntiate command errors */
            }
            return status;
        }

        /// <summary>
        /// Compares the device's row checksum with the expected one only when every transaction
        /// succeeded. A mismatch gives CYRET_ERR_CHECKSUM.
        /// </summary>
        public static int CyBtldr_VerifyRow(byte arrayID, UInt16 rowNum, byte checksum, ref ptrUtils.CyBtldr_CommunicationsData comm)
        {
            byte[] pData = new byte[_BTLDR_SCOPE_.MAX_BUFFER_SIZE];
            byte[] pDResult = new byte[_BTLDR_SCOPE_.MAX_BUFFER_SIZE];
            UInt64 outCount = 0;
            UInt64 parseCount = 0;
            byte checksumResult = 0;
            byte rStatus = 0;
            int status;

            status = CyBtldr_ValidateRow(arrayID, rowNum, ref comm);
            if (status == (int)CyBtldr_Commands.CYRET_SUCCESS)
            {
                status = CyCommand.CyBtldr_CreateVerifyRowCmd(arrayID, rowNum, ref pData, ref outCount, ref parseCount);
            }
            if (status == (int)CyBtldr_Commands.CYRET_SUCCESS)
            {
                status = CyBtldr_TransferData(ref pData, (int)outCount, ref pDResult, (int)parseCount, ref comm);
            }
            if (status == (int)CyBtldr_Commands.CYRET_SUCCESS)
            {
                status = CyCommand.CyBtldr_ParseVerifyRowCmdResult(ref pDResult, parseCount, ref checksumResult, ref rStatus);
            }
            if (rStatus != (int)CyBtldr_Commands.CYRET_SUCCESS) status = ((int)rStatus | (int)CyBtldr_Commands.CYRET_ERR_CMD); // This mask is used to differntiate command errors */
            if ((status == (int)CyBtldr_Commands.CYRET_SUCCESS) && (checksumResult != checksum))
            {
                status = (int)CyBtldr_Commands.CYRET_ERR_CHECKSUM;
            }
            return status;
        }

        /// <summary>
        /// Asks the bootloader to check the whole application. A validity of 0 from the device
        /// gives CYRET_ERR_CHECKSUM.
        /// </summary>
        public static int CyBtldr_VerifyApplication(ref ptrUtils.CyBtldr_CommunicationsData comm)
        {
            byte[] pData = new byte[_BTLDR_SCOPE_.MAX_BUFFER_SIZE];
            byte[] pDResult = new byte[_BTLDR_SCOPE_.MAX_BUFFER_SIZE];
            byte rStatus = 0;
            byte validity = 0;
            UInt64 outCount = 0;
            UInt64 parseCount = 0;
            int status;

            /* The checksum is always verified by the bootloader. */
            status = CyCommand.CyBtldr_CreateVerifyChecksumCmd(ref pData, ref outCount, ref parseCount);
            if (status == (int)CyBtldr_Commands.CYRET_SUCCESS)
            {
                status = CyBtldr_TransferData(ref pData, (int)outCount, ref pDResult, (int)parseCount, ref comm);
            }
            if (status == (int)CyBtldr_Commands.CYRET_SUCCESS)
            {
                status = CyCommand.CyBtldr_ParseVerifyChecksumCmdResult(ref pDResult, parseCount, ref validity, ref rStatus);
            }
            if (rStatus != (int)CyBtldr_Commands.CYRET_SUCCESS) status = ((int)rStatus | (int)CyBtldr_Commands.CYRET_ERR_CMD); // This mask is used to differntiate command errors */
            if ((status == (int)CyBtldr_Commands.CYRET_SUCCESS) && (validity == 0))
            {
                status = (int)CyBtldr_Commands.CYRET_ERR_CHECKSUM;
            }
            return status;
        }
    }
}
