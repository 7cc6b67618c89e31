Namespace ZDNMATest
'
'  *  Description:
'  *      The ZDNMA API macros, structures and functions.
'

Public Module zdnma

    ''' <summary>
    ''' Passed ByRef to ZDNMA_Init, so the driver reads it as a native struct with fields in
    ''' declaration order. All fields are 4-byte values: nine UIntegers plus four reserved make 13 ×
    ''' 4 = 52 bytes. Reordering, retyping or adding a field changes what the driver sees.
    ''' </summary>
    Public Structure ZDNMA_INITCFG
        Dim dwMacId As UInteger                   ' Mac Id
        Dim dwBaudRate As UInteger                ' Baud Rate
        Dim dwInterScanDelay As UInteger          ' Delay between Scans
        Dim dwBackgroundPollRate As UInteger      ' Delay between Polls
        Dim dwGlobalEPR As UInteger               ' Global Expected Packet Rate
        Dim dwTxRetrycount As UInteger            ' Tx Retrycount
        Dim dwADREnable As UInteger
        ' Address mode
        ' 0x00 - ADR feature disabled
        ' 0x01 - ADR feature enabled
        Dim dwAutoScanEnable As UInteger          ' Auto Scan mode
        ' 0x00 - AutoScan is disabled.
        '        User has to explicitly add slaves
        '        to the table
        ' 0x01 - True EZ-Scan mode
        ' 0x02 - AutoScan with fixed mapping
        Dim dwAutoScanFixedMappingSize As UInteger
        ' Auto Scan Fixed size mapping
        ' set 0 for normal auto scan.
        <Runtime.InteropServices.MarshalAs(Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=4, ArraySubType:=Runtime.InteropServices.UnmanagedType.U4)> _
        Public dwReserved() As UInteger
    End Structure

    Public Const PCI_5010_D As Integer = 1

    '
    ' STATION SLAVE user Status
    '
    Public Const STASLAVE_ONLINE As Integer = &H0                           '(0)
    ''' <summary>
    ''' Status values are 0 and 65–100, with gaps such as 85 and 94. None equals an API error
    ''' (41–67) or a DN code (2–40). ZDNMA_GetStatusStr relies on this because it matches all three
    ''' sets in one Select Case, where a repeated value would only ever reach its first Case.
    ''' </summary>
    Public Const STAMASTER_AUTOSCAN_ACTIVE As Integer = &H41                '(65)
    Public Const STAMASTER_DUP_MAC_FAILURE As Integer = &H46                '(70)
    Public Const STASLAVE_SCANNER_CONFIG_ERROR As Integer = &H47            '(71)
    Public Const STASLAVE_DEVICE_COMM_FAILURE As Integer = &H48             '(72)
    Public Const STASLAVE_WRONG_DEV_TYPE As Integer = &H49                  '(73)
    Public Const STASLAVE_PORT_OVERRUN_ERROR As Integer = &H4A              '(74)
    Public Const STAMASTER_NETWORK_FAILURE As Integer = &H4B                '(75)
    Public Const STAMASTER_NO_MESSAGE_FOR_SCANNER As Integer = &H4C         '(76)
    Public Const STASLAVE_WRONG_SIZE_DATA As Integer = &H4D                 '(77)
    Public Const STASLAVE_NO_SUCH_DEVICE As Integer = &H4E                  '(78)
    Public Const STAMASTER_TRANSMIT_FAILURE As Integer = &H4F               '(79)
    Public Const STAMASTER_IN_IDLE_MODE As Integer = &H50                   '(80)
    Public Const STAMASTER_IN_FAULT_MODE As Integer = &H51                  '(81)
    Public Const STASLAVE_FRAGMENTATION_ERROR As Integer = &H52             '(82)
    Public Const STASLAVE_SLAVE_INIT_ERROR As Integer = &H53                '(83)
    Public Const STAMASTER_NOT_YET_INITIALIZED As Integer = &H54            '(84)
    Public Const STASLAVE_RUN_TIME_DATA_SIZE_ERR As Integer = &H56          '(86)
    Public Const STASLAVE_SHARED_MASTER_ERROR As Integer = &H57             '(87)
    Public Const STASLAVE_SHARED_CHOICE_ERROR As Integer = &H58             '(88)
    Public Const STASLAVE_KEEPER_FAILED As Integer = &H59                   '(89)
    Public Const STAMASTER_CAN_PORT_DISABLED As Integer = &H5A              '(90)
    Public Const STAMASTER_PORT_BUS_OFF As Integer = &H5B                   '(91)
    Public Const STAMASTER_PORT_POWER_OFF As Integer = &H5C                 '(92)
    Public Const STAMASTER_CONFIGURATION_CRC_FAILURE As Integer = &H5D      '(93)
    Public Const STAMASTER_FLASH_UPDATE_IN_PROGRESS As Integer = &H5F       '(95)
    Public Const STASLAVE_IN_TEST_MODE As Integer = &H60                    '(96)
    Public Const STASLAVE_HALTED_BY_USER_COMMAND As Integer = &H61          '(97)
    Public Const STAMASTER_FIRMWARE_FAILURE As Integer = &H62               '(98)
    Public Const STASLAVE_SYSTEM_FAILURE As Integer = &H63                  '(99)
    Public Const STAMASTER_INTERNAL_ERROR As Integer = &H64                 '(100)


    '
    ' Api Error codes
    '
    Public Const ERR_LOADLIB As Integer = &H29                              '(41)
    ''' <summary>
    ''' API errors run 41–67. Values such as 51, 53 and 58 have no name and show as
    ''' UNKNOWN_STATUS_CODE.
    ''' </summary>
    Public Const ERR_GETPROC As Integer = &H2A                              '(42)
    Public Const ERR_OPENED As Integer = &H2B                               '(43)
    Public Const ERR_NOTEXIST As Integer = &H2C                             '(44)
    Public Const ERR_INITDEV As Integer = &H2D                              '(45)
    Public Const ERR_NOTOPEN As Integer = &H2E                              '(46)
    Public Const ERR_INVALIDPARAM As Integer = &H2F                         '(47)
    Public Const ERR_INVALIDHANDLE As Integer = &H30                        '(48)
    Public Const ERR_CLOSEDEV As Integer = &H31                             '(49)
    Public Const ERR_INSTALLDRIVER As Integer = &H32                        '(50)
    Public Const ERR_BUFFERTOOSMALL As Integer = &H34                       '(52)
    Public Const ERR_CHANNELOPENED As Integer = &H36                        '(54)
    Public Const ERR_CHANNELNOTOPENED As Integer = &H37                     '(55)
    Public Const ERR_NOMEMORY As Integer = &H38                             '(56)
    Public Const ERR_INTERNAL As Integer = &H39                             '(57)
    Public Const ERR_TIMEOUT As Integer = &H3B                              '(59)
    Public Const ERR_SLAVEEXIST As Integer = &H3C                           '(60)
    Public Const ERR_SLAVENOTEXIST As Integer = &H3D                        '(61)
    Public Const ERR_SENDFAILED As Integer = &H3E                           '(62)
    Public Const ERR_NODATA As Integer = &H3F                               '(63)
    Public Const ERR_NOTIMPLEMENTED As Integer = &H40                       '(64)
    Public Const ERR_OFFLINE As Integer = &H42                              '(66)
    Public Const ERR_DISCONNECT As Integer = &H43                           '(67)
    ''' <summary>
    ''' The ERR_DN_ codes are sparse and sit below 41. A value such as 3 or 5 falls through to
    ''' UNKNOWN_STATUS_CODE.
    ''' </summary>
    Public Const ERR_DN_NO_RESOURCE As Integer = &H2
    Public Const ERR_DN_PATH_SEG_BAD As Integer = &H4
    Public Const ERR_DN_NO_SVC As Integer = &H8
    Public Const ERR_DN_INVALID_ATTRIB As Integer = &H9
    Public Const ERR_DN_IN_STATE As Integer = &HB
    Public Const ERR_DN_OBJ_STATE_CONFLICT As Integer = &HC
    Public Const ERR_DN_NO_ATTR_SET As Integer = &HE
    Public Const ERR_DN_DEV_STATE_CONFLICT As Integer = &H10
    Public Const ERR_DN_REPLY_TOO_LARGE As Integer = &H11
    Public Const ERR_DN_DATA_UNDER As Integer = &H13
    Public Const ERR_DN_NO_ATTR As Integer = &H14
    Public Const ERR_DN_DATA_OVER As Integer = &H15
    Public Const ERR_DN_NO_OBJ As Integer = &H16
    Public Const ERR_DN_BAD_PARAM As Integer = &H20
    Public Const ERR_DN_BAD_MEMBER As Integer = &H28

    ''' <summary>
    ''' Filled through ByRef by ZDNMA_ReadBoardInfo. szProdName and szSerialNum are fixed-size raw
    ''' byte buffers, not strings, so the caller must decode any text itself. Layout: 32 + 4×4 + 16
    ''' + 2×4 = 72 bytes, with every UInteger on a 4-byte boundary and no padding.
    ''' </summary>
    Public Structure ZDNMA_BOARDINFO
        <Runtime.InteropServices.MarshalAs(Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=32, ArraySubType:=Runtime.InteropServices.UnmanagedType.U1)> _
        Public szProdName() As Byte             ' Product Name
        Dim dwVendorID As UInteger              ' Vendor ID
        Dim dwDevType As UInteger               ' Board Type
        Dim dwMajorRev As UInteger              ' Major Revision Number
        Dim dwMinorRev As UInteger              ' Minor Revision Number
        <Runtime.InteropServices.MarshalAs(Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=16, ArraySubType:=Runtime.InteropServices.UnmanagedType.U1)> _
        Public szSerialNum() As Byte            ' Serial Number String
        <Runtime.InteropServices.MarshalAs(Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=2, ArraySubType:=Runtime.InteropServices.UnmanagedType.U4)> _
        Public dwReserved() As UInteger
    End Structure


    'Device Drivers functions

    'Opens the Device driver for a given device type
    Declare Function ZDNMA_Open Lib "zdnma" (ByVal DevType As UInteger, ByVal DevIndex As UInteger, _
                                                     ByVal Reserved As UInteger) As UInteger
    'Reads the board information for a given device
    Declare Function ZDNMA_ReadBoardInfo Lib "zdnma" (ByVal DevType As UInteger, _
                                                      ByVal DevIndex As UInteger, _
                                                      ByRef pInfo As ZDNMA_BOARDINFO) As UInteger

    'Closes the device driver
    Declare Function ZDNMA_Close Lib "zdnma" (ByVal DevType As UInteger, ByVal DevIndex As UInteger) As UInteger


    '/////////////Channel API's//////////////
    'Initialize a ZDNMA Channel
    Declare Function ZDNMA_Init Lib "zdnma" (ByVal DevType As UInteger, ByVal DevIndex As UInteger, ByVal ChIndex As UInteger, _
                                             ByRef Config As ZDNMA_INITCFG, ByRef pOutHandle As UInteger) As UInteger

    'deinitialize a ZDNMA channel
    Declare Function ZDNMA_Uninit Lib "zdnma" (ByVal hdChannel As UInteger) As UInteger

    ''' <summary>
    ''' As with every Declare here, the library is resolved by name on the first call. If zdnma
    ''' cannot be loaded or lacks the entry point, that call throws DllNotFoundException or
    ''' EntryPointNotFoundException instead of returning a value.
    ''' </summary>
    Declare Function ZDNMA_Online Lib "zdnma" (ByVal hdChannel As UInteger) As UInteger
    Declare Function ZDNMA_Offline Lib "zdnma" (ByVal hdChannel As UInteger) As UInteger

    Declare Function ZDNMA_StartScan Lib "zdnma" (ByVal hdChannel As UInteger) As UInteger
    Declare Function ZDNMA_StopScan Lib "zdnma" (ByVal hdChannel As UInteger) As UInteger

    'Slave node configuration.
    Public Structure ZDNMA_SLAVECONFIG
        ''' <summary>
        ''' Layout: four UIntegers (16 bytes), eight Bytes (8), three UIntegers (12) and four
        ''' reserved UIntegers (16), which makes 52 bytes. The eight Byte fields fill exactly two
        ''' 4-byte words, so dwEprHeartbeat starts at offset 24 with no padding. Adding or removing
        ''' a Byte field would insert padding and shift every later field.
        ''' </summary>
        Dim dwMacID As UInteger                     'Target scanner MAC id.
        Dim dwVendorID As UInteger                  'Configured EZ-Scan slave Vendor ID.
        Dim dwProductType As UInteger               'Configured EZ-Scan slave product type.
        Dim dwProductCode As UInteger               'Configured EZ-Scan slave product code.
        ''' <summary>
        ''' Each of these eight fields is one byte, so a scan type, poll rate or length cannot
        ''' exceed 255.
        ''' </summary>
        Dim bScanType As Byte                       'Configured Scanner mode
        Dim bPollHz As Byte                         'Configured polling rate
        Dim bStrobeResponseLength As Byte           'Configured response lenght for a "strobe" type scanner
        Dim bStrobeCommandLength As Byte            'Configured strode command size for a "strobe" scanner
        Dim bPollResponseLength As Byte             'Configured response length for a "poll" type scanner
        Dim bCosCycResponseLength As Byte           'Configured response length for a "Cos" scanner
        Dim bPollCommandLength As Byte              'Configured Command length for a "poll" scanner
        Dim bCosCycCommandLength As Byte            'Configured command length for a "cos" scanner
        Dim dwEprHeartbeat As UInteger              'Heartbeat will force a poll of the slave every
        'this many milliseconds if there is no other
        'activity.
        Dim dwAckTimer As UInteger                  'Time to wait before considering a comm as failed.
        Dim dwInhibitTimer As UInteger              'Time to wait before disabling a comm after repeated failures.
        <Runtime.InteropServices.MarshalAs(Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=4, ArraySubType:=Runtime.InteropServices.UnmanagedType.U4)> _
        Public dwReserved() As UInteger
    End Structure

    ''' <summary>
    ''' Config goes ByRef, so the driver receives a pointer to the marshaled struct, and anything it
    ''' writes there is copied back to the caller's variable.
    ''' </summary>
    Declare Function ZDNMA_AddSlave Lib "zdnma" (ByVal hdChannel As UInteger, ByRef Config As ZDNMA_SLAVECONFIG) As UInteger
    ' Aborts the add slave confgiuration and removes any partially added
    ' channels from the MAC.
    Declare Function ZDNMA_RemoveSlave Lib "zdnma" (ByVal hdChannel As UInteger, ByVal dwSlaveID As UInteger) As UInteger

    '///////////////////IO////////////////////////
    Declare Function ZDNMA_SaveCfg Lib "zdnma" (ByVal hdChannel As UInteger) As UInteger

    '/////////////////EM Access/////////////////
    Declare Function ZDNMA_EMRequest Lib "zdnma" (ByVal hdChannel As UInteger, _
                                                  ByVal dwSlaveID As UInteger, ByVal dwService As UInteger, ByVal dwClassID As UInteger, _
                                                  ByVal dwInstanceID As UInteger, ByRef pServiceData As Byte, ByVal dwSize As UInteger, _
                                                  ByRef pReceiveData As Byte, ByRef dwRecSize As UInteger, ByVal dwWaitTime As UInteger) As UInteger

    '//////////////////IO/////////////////////////
    Declare Function ZDNMA_ReadSlaveIO Lib "zdnma" (ByVal hdChannel As UInteger, ByVal dwSlaveID As UInteger, _
                                                    ByVal dwIOArea As UInteger, ByRef pBuffer As Byte, ByRef dwBufSize As UInteger, ByVal dwWaitTime As UInteger) As UInteger

    ''' <summary>
    ''' pBuffer is ByRef Byte. Pass the first element, such as buf(0), and the driver gets that
    ''' element's address and uses dwBufSize bytes from there. dwBufSize must therefore not exceed
    ''' the elements left in the array from that point. Here the size is ByVal. In ZDNMA_ReadSlaveIO
    ''' (dwBufSize) and ZDNMA_EMRequest (dwRecSize) it is ByRef, so the driver can write a count
    ''' back.
    ''' </summary>
    Declare Function ZDNMA_WriteSlaveIO Lib "zdnma" (ByVal hdChannel As UInteger, ByVal dwSlaveID As UInteger, _
                                                     ByVal dwIOArea As UInteger, ByRef pBuffer As Byte, ByVal dwBufSize As UInteger, ByVal dwWaitTime As UInteger) As UInteger

    ''' <summary>
    ''' The UInteger result can go straight to ZDNMA_GetStatusStr, which accepts any UInt32.
    ''' </summary>
    Declare Function ZDNMA_GetSlaveStatus Lib "zdnma" (ByVal hdChannel As UInteger, ByVal dwSlaveID As UInteger) As UInteger

End Module

End Namespace
