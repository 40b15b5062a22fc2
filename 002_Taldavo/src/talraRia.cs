/*
 * Manages one connected unit through valbezaDevice for a Windows Forms program. A single
 * background worker runs an initialise-then-poll state machine and carries out device requests.
 * Every event reaches the UI through the caller's UpdateUICallBack, invoked on the parent
 * control's thread with the shared paramUi record. UI requests enter through ProcessCmd: work on
 * local files and cached models finishes there, while device work waits in the one-slot receivUi
 * and is answered later with VALBEZA_PROCESS from NotifierProcess. Detection goes through
 * SetDevice, which clears cached state and starts a new worker when a unit is found. Each framed
 * exchange built by valbezaTxDialog and read by valbezaRxDialog runs on that worker and shares
 * strTx, strRx and the message counter.
 */
using System;
using System.IO;
using System.Text;
using System.Data;
using System.Media;
using System.Threading;
using System.Diagnostics;
using System.Collections.Generic;
using System.Windows.Forms;
using System.Runtime.InteropServices;
using System.Xml.Serialization;
namespace Taldavo
{
    /// <summary>
    /// Holds one device session at a time. The constructor prepares the cached models, Start
    /// creates the device layer and runs the first detection, and each successful detection starts
    /// a fresh worker thread. Dispose clears the run flag, then resets and releases devValbeza, so
    /// it relies on Start having created that object first.
    /// </summary>
    public class talraRia : IDisposable
    {
        /// <summary>
        /// Milliseconds a queued command may stay pending in receivUi before the worker reports ERR
        /// for it through NotifierProcess. It is measured with receivUi.timeout, which ProcessCmd
        /// restarts when it queues a command. The check runs only at the top of each worker pass,
        /// so it never interrupts an exchange that is already running.
        /// </summary>
        private const int TIMEOUT_PROCESS = 5000;
        /// <summary>
        /// Lower bound, step and starting value, in milliseconds, of the channel-poll period
        /// _autoread.t_out. After each poll the worker adds or removes one step depending on
        /// processor load, so the period moves in steps of 5 between 5 and 200 and starts at 100.
        /// The starting value 100 is also reused as the 100 % scale of the progress percentages in
        /// this class.
        /// </summary>
        private const int TIMEOUT_AUTO_READ_MIN = 5;
        private const int TIMEOUT_AUTO_READ_STEP = 5;
        private const int TIMEOUT_AUTO_READ_INIT = 100;
        /// <summary>
        /// Upper bound of the poll period. At 200 ms the failure limit computed from
        /// TIMEOUT_REQ_AUTO_READ falls to 500 / 200 = 2 consecutive errors.
        /// </summary>
        private const int TIMEOUT_AUTO_READ_MAX = 200;
        /// <summary>
        /// Divided by the current poll period to get the number of consecutive failed polls that
        /// send the state machine to FAIL. Integer division is used: with t_out 100 the limit is 5
        /// failures, with t_out 5 it is 100, and with t_out 200 it is 2. t_out never drops below 5,
        /// so the divisor is never zero.
        /// </summary>
        private const int TIMEOUT_REQ_AUTO_READ = 500;
        private const int TIMEOUT_ERR_AUTO_READ = 500;
        /// <summary>
        /// Longest wait, in milliseconds, for an older worker to end when InitializeThread replaces
        /// it. After that the new worker starts anyway, and the old loop stops at its next check
        /// because tTaldavo no longer names it.
        /// </summary>
        private const int TIMEOUT_THREAD_JOIN = 1000;
        /// <summary>
        /// Window, in milliseconds, after the unit accepted UPGRADE mode. If boot mode is seen
        /// within this window, the worker starts the firmware transfer with the remembered file. If
        /// the window has passed, the remembered job is dropped.
        /// </summary>
        private const int TIMEOUT_UPGRADE = 20000;
        /// <summary>
        /// Result states shared by the return value of ProcessCmd, by receivUi.status and by the
        /// status of every UiUpdate. On receivUi, OK means the command slot is free, WAIT means a
        /// command was queued, BUSY marks a command that needs more worker passes, and PROCESSING
        /// marks a firmware job. DENY_ACCESS is reported when the unit answers with the
        /// access-denied flags.
        /// </summary>
        public enum ProcCodes
        {
            OK = 0,
            ERR = 1,
            BUSY = 2,
            WAIT = 3,
            PROCESSING = 4,
            DENY_ACCESS = 5
        }
        /// <summary>
        /// Outcome of one protocol exchange. valbezaRxDialog maps reply flags onto ERR_REJECT,
        /// ERR_NO_ACCESS and OK_NO_ANSWER; OK_NO_ANSWER means further frames will arrive without a
        /// new request. ERR_CANCEL comes from the _cancel_down_up checks in the transfer loops. The
        /// worker turns each code into a ProcCodes value for the UI.
        /// </summary>
        public enum ReturnCodes
        {
            OK = 0,
            ERR_UNK = 1,
            ERR_PARAM = 2,
            ERR_TIMEOUT = 3,
            ERR_FORMAT = 4,
            ERR_CRC = 5,
            ERR_SEND = 6,
            ERR_RECEIV = 7,
            ERR_INCOMPATIBLE = 8,
            ERR_REJECT = 9,
            ERR_BUSY = 10,
            ERR_LIMIT_MAX = 11,
            ERR_INVALID_FILE = 12,
            ERR_NO_ACCESS = 13,
            OK_NO_ANSWER = 14,
            ERR_CANCEL = 15

        }
        /// <summary>
        /// Event kinds written to paramUi.cmd and delivered to the UI callback. The meaning of
        /// paramUi.code depends on the kind: a percentage for the progress events, the CmdRxCodes
        /// value for VALBEZA_PROCESS, an ErrorCodes value for VALBEZA_ERROR after a failed
        /// initialisation, and 0 or 1 for the start and end of VALBEZA_INITIALIZATION.
        /// </summary>
        public enum CmdCodes
        {
            VALBEZA_DETECT = 0,
            VALBEZA_REMOVE = 1,
            VALBEZA_ERROR = 2,
            VALBEZA_INITIALIZATION = 3,
            VALBEZA_PROCESS = 4,
            VALBEZA_BOOT_MODE = 5,
            VALBEZA_CHANGE_CONFIG = 6,
            VALBEZA_READ_CHANNELS = 7,
            VALBEZA_RTC = 8,
            VALBEZA_UPGRADE_PROGRESS = 9,
            VALBEZA_UPDATE_LIST_FILES = 10,
            VALBEZA_DOWNLOAD_PROGRESS = 11,
            VALBEZA_GET_CONFIG_DEV = 12,
            VALBEZA_REQUEST_DATA = 13,
            VALBEZA_READ_CHANNEL = 14,
            VALBEZA_CHANGE_MODE = 15,
            VALBEZA_UPLOAD_PROGRESS = 16
        }
        /// <summary>
        /// Requests the UI passes to ProcessCmd. File and local-model work, the two cancels and the
        /// list set-ups are handled there at once. Every other value is queued for the worker, and
        /// its numeric value comes back as paramUi.code of VALBEZA_PROCESS when the worker finishes
        /// it.
        /// </summary>
        public enum CmdRxCodes
        {
            NONE = 0,
            NEW_CONFIG = 1,
            NEW_INFO_GRAL = 2,
            RESET_DEVICE = 3,
            GET_CONFIG = 4,
            GET_INFO_GRAL = 5,
            GET_LIST_FILES = 6,
            GET_FILE = 7,
            SAVE_FILE_CONFIG = 8,
            LOAD_FILE_CONFIG = 9,
            SEND_FIRMWARE = 10,
            AUTHENTICATE = 11,
            SAVE_FILE_INFO_GRAL = 12,
            LOAD_FILE_INFO_GRAL = 13,
            SET_RTC = 14,
            SET_DEV_DEFAULT_CONFIG = 15,
            SET_SERIAL = 16,
            SEND_CONFIG = 17,
            SEND_INFO_GRAL = 18,
            SET_CH_VALUE = 19,
            GET_LIST_USERS = 20,
            SET_USER = 21,
            DEL_ALL_FILES = 22,
            DEL_FILE = 23,
            GET_ACQFILE_GPS_DATA = 24,
            CANCEL_DOWNLOAD = 25,
            SET_NPLACA = 26,
            SET_CODE = 27,
            SET_FILTERS_CH = 28,
            LOAD_ORIGINAL_FILE = 29,
            SET_MODE_TESTING = 30,
            SEND_GEN_SIGNAL = 31,
            GET_GEN_SIGNAL = 32,
            LOAD_FILE_GEN_SIGNAL = 33,
            SAVE_FILE_GEN_SIGNAL = 34,
            SET_CH_VALUE_LIST = 35,
            DELETE_MULTIPLE_FILES = 36,
            GET_MULTIPLE_FILES = 37,
            SEND_MULTIGEN = 38,
            GET_MULTIGEN = 39,
            LOAD_FILE_MULTIGEN = 40,
            SAVE_FILE_MULTIGEN = 41,
            CANCEL_UPLOAD = 42,
            LOAD_ACQFILE = 43,
            GET_MERGE_CHANNELS = 44,
            EXPORT_CHS_DATA = 45,
            SEND_ADDASH = 46,
            SEND_CONFIG_ADDASH = 47,
            SET_CALIB = 48,
            GET_CALIB = 49,
            SEND_FILE_ENCRYPTED_CONFIG = 50,
            DEL_ALL_FILES_ENCRYPTED = 51,
            VIN_CALIB = 52
        }
        /// <summary>
        /// States of the worker's switch in valbezaThread. UNK and REINITIALIZE have no case of
        /// their own and both fall to the default branch, which resets the unit and moves to
        /// INITIALIZE. INCOMPATIBLE is a resting state that is left only when SetDevice runs again.
        /// </summary>
        public enum InitializeCodes
        {
            UNK = 0,
            FAIL = 1,
            REINITIALIZE = 2,
            INITIALIZE = 3,
            INCOMPATIBLE = 4,
            COMPLETE = 5
        }
        /// <summary>
        /// Records which initialisation step was running, and the FAIL case reports it as
        /// paramUi.code. It is set back to NONE when initialisation completes, so a FAIL caused
        /// later by repeated polling errors is reported with code NONE.
        /// </summary>
        public enum ErrorCodes
        {
            NONE = 0,
            GET_IDENTIF = 1,
            GET_ACCESS = 2,
            GET_STATUS = 3,
            GET_MODE = 4,
            GET_BINFO = 5,
            GET_BCONFIG = 6,
            GET_RTC = 7,
            GET_STS_MEMORY = 8,
            GET_FILES_LIST = 9
        }
        /// <summary>
        /// Selects what the one-second periodic read fetches. RTC is the only value and is also the
        /// switch's default, so any other value behaves the same.
        /// </summary>
        private enum TypeAutoRead
        {
            RTC = 0
        }

        /// <summary>
        /// Identity of the connected unit. GetCmdIdentification fills the text fields and parses
        /// protocol and firmware into n_protocol and n_firmware, GetCmdAccess fills username and
        /// access, and SetDevice copies version from the device layer. version selects the firmware
        /// extension and the texts of GetModel and bios_version.
        /// </summary>
        public struct identTaldavo
        {
            public string protocol;
            public string model;
            public string serie;
            public string firmware;
            public string username;
            public UInt32 access;
            public string nplaca;
            public UInt16 version;
            public float n_firmware;
            public float n_protocol;
        };
        /// <summary>
        /// Credentials held in iValbeza.user. SetCmdAccess sends username and password in fixed
        /// 16-byte and 12-byte fields. An empty username means initialisation does not log in
        /// again.
        /// </summary>
        public struct userTaldavo
        {
            public string username;
            public string password;
            public UInt32 access;
        };
        /// <summary>
        /// One entry of the user table read by GetCmdListUser. n_user is the entry's position in
        /// the reply, starting at 0.
        /// </summary>
        public struct userList
        {
            public byte n_user;
            public string username;
            public UInt32 access;
        }
        /// <summary>
        /// Memory report from GetCmdMemoryStatus. invalid_blocks has one entry per reported bad
        /// block and is null when the count is zero. time_available_adq converts tam_available into
        /// recording minutes.
        /// </summary>
        public struct memoryTaldavo
        {
            public UInt32 tam_all;
            public UInt32 tam_healthy;
            public UInt16[] invalid_blocks;
            public UInt16 init_block;
            public UInt16 end_block;
            public UInt32 tam_available;
        };
        /// <summary>
        /// Holds the value GetCmdCalib reads with selector 0. It is read only on TALDAVO_NG units.
        /// </summary>
        public struct calibTaldavo
        {
            public byte adc;
        };
        /// <summary>
        /// One recording as presented to the UI, built by GetCmdListFiles from one or more parts
        /// listed by the unit. tam and duration are the sums over the parts, tam_unid is the size
        /// as text, and files keeps the parts in listing order.
        /// </summary>
        public struct filesAdq
        {
            public string name;
            public UInt32 tam;
            public string tam_unid;
            public UInt32 duration;
            public byte n_sec;
            public DateTime date;
            public fileAdqInt[] files;
        }
        /// <summary>
        /// One part as the unit lists it. name_byte is the raw 16-byte name sent back when the part
        /// is downloaded or deleted. data is filled by GetCmdFile with a buffer of exactly tam
        /// bytes.
        /// </summary>
        public struct fileAdqInt
        {
            public string name;
            public byte[] name_byte;
            public UInt32 tam;
            public UInt32 duration;
            public byte n_part;
            public byte[] data;
        }
        /// <summary>
        /// Raw entry of a file-list reply. Each 24-byte field holds a 4-byte size, a 16-byte name
        /// and a 4-byte duration.
        /// </summary>
        private struct filesAdqComm
        {
            public UInt32 tam;
            public byte[] name;
            public UInt32 duration;
        }
        /// <summary>
        /// Summary handed out by GetListFiles. tam_str is the formatted size text.
        /// </summary>
        public struct filesAdqList
        {
            public string name;
            public string tam_str;
            public UInt32 tam;
            public UInt32 duration;
            public DateTime date;
        }
        /// <summary>
        /// Target of a download or delete. name must equal a filesAdq.name from the last list. path
        /// is prepended to the file name as it is, with no separator added.
        /// </summary>
        public struct fileDownload
        {
            public string name;
            public string path;
        }
        /// <summary>
        /// One device function decoded by GetCmdCode. timetest_min stays 0 below protocol 3.02.
        /// test_mode is set only when a function is not marked active but has a test time.
        /// </summary>
        public struct functionTaldavo
        {
            public string description;
            public byte funcion;
            public bool active;
            public bool test_mode;
            public int timetest_min;
        }
        /// <summary>
        /// All cached state of the current unit. Most entries come in pairs: the editable copy the
        /// UI changes and sends, and the copy last read from the unit. valbezaInitInfo clears the
        /// identity and list parts whenever a unit is detected, removed or reinitialised.
        /// </summary>
        public struct infoTaldavo
        {
            /// <summary>
            /// init_sts_prev lets one-time reports fire only on entering a state. The INCOMPATIBLE
            /// case uses it so its error event is sent once rather than on every pass.
            /// </summary>
            public InitializeCodes init_sts;
            public InitializeCodes init_sts_prev;

            public valbezaDef.StatusCodes status;
            public valbezaDef.ModeCodes mode;

            public identTaldavo ident;
            public userTaldavo user;

            /// <summary>
            /// binfo_adq receives a copy of the item list after each successful GetCmdBInfoGral. It
            /// is embedded in downloaded recordings, so edits made through SetInfoParamAdq reach
            /// saved files without touching binfo.
            /// </summary>
            public valbezaBInfo binfo;
            public valbezaBInfo binfo_adq;
            /// <summary>
            /// bconfig is what the UI edits, saves and sends with SEND_CONFIG. bcfg_dev is parsed
            /// from the unit by GetCmdBConfig and holds the live channel values of the monitor
            /// reads.
            /// </summary>
            public valbezaBConfig bconfig;
            public valbezaBConfig bcfg_dev;
            /// <summary>
            /// Text set by SetAdqFileDate and passed unchanged to valbezaAdq.SaveFile for each
            /// download.
            /// </summary>
            public string fileadq_dt;

            /// <summary>
            /// Last clock value read by GetCmdRTC, refreshed about once a second while the unit is
            /// idle.
            /// </summary>
            public DateTime rtc;

            public memoryTaldavo memory;
            public calibTaldavo calib;
            public filesAdq[] files;
            public userList[] lst_user;
            public functionTaldavo[] lst_functions;

            public ErrorCodes error_code;

            /// <summary>
            /// gsignal is edited and sent on TALDAVO_BT units. gsig_dev is filled by
            /// GetCmdGenSignal and copied into gsignal by GET_GEN_SIGNAL.
            /// </summary>
            public valbezaGenSignal gsignal;
            public valbezaGenSignal gsig_dev;
            /// <summary>
            /// mgen and mgen_dev play the same roles for TALDAVO_MOTO_DRIVER units. GET_MULTIGEN
            /// clones mgen_dev into mgen after a full read.
            /// </summary>
            public valbezaMultiGen mgen;
            public valbezaMultiGen mgen_dev;
        };
        /// <summary>
        /// Payload expected in data for SET_USER. num is sent as the first field of SetCmdUser.
        /// </summary>
        public struct setUserTaldavo
        {
            public byte num;
            public userTaldavo info;
        };
        /// <summary>
        /// Payload expected for SET_FILTERS_CH, passed to valbezaAdq.SetFilterChannel together with
        /// the file name.
        /// </summary>
        public struct filterChannels
        {
            public string namefile;
            public valbezaAdq.filterChannel[] chfilters;
        }
        /// <summary>
        /// Payload expected for GET_MERGE_CHANNELS and EXPORT_CHS_DATA: a recording file name, the
        /// channel ids and a rate.
        /// </summary>
        public struct adqChannels
        {
            public string namefile;
            public string[] chs;
            public uint rate;
        }
        /// <summary>
        /// Remembers a firmware job across the unit's switch into boot mode. active is set when
        /// UPGRADE mode was accepted, time marks that moment for the TIMEOUT_UPGRADE window, and
        /// namefile is the file to flash.
        /// </summary>
        private struct firmwareUpgrade
        {
            public bool active;
            public string namefile;
            public DateTime time;
        }

        /// <summary>
        /// Record passed by value to the UI callback. Its fields are reused across events, so a
        /// sender that sets only some of them leaves the others as the previous event left them.
        /// d_object carries typed results such as GPS data.
        /// </summary>
        public struct UiUpdate
        {
            public CmdCodes cmd;
            public int code;
            public ProcCodes status;
            public byte[] data;
            public string msg;
            public object d_object;
        };
        /// <summary>
        /// The single command slot between ProcessCmd and the worker. status OK means free, and any
        /// other value makes the worker handle cmd with data on its next pass. NotifierProcess and
        /// the removal branch of SetDevice set the slot free again.
        /// </summary>
        private struct ReceivCmd
        {
            public CmdRxCodes cmd;
            public object data;
            /// <summary>
            /// Started when a command is queued and read at the top of each worker pass. When it
            /// exceeds TIMEOUT_PROCESS, the pending command is ended with ERR.
            /// </summary>
            public Stopwatch timeout;
            public ProcCodes status;
            /// <summary>
            /// Cleared by SetDevice on removal.
            /// </summary>
            public CmdRxCodes cmd_pend;
        };
        /// <summary>
        /// Polling state. n_err counts consecutive failed polls and any successful poll resets it.
        /// t_out is the channel-poll period in milliseconds.
        /// </summary>
        private struct valbezaAutoRead
        {
            public int type;
            public int n_req;
            public int n_err;
            public int t_out;
        };
        /// <summary>
        /// Cdecl marshalling attributes affect these delegates only if they are passed to native
        /// code. Inside this class they are called as ordinary delegates through Control.Invoke and
        /// directly.
        /// </summary>
        [UnmanagedFunctionPointer(CallingConvention.Cdecl)]
        public delegate void UpdateUICallBack(UiUpdate param);
        [UnmanagedFunctionPointer(CallingConvention.Cdecl)]
        delegate void ExceptionCallBack(Exception ex);

        /// <summary>
        /// Local switches. save_orig_file makes GetCmdFile also write the raw parts.
        /// monitor_canbus, set through the public property, replaces the periodic reads with a
        /// CAN-bus channel read.
        /// </summary>
        private struct configDll
        {
            public bool save_orig_file;
            public bool monitor_canbus;
        }
        /// <summary>
        /// The current worker. Its loop runs only while it is still the thread named here, so
        /// assigning a new thread retires the old one at its next check even if tRunning is set
        /// true again.
        /// </summary>
        private Thread tTaldavo;
        /// <summary>
        /// Run flag checked once per worker pass. SetDevice on removal, ThreadException, Dispose
        /// and the failure timer clear it, and InitializeThread sets it.
        /// </summary>
        private bool tRunning;
        private UpdateUICallBack updateUI;
        private ExceptionCallBack handleException;
        /// <summary>
        /// Single record reused for every UI event, from the worker, the timer thread and
        /// ProcessCmd alike. Each sender fills it and then calls UiInvoke.
        /// </summary>
        private UiUpdate paramUi;
        /// <summary>
        /// Command slot, see ReceivCmd.
        /// </summary>
        private ReceivCmd receivUi;

        /// <summary>
        /// Model chosen at construction. It selects the file extensions and which model-specific
        /// reads and commands are allowed.
        /// </summary>
        private valbezaDevice.DevCodes _model;
        /// <summary>
        /// Cached unit state, see infoTaldavo.
        /// </summary>
        private infoTaldavo iValbeza;
        private valbezaDevice devValbeza;
        /// <summary>
        /// Request and reply frames shared by all protocol helpers. strTx.n_msg is the running
        /// message number; valbezaInitInfo resets it to 0 and each request advances it.
        /// </summary>
        private valbezaDef.Protocol strTx;
        private valbezaDef.Protocol strRx;
        /// <summary>
        /// Last exception caught anywhere in this class, returned first by GetException.
        /// </summary>
        private Exception _exception;
        private configDll _cnfdll;
        private valbezaAutoRead _autoread;
        /// <summary>
        /// Control whose Invoke runs UI callbacks on its thread. The device layer also receives it
        /// in Start.
        /// </summary>
        private Control _parentControl;
        /// <summary>
        /// Firmware job, see firmwareUpgrade.
        /// </summary>
        private firmwareUpgrade _firmProc;
        /// <summary>
        /// Set by the two cancel requests in ProcessCmd and read by the transfer loops between
        /// frames. A loop that sees it clears it and returns ERR_CANCEL. GET_FILE,
        /// GET_MULTIPLE_FILES and both multigen commands clear it before starting, so an old cancel
        /// cannot stop a new transfer.
        /// </summary>
        private bool _cancel_down_up;

        /// <summary>
        /// Fires every 3 seconds on a thread-pool thread from construction onwards. It acts only
        /// after more than 3 failed initialisations.
        /// </summary>
        private System.Timers.Timer _cTimer;
        /// <summary>
        /// Two-tick latch of the timer: the first qualifying tick stops the worker and the next one
        /// runs detection again.
        /// </summary>
        private bool _fTimerSts;
        /// <summary>
        /// Guard so a tick is skipped while the previous tick's work is still running.
        /// </summary>
        private bool _busyTimerSts;
        /// <summary>
        /// Counts FAIL passes. It is set to 0 by a completed initialisation and after the timer has
        /// rerun detection.
        /// </summary>
        private int _count_fail_devdetect;
        /// <summary>
        /// Marks a ProcessCmd call in progress. A second caller polls it for up to about 500 ms
        /// before giving up with BUSY.
        /// </summary>
        private bool proc_cmd_busy;

        /// <summary>
        /// Recording loaded by LOAD_ACQFILE. The *_Adq getters read it, and FreeAdqFile replaces it
        /// with an empty one.
        /// </summary>
        private valbezaAdq.fileADQ _fileAdq;
        /// <summary>
        /// Due times, in milliseconds since DateTime ticks zero, of the next clock read and the
        /// next channel read. Both start at 0, so the first idle pass after initialisation reads at
        /// once.
        /// </summary>
        private Int64 _timems_rtc;
        private Int64 _timems_read_ch;
        private Int64 _timems_error;
        /// <summary>
        /// Makes Start run only once per instance.
        /// </summary>
        private bool _started;
        /// <summary>
        /// Entries of a SET_CH_VALUE_LIST request and the index of the next one to write. The
        /// worker sends one entry per pass.
        /// </summary>
        private struct ChValue_List
        {
            public valbezaBConfig.ChMonitorValue[] data;
            public int off;
        };
        private ChValue_List _ch_value_list;
        /// <summary>
        /// Files of a GET_MULTIPLE_FILES or DELETE_MULTIPLE_FILES request and the index of the next
        /// one. One file is handled per worker pass.
        /// </summary>
        private struct Files_List
        {
            public fileDownload[] files;
            public int off;
        };
        private Files_List _ch_files_list;

        private const byte USER_ADMIN_IDX = 0;
        private const byte USER_TECHNIC_IDX = 1;

        /// <summary>
        /// Builds the cached models for the given model and arms the detection timer. It does not
        /// touch the device: detection first happens in Start.
        /// </summary>
        public talraRia(valbezaDevice.DevCodes model, Control ctrl, UpdateUICallBack udpUI)
        {
            _parentControl = ctrl;
            // The caller's delegate is wrapped in a new UpdateUICallBack, and worker exceptions
            // are routed to ThreadException.
            updateUI = new UpdateUICallBack(udpUI.Invoke);
            handleException = new ExceptionCallBack(ThreadException);
            _exception = null;

            // Polling starts at the 100 ms channel period with no errors counted.
            _autoread = new valbezaAutoRead();
            _autoread.n_req = 0;
            _autoread.type = (int)TypeAutoRead.RTC;
            _autoread.n_err = 0;
            _autoread.t_out = TIMEOUT_AUTO_READ_INIT;

            _cancel_down_up = false;

            _cnfdll = new configDll();
            _cnfdll.save_orig_file = false;
            _cnfdll.monitor_canbus = false;

            _ch_files_list.off = 0;
            _ch_files_list.files = null;
            _ch_value_list.off = 0;
            _ch_value_list.data = null;

            proc_cmd_busy = false;

            // The slot starts free, with the stopwatch created but not running.
            receivUi = new ReceivCmd();
            receivUi.status = ProcCodes.OK;
            receivUi.cmd = CmdRxCodes.NONE;
            receivUi.cmd_pend = CmdRxCodes.NONE;
            receivUi.timeout = new Stopwatch();
            _fTimerSts = false;
            _busyTimerSts = false;
            _count_fail_devdetect = 0;
            // The timer is enabled here, before Start. Until a failure has been counted, its ticks
            // do nothing.
            _cTimer = new System.Timers.Timer(3000);
            _cTimer.Elapsed += OnTimedEvent;
            _cTimer.Interval = 3000;
            _cTimer.Enabled = true;

            _fileAdq = new valbezaAdq.fileADQ();
            _model = model;

            iValbeza.binfo = new valbezaBInfo();
            iValbeza.binfo_adq = new valbezaBInfo();
            iValbeza.memory = new memoryTaldavo();
            iValbeza.calib = new calibTaldavo();
            iValbeza.gsignal = new valbezaGenSignal();
            iValbeza.gsig_dev = new valbezaGenSignal();
            iValbeza.lst_functions = null;

            iValbeza.files = null;

            // Both configuration copies start as the model's default layout, so channel lookups
            // work before any unit is read.
            iValbeza.bconfig = new valbezaBConfig(_model);
            iValbeza.bcfg_dev = new valbezaBConfig(_model);

            // For TALDAVO_MOTO_DRIVER, the ids of the MDRV_GEN channels are collected in order so
            // both multigen models know their channels. For example, 4 such channels give an array
            // of 4 ids.
            if (_model == valbezaDevice.DevCodes.TALDAVO_MOTO_DRIVER)
            {
                int n_mdrv = iValbeza.bconfig.GetCantMDriverCh("MDRV_GEN");
                string[] ids_channel = new string[n_mdrv];
                valbezaBConfig.ChannelInfo chinfo = new valbezaBConfig.ChannelInfo();
                for (int i = 0; i < n_mdrv; i++)
                {
                    if (!iValbeza.bconfig.GetInfoMDriverCH(i, "MDRV_GEN", ref chinfo))
                    {
                        // If any channel's info cannot be read, the whole id list is dropped. The
                        // multigen models are then built with null, as for the other models.
                        ids_channel = null;
                        break;
                    }
                    ids_channel[i] = chinfo.id;
                }
                iValbeza.mgen = new valbezaMultiGen(ids_channel);
                iValbeza.mgen_dev = new valbezaMultiGen(ids_channel);
            }
            else
            {
                iValbeza.mgen = new valbezaMultiGen(null);
                iValbeza.mgen_dev = new valbezaMultiGen(null);
            }

            // A default DateTime stands for "no clock read yet" until GetCmdRTC succeeds.
            iValbeza.rtc = new DateTime();
            iValbeza.user.username = "";
            iValbeza.user.password = "";
            iValbeza.user.access = 0;

            // No firmware job is pending at start.
            _firmProc = new firmwareUpgrade();
            _firmProc.active = false;
        }
        /// <summary>
        /// Creates the device layer with the attach, remove and bootloader-progress callbacks, then
        /// runs the first detection. Calls after the first return at once.
        /// </summary>
        public void Start()
        {
            if (_started)
                return;
            else
                _started = true;
            // The attach and remove callbacks both lead to SetDevice, and usbUpdateStatus turns
            // bootloader progress into VALBEZA_UPGRADE_PROGRESS events.
            devValbeza = new valbezaDevice(_model, new valbezaDevice.ProcAttachRemove(usbDevices_DeviceAttached),
                new valbezaDevice.ProcAttachRemove(usbDevices_DeviceRemoved), new ptrUtils.CyBtldr_ProgressUpdate(usbUpdateStatus), _parentControl);
            SetDevice();
        }
        /// <summary>
        /// Recovery for a unit that keeps failing initialisation. Once more than 3 FAIL passes are
        /// counted, one tick stops the worker and the next, 3 seconds later, reruns detection and
        /// resets the count. For example, at count 4, tick one clears tRunning and arms the latch,
        /// and tick two calls SetDevice and sets the count to 0.
        /// </summary>
        private void OnTimedEvent(Object source, System.Timers.ElapsedEventArgs e)
        {
            if (_busyTimerSts)
                return;
            _busyTimerSts = true;
            try
            {
                // Below the threshold a tick does nothing.
                if (_count_fail_devdetect > 3)
                {
                    if (!_fTimerSts)
                    {
                        tRunning = false;
                        _fTimerSts = true;
                    }
                    else
                    {
                        tRunning = false;
                        _fTimerSts = false;
                        SetDevice();
                        _count_fail_devdetect = 0;
                    }
                }
            }
            catch { }
            // Reached after the catch too, so a failing SetDevice cannot leave the guard set and
            // block later ticks.
            _busyTimerSts = false;
        }
        /// <summary>
        /// Runs detection and reports either VALBEZA_DETECT or VALBEZA_REMOVE to the UI. On removal it
        /// stops the worker and clears any pending command so that ProcessCmd can accept new ones.
        /// The cached identity and memory data are reset in both cases. A worker thread is started
        /// only when a device was found.
        /// </summary>
        private void SetDevice()
        {
            // Detection comes first. The monitor values of both configurations are cleared in
            // either outcome, so the UI never shows values from a previous unit.
            bool res = devValbeza.SetDevice();
            iValbeza.bconfig.InitMonitorCH();
            iValbeza.bcfg_dev.InitMonitorCH();
            // The event is built from scratch so no field of an earlier event leaks into the
            // detect or remove report.
            paramUi.code = 0;
            paramUi.status = ProcCodes.OK;
            paramUi.data = null;
            paramUi.msg = "";
            paramUi.d_object = null;
            // With no unit found, the worker is stopped and the slot is freed. A command that was
            // pending is dropped without a VALBEZA_PROCESS answer, and ProcessCmd can queue new
            // ones.
            if (res)
                paramUi.cmd = CmdCodes.VALBEZA_DETECT;
            else
            {
                tRunning = false;
                paramUi.cmd = CmdCodes.VALBEZA_REMOVE;
                receivUi.cmd_pend = CmdRxCodes.NONE;
                if (receivUi.status != ProcCodes.OK)
                {
                    receivUi.status = ProcCodes.OK;
                }
                if (receivUi.timeout.IsRunning)
                {
                    receivUi.timeout.Stop();
                }
            }
            // code 1 on VALBEZA_DETECT or VALBEZA_REMOVE tells the UI the device layer is in boot
            // mode.
            if (devValbeza.mode_boot)
                paramUi.code = 1;
            UiInvoke();
            iValbeza.init_sts = InitializeCodes.UNK;
            iValbeza.init_sts_prev = InitializeCodes.UNK;
            iValbeza.error_code = ErrorCodes.NONE;
            // valbezaInitInfo clears ident.version, so the version is copied from the device layer
            // again right after it.
            valbezaInitInfo();
            iValbeza.ident.version = devValbeza.dev_version;

            // Only after a successful detection does the state machine start at INITIALIZE on a
            // new worker. After a removal it stays at UNK with no worker running.
            if (res)
            {
                iValbeza.init_sts = InitializeCodes.INITIALIZE;
                InitializeThread();
            }
        }
        /// <summary>
        /// Delivers paramUi to the UI on the parent control's thread. Control.Invoke blocks the
        /// calling thread until the callback has run, so a slow UI handler slows the worker too.
        /// Called from the UI thread itself, as ProcessCmd does, the callback runs at once. A
        /// failure, for example a control whose handle is gone, is kept in _exception instead of
        /// being thrown.
        /// </summary>
        private void UiInvoke()
        {
            try
            {
                // paramUi is a struct, so the callback receives a copy taken at this moment.
                _parentControl.Invoke(updateUI, new object[] { paramUi });
            }
            catch (Exception ex)
            {
                _exception = ex;
            }
            // Short yield after every event so bursts of progress events do not hold the calling
            // thread continuously.
            Thread.Sleep(1);
        }
        /// <summary>
        /// Clears identity, memory, calibration, file and user data before each initialisation.
        /// ident.model is seeded with the device layer's model name until GetCmdIdentification
        /// replaces it with the name the unit reports.
        /// </summary>
        private void valbezaInitInfo()
        {
            iValbeza.status = valbezaDef.StatusCodes.UNK;
            iValbeza.mode = valbezaDef.ModeCodes.NORMAL;
            iValbeza.ident.firmware = "";
            iValbeza.ident.model = devValbeza.name_model;
            iValbeza.ident.protocol = "";
            iValbeza.ident.serie = "";
            iValbeza.ident.nplaca = "";
            iValbeza.ident.username = "";
            iValbeza.ident.access = 0;
            iValbeza.ident.version = 0;
            iValbeza.ident.n_firmware = 0;
            iValbeza.ident.n_protocol = 0;

            // Message numbering restarts at 0, so the first request after a reset goes out as 1.
            strTx.n_msg = 0;
            iValbeza.memory.tam_all = 0;
            iValbeza.memory.tam_available = 0;
            iValbeza.memory.tam_healthy = 0;
            iValbeza.memory.invalid_blocks = null;
            iValbeza.calib.adc = 0;

            iValbeza.files = null;
            iValbeza.lst_user = null;
        }
        /// <summary>
        /// Both callbacks rerun detection. SetDevice itself decides from the detection result
        /// whether the unit was added or removed.
        /// </summary>
        private void usbDevices_DeviceRemoved(object sender, EventArgs e)
        {
            SetDevice();
        }
        private void usbDevices_DeviceAttached(object sender, EventArgs e)
        {
            SetDevice();
        }
        /// <summary>
        /// Bootloader progress turned into a percentage. TIMEOUT_AUTO_READ_INIT (100) is used here
        /// as the 100 % scale. Example: 4 arrays of 256 rows, array 1 row 128 done: (129 + 256) * 100 /
        /// 1024 = 37. Results above 100 are capped.
        /// </summary>
        private void usbUpdateStatus(byte arrayID, UInt16 rowNum)
        {
            UInt32 val = rowNum + 1u + ((UInt32)arrayID * (UInt32)devValbeza.flash_tam_block);
            val *= TIMEOUT_AUTO_READ_INIT;
            val /= ((UInt32)devValbeza.flash_n_array * (UInt32)devValbeza.flash_tam_block);
            if (val > TIMEOUT_AUTO_READ_INIT)
                val = TIMEOUT_AUTO_READ_INIT;
            paramUi.code = (int)val;
            paramUi.cmd = CmdCodes.VALBEZA_UPGRADE_PROGRESS;
            paramUi.data = null;
            paramUi.d_object = null;
            paramUi.msg = "";
            paramUi.status = ProcCodes.OK;
            UiInvoke();
        }

        private bool disposed = false;
        /// <summary>
        /// Public dispose without a finalizer: resources are released only when a caller calls
        /// Dispose.
        /// </summary>
        public void Dispose()
        {
            Dispose(true);
        }
        /// <summary>
        /// Stops the worker loop, then resets and releases the device layer. Later calls do
        /// nothing.
        /// </summary>
        protected virtual void Dispose(bool disposing)
        {
            if (disposed)
                return;
            if (disposing)
            {
                tRunning = false;
                devValbeza.Reset();
                devValbeza.Dispose();
            }
            disposed = true;
        }
        /// <summary>
        /// Last stop for exceptions thrown out of the worker loop. It ends the loop, reports
        /// VALBEZA_ERROR with the message text, and keeps the exception for GetException.
        /// </summary>
        private void ThreadException(Exception ex)
        {
            tRunning = false;
            paramUi.code = 0;
            paramUi.status = ProcCodes.ERR;
            paramUi.cmd = CmdCodes.VALBEZA_ERROR;
            paramUi.data = null;
            paramUi.d_object = null;
            paramUi.msg = "Exception: " + ex.Message;
            UiInvoke();
            _exception = ex;
        }
        /// <summary>
        /// Replaces the worker. An older live worker is told to stop and given up to
        /// TIMEOUT_THREAD_JOIN to end, except when this runs on that worker itself, where joining
        /// would wait on its own thread.
        /// </summary>
        private void InitializeThread()
        {
            // The check against the current thread keeps a worker from joining itself.
            if (tTaldavo != null && tTaldavo.IsAlive && tTaldavo != Thread.CurrentThread)
            {
                tRunning = false;
                tTaldavo.Join(TIMEOUT_THREAD_JOIN);
            }
            tRunning = true;
            // Background thread, so it does not keep the process alive. It runs at highest
            // priority to keep polling and transfers responsive.
            tTaldavo = new Thread(new ThreadStart(valbezaThread));
            tTaldavo.IsBackground = true;
            tTaldavo.Priority = ThreadPriority.Highest;
            tTaldavo.Start();
        }

        #region "Propiedades generales"
        public identTaldavo info
        {
            get
            {
                return iValbeza.ident;
            }
        }
        #endregion

        /// <summary>
        /// The worker loop. Each pass first handles a queued command or a firmware job when the
        /// unit is in boot mode. Otherwise it checks the pending command's timeout and runs one
        /// step of the init_sts state machine, then sleeps 1 ms. An exception leaving the loop ends
        /// the worker.
        /// </summary>
        private void valbezaThread()
        {
            ReturnCodes res = ReturnCodes.ERR_UNK;
            ProcCodes status = ProcCodes.OK;
            string msg = "";
            int cnt_beginInit = 0;
            // Processor-load counter used to adapt the poll period. If it cannot be created it
            // stays null, and the load check below then fails on each poll, which sets t_out back
            // to 100.
            PerformanceCounter cpuCounter = null;
            try
            {
                cpuCounter = new PerformanceCounter("Processor", "% Processor Time", "_Total", true);
            }
            catch
            {
            }
            try
            {
                // The loop also ends when tTaldavo has been replaced, so only one worker talks to
                // the unit at a time.
                while (tRunning && tTaldavo == Thread.CurrentThread)
                {
                    Exception ex = devValbeza.dev_exception;
                    // In boot mode the normal protocol is not used: only a queued SEND_FIRMWARE is
                    // acted on, through the bootloader in devValbeza.Update.
                    if (devValbeza.mode_boot)
                    {
                        // A queued command other than SEND_FIRMWARE keeps status BUSY here and
                        // stays queued. The 5 s timeout is checked only outside boot mode.
                        if (receivUi.status != ProcCodes.OK)
                        {
                            status = ProcCodes.BUSY;
                            // The file's extension must fit the model before flashing starts. The
                            // result is reported only as OK or ERR, and exceptions are kept for
                            // GetException.
                            if (receivUi.cmd == CmdRxCodes.SEND_FIRMWARE)
                            {
                                status = ProcCodes.ERR;
                                try
                                {
                                    string path = Convert.ToString(receivUi.data);
                                    if (CheckFirmwareExtension(path))
                                    {
                                        if (devValbeza.Update(path) == ptrUtils.ReturnCodes.CYRET_SUCCESS)
                                        {
                                            status = ProcCodes.OK;
                                        }
                                    }
                                }
                                catch (Exception exc)
                                {
                                    _exception = exc;
                                }
                            }
                            // Only SEND_FIRMWARE produces a VALBEZA_PROCESS answer here.
                            if (status != ProcCodes.BUSY)
                            {
                                NotifierProcess(status, receivUi.cmd, "");
                            }
                        }
                        else
                        {
                            // With no command queued, a firmware job left by the normal-mode
                            // handler is queued again, as PROCESSING, so the branch above flashes
                            // it on the next pass. If more than TIMEOUT_UPGRADE has passed since
                            // UPGRADE mode was set, the job is dropped and nothing is flashed.
                            if (_firmProc.active)
                            {
                                // Example: UPGRADE accepted at t = 0 and boot mode seen at 8 s, so
                                // flashing starts; boot mode first seen at 25 s means the job is
                                // discarded.
                                if ((DateTime.Now - _firmProc.time).TotalMilliseconds < TIMEOUT_UPGRADE)
                                {
                                    receivUi.status = ProcCodes.PROCESSING;
                                    receivUi.cmd = CmdRxCodes.SEND_FIRMWARE;
                                    receivUi.data = _firmProc.namefile;
                                }
                                _firmProc.active = false;
                            }
                        }
                    }
                    else
                    {
                        // Timeout handling for a pending command in normal mode. The stopwatch is
                        // started here if it is not running, so a command queued while the state
                        // machine was busy still gets a limit.
                        if (receivUi.status != ProcCodes.OK)
                        {
                            // Past 5 s the command is ended with ERR and the slot is freed. This
                            // includes commands that waited because init_sts was not COMPLETE,
                            // such as during initialisation or after a FAIL.
                            if (receivUi.timeout.ElapsedMilliseconds > TIMEOUT_PROCESS)
                            {
                                receivUi.timeout.Stop();
                                NotifierProcess(ProcCodes.ERR, receivUi.cmd, "");
                            }
                            else
                            {
                                // Restarting only a stopped stopwatch keeps the time already
                                // counted since ProcessCmd queued the command.
                                if (!receivUi.timeout.IsRunning)
                                {
                                    receivUi.timeout.Reset();
                                    receivUi.timeout.Start();
                                }
                                status = ProcCodes.BUSY;
                                // RESET_DEVICE is answered here and not in the COMPLETE branch.
                                // The state is set to REINITIALIZE, so the default branch of the
                                // switch below resets and reinitialises the unit in this same
                                // pass.
                                if (receivUi.cmd == CmdRxCodes.RESET_DEVICE)
                                {
                                    if (!devValbeza.mode_boot)
                                    {
                                        iValbeza.init_sts = InitializeCodes.REINITIALIZE;
                                        status = ProcCodes.OK;
                                    }
                                }
                                if (status != ProcCodes.BUSY)
                                {
                                    NotifierProcess(status, receivUi.cmd, "");
                                }
                            }
                        }
                        // One step of the state machine per pass. INITIALIZE runs the whole
                        // initialise sequence within one pass, while COMPLETE either polls or
                        // handles one queued command.
                        switch (iValbeza.init_sts)
                        {
                            // Initialise sequence. Order matters. Identification must pass (model
                            // and version check) before anything else is asked. Access, status,
                            // mode, RTC and memory are required: each failure ends the pass as
                            // FAIL. iValbeza.error_code records the step reached, and FAIL reports it
                            // to the UI as the error code.
                            case InitializeCodes.INITIALIZE:
                                // Counts initialisation attempts since the last success. The
                                // default branch throws once it exceeds 3, so a unit gets four
                                // tries: attempt 4 fails, and the next default pass sees 4 and
                                // ends the worker.
                                cnt_beginInit++;
                                iValbeza.init_sts_prev = iValbeza.init_sts;
                                _firmProc.active = false;
                                paramUi.code = 0;
                                paramUi.cmd = CmdCodes.VALBEZA_INITIALIZATION;
                                paramUi.data = null;
                                paramUi.d_object = null;
                                paramUi.msg = "";
                                paramUi.status = ProcCodes.OK;
                                UiInvoke();
                                // error_code is set before each step, so a break leaves the FAIL
                                // branch with the step that failed.
                                iValbeza.error_code = ErrorCodes.GET_IDENTIF;
                                res = GetCmdIdentification();
                                if (res != ReturnCodes.OK)
                                {
                                    // A failed identification sends the worker to INCOMPATIBLE
                                    // when the model or versions are not supported, and to FAIL
                                    // for timeouts, format errors and other exchange failures.
                                    if (res == ReturnCodes.ERR_INCOMPATIBLE)
                                    {
                                        iValbeza.init_sts = InitializeCodes.INCOMPATIBLE;
                                    }
                                    else
                                    {
                                        iValbeza.init_sts = InitializeCodes.FAIL;
                                    }
                                    break;
                                }
                                iValbeza.error_code = ErrorCodes.GET_ACCESS;
                                res = GetCmdAccess();
                                if (res != ReturnCodes.OK)
                                {
                                    iValbeza.init_sts = InitializeCodes.FAIL;
                                    break;
                                }
                                iValbeza.error_code = ErrorCodes.GET_STATUS;
                                res = GetCmdStatus();
                                if (res != ReturnCodes.OK)
                                {
                                    iValbeza.init_sts = InitializeCodes.FAIL;
                                    break;
                                }
                                iValbeza.error_code = ErrorCodes.GET_MODE;
                                res = GetCmdMode();
                                if (res != ReturnCodes.OK)
                                {
                                    iValbeza.init_sts = InitializeCodes.FAIL;
                                    break;
                                }
                                // A unit found outside NORMAL mode, such as test or upgrade, is
                                // asked back to NORMAL. The reply is not checked, and
                                // iValbeza.mode keeps whatever the unit echoed.
                                if (iValbeza.mode != valbezaDef.ModeCodes.NORMAL)
                                {
                                    SetCmdMode(valbezaDef.ModeCodes.NORMAL);
                                }

                                // On failure the general info is replaced by an empty valbezaBInfo
                                // and the sequence continues with the configuration read.
                                iValbeza.error_code = ErrorCodes.GET_BINFO;
                                res = GetCmdBInfoGral();
                                if (res != ReturnCodes.OK)
                                {
                                    iValbeza.binfo = new valbezaBInfo();
                                    iValbeza.init_sts = InitializeCodes.FAIL;
                                }

                                // The configuration read is optional. If it fails, the device copy
                                // becomes the model's default layout and initialisation goes on.
                                iValbeza.error_code = ErrorCodes.GET_BCONFIG;
                                res = GetCmdBConfig();
                                if (res != ReturnCodes.OK)
                                {
                                    iValbeza.bcfg_dev = new valbezaBConfig(_model);
                                }

                                iValbeza.error_code = ErrorCodes.GET_RTC;
                                res = GetCmdRTC();
                                if (res != ReturnCodes.OK)
                                {
                                    iValbeza.init_sts = InitializeCodes.FAIL;
                                    break;
                                }
                                iValbeza.error_code = ErrorCodes.GET_STS_MEMORY;
                                res = GetCmdMemoryStatus();
                                if (res != ReturnCodes.OK)
                                {
                                    iValbeza.init_sts = InitializeCodes.FAIL;
                                    break;
                                }
                                // The file list and function codes exist only outside
                                // TALDAVO_MOTO_DRIVER. Both results are ignored, so a failure
                                // leaves files or lst_functions null without stopping
                                // initialisation.
                                if (_model != valbezaDevice.DevCodes.TALDAVO_MOTO_DRIVER)
                                {
                                    iValbeza.error_code = ErrorCodes.GET_FILES_LIST;
                                    res = GetCmdListFiles();
                                    res = GetCmdCode();
                                }
                                // Credentials set earlier through AUTHENTICATE are replayed when
                                // the unit reports a different user. The access data are then read
                                // back; both results are ignored.
                                if (iValbeza.user.username != "" && iValbeza.user.username != iValbeza.ident.username)
                                {
                                    SetCmdAccess();
                                    GetCmdAccess();
                                }

                                // Model-specific reads: generator settings on TALDAVO_BT, multigen
                                // configuration on TALDAVO_MOTO_DRIVER, and calibration value 0 on
                                // TALDAVO_NG. None of them can fail the sequence.
                                if (_model == valbezaDevice.DevCodes.TALDAVO_BT)
                                {
                                    res = GetCmdGenSignal();
                                }
                                else if (_model == valbezaDevice.DevCodes.TALDAVO_MOTO_DRIVER)
                                {
                                    res = GetCmdConfigMultiGen();
                                }
                                if (_model == valbezaDevice.DevCodes.TALDAVO_NG)
                                {
                                    GetCmdCalib(0);
                                }


                                // A completed initialisation resets the failure count used by the
                                // detection timer.
                                _count_fail_devdetect = 0;

                                iValbeza.error_code = ErrorCodes.NONE;
                                // code 1 on VALBEZA_INITIALIZATION marks the end of the sequence.
                                // It is followed by VALBEZA_GET_CONFIG_DEV,
                                // VALBEZA_UPDATE_LIST_FILES and VALBEZA_CHANGE_MODE, so the UI
                                // refreshes the configuration, file list and mode in one go.
                                paramUi.code = 1;
                                paramUi.cmd = CmdCodes.VALBEZA_INITIALIZATION;
                                paramUi.msg = "";
                                paramUi.status = ProcCodes.OK;
                                UiInvoke();
                                iValbeza.init_sts = InitializeCodes.COMPLETE;
                                // The state is COMPLETE before these events are sent, so UI code
                                // reacting to them already sees dev_init as COMPLETE.
                                paramUi.code = 0;
                                paramUi.cmd = CmdCodes.VALBEZA_GET_CONFIG_DEV;
                                UiInvoke();
                                paramUi.code = 0;
                                paramUi.cmd = CmdCodes.VALBEZA_UPDATE_LIST_FILES;
                                UiInvoke();
                                paramUi.code = 0;
                                paramUi.cmd = CmdCodes.VALBEZA_CHANGE_MODE;
                                UiInvoke();
                                cnt_beginInit = 0;

                                // Polling restarts with the clock read and no counted errors.
                                // t_out keeps its last value rather than going back to 100.
                                _autoread.type = (int)TypeAutoRead.RTC;
                                _autoread.n_req = 0;
                                _autoread.n_err = 0;

                                break;
                            // The unsupported unit is reported once as VALBEZA_ERROR with the enum
                            // name as message. The worker then idles in this state until a new
                            // detection.
                            case InitializeCodes.INCOMPATIBLE:
                                if (iValbeza.init_sts_prev != iValbeza.init_sts)
                                {
                                    paramUi.cmd = CmdCodes.VALBEZA_ERROR;
                                    paramUi.data = null;
                                    paramUi.d_object = null;
                                    paramUi.msg = InitializeCodes.INCOMPATIBLE.ToString();
                                    paramUi.status = ProcCodes.ERR;
                                    UiInvoke();
                                }
                                iValbeza.init_sts_prev = iValbeza.init_sts;
                                cnt_beginInit = 0;
                                break;
                            // Initialised and idle. If the slot is free, one periodic read is due
                            // or skipped; otherwise the queued command is executed.
                            case InitializeCodes.COMPLETE:
                                iValbeza.init_sts_prev = iValbeza.init_sts;
                                if (receivUi.status == ProcCodes.OK)
                                {
                                    // DateTime ticks are 100 ns, so dividing by 10000 gives
                                    // milliseconds.
                                    Int64 time_ms = DateTime.Now.Ticks / 10000;
                                    // CAN-bus monitoring on protocol 3.02 or later replaces both
                                    // timed reads. Channel Z00 is read on every pass with no
                                    // due-time gate, and each success clears the error count.
                                    if (_cnfdll.monitor_canbus && iValbeza.ident.n_protocol >= 3.02f)
                                    {
                                        if (GetCmdValueCH("Z00") == ReturnCodes.OK)
                                        {
                                            _autoread.n_err = 0;
                                        }
                                        else
                                        {
                                            _autoread.n_err++;
                                        }
                                    }
                                    else if (time_ms >= _timems_rtc)
                                    {
                                        // The next clock read is due 1000 ms from now, whether or
                                        // not this read succeeds.
                                        _timems_rtc = time_ms + 1000;

                                        switch (_autoread.type)
                                        {
                                            default:
                                            case (int)TypeAutoRead.RTC:
                                                {
                                                    paramUi.code = 0;
                                                    paramUi.data = null;
                                                    paramUi.d_object = null; 
                                                    paramUi.msg = "";
                                                    paramUi.status = ProcCodes.OK;
                                                    valbezaDef.ModeCodes mode_aux = iValbeza.mode;
                                                    if (GetCmdMode() == ReturnCodes.OK && mode_aux != iValbeza.mode)
                                                    {
                                                        paramUi.cmd = CmdCodes.VALBEZA_CHANGE_MODE;
                                                        UiInvoke();
                                                    }
                                                    if (GetCmdRTC() == ReturnCodes.OK)
                                                    {
                                                        _autoread.n_err = 0;
                                                        paramUi.cmd = CmdCodes.VALBEZA_RTC;
                                                        UiInvoke();
                                                    }
                                                    else
                                                    {
                                                        _autoread.n_err++;
                                                    }
                                                }
                                                break;
                                        }
                                    }
                                    else if (time_ms >= _timems_read_ch)
                                    {
                                        _timems_read_ch = time_ms + _autoread.t_out;
                                        if (GetCmdValueCHs() == ReturnCodes.OK)
                                        {
                                            _autoread.n_err = 0;
                                            paramUi.code = 0;
                                            paramUi.cmd = CmdCodes.VALBEZA_READ_CHANNELS;
                                            paramUi.data = null; 
                                            paramUi.d_object = null;
                                            paramUi.msg = "";
                                            paramUi.status = ProcCodes.OK;
                                            UiInvoke();
                                        }
                                        else
                                        {
                                            _autoread.n_err++;
                                        }
                                    }

                                    // Too many consecutive polling failures, in any of the three
                                    // reads, end the session as FAIL. The limit depends on the
                                    // period in force, as TIMEOUT_REQ_AUTO_READ shows.
                                    if (_autoread.n_err >= (TIMEOUT_REQ_AUTO_READ / _autoread.t_out))
                                    {
                                        iValbeza.init_sts = InitializeCodes.FAIL;
                                    }
                                    else
                                    {
                                        try
                                        {
                                            // Load-based pacing: at 80 % processor time or more
                                            // the period grows by 5 ms, up to 200, and below that
                                            // it shrinks by 5 ms, down to 5. Example: t_out 100
                                            // with three busy polls becomes 115. The first value a
                                            // new PerformanceCounter returns is 0, so the first
                                            // poll shortens the period.
                                            if (cpuCounter.NextValue() >= 80)
                                            {
                                                if (_autoread.t_out < TIMEOUT_AUTO_READ_MAX)
                                                {
                                                    _autoread.t_out += TIMEOUT_AUTO_READ_STEP;
                                                }
                                            }
                                            else if (_autoread.t_out > TIMEOUT_AUTO_READ_MIN)
                                            {
                                                _autoread.t_out -= TIMEOUT_AUTO_READ_STEP;
                                            }
                                        }
                                        catch
                                        {
                                            // When the counter is missing or fails, the period
                                            // goes back to the 100 ms default.
                                            _autoread.t_out = TIMEOUT_AUTO_READ_INIT;
                                        }
                                    }
                                }
                                else
                                {
                                    // Queued-command dispatch. status starts as BUSY, and only
                                    // cases that finish set a final value. A code with no case
                                    // here therefore gets no answer from this switch and is ended
                                    // by the timeout check after 5 s. msg carries a file name or
                                    // an error text to the UI.
                                    status = ProcCodes.BUSY;
                                    msg = "";
                                    switch (receivUi.cmd)
                                    {
                                        // First half of a firmware update, done in normal mode.
                                        case CmdRxCodes.SEND_FIRMWARE:
                                            // A job already marked PROCESSING is left alone here
                                            // and gets no answer from this pass.
                                            if (receivUi.status == ProcCodes.PROCESSING)
                                                break;
                                            try
                                            {
                                                string path_fw = Convert.ToString(receivUi.data);
                                                res = ReturnCodes.ERR_INVALID_FILE;
                                                // The file extension must match the model (and, for
                                                // TALDAVO_NG, the hardware version) before the unit
                                                // is asked to enter UPGRADE mode. A wrong file never
                                                // changes the unit's mode.
                                                if (CheckFirmwareExtension(path_fw))
                                                    res = SetCmdMode(valbezaDef.ModeCodes.UPGRADE);
                                                // Once the unit has accepted UPGRADE mode, the job
                                                // is remembered with the current time. The boot-mode
                                                // branch then starts the transfer if boot mode
                                                // appears within TIMEOUT_UPGRADE. The OK answered
                                                // here covers only the mode change.
                                                if (res == ReturnCodes.OK)
                                                {
                                                    status = ProcCodes.OK;
                                                    receivUi.status = ProcCodes.PROCESSING;
                                                    _firmProc.active = true;
                                                    _firmProc.time = DateTime.Now;
                                                    _firmProc.namefile = path_fw;
                                                }
                                                else if (res == ReturnCodes.ERR_NO_ACCESS)
                                                {
                                                    status = ProcCodes.DENY_ACCESS;
                                                }
                                                else
                                                {
                                                    status = ProcCodes.ERR;
                                                }
                                            }
                                            catch (Exception exc)
                                            {
                                                _exception = exc;
                                                status = ProcCodes.ERR;
                                            }
                                            break;
                                        // data must be a userTaldavo. It is stored in
                                        // iValbeza.user before the login is tried, so even refused
                                        // credentials stay there and are replayed by the next
                                        // initialisation when the unit reports another user.
                                        case CmdRxCodes.AUTHENTICATE:
                                            try
                                            {
                                                userTaldavo udata = (userTaldavo)receivUi.data;
                                                iValbeza.user = udata;
                                                res = SetCmdAccess();
                                                if (res == ReturnCodes.OK)
                                                {
                                                    status = ProcCodes.OK;
                                                }
                                                else if (res == ReturnCodes.ERR_NO_ACCESS)
                                                {
                                                    status = ProcCodes.DENY_ACCESS;
                                                }
                                                else
                                                {
                                                    status = ProcCodes.ERR;
                                                }
                                                // The user and access level are read back in any
                                                // outcome, so ident shows who is logged in after the
                                                // attempt.
                                                GetCmdAccess();
                                            }
                                            catch (Exception exc)
                                            {
                                                _exception = exc;
                                                status = ProcCodes.ERR;
                                            }
                                            break;
                                        // The unit's clock is set to the PC's local time at the
                                        // moment the command is handled. data is ignored.
                                        case CmdRxCodes.SET_RTC:
                                            res = SetCmdRTC(DateTime.Now);
                                            if (res == ReturnCodes.OK)
                                            {
                                                status = ProcCodes.OK;
                                            }
                                            else if (res == ReturnCodes.ERR_NO_ACCESS)
                                            {
                                                status = ProcCodes.DENY_ACCESS;
                                            }
                                            else
                                            {
                                                status = ProcCodes.ERR;
                                            }
                                            break;
                                        // Asks the unit to apply its default configuration. The
                                        // cached configurations are not reread here.
                                        case CmdRxCodes.SET_DEV_DEFAULT_CONFIG:
                                            res = SetCmdDefault();
                                            if (res == ReturnCodes.OK)
                                            {
                                                status = ProcCodes.OK;
                                            }
                                            else if (res == ReturnCodes.ERR_NO_ACCESS)
                                            {
                                                status = ProcCodes.DENY_ACCESS;
                                            }
                                            else
                                            {
                                                status = ProcCodes.ERR;
                                            }
                                            break;
                                        // data must be a string of exactly 8 characters. Another
                                        // length is refused with a fixed message text, and a
                                        // non-string fails the cast, is kept for GetException and
                                        // is answered with ERR.
                                        case CmdRxCodes.SET_SERIAL:
                                            status = ProcCodes.ERR;
                                            try
                                            {
                                                string serie = (string)receivUi.data;
                                                // The break leaves the switch with status ERR,
                                                // skipping the write.
                                                if (serie.Length != 8)
                                                {
                                                    msg = "Tamaño inválido";
                                                    break;
                                                }
                                                res = SetCmdSerial(serie);
                                                if (res == ReturnCodes.OK)
                                                {
                                                    status = ProcCodes.OK;
                                                }
                                                else if (res == ReturnCodes.ERR_NO_ACCESS)
                                                {
                                                    status = ProcCodes.DENY_ACCESS;
                                                }
                                                else
                                                {
                                                    status = ProcCodes.ERR;
                                                }
                                            }
                                            catch (Exception exc)
                                            {
                                                _exception = exc;
                                            }
                                            break;
                                        // Same rules as SET_SERIAL: an 8-character string, written
                                        // by SetCmdPlaca in a 9-byte field.
                                        case CmdRxCodes.SET_NPLACA:
                                            status = ProcCodes.ERR;
                                            try
                                            {
                                                string nplaca = (string)receivUi.data;
                                                if (nplaca.Length != 8)
                                                {
                                                    msg = "Tamaño inválido";
                                                    break;
                                                }
                                                res = SetCmdPlaca(nplaca);
                                                if (res == ReturnCodes.OK)
                                                {
                                                    status = ProcCodes.OK;
                                                }
                                                else if (res == ReturnCodes.ERR_NO_ACCESS)
                                                {
                                                    status = ProcCodes.DENY_ACCESS;
                                                }
                                                else
                                                {
                                                    status = ProcCodes.ERR;
                                                }
                                            }
                                            catch (Exception exc)
                                            {
                                                _exception = exc;
                                            }
                                            break;
                                        // Only TALDAVO_NG units accept a calibration write. data
                                        // must be a boxed byte, and any other model gets ERR.
                                        case CmdRxCodes.SET_CALIB:
                                            status = ProcCodes.ERR;
                                            if (_model == valbezaDevice.DevCodes.TALDAVO_NG)
                                            {
                                                byte calib = (byte)receivUi.data;
                                                res = SetCmdCalib(calib);
                                                if (res == ReturnCodes.OK)
                                                {
                                                    status = ProcCodes.OK;
                                                }
                                                else if (res == ReturnCodes.ERR_NO_ACCESS)
                                                {
                                                    status = ProcCodes.DENY_ACCESS;
                                                }
                                                else
                                                {
                                                    status = ProcCodes.ERR;
                                                }
                                            }
                                            break;
                                        // data is a boxed byte used as a selector. Only selector 0
                                        // stores the reply in calib.adc.
                                        case CmdRxCodes.GET_CALIB:
                                            status = ProcCodes.ERR;
                                            if (_model == valbezaDevice.DevCodes.TALDAVO_NG)
                                            {
                                                byte calib = (byte)receivUi.data;
                                                res = GetCmdCalib(calib);
                                                if (res == ReturnCodes.OK)
                                                {
                                                    status = ProcCodes.OK;
                                                }
                                                else if (res == ReturnCodes.ERR_NO_ACCESS)
                                                {
                                                    status = ProcCodes.DENY_ACCESS;
                                                }
                                                else
                                                {
                                                    status = ProcCodes.ERR;
                                                }
                                            }
                                            break;
                                        // data must be a boxed UInt32, sent as one 4-byte field.
                                        // TALDAVO_MOTO_DRIVER units get ERR.
                                        case CmdRxCodes.SET_CODE:
                                            status = ProcCodes.ERR;
                                            if (_model != valbezaDevice.DevCodes.TALDAVO_MOTO_DRIVER)
                                            {
                                                try
                                                {
                                                    UInt32 code = (UInt32)receivUi.data;
                                                    res = SetCmdCode(code);
                                                    if (res == ReturnCodes.OK)
                                                    {
                                                        status = ProcCodes.OK;
                                                    }
                                                    else if (res == ReturnCodes.ERR_NO_ACCESS)
                                                    {
                                                        status = ProcCodes.DENY_ACCESS;
                                                    }
                                                    else
                                                    {
                                                        status = ProcCodes.ERR;
                                                    }
                                                }
                                                catch (Exception exc)
                                                {
                                                    _exception = exc;
                                                }
                                            }
                                            break;
                                        case CmdRxCodes.SEND_CONFIG:
                                            // The shift-VALBEZA model with firmware below 3.1 does not
                                            // accept configuration writes from here.
                                            if (iValbeza.ident.model == valbezaDevice.NAME_MODEL_TALDAVO_SHIFT_VALBEZA && iValbeza.ident.n_firmware < 3.1f)
                                            {
                                                status = ProcCodes.ERR;
                                                break;
                                            }
                                            // Sends the editable bconfig, not the device copy. The
                                            // device copy is refreshed only by a later GET_CONFIG.
                                            res = SetCmdBConfig();
                                            if (res == ReturnCodes.OK)
                                            {
                                                status = ProcCodes.OK;
                                            }
                                            else if (res == ReturnCodes.ERR_NO_ACCESS)
                                            {
                                                status = ProcCodes.DENY_ACCESS;
                                            }
                                            else
                                            {
                                                status = ProcCodes.ERR;
                                            }
                                            break;
                                        // data is the path of an encrypted configuration file.
                                        // Login with its embedded credentials and restoring the
                                        // previous login both happen in SetCmdEncryptedBConfig.
                                        case CmdRxCodes.SEND_FILE_ENCRYPTED_CONFIG:
                                            status = ProcCodes.ERR;
                                            try
                                            {
                                                string path = (string)receivUi.data;
                                                res = SetCmdEncryptedBConfig(path);
                                                if (res == ReturnCodes.OK)
                                                {
                                                    status = ProcCodes.OK;
                                                }
                                                else if (res == ReturnCodes.ERR_NO_ACCESS)
                                                {
                                                    status = ProcCodes.DENY_ACCESS;
                                                }
                                                else
                                                {
                                                    status = ProcCodes.ERR;
                                                }
                                            }
                                            catch (Exception exc)
                                            {
                                                _exception = exc;
                                            }
                                            break;
                                        // data is the path of an encrypted file whose embedded
                                        // credentials authorise deleting all recordings.
                                        case CmdRxCodes.DEL_ALL_FILES_ENCRYPTED:
                                            status = ProcCodes.ERR;
                                            try
                                            {
                                                string filename = (string)receivUi.data;
                                                res = SetCmdDelAllFilesAuth(filename);
                                                if (res == ReturnCodes.OK)
                                                {
                                                    status = ProcCodes.OK;
                                                }
                                                else if (res == ReturnCodes.ERR_NO_ACCESS)
                                                {
                                                    status = ProcCodes.DENY_ACCESS;
                                                }
                                                else
                                                {
                                                    status = ProcCodes.ERR;
                                                }
                                            }
                                            catch (Exception exc)
                                            {
                                                _exception = exc;
                                            }
                                            // The file list is reread and
                                            // VALBEZA_UPDATE_LIST_FILES is sent in every outcome.
                                            // Only code, cmd and status are set, so the other
                                            // event fields keep their previous values.
                                            GetCmdListFiles();
                                            paramUi.code = 0;
                                            paramUi.cmd = CmdCodes.VALBEZA_UPDATE_LIST_FILES;
                                            paramUi.status = ProcCodes.OK;
                                            UiInvoke();
                                            break;
                                        // Multigen upload on TALDAVO_MOTO_DRIVER: configuration
                                        // first, then the session item SESION of the general info
                                        // is set to the configuration name and written, then the
                                        // device copy is reread, and last the sample data is sent
                                        // with progress events. The results of the info write and
                                        // the reread are ignored.
                                        case CmdRxCodes.SEND_MULTIGEN:
                                            status = ProcCodes.ERR;
                                            if (_model == valbezaDevice.DevCodes.TALDAVO_MOTO_DRIVER)
                                            {
                                                // Cleared before starting so a cancel from an
                                                // earlier transfer does not stop this one.
                                                _cancel_down_up = false;
                                                res = SetCmdConfigMultiGen();
                                                if (res == ReturnCodes.OK)
                                                {
                                                    // The session name comes from the editable mgen that
                                                    // was just sent.
                                                    iValbeza.binfo.SetValueByID("SESION", iValbeza.mgen.name_config_full);
                                                    SetCmdBInfoGral();
                                                    GetCmdConfigMultiGen();
                                                    res = SetCmdDataMultiGen();
                                                    if (res == ReturnCodes.OK)
                                                    {
                                                        // Memory status is refreshed after a successful data
                                                        // upload, since the data takes room on the unit.
                                                        GetCmdMemoryStatus();
                                                        status = ProcCodes.OK;
                                                        break;
                                                    }
                                                }

                                                // A cancelled upload also tells the unit to cancel.
                                                // Its status stays ERR.
                                                if (res == ReturnCodes.ERR_NO_ACCESS)
                                                {
                                                    status = ProcCodes.DENY_ACCESS;
                                                }
                                                else if (res == ReturnCodes.ERR_CANCEL)
                                                {
                                                    SetCmdCancel();
                                                }
                                            }
                                            break;
                                        // Multigen download: configuration, then data, both into
                                        // mgen_dev. Only after both succeed does the editable mgen
                                        // become a clone of it.
                                        case CmdRxCodes.GET_MULTIGEN:
                                            status = ProcCodes.ERR;
                                            if (_model == valbezaDevice.DevCodes.TALDAVO_MOTO_DRIVER)
                                            {
                                                _cancel_down_up = false;
                                                res = GetCmdConfigMultiGen();
                                                if (res == ReturnCodes.OK)
                                                {
                                                    res = GetCmdDataMultiGen();
                                                    if (res == ReturnCodes.OK)
                                                    {
                                                        iValbeza.mgen = (valbezaMultiGen)iValbeza.mgen_dev.Clone();
                                                        status = ProcCodes.OK;
                                                        break;
                                                    }
                                                }

                                                if (res == ReturnCodes.ERR_NO_ACCESS)
                                                {
                                                    status = ProcCodes.DENY_ACCESS;
                                                }
                                                else if (res == ReturnCodes.ERR_CANCEL)
                                                {
                                                    SetCmdCancel();
                                                }
                                            }
                                            break;
                                        // TALDAVO_BT only. After a successful write, the session
                                        // item is set to the generator configuration name and
                                        // written, and the generator settings are read back into
                                        // gsig_dev; both of these results are ignored.
                                        case CmdRxCodes.SEND_GEN_SIGNAL:
                                            status = ProcCodes.ERR;
                                            if (_model == valbezaDevice.DevCodes.TALDAVO_BT)
                                            {
                                                res = SetCmdGenSignal();
                                                if (res == ReturnCodes.OK)
                                                {
                                                    status = ProcCodes.OK;
                                                    iValbeza.binfo.SetValueByID("SESION", iValbeza.gsignal.name_config_full);
                                                    SetCmdBInfoGral();
                                                    GetCmdGenSignal();
                                                }
                                                else if (res == ReturnCodes.ERR_NO_ACCESS)
                                                {
                                                    status = ProcCodes.DENY_ACCESS;
                                                }
                                            }
                                            break;
                                        // TALDAVO_BT only. A successful read replaces the editable
                                        // gsignal with a clone of the device copy.
                                        case CmdRxCodes.GET_GEN_SIGNAL:
                                            if (_model != valbezaDevice.DevCodes.TALDAVO_BT)
                                            {
                                                status = ProcCodes.ERR;
                                                break;
                                            }
                                            res = GetCmdGenSignal();
                                            if (res == ReturnCodes.OK)
                                            {
                                                iValbeza.gsignal = (valbezaGenSignal)iValbeza.gsig_dev.Clone();
                                                status = ProcCodes.OK;
                                            }
                                            else if (res == ReturnCodes.ERR_NO_ACCESS)
                                            {
                                                status = ProcCodes.DENY_ACCESS;
                                            }
                                            else
                                            {
                                                status = ProcCodes.ERR;
                                            }
                                            break;
                                        case CmdRxCodes.GET_CONFIG:
                                            res = GetCmdBConfig();
                                            if (res == ReturnCodes.OK)
                                            {
                                                // The editable configuration becomes a clone of the
                                                // one just read. VALBEZA_GET_CONFIG_DEV is sent in both
                                                // outcomes so the UI refreshes from the device copy.
                                                iValbeza.bconfig = (valbezaBConfig)iValbeza.bcfg_dev.Clone();
                                                paramUi.code = 0;
                                                paramUi.cmd = CmdCodes.VALBEZA_CHANGE_CONFIG;
                                                paramUi.data = null;
                                                paramUi.d_object = null;
                                                paramUi.msg = "";
                                                paramUi.status = ProcCodes.OK;
                                                UiInvoke();
                                                status = ProcCodes.OK;
                                            }
                                            else
                                            {
                                                status = ProcCodes.ERR;
                                            }
                                            paramUi.code = 0;
                                            paramUi.cmd = CmdCodes.VALBEZA_GET_CONFIG_DEV;
                                            paramUi.data = null;
                                            paramUi.d_object = null;
                                            paramUi.msg = "";
                                            paramUi.status = ProcCodes.OK;
                                            UiInvoke();
                                            break;
                                        // Writes the editable general info in chunks through
                                        // SetCmdBInfoGral.
                                        case CmdRxCodes.SEND_INFO_GRAL:
                                            res = SetCmdBInfoGral();
                                            if (res == ReturnCodes.OK)
                                            {
                                                status = ProcCodes.OK;
                                            }
                                            else if (res == ReturnCodes.ERR_NO_ACCESS)
                                            {
                                                status = ProcCodes.DENY_ACCESS;
                                            }
                                            else
                                            {
                                                status = ProcCodes.ERR;
                                            }
                                            break;
                                        // Rereads the general info into binfo, which also
                                        // refreshes binfo_adq.
                                        case CmdRxCodes.GET_INFO_GRAL:
                                            res = GetCmdBInfoGral();
                                            if (res == ReturnCodes.OK)
                                            {
                                                status = ProcCodes.OK;
                                            }
                                            else
                                            {
                                                status = ProcCodes.ERR;
                                            }
                                            break;

                                        // data must be a valbezaBConfig.ChMonitorValue. Its id and
                                        // value are written through SetCmdValueCH, which refuses
                                        // unknown or non-writable channels with ERR.
                                        case CmdRxCodes.SET_CH_VALUE:
                                            status = ProcCodes.ERR;
                                            try
                                            {
                                                valbezaBConfig.ChMonitorValue chvalue = (valbezaBConfig.ChMonitorValue)receivUi.data;
                                                res = SetCmdValueCH(chvalue.id, chvalue.value);
                                                if (res == ReturnCodes.OK)
                                                {
                                                    status = ProcCodes.OK;
                                                }
                                                else if (res == ReturnCodes.ERR_NO_ACCESS)
                                                {
                                                    status = ProcCodes.DENY_ACCESS;
                                                }
                                                else
                                                {
                                                    status = ProcCodes.ERR;
                                                }
                                            }
                                            catch (Exception exc)
                                            {
                                                _exception = exc;
                                            }
                                            break;

                                        // One list entry is written per pass. While entries remain
                                        // and the last write succeeded, status stays BUSY, so no
                                        // answer is sent and the command stays queued for the next
                                        // pass. Example with 3 entries: passes one and two are
                                        // BUSY, and pass three answers with the final result. A
                                        // failed write answers at once and drops the rest.
                                        case CmdRxCodes.SET_CH_VALUE_LIST:
                                            status = ProcCodes.ERR;
                                            try
                                            {
                                                // The stopwatch is not restarted between entries, so
                                                // the 5 s limit covers the whole list.
                                                valbezaBConfig.ChMonitorValue chval = _ch_value_list.data[_ch_value_list.off];
                                                res = SetCmdValueCH(chval.id, chval.value);
                                                if (res == ReturnCodes.OK)
                                                {
                                                    status = ProcCodes.OK;
                                                }
                                                else if (res == ReturnCodes.ERR_NO_ACCESS)
                                                {
                                                    status = ProcCodes.DENY_ACCESS;
                                                }
                                                else
                                                {
                                                    status = ProcCodes.ERR;
                                                }
                                                _ch_value_list.off++;
                                                if (_ch_value_list.off < _ch_value_list.data.Length)
                                                {
                                                    if (status == ProcCodes.OK)
                                                    {
                                                        status = ProcCodes.BUSY;
                                                    }
                                                }
                                            }
                                            catch (Exception exc)
                                            {
                                                _exception = exc;
                                            }
                                            break;
                                        // data must be a boxed float, written to channel M00.
                                        // SetCmdValueCH lets M00 through even when it is not
                                        // marked for monitoring.
                                        case CmdRxCodes.VIN_CALIB:
                                            status = ProcCodes.ERR;
                                            try
                                            {
                                                valbezaBConfig.ChMonitorValue cvin = new valbezaBConfig.ChMonitorValue();
                                                cvin.id = "M00";
                                                cvin.value = (float)receivUi.data;
                                                res = SetCmdValueCH(cvin.id, cvin.value);
                                                if (res == ReturnCodes.OK)
                                                {
                                                    status = ProcCodes.OK;
                                                }
                                                else if (res == ReturnCodes.ERR_NO_ACCESS)
                                                {
                                                    status = ProcCodes.DENY_ACCESS;
                                                }
                                                else
                                                {
                                                    status = ProcCodes.ERR;
                                                }

                                            }
                                            catch (Exception exc)
                                            {
                                                _exception = exc;
                                            }
                                            break;
                                        // data must be a valbezaBConfig.ChBArrayValue whose data
                                        // text is Base64. A decoding error or a wrong type is
                                        // caught and answered with ERR.
                                        case CmdRxCodes.SEND_ADDASH:
                                            status = ProcCodes.ERR;
                                            try
                                            {
                                                valbezaBConfig.ChBArrayValue data = (valbezaBConfig.ChBArrayValue)receivUi.data;
                                                byte[] bdata = Convert.FromBase64String(data.data);
                                                // CODE (icon) data must be exactly 32 bytes. It is split
                                                // into 6 blocks of 8 bytes: 0xFE, the block index
                                                // 0..5, then 6 data bytes (the last block carries
                                                // only the remaining 2, since 5 * 6 + 2 = 32). The
                                                // unused bytes stay 0.
                                                if (data.type == valbezaBConfig.BArray_Type.CODE)
                                                {
                                                    if (bdata.Length != 32)
                                                        break;
                                                    byte[] bytes = new byte[6 * 8];
                                                    for (int i = 0; i < 6; i++)
                                                    {
                                                        bytes[(i * 8)] = 0xFE;
                                                        bytes[(i * 8) + 1] = (byte)i;
                                                        if (i == 5)
                                                        {
                                                            Array.Copy(bdata, i * 6, bytes, (i * 8) + 2, 2);
                                                        }
                                                        else
                                                        {
                                                            Array.Copy(bdata, i * 6, bytes, (i * 8) + 2, 6);
                                                        }
                                                    }
                                                    // The 48 prepared bytes go out as six 8-byte frames
                                                    // with a 300 ms pause after each, so this step takes
                                                    // about 1.8 s.
                                                    res = SetCmdValueBArrayCH(data.id, bytes);
                                                    if (res == ReturnCodes.OK)
                                                    {
                                                        status = ProcCodes.OK;
                                                    }
                                                    else if (res == ReturnCodes.ERR_NO_ACCESS)
                                                    {
                                                        status = ProcCodes.DENY_ACCESS;
                                                    }
                                                    else
                                                    {
                                                        status = ProcCodes.ERR;
                                                    }
                                                }
                                                else if (data.type == valbezaBConfig.BArray_Type.CONFIG)
                                                {
                                                    // CONFIG data must be a multiple of 8 bytes. It is
                                                    // framed by an 8-byte block before it, which holds
                                                    // the first two bytes of
                                                    // BitConverter.GetBytes(data.mask), and a fixed
                                                    // 8-byte block after it. Example: 24 bytes of data
                                                    // become 40 bytes, sent as 5 frames.
                                                    if ((bdata.Length % 8) != 0)
                                                        break;
                                                    byte[] bytes = new byte[bdata.Length + 16];
                                                    // BitConverter uses the machine's byte order, so the
                                                    // mask bytes are taken in that order.
                                                    byte[] hm_mask = BitConverter.GetBytes(data.mask);
                                                    byte[] block1 = new byte[] { 0xFA, 0x00, 0xA5, hm_mask[0], hm_mask[1], 0x00, 0x00, 0x00 };
                                                    byte[] block2 = new byte[] { 0xFA, 0x00, 0xBD, 0x00, 0x00, 0x00, 0x00, 0x00 };
                                                    Array.Copy(block1, 0, bytes, 0, block1.Length);
                                                    Array.Copy(bdata, 0, bytes, block1.Length, bdata.Length);
                                                    Array.Copy(block2, 0, bytes, block1.Length + bdata.Length, block2.Length);
                                                    res = SetCmdValueBArrayCH(data.id, bytes);
                                                    if (res == ReturnCodes.OK)
                                                    {
                                                        status = ProcCodes.OK;
                                                    }
                                                    else if (res == ReturnCodes.ERR_NO_ACCESS)
                                                    {
                                                        status = ProcCodes.DENY_ACCESS;
                                                    }
                                                    else
                                                    {
                                                        status = ProcCodes.ERR;
                                                    }
                                                }

                                            }
                                            catch (Exception exc)
                                            {
                                                _exception = exc;
                                            }
                                            break;
                                        // data is the path of a dashboard configuration file,
                                        // checked and sent by SetCmdConfigDash.
                                        case CmdRxCodes.SEND_CONFIG_ADDASH:
                                            status = ProcCodes.ERR;
                                            try
                                            {
                                                string path_dash = Convert.ToString(receivUi.data);
                                                res = SetCmdConfigDash(path_dash);
                                                if (res == ReturnCodes.OK)
                                                {
                                                    status = ProcCodes.OK;
                                                }
                                                else if (res == ReturnCodes.ERR_NO_ACCESS)
                                                {
                                                    status = ProcCodes.DENY_ACCESS;
                                                }
                                                else
                                                {
                                                    status = ProcCodes.ERR;
                                                }
                                            }
                                            catch (Exception exc)
                                            {
                                                _exception = exc;
                                            }
                                            break;
                                        // The list update event is sent even when the read failed,
                                        // in which case files has been cleared to null.
                                        case CmdRxCodes.GET_LIST_FILES:
                                            status = ProcCodes.ERR;
                                            if (_model != valbezaDevice.DevCodes.TALDAVO_MOTO_DRIVER)
                                            {
                                                res = GetCmdListFiles();
                                                if (res == ReturnCodes.OK)
                                                {
                                                    status = ProcCodes.OK;
                                                }
                                                paramUi.code = 0;
                                                paramUi.cmd = CmdCodes.VALBEZA_UPDATE_LIST_FILES;
                                                paramUi.status = ProcCodes.OK;
                                                UiInvoke();
                                            }
                                            break;
                                        // data must be a fileDownload naming a recording from the
                                        // last list. The finished file goes to path + name +
                                        // ".pla", and msg returns the name so the UI knows which
                                        // download ended.
                                        case CmdRxCodes.GET_FILE:
                                            status = ProcCodes.ERR;
                                            if (_model != valbezaDevice.DevCodes.TALDAVO_MOTO_DRIVER)
                                            {
                                                try
                                                {
                                                    fileDownload fdown = (fileDownload)receivUi.data;
                                                    // Cleared before starting so an earlier cancel does
                                                    // not end this download.
                                                    _cancel_down_up = false;
                                                    res = GetCmdFile(fdown, iValbeza.fileadq_dt);
                                                    if (res == ReturnCodes.OK)
                                                    {
                                                        status = ProcCodes.OK;
                                                    }
                                                    else if (res == ReturnCodes.ERR_NO_ACCESS)
                                                    {
                                                        status = ProcCodes.DENY_ACCESS;
                                                    }
                                                    else if (res == ReturnCodes.ERR_CANCEL)
                                                    {
                                                        SetCmdCancel();
                                                    }
                                                    // On ERR_CANCEL the unit is told to cancel too, and
                                                    // status stays ERR.
                                                    msg = fdown.name;
                                                }
                                                catch (Exception exc)
                                                {
                                                    _exception = exc;
                                                }
                                            }
                                            break;
                                        // Downloads the listed files one per pass, in list order.
                                        // After a successful file with more to go, the answer is
                                        // held back and the command stays queued. A failure or
                                        // cancel answers at once and skips the remaining files.
                                        case CmdRxCodes.GET_MULTIPLE_FILES:
                                            status = ProcCodes.ERR;
                                            if (_model != valbezaDevice.DevCodes.TALDAVO_MOTO_DRIVER)
                                            {
                                                try
                                                {
                                                    fileDownload fdown = _ch_files_list.files[_ch_files_list.off];
                                                    _cancel_down_up = false;
                                                    res = GetCmdFile(fdown, iValbeza.fileadq_dt);
                                                    if (res == ReturnCodes.OK)
                                                    {
                                                        status = ProcCodes.OK;
                                                    }
                                                    else if (res == ReturnCodes.ERR_NO_ACCESS)
                                                    {
                                                        status = ProcCodes.DENY_ACCESS;
                                                    }
                                                    else if (res == ReturnCodes.ERR_CANCEL)
                                                    {
                                                        SetCmdCancel();
                                                    }
                                                    _ch_files_list.off++;
                                                    if (_ch_files_list.off < _ch_files_list.files.Length)
                                                    {
                                                        if (res == ReturnCodes.OK)
                                                        {
                                                            status = ProcCodes.BUSY;
                                                            // Restarting the stopwatch after each file gives the
                                                            // 5 s check, which runs between passes, a fresh
                                                            // limit per file.
                                                            receivUi.timeout.Reset();
                                                            receivUi.timeout.Start();
                                                        }
                                                    }
                                                    msg = fdown.name;
                                                }
                                                catch (Exception exc)
                                                {
                                                    _exception = exc;
                                                }
                                            }
                                            break;

                                        // Deletes every recording, then rereads the list and
                                        // reports it whatever the result.
                                        case CmdRxCodes.DEL_ALL_FILES:
                                            status = ProcCodes.ERR;
                                            if (_model != valbezaDevice.DevCodes.TALDAVO_MOTO_DRIVER)
                                            {
                                                res = SetCmdFilesAllDel();
                                                if (res == ReturnCodes.OK)
                                                {
                                                    status = ProcCodes.OK;
                                                }
                                                else if (res == ReturnCodes.ERR_NO_ACCESS)
                                                {
                                                    status = ProcCodes.DENY_ACCESS;
                                                }
                                                GetCmdListFiles();
                                                paramUi.code = 0;
                                                paramUi.cmd = CmdCodes.VALBEZA_UPDATE_LIST_FILES;
                                                paramUi.status = ProcCodes.OK;
                                                UiInvoke();
                                            }
                                            break;
                                        // data must be a fileDownload. Every part of the named
                                        // recording is deleted, then the list is reread and
                                        // reported.
                                        case CmdRxCodes.DEL_FILE:
                                            status = ProcCodes.ERR;
                                            if (_model != valbezaDevice.DevCodes.TALDAVO_MOTO_DRIVER)
                                            {
                                                try
                                                {
                                                    fileDownload ifile = (fileDownload)receivUi.data;
                                                    res = SetCmdFileDel(ifile);
                                                    if (res == ReturnCodes.OK)
                                                    {
                                                        status = ProcCodes.OK;
                                                    }
                                                    else if (res == ReturnCodes.ERR_NO_ACCESS)
                                                    {
                                                        status = ProcCodes.DENY_ACCESS;
                                                    }
                                                    GetCmdListFiles();
                                                    paramUi.code = 0;
                                                    paramUi.cmd = CmdCodes.VALBEZA_UPDATE_LIST_FILES;
                                                    paramUi.status = ProcCodes.OK;
                                                    UiInvoke();
                                                    msg = ifile.name;
                                                }
                                                catch (Exception exc)
                                                {
                                                    _exception = exc;
                                                }
                                            }
                                            break;
                                        // Deletes the listed recordings one per pass, like
                                        // GET_MULTIPLE_FILES. The list is reread and reported only
                                        // after the last entry.
                                        case CmdRxCodes.DELETE_MULTIPLE_FILES:
                                            status = ProcCodes.ERR;
                                            if (_model != valbezaDevice.DevCodes.TALDAVO_MOTO_DRIVER)
                                            {
                                                try
                                                {
                                                    fileDownload ifile = _ch_files_list.files[_ch_files_list.off];
                                                    res = SetCmdFileDel(ifile);
                                                    if (res == ReturnCodes.OK)
                                                    {
                                                        status = ProcCodes.OK;
                                                    }
                                                    else if (res == ReturnCodes.ERR_NO_ACCESS)
                                                    {
                                                        status = ProcCodes.DENY_ACCESS;
                                                    }
                                                    _ch_files_list.off++;
                                                    if (_ch_files_list.off < _ch_files_list.files.Length)
                                                    {
                                                        if (res == ReturnCodes.OK)
                                                        {
                                                            status = ProcCodes.BUSY;
                                                            receivUi.timeout.Reset();
                                                            receivUi.timeout.Start();
                                                        }
                                                    }
                                                    else
                                                    {
                                                        GetCmdListFiles();
                                                        paramUi.code = 0;
                                                        paramUi.cmd = CmdCodes.VALBEZA_UPDATE_LIST_FILES;
                                                        paramUi.status = ProcCodes.OK;
                                                        UiInvoke();
                                                    }
                                                    msg = ifile.name;
                                                }
                                                catch (Exception exc)
                                                {
                                                    _exception = exc;
                                                }
                                            }
                                            break;
                                        // Reads the user table into lst_user. It is left null if
                                        // the read fails.
                                        case CmdRxCodes.GET_LIST_USERS:
                                            res = GetCmdListUser();
                                            if (res == ReturnCodes.OK)
                                            {
                                                status = ProcCodes.OK;
                                            }
                                            else if (res == ReturnCodes.ERR_NO_ACCESS)
                                            {
                                                status = ProcCodes.DENY_ACCESS;
                                            }
                                            else
                                            {
                                                status = ProcCodes.ERR;
                                            }
                                            break;
                                        // data must be a setUserTaldavo. The logged-in user and
                                        // access level are read back afterwards, since the change
                                        // may affect them.
                                        case CmdRxCodes.SET_USER:
                                            try
                                            {
                                                setUserTaldavo userinfo = (setUserTaldavo)receivUi.data;
                                                res = SetCmdUser(userinfo.num, userinfo.info);
                                                if (res == ReturnCodes.OK)
                                                {
                                                    status = ProcCodes.OK;
                                                }
                                                else if (res == ReturnCodes.ERR_NO_ACCESS)
                                                {
                                                    status = ProcCodes.DENY_ACCESS;
                                                }
                                                else
                                                {
                                                    status = ProcCodes.ERR;
                                                }
                                                GetCmdAccess();
                                            }
                                            catch (Exception exc)
                                            {
                                                _exception = exc;
                                            }
                                            break;
                                        // data must be a boxed bool: true asks for TEST mode,
                                        // false for NORMAL. VALBEZA_CHANGE_MODE is sent in every
                                        // outcome, because SetCmdMode stores the echoed mode even
                                        // when the unit refuses.
                                        case CmdRxCodes.SET_MODE_TESTING:
                                            status = ProcCodes.ERR;
                                            if (_model != valbezaDevice.DevCodes.TALDAVO_MOTO_DRIVER)
                                            {
                                                try
                                                {
                                                    bool mtest = (bool)receivUi.data;
                                                    valbezaDef.ModeCodes mode_old = iValbeza.mode;

                                                    if (mtest)
                                                    {
                                                        res = SetCmdMode(valbezaDef.ModeCodes.TEST);
                                                    }
                                                    else
                                                    {
                                                        res = SetCmdMode(valbezaDef.ModeCodes.NORMAL);
                                                    }
                                                    if (res == ReturnCodes.OK)
                                                    {
                                                        // Returning from test mode to NORMAL rereads memory
                                                        // and the file list, which the UI is then told
                                                        // about.
                                                        if (mode_old != iValbeza.mode)
                                                        {
                                                            if (iValbeza.mode == valbezaDef.ModeCodes.NORMAL)
                                                            {
                                                                GetCmdMemoryStatus();
                                                                GetCmdListFiles();
                                                                paramUi.code = 0;
                                                                paramUi.cmd = CmdCodes.VALBEZA_UPDATE_LIST_FILES;
                                                                paramUi.status = ProcCodes.OK;
                                                                UiInvoke();
                                                            }
                                                        }
                                                        status = ProcCodes.OK;
                                                    }
                                                    paramUi.code = 0;
                                                    paramUi.cmd = CmdCodes.VALBEZA_CHANGE_MODE;
                                                    paramUi.status = ProcCodes.OK;
                                                    UiInvoke();
                                                }
                                                catch (Exception exc)
                                                {
                                                    _exception = exc;
                                                }
                                            }
                                            break;
                                    }
                                    // Every finished command is answered exactly once. BUSY means
                                    // more passes are needed, or the command was not handled.
                                    if (status != ProcCodes.BUSY)
                                        NotifierProcess(status, receivUi.cmd, msg);
                                }
                                break;
                            // The failed step is reported, then after 500 ms the default branch
                            // reinitialises. Each FAIL also counts towards the detection timer's
                            // threshold.
                            case InitializeCodes.FAIL:
                                paramUi.code = (int)iValbeza.error_code;
                                paramUi.cmd = CmdCodes.VALBEZA_ERROR;
                                paramUi.data = null;
                                paramUi.d_object = null;
                                paramUi.msg = "";
                                paramUi.status = ProcCodes.ERR;
                                UiInvoke();
                                // init_sts_prev is updated only after the pause, so it matches the
                                // state the next pass starts in.
                                iValbeza.init_sts = InitializeCodes.REINITIALIZE;
                                Thread.Sleep(500);
                                iValbeza.init_sts_prev = iValbeza.init_sts;
                                _count_fail_devdetect++;
                                break;
                            // Reset, wait 500 ms, clear cached data and initialise again. After
                            // more than 3 initialisation attempts without reaching COMPLETE, an
                            // exception ends the worker and is reported as VALBEZA_ERROR.
                            default:
                                devValbeza.Reset();
                                Thread.Sleep(500);
                                valbezaInitInfo();
                                iValbeza.init_sts = InitializeCodes.INITIALIZE;
                                iValbeza.init_sts_prev = iValbeza.init_sts;
                                if (cnt_beginInit > 3)
                                {
                                    throw new valbezaDevice.DevException("Initialize Device Fail");
                                }
                                break;
                        }
                    }

                    // One-millisecond sleep per pass. The COMPLETE branch has no other wait, so
                    // this and the exchanges themselves set the pace of the loop.
                    Thread.Sleep(1);
                }
            }
            catch (valbezaDevice.DevException dex)
            {
                // A DevException, including the one thrown after too many initialisation attempts,
                // and any other exception are passed to ThreadException. It stops the loop,
                // reports VALBEZA_ERROR and keeps the exception.
                dex.GetBaseException();
                handleException(dex);
            }
            catch (ThreadAbortException e)
            {
                // A thread abort only clears the run flag, with no UI report.
                e.GetBaseException();
                tRunning = false;
            }
            catch (Exception e)
            {
                e.GetBaseException();
                handleException(e);
            }
        }
        /// <summary>
        /// Answers the queued command with VALBEZA_PROCESS. paramUi.code is the command's
        /// CmdRxCodes value and msg, data and d_object are the given results.
        /// </summary>
        private void NotifierProcess(ProcCodes sts, CmdRxCodes cmd, string msg, byte[] data = null, object dobj = null)
        {
            paramUi.cmd = CmdCodes.VALBEZA_PROCESS;
            paramUi.code = (int)cmd;
            paramUi.msg = msg;
            paramUi.data = data;
            paramUi.d_object = dobj;
            paramUi.status = sts;
            // The slot is freed before the UI is called, so a handler that queues the next command
            // through ProcessCmd finds the slot free.
            receivUi.cmd = CmdRxCodes.NONE;
            receivUi.status = ProcCodes.OK;
            UiInvoke();
        }
        /// <summary>
        /// Builds and sends one request frame of 17 + tam_data bytes. Layout: 3 fixed start bytes,
        /// the 2-byte message number at 3, direction, group, command and two flags at 5 to 9, and
        /// the 2-byte payload length at 10. The payload starts at 12, then come a 2-byte checksum
        /// and 3 fixed end bytes. Example: one 1-byte field gives tam_data 4 and a 21-byte frame.
        /// </summary>
        private ReturnCodes valbezaTxDialog(valbezaDef.Protocol tx_str)
        {
            UInt16 tam = (UInt16)(17 + tx_str.tam_data);
            byte[] data = new byte[tam];
            // tam_data and n_cmp must both be zero or both non-zero, so a frame with fields always
            // declares a payload.
            if (Convert.ToBoolean(tx_str.tam_data) ^ Convert.ToBoolean(tx_str.n_cmp))
            {
                return ReturnCodes.ERR_PARAM;
            }
            try
            {
                data[0] = 0x2A;
                data[1] = 0x2A;
                data[2] = 0x23;
                // Multi-byte numbers are written with the device layer's alignment setting, the
                // same one the replies are read with.
                Convertion.UInt16_to_Byte(tx_str.n_msg, ref data, 3, devValbeza.alignment);
                data[5] = Convert.ToByte(tx_str.dir);
                data[6] = Convert.ToByte(tx_str.g_cmd);
                data[7] = Convert.ToByte(tx_str.cmd);
                data[8] = Convert.ToByte(tx_str.flag_1);
                data[9] = Convert.ToByte(tx_str.flag_2);
                Convertion.UInt16_to_Byte(tx_str.tam_data, ref data, 10, devValbeza.alignment);
                UInt16 off = 12;
                // Payloads larger than the device layer's data_tx_max are refused before anything
                // is sent. The chunked writers keep each chunk within data_cmp_tx_max.
                if (tx_str.tam_data > devValbeza.data_tx_max)
                {
                    return ReturnCodes.ERR_LIMIT_MAX;
                }

                // Payload layout: one count byte, then for each field a 2-byte length followed by
                // its bytes.
                if (tx_str.tam_data > 0)
                {
                    if (tx_str.campos.Length != tx_str.n_cmp)
                    {
                        return ReturnCodes.ERR_PARAM;
                    }
                    data[off] = tx_str.n_cmp;
                    off++;
                    for (int i = 0; i < tx_str.n_cmp; i++)
                    {
                        Convertion.UInt16_to_Byte(tx_str.campos[i].tam, ref data, off, devValbeza.alignment);
                        off += 2;
                        Buffer.BlockCopy(tx_str.campos[i].dato, 0, data, off, tx_str.campos[i].tam);
                        off += tx_str.campos[i].tam;
                    }
                }
                // The checksum covers every byte before it, start bytes included.
                tx_str.crc = Calcule_CRC_Xor(data, off);
                Convertion.UInt16_to_Byte(tx_str.crc, ref data, off, devValbeza.alignment);
                off += 2;
                data[off++] = 0x23;
                data[off++] = 0x2A;
                data[off++] = 0x2A;
                // If tam_data does not match the fields, the write position ends elsewhere and the
                // frame is refused. This is why ProtUpdTamData must run after the fields change.
                if (off != tam)
                {
                    return ReturnCodes.ERR_PARAM;
                }
                // ERR_SEND means the device layer did not accept the bytes. Nothing is retried
                // here.
                if (!devValbeza.SendData(data, tam))
                {
                    return ReturnCodes.ERR_SEND;
                }
                return ReturnCodes.OK;
            }
            catch
            {
                return ReturnCodes.ERR_UNK;
            }
        }
        /// <summary>
        /// Reads one reply frame. Chunks from the device layer are added to a buffer until the
        /// length field says the frame is complete. Header, end bytes, direction and field lengths
        /// are then checked, the fields are copied into rx_str, and the reply flags are mapped to a
        /// ReturnCodes value.
        /// </summary>
        private ReturnCodes valbezaRxDialog(ref valbezaDef.Protocol rx_str)
        {
            byte[] data = null;
            int tam = 0;
            int off = 0;
            // rx_str is replaced at the start, so after any failure strRx holds empty defaults and
            // campos is null.
            rx_str = new valbezaDef.Protocol();
            int len = 0;
            byte[] tdata = null;
            UInt16 datasize = 0;
            bool prepare_data = false;
            // 65600 bytes holds the largest frame, 65535 + 17 = 65552.
            data = new byte[65600];
            // Up to 2000 reads. Any failed read ends the call with ERR_TIMEOUT.
            for (int i = 0; i < 2000; i++)
            {
                if (!devValbeza.ReceivData(ref tdata, ref len))
                {
                    return ReturnCodes.ERR_TIMEOUT;
                }
                Array.Copy(tdata, 0, data, tam, len);
                tam += len;
                // The payload length at offset 10 can be read once 17 bytes are in, the size of an
                // empty frame.
                if (tam >= 17)
                {
                    if (!prepare_data)
                    {
                        if (!Convertion.Byte_to_UInt16_NO_Swap(data, 10, ref datasize, devValbeza.alignment))
                        {
                            return ReturnCodes.ERR_FORMAT;
                        }
                        prepare_data = true;
                    }
                    // Bytes beyond the declared frame are dropped. Example: declared length 4
                    // gives 21 bytes, and chunks of 16 and 8 bytes make 24, which is cut to 21.
                    if ((datasize + 17) <= tam)
                    {
                        if ((datasize + 17) == tam)
                            break;
                        else
                        {
                            tam = datasize + 17;
                            break;
                        }
                    }
                }
            }
            // A frame still incomplete after 2000 reads, or never long enough to size, gives
            // ERR_FORMAT.
            if ((datasize + 17) != tam)
                return ReturnCodes.ERR_FORMAT;
            if (tam < 17)
            {
                return ReturnCodes.ERR_RECEIV;
            }
            // The three fixed bytes must open the frame and the three end bytes must close it.
            if (data[0] != 0x2A)
            {
                return ReturnCodes.ERR_FORMAT;
            }
            off++;
            if (data[1] != 0x2A)
            {
                return ReturnCodes.ERR_FORMAT;
            }
            off++;
            if (data[2] != 0x23)
            {
                return ReturnCodes.ERR_FORMAT;
            }
            off++;
            if (data[tam - 3] != 0x23)
            {
                return ReturnCodes.ERR_FORMAT;
            }
            off++;
            if (data[tam - 2] != 0x2A)
            {
                return ReturnCodes.ERR_FORMAT;
            }
            off++;
            if (data[tam - 1] != 0x2A)
            {
                return ReturnCodes.ERR_FORMAT;
            }
            off++;
            // The received checksum is stored in rx_str.crc.
            if (!Convertion.Byte_to_UInt16_NO_Swap(data, tam - 5, ref rx_str.crc, devValbeza.alignment))
            {
                return ReturnCodes.ERR_FORMAT;
            }

            Calcule_CRC_Xor(data, tam - 5);
            if (!Convertion.Byte_to_UInt16_NO_Swap(data, 3, ref rx_str.n_msg, devValbeza.alignment))
            {
                return ReturnCodes.ERR_FORMAT;
            }
            // Only READ and WRITE are valid directions.
            rx_str.dir = (valbezaDef.DirCodes)data[5];
            if (rx_str.dir != valbezaDef.DirCodes.READ && rx_str.dir != valbezaDef.DirCodes.WRITE)
            {
                return ReturnCodes.ERR_FORMAT;
            }
            rx_str.g_cmd = (valbezaDef.GroupCmdCodes)data[6];
            rx_str.cmd = data[7];
            rx_str.flag_1 = (valbezaDef.FlagCodes)data[8];
            rx_str.flag_2 = (valbezaDef.FlagCodes)data[9];
            if (!Convertion.Byte_to_UInt16_NO_Swap(data, 10, ref rx_str.tam_data, devValbeza.alignment))
            {
                return ReturnCodes.ERR_FORMAT;
            }
            // Cross-checks the length field now stored in rx_str against the frame size.
            if (rx_str.tam_data + 17 != tam)
            {
                return ReturnCodes.ERR_FORMAT;
            }
            off = 12;
            if (rx_str.tam_data > 0)
            {
                // A payload must declare at least one field. Each field is a 2-byte length
                // followed by that many bytes.
                rx_str.n_cmp = data[off++];
                if (rx_str.n_cmp < 1)
                {
                    return ReturnCodes.ERR_FORMAT;
                }
                rx_str.campos = new valbezaDef.ProtocolField[rx_str.n_cmp];
                for (int i = 0; i < rx_str.n_cmp; i++)
                {
                    if (!Convertion.Byte_to_UInt16_NO_Swap(data, off, ref rx_str.campos[i].tam, devValbeza.alignment))
                    {
                        return ReturnCodes.ERR_FORMAT;
                    }
                    off += 2;
                    // A field must end before the checksum, so its length cannot run past the
                    // frame.
                    if (off + rx_str.campos[i].tam >= tam)
                    {
                        return ReturnCodes.ERR_FORMAT;
                    }
                    rx_str.campos[i].dato = new byte[rx_str.campos[i].tam];
                    Buffer.BlockCopy(data, off, rx_str.campos[i].dato, 0, rx_str.campos[i].tam);
                    off += rx_str.campos[i].tam;
                }
            }
            // Fields are parsed before the flags are checked, so callers can still read strRx on
            // ERR_REJECT, ERR_NO_ACCESS and OK_NO_ANSWER. I_FAIL or I_ERR in flag_1 means
            // rejected, I_DENY with ACK means no access, and ACK with MULTIPLE means more frames
            // follow without a new request.
            if (rx_str.flag_1 == valbezaDef.FlagCodes.I_FAIL)
            {
                return ReturnCodes.ERR_REJECT;
            }
            else if (rx_str.flag_1 == valbezaDef.FlagCodes.I_ERR)
            {
                return ReturnCodes.ERR_REJECT;
            }
            else if (rx_str.flag_1 == valbezaDef.FlagCodes.I_DENY && rx_str.flag_2 == valbezaDef.FlagCodes.ACK)
            {
                return ReturnCodes.ERR_NO_ACCESS;
            }
            else if (rx_str.flag_1 == valbezaDef.FlagCodes.ACK && rx_str.flag_2 == valbezaDef.FlagCodes.MULTIPLE)
            {
                return ReturnCodes.OK_NO_ANSWER;
            }
            return ReturnCodes.OK;
        }
        /// <summary>
        /// XOR of the first tam bytes, starting from init. Example: 0x01, 0x02 and 0x04 give 0x07.
        /// With init 0 the result never exceeds one byte, so the high byte of the 2-byte checksum
        /// is 0.
        /// </summary>
        private UInt16 Calcule_CRC_Xor(byte[] buf, int tam, UInt16 init = 0)
        {
            UInt16 ret = init;
            for (int i = 0; i < tam; i++)
            {
                ret ^= buf[i];
            }
            return ret;
        }
        /// <summary>
        /// Recomputes the payload length from the fields: 1 count byte, plus 2 length bytes per
        /// field, plus the field data. Example: fields of 16 and 12 bytes give 1 + 4 + 28 = 33. It
        /// must be called after every change to campos and before valbezaTxDialog.
        /// </summary>
        private void ProtUpdTamData(ref valbezaDef.Protocol pTx)
        {
            pTx.tam_data = 0;
            if (pTx.n_cmp > 0)
            {
                pTx.tam_data = (UInt16)(1 + (pTx.n_cmp * 2));
                for (int i = 0; i < pTx.n_cmp; i++)
                {
                    pTx.tam_data += pTx.campos[i].tam;
                }
            }
        }
        /// <summary>
        /// Field-less reads follow one pattern: advance the message number, set direction READ with
        /// a group and command number, send, read the reply, and check the field count before
        /// decoding. GENERAL command 1 returns one field whose first byte becomes iValbeza.status.
        /// Any other field count gives ERR_FORMAT and keeps the old status.
        /// </summary>
        private ReturnCodes GetCmdStatus()
        {
            // Each request gets a new message number.
            strTx.n_msg++;
            strTx.dir = valbezaDef.DirCodes.READ;
            strTx.g_cmd = valbezaDef.GroupCmdCodes.GENERAL;
            strTx.cmd = 1;
            strTx.flag_1 = valbezaDef.FlagCodes.NONE;
            strTx.flag_2 = valbezaDef.FlagCodes.NONE;
            strTx.n_cmp = 0;
            strTx.tam_data = 0;
            ReturnCodes res = valbezaTxDialog(strTx);

            if (res != ReturnCodes.OK)
            {
                return res;
            }
            res = valbezaRxDialog(ref strRx);
            if (res != ReturnCodes.OK)
            {
                return res;
            }
            if (strRx.campos.Length != 1)
            {
                return ReturnCodes.ERR_FORMAT;
            }
            iValbeza.status = (valbezaDef.StatusCodes)strRx.campos[0].dato[0];
            return ReturnCodes.OK;
        }
        /// <summary>
        /// Reads the mode with the same group and command that SetCmdMode writes; only dir tells a
        /// read from a write. The one-byte reply replaces iValbeza.mode, which the one-second poll
        /// compares with its earlier value.
        /// </summary>
        private ReturnCodes GetCmdMode()
        {
            strTx.n_msg++;
            strTx.dir = valbezaDef.DirCodes.READ;
            strTx.g_cmd = valbezaDef.GroupCmdCodes.GENERAL;
            strTx.cmd = 2;
            strTx.flag_1 = valbezaDef.FlagCodes.NONE;
            strTx.flag_2 = valbezaDef.FlagCodes.NONE;
            strTx.n_cmp = 0;
            strTx.tam_data = 0;
            ReturnCodes res = valbezaTxDialog(strTx);

            if (res != ReturnCodes.OK)
            {
                return res;
            }
            res = valbezaRxDialog(ref strRx);
            if (res != ReturnCodes.OK)
            {
                return res;
            }
            if (strRx.campos.Length != 1)
            {
                return ReturnCodes.ERR_FORMAT;
            }
            iValbeza.mode = (valbezaDef.ModeCodes)strRx.campos[0].dato[0];
            return ReturnCodes.OK;
        }
        /// <summary>
        /// Writes the mode and confirms it. The unit echoes the mode now in force. A different
        /// value means it refused, reported as ERR_REJECT, and iValbeza.mode keeps the echoed value.
        /// </summary>
        private ReturnCodes SetCmdMode(valbezaDef.ModeCodes mode)
        {
            strTx.n_msg++;
            strTx.dir = valbezaDef.DirCodes.WRITE;
            strTx.g_cmd = valbezaDef.GroupCmdCodes.GENERAL;
            strTx.cmd = 2;
            strTx.flag_1 = valbezaDef.FlagCodes.NONE;
            strTx.flag_2 = valbezaDef.FlagCodes.NONE;
            strTx.n_cmp = 1;
            strTx.campos = new valbezaDef.ProtocolField[strTx.n_cmp];
            strTx.campos[0].tam = 1;
            strTx.campos[0].dato = new byte[strTx.campos[0].tam];
            strTx.campos[0].dato[0] = (byte)mode;
            ProtUpdTamData(ref strTx);
            ReturnCodes res = valbezaTxDialog(strTx);

            if (res != ReturnCodes.OK)
            {
                return res;
            }
            res = valbezaRxDialog(ref strRx);
            if (res != ReturnCodes.OK)
            {
                return res;
            }
            if (strRx.campos.Length != 1)
            {
                return ReturnCodes.ERR_FORMAT;
            }
            iValbeza.mode = (valbezaDef.ModeCodes)strRx.campos[0].dato[0];
            if (iValbeza.mode != mode)
            {
                return ReturnCodes.ERR_REJECT;
            }
            return ReturnCodes.OK;
        }
        /// <summary>
        /// GENERAL command 4 without fields asks the unit to stop the current transfer. It is sent
        /// after a transfer loop returns ERR_CANCEL.
        /// </summary>
        private ReturnCodes SetCmdCancel()
        {
            strTx.n_msg++;
            strTx.dir = valbezaDef.DirCodes.WRITE;
            strTx.g_cmd = valbezaDef.GroupCmdCodes.GENERAL;
            strTx.cmd = 4;
            strTx.flag_1 = valbezaDef.FlagCodes.NONE;
            strTx.flag_2 = valbezaDef.FlagCodes.NONE;
            strTx.n_cmp = 0;
            strTx.tam_data = 0;
            ReturnCodes res = valbezaTxDialog(strTx);

            if (res != ReturnCodes.OK)
            {
                return res;
            }
            res = valbezaRxDialog(ref strRx);
            return res;
        }
        /// <summary>
        /// CONNECTION command 2 read. The reply must have exactly two fields: the user name, up to
        /// 15 characters of field 0, and a 4-byte access value.
        /// </summary>
        private ReturnCodes GetCmdAccess()
        {
            strTx.n_msg++;
            strTx.dir = valbezaDef.DirCodes.READ;
            strTx.g_cmd = valbezaDef.GroupCmdCodes.CONNECTION;
            strTx.cmd = 2;
            strTx.flag_1 = valbezaDef.FlagCodes.NONE;
            strTx.flag_2 = valbezaDef.FlagCodes.NONE;
            strTx.n_cmp = 0;
            strTx.tam_data = 0;
            ReturnCodes res = valbezaTxDialog(strTx);

            if (res != ReturnCodes.OK)
            {
                return res;
            }
            res = valbezaRxDialog(ref strRx);
            if (res != ReturnCodes.OK)
            {
                return res;
            }
            if (strRx.campos.Length != 2)
            {
                return ReturnCodes.ERR_FORMAT;
            }
            // access is cleared first, so a parse failure leaves it 0 rather than the previous
            // user's value.
            iValbeza.ident.access = 0;
            iValbeza.ident.username = Convertion.Byte_to_String(strRx.campos[0].dato, 0, 15);
            if (!Convertion.Byte_to_UInt32_NO_Swap(strRx.campos[1].dato, 0, ref iValbeza.ident.access, devValbeza.alignment))
            {
                return ReturnCodes.ERR_FORMAT;
            }

            return ReturnCodes.OK;
        }
        /// <summary>
        /// Logs in with iValbeza.user, sending username in a 16-byte field and password in a
        /// 12-byte field. A refused login comes back as ERR_NO_ACCESS. On success the reply must
        /// have one field, which is not decoded. Callers read the result of the login with
        /// GetCmdAccess.
        /// </summary>
        private ReturnCodes SetCmdAccess()
        {
            strTx.n_msg++;
            strTx.dir = valbezaDef.DirCodes.WRITE;
            strTx.g_cmd = valbezaDef.GroupCmdCodes.CONNECTION;
            strTx.cmd = 2;
            strTx.flag_1 = valbezaDef.FlagCodes.NONE;
            strTx.flag_2 = valbezaDef.FlagCodes.NONE;
            strTx.n_cmp = 0;
            strTx.tam_data = 0;
            strTx.n_cmp = 2;
            strTx.campos = new valbezaDef.ProtocolField[strTx.n_cmp];
            strTx.campos[0].tam = 16;
            strTx.campos[0].dato = new byte[strTx.campos[0].tam];
            Convertion.String_to_Byte(iValbeza.user.username, ref strTx.campos[0].dato, 0, 16);
            strTx.campos[1].tam = 12;
            strTx.campos[1].dato = new byte[strTx.campos[1].tam];
            Convertion.String_to_Byte(iValbeza.user.password, ref strTx.campos[1].dato, 0, 12);
            ProtUpdTamData(ref strTx);
            ReturnCodes res = valbezaTxDialog(strTx);

            if (res != ReturnCodes.OK)
            {
                return res;
            }
            res = valbezaRxDialog(ref strRx);
            if (res != ReturnCodes.OK)
            {
                return res;
            }
            if (strRx.campos.Length != 1)
            {
                return ReturnCodes.ERR_FORMAT;
            }
            return ReturnCodes.OK;
        }
        /// <summary>
        /// CONFIG command 7 read. Field 0 holds a one-byte user count, then each user has a 16-byte
        /// name field and a 4-byte access field. Example: 2 users give 5 fields. lst_user is
        /// cleared first and set only when every entry parses.
        /// </summary>
        private ReturnCodes GetCmdListUser()
        {
            iValbeza.lst_user = null;
            strTx.n_msg++;
            strTx.dir = valbezaDef.DirCodes.READ;
            strTx.g_cmd = valbezaDef.GroupCmdCodes.CONFIG;
            strTx.cmd = 7;
            strTx.flag_1 = valbezaDef.FlagCodes.NONE;
            strTx.flag_2 = valbezaDef.FlagCodes.NONE;
            strTx.n_cmp = 0;
            strTx.tam_data = 0;
            ReturnCodes res = valbezaTxDialog(strTx);

            if (res != ReturnCodes.OK)
            {
                return res;
            }
            res = valbezaRxDialog(ref strRx);
            if (res != ReturnCodes.OK)
            {
                return res;
            }
            if (strRx.campos.Length < 3)
            {
                return ReturnCodes.ERR_FORMAT;
            }
            if (strRx.campos[0].tam != 1)
            {
                return ReturnCodes.ERR_FORMAT;
            }
            byte cant_user = strRx.campos[0].dato[0];
            // The field count must match the declared user count exactly. Since at least 3 fields
            // are required, a reply listing no users is a format error.
            if ((cant_user * 2) + 1 != strRx.campos.Length)
            {
                return ReturnCodes.ERR_FORMAT;
            }
            userList[] list = new userList[cant_user];
            for (int i = 0; i < cant_user; i++)
            {
                list[i].n_user = (byte)i;
                if (strRx.campos[(i * 2) + 1].tam != 16)
                {
                    return ReturnCodes.ERR_FORMAT;
                }
                list[i].username = Convertion.Byte_to_String(strRx.campos[(i * 2) + 1].dato, 0, 15);
                if (strRx.campos[(i * 2) + 2].tam != 4)
                {
                    return ReturnCodes.ERR_FORMAT;
                }
                list[i].access = 0;
                if (!Convertion.Byte_to_UInt32_NO_Swap(strRx.campos[(i * 2) + 2].dato, 0, ref list[i].access, devValbeza.alignment))
                {
                    return ReturnCodes.ERR_FORMAT;
                }
            }
            iValbeza.lst_user = (userList[])list.Clone();
            return ReturnCodes.OK;
        }
        /// <summary>
        /// CONFIG command 7 write: slot number, 16-byte name, 12-byte password and 4-byte access.
        /// Payload length is 1 + 4 × 2 + 33 = 42 bytes. The reply is not decoded.
        /// </summary>
        private ReturnCodes SetCmdUser(byte nuser, userTaldavo uinfo)
        {
            strTx.n_msg++;
            strTx.dir = valbezaDef.DirCodes.WRITE;
            strTx.g_cmd = valbezaDef.GroupCmdCodes.CONFIG;
            strTx.cmd = 7;
            strTx.flag_1 = valbezaDef.FlagCodes.NONE;
            strTx.flag_2 = valbezaDef.FlagCodes.NONE;
            strTx.n_cmp = 0;
            strTx.tam_data = 0;
            strTx.n_cmp = 4;
            strTx.campos = new valbezaDef.ProtocolField[strTx.n_cmp];
            strTx.campos[0].tam = 1;
            strTx.campos[0].dato = new byte[strTx.campos[0].tam];
            strTx.campos[0].dato[0] = nuser;
            strTx.campos[1].tam = 16;
            strTx.campos[1].dato = new byte[strTx.campos[1].tam];
            Convertion.String_to_Byte(uinfo.username, ref strTx.campos[1].dato, 0, 16);
            strTx.campos[2].tam = 12;
            strTx.campos[2].dato = new byte[strTx.campos[2].tam];
            Convertion.String_to_Byte(uinfo.password, ref strTx.campos[2].dato, 0, 12);
            strTx.campos[3].tam = 4;
            strTx.campos[3].dato = new byte[strTx.campos[3].tam];
            Convertion.UInt32_to_Byte(uinfo.access, ref strTx.campos[3].dato, 0, devValbeza.alignment);
            ProtUpdTamData(ref strTx);
            ReturnCodes res = valbezaTxDialog(strTx);

            if (res != ReturnCodes.OK)
            {
                return res;
            }
            res = valbezaRxDialog(ref strRx);
            return res;
        }
        /// <summary>
        /// CONNECTION command 3. The reply needs at least four fields: protocol, model, serial and
        /// firmware, each read as up to 29 characters, plus an optional fifth holding the plate.
        /// The fields are stored before the support check, so the UI can show an incompatible
        /// unit's identity.
        /// </summary>
        private ReturnCodes GetCmdIdentification()
        {
            strTx.n_msg++;
            strTx.dir = valbezaDef.DirCodes.READ;
            strTx.g_cmd = valbezaDef.GroupCmdCodes.CONNECTION;
            strTx.cmd = 3;
            strTx.flag_1 = valbezaDef.FlagCodes.NONE;
            strTx.flag_2 = valbezaDef.FlagCodes.NONE;
            strTx.n_cmp = 0;
            strTx.tam_data = 0;
            ReturnCodes res = valbezaTxDialog(strTx);

            if (res != ReturnCodes.OK)
            {
                return res;
            }
            res = valbezaRxDialog(ref strRx);
            if (res != ReturnCodes.OK)
            {
                return res;
            }
            if (strRx.campos.Length < 4)
            {
                return ReturnCodes.ERR_FORMAT;
            }
            iValbeza.ident.protocol = Convertion.Byte_to_String(strRx.campos[0].dato, 0, 29);
            iValbeza.ident.model = Convertion.Byte_to_String(strRx.campos[1].dato, 0, 29);
            iValbeza.ident.serie = Convertion.Byte_to_String(strRx.campos[2].dato, 0, 29);
            iValbeza.ident.firmware = Convertion.Byte_to_String(strRx.campos[3].dato, 0, 29);
            // Only the fifth field, when present, updates nplaca. Otherwise it keeps the empty
            // text valbezaInitInfo set.
            if (strRx.campos.Length > 4)
            {
                iValbeza.ident.nplaca = Convertion.Byte_to_String(strRx.campos[4].dato, 0, 29);
            }
            try
            {
                // The version texts are parsed with the invariant culture, so "3.02" means 3.02 on
                // any locale. Text that is not a number gives ERR_FORMAT, which the caller treats
                // as FAIL rather than INCOMPATIBLE.
                iValbeza.ident.n_protocol = Convert.ToSingle(iValbeza.ident.protocol, System.Globalization.CultureInfo.InvariantCulture.NumberFormat);
                iValbeza.ident.n_firmware = Convert.ToSingle(iValbeza.ident.firmware, System.Globalization.CultureInfo.InvariantCulture.NumberFormat);
                // The model must match one of the first five entries of SUPPORT_MODELS_NAME, and
                // its protocol and firmware must lie between entries 0 and 2 of that model's rows,
                // bounds included. Example: a row of 3.0, 3.02, 3.1 accepts protocol 3.05 and
                // refuses 3.2.
                for (int i = 0; i < 5; i++)
                {
                    if (iValbeza.ident.model == valbezaDef.SUPPORT_MODELS_NAME[i])
                    {
                        if (iValbeza.ident.n_protocol < (valbezaDef.SUPPORT_MODELS_PROTOCOL[i][0]) ||
                            iValbeza.ident.n_protocol > (valbezaDef.SUPPORT_MODELS_PROTOCOL[i][2]))
                        {
                            return ReturnCodes.ERR_INCOMPATIBLE;
                        }
                        if (iValbeza.ident.n_firmware < (valbezaDef.SUPPORT_MODELS_FIRMWARE[i][0]) ||
                            iValbeza.ident.n_firmware > (valbezaDef.SUPPORT_MODELS_FIRMWARE[i][2]))
                        {
                            return ReturnCodes.ERR_INCOMPATIBLE;
                        }
                        return ReturnCodes.OK;
                    }
                }
                // A model name outside the table is also incompatible.
                return ReturnCodes.ERR_INCOMPATIBLE;
            }
            catch
            {
                return ReturnCodes.ERR_FORMAT;
            }
        }
        /// <summary>
        /// ACQUISITION command 5. The reply must have seven fields: total size, healthy size,
        /// bad-block count, bad-block list, first block, last block and available size.
        /// </summary>
        private ReturnCodes GetCmdMemoryStatus()
        {
            strTx.n_msg++;
            strTx.dir = valbezaDef.DirCodes.READ;
            strTx.g_cmd = valbezaDef.GroupCmdCodes.ACQUISITION;
            strTx.cmd = 5;
            strTx.flag_1 = valbezaDef.FlagCodes.NONE;
            strTx.flag_2 = valbezaDef.FlagCodes.NONE;
            strTx.n_cmp = 0;
            strTx.tam_data = 0;
            ReturnCodes res = valbezaTxDialog(strTx);
            if (res != ReturnCodes.OK)
            {
                return res;
            }
            res = valbezaRxDialog(ref strRx);
            if (res != ReturnCodes.OK)
            {
                return res;
            }
            if (strRx.campos.Length != 7)
            {
                return ReturnCodes.ERR_FORMAT;
            }
            Convertion.Byte_to_UInt32(strRx.campos[0].dato, 0, ref iValbeza.memory.tam_all, devValbeza.alignment);
            Convertion.Byte_to_UInt32(strRx.campos[1].dato, 0, ref iValbeza.memory.tam_healthy, devValbeza.alignment);
            UInt16 cnt = 0;
            Convertion.Byte_to_UInt16(strRx.campos[2].dato, 0, ref cnt, devValbeza.alignment);
            iValbeza.memory.invalid_blocks = null;
            // At most the declared count of 2-byte block numbers is read. If the list field is
            // shorter, reading stops early and the remaining entries stay 0.
            if (cnt > 0)
            {
                iValbeza.memory.invalid_blocks = new UInt16[cnt];
                int off = 0;
                for (int i = 0; i < cnt; i++)
                {
                    if ((off + 2) > strRx.campos[3].tam)
                    {
                        break;
                    }
                    Convertion.Byte_to_UInt16(strRx.campos[3].dato, off, ref iValbeza.memory.invalid_blocks[i], devValbeza.alignment);
                    off += 2;
                }
            }
            Convertion.Byte_to_UInt16(strRx.campos[4].dato, 0, ref iValbeza.memory.init_block, devValbeza.alignment);
            Convertion.Byte_to_UInt16(strRx.campos[5].dato, 0, ref iValbeza.memory.end_block, devValbeza.alignment);
            Convertion.Byte_to_UInt32(strRx.campos[6].dato, 0, ref iValbeza.memory.tam_available, devValbeza.alignment);

            return ReturnCodes.OK;
        }
        /// <summary>
        /// CONFIG command 2 read. The single field is parsed into binfo, and the parsed items are
        /// copied to binfo_adq so downloads carry the info as last read.
        /// </summary>
        private ReturnCodes GetCmdBInfoGral()
        {
            strTx.n_msg++;
            strTx.dir = valbezaDef.DirCodes.READ;
            strTx.g_cmd = valbezaDef.GroupCmdCodes.CONFIG;
            strTx.cmd = 2;
            strTx.flag_1 = valbezaDef.FlagCodes.NONE;
            strTx.flag_2 = valbezaDef.FlagCodes.NONE;
            strTx.n_cmp = 0;
            strTx.tam_data = 0;
            ReturnCodes res = valbezaTxDialog(strTx);
            if (res != ReturnCodes.OK)
            {
                return res;
            }
            res = valbezaRxDialog(ref strRx);
            if (res != ReturnCodes.OK)
            {
                return res;
            }
            if (strRx.campos.Length != 1)
            {
                return ReturnCodes.ERR_FORMAT;
            }
            if (iValbeza.binfo.LoadInfo(strRx.campos[0].dato, 0, strRx.campos[0].tam, devValbeza.alignment, null) != valbezaBInfo.ReturnCodes.OK)
            {
                return ReturnCodes.ERR_FORMAT;
            }
            valbezaBInfo.InfoItem[] lst = null;
            iValbeza.binfo.GetList(ref lst);
            iValbeza.binfo_adq.SetList(lst);

            return ReturnCodes.OK;
        }
        /// <summary>
        /// Writes the general info in chunks of at most data_cmp_tx_max bytes. The first chunk
        /// carries flag INIT and the later ones CONTINUE, each with a new message number and each
        /// acknowledged before the next is sent. Example: 1000 bytes with a 400-byte limit go out
        /// as 400, 400 and 200. The first failed exchange ends the write with its code.
        /// </summary>
        private ReturnCodes SetCmdBInfoGral()
        {
            strTx.dir = valbezaDef.DirCodes.WRITE;
            strTx.g_cmd = valbezaDef.GroupCmdCodes.CONFIG;
            strTx.cmd = 2;
            strTx.flag_1 = valbezaDef.FlagCodes.NONE;
            strTx.flag_2 = valbezaDef.FlagCodes.NONE;
            strTx.n_cmp = 0;
            strTx.tam_data = 0;
            strTx.n_cmp = 1;
            strTx.campos = new valbezaDef.ProtocolField[strTx.n_cmp];
            byte[] data = null;
            if (iValbeza.binfo.GenInfo(ref data, devValbeza.alignment) != valbezaBInfo.ReturnCodes.OK)
            {
                return ReturnCodes.ERR_PARAM;
            }
            // When GenInfo produces no bytes, the loop does not run and the call returns OK
            // without sending anything.
            int tam = data.Length;
            int off = 0;
            // INIT on the first chunk tells the unit a new transfer starts.
            strTx.flag_2 = valbezaDef.FlagCodes.INIT;
            while (tam > 0)
            {
                strTx.n_msg++;
                if (tam > devValbeza.data_cmp_tx_max)
                {
                    strTx.campos[0].tam = (UInt16)devValbeza.data_cmp_tx_max;
                }
                else
                {
                    strTx.campos[0].tam = (UInt16)tam;
                }
                strTx.campos[0].dato = new byte[strTx.campos[0].tam];
                Buffer.BlockCopy(data, off, strTx.campos[0].dato, 0, strTx.campos[0].tam);
                ProtUpdTamData(ref strTx);
                ReturnCodes res = valbezaTxDialog(strTx);

                if (res != ReturnCodes.OK)
                {
                    return res;
                }
                res = valbezaRxDialog(ref strRx);
                if (res != ReturnCodes.OK)
                {
                    return res;
                }
                // All later chunks are continuations.
                strTx.flag_2 = valbezaDef.FlagCodes.CONTINUE;
                off += strTx.campos[0].tam;
                tam -= strTx.campos[0].tam;
            }
            return ReturnCodes.OK;
        }
        /// <summary>
        /// CONFIG command 1 read into bcfg_dev. The last 62 bytes of the field are a trailer: a
        /// 2-byte checksum, then a 60-byte name. The configuration body is everything before it.
        /// </summary>
        private ReturnCodes GetCmdBConfig()
        {
            strTx.n_msg++;
            strTx.dir = valbezaDef.DirCodes.READ;
            strTx.g_cmd = valbezaDef.GroupCmdCodes.CONFIG;
            strTx.cmd = 1;
            strTx.flag_1 = valbezaDef.FlagCodes.NONE;
            strTx.flag_2 = valbezaDef.FlagCodes.NONE;
            strTx.n_cmp = 0;
            strTx.tam_data = 0;
            ReturnCodes res = valbezaTxDialog(strTx);

            if (res != ReturnCodes.OK)
            {
                return res;
            }
            res = valbezaRxDialog(ref strRx);
            if (res != ReturnCodes.OK)
            {
                return res;
            }
            if (strRx.campos.Length != 1)
            {
                return ReturnCodes.ERR_FORMAT;
            }
            valbezaDef.HeaderFiles header = new valbezaDef.HeaderFiles();

            // The trailer checksum is copied into the header passed to LoadConfigFull, together
            // with the unit's model and firmware.
            Convertion.Byte_to_UInt16_NO_Swap(strRx.campos[0].dato, strRx.campos[0].tam - 62, ref header.crc, devValbeza.alignment);
            header.name = Convertion.Byte_to_String(strRx.campos[0].dato, strRx.campos[0].tam - 60, 60);
            // The last five characters of the name are dropped, for example "ABCDEFGH" becomes
            // "ABC". A name of five or fewer characters becomes "Default".
            if (header.name.Length > 5)
            {
                header.name = header.name.Substring(0, header.name.Length - 5);
            }
            else
            {
                header.name = "Default";
            }
            // The field length is reduced to the body, so the parser never sees the trailer.
            strRx.campos[0].tam -= 62;
            header.model = iValbeza.ident.model;
            header.firmware = iValbeza.ident.firmware;
            if (!iValbeza.bcfg_dev.LoadConfigFull(strRx.campos[0].dato, 0, strRx.campos[0].tam, devValbeza.alignment, header))
            {
                return ReturnCodes.ERR_FORMAT;
            }
            return ReturnCodes.OK;
        }
        /// <summary>
        /// Sends a dashboard file as CONFIG command 14. The whole file is read, and its last 2
        /// bytes must equal valbezaDef.CalculeCRC over the rest, started from 0xFFFF, or
        /// ERR_INVALID_FILE is returned. Only the first length minus TAM_ADDINFO_FILE bytes are
        /// sent, in INIT and CONTINUE chunks like SetCmdBInfoGral.
        /// </summary>
        private ReturnCodes SetCmdConfigDash(string filename)
        {
            strTx.dir = valbezaDef.DirCodes.WRITE;
            strTx.g_cmd = valbezaDef.GroupCmdCodes.CONFIG;
            strTx.cmd = 14;
            strTx.flag_1 = valbezaDef.FlagCodes.NONE;
            strTx.flag_2 = valbezaDef.FlagCodes.NONE;
            strTx.n_cmp = 0;
            strTx.tam_data = 0;
            strTx.n_cmp = 1;
            strTx.campos = new valbezaDef.ProtocolField[strTx.n_cmp];
            byte[] data = null;
            FileInfo file = new FileInfo(filename);
            if (!file.Exists)
            {
                return ReturnCodes.ERR_INVALID_FILE;
            }

            BinaryReader br = new BinaryReader(file.OpenRead());
            data = new Byte[br.BaseStream.Length];
            br.Read(data, 0, data.Length);
            br.Close();

            // The stored checksum is read with alignment 1 whatever the device's alignment is.
            UInt16 crcv = 0xFFFF;
            valbezaDef.CalculeCRC(data, 0, data.Length - 2, ref crcv);
            UInt16 crca = 0;
            Convertion.Byte_to_UInt16_NO_Swap(data, data.Length - 2, ref crca, 1);
            if (crcv != crca)
            {
                return ReturnCodes.ERR_INVALID_FILE;
            }

            // If the file is no longer than TAM_ADDINFO_FILE, nothing is sent and the call returns
            // OK.
            int tam = data.Length - valbezaDef.TAM_ADDINFO_FILE;
            int off = 0;
            strTx.flag_2 = valbezaDef.FlagCodes.INIT;
            while (tam > 0)
            {
                strTx.n_msg++;
                if (tam > devValbeza.data_cmp_tx_max)
                {
                    strTx.campos[0].tam = (UInt16)devValbeza.data_cmp_tx_max;
                }
                else
                {
                    strTx.campos[0].tam = (UInt16)tam;
                }
                strTx.campos[0].dato = new byte[strTx.campos[0].tam];
                Buffer.BlockCopy(data, off, strTx.campos[0].dato, 0, strTx.campos[0].tam);
                ProtUpdTamData(ref strTx);
                ReturnCodes res = valbezaTxDialog(strTx);

                if (res != ReturnCodes.OK)
                {
                    return res;
                }
                res = valbezaRxDialog(ref strRx);
                if (res != ReturnCodes.OK)
                {
                    return res;
                }
                strTx.flag_2 = valbezaDef.FlagCodes.CONTINUE;
                off += strTx.campos[0].tam;
                tam -= strTx.campos[0].tam;
            }
            return ReturnCodes.OK;
        }
        /// <summary>
        /// Sends a configuration taken from an encrypted file that also carries credentials. It
        /// logs in with those, sends the configuration as chunked CONFIG command 1, then puts back
        /// the previous credentials and logs in with them again. A file that cannot be loaded, or
        /// whose login is refused, gives ERR_PARAM.
        /// </summary>
        private ReturnCodes SetCmdEncryptedBConfig(string filename)
        {
            valbezaBConfig bcfg = new valbezaBConfig(_model);
            string user = "", pass = "";
            if (!bcfg.LoadEncryptedFile(filename, devValbeza.alignment, ref user, ref pass))
                return ReturnCodes.ERR_PARAM;
            // The current credentials are saved so they can be put back on every path after the
            // file's credentials were used.
            userTaldavo suser;
            suser.username = iValbeza.user.username;
            suser.password = iValbeza.user.password;
            suser.access = iValbeza.user.access;
            iValbeza.user.username = user;
            iValbeza.user.password = pass;
            ReturnCodes res = SetCmdAccess();
            // After a refused login only the stored credentials are put back; no second login is
            // sent.
            if (res != ReturnCodes.OK)
            {
                iValbeza.user.username = suser.username;
                iValbeza.user.password = suser.password;
                iValbeza.user.access = suser.access;
                return ReturnCodes.ERR_PARAM;
            }


            strTx.dir = valbezaDef.DirCodes.WRITE;
            strTx.g_cmd = valbezaDef.GroupCmdCodes.CONFIG;
            strTx.cmd = 1;
            strTx.flag_1 = valbezaDef.FlagCodes.NONE;
            strTx.flag_2 = valbezaDef.FlagCodes.NONE;
            strTx.n_cmp = 0;
            strTx.tam_data = 0;
            strTx.n_cmp = 1;
            strTx.campos = new valbezaDef.ProtocolField[strTx.n_cmp];
            byte[] data = null;
            valbezaBConfig.ConfigIdent info = new valbezaBConfig.ConfigIdent();
            info.model = iValbeza.ident.model;
            info.firmware = iValbeza.ident.firmware;
            // The configuration is generated from the file's contents with the current unit's
            // model and firmware. The first failed chunk stops the transfer, and its code is
            // returned after the login is restored.
            valbezaBConfig.ReturnCodes ret = bcfg.GenConfig(ref data, devValbeza.alignment, info);
            res = ReturnCodes.ERR_PARAM;
            if (ret == valbezaBConfig.ReturnCodes.OK)
            {
                res = ReturnCodes.OK;
                int tam = data.Length;
                int off = 0;

                strTx.flag_2 = valbezaDef.FlagCodes.INIT;
                while (tam > 0)
                {
                    strTx.n_msg++;
                    if (tam > devValbeza.data_cmp_tx_max)
                    {
                        strTx.campos[0].tam = (UInt16)devValbeza.data_cmp_tx_max;
                    }
                    else
                    {
                        strTx.campos[0].tam = (UInt16)tam;
                    }
                    strTx.campos[0].dato = new byte[strTx.campos[0].tam];
                    Buffer.BlockCopy(data, off, strTx.campos[0].dato, 0, strTx.campos[0].tam);
                    ProtUpdTamData(ref strTx);
                    res = valbezaTxDialog(strTx);
                    if (res != ReturnCodes.OK)
                    {
                        break;
                    }
                    res = valbezaRxDialog(ref strRx);
                    if (res != ReturnCodes.OK)
                    {
                        break;
                    }
                    strTx.flag_2 = valbezaDef.FlagCodes.CONTINUE;
                    off += strTx.campos[0].tam;
                    tam -= strTx.campos[0].tam;
                }

            }

            // The previous login is restored whatever the transfer result, and the result of this
            // final login is ignored.
            iValbeza.user.username = suser.username;
            iValbeza.user.password = suser.password;
            iValbeza.user.access = suser.access;
            SetCmdAccess();
            return res;
        }
        /// <summary>
        /// Deletes every recording under the credentials of an encrypted file. The login swap and
        /// restore work as in SetCmdEncryptedBConfig, and the delete is the same ACQUISITION
        /// command 3 that SetCmdFilesAllDel sends.
        /// </summary>
        private ReturnCodes SetCmdDelAllFilesAuth(string filename)
        {
            valbezaBConfig bcfg = new valbezaBConfig(_model);
            string user = "", pass = "";
            if (!bcfg.LoadEncryptedFile(filename, devValbeza.alignment, ref user, ref pass))
                return ReturnCodes.ERR_PARAM;
            userTaldavo suser;
            suser.username = iValbeza.user.username;
            suser.password = iValbeza.user.password;
            suser.access = iValbeza.user.access;
            iValbeza.user.username = user;
            iValbeza.user.password = pass;
            ReturnCodes res = SetCmdAccess();
            if (res != ReturnCodes.OK)
            {
                iValbeza.user.username = suser.username;
                iValbeza.user.password = suser.password;
                iValbeza.user.access = suser.access;
                return ReturnCodes.ERR_PARAM;
            }
            // The delete request goes out only if the file's login succeeded. A failed send skips
            // the reply read.
            strTx.n_msg++;
            strTx.dir = valbezaDef.DirCodes.WRITE;
            strTx.g_cmd = valbezaDef.GroupCmdCodes.ACQUISITION;
            strTx.cmd = 3;
            strTx.flag_1 = valbezaDef.FlagCodes.NONE;
            strTx.flag_2 = valbezaDef.FlagCodes.NONE;
            strTx.n_cmp = 0;
            strTx.tam_data = 0;
            res = valbezaTxDialog(strTx);

            if (res == ReturnCodes.OK)
            {
                res = valbezaRxDialog(ref strRx);
            }


            iValbeza.user.username = suser.username;
            iValbeza.user.password = suser.password;
            iValbeza.user.access = suser.access;
            SetCmdAccess();
            return res;
        }
        /// <summary>
        /// Sends the editable bconfig as CONFIG command 1, generated with the unit's model and
        /// firmware, in INIT and CONTINUE chunks. A configuration that cannot be generated gives
        /// ERR_PARAM before anything is sent.
        /// </summary>
        private ReturnCodes SetCmdBConfig()
        {
            strTx.dir = valbezaDef.DirCodes.WRITE;
            strTx.g_cmd = valbezaDef.GroupCmdCodes.CONFIG;
            strTx.cmd = 1;
            strTx.flag_1 = valbezaDef.FlagCodes.NONE;
            strTx.flag_2 = valbezaDef.FlagCodes.NONE;
            strTx.n_cmp = 0;
            strTx.tam_data = 0;
            strTx.n_cmp = 1;
            strTx.campos = new valbezaDef.ProtocolField[strTx.n_cmp];
            byte[] data = null;
            valbezaBConfig.ConfigIdent info = new valbezaBConfig.ConfigIdent();
            info.model = iValbeza.ident.model;
            info.firmware = iValbeza.ident.firmware;
            if (iValbeza.bconfig.GenConfig(ref data, devValbeza.alignment, info) != valbezaBConfig.ReturnCodes.OK)
            {
                return ReturnCodes.ERR_PARAM;
            }
            int tam = data.Length;
            int off = 0;

            strTx.flag_2 = valbezaDef.FlagCodes.INIT;
            while (tam > 0)
            {
                strTx.n_msg++;
                if (tam > devValbeza.data_cmp_tx_max)
                {
                    strTx.campos[0].tam = (UInt16)devValbeza.data_cmp_tx_max;
                }
                else
                {
                    strTx.campos[0].tam = (UInt16)tam;
                }
                strTx.campos[0].dato = new byte[strTx.campos[0].tam];
                Buffer.BlockCopy(data, off, strTx.campos[0].dato, 0, strTx.campos[0].tam);
                ProtUpdTamData(ref strTx);
                ReturnCodes res = valbezaTxDialog(strTx);

                if (res != ReturnCodes.OK)
                {
                    return res;
                }
                res = valbezaRxDialog(ref strRx);
                if (res != ReturnCodes.OK)
                {
                    return res;
                }
                strTx.flag_2 = valbezaDef.FlagCodes.CONTINUE;
                off += strTx.campos[0].tam;
                tam -= strTx.campos[0].tam;
            }

            return ReturnCodes.OK;
        }
        /// <summary>
        /// Sends the editable generator settings as CONFIG command 9, in INIT and CONTINUE chunks.
        /// </summary>
        private ReturnCodes SetCmdGenSignal()
        {
            strTx.dir = valbezaDef.DirCodes.WRITE;
            strTx.g_cmd = valbezaDef.GroupCmdCodes.CONFIG;
            strTx.cmd = 9;
            strTx.flag_1 = valbezaDef.FlagCodes.NONE;
            strTx.flag_2 = valbezaDef.FlagCodes.NONE;
            strTx.n_cmp = 0;
            strTx.tam_data = 0;
            strTx.n_cmp = 1;
            strTx.campos = new valbezaDef.ProtocolField[strTx.n_cmp];
            byte[] data = null;
            iValbeza.gsignal.SaveConfig(ref data, devValbeza.alignment);
            int tam = data.Length;
            int off = 0;

            strTx.flag_2 = valbezaDef.FlagCodes.INIT;
            while (tam > 0)
            {
                strTx.n_msg++;
                if (tam > devValbeza.data_cmp_tx_max)
                {
                    strTx.campos[0].tam = (UInt16)devValbeza.data_cmp_tx_max;
                }
                else
                {
                    strTx.campos[0].tam = (UInt16)tam;
                }
                strTx.campos[0].dato = new byte[strTx.campos[0].tam];
                Buffer.BlockCopy(data, off, strTx.campos[0].dato, 0, strTx.campos[0].tam);
                ProtUpdTamData(ref strTx);

                ReturnCodes res = valbezaTxDialog(strTx);

                if (res != ReturnCodes.OK)
                {
                    return res;
                }
                res = valbezaRxDialog(ref strRx);
                if (res != ReturnCodes.OK)
                {
                    return res;
                }
                strTx.flag_2 = valbezaDef.FlagCodes.CONTINUE;
                off += strTx.campos[0].tam;
                tam -= strTx.campos[0].tam;
            }

            return ReturnCodes.OK;
        }
        /// <summary>
        /// CONFIG command 9 read. The single field is parsed into gsig_dev, and the editable
        /// gsignal is not changed here.
        /// </summary>
        private ReturnCodes GetCmdGenSignal()
        {
            strTx.n_msg++;
            strTx.dir = valbezaDef.DirCodes.READ;
            strTx.g_cmd = valbezaDef.GroupCmdCodes.CONFIG;
            strTx.cmd = 9;
            strTx.flag_1 = valbezaDef.FlagCodes.NONE;
            strTx.flag_2 = valbezaDef.FlagCodes.NONE;
            strTx.n_cmp = 0;
            strTx.tam_data = 0;
            ReturnCodes res = valbezaTxDialog(strTx);
            if (res != ReturnCodes.OK)
            {
                return res;
            }
            res = valbezaRxDialog(ref strRx);
            if (res != ReturnCodes.OK)
            {
                return res;
            }
            if (strRx.campos.Length != 1)
            {
                return ReturnCodes.ERR_FORMAT;
            }
            if (!iValbeza.gsig_dev.LoadConfig(strRx.campos[0].dato, strRx.campos[0].tam, devValbeza.alignment))
            {
                return ReturnCodes.ERR_FORMAT;
            }
            return ReturnCodes.OK;
        }
        /// <summary>
        /// Sends the editable multigen configuration as CONFIG command 10, in INIT and CONTINUE
        /// chunks.
        /// </summary>
        private ReturnCodes SetCmdConfigMultiGen()
        {
            strTx.dir = valbezaDef.DirCodes.WRITE;
            strTx.g_cmd = valbezaDef.GroupCmdCodes.CONFIG;
            strTx.cmd = 10;
            strTx.flag_1 = valbezaDef.FlagCodes.NONE;
            strTx.flag_2 = valbezaDef.FlagCodes.NONE;
            strTx.n_cmp = 0;
            strTx.tam_data = 0;
            strTx.n_cmp = 1;
            strTx.campos = new valbezaDef.ProtocolField[strTx.n_cmp];
            byte[] data = null;
            iValbeza.mgen.SaveConfig(ref data, devValbeza.alignment);
            int tam = data.Length;
            int off = 0;

            strTx.flag_2 = valbezaDef.FlagCodes.INIT;
            while (tam > 0)
            {
                strTx.n_msg++;
                if (tam > devValbeza.data_cmp_tx_max)
                {
                    strTx.campos[0].tam = (UInt16)devValbeza.data_cmp_tx_max;
                }
                else
                {
                    strTx.campos[0].tam = (UInt16)tam;
                }
                strTx.campos[0].dato = new byte[strTx.campos[0].tam];
                Buffer.BlockCopy(data, off, strTx.campos[0].dato, 0, strTx.campos[0].tam);
                ProtUpdTamData(ref strTx);

                ReturnCodes res = valbezaTxDialog(strTx);

                if (res != ReturnCodes.OK)
                {
                    return res;
                }
                res = valbezaRxDialog(ref strRx);
                if (res != ReturnCodes.OK)
                {
                    return res;
                }
                strTx.flag_2 = valbezaDef.FlagCodes.CONTINUE;
                off += strTx.campos[0].tam;
                tam -= strTx.campos[0].tam;
            }

            return ReturnCodes.OK;
        }
        /// <summary>
        /// CONFIG command 10 read into mgen_dev.
        /// </summary>
        private ReturnCodes GetCmdConfigMultiGen()
        {
            strTx.n_msg++;
            strTx.dir = valbezaDef.DirCodes.READ;
            strTx.g_cmd = valbezaDef.GroupCmdCodes.CONFIG;
            strTx.cmd = 10;
            strTx.flag_1 = valbezaDef.FlagCodes.NONE;
            strTx.flag_2 = valbezaDef.FlagCodes.NONE;
            strTx.n_cmp = 0;
            strTx.tam_data = 0;
            ReturnCodes res = valbezaTxDialog(strTx);
            if (res != ReturnCodes.OK)
            {
                return res;
            }
            res = valbezaRxDialog(ref strRx);
            if (res != ReturnCodes.OK)
            {
                return res;
            }
            if (strRx.campos.Length != 1)
            {
                return ReturnCodes.ERR_FORMAT;
            }
            if (!iValbeza.mgen_dev.LoadConfig(strRx.campos[0].dato, strRx.campos[0].tam, devValbeza.alignment))
            {
                return ReturnCodes.ERR_FORMAT;
            }
            return ReturnCodes.OK;
        }
        /// <summary>
        /// Sends the multigen sample data as CONFIG command 11, in chunks, with a
        /// VALBEZA_UPLOAD_PROGRESS event before each chunk and a final 100. Example: 1000 bytes
        /// with a 400-byte limit report 0, 40, 80 and then 100.
        /// </summary>
        private ReturnCodes SetCmdDataMultiGen()
        {
            strTx.dir = valbezaDef.DirCodes.WRITE;
            strTx.g_cmd = valbezaDef.GroupCmdCodes.CONFIG;
            strTx.cmd = 11;
            strTx.flag_1 = valbezaDef.FlagCodes.NONE;
            strTx.flag_2 = valbezaDef.FlagCodes.NONE;
            strTx.n_cmp = 0;
            strTx.tam_data = 0;
            strTx.n_cmp = 1;
            strTx.campos = new valbezaDef.ProtocolField[strTx.n_cmp];
            byte[] data = null;

            iValbeza.mgen.SaveData(ref data, devValbeza.alignment);

            int tam = data.Length;
            int off = 0;
            strTx.flag_2 = valbezaDef.FlagCodes.INIT;
            int tam_total = tam;
            while (tam > 0)
            {
                // Progress counts the bytes already acknowledged, so it never reaches 100 inside
                // the loop. Empty data skips the loop, so there is no division by zero.
                int progress = (off * TIMEOUT_AUTO_READ_INIT) / tam_total;
                if (progress > TIMEOUT_AUTO_READ_INIT)
                    progress = TIMEOUT_AUTO_READ_INIT;

                paramUi.code = progress;
                paramUi.cmd = CmdCodes.VALBEZA_UPLOAD_PROGRESS;
                paramUi.data = null;
                paramUi.msg = "";
                paramUi.status = ProcCodes.OK;
                UiInvoke();

                strTx.n_msg++;
                if (tam > devValbeza.data_cmp_tx_max)
                {
                    strTx.campos[0].tam = (UInt16)devValbeza.data_cmp_tx_max;
                }
                else
                {
                    strTx.campos[0].tam = (UInt16)tam;
                }
                strTx.campos[0].dato = new byte[strTx.campos[0].tam];
                Buffer.BlockCopy(data, off, strTx.campos[0].dato, 0, strTx.campos[0].tam);
                ProtUpdTamData(ref strTx);
                ReturnCodes res = valbezaTxDialog(strTx);

                if (res != ReturnCodes.OK)
                {
                    return res;
                }
                res = valbezaRxDialog(ref strRx);
                if (res != ReturnCodes.OK)
                {
                    return res;
                }
                strTx.flag_2 = valbezaDef.FlagCodes.CONTINUE;
                off += strTx.campos[0].tam;
                tam -= strTx.campos[0].tam;

                // A cancel is seen only after the current chunk has been acknowledged. The unit
                // may then hold part of the data, and the caller sends SetCmdCancel.
                if (_cancel_down_up)
                {
                    _cancel_down_up = false;
                    return ReturnCodes.ERR_CANCEL;
                }
            }
            paramUi.code = TIMEOUT_AUTO_READ_INIT;
            paramUi.cmd = CmdCodes.VALBEZA_UPLOAD_PROGRESS;
            paramUi.data = null;
            paramUi.msg = "";
            paramUi.status = ProcCodes.OK;
            UiInvoke();

            return ReturnCodes.OK;
        }
        /// <summary>
        /// CONFIG command 11 read into mgen_dev. A request is sent, then replies are read: after
        /// OK_NO_ANSWER the next frame is read without a new request, and after OK a new request
        /// with flag CONTINUE and a new message number follows. A reply with flag_2 I_ERR is the
        /// last frame.
        /// </summary>
        private ReturnCodes GetCmdDataMultiGen()
        {
            strTx.n_msg++;
            strTx.dir = valbezaDef.DirCodes.READ;
            strTx.g_cmd = valbezaDef.GroupCmdCodes.CONFIG;
            strTx.cmd = 11;
            strTx.flag_1 = valbezaDef.FlagCodes.NONE;
            strTx.flag_2 = valbezaDef.FlagCodes.NONE;
            strTx.n_cmp = 0;
            strTx.tam_data = 0;
            // 100 stands in as the total size until the first frame gives the real one, so the
            // first progress value is 0 × 100 / 100 = 0.
            int tam = TIMEOUT_AUTO_READ_INIT;
            int progress = 0;
            byte[] data = null;
            try
            {
                strTx.flag_2 = valbezaDef.FlagCodes.NONE;
                int off = 0;
                ReturnCodes res = ReturnCodes.OK;
                while (true)
                {
                    // A cancel is checked only before a new request is sent, not between frames of
                    // one answer.
                    if (res != ReturnCodes.OK_NO_ANSWER)
                    {
                        if (_cancel_down_up)
                        {
                            _cancel_down_up = false;
                            return ReturnCodes.ERR_CANCEL;
                        }

                        res = valbezaTxDialog(strTx);

                        if (res != ReturnCodes.OK)
                        {
                            return res;
                        }
                    }
                    progress = (off * TIMEOUT_AUTO_READ_INIT) / tam;
                    if (progress > TIMEOUT_AUTO_READ_INIT)
                        progress = TIMEOUT_AUTO_READ_INIT;

                    paramUi.code = progress;
                    paramUi.cmd = CmdCodes.VALBEZA_DOWNLOAD_PROGRESS;
                    paramUi.data = null;
                    paramUi.msg = "";
                    paramUi.status = ProcCodes.OK;
                    UiInvoke();

                    res = valbezaRxDialog(ref strRx);

                    switch (res)
                    {
                        case ReturnCodes.OK:
                        case ReturnCodes.OK_NO_ANSWER:
                            // The first frame carries the total size, read by mgen.GetTamData, and
                            // the buffer is sized to it. Example: total 3000 bytes with 1000
                            // received gives progress 33.
                            if (off == 0)
                            {
                                UInt32 offaux = 0;
                                tam = (int)iValbeza.mgen.GetTamData(strRx.campos[0].dato, ref offaux, devValbeza.alignment);
                                Array.Resize<byte>(ref data, tam);
                            }
                            Array.Copy(strRx.campos[0].dato, 0, data, off, strRx.campos[0].tam);
                            off += strRx.campos[0].tam;
                            // After the last frame no continuation is prepared, and the loop exits
                            // below.
                            if (strRx.flag_2 != valbezaDef.FlagCodes.I_ERR)
                            {
                                strTx.flag_2 = valbezaDef.FlagCodes.CONTINUE;
                                strTx.n_msg++;
                            }
                            break;
                        default:
                            return res;
                    }
                    // The end-marker flag stops the loop. Frames larger than the buffer throw and
                    // are returned as ERR_UNK.
                    if (strRx.flag_2 == valbezaDef.FlagCodes.I_ERR)
                        break;
                }
                progress = TIMEOUT_AUTO_READ_INIT;
                paramUi.code = progress;
                paramUi.cmd = CmdCodes.VALBEZA_DOWNLOAD_PROGRESS;
                paramUi.data = null;
                paramUi.msg = "";
                paramUi.status = ProcCodes.OK;
                UiInvoke();

                // The assembled data is parsed into mgen_dev only after the whole transfer, so an
                // interrupted read leaves the earlier device copy in place.
                if (!iValbeza.mgen_dev.LoadData(data, tam, devValbeza.alignment))
                {
                    return ReturnCodes.ERR_FORMAT;
                }
                return ReturnCodes.OK;
            }
            catch (Exception ex)
            {
                _exception = ex;
                return ReturnCodes.ERR_UNK;
            }
        }
        /// <summary>
        /// CONFIG command 3 read. The single field is decoded into iValbeza.rtc.
        /// </summary>
        private ReturnCodes GetCmdRTC()
        {
            strTx.n_msg++;
            strTx.dir = valbezaDef.DirCodes.READ;
            strTx.g_cmd = valbezaDef.GroupCmdCodes.CONFIG;
            strTx.cmd = 3;
            strTx.flag_1 = valbezaDef.FlagCodes.NONE;
            strTx.flag_2 = valbezaDef.FlagCodes.NONE;
            strTx.n_cmp = 0;
            strTx.tam_data = 0;
            ReturnCodes res = valbezaTxDialog(strTx);
            if (res != ReturnCodes.OK)
            {
                return res;
            }
            res = valbezaRxDialog(ref strRx);
            if (res != ReturnCodes.OK)
            {
                return res;
            }
            if (strRx.campos.Length != 1)
            {
                return ReturnCodes.ERR_FORMAT;
            }
            if (!Convertion.Byte_to_FH(strRx.campos[0].dato, 0, ref iValbeza.rtc, devValbeza.alignment))
            {
                return ReturnCodes.ERR_FORMAT;
            }

            return ReturnCodes.OK;
        }
        /// <summary>
        /// CONFIG command 3 write with the time packed in 7 bytes by Convertion.FH_to_Byte. The
        /// reply is returned without decoding.
        /// </summary>
        private ReturnCodes SetCmdRTC(DateTime dtime)
        {
            strTx.n_msg++;
            strTx.dir = valbezaDef.DirCodes.WRITE;
            strTx.g_cmd = valbezaDef.GroupCmdCodes.CONFIG;
            strTx.cmd = 3;
            strTx.flag_1 = valbezaDef.FlagCodes.NONE;
            strTx.flag_2 = valbezaDef.FlagCodes.NONE;
            strTx.n_cmp = 0;
            strTx.tam_data = 0;
            strTx.n_cmp = 1;
            strTx.campos = new valbezaDef.ProtocolField[strTx.n_cmp];
            strTx.campos[0].tam = 7;
            strTx.campos[0].dato = new byte[strTx.campos[0].tam];
            Convertion.FH_to_Byte(dtime, ref strTx.campos[0].dato, 0, devValbeza.alignment);
            ProtUpdTamData(ref strTx);
            ReturnCodes res = valbezaTxDialog(strTx);

            if (res != ReturnCodes.OK)
            {
                return res;
            }
            res = valbezaRxDialog(ref strRx);
            return res;
        }
        /// <summary>
        /// CONFIG command 5 without fields. The reply is returned without decoding.
        /// </summary>
        private ReturnCodes SetCmdDefault()
        {
            strTx.n_msg++;
            strTx.dir = valbezaDef.DirCodes.WRITE;
            strTx.g_cmd = valbezaDef.GroupCmdCodes.CONFIG;
            strTx.cmd = 5;
            strTx.flag_1 = valbezaDef.FlagCodes.NONE;
            strTx.flag_2 = valbezaDef.FlagCodes.NONE;
            strTx.n_cmp = 0;
            strTx.tam_data = 0;
            ReturnCodes res = valbezaTxDialog(strTx);

            if (res != ReturnCodes.OK)
            {
                return res;
            }
            res = valbezaRxDialog(ref strRx);
            return res;
        }
        /// <summary>
        /// CONFIG command 6 write. The 8 characters checked by the caller go into a 9-byte field.
        /// </summary>
        private ReturnCodes SetCmdSerial(string serial)
        {
            strTx.n_msg++;
            strTx.dir = valbezaDef.DirCodes.WRITE;
            strTx.g_cmd = valbezaDef.GroupCmdCodes.CONFIG;
            strTx.cmd = 6;
            strTx.flag_1 = valbezaDef.FlagCodes.NONE;
            strTx.flag_2 = valbezaDef.FlagCodes.NONE;
            strTx.n_cmp = 0;
            strTx.tam_data = 0;
            strTx.n_cmp = 1;
            strTx.campos = new valbezaDef.ProtocolField[strTx.n_cmp];
            strTx.campos[0].tam = 9;
            strTx.campos[0].dato = new byte[strTx.campos[0].tam];
            Convertion.String_to_Byte(serial, ref strTx.campos[0].dato, 0, 9);
            ProtUpdTamData(ref strTx);
            ReturnCodes res = valbezaTxDialog(strTx);
            if (res != ReturnCodes.OK)
            {
                return res;
            }
            res = valbezaRxDialog(ref strRx);
            return res;
        }
        /// <summary>
        /// CONFIG command 8 write, with the same 9-byte field layout as SetCmdSerial.
        /// </summary>
        private ReturnCodes SetCmdPlaca(string nplaca)
        {
            strTx.n_msg++;
            strTx.dir = valbezaDef.DirCodes.WRITE;
            strTx.g_cmd = valbezaDef.GroupCmdCodes.CONFIG;
            strTx.cmd = 8;
            strTx.flag_1 = valbezaDef.FlagCodes.NONE;
            strTx.flag_2 = valbezaDef.FlagCodes.NONE;
            strTx.n_cmp = 0;
            strTx.tam_data = 0;
            strTx.n_cmp = 1;
            strTx.campos = new valbezaDef.ProtocolField[strTx.n_cmp];
            strTx.campos[0].tam = 9;
            strTx.campos[0].dato = new byte[strTx.campos[0].tam];
            Convertion.String_to_Byte(nplaca, ref strTx.campos[0].dato, 0, 9);
            ProtUpdTamData(ref strTx);
            ReturnCodes res = valbezaTxDialog(strTx);
            if (res != ReturnCodes.OK)
            {
                return res;
            }
            res = valbezaRxDialog(ref strRx);
            return res;
        }
        /// <summary>
        /// CONFIG command 4 write of one 4-byte value. GetCmdCode reads with the same group and
        /// command.
        /// </summary>
        private ReturnCodes SetCmdCode(UInt32 ccode)
        {
            strTx.n_msg++;
            strTx.dir = valbezaDef.DirCodes.WRITE;
            strTx.g_cmd = valbezaDef.GroupCmdCodes.CONFIG;
            strTx.cmd = 4;
            strTx.flag_1 = valbezaDef.FlagCodes.NONE;
            strTx.flag_2 = valbezaDef.FlagCodes.NONE;
            strTx.n_cmp = 0;
            strTx.tam_data = 0;
            strTx.n_cmp = 1;
            strTx.campos = new valbezaDef.ProtocolField[strTx.n_cmp];
            strTx.campos[0].tam = 4;
            strTx.campos[0].dato = new byte[strTx.campos[0].tam];
            Convertion.UInt32_to_Byte(ccode, ref strTx.campos[0].dato, 0, devValbeza.alignment);
            ProtUpdTamData(ref strTx);
            ReturnCodes res = valbezaTxDialog(strTx);
            if (res != ReturnCodes.OK)
            {
                return res;
            }
            res = valbezaRxDialog(ref strRx);
            return res;
        }
        /// <summary>
        /// One byte per function. Bit 7 means the function is present, bit 6 means it is active,
        /// and the low 6 bits are its index. Example: 0xC3 is function 3, active. From protocol
        /// 3.02 the field is twice as long, and the second half gives test time in 2-minute units.
        /// Example: 15 means 30 minutes. A function that is not active but has a test time is shown
        /// as active in test mode. Indexes past FUNCTIONS_VALBEZA are skipped.
        /// </summary>
        private ReturnCodes GetCmdCode()
        {
            strTx.n_msg++;
            strTx.dir = valbezaDef.DirCodes.READ;
            strTx.g_cmd = valbezaDef.GroupCmdCodes.CONFIG;
            strTx.cmd = 4;
            strTx.flag_1 = valbezaDef.FlagCodes.NONE;
            strTx.flag_2 = valbezaDef.FlagCodes.NONE;
            strTx.n_cmp = 0;
            strTx.tam_data = 0;
            iValbeza.lst_functions = null;
            ReturnCodes res = valbezaTxDialog(strTx);
            if (res != ReturnCodes.OK)
            {
                return res;
            }
            res = valbezaRxDialog(ref strRx);
            if (res != ReturnCodes.OK)
            {
                return res;
            }
            if (strRx.campos.Length != 1)
            {
                return ReturnCodes.ERR_FORMAT;
            }
            functionTaldavo[] aux_functions = null;
            int n_fun = 0;
            int tam = (int)strRx.campos[0].tam;
            // From protocol 3.02 only the first half of the field holds function bytes. The second
            // half is read further down at the same index plus that half length.
            if (iValbeza.ident.n_protocol >= 3.02f)
            {
                tam /= 2;
            }
            for (int i = 0; i < tam; i++)
            {
                if ((strRx.campos[0].dato[i] & 0x80) != 0)
                {
                    // Masking off the two top bits leaves the function index.
                    byte fun = (byte)(strRx.campos[0].dato[i] & ~(0xC0));
                    if (fun < valbezaDef.FUNCTIONS_VALBEZA.Length)
                    {
                        Array.Resize<functionTaldavo>(ref aux_functions, n_fun + 1);
                        aux_functions[n_fun].funcion = fun;
                        aux_functions[n_fun].description = valbezaDef.FUNCTIONS_VALBEZA_STR[fun];
                        aux_functions[n_fun].timetest_min = 0;
                        aux_functions[n_fun].test_mode = false;
                        if ((strRx.campos[0].dato[i] & 0x40) != 0)
                        {
                            aux_functions[n_fun].active = true;
                        }
                        else
                        {
                            aux_functions[n_fun].active = false;
                        }
                        if (iValbeza.ident.n_protocol >= 3.02f)
                        {
                            // The byte is a count of 2-minute units, so it is doubled to give
                            // minutes.
                            aux_functions[n_fun].timetest_min = strRx.campos[0].dato[tam + i];
                            aux_functions[n_fun].timetest_min *= 2;
                            if (!aux_functions[n_fun].active && aux_functions[n_fun].timetest_min != 0)
                            {
                                aux_functions[n_fun].active = true;
                                aux_functions[n_fun].test_mode = true;
                            }
                        }
                        n_fun++;
                    }
                }
            }
            if (aux_functions != null)
                iValbeza.lst_functions = (functionTaldavo[])aux_functions.Clone();
            return ReturnCodes.OK;
        }
        /// <summary>
        /// TEST command 1 read for one channel id, sent in a 4-byte field. Field 0 of the reply is
        /// a 4-byte time in milliseconds, stored as bcfg_dev.time_mon. An optional field 1 may
        /// carry CAN-bus frames, and each frame is stored and then announced with one
        /// VALBEZA_READ_CHANNEL event.
        /// </summary>
        private ReturnCodes GetCmdValueCH(string id)
        {
            strTx.n_msg++;
            strTx.dir = valbezaDef.DirCodes.READ;
            strTx.g_cmd = valbezaDef.GroupCmdCodes.TEST;
            strTx.cmd = 1;
            strTx.flag_1 = valbezaDef.FlagCodes.NONE;
            strTx.flag_2 = valbezaDef.FlagCodes.NONE;
            strTx.tam_data = 0;
            strTx.n_cmp = 1;
            strTx.campos = new valbezaDef.ProtocolField[strTx.n_cmp];
            strTx.campos[0].tam = 4;
            strTx.campos[0].dato = new byte[strTx.campos[0].tam];
            Convertion.String_to_Byte(id, ref strTx.campos[0].dato, 0, 4);
            ProtUpdTamData(ref strTx);
            ReturnCodes res = valbezaTxDialog(strTx);
            if (res != ReturnCodes.OK)
            {
                return res;
            }
            res = valbezaRxDialog(ref strRx);
            if (res != ReturnCodes.OK)
            {
                return res;
            }
            // The time is stored before the optional data is checked, so a reply with only a time
            // still updates time_mon.
            UInt32 time_ms = 0;
            Convertion.Byte_to_UInt32_NO_Swap(strRx.campos[0].dato, 0, ref time_ms, devValbeza.alignment);
            iValbeza.bcfg_dev.time_mon = time_ms;
            if (strRx.n_cmp < 2)
            {
                return ReturnCodes.OK;
            }
            try
            {
                int off = 0;
                off += 4;
                // Field 1 starts with 4 skipped bytes, and its fifth byte must equal 80 for frames
                // to be read. Next comes a one-byte frame count. Each frame is 18 bytes: 4-byte
                // CAN id, mask byte, 4-byte start, DLC byte and 8 data bytes. Example: 2 frames
                // need 6 + 36 = 42 bytes, and a shorter field throws and gives ERR_FORMAT.
                if (strRx.campos[1].dato[off++] == 80)
                {
                    byte cant_ch = strRx.campos[1].dato[off++];
                    for (int i = 0; i < cant_ch; i++)
                    {
                        UInt32 canid = 0;
                        Convertion.Byte_to_UInt32_NO_Swap(strRx.campos[1].dato, off, ref canid, devValbeza.alignment);
                        off += 4;
                        byte mask = strRx.campos[1].dato[off++];
                        UInt32 @sbyte = 0;
                        Convertion.Byte_to_UInt32_NO_Swap(strRx.campos[1].dato, off, ref @sbyte, devValbeza.alignment);
                        off += 4;
                        byte dlc = strRx.campos[1].dato[off++];
                        byte[] bytes = new byte[8];
                        Array.Copy(strRx.campos[1].dato, off, bytes, 0, 8);
                        off += 8;
                        iValbeza.bcfg_dev.SetValueCanBus(canid, mask, @sbyte, dlc, bytes);
                        paramUi.code = 0;
                        paramUi.cmd = CmdCodes.VALBEZA_READ_CHANNEL;
                        paramUi.data = null;
                        paramUi.d_object = null;
                        paramUi.msg = "";
                        paramUi.status = ProcCodes.OK;
                        UiInvoke();
                    }
                }
            }
            catch (Exception ex)
            {
                _exception = ex;
                return ReturnCodes.ERR_FORMAT;
            }
            return ReturnCodes.OK;
        }
        /// <summary>
        /// TEST command 1 read with no id returns all monitored channels. Field 0 is the time, and
        /// each further field is one channel: a 3-character id in a 4-byte slot, a type letter,
        /// then the value or values. Values are stored in bcfg_dev with that time.
        /// </summary>
        private ReturnCodes GetCmdValueCHs()
        {
            strTx.n_msg++;
            strTx.dir = valbezaDef.DirCodes.READ;
            strTx.g_cmd = valbezaDef.GroupCmdCodes.TEST;
            strTx.cmd = 1;
            strTx.flag_1 = valbezaDef.FlagCodes.NONE;
            strTx.flag_2 = valbezaDef.FlagCodes.NONE;
            strTx.n_cmp = 0;
            strTx.tam_data = 0;
            ReturnCodes res = valbezaTxDialog(strTx);
            if (res != ReturnCodes.OK)
            {
                return res;
            }
            res = valbezaRxDialog(ref strRx);
            if (res != ReturnCodes.OK)
            {
                return res;
            }
            UInt32 time_ms = 0;
            Convertion.Byte_to_UInt32_NO_Swap(strRx.campos[0].dato, 0, ref time_ms, devValbeza.alignment);
            iValbeza.bcfg_dev.time_mon = time_ms;
            if (strRx.n_cmp < 2)
            {
                return ReturnCodes.OK;
            }
            for (int i = 1; i < strRx.n_cmp; i++)
            {
                try
                {
                    int off = 0;
                    // Only the first 3 of the 4 id bytes form the id.
                    string id = Convertion.Byte_to_String(strRx.campos[i].dato, 0, 3);
                    off += 4;
                    char type = (char)strRx.campos[i].dato[off++];
                    float value1 = 0, value2 = 0;
                    // 'F' is one float, used for both values. 'M' is two floats. 'B' is one byte.
                    // 'H' is one byte plus, when more bytes follow, a calendar block of a 4-byte
                    // date, a state byte, a 2-byte year and a 2-byte value. An unknown letter
                    // stores 0 for both values.
                    switch (type)
                    {
                        case 'F':
                            Convertion.Byte_to_Single_NO_Swap(strRx.campos[i].dato, off, ref value1, devValbeza.alignment);
                            off += sizeof(float);
                            value2 = value1;
                            break;
                        case 'M':
                            Convertion.Byte_to_Single_NO_Swap(strRx.campos[i].dato, off, ref value1, devValbeza.alignment);
                            off += sizeof(float);
                            Convertion.Byte_to_Single_NO_Swap(strRx.campos[i].dato, off, ref value2, devValbeza.alignment);
                            off += sizeof(float);
                            break;
                        case 'B':
                            value1 = strRx.campos[i].dato[off++];
                            value2 = value1;
                            break;
                        // The calendar part is optional, so a field that ends after the byte
                        // stores just that byte as the first value.
                        case 'H':
                            value1 = strRx.campos[i].dato[off++];
                            if (off < strRx.campos[i].tam)
                            {
                                DateTime calendar = new DateTime();
                                Convertion.Byte_to_Fecha(strRx.campos[i].dato, off, ref calendar, devValbeza.alignment);
                                off += 4;
                                byte cal_state = strRx.campos[i].dato[off];
                                off += 1;
                                UInt16 year = 0;
                                Convertion.Byte_to_UInt16_NO_Swap(strRx.campos[i].dato, off, ref year, devValbeza.alignment);
                                off += 2;
                                UInt16 value = 0;
                                Convertion.Byte_to_UInt16_NO_Swap(strRx.campos[i].dato, off, ref value, devValbeza.alignment);
                                off += 2;
                                value2 = value;
                                iValbeza.bcfg_dev.SetValueCalendar(calendar, cal_state, year, value);
                            }
                            break;
                    }

                    // One malformed channel field stops the loop with ERR_FORMAT. Channels stored
                    // before it keep their new values.
                    iValbeza.bcfg_dev.SetValuesCH(id, value1, value2, iValbeza.bcfg_dev.time_mon);
                }
                catch (Exception ex)
                {
                    _exception = ex;
                    return ReturnCodes.ERR_FORMAT;
                }
            }

            return ReturnCodes.OK;
        }
        /// <summary>
        /// TEST command 1 write of a byte array to a channel. The channel must exist in bcfg_dev
        /// with a non-zero mode_mon. The bytes go out in pieces of up to 8, each frame repeating
        /// the id field, and each piece must be acknowledged.
        /// </summary>
        private ReturnCodes SetCmdValueBArrayCH(string id, byte[] value)
        {
            strTx.n_msg++;
            strTx.dir = valbezaDef.DirCodes.WRITE;
            strTx.g_cmd = valbezaDef.GroupCmdCodes.TEST;
            strTx.cmd = 1;
            strTx.flag_1 = valbezaDef.FlagCodes.NONE;
            strTx.flag_2 = valbezaDef.FlagCodes.NONE;
            strTx.n_cmp = 0;
            strTx.tam_data = 0;
            valbezaBConfig.ChannelInfo ch_info= new valbezaBConfig.ChannelInfo();
            if (!iValbeza.bcfg_dev.GetInfoCH(id, ref ch_info))
                return ReturnCodes.ERR_PARAM;
            // Channels with mode_mon 0 are not writable through this path.
            if (ch_info.mode_mon == 0)
                return ReturnCodes.ERR_PARAM;
            int off = 0;
            while (off < value.Length)
            {

                strTx.n_cmp = 2;
                strTx.campos = new valbezaDef.ProtocolField[strTx.n_cmp];
                strTx.campos[0].tam = 4;
                strTx.campos[0].dato = new byte[strTx.campos[0].tam];
                Convertion.String_to_Byte(id, ref strTx.campos[0].dato, 0, 4);
                // Example: 20 bytes go out as 8, 8 and 4.
                int tam = value.Length - off;
                if (tam > 8)
                    tam = 8;
                strTx.campos[1].tam = (UInt16)tam;
                strTx.campos[1].dato = new byte[strTx.campos[1].tam];
                Array.Copy(value, off, strTx.campos[1].dato, 0, tam);
                ProtUpdTamData(ref strTx);
                ReturnCodes res = valbezaTxDialog(strTx);
                if (res != ReturnCodes.OK)
                {
                    return res;
                }
                res = valbezaRxDialog(ref strRx);
                if (res != ReturnCodes.OK)
                {
                    return res;
                }
                off += tam;
                // 300 ms pause after every piece, including the last.
                Thread.Sleep(300);
            }

            return ReturnCodes.OK;
        }
        /// <summary>
        /// TEST command 1 write of one float value to a channel id, as two 4-byte fields. The
        /// channel must exist in bcfg_dev.
        /// </summary>
        private ReturnCodes SetCmdValueCH(string id, float value)
        {
            strTx.n_msg++;
            strTx.dir = valbezaDef.DirCodes.WRITE;
            strTx.g_cmd = valbezaDef.GroupCmdCodes.TEST;
            strTx.cmd = 1;
            strTx.flag_1 = valbezaDef.FlagCodes.NONE;
            strTx.flag_2 = valbezaDef.FlagCodes.NONE;
            strTx.n_cmp = 0;
            strTx.tam_data = 0;
            valbezaBConfig.ChannelInfo ch_info= new valbezaBConfig.ChannelInfo();
            if (!iValbeza.bcfg_dev.GetInfoCH(id, ref ch_info))
                return ReturnCodes.ERR_PARAM;
            // A channel with mode_mon 0 is refused, except M00, which VIN_CALIB writes.
            if (ch_info.mode_mon == 0 && ch_info.id != "M00")
                return ReturnCodes.ERR_PARAM;
            strTx.n_cmp = 2;
            strTx.campos = new valbezaDef.ProtocolField[strTx.n_cmp];
            strTx.campos[0].tam = 4;
            strTx.campos[0].dato = new byte[strTx.campos[0].tam];
            Convertion.String_to_Byte(id, ref strTx.campos[0].dato, 0, 4);
            strTx.campos[1].tam = 4;
            strTx.campos[1].dato = new byte[strTx.campos[1].tam];
            Convertion.Single_to_Byte(value, ref strTx.campos[1].dato, 0, devValbeza.alignment);
            ProtUpdTamData(ref strTx);
            ReturnCodes res = valbezaTxDialog(strTx);
            if (res != ReturnCodes.OK)
            {
                return res;
            }
            res = valbezaRxDialog(ref strRx);
            return res;
        }
        /// <summary>
        /// CONFIG command 13 write of one byte. The reply is returned without decoding.
        /// </summary>
        private ReturnCodes SetCmdCalib(byte value)
        {
            strTx.n_msg++;
            strTx.dir = valbezaDef.DirCodes.WRITE;
            strTx.g_cmd = valbezaDef.GroupCmdCodes.CONFIG;
            strTx.cmd = 13;
            strTx.flag_1 = valbezaDef.FlagCodes.NONE;
            strTx.flag_2 = valbezaDef.FlagCodes.NONE;
            strTx.n_cmp = 0;
            strTx.tam_data = 0;
            strTx.n_cmp = 1;
            strTx.campos = new valbezaDef.ProtocolField[strTx.n_cmp];
            strTx.campos[0].tam = 1;
            strTx.campos[0].dato = new byte[strTx.campos[0].tam];
            strTx.campos[0].dato[0] = value;
            ProtUpdTamData(ref strTx);
            ReturnCodes res = valbezaTxDialog(strTx);

            if (res != ReturnCodes.OK)
            {
                return res;
            }
            res = valbezaRxDialog(ref strRx);
            return res;
        }
        /// <summary>
        /// CONFIG command 13 read, with the selector byte as the request's field. The reply must
        /// have one field. Only selector 0 stores its first byte in calib.adc; other selectors just
        /// report success.
        /// </summary>
        private ReturnCodes GetCmdCalib(byte value)
        {
            strTx.n_msg++;
            strTx.dir = valbezaDef.DirCodes.READ;
            strTx.g_cmd = valbezaDef.GroupCmdCodes.CONFIG;
            strTx.cmd = 13;
            strTx.flag_1 = valbezaDef.FlagCodes.NONE;
            strTx.flag_2 = valbezaDef.FlagCodes.NONE;
            strTx.n_cmp = 0;
            strTx.tam_data = 0;
            strTx.n_cmp = 1;
            strTx.campos = new valbezaDef.ProtocolField[strTx.n_cmp];
            strTx.campos[0].tam = 1;
            strTx.campos[0].dato = new byte[strTx.campos[0].tam];
            strTx.campos[0].dato[0] = value;
            ProtUpdTamData(ref strTx);
            ReturnCodes res = valbezaTxDialog(strTx);

            if (res != ReturnCodes.OK)
            {
                return res;
            }
            res = valbezaRxDialog(ref strRx);
            if (res != ReturnCodes.OK)
            {
                return res;
            }
            if (strRx.campos.Length != 1)
            {
                return ReturnCodes.ERR_FORMAT;
            }
            if (value == 0)
            {
                iValbeza.calib.adc = strRx.campos[0].dato[0];
            }
            return ReturnCodes.OK;
        }
        /// <summary>
        /// Reads the recording list page by page, then groups parts into recordings. Each page
        /// holds 24-byte entries, and the unit marks more pages with flag_2 CONTINUE. Requests
        /// after the first carry CONTINUE, and the message number advances only when another page
        /// follows. files is cleared first, so any failure before grouping leaves it null.
        /// </summary>
        private ReturnCodes GetCmdListFiles()
        {
            int idx = 0;
            filesAdqComm[] flist_comm = null;
            strTx.n_msg++;
            strTx.dir = valbezaDef.DirCodes.READ;
            strTx.g_cmd = valbezaDef.GroupCmdCodes.ACQUISITION;
            strTx.cmd = 1;
            strTx.flag_1 = valbezaDef.FlagCodes.NONE;
            strTx.flag_2 = valbezaDef.FlagCodes.NONE;
            strTx.n_cmp = 0;
            strTx.tam_data = 0;
            iValbeza.files = null;
            ReturnCodes res;
            // Pages are requested until the unit stops marking more, or until a page arrives with
            // no fields.
            do
            {
                res = valbezaTxDialog(strTx);
                if (res != ReturnCodes.OK)
                {
                    return res;
                }
                res = valbezaRxDialog(ref strRx);
                if (res != ReturnCodes.OK)
                {
                    return res;
                }
                // A page with no fields ends the list. If it is the first page, the method returns
                // OK with files null.
                if (strRx.n_cmp == 0)
                    break;
                int idx_st = idx;
                idx += strRx.n_cmp;
                Array.Resize<filesAdqComm>(ref flist_comm, idx);
                for (int i = 0; i < strRx.n_cmp; i++)
                {
                    // Every entry must be exactly 24 bytes.
                    if (strRx.campos[i].tam != 24)
                    {
                        return ReturnCodes.ERR_FORMAT;
                    }
                    try
                    {
                        Convertion.Byte_to_UInt32_NO_Swap(strRx.campos[i].dato, 0, ref flist_comm[idx_st + i].tam, devValbeza.alignment);
                        flist_comm[idx_st + i].name = new Byte[16];
                        Array.Copy(strRx.campos[i].dato, 4, flist_comm[idx_st + i].name, 0, 16);
                        Convertion.Byte_to_UInt32_NO_Swap(strRx.campos[i].dato, 20, ref flist_comm[idx_st + i].duration, devValbeza.alignment);
                    }
                    catch (Exception ex)
                    {
                        _exception = ex;
                        return ReturnCodes.ERR_FORMAT;
                    }
                }
                // Continuation requests carry CONTINUE.
                strTx.flag_2 = valbezaDef.FlagCodes.CONTINUE;
                if (strRx.flag_2 == valbezaDef.FlagCodes.CONTINUE)
                {
                    strTx.n_msg++;
                }
            } while (strRx.flag_2 == valbezaDef.FlagCodes.CONTINUE);

            // No entries leaves files null, which GetListFiles reports as an empty list.
            if (flist_comm == null)
            {
                return ReturnCodes.OK;
            }

            res = ReturnCodes.OK;
            try
            {
                string last_file = "";
                byte last_sec = 0;
                idx = 0;
                for (int i = 0; i < flist_comm.Length; i++)
                {
                    // The name is decoded by position: bytes 0-2 and 3-5 as two-digit numbers,
                    // bytes 6-13 as text, byte 14 as the part number and byte 15 as the sequence
                    // number. Example: 24,3,15,10,30,5 followed by "ABCD" and sequence 1 gives
                    // "240315-103005-ABCD_001".
                    byte nsec = flist_comm[i].name[15];
                    byte npart = flist_comm[i].name[14];
                    string fname = "";
                    for (int j = 0; j < 3; j++)
                    {
                        fname += flist_comm[i].name[j].ToString("00");
                    }
                    fname += "-";
                    for (int j = 3; j < 6; j++)
                    {
                        fname += flist_comm[i].name[j].ToString("00");
                    }
                    fname += "-";
                    fname += Convertion.Byte_to_String(flist_comm[i].name, 6, 8);
                    fname += "_" + nsec.ToString("000");

                    // At least 22 characters are needed, which means at least 4 characters of
                    // text. A shorter name ends grouping with ERR_FORMAT, keeping the recordings
                    // built so far.
                    if (fname.Length < 22)
                    {
                        res = ReturnCodes.ERR_FORMAT;
                        break;
                    }
                    if (last_file.Length < 22)
                    {
                        last_file = "                         ";
                    }

                    // A new recording starts when the sequence number or the first 7 characters
                    // differ from the previous entry. Otherwise the entry is another part of the
                    // previous recording, so grouping depends on the unit listing parts next to
                    // each other.
                    if (nsec != last_sec || fname.Substring(0, 7) != last_file.Substring(0, 7))
                    {

                        Array.Resize<filesAdq>(ref iValbeza.files, idx + 1);
                        // The recording name is the first 22 characters plus "_" and the sequence
                        // number.
                        iValbeza.files[idx].name = fname.Substring(0, 22) + "_" + nsec.ToString("000");
                        iValbeza.files[idx].tam = flist_comm[i].tam;
                        iValbeza.files[idx].duration = flist_comm[i].duration;
                        iValbeza.files[idx].n_sec = nsec;
                        iValbeza.files[idx].date = DateTime.Now;
                        try
                        {
                            // The date is built from characters 4-5 / 2-3 / 2000 + characters 0-1,
                            // then the time from characters 7-8, 9-10 and 11-12, and parsed with
                            // the current culture. Example: "240315-103005" gives "15/03/2024
                            // 10:30:05". If parsing fails, the date stays at the time of listing.
                            string auxd = fname.Substring(4, 2) + "/" + fname.Substring(2, 2) + "/";
                            auxd += Convert.ToString(Convert.ToInt16(fname.Substring(0, 2)) + 2000);
                            auxd += " " + fname.Substring(7, 2) + ":" + fname.Substring(9, 2) + ":" + fname.Substring(11, 2);
                            iValbeza.files[idx].date = Convert.ToDateTime(auxd);
                        }
                        catch
                        {
                        }
                        iValbeza.files[idx].files = new fileAdqInt[1];
                        iValbeza.files[idx].files[0].name = fname;
                        iValbeza.files[idx].files[0].name_byte = flist_comm[i].name;
                        iValbeza.files[idx].files[0].tam = flist_comm[i].tam;
                        iValbeza.files[idx].files[0].duration = flist_comm[i].duration;
                        iValbeza.files[idx].files[0].n_part = npart;
                        idx++;
                    }
                    else
                    {
                        // A further part adds its size and duration to the recording and is
                        // appended to its part list.
                        iValbeza.files[idx - 1].tam += flist_comm[i].tam;
                        iValbeza.files[idx - 1].duration += flist_comm[i].duration;

                        int idx_np = iValbeza.files[idx - 1].files.Length;
                        Array.Resize<fileAdqInt>(ref iValbeza.files[idx - 1].files, idx_np + 1);
                        iValbeza.files[idx - 1].files[idx_np].name = fname;
                        iValbeza.files[idx - 1].files[idx_np].name_byte = flist_comm[i].name;
                        iValbeza.files[idx - 1].files[idx_np].tam = flist_comm[i].tam;
                        iValbeza.files[idx - 1].files[idx_np].duration = flist_comm[i].duration;
                        iValbeza.files[idx - 1].files[idx_np].n_part = npart;
                    }

                    last_file = fname;
                    last_sec = nsec;
                }
                // Size text: over 1 MiB in MB, over 1 KiB in KB, both with three decimals,
                // otherwise in bytes. Example: 1 572 864 bytes gives "1.500 MB".
                if (iValbeza.files != null)
                {
                    for (int i = 0; i < iValbeza.files.Length; i++)
                    {
                        float tam_aux = iValbeza.files[i].tam;
                        if (iValbeza.files[i].tam > (1024 * 1024))
                        {
                            tam_aux = tam_aux / (1024 * 1024f);
                            iValbeza.files[i].tam_unid = tam_aux.ToString("0.000") + " MB";
                        }
                        else if (iValbeza.files[i].tam > 1024)
                        {
                            tam_aux = tam_aux / 1024f;
                            iValbeza.files[i].tam_unid = tam_aux.ToString("0.000") + " KB";
                        }
                        else
                        {
                            iValbeza.files[i].tam_unid = iValbeza.files[i].tam.ToString("0") + " B";
                        }
                    }
                }
                return res;
            }
            catch (Exception exc)
            {
                _exception = exc;
                iValbeza.files = null;
                return ReturnCodes.ERR_FORMAT;
            }
        }
        /// <summary>
        /// Downloads every part of a named recording, then saves it as one ".pla" file. Each part
        /// is requested by its raw 16-byte name, and frames are read with the same request,
        /// OK_NO_ANSWER and I_ERR rules as GetCmdDataMultiGen. Progress is reported over the whole
        /// recording's size.
        /// </summary>
        private ReturnCodes GetCmdFile(fileDownload ifile, string file_dt)
        {
            int idx = 0;

            if (iValbeza.files == null)
            {
                return ReturnCodes.ERR_PARAM;
            }
            int i = 0;
            // The name must match a recording from the last list. Otherwise, or with no list, the
            // result is ERR_PARAM.
            for (i = 0; i < iValbeza.files.Length; i++)
            {
                if (iValbeza.files[i].name == ifile.name)
                {
                    idx = i;
                    break;
                }
            }
            if (i == iValbeza.files.Length)
            {
                return ReturnCodes.ERR_PARAM;
            }

            strTx.n_msg++;
            strTx.dir = valbezaDef.DirCodes.READ;
            strTx.g_cmd = valbezaDef.GroupCmdCodes.ACQUISITION;
            strTx.cmd = 2;
            strTx.flag_1 = valbezaDef.FlagCodes.NONE;
            strTx.flag_2 = valbezaDef.FlagCodes.NONE;
            strTx.tam_data = 0;
            strTx.n_cmp = 1;
            // One 16-byte name field. The payload length is computed once, since only the field's
            // contents change per part.
            strTx.campos = new valbezaDef.ProtocolField[strTx.n_cmp];
            strTx.campos[0].tam = 16;
            strTx.campos[0].dato = new byte[strTx.campos[0].tam];
            ProtUpdTamData(ref strTx);
            UInt32 tam = 0;
            UInt32 prc = 0;
            try
            {
                // Progress accumulates over all parts. Example: parts of 600 and 400 bytes report
                // 60 after the first.
                for (i = 0; i < iValbeza.files[idx].files.Length; i++)
                {
                    Array.Copy(iValbeza.files[idx].files[i].name_byte, strTx.campos[0].dato, 16);
                    strTx.flag_2 = valbezaDef.FlagCodes.NONE;
                    int off = 0;
                    // Each part's buffer is sized from the listed size. A reply with more bytes
                    // makes the copy throw, which is returned as ERR_UNK.
                    iValbeza.files[idx].files[i].data = new byte[iValbeza.files[idx].files[i].tam];
                    ReturnCodes res = ReturnCodes.OK;
                    while (true)
                    {
                        // A cancel is checked only before a new request is sent.
                        if (res != ReturnCodes.OK_NO_ANSWER)
                        {
                            if (_cancel_down_up)
                            {
                                _cancel_down_up = false;
                                return ReturnCodes.ERR_CANCEL;
                            }
                            res = valbezaTxDialog(strTx);
                            if (res != ReturnCodes.OK)
                            {
                                return res;
                            }
                        }
                        // Progress is computed before each reply is read, from the bytes received
                        // so far.
                        prc = (tam * 100) / iValbeza.files[idx].tam;
                        if (prc > 100)
                            prc = 100;
                        paramUi.code = (int)prc;
                        paramUi.cmd = CmdCodes.VALBEZA_DOWNLOAD_PROGRESS;
                        paramUi.data = null;
                        paramUi.msg = "";
                        paramUi.status = ProcCodes.OK;
                        UiInvoke();

                        res = valbezaRxDialog(ref strRx);

                        switch (res)
                        {
                            case ReturnCodes.OK:
                            case ReturnCodes.OK_NO_ANSWER:
                                // Each frame's bytes are appended at the current offset within the
                                // part.
                                off += strRx.campos[0].tam;
                                tam += strRx.campos[0].tam;
                                Array.Copy(strRx.campos[0].dato, 0, iValbeza.files[idx].files[i].data, off - strRx.campos[0].tam, strRx.campos[0].tam);
                                if (strRx.flag_2 != valbezaDef.FlagCodes.I_ERR)
                                {
                                    strTx.flag_2 = valbezaDef.FlagCodes.CONTINUE;
                                    strTx.n_msg++;
                                }
                                break;
                            default:
                                return res;
                        }
                        if (strRx.flag_2 == valbezaDef.FlagCodes.I_ERR)
                            break;
                    }
                    prc = (tam * 100) / iValbeza.files[idx].tam;
                    if (prc > 100)
                        prc = 100;
                    paramUi.code = (int)prc;
                    paramUi.cmd = CmdCodes.VALBEZA_DOWNLOAD_PROGRESS;
                    paramUi.data = null;
                    paramUi.msg = "";
                    paramUi.status = ProcCodes.OK;
                    UiInvoke();
                }
                string sfilename = ifile.name;
                string dfilename = ifile.path + sfilename + ".pla";
                // With save_orig_file set, each part is also written raw as part name + "_" + part
                // number + ".otc". The first write error stops these copies without failing the
                // download.
                if (_cnfdll.save_orig_file)
                {
                    for (i = 0; i < iValbeza.files[idx].files.Length; i++)
                    {
                        try
                        {
                            FileInfo fhandle_ch = new FileInfo(ifile.path + iValbeza.files[idx].files[i].name + "_" + iValbeza.files[idx].files[i].n_part.ToString() + ".otc");
                            if (fhandle_ch.Exists)
                                fhandle_ch.Delete();
                            BinaryWriter bkup_ch = new BinaryWriter(fhandle_ch.OpenWrite());
                            bkup_ch.Write(iValbeza.files[idx].files[i].data, 0, (int)iValbeza.files[idx].files[i].tam);
                            bkup_ch.Close();
                        }
                        catch
                        {
                            break;
                        }
                    }
                }
                // The recording is saved with binfo_adq and the date text file_dt. If saving
                // fails, the raw parts are written instead, as name_000.otc, name_001.otc and so
                // on, the names LOAD_ORIGINAL_FILE looks for. The result is then ERR_INVALID_FILE
                // even if those writes succeed.
                if (valbezaAdq.SaveFile(dfilename, iValbeza.files[idx], iValbeza.binfo_adq, file_dt, devValbeza.alignment) != valbezaAdq.ReturnCodes.OK)
                {
                    // The fallback names have no ".pla" and are numbered by position, not by part
                    // number.
                    dfilename = ifile.path + ifile.name;
                    try
                    {
                        for (int j = 0; j < iValbeza.files[idx].files.Length; j++)
                        {
                            FileInfo fhandle_ch = new FileInfo(dfilename + "_" + j.ToString("000") + ".otc");
                            if (fhandle_ch.Exists)
                                fhandle_ch.Delete();
                            BinaryWriter bkup_ch = new BinaryWriter(fhandle_ch.OpenWrite());
                            bkup_ch.BaseStream.Write(iValbeza.files[idx].files[j].data, 0, (int)iValbeza.files[idx].files[j].tam);
                            bkup_ch.Close();
                        }
                    }
                    catch (Exception ex)
                    {
                        _exception = ex;
                    }
                    return ReturnCodes.ERR_INVALID_FILE;
                }
                return ReturnCodes.OK;
            }
            catch (Exception ex)
            {
                _exception = ex;
                return ReturnCodes.ERR_UNK;
            }
        }
        /// <summary>
        /// ACQUISITION command 3 without fields deletes all recordings. The reply is returned
        /// without decoding, and the cached list is not touched here.
        /// </summary>
        private ReturnCodes SetCmdFilesAllDel()
        {
            strTx.n_msg++;
            strTx.dir = valbezaDef.DirCodes.WRITE;
            strTx.g_cmd = valbezaDef.GroupCmdCodes.ACQUISITION;
            strTx.cmd = 3;
            strTx.flag_1 = valbezaDef.FlagCodes.NONE;
            strTx.flag_2 = valbezaDef.FlagCodes.NONE;
            strTx.n_cmp = 0;
            strTx.tam_data = 0;
            ReturnCodes res = valbezaTxDialog(strTx);

            if (res != ReturnCodes.OK)
            {
                return res;
            }
            res = valbezaRxDialog(ref strRx);
            return res;
        }
        /// <summary>
        /// Deletes each part of a named recording with ACQUISITION command 4 and a 16-byte name
        /// field. The name must match the last list.
        /// </summary>
        private ReturnCodes SetCmdFileDel(fileDownload ifile)
        {
            int idx = 0;

            if (iValbeza.files == null)
            {
                return ReturnCodes.ERR_PARAM;
            }
            int i = 0;
            for (i = 0; i < iValbeza.files.Length; i++)
            {
                if (iValbeza.files[i].name == ifile.name)
                {
                    idx = i;
                    break;
                }
            }
            if (i == iValbeza.files.Length)
            {
                return ReturnCodes.ERR_PARAM;
            }

            strTx.n_msg++;
            strTx.dir = valbezaDef.DirCodes.WRITE;
            strTx.g_cmd = valbezaDef.GroupCmdCodes.ACQUISITION;
            strTx.cmd = 4;
            strTx.flag_1 = valbezaDef.FlagCodes.NONE;
            strTx.flag_2 = valbezaDef.FlagCodes.NONE;
            strTx.tam_data = 0;
            strTx.n_cmp = 1;
            strTx.campos = new valbezaDef.ProtocolField[strTx.n_cmp];
            strTx.campos[0].tam = 16;
            strTx.campos[0].dato = new byte[strTx.campos[0].tam];
            ProtUpdTamData(ref strTx);
            // The first failed part stops the loop, leaving the later parts on the unit.
            for (i = 0; i < iValbeza.files[idx].files.Length; i++)
            {
                Array.Copy(iValbeza.files[idx].files[i].name_byte, strTx.campos[0].dato, 16);
                ReturnCodes res = valbezaTxDialog(strTx);
                if (res != ReturnCodes.OK)
                {
                    return res;
                }
                res = valbezaRxDialog(ref strRx);
                if (res != ReturnCodes.OK)
                {
                    return res;
                }
            }
            return ReturnCodes.OK;
        }

        /// <summary>
        /// Returns one pending exception, taken in a fixed order: this class, then the device
        /// layer, then the editable configuration, then the device configuration, then the general
        /// info. With clear set, only the one returned is cleared, so repeated calls drain them one
        /// at a time.
        /// </summary>
        public Exception GetException(bool clear)
        {
            Exception ret = null;
            if (_exception != null)
            {
                ret = _exception;
                if (clear)
                    _exception = null;
            }
            else if (devValbeza.dev_exception != null)
            {
                ret = devValbeza.dev_exception;
                if (clear)
                    devValbeza.ClearException();
            }
            else if (iValbeza.bconfig.exception != null)
            {
                ret = iValbeza.bconfig.exception;
                if (clear)
                    iValbeza.bconfig.ClearException();
            }
            else if (iValbeza.bcfg_dev.exception != null)
            {
                ret = iValbeza.bcfg_dev.exception;
                if (clear)
                    iValbeza.bcfg_dev.ClearException();
            }
            else if (iValbeza.binfo.exception != null)
            {
                ret = iValbeza.binfo.exception;
                if (clear)
                    iValbeza.binfo.ClearException();
            }
            return ret;
        }

        public DateTime dev_rtc
        {
            get
            {
                return iValbeza.rtc;
            }
        }
        /// <summary>
        /// Maps the status code to its text through parallel tables. An unknown code gives the
        /// first text.
        /// </summary>
        public string dev_status
        {
            get
            {
                for (int i = 0; i < valbezaDef.STATUS_CODES.Length; i++)
                {
                    if (iValbeza.status == valbezaDef.STATUS_CODES[i])
                        return valbezaDef.STATUS_CODES_STR[i];
                }
                return valbezaDef.STATUS_CODES_STR[0];
            }
        }
        public valbezaDef.StatusCodes dev_status_code
        {
            get
            {
                return iValbeza.status;
            }
        }
        /// <summary>
        /// Same mapping for the mode. An unknown mode gives the first text.
        /// </summary>
        public string dev_mode
        {
            get
            {
                for (int i = 0; i < valbezaDef.MODE_CODES.Length; i++)
                {
                    if (iValbeza.mode == valbezaDef.MODE_CODES[i])
                        return valbezaDef.MODE_CODES_STR[i];
                }
                return valbezaDef.MODE_CODES_STR[0];
            }
        }
        public valbezaDef.ModeCodes dev_mode_code
        {
            get
            {
                return iValbeza.mode;
            }
        }
        public InitializeCodes dev_init
        {
            get
            {
                return iValbeza.init_sts;
            }
        }
        /// <summary>
        /// Reads the device layer's flag directly, so it reflects the current detection rather than
        /// cached state.
        /// </summary>
        public bool boot_mode
        {
            get
            {
                return devValbeza.mode_boot;
            }
        }

        /// <summary>
        /// Entry point for UI commands. File and local-model commands run here at once and return
        /// OK or ERR. Device commands are queued for the worker and return WAIT, and their result
        /// comes later as VALBEZA_PROCESS. Only one command can be queued. A second one gets BUSY, and
        /// so does a caller that finds another ProcessCmd still running after about 500 ms (50
        /// tries of 10 ms).
        /// </summary>
        public ProcCodes ProcessCmd(CmdRxCodes cmd, object data)
        {
            ProcCodes ret = ProcCodes.ERR;
            int cnt = 0;
            // Waits up to 50 × 10 ms for another ProcessCmd call to finish before answering BUSY.
            for (; cnt < 50; cnt++)
            {
                if (proc_cmd_busy == false)
                    break;
                Thread.Sleep(10);
            }
            if (proc_cmd_busy == true)
                return ProcCodes.BUSY;
            proc_cmd_busy = true;
            // Both cancels only raise the flag that a running transfer checks between frames. They
            // do not touch the command slot, so they work while a download or upload is queued.
            if (cmd == CmdRxCodes.CANCEL_DOWNLOAD)
            {
                _cancel_down_up = true;
                proc_cmd_busy = false;
                return ProcCodes.OK;
            }
            else if (cmd == CmdRxCodes.CANCEL_UPLOAD)
            {
                _cancel_down_up = true;
                proc_cmd_busy = false;
                return ProcCodes.OK;
            }
            ret = ProcCodes.ERR;
            switch (cmd)
            {
                // Replaces the editable configuration with the model default and tells the UI at
                // once. The unit is not contacted.
                case CmdRxCodes.NEW_CONFIG:
                    iValbeza.bconfig = new valbezaBConfig(_model);
                    ret = ProcCodes.OK;
                    paramUi.code = 0;
                    paramUi.cmd = CmdCodes.VALBEZA_CHANGE_CONFIG;
                    paramUi.data = null;
                    paramUi.msg = "";
                    paramUi.status = ProcCodes.OK;
                    UiInvoke();
                    break;
                case CmdRxCodes.NEW_INFO_GRAL:
                    iValbeza.binfo = new valbezaBInfo();
                    ret = ProcCodes.OK;
                    break;
                // data is a file name. The editable configuration is saved there, and
                // VALBEZA_CHANGE_CONFIG carries the result in its status.
                case CmdRxCodes.SAVE_FILE_CONFIG:
                    try
                    {
                        string filename = Convert.ToString(data);

                        if (iValbeza.bconfig.SaveFile(filename, devValbeza.alignment))
                        {
                            ret = ProcCodes.OK;
                        }
                        paramUi.code = 0;
                        paramUi.cmd = CmdCodes.VALBEZA_CHANGE_CONFIG;
                        paramUi.data = null;
                        paramUi.msg = "";
                        paramUi.status = ret;
                        UiInvoke();
                    }
                    catch (Exception ex)
                    {
                        _exception = ex;
                    }
                    break;
                // data is a file name. A name ending in ".pla" takes the configuration embedded in
                // a recording, and any other name is loaded as a configuration file. The result is
                // sent with VALBEZA_CHANGE_CONFIG.
                case CmdRxCodes.LOAD_FILE_CONFIG:
                    try
                    {
                        string filename = Convert.ToString(data);
                        // A name shorter than 4 characters makes Substring throw. The exception is
                        // kept and the result is ERR.
                        if (filename.Substring(filename.Length - 4) == ".pla")
                        {
                            valbezaAdq.fileADQ fadq = new valbezaAdq.fileADQ();
                            if (valbezaAdq.LoadFileAdqPlot(filename, ref fadq, devValbeza.alignment) == valbezaAdq.ReturnCodes.OK)
                            {
                                iValbeza.bconfig = (valbezaBConfig)fadq.b_config.cnf.Clone();
                                ret = ProcCodes.OK;
                            }
                        }
                        else if (iValbeza.bconfig.LoadFile(filename, devValbeza.alignment))
                        {
                            ret = ProcCodes.OK;
                        }

                        paramUi.code = 0;
                        paramUi.cmd = CmdCodes.VALBEZA_CHANGE_CONFIG;
                        paramUi.data = null;
                        paramUi.msg = "";
                        paramUi.status = ret;
                        UiInvoke();
                    }
                    catch (Exception ex)
                    {
                        _exception = ex;
                    }

                    break;
                // Same ".pla" rule for the general info, but no UI event is sent.
                case CmdRxCodes.LOAD_FILE_INFO_GRAL:
                    try
                    {
                        string filename = Convert.ToString(data);
                        if (filename.Substring(filename.Length - 4) == ".pla")
                        {
                            valbezaAdq.fileADQ fadq = new valbezaAdq.fileADQ();
                            if (valbezaAdq.LoadFileAdqPlot(filename, ref fadq, devValbeza.alignment) == valbezaAdq.ReturnCodes.OK)
                            {
                                iValbeza.binfo = (valbezaBInfo)fadq.b_info.cnf.Clone();
                                ret = ProcCodes.OK;
                            }
                        }
                        else if (iValbeza.binfo.LoadFile(filename, devValbeza.alignment))
                        {
                            ret = ProcCodes.OK;
                        }
                    }
                    catch (Exception ex)
                    {
                        _exception = ex;
                    }
                    break;
                // The general info is saved together with the editable configuration's header.
                case CmdRxCodes.SAVE_FILE_INFO_GRAL:
                    try
                    {
                        string filename = Convert.ToString(data);
                        if (iValbeza.binfo.SaveFile(filename, devValbeza.alignment, iValbeza.bconfig.header_config))
                        {
                            ret = ProcCodes.OK;
                        }
                    }
                    catch (Exception ex)
                    {
                        _exception = ex;
                    }
                    break;
                // The generator and multigen file commands load into or save from the editable
                // copies only.
                case CmdRxCodes.LOAD_FILE_GEN_SIGNAL:
                    try
                    {
                        string filename = Convert.ToString(data);
                        if (iValbeza.gsignal.LoadCnfFile(filename))
                        {
                            ret = ProcCodes.OK;
                        }
                    }
                    catch (Exception ex)
                    {
                        _exception = ex;
                    }
                    break;
                case CmdRxCodes.SAVE_FILE_GEN_SIGNAL:
                    try
                    {
                        string filename = Convert.ToString(data);
                        if (iValbeza.gsignal.SaveCnfFile(filename))
                        {
                            ret = ProcCodes.OK;
                        }
                    }
                    catch (Exception ex)
                    {
                        _exception = ex;
                    }
                    break;
                case CmdRxCodes.LOAD_FILE_MULTIGEN:
                    try
                    {
                        string filename = Convert.ToString(data);
                        if (iValbeza.mgen.LoadCnfFile(filename))
                        {
                            ret = ProcCodes.OK;
                        }
                    }
                    catch (Exception ex)
                    {
                        _exception = ex;
                    }
                    break;
                case CmdRxCodes.SAVE_FILE_MULTIGEN:
                    try
                    {
                        string filename = Convert.ToString(data);
                        if (iValbeza.mgen.SaveCnfFile(filename))
                        {
                            ret = ProcCodes.OK;
                        }
                    }
                    catch (Exception ex)
                    {
                        _exception = ex;
                    }
                    break;
                // _fileAdq is replaced before loading, so a failed load leaves an empty recording
                // behind for the *_Adq getters.
                case CmdRxCodes.LOAD_ACQFILE:
                    try
                    {
                        string filename = Convert.ToString(data);
                        _fileAdq = new valbezaAdq.fileADQ();
                        if (valbezaAdq.LoadFileAdqPlot(filename, ref _fileAdq, devValbeza.alignment) == valbezaAdq.ReturnCodes.OK)
                        {
                            ret = ProcCodes.OK;
                        }
                    }
                    catch (Exception ex)
                    {
                        _exception = ex;
                    }
                    break;
                case CmdRxCodes.GET_MERGE_CHANNELS:
                    try
                    {
                        adqChannels data_aux = (adqChannels)data;
                        string filename = data_aux.namefile;
                        valbezaAdq.fileADQ mfadq = new valbezaAdq.fileADQ();
                        if (valbezaAdq.LoadFileAdqPlot(filename, ref mfadq, devValbeza.alignment) == valbezaAdq.ReturnCodes.OK)
                        {
                            valbezaBAdq.ChannelInfoMerged chinfo = new valbezaBAdq.ChannelInfoMerged();
                            mfadq.b_adq.cnf.MergeChannels(ref chinfo, data_aux.rate, data_aux.chs);
                        }
                    }
                    catch (Exception ex)
                    {
                        _exception = ex;
                    }
                    break;
                case CmdRxCodes.EXPORT_CHS_DATA:
                    try
                    {
                        adqChannels data_aux = (adqChannels)data;
                        string filename = data_aux.namefile;
                        valbezaAdq.fileADQ mfadq = new valbezaAdq.fileADQ();
                        if (valbezaAdq.LoadFileAdqPlot(filename, ref mfadq, devValbeza.alignment) == valbezaAdq.ReturnCodes.OK)
                        {
                            if (mfadq.b_adq.cnf.ExportChannelsData(data_aux.chs))
                            {
                                ret = ProcCodes.OK;
                            }
                        }
                    }
                    catch (Exception ex)
                    {
                        _exception = ex;
                    }
                    break;
                // Loads a recording and extracts its GPS data. Laps are computed with the two
                // reference values of its S01 configuration entry and a tolerance of 2E-4. The
                // result goes to the UI as VALBEZA_REQUEST_DATA with d_object set to the GPS data.
                case CmdRxCodes.GET_ACQFILE_GPS_DATA:
                    try
                    {
                        string filename = Convert.ToString(data);
                        valbezaAdq.fileADQ mfadq = new valbezaAdq.fileADQ();
                        if (valbezaAdq.LoadFileAdqPlot(filename, ref mfadq, devValbeza.alignment) == valbezaAdq.ReturnCodes.OK)
                        {
                            valbezaBAdq.gpsData gpsData = new valbezaBAdq.gpsData();
                            if (mfadq.b_adq.cnf.GetGPSInfo(ref gpsData))
                            {
                                object aux = null;
                                mfadq.b_config.cnf.GetConfig("S01", ref aux);
                                valbezaBConfig.CHSpecial special = (valbezaBConfig.CHSpecial)aux;
                                mfadq.b_adq.cnf.CalculeLaps(ref gpsData, special.value_ref1, special.value_ref2, 2 * 1E-4f);
                                // 24 equals CmdRxCodes.GET_ACQFILE_GPS_DATA, so code tells the UI
                                // which request the data answers.
                                paramUi.code = 24;
                                paramUi.cmd = CmdCodes.VALBEZA_REQUEST_DATA;
                                paramUi.data = null;
                                paramUi.msg = "";
                                paramUi.d_object = gpsData;
                                paramUi.status = ProcCodes.OK;
                                UiInvoke();
                                ret = ProcCodes.OK;
                            }
                        }
                    }
                    catch (Exception ex)
                    {
                        _exception = ex;
                    }
                    break;
                // data must be a filterChannels. The filters are applied to the named file through
                // valbezaAdq.SetFilterChannel.
                case CmdRxCodes.SET_FILTERS_CH:
                    try
                    {
                        filterChannels data_aux = (filterChannels)data;
                        if (valbezaAdq.SetFilterChannel(data_aux.namefile, devValbeza.alignment, data_aux.chfilters) == valbezaAdq.ReturnCodes.OK)
                        {
                            ret = ProcCodes.OK;
                        }
                    }
                    catch (Exception ex)
                    {
                        _exception = ex;
                    }
                    break;
                // Rebuilds a recording from raw part files. Given a part file name such as
                // "C:\d\REC_000.otc", the last 7 characters are dropped, leaving "C:\d\REC_".
                // Files REC_000.otc to REC_099.otc are read in number order, gaps allowed, and the
                // result is saved as "C:\d\REC.pla".
                case CmdRxCodes.LOAD_ORIGINAL_FILE:
                    try
                    {
                        string filename = (string)data;

                        filesAdq adq_file = new filesAdq();
                        int contfiles = 0;

                        // The given name must end in three digits and ".otc" for the base to come
                        // out right.
                        string ori_file = filename.Remove(filename.Length - 7);

                        // The first loop only counts, so the part array can be sized before the
                        // second loop reads.
                        for (int i = 0; i < 100; i++)
                        {
                            FileInfo fhandle_ch = new FileInfo(ori_file + i.ToString("000") + ".otc");
                            if (fhandle_ch.Exists)
                                contfiles++;
                        }

                        adq_file.files = new fileAdqInt[contfiles];
                        int cont = 0;
                        for (int i = 0; i < 100; i++)
                        {
                            FileInfo fhandle_ch = new FileInfo(ori_file + i.ToString("000") + ".otc");
                            if (fhandle_ch.Exists)
                            {
                                BinaryReader bkup_ch = new BinaryReader(fhandle_ch.OpenRead());
                                adq_file.files[cont].tam = (UInt32)bkup_ch.BaseStream.Length;
                                adq_file.files[cont].data = new byte[adq_file.files[cont].tam];
                                bkup_ch.Read(adq_file.files[cont].data, 0, (int)adq_file.files[cont].tam);
                                bkup_ch.Close();
                                cont++;
                                if (cont >= contfiles)
                                    break;
                            }
                        }
                        // Dropping one more character removes the "_" before adding ".pla".
                        ori_file = ori_file.Remove(ori_file.Length - 1) + ".pla";
                        if (valbezaAdq.SaveFile(ori_file, adq_file, iValbeza.binfo_adq, "", devValbeza.alignment) == valbezaAdq.ReturnCodes.OK)
                        {
                            ret = ProcCodes.OK;
                        }
                    }
                    catch (Exception ex)
                    {
                        _exception = ex;
                    }
                    break;
                // data must be a non-empty valbezaBConfig.ChMonitorValue array. A shallow copy is
                // kept and the command is queued; the worker writes one entry per pass. Null or an
                // empty array returns ERR without queuing.
                case CmdRxCodes.SET_CH_VALUE_LIST:
                    try
                    {
                        valbezaBConfig.ChMonitorValue[] ch = (valbezaBConfig.ChMonitorValue[])data;
                        if (ch == null)
                            break;
                        if (ch.Length < 1)
                            break;
                        _ch_value_list.off = 0;
                        _ch_value_list.data = (valbezaBConfig.ChMonitorValue[])ch.Clone();
                        ret = ProcCodes.WAIT;
                    }
                    catch (Exception exc)
                    {
                        _exception = exc;
                    }
                    break;
                // Both multi-file commands need a non-empty fileDownload array. It is copied and
                // queued, and the worker handles one file per pass.
                case CmdRxCodes.DELETE_MULTIPLE_FILES:
                case CmdRxCodes.GET_MULTIPLE_FILES:
                    try
                    {
                        fileDownload[] data_aux = (fileDownload[])data;
                        if (data_aux == null)
                            break;
                        if (data_aux.Length < 1)
                            break;
                        _ch_files_list.off = 0;
                        _ch_files_list.files = (fileDownload[])data_aux.Clone();
                        ret = ProcCodes.WAIT;
                    }
                    catch (Exception exc)
                    {
                        _exception = exc;
                    }
                    break;
                // Every code without a case here, such as GET_CONFIG or GET_FILE, is queued for
                // the worker.
                default:
                    ret = ProcCodes.WAIT;
                    break;
            }
            // tTaldavo is assigned only by InitializeThread, so before the first successful
            // detection there is no worker and a queued result is turned into ERR.
            if (tTaldavo == null)
            {
                if (ret == ProcCodes.WAIT)
                {
                    ret = ProcCodes.ERR;
                }
            }
            // A command finished here, or refused before queuing, also sets the slot to NONE and
            // OK.
            if (ret != ProcCodes.WAIT)
            {
                receivUi.cmd = CmdRxCodes.NONE;
                receivUi.status = ProcCodes.OK;
            }
            else
            {
                // Only one device command can wait at a time. A second one is answered BUSY, and
                // the queued one is unchanged.
                if (receivUi.status != ProcCodes.OK)
                {
                    ret = ProcCodes.BUSY;
                }
                else
                {
                    // The stopwatch is restarted, so the 5 s limit counts from queuing.
                    receivUi.status = ProcCodes.BUSY;
                    receivUi.timeout.Stop();
                    receivUi.cmd = cmd;
                    receivUi.data = data;
                    receivUi.status = ProcCodes.WAIT;
                    receivUi.timeout.Reset();
                    receivUi.timeout.Start();
                }
            }
            proc_cmd_busy = false;
            return ret;
        }

        /// <summary>
        /// These lookups and the setters below work on the editable bconfig. Changes reach the unit
        /// only through SEND_CONFIG.
        /// </summary>
        public byte cant_ch
        {
            get
            {
                return iValbeza.bconfig.n_channel;
            }
        }
        public byte GetCantCH(string type)
        {
            return iValbeza.bconfig.GetCantCh(type);
        }
        public byte GetCantEventsCH(string type)
        {
            return iValbeza.bconfig.GetCantEventsCh(type);
        }
        public byte GetCantPShiftCH(string type)
        {
            return iValbeza.bconfig.GetCantPShiftCh(type);
        }
        public byte GetCantMDriverCH(string type)
        {
            return iValbeza.bconfig.GetCantMDriverCh(type);
        }
        public byte GetCantDiagGralCH()
        {
            return iValbeza.bconfig.GetCantChDiagGral();
        }
        public byte GetCantCANCH(string type)
        {
            return iValbeza.bconfig.GetCantCANCh(type);
        }

        public bool SetConfigCH(string id, object cnf)
        {
            return iValbeza.bconfig.SetConfig(id, cnf);
        }
        public bool GetConfigCH(string id, ref object cnf)
        {
            return iValbeza.bconfig.GetConfig(id, ref cnf);
        }
        public bool SaveConfigCHFile(string fullname, string id, string unidad, object cnf, object extra = null)
        {
            return iValbeza.bconfig.SaveCnfFile(fullname, id, unidad, cnf, extra);
        }
        /// <summary>
        /// This overload passes a throwaway extra object to LoadCnfFile and discards whatever it
        /// returns.
        /// </summary>
        public bool LoadConfigCHFile(string fullname, ref string id, ref string unidad, ref object cnf)
        {
            object extra = new object();
            return iValbeza.bconfig.LoadCnfFile(fullname, ref id, ref unidad, ref cnf, ref extra);
        }
        public bool LoadConfigCHFile(string fullname, ref string id, string unidad, ref object cnf, ref object extra)
        {
            return iValbeza.bconfig.LoadCnfFile(fullname, ref id, ref unidad, ref cnf, ref extra);
        }
        public bool SaveListConfigCHFile(string fullname, valbezaBConfig.ChannelCnf[] chlist)
        {
            return iValbeza.bconfig.SaveListCnfFile(fullname, chlist);
        }
        public bool LoadListConfigCHFile(string fullname, ref valbezaBConfig.ChannelCnf[] chlist)
        {
            return iValbeza.bconfig.LoadListCnfFile(fullname, ref chlist);
        }
        public Type GetTypeCH(string id)
        {
            return iValbeza.bconfig.GetTypeConfig(id);
        }
        public bool GetInfoCH(string id, ref valbezaBConfig.ChannelInfo info)
        {
            return iValbeza.bconfig.GetInfoCH(id, ref info);
        }
        public bool GetInfoCH(int n_ch, string type, ref valbezaBConfig.ChannelInfo info)
        {
            return iValbeza.bconfig.GetInfoCH(n_ch, type, ref info);
        }
        public bool GetInfoEventsCH(int n_ch, string type, ref valbezaBConfig.ChannelInfo info)
        {
            return iValbeza.bconfig.GetInfoEventsCH(n_ch, type, ref info);
        }
        public bool GetInfoPShiftCH(int n_ch, string type, ref valbezaBConfig.ChannelInfo info)
        {
            return iValbeza.bconfig.GetInfoPShiftCH(n_ch, type, ref info);
        }
        public bool GetInfoMDriverCH(int n_ch, string type, ref valbezaBConfig.ChannelInfo info)
        {
            return iValbeza.bconfig.GetInfoMDriverCH(n_ch, type, ref info);
        }
        public bool GetInfoDiagGralCH(int n_ch, ref valbezaBConfig.ChannelInfo info)
        {
            return iValbeza.bconfig.GetInfoDiagGralCH(n_ch, ref info);
        }
        public string GetChDiagToAlarm(string id_alm, byte limit, bool only_req)
        {
            return iValbeza.bconfig.GetChDiagToAlarm(id_alm, limit, only_req);
        }
        public void FreeChDiagToAlarm(string id_alm, byte limit)
        {
            iValbeza.bconfig.FreeChDiagToAlarm(id_alm, limit);
        }
        public bool GetInfoCANCH(int n_ch, string type, ref valbezaBConfig.ChannelInfo info)
        {
            return iValbeza.bconfig.GetInfoCANCH(n_ch, type, ref info);
        }
        public bool GetInfoCHpName(string name, ref valbezaBConfig.ChannelInfo info)
        {
            return iValbeza.bconfig.GetInfoCHpName(name, ref info);
        }
        public bool GetInfoCH(int n_ch, ref valbezaBConfig.ChannelInfo info)
        {
            return iValbeza.bconfig.GetInfoCH(n_ch, ref info);
        }
        public bool SetNameCH(string id, string name)
        {
            return iValbeza.bconfig.ChangeName(id, name);
        }
        public bool SetUnityCH(string id, string unidad)
        {
            return iValbeza.bconfig.ChangeUnidad(id, unidad);
        }
        public bool SetStatusCH(string id, bool status)
        {
            return iValbeza.bconfig.ChangeStatus(id, status);
        }
        public bool SetFrecuencyCH(string id, UInt16 frecuency)
        {
            return iValbeza.bconfig.ChangeChSampling(id, frecuency);
        }
        public bool CheckNameCH(string id, string name)
        {
            return iValbeza.bconfig.CheckNameCH(id, name);
        }
        //METHODS INFO GRAL
        public bool GetInfoParam(string id, ref valbezaBInfo.InfoItem info)
        {
            return iValbeza.binfo.GetItem(id, ref info);
        }
        public bool GetInfoParam(int num, ref valbezaBInfo.InfoItem info)
        {
            return iValbeza.binfo.GetItem(num, ref info);
        }
        public bool SetInfoParam(string id, string value)
        {
            return iValbeza.binfo.SetValueByID(id, value);
        }
        public bool SetInfoParamAdq(string id, string value)
        {
            return iValbeza.binfo_adq.SetValueByID(id, value);
        }

        /// <summary>
        /// Stored as is and used as the file_dt of every later download until changed.
        /// </summary>
        public void SetAdqFileDate(string dt)
        {
            iValbeza.fileadq_dt = dt;
        }
        public string[] GetListParamID()
        {
            return valbezaBInfo.INFO_GRAL_ID_CMP;
        }
        /// <summary>
        /// Fixed at 15, whatever valbezaBInfo holds.
        /// </summary>
        public byte cant_item_info
        {
            get
            {
                return 15;
            }
        }
        public string GetDiagnosticCH(string id)
        {
            return iValbeza.bconfig.GetDiagnosticCH(id);
        }
        /// <summary>
        /// Reads from bcfg_dev, the copy the monitor polls fill. It returns false when the channel
        /// is unknown or has no current monitor value, but value is set in either case.
        /// </summary>
        public bool GetValueCH(string id, ref float value)
        {
            valbezaBConfig.ChannelInfo chinf = new valbezaBConfig.ChannelInfo();
            bool ret = iValbeza.bcfg_dev.GetInfoCH(id, ref chinf);
            if (!chinf.sts_mon)
            {
                ret = false;
            }
            value = chinf.value;
            return ret;
        }
        //METHODS CH MONITOR
        public byte GetListCHMonitor(ref string[] list_id)
        {
            return iValbeza.bcfg_dev.GetListCHMonitor(ref list_id);
        }
        /// <summary>
        /// The monitor lookups and GetLastTimeValueCH read bcfg_dev, refreshed by the channel
        /// polls, and not the editable configuration.
        /// </summary>
        public byte GetListCHMonitor(string type, ref valbezaBConfig.ChannelInfo[] list_info)
        {
            return iValbeza.bcfg_dev.GetListCHMonitor(type, ref list_info);
        }
        public bool GetInfoCHMonitor(string id, ref valbezaBConfig.ChannelInfo info)
        {
            return iValbeza.bcfg_dev.GetInfoCH(id, ref info);
        }
        public bool GetInfoCHMonitor(int n_ch, string type, ref valbezaBConfig.ChannelInfo info)
        {
            return iValbeza.bcfg_dev.GetInfoCH(n_ch, type, ref info);
        }
        public UInt32 GetLastTimeValueCH()
        {
            return iValbeza.bcfg_dev.time_mon;
        }
        /// <summary>
        /// Name and unit come from the editable bconfig. On failure the output is the empty string.
        /// </summary>
        public bool GetCHName(string id, ref string name)
        {
            valbezaBConfig.ChannelInfo info = new valbezaBConfig.ChannelInfo();
            bool ret;
            name = "";
            ret = iValbeza.bconfig.GetInfoCH(id, ref info);
            if (ret)
                name = info.name;
            return ret;
        }
        public bool GetCHUnity(string id, ref string unity)
        {
            valbezaBConfig.ChannelInfo info = new valbezaBConfig.ChannelInfo();
            bool ret;
            unity = "";
            ret = iValbeza.bconfig.GetInfoCH(id, ref info);
            if (ret)
                unity = info.unidad;
            return ret;
        }
        public string GetIDCHpName(string name)
        {
            return iValbeza.bconfig.GetIDCHpName(name);
        }
        public int GetCAN_SlotAvailable()
        {
            return iValbeza.bconfig.GetCAN_SlotAvailable();
        }
        public string GetCAN_SidRXFree()
        {
            return iValbeza.bconfig.GetCAN_SidRXFree();
        }
        public void UpdateCANSubStatus()
        {
            iValbeza.bconfig.UpdateCANSubStatus();
        }
        /// <summary>
        /// Copies the cached recording summaries and returns their count. With no list, the output
        /// is null and the count is 0.
        /// </summary>
        public int GetListFiles(ref filesAdqList[] list)
        {
            list = null;
            if (iValbeza.files == null)
                return 0;
            int n = iValbeza.files.Length;
            list = new filesAdqList[n];
            for (int i = 0; i < iValbeza.files.Length; i++)
            {
                list[i].name = iValbeza.files[i].name;
                list[i].tam_str = iValbeza.files[i].tam_unid;
                list[i].tam = iValbeza.files[i].tam;
                list[i].duration = iValbeza.files[i].duration;
                list[i].date = iValbeza.files[i].date;
            }
            return n;
        }
        /// <summary>
        /// Null until GET_LIST_USERS succeeds, and after any detection.
        /// </summary>
        public userList[] users_list
        {
            get
            {
                return iValbeza.lst_user;
            }
        }
        public valbezaBConfig.CHAdq[] list_ch_adq
        {
            get
            {
                return iValbeza.bconfig.list_ch_adq;
            }
        }
        public byte n_ch_adq
        {
            get
            {
                return iValbeza.bconfig.n_ch_adq;
            }
        }
        public UInt32 kb_min_adq
        {
            get
            {
                return iValbeza.bconfig.kb_min_adq;
            }
        }
        /// <summary>
        /// Bytes are converted to KiB, then divided by the KiB per minute of the current channel
        /// set. Example: 2 097 152 bytes is 2048 KiB, and at 64 KiB per minute that gives 32
        /// minutes. The division is skipped when kb_min_adq is 0.
        /// </summary>
        public TimeSpan time_available_adq
        {
            get
            {
                int minutes = (int)(iValbeza.memory.tam_available / 1024);
                if (kb_min_adq != 0)
                    minutes /= (int)kb_min_adq;
                return new TimeSpan(0, minutes, 0);
            }
        }
        public memoryTaldavo memory_sts
        {
            get
            {
                return iValbeza.memory;
            }
        }
        public calibTaldavo calib_sts
        {
            get
            {
                return iValbeza.calib;
            }
        }
        /// <summary>
        /// Hardware versions 0x1003, 0x1004 and 0x1005 report "V2", and every other version,
        /// including 0 before detection, reports "V1".
        /// </summary>
        public string bios_version
        {
            get
            {
                if (iValbeza.ident.version == 0x1003 || iValbeza.ident.version == 0x1004 || iValbeza.ident.version == 0x1005)
                    return "V2";
                return "V1";
            }
        }
        /// <summary>
        /// Null before GetCmdCode succeeds, on TALDAVO_MOTO_DRIVER units, and when no function byte
        /// is marked present.
        /// </summary>
        public functionTaldavo[] functions
        {
            get
            {
                return iValbeza.lst_functions;
            }
        }
        public bool GetStatusCalendar(ref valbezaBConfig.CHCalendarMon dsts)
        {
            return iValbeza.bcfg_dev.GetCalendarStatus(ref dsts);
        }
        public bool GetCANBusMonitor(ref valbezaBConfig.CHCANBusMon cmon)
        {
            return iValbeza.bcfg_dev.GetCANBusMonitor(ref cmon);
        }
        /// <summary>
        /// Extension for plain configuration files of each model, and an empty string for unknown
        /// models.
        /// </summary>
        public string GetConfigExtension()
        {
            if (_model == valbezaDevice.DevCodes.TALDAVO_NG)
            {
                return ".c5n";
            }
            else if (_model == valbezaDevice.DevCodes.TALDAVO_BT)
            {
                return ".c8b";
            }
            else if (_model == valbezaDevice.DevCodes.TALDAVO_SHIFT)
            {
                return ".c5s";
            }
            else if (_model == valbezaDevice.DevCodes.TALDAVO_SHIFT_VALBEZA)
            {
                return ".c5t";
            }
            else if (_model == valbezaDevice.DevCodes.TALDAVO_MOTO_DRIVER)
            {
                return ".c8d";
            }
            return "";
        }
        /// <summary>
        /// Only TALDAVO_NG has encrypted configuration and command file types. Other models get an
        /// empty string.
        /// </summary>
        public string GetEncConfigExtension()
        {
            if (_model == valbezaDevice.DevCodes.TALDAVO_NG)
            {
                return ".x5n";
            }
            return "";
        }
        public string GetEncCommandExtension()
        {
            if (_model == valbezaDevice.DevCodes.TALDAVO_NG)
            {
                return ".o5n";
            }
            return "";
        }
        /// <summary>
        /// The expected firmware extension depends on the model and, for TALDAVO_NG, on the
        /// hardware version. It must stay in step with CheckFirmwareExtension.
        /// </summary>
        public string GetFirmwareExtension()
        {
            if (_model == valbezaDevice.DevCodes.TALDAVO_NG)
            {
                if (iValbeza.ident.version == 0x1001)
                {
                    return ".f8n";
                }
                else if (iValbeza.ident.version == 0x1002)
                {
                    return ".f8g";
                }
                else if (iValbeza.ident.version == 0x1003)
                {
                    return ".f5g";
                }
                else if (iValbeza.ident.version == 0x1004)
                {
                    return ".f8m";
                }
                else if (iValbeza.ident.version == 0x1005)
                {
                    return ".f8f";
                }
                return ".f5n";
            }
            else if (_model == valbezaDevice.DevCodes.TALDAVO_BT)
            {
                return ".f8b";
            }
            else if (_model == valbezaDevice.DevCodes.TALDAVO_SHIFT)
            {
                return ".f8s";
            }
            else if (_model == valbezaDevice.DevCodes.TALDAVO_SHIFT_VALBEZA)
            {
                return ".f8t";
            }
            else if (_model == valbezaDevice.DevCodes.TALDAVO_MOTO_DRIVER)
            {
                return ".f8d";
            }
            return "";
        }
        /// <summary>
        /// Checks a firmware file name against the model and, for TALDAVO_NG, the hardware version
        /// read at detection. Names shorter than 4 characters fail.
        /// </summary>
        private bool CheckFirmwareExtension(string nfile)
        {
            if (nfile.Length < 4)
            {
                return false;
            }
            // Only the last 4 characters are compared, case-sensitively, so "fw.F8B" fails on a
            // TALDAVO_BT unit.
            string ext = nfile.Substring(nfile.Length - 4);
            if (_model == valbezaDevice.DevCodes.TALDAVO_NG)
            {
                if (iValbeza.ident.version == 0x1001)
                {
                    if (ext == ".f8n")
                    {
                        return true;
                    }
                }
                else if (iValbeza.ident.version == 0x1002)
                {
                    if (ext == ".f8g")
                    {
                        return true;
                    }
                }
                else if (iValbeza.ident.version == 0x1003)
                {
                    if (ext == ".f5g")
                    {
                        return true;
                    }
                }
                else if (iValbeza.ident.version == 0x1004)
                {
                    if (ext == ".f8m")
                    {
                        return true;
                    }
                }
                else if (iValbeza.ident.version == 0x1005)
                {
                    if (ext == ".f8f")
                    {
                        return true;
                    }
                }
                else
                {
                    if (ext == ".f5n")
                    {
                        return true;
                    }
                }

            }
            else if (_model == valbezaDevice.DevCodes.TALDAVO_BT)
            {
                if (ext == ".f8b")
                {
                    return true;
                }
            }
            else if (_model == valbezaDevice.DevCodes.TALDAVO_SHIFT)
            {
                if (ext == ".f8s")
                {
                    return true;
                }
            }
            else if (_model == valbezaDevice.DevCodes.TALDAVO_SHIFT_VALBEZA)
            {
                if (ext == ".f8t")
                {
                    return true;
                }
            }
            else if (_model == valbezaDevice.DevCodes.TALDAVO_MOTO_DRIVER)
            {
                if (ext == ".f8d")
                {
                    return true;
                }
            }

            return false;
        }
        public bool SetReferenceCH_Gps(string id_latitude, string id_longitude, string id_speed)
        {
            return iValbeza.bconfig.SetCH_Gps(id_latitude, id_longitude, id_speed);
        }
        /// <summary>
        /// Adds a revision tag by hardware version: 0x1001 and 0x1004 give " (r1)", 0x1002 and
        /// 0x1005 give " (r2)", and others add nothing.
        /// </summary>
        public string GetModel()
        {
            string model = iValbeza.ident.model;
            if (iValbeza.ident.version == 0x1001 || iValbeza.ident.version == 0x1004)
                model += " (r1)";
            else if (iValbeza.ident.version == 0x1002 || iValbeza.ident.version == 0x1005)
                model += " (r2)";
            return model;
        }

        public string name_config_full
        {
            get
            {
                return iValbeza.bconfig.name_config_full;
            }
        }
        public string name_config
        {
            get
            {
                return iValbeza.bconfig.name_config;
            }
        }
        /// <summary>
        /// Read by the worker on each idle pass, so a change takes effect on the next pass.
        /// </summary>
        public bool monitor_canbus
        {
            get
            {
                return _cnfdll.monitor_canbus;
            }
            set
            {
                _cnfdll.monitor_canbus = value;
            }
        }

        public string name_cnf_gsignal
        {
            get
            {
                return iValbeza.gsignal.name_config_full;
            }
        }
        /// <summary>
        /// Edits the generator settings that SEND_GEN_SIGNAL sends. GetParamGSignal reads the
        /// device copy instead.
        /// </summary>
        public bool SetConfigGSignal(valbezaGenSignal.GenSignalCnf cnf)
        {
            return iValbeza.gsignal.SetConfig(cnf);
        }
        public void GetConfigGSignal(ref valbezaGenSignal.GenSignalCnf cnf)
        {
            iValbeza.gsignal.GetConfig(ref cnf);
            return;
        }
        public void GetParamGSignal(ref valbezaGenSignal.paramGenSignal param)
        {
            iValbeza.gsig_dev.GetParam(ref param);
        }

        public string[] GetListTypeCH()
        {
            return iValbeza.bconfig.list_ch_types;
        }

        public valbezaBConfig.CHMotoDriver_SimRefs GetMDriver_CHSim_link(string id)
        {
            return iValbeza.bconfig.GetMDriver_CHSim_refs(id);
        }

        public string name_cnf_mgen
        {
            get
            {
                return iValbeza.mgen.name_config_full;
            }
        }

        /// <summary>
        /// Edits the multigen copy sent by SEND_MULTIGEN. GetParamMGen reads the copy last read
        /// from the unit.
        /// </summary>
        public bool SetConfigMGen(valbezaMultiGen.MultiGen_Config cnf)
        {
            return iValbeza.mgen.SetConfig(cnf);
        }
        public void GetConfigMGen(ref valbezaMultiGen.MultiGen_Config cnf)
        {
            iValbeza.mgen.GetConfig(ref cnf);
        }
        public void GetParamMGen(ref valbezaMultiGen.MultiGen_Config cnf)
        {
            iValbeza.mgen_dev.GetConfig(ref cnf);
        }
        public bool SetDataChMGen(string id, valbezaMultiGen.MultiGen_ChSample[] samples)
        {
            return iValbeza.mgen.SetDataCH(id, samples);
        }
        public bool GetDataChMGen(string id, ref valbezaMultiGen.MultiGen_ChSample[] samples)
        {
            return iValbeza.mgen.GetDataCH(id, ref samples);
        }
        /// <summary>
        /// Size estimate of the editable multigen data, the amount SetCmdDataMultiGen would send.
        /// </summary>
        public UInt32 mgen_data_size
        {
            get
            {
                return iValbeza.mgen.estimate_size;
            }
        }

        /// <summary>
        /// These getters read the recording loaded by LOAD_ACQFILE. Before any load they read the
        /// empty recording made at construction or by FreeAdqFile.
        /// </summary>
        public byte GetNumberCH_Adq()
        {
            return _fileAdq.b_adq.cnf.ch_cant;
        }
        public bool GetInfoCh_Adq(byte idx, ref valbezaBAdq.ChannelInfoFull chinfo)
        {
            return _fileAdq.b_adq.cnf.GetChannelInfoIdx(idx, ref chinfo);
        }
        public bool GetValueCh_Adq(byte idx, ref float[] value)
        {
            return _fileAdq.b_adq.cnf.GetChannelValue(idx, ref value);
        }
        /// <summary>
        /// Drops the loaded recording by replacing it with an empty one.
        /// </summary>
        public void FreeAdqFile()
        {
            _fileAdq = new valbezaAdq.fileADQ();
        }
        public UInt32 GetDuracionAdq()
        {
            return _fileAdq.b_adq.cnf.acq_duration;
        }

        /// <summary>
        /// Reads a channel's configuration from the copy last read from the unit, not the editable
        /// one.
        /// </summary>
        public bool GetConfigCH_Dev(string id, ref object cnf)
        {
            return iValbeza.bcfg_dev.GetConfig(id, ref cnf);
        }

        public valbezaBConfig.CHMotoDriver_SimRefs GetMDriver_CHSim_link_Dev(string id)
        {
            return iValbeza.bcfg_dev.GetMDriver_CHSim_refs(id);
        }
    }
}
