''' <summary>
''' Declarations of the FTDI D2XX driver calls that the link layer uses.
''' </summary>
Module D2XX_Unit_NET
    Public Const FT_OK As Integer = 0
    ''' <summary>
    ''' These are bit flags. open_interface joins them with Or (value 3) to empty both queues, while
    ''' read_frame passes only FT_PURGE_RX to drop waiting input.
    ''' </summary>
    Public Const FT_PURGE_RX As Integer = 1
    Public Const FT_PURGE_TX As Integer = 2

    ''' <summary>
    ''' FT_Handle stays IntPtr.Zero until the first FT_Open. open_interface tests for that, so
    ''' device 0 is opened once and every later call shares the handle.
    ''' </summary>
    Public FT_Handle As IntPtr
    Public FT_Status As Integer

    Public Declare Function FT_Open Lib "FTD2XX.DLL" (ByVal intDeviceNumber As Integer, ByRef lngHandle As IntPtr) As Integer
    Public Declare Function FT_SetBaudRate Lib "FTD2XX.DLL" (ByVal lngHandle As IntPtr, ByVal lngBaudRate As Integer) As Integer
    Public Declare Function FT_SetBreakOn Lib "FTD2XX.DLL" (ByVal lngHandle As IntPtr) As Integer
    Public Declare Function FT_SetBreakOff Lib "FTD2XX.DLL" (ByVal lngHandle As IntPtr) As Integer
    Public Declare Function FT_Purge Lib "FTD2XX.DLL" (ByVal lngHandle As IntPtr, ByVal lngMask As Integer) As Integer
    ''' <summary>
    ''' lngRxBytes gets the count of bytes waiting to be read. wait_00 and read_line_obd2 poll it.
    ''' </summary>
    Public Declare Function FT_GetQueueStatus Lib "FTD2XX.DLL" (ByVal lngHandle As IntPtr, ByRef lngRxBytes As Integer) As Integer
    Public Declare Function FT_Write Lib "FTD2XX.DLL" (ByVal lngHandle As IntPtr, ByVal lpBuffer() As Byte, ByVal lngBufferSize As Integer, ByRef lngBytesWritten As Integer) As Integer
    Public Declare Function FT_Write_Bytes Lib "FTD2XX.DLL" Alias "FT_Write" (ByVal lngHandle As IntPtr, ByRef lpBuffer As Byte, ByVal lngBufferSize As Integer, ByRef lngBytesWritten As Integer) As Integer
    ''' <summary>
    ''' read_line_obd2 passes a one-byte array with size 1. Each call fills at most that byte, and
    ''' lngBytesReturned shows whether it came.
    ''' </summary>
    Public Declare Function FT_Read Lib "FTD2XX.DLL" (ByVal lngHandle As IntPtr, <Runtime.InteropServices.Out()> ByVal lpBuffer() As Byte, ByVal lngBufferSize As Integer, ByRef lngBytesReturned As Integer) As Integer
End Module
