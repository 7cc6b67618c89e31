/*
 * Turns the numeric codes returned by the zdnma bindings into readable names, shows them in a
 * message box, and converts between byte buffers and space-separated hex text. ZDNMA_ShowError
 * builds on ZDNMA_GetStatusStr. ZDNMA_BytesToHexString writes exactly the "xx " group format that
 * ZDNMA_HexStringToBytes parses, so n bytes written out and read back with bufferSize of at least
 * n return the same bytes. The byte helpers work on raw pointers and take the buffer length from
 * the caller.
 */
using System;
using System.Windows.Forms;
using System.Globalization;

namespace zdnma_ex
{
	public class ZDNMA_Extras {
		
		/// <summary>
		/// Maps one code to its enum member name with a single switch over ZDNMA_STATUS,
		/// ZDNMA_DEV_ERR and ZDNMA_DN_ERR. This works because the three enums share no value. A
		/// code of 0 always yields STASLAVE_ONLINE, whichever call returned it, and a value in none
		/// of the enums, such as 51, yields UNKNOWN_STATUS_CODE.
		/// </summary>
		public static string ZDNMA_GetStatusStr(uint status) 
		{
			switch(status) 
			{
				case (uint)zdnma.ZDNMA_STATUS.STASLAVE_ONLINE:
					return "STASLAVE_ONLINE";
					
				case (uint)zdnma.ZDNMA_STATUS.STAMASTER_AUTOSCAN_ACTIVE:
					return "STAMASTER_AUTOSCAN_ACTIVE";

				case (uint)zdnma.ZDNMA_STATUS.STAMASTER_DUP_MAC_FAILURE:
					return "STAMASTER_DUP_MAC_FAILURE";

				case (uint)zdnma.ZDNMA_STATUS.STASLAVE_SCANNER_CONFIG_ERROR:
					return "STASLAVE_SCANNER_CONFIG_ERROR";

				case (uint)zdnma.ZDNMA_STATUS.STASLAVE_DEVICE_COMM_FAILURE:
					return "STASLAVE_DEVICE_COMM_FAILURE";

				case (uint)zdnma.ZDNMA_STATUS.STASLAVE_WRONG_DEV_TYPE:
					return "STASLAVE_WRONG_DEV_TYPE";

				case (uint)zdnma.ZDNMA_STATUS.STASLAVE_PORT_OVERRUN_ERROR:
					return "STASLAVE_PORT_OVERRUN_ERROR";

				case (uint)zdnma.ZDNMA_STATUS.STAMASTER_NETWORK_FAILURE:
					return "STAMASTER_NETWORK_FAILURE";

				case (uint)zdnma.ZDNMA_STATUS.STAMASTER_NO_MESSAGE_FOR_SCANNER:
					return "STAMASTER_NO_MESSAGE_FOR_SCANNER";

				case (uint)zdnma.ZDNMA_STATUS.STASLAVE_WRONG_SIZE_DATA:
					return "STASLAVE_WRONG_SIZE_DATA";

				case (uint)zdnma.ZDNMA_STATUS.STASLAVE_NO_SUCH_DEVICE:
					return "STASLAVE_NO_SUCH_DEVICE";

				case (uint)zdnma.ZDNMA_STATUS.STAMASTER_TRANSMIT_FAILURE:
					return "STAMASTER_TRANSMIT_FAILURE";

				case (uint)zdnma.ZDNMA_STATUS.STAMASTER_IN_IDLE_MODE:
					return "STAMASTER_IN_IDLE_MODE";

				case (uint)zdnma.ZDNMA_STATUS.STAMASTER_IN_FAULT_MODE:
					return "STAMASTER_IN_FAULT_MODE";

				case (uint)zdnma.ZDNMA_STATUS.STASLAVE_FRAGMENTATION_ERROR:
					return "STASLAVE_FRAGMENTATION_ERROR";

				case (uint)zdnma.ZDNMA_STATUS.STASLAVE_SLAVE_INIT_ERROR:
					return "STASLAVE_SLAVE_INIT_ERROR";

				case (uint)zdnma.ZDNMA_STATUS.STAMASTER_NOT_YET_INITIALIZED:
					return "STAMASTER_NOT_YET_INITIALIZED";

				case (uint)zdnma.ZDNMA_STATUS.STASLAVE_RUN_TIME_DATA_SIZE_ERR:
					return "STASLAVE_RUN_TIME_DATA_SIZE_ERR";

				case (uint)zdnma.ZDNMA_STATUS.STASLAVE_SHARED_MASTER_ERROR:
					return "STASLAVE_SHARED_MASTER_ERROR";

				case (uint)zdnma.ZDNMA_STATUS.STASLAVE_SHARED_CHOICE_ERROR:
					return "STASLAVE_SHARED_CHOICE_ERROR";

				case (uint)zdnma.ZDNMA_STATUS.STASLAVE_KEEPER_FAILED:
					return "STASLAVE_KEEPER_FAILED";

				case (uint)zdnma.ZDNMA_STATUS.STAMASTER_CAN_PORT_DISABLED:
					return "STAMASTER_CAN_PORT_DISABLED";

				case (uint)zdnma.ZDNMA_STATUS.STAMASTER_PORT_BUS_OFF:
					return "STAMASTER_PORT_BUS_OFF";

				case (uint)zdnma.ZDNMA_STATUS.STAMASTER_PORT_POWER_OFF:
					return "STAMASTER_PORT_POWER_OFF";

				case (uint)zdnma.ZDNMA_STATUS.STAMASTER_CONFIGURATION_CRC_FAILURE:
					return "STAMASTER_CONFIGURATION_CRC_FAILURE";

				case (uint)zdnma.ZDNMA_STATUS.STAMASTER_FLASH_UPDATE_IN_PROGRESS:
					return "STAMASTER_FLASH_UPDATE_IN_PROGRESS";
					
				case (uint)zdnma.ZDNMA_STATUS.STASLAVE_IN_TEST_MODE:
					return "STASLAVE_IN_TEST_MODE";

				case (uint)zdnma.ZDNMA_STATUS.STASLAVE_HALTED_BY_USER_COMMAND:
					return "STASLAVE_HALTED_BY_USER_COMMAND";

				case (uint)zdnma.ZDNMA_STATUS.STAMASTER_FIRMWARE_FAILURE:
					return "STAMASTER_FIRMWARE_FAILURE";

				case (uint)zdnma.ZDNMA_STATUS.STASLAVE_SYSTEM_FAILURE:
					return "STASLAVE_SYSTEM_FAILURE";

				case (uint)zdnma.ZDNMA_STATUS.STAMASTER_INTERNAL_ERROR:
					return "STAMASTER_INTERNAL_ERROR";
					
				// 66 and 67 land among these cases even though they lie inside the 0x41–0x64
				// status range, because no status member uses them.
				case (uint)zdnma.ZDNMA_DEV_ERR.ERR_LOADLIB:
					return "ERR_LOADLIB";

				case (uint)zdnma.ZDNMA_DEV_ERR.ERR_GETPROC:
					return "ERR_GETPROC";

				case (uint)zdnma.ZDNMA_DEV_ERR.ERR_OPENED:
					return "ERR_OPENED";

				case (uint)zdnma.ZDNMA_DEV_ERR.ERR_NOTEXIST:
					return "ERR_NOTEXIST";

				case (uint)zdnma.ZDNMA_DEV_ERR.ERR_INITDEV:
					return "ERR_INITDEV";

				case (uint)zdnma.ZDNMA_DEV_ERR.ERR_NOTOPEN:
					return "ERR_NOTOPEN";

				case (uint)zdnma.ZDNMA_DEV_ERR.ERR_INVALIDPARAM:
					return "ERR_INVALIDPARAM";

				case (uint)zdnma.ZDNMA_DEV_ERR.ERR_INVALIDHANDLE:
					return "ERR_INVALIDHANDLE";

				case (uint)zdnma.ZDNMA_DEV_ERR.ERR_CLOSEDEV:
					return "ERR_CLOSEDEV";

				case (uint)zdnma.ZDNMA_DEV_ERR.ERR_INSTALLDRIVER:
					return "ERR_INSTALLDRIVER";

				case (uint)zdnma.ZDNMA_DEV_ERR.ERR_BUFFERTOOSMALL:
					return "ERR_BUFFERTOOSMALL";

				case (uint)zdnma.ZDNMA_DEV_ERR.ERR_CHANNELOPENED:
					return "ERR_CHANNELOPENED";

				case (uint)zdnma.ZDNMA_DEV_ERR.ERR_CHANNELNOTOPENED:
					return "ERR_CHANNELNOTOPENED";

				case (uint)zdnma.ZDNMA_DEV_ERR.ERR_NOMEMORY:
					return "ERR_NOMEMORY";

				case (uint)zdnma.ZDNMA_DEV_ERR.ERR_INTERNAL:
					return "ERR_INTERNAL";

				case (uint)zdnma.ZDNMA_DEV_ERR.ERR_TIMEOUT:
					return "ERR_TIMEOUT";

				case (uint)zdnma.ZDNMA_DEV_ERR.ERR_SLAVEEXIST:
					return "ERR_SLAVEEXIST";

				case (uint)zdnma.ZDNMA_DEV_ERR.ERR_SLAVENOTEXIST:
					return "ERR_SLAVENOTEXIST";

				case (uint)zdnma.ZDNMA_DEV_ERR.ERR_SENDFAILED:
					return "ERR_SENDFAILED";

				case (uint)zdnma.ZDNMA_DEV_ERR.ERR_NODATA:
					return "ERR_NODATA";

				case (uint)zdnma.ZDNMA_DEV_ERR.ERR_NOTIMPLEMENTED:
					return "ERR_NOTIMPLEMENTED";

				case (uint)zdnma.ZDNMA_DEV_ERR.ERR_OFFLINE:
					return "ERR_OFFLINE";

				case (uint)zdnma.ZDNMA_DEV_ERR.ERR_DISCONNECT:
					return "ERR_DISCONNECT";

				// Every DeviceNet error code is below 41, so none can be confused with a device
				// error.
				case (uint)zdnma.ZDNMA_DN_ERR.ERR_DN_NO_RESOURCE:
					return "ERR_DN_NO_RESOURCE";
					
				case (uint)zdnma.ZDNMA_DN_ERR.ERR_DN_PATH_SEG_BAD:
					return "ERR_DN_PATH_SEG_BAD";

				case (uint)zdnma.ZDNMA_DN_ERR.ERR_DN_NO_SVC:
					return "ERR_DN_NO_SVC";

				case (uint)zdnma.ZDNMA_DN_ERR.ERR_DN_INVALID_ATTRIB:
					return "ERR_DN_INVALID_ATTRIB";

				case (uint)zdnma.ZDNMA_DN_ERR.ERR_DN_IN_STATE:
					return "ERR_DN_IN_STATE";

				case (uint)zdnma.ZDNMA_DN_ERR.ERR_DN_OBJ_STATE_CONFLICT:
					return "ERR_DN_OBJ_STATE_CONFLICT";

				case (uint)zdnma.ZDNMA_DN_ERR.ERR_DN_NO_ATTR_SET:
					return "ERR_DN_NO_ATTR_SET";

				case (uint)zdnma.ZDNMA_DN_ERR.ERR_DN_DEV_STATE_CONFLICT:
					return "ERR_DN_DEV_STATE_CONFLICT";

				case (uint)zdnma.ZDNMA_DN_ERR.ERR_DN_REPLY_TOO_LARGE:
					return "ERR_DN_REPLY_TOO_LARGE";

				case (uint)zdnma.ZDNMA_DN_ERR.ERR_DN_DATA_UNDER:
					return "ERR_DN_DATA_UNDER";

				case (uint)zdnma.ZDNMA_DN_ERR.ERR_DN_NO_ATTR:
					return "ERR_DN_NO_ATTR";

				case (uint)zdnma.ZDNMA_DN_ERR.ERR_DN_DATA_OVER:
					return "ERR_DN_DATA_OVER";

				case (uint)zdnma.ZDNMA_DN_ERR.ERR_DN_NO_OBJ:
					return "ERR_DN_NO_OBJ";

				case (uint)zdnma.ZDNMA_DN_ERR.ERR_DN_BAD_PARAM:
					return "ERR_DN_BAD_PARAM";

				case (uint)zdnma.ZDNMA_DN_ERR.ERR_DN_BAD_MEMBER:
					return "ERR_DN_BAD_MEMBER";

				default:
					return "UNKNOWN_STATUS_CODE";
			}
		}

		/// <summary>
		/// Shows prefix, a colon and the code's name under the caption Error; for example, prefix
		/// "Init" with 47 gives "Init: ERR_INVALIDPARAM". MessageBox.Show is modal, so this blocks
		/// the calling thread until the box is dismissed.
		/// </summary>
		public static void ZDNMA_ShowError(string prefix, uint err)
		{
			MessageBox.Show(prefix + ": " + ZDNMA_GetStatusStr(err), "Error");
		}

		/// <summary>
		/// Parses text such as "0A 1b ff" into buffer, one byte per three-character group (two hex
		/// digits and a separator), and returns how many bytes were written. Zero comes back both
		/// for an empty string and for any rejected input, so the result alone cannot tell them
		/// apart. On rejection, the bytes already parsed stay in buffer.
		/// </summary>
		public unsafe static uint ZDNMA_HexStringToBytes(string s, byte *buffer, uint bufferSize)
		{
			// The byte count is len / 3, plus one for a last group without its separator, capped
			// at bufferSize. "0A 1B" (len 5) gives 1 + 1 = 2 and "0A 1B " (len 6) gives 2. With
			// bufferSize 2, "0A 1B 2C" (len 8, count 3) is cut to 2 without an error.
			int len = s.Length, i;
            String temp;

			// a single trailing character cannot form a byte
			if (len % 3 == 1)
			{
				// For example, "0A 1" has length 4 and 4 % 3 == 1, so it is rejected before
				// anything is written.
				return 0;
			}
			
			// configure loop stop conditions
			long stop = (len/3) + ((len % 3 != 0) ? 1 : 0) >= bufferSize ? (long)bufferSize : (len/3) + ((len % 3 != 0) ? 1 : 0);

			// loop through string, get bytes from each space delimited 2 hex digits
			for (i=0; i < stop; i++)
			{
				// make sure this is hex
				if ( (s[i*3] >= '0' && s[i*3] <= '9') ||
					 (s[i*3] >= 'a' && s[i*3] <= 'f') ||
					 (s[i*3] >= 'A' && s[i*3] <= 'F') )
				{
                    // Only positions i*3 and i*3+1 are examined; the character at i*3+2 is skipped
                    // whatever it is.
                    if ( (s[i*3+1] >= '0' && s[i*3+1] <= '9') ||
                        (s[i*3+1] >= 'a' && s[i*3+1] <= 'f') ||
                        (s[i*3+1] >= 'A' && s[i*3+1] <= 'F') )
                    {
                        // Both characters are known hex digits here, so byte.Parse with HexNumber
                        // accepts either case and cannot throw.
                        temp = s.Substring(i*3, 2);
                        buffer[i] = byte.Parse(temp, NumberStyles.HexNumber);
                    }
                    else
                    {
                        // The second character is not hex, as in "0G"; bytes from earlier groups
                        // remain written.
                        return 0;
                    }
				}
				else
				{
					return 0;
				}
				
			}
			// After a full loop, i equals stop, so the result never exceeds bufferSize.
			return (uint)i;
		}

		/// <summary>
		/// Formats length bytes as lowercase two-digit hex, each followed by a space. Three bytes
		/// give 9 characters with a trailing space, and length 0 gives an empty string.
		/// </summary>
		public unsafe static string ZDNMA_BytesToHexString(byte *buffer, uint length)
		{
			string output = "";
			uint i;
			for (i = 0; i < length; i++)
			{
				// "x2" pads to two digits, so 0x05 becomes "05" and every group stays three
				// characters wide.
				output += buffer[i].ToString("x2") + " ";
			}
			return output;
		}
	}
}
