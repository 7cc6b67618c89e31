' Maps the numeric status and error codes declared in the zdnma module to their constant names and
' shows them in a message box. It also converts between byte buffers and hex text made of
' two-digit groups separated by single characters. ZDNMA_ShowError depends on ZDNMA_GetStatusStr.
' ZDNMA_BytesToHexString writes text in a layout that ZDNMA_HexStringToBytes accepts, so bytes can
' go out to a text box and be read back.
Namespace ZDNMATest
Public Module zdnma_ex
    ''' <summary>
    ''' Returns the constant's name for any code listed in zdnma, and "UNKNOWN_STATUS_CODE" for
    ''' anything else. The slave status codes (0 and 65–100), API error codes (41–67) and ERR_DN
    ''' codes (2–40) share no values, so each code matches exactly one case. Zero maps to
    ''' "STASLAVE_ONLINE".
    ''' </summary>
    Public Function ZDNMA_GetStatusStr(ByVal status As UInt32) As String
        Dim statusstr As String

        ' The UInt32 argument is compared against Integer constants, so a value above
        ' Integer.MaxValue can never match and falls to Case Else.
        Select Case status
            Case STASLAVE_ONLINE
                statusstr = "STASLAVE_ONLINE"
            Case STAMASTER_AUTOSCAN_ACTIVE
                statusstr = "STAMASTER_AUTOSCAN_ACTIVE"
            Case STAMASTER_DUP_MAC_FAILURE
                statusstr = "STAMASTER_DUP_MAC_FAILURE"
            Case STASLAVE_SCANNER_CONFIG_ERROR
                statusstr = "STASLAVE_SCANNER_CONFIG_ERROR"
            Case STASLAVE_DEVICE_COMM_FAILURE
                statusstr = "STASLAVE_DEVICE_COMM_FAILURE"
            Case STASLAVE_WRONG_DEV_TYPE
                statusstr = "STASLAVE_WRONG_DEV_TYPE"
            Case STASLAVE_PORT_OVERRUN_ERROR
                statusstr = "STASLAVE_PORT_OVERRUN_ERROR"
            Case STAMASTER_NETWORK_FAILURE
                statusstr = "STAMASTER_NETWORK_FAILURE"
            Case STAMASTER_NO_MESSAGE_FOR_SCANNER
                statusstr = "STAMASTER_NO_MESSAGE_FOR_SCANNER"
            Case STASLAVE_WRONG_SIZE_DATA
                statusstr = "STASLAVE_WRONG_SIZE_DATA"
            Case STASLAVE_NO_SUCH_DEVICE
                statusstr = "STASLAVE_NO_SUCH_DEVICE"
            Case STAMASTER_TRANSMIT_FAILURE
                statusstr = "STAMASTER_TRANSMIT_FAILURE"
            Case STAMASTER_IN_IDLE_MODE
                statusstr = "STAMASTER_IN_IDLE_MODE"
            Case STAMASTER_IN_FAULT_MODE
                statusstr = "STAMASTER_IN_FAULT_MODE"
            Case STASLAVE_FRAGMENTATION_ERROR
                statusstr = "STASLAVE_FRAGMENTATION_ERROR"
            Case STASLAVE_SLAVE_INIT_ERROR
                statusstr = "STASLAVE_SLAVE_INIT_ERROR"
            Case STAMASTER_NOT_YET_INITIALIZED
                statusstr = "STAMASTER_NOT_YET_INITIALIZED"
            Case STASLAVE_RUN_TIME_DATA_SIZE_ERR
                statusstr = "STASLAVE_RUN_TIME_DATA_SIZE_ERR"
            Case STASLAVE_SHARED_MASTER_ERROR
                statusstr = "STASLAVE_SHARED_MASTER_ERROR"
            Case STASLAVE_SHARED_CHOICE_ERROR
                statusstr = "STASLAVE_SHARED_CHOICE_ERROR"
            Case STASLAVE_KEEPER_FAILED
                statusstr = "STASLAVE_KEEPER_FAILED"
            Case STAMASTER_CAN_PORT_DISABLED
                statusstr = "STAMASTER_CAN_PORT_DISABLED"
            Case STAMASTER_PORT_BUS_OFF
                statusstr = "STAMASTER_PORT_BUS_OFF"
            Case STAMASTER_PORT_POWER_OFF
                statusstr = "STAMASTER_PORT_POWER_OFF"
            Case STAMASTER_CONFIGURATION_CRC_FAILURE
                statusstr = "STAMASTER_CONFIGURATION_CRC_FAILURE"
            Case STAMASTER_FLASH_UPDATE_IN_PROGRESS
                statusstr = "STAMASTER_FLASH_UPDATE_IN_PROGRESS"
            Case STASLAVE_IN_TEST_MODE
                statusstr = "STASLAVE_IN_TEST_MODE"
            Case STASLAVE_HALTED_BY_USER_COMMAND
                statusstr = "STASLAVE_HALTED_BY_USER_COMMAND"
            Case STAMASTER_FIRMWARE_FAILURE
                statusstr = "STAMASTER_FIRMWARE_FAILURE"
            Case STASLAVE_SYSTEM_FAILURE
                statusstr = "STASLAVE_SYSTEM_FAILURE"
            Case STAMASTER_INTERNAL_ERROR
                statusstr = "STAMASTER_INTERNAL_ERROR"

                'ZDNMA error codes
            Case ERR_LOADLIB
                statusstr = "ERR_LOADLIB"
            Case ERR_GETPROC
                statusstr = "ERR_GETPROC"
            Case ERR_OPENED
                statusstr = "ERR_OPENED"
            Case ERR_NOTEXIST
                statusstr = "ERR_NOTEXIST"
            Case ERR_INITDEV
                statusstr = "ERR_INITDEV"
            Case ERR_NOTOPEN
                statusstr = "ERR_NOTOPEN"
            Case ERR_INVALIDPARAM
                statusstr = "ERR_INVALIDPARAM"
            Case ERR_INVALIDHANDLE
                statusstr = "ERR_INVALIDHANDLE"
            Case ERR_CLOSEDEV
                statusstr = "ERR_CLOSEDEV"
            Case ERR_INSTALLDRIVER
                statusstr = "ERR_INSTALLDRIVER"
            Case ERR_BUFFERTOOSMALL
                statusstr = "ERR_BUFFERTOOSMALL"
            Case ERR_CHANNELOPENED
                statusstr = "ERR_CHANNELOPENED"
            Case ERR_CHANNELNOTOPENED
                statusstr = "ERR_CHANNELNOTOPENED"
            Case ERR_NOMEMORY
                statusstr = "ERR_NOMEMORY"
            Case ERR_INTERNAL
                statusstr = "ERR_INTERNAL"
            Case ERR_TIMEOUT
                statusstr = "ERR_TIMEOUT"
            Case ERR_SLAVEEXIST
                statusstr = "ERR_SLAVEEXIST"
            Case ERR_SLAVENOTEXIST
                statusstr = "ERR_SLAVENOTEXIST"
            Case ERR_SENDFAILED
                statusstr = "ERR_SENDFAILED"
            Case ERR_NODATA
                statusstr = "ERR_NODATA"
            Case ERR_NOTIMPLEMENTED
                statusstr = "ERR_NOTIMPLEMENTED"
            Case ERR_OFFLINE
                statusstr = "ERR_OFFLINE"
            Case ERR_DISCONNECT
                statusstr = "ERR_DISCONNECT"

                'ZDNMAAPI standard error codes

            Case ERR_DN_NO_RESOURCE
                statusstr = "ERR_DN_NO_RESOURCE"
            Case ERR_DN_PATH_SEG_BAD
                statusstr = "ERR_DN_PATH_SEG_BAD"
            Case ERR_DN_NO_SVC
                statusstr = "ERR_DN_NO_SVC"
            Case ERR_DN_INVALID_ATTRIB
                statusstr = "ERR_DN_INVALID_ATTRIB"
            Case ERR_DN_IN_STATE
                statusstr = "ERR_DN_IN_STATE"
            Case ERR_DN_OBJ_STATE_CONFLICT
                statusstr = "ERR_DN_OBJ_STATE_CONFLICT"
            Case ERR_DN_NO_ATTR_SET
                statusstr = "ERR_DN_NO_ATTR_SET"
            Case ERR_DN_DEV_STATE_CONFLICT
                statusstr = "ERR_DN_DEV_STATE_CONFLICT"
            Case ERR_DN_REPLY_TOO_LARGE
                statusstr = "ERR_DN_REPLY_TOO_LARGE"
            Case ERR_DN_DATA_UNDER
                statusstr = "ERR_DN_DATA_UNDER"
            Case ERR_DN_NO_ATTR
                statusstr = "ERR_DN_NO_ATTR"
            Case ERR_DN_DATA_OVER
                statusstr = "ERR_DN_DATA_OVER"
            Case ERR_DN_NO_OBJ
                statusstr = "ERR_DN_NO_OBJ"
            Case ERR_DN_BAD_PARAM
                statusstr = "ERR_DN_BAD_PARAM"
            Case ERR_DN_BAD_MEMBER
                statusstr = "ERR_DN_BAD_MEMBER"
            Case Else
                statusstr = "UNKNOWN_STATUS_CODE"
        End Select

        Return statusstr
    End Function

    ''' <summary>
    ''' Blocks on a modal dialog titled "Error" until the user closes it. For example, prefix "Open"
    ''' with err &amp;H2C displays "Open: ERR_NOTEXIST".
    ''' </summary>
    Public Sub ZDNMA_ShowError(ByVal prefix As String, ByVal err As UInt32)
        Dim str As String

        str = ZDNMA_GetStatusStr(err)
        System.Windows.Forms.MessageBox.Show(prefix & ": " & str, "Error")

    End Sub

    ''' <summary>
    ''' Parses text such as "0a 1B ff" into buffer and returns the number of bytes written. A return
    ''' of 0 means rejected or empty input. The caller must pass a buffer holding at least
    ''' bufferSize elements, or a byte index can run past its end.
    ''' </summary>
    Public Function ZDNMA_HexStringToBytes(ByVal s As String, ByRef buffer() As Byte, ByVal bufferSize As UInt32) As UInt32
        Dim i As Integer
        Dim bytelen As Long
        Dim len As UInt32
        Dim byteStr As String


        len = s.Length

        ' Every byte takes two characters plus one separator, with the last separator optional. A
        ' length of 3n+1 therefore leaves a lone digit and is rejected.
        If (len Mod 3) = 1 Then
            Return 0
        End If
        ' For example, "0a 1B" has length 5, and 5 Mod 3 = 2, giving 5 \ 3 + 1 = 2 bytes. "0a 1B "
        ' has length 6, which also gives 2 bytes.
        If (len Mod 3) <> 0 Then
            bytelen = len \ 3 + 1
        Else
            bytelen = len \ 3
        End If

        ' Input longer than the buffer is silently truncated to bufferSize bytes, and the result
        ' is then bufferSize rather than 0.
        If bytelen > bufferSize Then
            bytelen = bufferSize
        End If

        i = 0
        While i < bytelen

            ' Only the two digit positions i*3 and i*3+1 are checked. The separator at i*3+2 can
            ' be any character.
            If ((s(i * 3) >= "0" And s(i * 3) <= "9") Or (s(i * 3) >= "a" And s(i * 3) <= "f") Or (s(i * 3) >= "A" And s(i * 3) <= "F")) And ((s(i * 3 + 1) >= "0" And s(i * 3 + 1) <= "9") Or (s(i * 3 + 1) >= "a" And s(i * 3 + 1) <= "f") Or (s(i * 3 + 1) >= "A" And s(i * 3 + 1) <= "F")) Then
                byteStr = s.Substring(i * 3, 2)

                buffer(i) = Byte.Parse(byteStr, System.Globalization.NumberStyles.HexNumber)
                i += 1
            Else
                ' The bytes parsed before the bad pair stay in buffer even though 0 is returned.
                Return 0

            End If

        End While

        Return i

    End Function

    ''' <summary>
    ''' Formats the first length bytes as two lowercase hex digits, each followed by a space. For
    ''' example, {&amp;H0A, &amp;HFF} with length 2 gives "0a ff ". The result is 3*length
    ''' characters, which ZDNMA_HexStringToBytes reads back. A length of 0 returns an empty string,
    ''' and length must not exceed the buffer's size.
    ''' </summary>
    Public Function ZDNMA_BytesToHexString(ByVal buffer() As Byte, ByVal length As UInt32) As String
        Dim s As String
        Dim i As UInt32

        s = ""

        i = 0
        While i < length
            s = s + buffer(i).ToString("x2") + " "
            i += 1
        End While

        Return s

    End Function

End Module
End Namespace
