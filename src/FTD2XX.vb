Option Explicit On

''' <summary>
''' The calls of FTDI's D2XX driver (FTD2XX.DLL) that TachComm makes, and the kernel32 calls that
''' its receive thread waits with.
''' </summary>
Module FTD2XX

    ''' <summary>
    ''' Every driver call returns FT_OK on success; any other value is a failure code.
    ''' </summary>
    Public Const FT_OK As Int32 = 0

    ''' <summary>
    ''' GetFTDeviceDescription ORs this with FT_OPEN_BY_DESCRIPTION, so the device is picked by
    ''' index and its description string is returned.
    ''' </summary>
    Public Const FT_LIST_BY_INDEX As Int32 = &H40000000
    Public Const FT_OPEN_BY_DESCRIPTION As Int32 = 2

    ''' <summary>
    ''' These set 8 data bits, 1 stop bit, no parity and no flow control when passed to the matching
    ''' FT_Set calls.
    ''' </summary>
    Public Const FT_DATA_BITS_8 As Byte = 8
    Public Const FT_STOP_BITS_1 As Byte = 0
    Public Const FT_PARITY_NONE As Byte = 0
    Public Const FT_FLOW_NONE As Int16 = &H0
    Public Const FT_EVENT_RXCHAR As Int32 = 1
    Public Const FT_PURGE_RX As Int32 = 1

    ''' <summary>
    ''' FT_Handle is filled by Open_USB_Device_By_Index and is the handle to pass to every later
    ''' driver call.
    ''' </summary>
    Public FT_Status As Int32
    Public FT_Handle As Int32
    Public FT_Description As String = String.Empty

    Public Structure SECURITY_ATTRIBUTES
        Public nLength As Int32
        Public lpSecurityDescriptor As Int32
        Public bInheritHandle As Int32
    End Structure

    ''' <summary>
    ''' Both declarations bind FT_ListDevices. One takes the count ByRef and the other takes an
    ''' index and a byte buffer, so each call gets the parameter shape its flags need.
    ''' </summary>
    Public Declare Function FT_GetNumberOfDevices Lib "FTD2XX.DLL" Alias "FT_ListDevices" (ByRef lngNumberOfDevices As Int32, ByVal pArg2 As String, ByVal lngFlags As Int32) As Int32
    Private Declare Function FT_GetDeviceString Lib "FTD2XX.DLL" Alias "FT_ListDevices" (ByVal lngIndex As Int32, ByVal bytBuffer() As Byte, ByVal lngFlags As Int32) As Int32
    Private Declare Function FT_Open Lib "FTD2XX.DLL" (ByVal intDeviceNumber As Int32, ByRef lngHandle As Int32) As Int32
    Public Declare Function FT_Close Lib "FTD2XX.DLL" (ByVal lngHandle As Int32) As Int32
    Public Declare Function FT_ResetDevice Lib "FTD2XX.DLL" (ByVal lngHandle As Int32) As Int32
    Public Declare Function FT_SetBaudRate Lib "FTD2XX.DLL" (ByVal lngHandle As Int32, ByVal lngBaudRate As Int32) As Int32
    Public Declare Function FT_SetDataCharacteristics Lib "FTD2XX.DLL" (ByVal lngHandle As Int32, ByVal byWordLength As Byte, ByVal byStopBits As Byte, ByVal byParity As Byte) As Int32
    Public Declare Function FT_SetFlowControl Lib "FTD2XX.DLL" (ByVal lngHandle As Int32, ByVal intFlowControl As Int16, ByVal byXonChar As Byte, ByVal byXoffChar As Byte) As Int32
    Public Declare Function FT_SetTimeouts Lib "FTD2XX.DLL" (ByVal lngHandle As Int32, ByVal lngReadTimeout As Int32, ByVal lngWriteTimeout As Int32) As Int32
    Public Declare Function FT_SetLatencyTimer Lib "FTD2XX.DLL" (ByVal lngHandle As Int32, ByVal byLatency As Byte) As Int32
    Public Declare Function FT_GetStatus Lib "FTD2XX.DLL" (ByVal lngHandle As Int32, ByRef lngRxBytes As Int32, ByRef lngTxBytes As Int32, ByRef lngEventsDWord As Int32) As Int32
    ''' <summary>
    ''' The buffer is passed ByRef as one Byte, so the driver gets that byte's address and reads or
    ''' writes lngBufferSize bytes from there.
    ''' </summary>
    Public Declare Function FT_Read_Bytes Lib "FTD2XX.DLL" Alias "FT_Read" (ByVal lngHandle As Int32, ByRef lpszBuffer As Byte, ByVal lngBufferSize As Int32, ByRef lngBytesReturned As Int32) As Int32
    Public Declare Function FT_Write_Bytes Lib "FTD2XX.DLL" Alias "FT_Write" (ByVal lngHandle As Int32, ByRef lpszBuffer As Byte, ByVal lngBufferSize As Int32, ByRef lngBytesWritten As Int32) As Int32
    Public Declare Function FT_Purge Lib "FTD2XX.DLL" (ByVal lngHandle As Int32, ByVal lngMask As Int32) As Int32
    ''' <summary>
    ''' The event handle is passed as Int32, and the driver signals it on the events in
    ''' lngEventMask, such as FT_EVENT_RXCHAR.
    ''' </summary>
    Public Declare Function FT_SetEventNotification Lib "FTD2XX.DLL" (ByVal lngHandle As Int32, ByVal lngEventMask As Int32, ByVal lngEvent As Int32) As Int32

    Public Declare Function WaitForSingleObject Lib "kernel32" (ByVal hHandle As Int32, ByVal dwMilliseconds As Int32) As Int32
    Public Declare Function CloseHandle Lib "kernel32" (ByVal hObject As Int32) As Int32

    ''' <summary>Puts the description of the device at intIndex in FT_Description.</summary>
    Public Function GetFTDeviceDescription(ByVal intIndex As Integer) As Int32
        Dim bytDescription(63) As Byte
        ' The status is assigned to the function name rather than returned, so the next line still
        ' runs even if the call failed.
        GetFTDeviceDescription = FT_GetDeviceString(intIndex, bytDescription, FT_LIST_BY_INDEX Or FT_OPEN_BY_DESCRIPTION)
        ' The whole 64-byte buffer is decoded, and only the text before the first null is kept.
        ' For example, "ABC" followed by zeros gives "ABC".
        FT_Description = System.Text.Encoding.ASCII.GetString(bytDescription).Split(Chr(0))(0)
    End Function

    ''' <summary>Opens the device at intIndex into FT_Handle.</summary>
    Public Function Open_USB_Device_By_Index(ByVal intIndex As Integer) As Int32
        ' FT_Open writes the new handle into the shared FT_Handle through its ByRef argument, and
        ' this returns the driver status.
        Return FT_Open(intIndex, FT_Handle)
    End Function

End Module
