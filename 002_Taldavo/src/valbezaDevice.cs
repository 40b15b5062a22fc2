/*
 * Finds one model of USB device and exchanges data with it through one of three routes: a WinUSB
 * device found by driver GUID, a CyUSB bulk device, or a CyUSB HID device in boot mode. The
 * constructor loads the per-model tables and wires the attach/remove handlers and the bootloader
 * callbacks. SetDevice must run before any transfer: it tries WinUSB, then CyUSB bulk, then HID
 * boot, and stops at the first route that succeeds. SendData and ReceivData use whichever bulk
 * handle is set and refuse in boot mode, while Update feeds the boot-mode callbacks to
 * CyBtldr_Program. Most failures are caught and kept in _devException rather than thrown.
 */
using System;
using System.Windows.Forms;
using CyUSB;
using MadWizard.WinUSBNet;
using static ptrUtils;  // For CyBtldr functions

namespace Taldavo
{
    public class valbezaDevice
    {
        /// <summary>
        /// CyUSB device list kept for the object's life. Its attach and remove events reach the
        /// caller's handlers, SetDevice looks up CyUSB bulk and HID devices in it by VID and PID,
        /// and Dispose releases it.
        /// </summary>
        USBDeviceList usbDevices;
        /// <summary>
        /// WinUSB route handle, set by SetDevice. SendData and ReceivData check it before the CyUSB
        /// handle.
        /// </summary>
        USBDevice valbezaUsbDevWd;
        /// <summary>
        /// Pipes of the WinUSB device split by direction; _epBulkInWdCant and _epBulkOutWdCant hold
        /// their lengths.
        /// </summary>
        USBPipe[] _inEpDataWd;
        USBPipe[] _outEpDataWd;
        /// <summary>
        /// CyUSB bulk route, used when the WinUSB route was not taken.
        /// </summary>
        CyUSBDevice valbezaUsbDev;
        /// <summary>
        /// HID handle of the boot-mode route; when set, _modeboot is true.
        /// </summary>
        CyHidDevice valbezaUsbDevBoot;
        /// <summary>
        /// Only endpoints of type CyBulkEndPoint are kept here, split by direction.
        /// </summary>
        CyBulkEndPoint[] _inEpData;
        CyBulkEndPoint[] _outEpData;
        /// <summary>
        /// Last exception caught by any method, readable through dev_exception until ClearException
        /// or the next SetDevice.
        /// </summary>
        Exception _devException;

        DevCodes _model;

        /// <summary>
        /// For each route and direction, Cant is the endpoint count and Sel is the index in use.
        /// ReceivData advances the In index round-robin, and errors reset it to 0.
        /// </summary>
        byte _epBulkInWdSel, _epBulkInWdCant;
        byte _epBulkOutWdSel, _epBulkOutWdCant;
        byte _epBulkInSel, _epBulkInCant;
        byte _epBulkOutSel, _epBulkOutCant;

        bool _modeboot;

        string _namemodel;

        /// <summary>
        /// Row of USB_PID_VID_LIST for the chosen model, read with USB_VID_IDX, USB_PID_IDX,
        /// USB_PID_BOOT_IDX and USB_REV_IDX; null for an unknown model.
        /// </summary>
        int[] _vid_pid;

        byte _align;

        static public string NAME_MODEL_TALDAVO_NG = "TaldavoNG";
        static public string NAME_MODEL_TALDAVO_SHIFT = "TaldavoShift";
        static public string NAME_MODEL_TALDAVO_BT = "TaldavoBT";
        static public string NAME_MODEL_TALDAVO_SHIFT_VALBEZA = "TaldavoShiftVALBEZA";
        static public string NAME_MODEL_TALDAVO_MOTO_DRIVER = "MotoDriver";

        /// <summary>
        /// Each row holds VID, normal PID, boot PID, and the value compared with bcdDevice &amp;
        /// TALDAVO_MASK_DEV. Rows are indexed by (int)DevCodes, so their order must follow the
        /// enum. The first and fourth rows differ only in that last value.
        /// </summary>
        readonly int[][] USB_PID_VID_LIST = new int[][]{ new int[]{ 0x04B4, 0x1142, 0x1143, 0x1000}       // TALDAVO_NG
                                                        ,new int[]{ 0x04B4, 0x1160, 0x1143, 0x2000}      // TALDAVO_SHIFT
                                                        ,new int[]{ 0x04B4, 0x1170, 0x1143, 0x3000}      // TALDAVO_BT
                                                        ,new int[]{ 0x04B4, 0x1142, 0x1143, 0x4000}      // TALDAVO_SHIFT_VALBEZA
                                                        ,new int[]{ 0x04B4, 0x1175, 0x1143, 0x8000}      // TALDAVO_MOTO_DRIVER
                                                       };

        /// <summary>
        /// Indexed by (int)DevCodes like the other per-model tables, so the order must match the
        /// enum.
        /// </summary>
        public readonly string[] NAME_MODEL = new string[] {  NAME_MODEL_TALDAVO_NG
                                                    ,NAME_MODEL_TALDAVO_SHIFT
                                                    ,NAME_MODEL_TALDAVO_BT
                                                    ,NAME_MODEL_TALDAVO_SHIFT_VALBEZA
                                                    ,NAME_MODEL_TALDAVO_MOTO_DRIVER
                                                };

        /// <summary>
        /// Per-model alignment exposed through alignment; for an unknown model the constructor's
        /// default of 1 stays in place.
        /// </summary>
        readonly byte[] ALIGNMENT_MODEL = new byte[] { 0, 0, 0, 0, 0 };

        int _data_max_tx;
        /// <summary>
        /// Each size is 32 packets of 64 bytes plus 3, that is 2051. data_cmp_tx_max subtracts the
        /// 3 again, giving 2048.
        /// </summary>
        readonly int[] TAM_DATA_TX_MAX_MODEL = new int[] { TAM_DATA_TX_MAX_TALDAVO_NG
                                                    ,TAM_DATA_TX_MAX_TALDAVO_SHIFT
                                                    ,TAM_DATA_TX_MAX_TALDAVO_BT
                                                    ,TAM_DATA_TX_MAX_TALDAVO_SHIFT_VALBEZA
                                                    ,TAM_DATA_TX_MAX_TALDAVO_MOTO_DRIVER
                                                };

        /// <summary>
        /// Values 0 to 4 index every per-model table. CANT equals the number of models (5) and
        /// bounds the check in the constructor, and UNK marks that no model was chosen.
        /// </summary>
        public enum DevCodes
        {
            UNK = -1,
            TALDAVO_NG = 0,
            TALDAVO_SHIFT,
            TALDAVO_BT,
            TALDAVO_SHIFT_VALBEZA,
            TALDAVO_MOTO_DRIVER,
            CANT

        }
        int _flash_n_array;
        int _flash_tam_block;
        /// <summary>
        /// Each row is read with FLASH_CANT_ARRAYS_IDX (array count) and FLASH_TAM_BLOCK_IDX (block
        /// size); every shown row gives 2 arrays of 0x100 (256).
        /// </summary>
        public readonly int[][] FLASH_MODEL = new int[][] { 
                                            new int[2]{    0x2,  0x100 }
                                           ,new int[2]{    0x2,  0x100 }
                                           ,new int[2]{    0x2,  0x100 }
                                            , new int[2] {    0x2,  0x100 }
                                            , new int[2] {   0x2,  0x100 }
                                                   };


        public class DevException : Exception
        {
            public DevException(string message) : base(message) { }

            public DevException(string message, Exception innerException) : base(message, innerException) { }

        }


        /// <summary>
        /// Callback table passed by ref to CyBtldr_Program in Update; the constructor fills it with
        /// this instance's boot-mode methods.
        /// </summary>
        ptrUtils.CyBtldr_CommunicationsData _bootComm;
        ptrUtils.CyBtldr_ProgressUpdate _bootCommProgress;
        
        public delegate void ProcAttachRemove(object sender, EventArgs e);

        /// <summary>
        /// Assigned to each CyUSB bulk endpoint in SetDevice; the WinUSB pipes are not given these
        /// values.
        /// </summary>
        const int TIME_OUT_TX = 2000;
        const int TIME_OUT_RX = 2000;

        /// <summary>
        /// OUT is the chunk size of each SendData write and the bootloader's MaxTransferSize. IN is
        /// the size of the ReceivData buffer and of the CyUSB In endpoints' XferSize.
        /// </summary>
        public const int USB_PAQ_MAX_OUT = 0x40;  // 64
        public const int USB_PAQ_MAX_IN = 0x10040; // 65600
        public const int USB_VID_IDX = 0x00;
        public const int USB_PID_IDX = 0x01;
        public const int USB_PID_BOOT_IDX = 0x02;
        public const int USB_REV_IDX = 0x03;

        /// <summary>
        /// The same GUID serves to enumerate WinUSB devices in SetDevice and to register arrival
        /// and removal notices.
        /// </summary>
        const string DRIVER_GUID = "{7C958526-490A-4CF2-B8B3-54F897FBD545}";
        const int TAM_DATA_TX_MAX_TALDAVO_NG   = (USB_PAQ_MAX_OUT * 32) + 3;  // 2051
        const int TAM_DATA_TX_MAX_TALDAVO_SHIFT = (USB_PAQ_MAX_OUT * 32) + 3;  // 2051
        const int TAM_DATA_TX_MAX_TALDAVO_BT = (USB_PAQ_MAX_OUT * 32) + 3;  // 2051
        const int TAM_DATA_TX_MAX_TALDAVO_SHIFT_VALBEZA = (USB_PAQ_MAX_OUT * 32) + 3;  // 2051  
        const int TAM_DATA_TX_MAX_TALDAVO_MOTO_DRIVER = (USB_PAQ_MAX_OUT * 32) + 3;  // 2051

        public const int FLASH_CANT_ARRAYS_IDX = 0x0000;
        public const int FLASH_TAM_BLOCK_IDX = 0x0001;

        public const ushort TALDAVO_DEV_REV_1 = 0x1001;  // TALDAVO
        public const ushort TALDAVO_DEV_REV_2 = 0x1002;  // TALDAVO_SHIFT
        public const ushort TALDAVO_DEV_REV_3 = 0x1003;  // TALDAVO_BT
        public const ushort TALDAVO_DEV_REV_4 = 0x1004;  // TALDAVO_SHIFT_VALBEZA
        public const ushort TALDAVO_DEV_REV_5 = 0x1005;  // TALDAVO_MOTO_DRIVER
        /// <summary>
        /// Keeps the top nibble of bcdDevice, which SetDevice compares with the fourth column of
        /// the model row.
        /// </summary>
        public const ushort TALDAVO_MASK_DEV = 0xF000;

        /// <summary>
        /// control.Handle ties WinUSB notifications to that window, so the control needs a window
        /// handle. The same two handlers are attached to both the CyUSB list and the WinUSB
        /// notifier, so they can be called from either source.
        /// </summary>
        public valbezaDevice( DevCodes mdl, ProcAttachRemove procAttach, ProcAttachRemove procRemove, CyBtldr_ProgressUpdate procBoot,Control control)
        {
            _model = DevCodes.UNK;
            _namemodel = "";
            _vid_pid = null;
            _align = 1;
            _inEpData = null;
            _outEpData = null;
            _inEpDataWd = null;
            _outEpDataWd = null;

            valbezaUsbDevWd = null;
            
            valbezaUsbDev = null;
            valbezaUsbDevBoot = null;
            _devException = null;

            _modeboot = false;

            _data_max_tx = USB_PAQ_MAX_OUT;

            _flash_n_array = 1;
            _flash_tam_block = USB_PAQ_MAX_OUT;

            // These callbacks check _modeboot, so they succeed only after SetDevice has found the
            // HID boot device.
            _bootComm = new CyBtldr_CommunicationsData();
            _bootComm.OpenConnection = new OpenConnection(OpenConnectionBootMode);
            _bootComm.CloseConnection = new CloseConnection(CloseConnectionBootMode);
            _bootComm.WriteData = new WriteData(WriteDataBootMode);
            _bootComm.ReadData = new ReadData(ReadDataBootMode);
            _bootComm.MaxTransferSize = valbezaDevice.USB_PAQ_MAX_OUT;
            _bootCommProgress = new CyBtldr_ProgressUpdate(procBoot);


            // The CyUSB list is built before the model tables are loaded, so its events are wired
            // even when the model code is out of range.
            usbDevices = new USBDeviceList(0x05);

            usbDevices.DeviceAttached += new EventHandler(procAttach);

            usbDevices.DeviceRemoved += new EventHandler(procRemove);

            USBNotifier usbNotifier = new USBNotifier(control.Handle, DRIVER_GUID);

            usbNotifier.Arrival += new USBEventHandler(procAttach);

            usbNotifier.Removal += new USBEventHandler(procRemove);


            // Only a code between TALDAVO_NG and CANT loads the per-model tables. Any other value
            // keeps the defaults set above, including a null _vid_pid, so SetDevice then finds
            // nothing and returns false.
            if((mdl >= DevCodes.TALDAVO_NG) && (mdl < DevCodes.CANT ))
            {
                _model = mdl;
                _namemodel = NAME_MODEL[(int)_model];
                _vid_pid = USB_PID_VID_LIST[(int)_model];
                _align = ALIGNMENT_MODEL[(int)_model];
                _epBulkInSel = 0;
                _epBulkOutSel = 0;
                _epBulkInCant = 0;
                _epBulkOutCant = 0;
                _epBulkInWdSel = 0;
                _epBulkOutWdSel = 0;
                _epBulkInWdCant = 0;
                _epBulkOutWdCant = 0;
                _data_max_tx = TAM_DATA_TX_MAX_MODEL[(int)_model];
                _flash_n_array = FLASH_MODEL[(int)_model][FLASH_CANT_ARRAYS_IDX];
                _flash_tam_block = FLASH_MODEL[(int)_model][FLASH_TAM_BLOCK_IDX];
            }
        }

        /// <summary>
        /// Disposes each handle in its own try, so a failure in one does not stop the rest. The
        /// fields are not cleared, so call SetDevice before using the device again.
        /// </summary>
        public void Reinitialize()
        {
            try
            {
                if(valbezaUsbDevWd != null)
                    valbezaUsbDevWd.Dispose();
            }
            catch
            {}

            try
            {
                if (valbezaUsbDev != null)
                    valbezaUsbDev.Dispose();
            }
            catch
            { }

            try
            {
                if (valbezaUsbDevBoot != null)
                    valbezaUsbDevBoot.Dispose();
            }
            catch
            { }

        }
            
        public int[] vid_pid
        {
            get { return _vid_pid; }
        }

        public byte alignment 
        {
            get { return _align; }
        }

        public string name_model
        {
            get { return _namemodel; }
        }

        /// <summary>
        /// obtiene el estado del dispositivo( modo boot  si);
        /// </summary>
        public bool mode_boot
        {
            get { return _modeboot; }
        }

        public int flash_n_array
        {
            get { return _flash_n_array; }
        }
        public int flash_tam_block
        {
            get { return _flash_tam_block; }
        }
        public int data_tx_max
        {
            get { return _data_max_tx; }
        }
        /// <summary>
        /// Three bytes below data_tx_max: 2051 - 3 = 2048 for every shown model, and 64 - 3 = 61
        /// with the constructor defaults.
        /// </summary>
        public int data_cmp_tx_max
        {
            get { return _data_max_tx - 3; }
        }

        public Exception dev_exception
        {
            get { return _devException; }
        }

        public void ClearException()
        {

            _devException = null;
        }

        /// <summary>
        /// Returns true once one route is set up. WinUSB needs a matching device with at least one
        /// pipe each way. CyUSB bulk needs a matching device with at least one bulk endpoint each
        /// way. HID boot needs only a device with the boot PID.
        /// </summary>
        public bool SetDevice()
        {
            // The exception is cleared before the attempt, so a true result leaves dev_exception
            // null.
            _devException = null;
        
            valbezaUsbDevWd = null;
            valbezaUsbDev = null;
            valbezaUsbDevBoot = null;
            _inEpData = null;
            _inEpDataWd = null;
            _outEpData = null;
            _outEpDataWd = null;
            _modeboot = false;

            Exception ex = null;

            bool ret = false;



            try
            {
                if (valbezaUsbDevWd != null)
                    valbezaUsbDevWd.Dispose();

                if (valbezaUsbDev != null)
                    valbezaUsbDev.Dispose();
                
                if(valbezaUsbDevBoot != null )
                    valbezaUsbDevBoot.Dispose();   
            }
            catch ( Exception tEx)
            {
                _devException = tEx;

                valbezaUsbDevWd = null;
                valbezaUsbDev = null;
                valbezaUsbDevBoot = null;
                _inEpData = null;
                _inEpDataWd = null;
                _outEpData = null;
                _outEpDataWd = null;
                _modeboot = false;

                return false;
            } 
  

            try
            {
                USBDevice _usbDevice = null;
                if (_vid_pid != null)
                {
                    // Lists every device installed under DRIVER_GUID; the loop below filters them
                    // by VID, PID and revision nibble.
                    var usbDevs = USBDevice.GetDevices(DRIVER_GUID);

                    for(int i=0;i < usbDevs.Length;i++)
                    {
                        if (usbDevs[i].VID == ((UInt16)_vid_pid[USB_VID_IDX])
                            && usbDevs[i].PID == ((UInt16)_vid_pid[USB_PID_IDX]))
                        {
                            _usbDevice = new USBDevice(usbDevs[i]);

                            // TALDAVO_NG and TALDAVO_SHIFT_VALBEZA share VID and PID, so they are told
                            // apart only by the top nibble of bcdDevice. For example, 0x4003 &
                            // 0xF000 = 0x4000 matches TALDAVO_SHIFT_VALBEZA and not TALDAVO_NG
                            // (0x1000). A device that fails this check is disposed, and the search
                            // goes on.
                            if ((((UInt16)_usbDevice.Descriptor.BcdDevice) & TALDAVO_MASK_DEV) == ((UInt16)_vid_pid[USB_REV_IDX]))
                                break;

                            _usbDevice.Dispose();
                            _usbDevice = null;
                        }
     
                    }

                    
                }


                // Every pipe is kept and split by direction, and the counts restart at 0 because
                // SetDevice may run again on the same object.
                if (_usbDevice != null)
                {
                    valbezaUsbDevWd = _usbDevice ;

                    _inEpDataWd = null;
                    _epBulkInWdCant = 0;
                    _epBulkInWdSel = 0;

                    _outEpDataWd = null;
                    _epBulkOutWdCant = 0;
                    _epBulkOutWdSel = 0;

                    foreach (USBPipe tEp in valbezaUsbDevWd.Pipes)
                    {
                        if (tEp.IsIn)
                        {
                            Array.Resize(ref _inEpDataWd , _epBulkInWdCant + 1);
                            _inEpDataWd[_epBulkInWdCant] = tEp as USBPipe;
                            _epBulkInWdCant += 1;
                        }
                        else
                        {
                            Array.Resize(ref _outEpDataWd, _epBulkOutWdCant + 1);
                            _outEpDataWd[_epBulkOutWdCant] = tEp as USBPipe;
                            _epBulkOutWdCant += 1;
                        }

                    }
                    // The route counts only with at least one pipe in each direction.
                    if ((_inEpDataWd != null) && (_outEpDataWd != null))
                    {
                        ret = true;
                    }

                }
            }
            catch(Exception tEx)
            {
                ex = tEx;
            }


            // Once WinUSB succeeds, neither CyUSB route is tried.
            if (ret)
                return true;
   

            try
            {
                CyUSBDevice _usbDevice = null;
                // Looks the device up in the CyUSB list by VID and normal PID.
                if (_vid_pid != null) _usbDevice = (CyUSBDevice)usbDevices[_vid_pid[USB_VID_IDX], _vid_pid[USB_PID_IDX]];
                // Same revision-nibble check as the WinUSB loop, so models sharing a VID and PID
                // are told apart here too.
                if ((_usbDevice != null) && ((((UInt16)_usbDevice.BcdDevice) & TALDAVO_MASK_DEV) != ((UInt16)_vid_pid[USB_REV_IDX])))
                    _usbDevice = null;

                if (_usbDevice != null)
                {
                    valbezaUsbDev = _usbDevice;

                    _inEpData = null;
                    _epBulkInCant = 0;
                    _epBulkInSel = 0;

                    _outEpData = null;
                    _epBulkOutCant = 0;
                    _epBulkOutSel = 0;

                    for(int i=0;i<valbezaUsbDev.EndPointCount;i++)
                    {
                        CyUSBEndPoint tEp = valbezaUsbDev.EndPoints[i];

                        // Exact type comparison, so endpoints of other types are not added to the
                        // arrays.
                        if (tEp.GetType() == typeof(CyBulkEndPoint))
                        {

                            if (tEp.bIn)
                            {
                                Array.Resize(ref _inEpData, _epBulkInCant + 1);
                                _inEpData[_epBulkInCant] = tEp as CyBulkEndPoint;
                                // Setting XferSize to USB_PAQ_MAX_IN lets one XferData in
                                // ReceivData fill the whole 65600-byte buffer.
                                _inEpData[_epBulkInCant].TimeOut = TIME_OUT_RX;
                                _inEpData[_epBulkInCant].XferSize = USB_PAQ_MAX_IN;
                                _epBulkInCant += 1;
                            }
                            else
                            {
                                Array.Resize(ref _outEpData, _epBulkOutCant + 1);
                                _outEpData[_epBulkOutCant] = tEp as CyBulkEndPoint;
                                _outEpData[_epBulkOutCant].TimeOut = TIME_OUT_TX;
                                _epBulkOutCant += 1;
                            }
                        }

                    }

                    if ((_inEpData != null) && (_outEpData != null))
                    {
                        ret = true;
                    }

                }
            }
            catch (Exception tEx)
            {
                ex = tEx;
            }
            

            if(ret)
                return true;

     

            // Looks the device up by boot PID, with no revision check. Success sets _modeboot,
            // which makes SendData and ReceivData refuse and lets the boot callbacks work.
            try
            {
                CyHidDevice _usbDevice = null;
                if (_vid_pid != null) _usbDevice = (CyHidDevice)usbDevices[_vid_pid[USB_VID_IDX], _vid_pid[USB_PID_BOOT_IDX]];
                                
                if (_usbDevice != null)
                {
                    _modeboot = true;

                    valbezaUsbDevBoot = _usbDevice;




                    ret = true;
                }                   
            }
            catch(Exception tEx)
            {
                ex = tEx;
            }

            // ex holds the exception from the last route that threw, or null when no route threw.
            // It is published and all handles are cleared.
            if (!ret)
            {
                _devException = ex;
                valbezaUsbDevWd = null;
                valbezaUsbDev = null;
                valbezaUsbDevBoot = null;
                _inEpData = null;
                _inEpDataWd = null;
                _outEpData = null;
                _outEpDataWd = null;
                _modeboot = false;

            }

            return ret;

        }

        /// <summary>
        /// Reads the version from the HID boot handle first, then from CyUSB, then from WinUSB. It
        /// returns 0 when no handle is set or every read throws.
        /// </summary>
        public UInt16 dev_version
        {
            get
            {
                try
                {
                    if (valbezaUsbDevBoot != null)
                        return valbezaUsbDevBoot.Version;
                }
                catch
                {
                }

                try
                {
                    if (valbezaUsbDev != null)
                        return valbezaUsbDev.BcdDevice;
                }
                catch
                {
                }


                try
                {
                    if (valbezaUsbDevWd!= null)
                        return (UInt16)valbezaUsbDevWd.Descriptor.BcdDevice;
                }
                catch
                {
                }

                return 0;
            }
        }

        /// <summary>
        /// Unlike Reinitialize, this also disposes the CyUSB device list, which was created only in
        /// the constructor, so the object cannot find devices afterwards.
        /// </summary>
        public void Dispose()
        {
            try
            {
                if (valbezaUsbDevWd != null)
                    valbezaUsbDevWd.Dispose();
            }
            catch
            { }
            
            try
            {
                if (valbezaUsbDev != null)
                    valbezaUsbDev.Dispose();
            }
            catch
            { }

            try
            {
                if (valbezaUsbDevBoot != null)
                    valbezaUsbDevBoot.Dispose();
            }
            catch
            { }

            

            try
            {
                if (usbDevices != null)
                    usbDevices.Dispose();
            }
            catch
            { }

        }


        /// <summary>
        /// Splits buf into writes of at most 64 bytes on the first Out endpoint; for example, tam =
        /// 150 goes out as 64, 64 and 22. It returns false in boot mode, for tam 0, with no route,
        /// or on error.
        /// </summary>
        public bool SendData(byte [] buf,int tam )
        {
            if (_modeboot)
                return false;

            if(tam == 0)
                return false;

            int paqTam = 0;
            int offSet = 0;

            if (valbezaUsbDevWd != null)
            {
                try
                {
                    do
                    {

                        if (tam > USB_PAQ_MAX_OUT)
                            paqTam = USB_PAQ_MAX_OUT;
                        else
                            paqTam = tam;

                        // WinUSB writes straight from buf at offSet, so no copy is made.
                        _outEpDataWd[_epBulkOutWdSel].Write(buf, offSet, paqTam);

                        offSet += paqTam;
                        tam -= paqTam;

                    }
                    while ( tam > 0 );


                    return true;
                }
                catch(Exception tEx)
                {
                    _epBulkOutWdSel = 0;
                    _devException = tEx;
                    return false;
                }
            }

            // Reached only when no WinUSB handle is set.
            if (valbezaUsbDev != null)
            {
                try
                {
                    do
                    {

                        if (tam > USB_PAQ_MAX_OUT)
                            paqTam = USB_PAQ_MAX_OUT;
                        else
                            paqTam = tam;

                        // XferData takes a whole array, so each chunk is copied into a fresh one.
                        // paqTam comes back as the count XferData reports, and offSet and tam
                        // advance by that count.
                        byte[] _tmp = new byte[paqTam];

                        Buffer.BlockCopy(buf, offSet, _tmp, 0, paqTam);

                        // A false result from XferData returns false without storing an exception.
                        if (!_outEpData[_epBulkOutSel].XferData(ref _tmp , ref paqTam))
                          return false;

                        offSet += paqTam;
                        tam -= paqTam;

                    }
                    while ( tam > 0 );


                    return true;
                }
                catch(Exception tEx)
                {
                    _epBulkOutSel = 0;
                    _devException = tEx;
                    return false;
                }
            }

            return false;
        }

        /// <summary>
        /// Does one read of up to 65600 bytes per call. On data, buf is replaced by a new array of
        /// exactly tam bytes. Otherwise buf becomes null, tam 0, and the result false.
        /// </summary>
        public bool ReceivData(ref byte[] buf, ref int tam)
        {
            if (_modeboot)
                return false ;
            
            int paqTam = USB_PAQ_MAX_IN;    
            byte [] paqBuff = new byte[paqTam];

            bool ret;

            if (valbezaUsbDevWd != null)
            {
                try
                {
                    paqTam = _inEpDataWd[_epBulkInWdSel].Read(paqBuff ,0 , paqTam );         


                    if (paqTam > 0)
                    {
                        tam = paqTam;

                        buf = new byte[paqTam];


                        Buffer.BlockCopy(paqBuff, 0, buf, 0, paqTam);
                    }
                    else
                    {
                        tam = 0;
                        buf = null;
                    }

                    // Round-robin over the In pipes: with two of them, calls read from pipe 0, 1,
                    // 0, and so on.
                    _epBulkInWdSel += 1;
                    if (_epBulkInWdSel >= _epBulkInWdCant)
                        _epBulkInWdSel = 0;

                    ret = (paqTam > 0);
                }
                catch(Exception tEx)
                {
                    _epBulkInWdSel = 0;
                    _devException = tEx;
                    ret = false;
                }

            }
            else if (valbezaUsbDev != null)
            {
                try
                {
                    // XferData can report failure yet still return bytes; that data is kept, the
                    // endpoint is aborted, and the call still counts as a success.
                    ret = _inEpData[_epBulkInSel].XferData(ref paqBuff , ref paqTam);

                    if (paqTam > 0)
                    {
                        tam = paqTam;

                        buf = new byte[paqTam];

                        Buffer.BlockCopy(paqBuff, 0, buf, 0, paqTam);

                        if (!ret)
                            _inEpData[_epBulkInSel].Abort();

                        ret = true ;
                    }
                    else
                    {
                        tam = 0;
                        buf = null;
                        ret = false;
                    }

                    _epBulkInSel += 1;
                    if (_epBulkInSel >= _epBulkInCant)
                        _epBulkInSel = 0;
                }
                catch(Exception tEx)
                {
                    _epBulkInSel = 0;
                    _devException = tEx;
                    ret = false;
                }

            }
            else
                return false;

            return ret;
        }

        /// <summary>
        /// On the CyUSB route, aborts every endpoint and returns the device's Reset result. On
        /// WinUSB it aborts the pipes and returns false, and with no route it also returns false.
        /// </summary>
        public bool Reset()
        {
            try
            {
                if (valbezaUsbDev != null)
                {
                    for (int i = 0; i < _inEpData.Length; i++)
                        _inEpData[i].Abort();

                    for (int i = 0; i < _outEpData.Length; i++)
                        _outEpData[i].Abort();

                    return valbezaUsbDev.Reset();
                }
                else if (valbezaUsbDevWd != null)
                {

                    for (int i = 0; i < _inEpDataWd.Length; i++)
                        _inEpDataWd[i].Abort();

                    for (int i = 0; i < _outEpDataWd.Length; i++)
                        _outEpDataWd[i].Abort();
                }

                return false;
            }
            catch(Exception tEx)
            {
                _devException = tEx;
                return false;
            }





        }

        /// <summary>
        /// Works only on the CyUSB bulk route; otherwise it returns false.
        /// </summary>
        public bool ReConnect()
        {
            try
            {
                if (valbezaUsbDev != null)
                {
                    return valbezaUsbDev.ReConnect();
                }
                
                return false;
            }
            catch(Exception tEx)
            {
                _devException = tEx;
                return false;
            }
        }

        /// <summary>
        /// Reports success only when SetDevice has taken the HID boot route.
        /// </summary>
        int OpenConnectionBootMode()
        {
            if (!_modeboot)
                return CyBtldr_CommOpenStatus.CYBTLDR_COMM_STATUS_COMM_ERROR;

            if (valbezaUsbDevBoot == null)
                return CyBtldr_CommOpenStatus.CYBTLDR_COMM_STATUS_COMM_ERROR;

            return CyBtldr_CommStatus.CYBTLDR_COMM_SUCCESS;
        }
        int CloseConnectionBootMode()
        {
            // nada para fechar

            return CyBtldr_CommStatus.CYBTLDR_COMM_SUCCESS;
        }
        /// <summary>
        /// Each HID output report carries up to RptByteLen - 1 bytes starting at DataBuf index 1,
        /// with byte 0 left as Clear set it. For example, with RptByteLen 65, a tam of 130 goes out
        /// as 64, 64 and 2. A tam of 0 still sends one report.
        /// </summary>
        int WriteDataBootMode(ref byte[] buf, int tam)
        {
            if(!_modeboot)
                return CyBtldr_CommWriteStatus.CYBTLDR_COMM_STATUS_COMM_ERROR;
            
            if (valbezaUsbDevBoot == null)
                return CyBtldr_CommWriteStatus.CYBTLDR_COMM_STATUS_COMM_ERROR;

            int paqSize =0;
            int offSet = 0;  

            try{
                do
                {
                    valbezaUsbDevBoot.Outputs.Clear();

                    // en esta rutina se tiene que fragmentar por que aparece 
                    // el error capDataBufferTooLargeExc al enviar un dato.

                    if(tam > (valbezaUsbDevBoot.Outputs.RptByteLen - 1))
                        paqSize = valbezaUsbDevBoot.Outputs.RptByteLen - 1;
                    else
                        paqSize = tam;

                    Buffer.BlockCopy(buf, offSet, valbezaUsbDevBoot.Outputs.DataBuf, 1 , paqSize);
                    tam -= paqSize;
                    offSet += paqSize;


                    if (!valbezaUsbDevBoot.WriteOutput())
                        return CyBtldr_CommWriteStatus.CYBTLDR_COMM_STATUS_COMM_ERROR;
                }
                while (tam > 0);

                return CyBtldr_CommWriteStatus.CYBTLDR_COMM_SUCCESS;
            }
            catch(Exception tEx)
            {
                _devException = tEx;
                return CyBtldr_CommWriteStatus.CYBTLDR_COMM_STATUS_COMM_ERROR;
            }
        }
        /// <summary>
        /// Polls ReadInput with a 1 ms sleep before each try, giving up after 3001 tries. It then
        /// copies RptByteLen - 1 bytes, skipping report byte 0. tam is not used.
        /// </summary>
        int ReadDataBootMode(ref byte[] buf, int tam)
        {
           
            if(!_modeboot)
                return CyBtldr_CommReadStatus.CYBTLDR_COMM_STATUS_COMM_ERROR;
            
            if (valbezaUsbDevBoot == null)
                return CyBtldr_CommReadStatus.CYBTLDR_COMM_STATUS_COMM_ERROR;

            int timeLoop = 0;

            bool ret  = false;

            try
            {

                do
                {
                    // en este punto colocar el time out
                    if (timeLoop > 3000)
                        return CyBtldr_CommReadStatus.CYBTLDR_COMM_STATUS_COMM_ERROR;

                    System.Threading.Thread.Sleep(1);

                    ret = valbezaUsbDevBoot.ReadInput();

                    timeLoop += 1;
                }
                while (!ret);


                // buf is grown to RptByteLen when null or shorter, so the copy below always fits.
                if (buf == null)
                    Array.Resize(ref buf, valbezaUsbDevBoot.Inputs.RptByteLen);
                else if (buf.Length < valbezaUsbDevBoot.Inputs.RptByteLen)
                    Array.Resize(ref buf, valbezaUsbDevBoot.Inputs.RptByteLen);


                Buffer.BlockCopy(valbezaUsbDevBoot.Inputs.DataBuf, 1, buf, 0, valbezaUsbDevBoot.Inputs.RptByteLen - 1);


                // Clears the input report so the next read starts from an empty buffer.
                valbezaUsbDevBoot.Inputs.Clear();



                return CyBtldr_CommWriteStatus.CYBTLDR_COMM_SUCCESS;
            }
            catch(Exception tEx)
            {
                _devException = tEx;
                return CyBtldr_CommReadStatus.CYBTLDR_COMM_STATUS_COMM_ERROR;
            }
        }

        /// <summary>
        /// Runs the bootloader on namefile through this instance's callbacks; outside boot mode
        /// OpenConnection reports a comm error. The native result is cast to ReturnCodes.
        /// </summary>
        public ReturnCodes Update(string namefile)
        {
            return (ReturnCodes)CyBtldr_Program(namefile, ref _bootComm , _bootCommProgress);
        }
    }
}
