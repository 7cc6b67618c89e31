/*
 * Declares the bindings to zdnma.dll for a DeviceNet master board, plus the code enums and structs
 * those bindings exchange. Every call returns a uint, which can be compared against ZDNMA_DEV_ERR,
 * ZDNMA_DN_ERR or ZDNMA_STATUS. Board-level calls are addressed by DevType and DevIndex.
 * ZDNMA_Init writes a channel handle through pOutHandle, and every channel-level call takes that
 * handle as hdChannel. The structs are passed by pointer, so callers need an unsafe context.
 */
using System.Runtime.InteropServices;

namespace zdnma
{
    /// <summary>
    /// Driver-level error codes, from 41 to 67 with 51, 53, 58 and 65 unassigned. They sit above
    /// every ZDNMA_DN_ERR value and match no ZDNMA_STATUS value. ZDNMA_GetStatusStr depends on
    /// this, because it switches on all three enums in one statement, where a duplicate constant
    /// would not compile.
    /// </summary>
    public enum ZDNMA_DEV_ERR
    {
        ERR_LOADLIB = 41,
        ERR_GETPROC = 42,
        ERR_OPENED = 43,
        ERR_NOTEXIST = 44,
        ERR_INITDEV = 45,
        ERR_NOTOPEN = 46,
        ERR_INVALIDPARAM = 47,
        ERR_INVALIDHANDLE = 48,
        ERR_CLOSEDEV = 49,
        ERR_INSTALLDRIVER = 50,
        ERR_BUFFERTOOSMALL = 52,
        ERR_CHANNELOPENED = 54,
        ERR_CHANNELNOTOPENED = 55,
        ERR_NOMEMORY = 56,
        ERR_INTERNAL = 57,
        ERR_TIMEOUT = 59,
        ERR_SLAVEEXIST = 60,
        ERR_SLAVENOTEXIST = 61,
        ERR_SENDFAILED = 62,
        ERR_NODATA = 63,
        ERR_NOTIMPLEMENTED = 64,
        ERR_OFFLINE = 66,
        ERR_DISCONNECT = 67
    };

    /// <summary>
    /// DeviceNet error codes, numbered 2 to 40 with gaps. Values in that range that are not listed
    /// here fall to UNKNOWN_STATUS_CODE in ZDNMA_GetStatusStr.
    /// </summary>
    public enum ZDNMA_DN_ERR
    {
        ERR_DN_NO_RESOURCE = 2,
        ERR_DN_PATH_SEG_BAD = 4,
        ERR_DN_NO_SVC = 8,
        ERR_DN_INVALID_ATTRIB = 9,
        ERR_DN_IN_STATE = 11,
        ERR_DN_OBJ_STATE_CONFLICT = 12,
        ERR_DN_NO_ATTR_SET = 14,
        ERR_DN_DEV_STATE_CONFLICT = 16,
        ERR_DN_REPLY_TOO_LARGE = 17,
        ERR_DN_DATA_UNDER = 19,
        ERR_DN_NO_ATTR = 20,
        ERR_DN_DATA_OVER = 21,
        ERR_DN_NO_OBJ = 22,
        ERR_DN_BAD_PARAM = 32,
        ERR_DN_BAD_MEMBER = 40
    }

    /// <summary>
    /// Status codes: 0x00, then 0x41 to 0x64 (65 to 100). Within that range 0x42 and 0x43 equal
    /// ERR_OFFLINE and ERR_DISCONNECT, so a status with either value would be named as a device
    /// error by ZDNMA_GetStatusStr.
    /// </summary>
    public enum ZDNMA_STATUS
    {
        STASLAVE_ONLINE = 0x00,
        STAMASTER_AUTOSCAN_ACTIVE = 0x41,
        STAMASTER_DUP_MAC_FAILURE = 0x46,
        STASLAVE_SCANNER_CONFIG_ERROR = 0x47,
        STASLAVE_DEVICE_COMM_FAILURE = 0x48,
        STASLAVE_WRONG_DEV_TYPE = 0x49,
        STASLAVE_PORT_OVERRUN_ERROR = 0x4A,
        STAMASTER_NETWORK_FAILURE = 0x4B,
        STAMASTER_NO_MESSAGE_FOR_SCANNER = 0x4C,
        STASLAVE_WRONG_SIZE_DATA = 0x4D,
        STASLAVE_NO_SUCH_DEVICE = 0x4E,
        STAMASTER_TRANSMIT_FAILURE = 0x4F,
        STAMASTER_IN_IDLE_MODE = 0x50,
        STAMASTER_IN_FAULT_MODE = 0x51,
        STASLAVE_FRAGMENTATION_ERROR = 0x52,
        STASLAVE_SLAVE_INIT_ERROR = 0x53,
        STAMASTER_NOT_YET_INITIALIZED = 0x54,
        STASLAVE_RUN_TIME_DATA_SIZE_ERR = 0x56,
        STASLAVE_SHARED_MASTER_ERROR = 0x57,
        STASLAVE_SHARED_CHOICE_ERROR = 0x58,
        STASLAVE_KEEPER_FAILED = 0x59,
        STAMASTER_CAN_PORT_DISABLED = 0x5A,
        STAMASTER_PORT_BUS_OFF = 0x5B,
        STAMASTER_PORT_POWER_OFF = 0x5C,
        STAMASTER_CONFIGURATION_CRC_FAILURE = 0x5D,
        STAMASTER_FLASH_UPDATE_IN_PROGRESS = 0x5F,
        STASLAVE_IN_TEST_MODE = 0x60,
        STASLAVE_HALTED_BY_USER_COMMAND = 0x61,
        STAMASTER_FIRMWARE_FAILURE = 0x62,
        STASLAVE_SYSTEM_FAILURE = 0x63,
        STAMASTER_INTERNAL_ERROR = 0x64
    }

    /// <summary>
    /// The API's DevType parameters are plain uint, so a member must be cast; for example,
    /// (uint)ZDNMA_DEV_TYPE.PCI_5010_D gives 1.
    /// </summary>
    public enum ZDNMA_DEV_TYPE
    {
        PCI_5010_D = 1 
    }

    /// <summary>
    /// Passed by pointer to ZDNMA_Init and laid out in declaration order as thirteen 4-byte values
    /// (nine named plus four reserved), 52 bytes in all. Reordering, retyping or resizing a field
    /// shifts what the native side reads.
    /// </summary>
    public unsafe struct ZDNMA_INITCFG
    {
        public uint dwMacId;
        public uint dwBaudRate;
        public uint dwInterScanDelay;
        public uint dwBackgroundPollRate;
        public uint dwGlobalEPR;
        public uint dwTxRetrycount;
        public uint dwADREnable;
        public uint dwAutoScanEnable;
        public uint dwAutoScanFixedMappingSize;

        /// <summary>
        /// Inline fixed buffer rather than an array, so the struct holds no references and can be
        /// addressed through a raw pointer.
        /// </summary>
        public fixed uint dwReserved[4];
    };

    /// <summary>
    /// Filled through the pointer given to ZDNMA_ReadBoardInfo. In declaration order it takes 32 +
    /// 4×4 + 16 + 2×4 = 72 bytes.
    /// </summary>
    public unsafe struct ZDNMA_BOARDINFO
    {

        /// <summary>
        /// Raw product-name bytes held inline; the caller must turn them into a string and stay
        /// within the 32-byte bound.
        /// </summary>
        public fixed byte szProdName[32];

        public uint dwVendorID;
        public uint dwDevType;
        public uint dwMajorRev;
        public uint dwMinorRev;

        public fixed byte szSerialNum[16];

        public fixed uint dwReserved[2];
        
    };

    /// <summary>
    /// Scan-list entry passed by pointer to ZDNMA_AddSlave. Four uints (16 bytes) are followed by
    /// eight single bytes that end on a 4-byte boundary, so the three uints after them need no
    /// padding; the whole struct is 52 bytes.
    /// </summary>
    public unsafe struct ZDNMA_SLAVECONFIG {
        public uint dwMacID;
        public uint dwVendorID;
        public uint dwProductType;
        public uint dwProductCode;
        /// <summary>
        /// Each of these byte fields caps its value at 255.
        /// </summary>
        public byte bScanType;
        public byte bPollHz;
        public byte bStrobeResponseLength;
        public byte bStrobeCommandLength;
        public byte bPollResponseLength;
        public byte bCosCycResponseLength;
        public byte bPollCommandLength;
        public byte bCosCycCommandLength;
        public uint dwEprHeartbeat;
        public uint dwAckTimer;
        public uint dwInhibitTimer;

        public fixed uint dwReserved[4];
    };

    /// <summary>
    /// Holds only static extern entry points. Each one is bound to zdnma.dll on its first call, so
    /// a missing DLL shows up as DllNotFoundException at that call rather than at startup.
    /// </summary>
    public class ZDNMA_API
    {
        // Open and load device driver and runtime library.
        [DllImport(@"zdnma.dll")]
        public static extern uint ZDNMA_Open(uint DevType, uint DevIndex, uint Reserved);

        // Read device information
        [DllImport(@"zdnma.dll")]
        public unsafe static extern uint ZDNMA_ReadBoardInfo(uint DevType, uint DevIndex, ZDNMA_BOARDINFO* pInfo);

        // Close device driver and runtime library.
        [DllImport(@"zdnma.dll")]
        public static extern uint ZDNMA_Close(uint DevType, uint DevIndex);

         // Configure and Initialize the DNet master and attach its
         // interrupt event handler.

        [DllImport(@"zdnma.dll")]
        public unsafe static extern uint ZDNMA_Init(uint DevType, uint DevIndex, uint ChIndex, ZDNMA_INITCFG* Config, uint* pOutHandle);

        // Uninitialize the channel.
        [DllImport(@"zdnma.dll")]
        public static extern uint ZDNMA_Uninit(uint hdChannel);

        // Go online. Place the DN interface in Operate mode. Normally, the
        // Online function should be used only after the master has been
        // initialized with the Init function.
        [DllImport(@"zdnma.dll")]
        public static extern uint ZDNMA_Online(uint hdChannel);

        // Go offline. Leave the master initialized but go offline to the
        // DeviceNet network. In this state, scanning of devices is
        // inhibited and the master is unable to communicate. This function
        // is the inverse of the function Online();.
        [DllImport(@"zdnma.dll")]
        public static extern uint ZDNMA_Offline(uint hdChannel);

        // Start auto scanning
        [DllImport(@"zdnma.dll")]
        public static extern uint ZDNMA_StartScan(uint hdChannel);
            
        // Stop auto scanning
        [DllImport(@"zdnma.dll")]
        public static extern uint ZDNMA_StopScan(uint hdChannel);
            
        // Add a device to the network i/o scan list.
        [DllImport(@"zdnma.dll")]
        public unsafe static extern uint ZDNMA_AddSlave(uint hdChannel, ZDNMA_SLAVECONFIG* Config);
            
        // Remove a device from the network i/o scan list.
        [DllImport(@"zdnma.dll")]
        public static extern uint ZDNMA_RemoveSlave(uint hdChannel, uint dwSlaveID);
            
        // Write current scan list to flash.
        [DllImport(@"zdnma.dll")]
        public static extern uint ZDNMA_SaveCfg(uint hdChannel);

        // Perform a DeviceNet explicit message request.
        [DllImport(@"zdnma.dll")]
        public unsafe static extern uint ZDNMA_EMRequest(uint hdChannel,
                                                         uint dwSlaveID,
                                                         uint dwService,
                                                         uint dwClassID,
                                                         uint dwInstanceID,
                                                         byte *pServiceData,
                                                         uint dwSize,
                                                         byte *pReceiveData,
                                                         uint *dwRecSize,
                                                         uint dwWaitTime);

        // Read i/o data of a device.
        [DllImport(@"zdnma.dll")]
        public unsafe static extern uint ZDNMA_ReadSlaveIO(uint hdChannel,
                                                           uint dwSlaveID,
                                                           uint dwIOArea,
                                                           byte *pBuffer,
                                                           uint *dwBufSize,
                                                           uint dwWaitTime);
            
        // Write i/o data to a device.
        [DllImport(@"zdnma.dll")]
        public unsafe static extern uint ZDNMA_WriteSlaveIO(uint hdChannel,
                                                            uint dwSlaveID,
                                                            uint dwIOArea,
                                                            byte *pBuffer,
                                                            uint dwBufSize,
                                                            uint dwWaitTime);
            
        // Get status of a device
        [DllImport(@"zdnma.dll")]
        public static extern uint ZDNMA_GetSlaveStatus(uint hdChannel, uint dwSlaveID);
    }
}
