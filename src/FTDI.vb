Option Explicit On


Namespace TordaNo
Public Class FTDI

    ''' <summary>
    ''' Holds one entry of device list information; ftHandle is a 32-bit Integer like every other
    ''' handle in this class.
    ''' </summary>
    Public Structure FT_DEVICE_LIST_INFO_NODE

        Dim Flags As Integer
        Dim Type As Integer
        Dim ID As Integer
        Dim LocID As Integer
        Dim SerialNumber As String
        Dim Description As String
        Dim ftHandle As Integer


    End Structure
    ''' <summary>
    ''' Passed by reference to FT_EE_Read, FT_EE_ReadEx, FT_EE_Program and FT_EE_ProgramEx, so the
    ''' order and types of these fields must match the native layout; reordering or retyping any
    ''' field shifts every field after it.
    ''' </summary>
    Public Structure FT_PROGRAM_DATA

        ' Defines structure for FT_EEPROM_Read, FT_EEPROM_Program

        Dim Signature1 As Integer
        '    Header - must be 0x00000000
        Dim Signature2 As Integer
        '    Header - must be 0xffffffff

        Dim Version As Integer
        '    Header - FT_PROGRAM_DATA version
        '                0 = original
        '                1 = FT2232C extensions
        '                2 = FT232R extensions

        Dim VendorID As Short
        '    0x0403
        Dim ProductID As UShort
        '    0x6001

        Dim Manufacturer As String
        '   "FTDI"
        Dim ManufacturerID As String
        '   "FT"
        Dim Description As String
        '   "USB HS Serial Converter"
        Dim SerialNumber As String
        '   "FT000001" if fixed, or NULL

        Dim MaxPower As Short
        '    100 Raw USB IO (0 = disabled)
        Dim PnP As Short
        '    1 D2XX Direct (0 = disabled)
        Dim SelfPowered As Short
        '    1
        Dim RemoteWakeup As Short
        '    1

        Dim Rev4 As Byte
        '    Non-zero if Rev4 chip, zero otherwise
        Dim IsoIn As Byte
        '    Non-zero if in endpoint is isochronous
        Dim IsoOut As Byte
        '    Non-zero if out endpoint is isochronous
        Dim PullDownEnable As Byte
        '    Non-zero if pull down enabled
        Dim SerNumEnable As Byte
        '    Non-zero if serial number to be used
        Dim USBVersionEnable As Byte
        '    Non-zero if chip uses USBVersion
        Dim USBVersion As UShort
        '    BCD (0x0200 => USB2)


        'FT2232C Extensions (Version1)

        Dim Rev5 As Byte
        '    Non-zero if Rev5 chip, zero otherwise
        Dim IsoInA As Byte
        '    Non-zero if in endpoint is isochronous
        Dim IsoInB As Byte
        '    Non-zero if in endpoint is isochronous
        Dim IsoOutA As Byte
        '    Non-zero if out endpoint is isochronous
        Dim IsoOutB As Byte
        '    Non-zero if out endpoint is isochronous
        Dim PullDownEnable5 As Byte
        '    Non-zero if pull down enabled
        Dim SerNumEnable5 As Byte
        '    Non-zero if serial number to be used
        Dim USBVersionEnable5 As Byte
        '    Non-zero if chip uses USBVersion
        Dim USBVersion5 As Short
        '    BCD (0x0200 => USB2)
        Dim AIsHighCurrent As Byte
        '    Non-zero if interface is high current
        Dim BIsHighCurrent As Byte
        '    Non-zero if interface is high current
        Dim IFAIsFifo As Byte
        '    Non-zero if interface is 245 FIFO
        Dim IFAIsFifoTar As Byte
        '    Non-zero if interface is 245 FIFO CPU target
        Dim IFAIsFastSer As Byte
        '    Non-zero if interface is Fast serial
        Dim AIsVCP As Byte
        '    Non-zero if interface is to use VCP drivers
        Dim IFBIsFifo As Byte
        '    Non-zero if interface is 245 FIFO
        Dim IFBIsFifoTar As Byte
        '    Non-zero if interface is 245 FIFO CPU target
        Dim IFBIsFastSer As Byte
        '     Non-zero if interface is Fast serial
        Dim BIsVCP As Byte
        '    Non-zero if interface is to use VCP drivers

        'FT232R Extensions (Version2)

        Dim UseExtOsc As Byte
        '     Non-zero if using external oscillator
        Dim HighDriveIOs As Byte
        '     Non-zero if using High Drive IOs
        Dim EndpointSize As Byte
        '     Endpoint size
        Dim PullDownEnableR As Byte
        '     Non-zero if pull down enabled
        Dim SerNumEnableR As Byte
        '     Non-zero if serial number to be used
        Dim InvertTXD As Byte
        '    Non-zero if invert TXD
        Dim InvertRXD As Byte
        '    Non-zero if invert RXD
        Dim InvertRTS As Byte
        '    Non-zero if invert RTS
        Dim InvertCTS As Byte
        '    Non-zero if invert CTS
        Dim InvertDTR As Byte
        '    Non-zero if invert DTR
        Dim InvertDSR As Byte
        '    Non-zero if invert DSR
        Dim InvertDCD As Byte
        '    Non-zero if invert DCD
        Dim InvertRI As Byte
        '    Non-zero if invert RI
        Dim Cbus0 As Byte
        '   Cbus Mux control
        Dim Cbus1 As Byte
        '   Cbus Mux control
        Dim Cbus2 As Byte
        '   Cbus Mux control
        Dim Cbus3 As Byte
        '   Cbus Mux control
        Dim Cbus4 As Byte
        '   Cbus Mux control
        Dim RIsVCP As Byte
        '   Non-zero if using VCP drivers
    End Structure


#Region " Check Lib for new functions "
    ''' <summary>
    ''' The same native FT_ListDevices entry is declared twice with different parameter types, so
    ''' the caller picks the marshalling that suits the flags it passes.
    ''' </summary>
    Declare Function FT_ListDevices Lib "C:\windows\System32\FTD2XX.DLL" (ByRef lngNumberOfDevices As Integer, _
pvArg2 As String, _
ByVal lngFlags As Integer) As Integer

    Declare Function FT_ListDevices Lib "C:\windows\System32\FTD2XX.DLL" (ByVal pArg1 As Integer, _
pArg2 As Byte(), ByVal Flags As Integer) As Integer


    Declare Function FT_GetDeviceInfo Lib "C:\windows\System32\FTD2XX.DLL" _
    (ByVal lngHandle As Integer, _
    ByRef lngFT_Type As Integer, _
    ByRef lngID As Integer, _
    ByVal pucSerialNumber As String, _
    ByVal pucDescription As String, _
    ByRef pvDummy As Byte) As Integer


    Declare Function FT_Open Lib "C:\windows\System32\FTD2XX.DLL" (ByVal intDeviceNumber As Integer, ByRef lngHandle As Integer) As Integer
    Declare Function FT_Close Lib "C:\windows\System32\FTD2XX.DLL" (ByVal lngHandle As Integer) As Integer
    Declare Function FT_CreateDeviceInfoList Lib "C:\windows\System32\FTD2XX.DLL" (ByRef lpdwNumDevs As Integer) As Integer
    Declare Function FT_SetDataCharacteristics Lib "C:\windows\System32\FTD2XX.DLL" (ByVal lngHandle As Integer, _
     ByVal byWordLength As Byte, _
     ByVal byStopBits As Byte, _
     ByVal byParity As Byte) As Integer
    Declare Function FT_SetFlowControl Lib "C:\windows\System32\FTD2XX.DLL" (ByVal lngHandle As Integer, _
     ByVal intFlowControl As Integer, _
     ByVal byXonChar As Byte, _
     ByVal byXoffChar As Byte) As Integer
    Declare Function FT_ResetDevice Lib "C:\windows\System32\FTD2XX.DLL" (ByVal lngHandle As Integer) As Integer
    Declare Function FT_SetBaudRate Lib "C:\windows\System32\FTD2XX.DLL" (ByVal lngHandle As Integer, _
      ByVal lngBaudRate As Integer) As Integer
    Declare Function FT_SetDivisor Lib "C:\windows\System32\FTD2XX.DLL" (ByVal lngHandle As Integer, _
     ByVal intDivisor As Integer) As Integer
    Declare Function FT_SetDtr Lib "C:\windows\System32\FTD2XX.DLL" (ByVal lngHandle As Integer) As Integer
    Declare Function FT_ClrDtr Lib "C:\windows\System32\FTD2XX.DLL" (ByVal lngHandle As Integer) As Integer
    Declare Function FT_SetRts Lib "C:\windows\System32\FTD2XX.DLL" (ByVal lngHandle As Integer) As Integer
    Declare Function FT_ClrRts Lib "C:\windows\System32\FTD2XX.DLL" (ByVal lngHandle As Integer) As Integer
    Declare Function FT_GetModemStatus Lib "C:\windows\System32\FTD2XX.DLL" (ByVal lngHandle As Integer, _
     ByRef lngModemStatus As Integer) As Integer
    Declare Function FT_SetChars Lib "C:\windows\System32\FTD2XX.DLL" (ByVal lngHandle As Integer, _
     ByVal byEventChar As Byte, _
     ByVal byEventCharEnabled As Byte, _
     ByVal byErrorChar As Byte, _
     ByVal byErrorCharEnabled As Byte) As Integer
    Declare Function FT_Purge Lib "C:\windows\System32\FTD2XX.DLL" (ByVal lngHandle As Integer, ByVal lngMask As Integer) As Integer
    Declare Function FT_SetTimeouts Lib "C:\windows\System32\FTD2XX.DLL" (ByVal lngHandle As Integer, _
     ByVal lngReadTimeout As Integer, _
     ByVal lngWriteTimeout As Integer) As Integer
    Declare Function FT_GetQueueStatus Lib "C:\windows\System32\FTD2XX.DLL" (ByVal lngHandle As Integer, _
     ByRef lngRxBytes As Integer) As Integer
    Declare Function FT_GetLatencyTimer Lib "C:\windows\System32\FTD2XX.DLL" (ByVal lngHandle As Integer, _
     ByRef ucTimer As Byte) As Integer
    Declare Function FT_SetLatencyTimer Lib "C:\windows\System32\FTD2XX.DLL" (ByVal lngHandle As Integer, _
     ByVal ucTimer As Byte) As Integer
    Declare Function FT_GetBitMode Lib "C:\windows\System32\FTD2XX.DLL" (ByVal lngHandle As Integer, _
     ByRef ucMode As Byte) As Integer
    Declare Function FT_SetBitMode Lib "C:\windows\System32\FTD2XX.DLL" (ByVal lngHandle As Integer, _
     ByVal ucMask As Byte, _
     ByVal ucEnable As Byte) As Integer
    Declare Function FT_SetUSBParameters Lib "C:\windows\System32\FTD2XX.DLL" (ByVal lngHandle As Integer, _
     ByVal lngInTransferSize As Integer, _
     ByVal lngOutTransferSize As Integer) As Integer
    Declare Function FT_SetBreakOn Lib "C:\windows\System32\FTD2XX.DLL" (ByVal lngHandle As Integer) As Integer
    Declare Function FT_SetBreakOff Lib "C:\windows\System32\FTD2XX.DLL" (ByVal lngHandle As Integer) As Integer
    Declare Function FT_GetStatus Lib "C:\windows\System32\FTD2XX.DLL" (ByVal lngHandle As Integer, _
     ByRef lngamountInRxQueue As Integer, _
     ByRef lngAmountInTxQueue As Integer, _
     ByRef lngEventStatus As Integer) As Integer
    Declare Function FT_SetEventNotification Lib "C:\windows\System32\FTD2XX.DLL" (ByVal lngHandle As Integer, _
     ByVal lngEventMask As Integer, _
     ByVal lngEvent As Integer) As Integer
    Declare Function FT_CyclePort Lib "C:\windows\System32\FTD2XX.DLL" (ByVal lngHandle As Integer) As Integer
    Declare Function FT_Rescan Lib "C:\windows\System32\FTD2XX.DLL" () As Integer
    Declare Function FT_OpenEx Lib "C:\windows\System32\FTD2XX.DLL" (ByVal SerialNumber As String, ByVal lngFlags As Integer, ByRef lngHandle As Integer) As Integer

    ''' <summary>
    ''' FT_Read and FT_Write are each declared under several names so one native function can be
    ''' called with a String or a Byte argument. The String forms write into the string passed, so
    ''' it must already hold at least lngBufferSize characters.
    ''' </summary>
    Declare Function FT_Read_String Lib "C:\windows\System32\FTD2XX.DLL" _
    Alias "FT_Read" (ByVal lngHandle As Integer, ByVal lpvBuffer As _
    String, ByVal lngBufferSize As Integer, ByRef lngBytesReturned As Integer) As Integer

    Declare Function FT_Write_String Lib "C:\windows\System32\FTD2XX.DLL" _
    Alias "FT_Write" (ByVal lngHandle As Integer, ByVal lpvBuffer As _
    String, ByVal lngBufferSize As Integer, ByRef lngBytesWritten As Integer) As Integer

    ''' <summary>
    ''' Passing the first element of a Byte array ByRef hands the native call the address of the
    ''' array, so it can fill the bytes that follow.
    ''' </summary>
    Declare Function FT_Read_Bytes Lib "C:\windows\System32\FTD2XX.DLL" _
    Alias "FT_Read" (ByVal lngHandle As Integer, ByRef lpvBuffer As _
    Byte, ByVal lngBufferSize As Integer, ByRef lngBytesReturned As Integer) As Integer

    Declare Function FT_Write_Bytes Lib "C:\windows\System32\FTD2XX.DLL" _
    Alias "FT_Write" (ByVal lngHandle As Integer, ByRef lpvBuffer As _
    Byte, ByVal lngBufferSize As Integer, ByRef lngBytesWritten As Integer) As Integer

    Declare Function FT_Write Lib "C:\windows\System32\FTD2XX.DLL" _
    Alias "FT_Write" (ByVal lngHandle As Integer, ByVal lpvBuffer As _
    String, ByVal lngBufferSize As Integer, ByRef lngBytesWritten As Integer) As Integer

    Declare Function FT_Read Lib "C:\windows\System32\FTD2XX.DLL" _
    Alias "FT_Read" (ByVal lngHandle As Integer, ByVal lpvBuffer As _
    String, ByVal lngBufferSize As Integer, ByRef lngBytesReturned As Integer) As Integer

    ''' <summary>
    ''' Binary frames go as bytes: a String is marshalled as text, which loses 0x00 and changes
    ''' bytes of 0x80 and above.
    ''' </summary>
    Declare Function FT_Write Lib "C:\windows\System32\FTD2XX.DLL" _
    Alias "FT_Write" (ByVal lngHandle As Integer, ByVal lpvBuffer() As Byte, _
    ByVal lngBufferSize As Integer, ByRef lngBytesWritten As Integer) As Integer

    Declare Function FT_Read Lib "C:\windows\System32\FTD2XX.DLL" _
    Alias "FT_Read" (ByVal lngHandle As Integer, ByVal lpvBuffer() As Byte, _
    ByVal lngBufferSize As Integer, ByRef lngBytesReturned As Integer) As Integer

    'FT_GetCommPortNumber
    Declare Function FT_GetCommPortNumber Lib "C:\windows\System32\FTD2XX.DLL" (ByVal lgnHandle As Integer, ByRef lngPort As Integer) As Integer

    ' Added 10/28/2009
    ' The driver writes the device's handle through the last argument, so it goes by reference.
    Declare Function FT_GetDeviceInfoDetail Lib "C:\windows\System32\FTD2XX.DLL" (ByVal index As Integer, _
        ByRef lngFlags As Integer, _
        ByRef lngType As Integer, _
        ByRef lngDeviceID As Integer, _
        ByRef lngLocationID As Integer, _
        ByVal serialNumber() As Byte, _
        ByVal description() As Byte, _
        ByRef lngHandle As Integer) As Integer
    Declare Function FT_GetDeviceInfoDetail Lib "C:\windows\System32\FTD2XX.DLL" (ByVal index As Integer, _
    ByRef lngFlags As Integer, _
    ByRef lngType As Integer, _
    ByRef lngDeviceID As Integer, _
    ByRef lngLocationID As Integer, _
  ByVal serialNumber As String, _
  ByVal description As String, _
  ByRef lngHandle As Integer) As Integer

    'FT_EE_ReadEx
    Declare Function FT_EraseEE Lib "C:\windows\System32\FTD2XX.DLL" (ByVal lngHandle As Integer) As Integer
    ''' <summary>
    ''' The four String arguments are filled by the native call and must be sized before the call.
    ''' </summary>
    Declare Function FT_EE_ReadEx Lib "C:\windows\System32\FTD2XX.DLL" (ByVal lngHandle As Integer, _
        ByRef lpData As FTDI.FT_PROGRAM_DATA, _
        ByVal pucManufacturer As String, _
        ByVal pucManufacturerID As String, _
        ByVal pucDescription As String, _
        ByVal pucSerialNumber As String) As Integer

    ' Added 10/28/2009
    Declare Function FT_EE_Read Lib "C:\windows\System32\FTD2XX.DLL" (ByVal lngHandle As Integer, _
    ByRef lpData As FTDI.FT_PROGRAM_DATA) As Integer

    'FT_EE_ProgramEx
    Declare Function FT_EE_ProgramEx Lib "C:\windows\System32\FTD2XX.DLL" (ByVal lngHandle As Integer, _
    ByRef lpData As FTDI.FT_PROGRAM_DATA, _
    ByVal pucManufacturer As String, _
    ByVal pucManufacturerID As String, _
 ByVal pucDescription As String, _
    ByVal pucSerialNumber As String) As Integer

    Declare Function FT_EE_Program Lib "C:\windows\System32\FTD2XX.DLL" (ByVal lngHandle As Integer, _
    ByRef lpData As FTDI.FT_PROGRAM_DATA) As Integer


    Declare Function FT_EE_UASize Lib "C:\windows\System32\FTD2XX.DLL" (ByVal lngHandle As Integer, _
        ByRef lpdwSize As Integer) As Integer
    Declare Function FT_EE_UARead Lib "C:\windows\System32\FTD2XX.DLL" (ByVal lngHandle As Integer, _
       ByRef pucData As Byte, _
       ByVal dwDataLen As Integer, _
       ByRef lpdwBytesRead As Integer) As Integer
    Declare Function FT_EE_UAWrite Lib "C:\windows\System32\FTD2XX.DLL" (ByVal lngHandle As Integer, _
       ByRef pucData As Byte, _
       ByVal dwDataLen As Integer) As Integer


    Public Const RALNOLIO_VIDPID As String = "0403A988"
    Public Const RALNOLIO_Description As String = "RALNOLIO USB Interface"
    Public Const RALNOLIO_Type As String = "FT232R"

    Declare Function Sleep Lib "kernel32.dll" _
    Alias "Sleep" (ByVal lngMilliseconds As Integer) As Integer


#End Region

    '#################################
    ' Constants for use in D2xx.VB ###
    '#################################

    ' Page 29 of 122 D2XX_Programmers_Guide.pdf (FTDI) 
    '##################################################
    ' Constants for use in D2xx.VB ###
    ' Application starting message  ###
    ' Format check for App. message ###
    ' Constants                     ###
    ' Error                         ###
    '##################################################

    '########################################
    ' Start of D2xx.vb Conversion (Page 26) #
    '########################################

    ' CONSTANTS
    ' VERSION: 5.2.1
    Public Const FT_OK As Integer = 0
    Public Const FT_INVALID_HANDLE As Integer = 1
    Public Const FT_DEVICE_NOT_FOUND As Integer = 2
    Public Const FT_DEVICE_NOT_OPENED As Integer = 3
    Public Const FT_IO_ERROR As Integer = 4
    Public Const FT_INSUFFICIENT_RESOURCES As Integer = 5
    Public Const FT_INVALID_PARAMETER As Integer = 6
    Public Const FT_INVALID_BAUD_RATE As Integer = 7
    Public Const FT_DEVICE_NOT_OPENED_FOR_ERASE As Integer = 8
    Public Const FT_DEVICE_NOT_OPENED_FOR_WRITE As Integer = 9
    Public Const FT_FAILED_TO_WRITE_DEVICE As Integer = 10
    Public Const FT_EEPROM_READ_FAILED As Integer = 11
    Public Const FT_EEPROM_WRITE_FAILED As Integer = 12
    Public Const FT_EEPROM_ERASE_FAILED As Integer = 13
    Public Const FT_EEPROM_NOT_PRESENT As Integer = 14
    Public Const FT_EEPROM_NOT_PROGRAMMED As Integer = 15
    Public Const FT_INVALID_ARGS As Integer = 16
    Public Const FT_OTHER_ERROR As Integer = 17

    ' OPEN EX FLAGS
    Public Const FT_OPEN_BY_SERIAL_NUMBER As Integer = 1
    Public Const FT_OPEN_BY_DESCRIPTION As Integer = 2

    ' Used in FT_ListDevices 
    ' Flag values:
    ' FT_LIST_NUMBER_ONLY            0x80000000
    ' FT_LIST_BY_INDEX               0x40000000
    ' FT_LIST_ALL                    0x20000000
    Public Const FT_LIST_NUMBER_ONLY As Integer = &H80000000
    Public Const FT_LIST_BY_INDEX As Integer = &H40000000
    Public Const FT_LIST_ALL As Integer = &H20000000

    ' Used in Open ALL STCS for this project 
    ' Buffer constants (May not be needed)
    Private Const FT_In_Buffer_Size As Integer = 1048576
    Private Const FT_In_Buffer_Index As Integer = 1048575
    Private Const FT_Out_Buffer_Size As Integer = 65536
    Private Const FT_Out_Buffer_Index As Integer = 65535

#Region " Baud rates "
    Public Const FT_BAUD_300 As Integer = 300
    Public Const FT_BAUD_600 As Integer = 600
    Public Const FT_BAUD_1200 As Integer = 1200
    Public Const FT_BAUD_2400 As Integer = 2400
    Public Const FT_BAUD_4800 As Integer = 4800
    Public Const FT_BAUD_9600 As Integer = 9600
    Public Const FT_BAUD_14400 As Integer = 14400
    Public Const FT_BAUD_19200 As Integer = 19200
    Public Const FT_BAUD_38400 As Integer = 38400
    Public Const FT_BAUD_57600 As Integer = 57600

    Public Const FT_BAUD_115200 As Integer = 115200
    Public Const FT_BAUD_230400 As Integer = 230400
    Public Const FT_BAUD_460800 As Integer = 460800
    Public Const FT_BAUD_921600 As Integer = 921600

#End Region

#Region " Word Lengths, Stop Bits, Parity "
    ' Word Lengths, Stop Bits, Parity
    Public Const FT_DATA_BITS_7 As Integer = 7
    Public Const FT_DATA_BITS_8 As Integer = 8
    ''' <summary>
    ''' These are the codes the native call expects, not counts. One stop bit is 0 and two stop bits
    ''' are 2.
    ''' </summary>
    Public Const FT_STOP_BITS_1 As Integer = 0
    Public Const FT_STOP_BITS_2 As Integer = 2
    Public Const FT_PARITY_NONE As Integer = 0
    Public Const FT_PARITY_ODD As Integer = 1
    Public Const FT_PARITY_EVEN As Integer = 2
    Public Const FT_PARITY_MARK As Integer = 3
    Public Const FT_PARITY_SPACE As Integer = 4

#End Region


#Region " Flow Control "
    '    ' Flow Control
    Public Const FT_FLOW_NONE As Integer = 0
    Public Const FT_FLOW_RTS_CTS As Integer = &H100
    Public Const FT_FLOW_DTR_DSR As Integer = &H200
    Public Const FT_FLOW_XON_XOFF As Integer = &H400

#End Region

#Region " Line Status "
    ' Line Status
    Public Const FT_MODEM_STATUS_CTS As Integer = &H10
    Public Const FT_MODEM_STATUS_DSR As Integer = &H20
    Public Const FT_MODEM_STATUS_RI As Integer = &H40
    Public Const FT_MODEM_STATUS_DCD As Integer = &H80

#End Region

#Region " Purge Buffers "
    ' Purge Buffers
    Public Const FT_PURGE_RX As Integer = 1
    Public Const FT_PURGE_TX As Integer = 2

#End Region

#Region " Bit Modes "
    ' Bit Modes
    Public Const FT_RESET_BITMODE As Integer = &H0
    Public Const FT_ASYNCHRONOUS_BIT_BANG As Integer = &H1
    Public Const FT_MPSSE As Integer = &H2
    Public Const FT_SYNCHRONOUS_BIT_BANG As Integer = &H4
    Public Const FT_MCU_HOST As Integer = &H8
    Public Const FT_OPTO_ISOLATE As Integer = &H10

#End Region

#Region " Events "
    ' Event Notification 
    Public Const FT_EVENT_RXCHAR As Integer = 1
    Public Const FT_EVENT_MODEM_STATUS As Integer = 2

#End Region

#Region " Wait for mutltiple, wait for single object "
    ' Wait for mutltiple, wait for single object 
    Public Const WAIT_ABANDONED As Integer = &H80
    ''' <summary>
    ''' WAIT_FAILED and INFINITE share the value -1, which is the bit pattern &amp;HFFFFFFFF.
    ''' </summary>
    Public Const WAIT_FAILED As Integer = -1
    Public Const WAIT_OBJECT_0 As Integer = 0
    Public Const WAIT_TIMEOUT As Integer = &H102
    Public Const INFINITE As Integer = -1

#End Region

#Region " Global Varaiables "

    '##############################################
    ' Declarations Global variables               #
    '##############################################
    ' Page 40 (D2xx) of 122

    Public FT_Status As Integer
    Public FT_Device_Count As Integer
    Public FT_Serial_Number As String
    Public FT_Description As String
    ''' <summary>
    ''' Every call below uses this one shared handle, so the device must be opened into FT_Handle
    ''' before Send, ReprogramEEProm or Close is called.
    ''' </summary>
    Public FT_Handle As Integer
    Public FT_Type As String
    Public FT_VIDPID As String       '-- UNIQUE DEVICE CODE I.E. '0403A988' BUT '04036001' FOR TESTING

    Public FT_Current_Baud As Integer
    Public FT_Current_DataBits As Byte
    Public FT_Current_StopBits As Byte
    Public FT_Current_Parity As Byte
    Public FT_Current_FlowControl As Integer
    Public FT_Current_XOn_Char As Byte
    Public FT_Current_XOff_Char As Byte

    Public FT_ModemStatus As Integer
    Public FT_RxQ_Bytes As Integer
    Public FT_TxQ_Bytes As Integer
    Public FT_EventStatus As Integer

    Public FT_Event_On As Boolean
    Public FT_Error_On As Boolean
    Public FT_Event_Value As Byte
    Public FT_Error_Value As Byte

    ' Buffers (May not be needed)  (May need to be dynamically resized.  Can not find information regarding buffer size yet.)
    Public FT_In_Buffer(FT_In_Buffer_Index) As Byte
    Public FT_Out_Buffer(FT_Out_Buffer_Index) As Byte

    Public FT_Latency As Byte

    ' EEPROM ACCESS
    Public FT_EEPROM_DataBuffer As FT_PROGRAM_DATA
    Public FT_EEPROM_Manufacturer As String
    Public FT_EEPROM_ManufacturerID As String
    Public FT_EEPROM_Description As String
    Public FT_EEPROM_SerialNumber As String

    'EEPROM: User Area Variables
    Public FT_UA_Size As Integer            'Add to existing.
    Public FT_EEPROM_User_data As String    'Add to existing. 
    Public FT_UA_Data() As Byte

#End Region

#Region " New Methods "
    ''' <summary>
    ''' Milliseconds that both Send overloads wait for a reply after a successful write.
    ''' </summary>
    Private ReadTimeout As Integer = 500
    ''' <summary>
    ''' A carriage return ends every text command and marks the end of a text reply.
    ''' </summary>
    Private NewLine As String = vbCr

    Public Function Open_ByIndex(index As Integer, ByRef handle As Integer) As Boolean
        ' Only FT_OK counts as success. The handle is written by FT_Open through the ByRef
        ' argument.
        If (FT_Open(index, handle) = FT_OK) Then Return True Else Return False
    End Function
    Public Function Open_BySerialNumber() As Boolean  ' Open ByMfg. S/N = e.g. FT123456
        ' FT_Serial_Number must be set before this call. On success the new handle goes into the
        ' shared FT_Handle.
        If FT_OpenEx(FT_Serial_Number, FT_OPEN_BY_SERIAL_NUMBER, FT_Handle) = FT_OK Then Return True Else Return False
    End Function

    Public Function Close() As Boolean
        ' Closes the shared handle. On any status other than FT_OK it shows a message box and
        ' returns False.
        FT_Status = FT_Close(FT_Handle)
        If FT_Status = FT_OK Then
            Return True
        Else
            MessageBox.Show("Error closing FTDI device.", "USB Port Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Return False
        End If
    End Function

    ''' <summary>
    ''' Open_RS232_with_PIC
    '''     Send a ?(0) command and see if we get a proper reply.
    ''' </summary>
    ''' <returns>String of the device information or empty string if not successful</returns>
    ''' <remarks></remarks>
    Public Function Open_RS232_with_PIC() As String
        Dim n As Integer
        Dim reply As String = ""
        Dim Good As Boolean

        ' In test mode a fixed identity reply is returned without touching the port, so the
        ' program can run offline.
        If frmMain.TestMode Then Return "00012345:210-K-SF-1-071412"

        ' The line must be set to 8 data bits, one stop bit (code 0), no parity, no flow control
        ' and 9600 baud before the first query. Otherwise the reply cannot be read.
        FT_Status = FT_SetDataCharacteristics(FT_Handle, FT_DATA_BITS_8, FT_STOP_BITS_1, FT_PARITY_NONE)
        FT_Status = FT_SetFlowControl(FT_Handle, FT_FLOW_NONE, 0, 0)
        FT_Status = FT_SetBaudRate(FT_Handle, FT_BAUD_9600)

        ' There are at most three attempts, each after a 20 ms pause and each waiting up to
        ' ReadTimeout. The worst case is 3 x (20 + 500) = 1560 ms before an empty string is
        ' returned.
        n = 0
        Do
            DelayMS(20)
            Good = Send("?(0)", reply)
            n += 1
        Loop While Not Good And n < 3
        If Not Good Then reply = ""

        Return reply
    End Function


    ''' <summary>
    '''   Send (String): Used to send any ASCII text based command.
    ''' </summary>
    ''' <param name="command">command is the string to write to the serial port. A carriage return is appended.</param>
    ''' <param name="reply">Ref string reply contains the text returned from the serial port.  It is stripped of the carriage return.</param>
    ''' <returns>Boolean: True if we write the command and get a reply with a carriage return or reply the correct length</returns>
    ''' <remarks></remarks>
    Public Function Send(command As String, ByRef reply As String, Optional expectedChars As Integer = Integer.MaxValue) As Boolean
        Dim NumberOfBytesReturned As Integer
        Dim NumberOfBytesRead As Integer
        Dim buffer As String
        Dim time As DateTime
        Dim BytesWritten As Integer
        ' In test mode it returns True without writing, and reply is left as the caller passed it.
        If frmMain.TestMode Then Return True
        'If test mode then simply return true

        command &= NewLine
        ' Clearing the receive queue first keeps bytes left from an earlier exchange from being
        ' taken as this reply.
        FT_Purge(FT_Handle, FT_PURGE_RX)
        FT_Status = FT_Write(FT_Handle, command, command.Length, BytesWritten)
        ' A partial write counts as failure and no reply is read.
        If (FT_Status = FT_OK And command.Length = BytesWritten) Then

            time = Now.AddMilliseconds(ReadTimeout)
            'before we couldn't hear back, and have no way of knowing why.
            'Now we have a timeout. Add new line for reading.

            While Now < time
                FT_Status = FT_GetQueueStatus(FT_Handle, NumberOfBytesRead)
                If (NumberOfBytesRead > 0) Then
                    ' The string buffer has exactly as many characters as are queued, because the
                    ' native read writes that many into it.
                    buffer = Space(NumberOfBytesRead)
                    FT_Read(FT_Handle, buffer, NumberOfBytesRead, NumberOfBytesReturned)
                    ' Received text is appended to whatever reply already holds, so text from an
                    ' earlier call or an earlier attempt is kept in front.
                    reply &= buffer
                    'if we get the newline, return true
                    If reply.Contains(NewLine) Then
                        ' Only the text before the first carriage return is kept. The terminator
                        ' and anything after it are dropped.
                        reply = reply.Substring(0, reply.IndexOf(NewLine))
                        Return True
                    End If
                    ' This matches the length exactly. With the default Integer.MaxValue it never
                    ' matches, so only a carriage return ends the read.
                    If reply.Length = expectedChars Then
                        Return True
                    End If
                    'if there is no new line and it isn't the length we need, we are probably in the process of reading the com buffer - wait till it loads completely
                    ' The short pause lets the rest of a partly arrived reply reach the queue
                    ' before the next poll.
                    DelayMS(10)
                End If


            End While

            'if it times out then handle is closed and we havne't even tried to write a return false stating that
            Return False
        End If
        Return False
    End Function



#End Region


    Public Sub ReprogramEEProm(Command As String)

        ' This routine is normally used to reprogram the Option Bytes.  Since this routine
        ' only transmits data to the serial port there is no need to optimize the routine.
        Dim NumberOfBytesReturned As Integer
        Dim NumberOfBytesRead As Integer
        Dim Reply As String = ""
        Dim BytesWritten As Integer
        Dim EndTime As DateTime
        Dim SendLength As Integer

        ' The carriage return is added here because callers pass the command without a terminator.
        Command &= vbCr
        FT_Purge(FT_Handle, FT_PURGE_RX)
        SendLength = Len(Command)
        FT_Status = FT_Write(FT_Handle, Command, SendLength, BytesWritten)

        ' If the number of bytes written is not the number we attempted to send
        ' then show an error message.
        If (FT_Status <> FT_OK) Or (SendLength <> BytesWritten) Then
            MessageBox.Show("Unable to write to the device.", "Communication Errors", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End If

        EndTime = Now.AddMilliseconds(500)

        ' Arbitrarily only let this loop for 1/2 second.  If we don't get
        ' a carrage return in 1/2 second something  is wrong.  We 
        ' will look for the carriage return but also the serial port could
        ' time out and return some nulls or the computer could have already
        ' read the carriage return in with the echo.  If that happens then the 
        ' carriage return is read in the FT_Status = FT_OK test.  So only if
        ' those events fail will the text (sometimes garbage) be returned to the
        ' caller.

        ' Now we need to get the echoed value to the buffer
        Do While Now < EndTime
            FT_Status = FT_GetQueueStatus(FT_Handle, NumberOfBytesRead)
            ' Any successful read of queued bytes ends the method. The bytes read are not
            ' inspected or returned.
            If (NumberOfBytesRead > 0) Then
                Reply = Space(NumberOfBytesRead)
                FT_Status = FT_Read(FT_Handle, Reply, NumberOfBytesRead, NumberOfBytesReturned)
                If FT_Status = FT_OK Then
                    Exit Sub
                End If
            End If
            ' DoEvents keeps the window responding during the wait of up to 500 ms.
            Application.DoEvents()
        Loop
        ' Most cmmon errors will go through this section.
        ' 1) No serial port attached
        ' 2) Serial Vcom data remotely deleted.
        ' 3) USB port in use by another program
        ' 4) Whatever

    End Sub

    ''' <summary>
    '''   Writes the command bytes and then waits for a reply of the given length.
    ''' </summary>
    ''' <param name="command">command is the bytes to send.</param>
    ''' <param name="replyLength">replyLength is the length of the reply string.  If unknown use something like 40.</param>
    ''' <returns>Returns the reply bytes</returns>
    ''' <remarks></remarks>
    Public Function Send(command As Byte(), replyLength As Integer) As Byte()
        Dim NumberOfBytesReturned As Integer
        Dim NumberOfBytesRead As Integer
        ' The array has replyLength elements and starts as all zeros. On a timeout, a failed
        ' write, a short read or an exception it is returned still zeroed, so callers cannot tell
        ' these cases from an all-zero reply.
        Dim loadbuffer(replyLength - 1) As Byte
        Dim singleChar As Char
        Dim i As Integer
        Dim strCommand As String = ""
        Dim errorMessage As String
        Dim BytesWritten As Integer
        Dim StartReadTime As DateTime

        If frmMain.TestMode Then
            'create the fake reply
            For i = 0 To replyLength - 1
                ' The fake reply is replyLength bytes, each with the value 20.
                loadbuffer(i) = 20
            Next i
            Return loadbuffer
        End If

        Try
            ' Make into a string, for the error report below.
            For i = 0 To command.Length - 1
                ' Each byte becomes one character, so the string length equals the byte count.
                singleChar = Chr(command(i))
                strCommand &= singleChar
            Next

            ' The receive queue is cleared so only bytes that arrive after this command are
            ' counted toward replyLength.
            FT_Purge(FT_Handle, FT_PURGE_RX)
            FT_Status = FT_Write(FT_Handle, command, command.Length, BytesWritten)

            If FT_Status = FT_OK And command.Length = BytesWritten Then
                StartReadTime = Now
                Dim endReadTime As DateTime = StartReadTime.AddMilliseconds(ReadTimeout)

                Do While Now < endReadTime
                    FT_Status = FT_GetQueueStatus(FT_Handle, NumberOfBytesRead)

                    ' The read happens once replyLength bytes or more are queued, and takes the
                    ' first replyLength of them. A reply that stays shorter is never read, and the
                    ' loop runs until ReadTimeout.
                    If (NumberOfBytesRead >= replyLength) Then
                        Dim replyBytes(replyLength - 1) As Byte
                        FT_Status = FT_Read(FT_Handle, replyBytes, replyLength, NumberOfBytesReturned)

                        ' The reply is copied only if the whole expected length came back.
                        ' Otherwise the zeroed array is returned.
                        If FT_Status = FT_OK And replyLength = NumberOfBytesReturned Then
                            For i = 0 To replyLength - 1
                                loadbuffer(i) = replyBytes(i)
                            Next
                        End If
                        Exit Do
                    End If
                    ' DoEvents lets the form keep handling messages while polling for up to
                    ' ReadTimeout.
                    Application.DoEvents()
                Loop
            End If
        Catch ex As Exception
            errorMessage = "An error occured in function Send(). " _
                           & "Command= " & strCommand & " " _
                           & "Length= " & replyLength.ToString() & " " _
                           & "Message= " & ex.Message & " " _
                           & "InnerException= " & If(ex.InnerException Is Nothing, "", ex.InnerException.ToString)
            MessageBox.Show("Take a screen shot of this message and send it to J-GARLENOR for analysis." & Chr(13) & Chr(10) & Chr(13) & Chr(10) _
                & errorMessage, "Error Data", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        End Try

        Return loadbuffer
    End Function
End Class
End Namespace
