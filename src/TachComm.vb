' Talks to a tachometer unit over a USB serial adapter or a serial port, framing outgoing messages
' and decoding incoming ones. InitUSBComm finds and configures the adapter and starts RcvThread,
' which waits on a driver-signalled event and feeds each received byte to the ProcessInput state
' machine. When a whole frame sits in m_bytRcvBuffer, ProcessRcvMsg checks its address and
' checksum, acts on the command byte and usually answers through SendCurrentStatus.
' SendCurrentStatus builds exactly one reply in the shared m_bytXmitBuffer, chosen from one-shot
' flags set elsewhere or from m_enmDisplayStatus. ComPort picks both the transport in SendMsg and
' the address in GetAddress, so it must be set before any frame is sent or matched.
Imports System.Threading
Imports Utilities
Imports System.Threading.Thread
Module TachComm
    ''' <summary>
    ''' Holds a port number, message text and timeout for one message; the controller number passed
    ''' to the constructor is not stored.
    ''' </summary>
    Public Class Msg
        Public m_intPortNo As Integer
        Public m_strMsgData As String
        Public m_intTimeout As Integer
        Public Sub New(ByVal intPortNo As Integer, ByVal intCtlrNo As Integer, ByVal strMsgData As String, ByVal intTimeout As Integer)
            m_intPortNo = intPortNo
            m_strMsgData = strMsgData
            m_intTimeout = intTimeout
        End Sub
    End Class
    
    'USB Messages
    Private Const DISPLAY_ADDRESS_USB As Byte = 1

    'Serial Messages
    Private Const DISPLAY_ADDRESS_SERIAL As Byte = 3

    ''' <summary>
    ''' Every outgoing frame is START_OF_MSG, a length byte, the address, a status code, any payload
    ''' and a checksum; the length counts the bytes from the length byte through the checksum, so it
    ''' equals the checksum's index.
    ''' </summary>
    Public Const START_OF_MSG As Byte = &H2
    Private Const MAX_RETRIES As Integer = 10

    'Tach status bits
    Public Const DIG1_STATUS As Int16 = 1
    Public Const DIG2_STATUS As Int16 = 2
    Public Const RELAY1_STATUS As Int16 = 4
    Public Const RELAY2_STATUS As Int16 = 8
    Public Const INPUTA_OPEN_STATUS As Int16 = 16
    Public Const INPUTB_OPEN_STATUS As Int16 = 32
    Public Const INPUTA_OVERFLOW_STATUS As Int16 = 64
    Public Const INPUTB_OVERFLOW_STATUS As Int16 = 128
    Public Const VERIFY_MODE_STATUS As Int16 = 256
    Public Const DIAGNOSTICS_MODE_STATUS As Int16 = 512
    Public Const ALARM_HOLDOFF_STATUS As Int16 = 1024
    ''' <summary>
    ''' Covers the two digital and two relay bits, 1 + 2 + 4 + 8 = 15, so masking intStatusBits with
    ''' it is non-zero when any of those four is set.
    ''' </summary>
    Public Const ALARM_STATUS As Int16 = 15

    'Display formatting limits
    Public Const MIN_FIXED_POINT_DISPLAY As Double = 1
    Public Const MAX_LOW_SCIENTIFIC_NOTATION_DISPLAY As Double = 1.3
    Public Const MAX_FIXED_POINT_DISPLAY As Double = 100000
    Public Const MIN_SCIENTIFIC_NOTATION_DISPLAY As Double = 70000

    'Input types
    Public Const PERIOD_INPUT As Integer = 0
    Public Const FREQUENCY_INPUT As Integer = 1

    'USB Specific Data
    Private m_intUSBHandle As Int32

    Private Const DEVICE_DESCRIPTION As String = "Torranix Tachtrol Plus"
    Private Const RCV_BUFFER_SIZE As Integer = 256
    Private Const XMIT_BUFFER_SIZE As Integer = 256
    ''' <summary>
    ''' Filled by ProcessInput without the start byte, so index 0 holds the length, 1 the address, 2
    ''' the command, payload starts at 3 and the checksum is last.
    ''' </summary>
    Public m_bytRcvBuffer(RCV_BUFFER_SIZE - 1) As Byte
    Private m_bytXmitBuffer(XMIT_BUFFER_SIZE - 1) As Byte
    Private m_inthRcvEvent As Int32
    Private m_RcvThread As System.Threading.Thread
    ''' <summary>
    ''' Shared by RcvThread, ProcessInput, GoOffline and CheckTachComm; moving it back to
    ''' WAITING_FOR_MSG_START drops any partly received frame.
    ''' </summary>
    Public m_enmRcvState As RECEIVE_STATE = RECEIVE_STATE.WAITING_FOR_MSG_START
    Private m_intRcvBufferIndex As Integer
    Private m_intRcvByteCtr As Integer
    ''' <summary>
    ''' RcvThread loops only while this is True, so clearing it lets the thread leave within one
    ''' two-second wait.
    ''' </summary>
    Public m_blnCommEnabled As Boolean = False
    Public m_enmDisplayStatus As DISPLAY_STATUS = DISPLAY_STATUS.OFFLINE
    ''' <summary>
    ''' One-shot requests set outside this module; SendCurrentStatus clears each one as it sends it.
    ''' </summary>
    Public m_blnAlarmReset As Boolean = False
    Public m_blnAlarmResetA As Boolean = False
    Public m_blnAlarmResetB As Boolean = False
    Public m_blnAlarmHoldOffChanged As Boolean = False
    Public m_blnAlarmHoldOffSetting As Boolean = False
    Public m_blnAlarmHoldOff As Boolean = False
    Public m_blnVerifyModeChanged As Boolean = False
    Public m_blnDiagnosticsModeChanged As Boolean = False

    ''' <summary>
    ''' Written by ProcessTachStatus from each TACH_STATUS frame; blnTachStatusReady is raised after
    ''' all four are stored.
    ''' </summary>
    Public dblInputA As Double = 0
    Public dblInputB As Double = 0
    Public dblEquation As Double = 0
    Public intStatusBits As Int16 = 0

    Enum CMD_CODES As Integer
        DISPLAY_QUERY = 1
        TACH_STATUS = 2
        DATABASE_DOWNLOAD = 3
        UNLOCK_REQUEST_DENIED = 4
        UNLOCK_REQUEST_GRANTED = 5
        DATABASE_UPLOAD_RECEIVED = 6
        UNLOCK_CANCEL_RECEIVED = 7
        ANALOG_OUTPUT_CAL_RECEIVED = 8
    End Enum

    Enum DISPLAY_STATUS As Integer
        OFFLINE
        MSG_ERROR
        IDLE
        UNLOCK_REQUEST
        UNLOCKED
        DATABASE_UPLOAD
        DATABASE_RELOAD
        UNLOCK_CANCEL
        ALARM_RESET
        ALARM_RESET_INPUT_A
        ALARM_RESET_INPUT_B
        ALARM_HOLDOFF_ON
        ALARM_HOLDOFF_OFF
        VERIFY_MODE_ON
        VERIFY_MODE_OFF
        VERIFY_MODE_INFO
        DIAGNOSTICS_MODE_ON
        DIAGNOSTICS_MODE_OFF
        DIAGNOSTICS_MODE_INFO
        MANUAL_ANALOG_OUTPUT_COUNTS
        MANUAL_ANALOG_OUTPUT_CURRENT
        ANALOG_OUTPUT_CAL_UPLOAD
    End Enum

    Enum RECEIVE_STATE As Integer
        WAITING_FOR_MSG_START
        WAITING_FOR_MSG_LENGTH
        WAITING_FOR_MSG_END
        MSG_RECEIVED
    End Enum
    ''' <summary>
    ''' bRcvMsgTimeout is cleared when a frame starts and acted on by CheckTachComm; blnMsgReceived
    ''' is raised by RcvThread after each handled frame and never cleared here.
    ''' </summary>
    Public bRcvMsgTimeout As Boolean = False
    Public blnTachStatusReady As Boolean = False
    Public blnMsgReceived As Boolean = False

    Public Declare Function CreateEvent Lib "kernel32" Alias "CreateEventA" (ByRef lpEventAttributes As SECURITY_ATTRIBUTES, ByVal bManualReset As Integer, ByVal bInitialState As Integer, ByVal lpName As String) As Integer

    Public Function InitUSBComm() As Boolean
        Dim RetVal As Boolean = False
        Dim Ctr As Integer
        Dim NumDevices As Int32
        Dim Description As String = vbNullChar

        ' A call on an open adapter closes it and stops its receive thread before the device list
        ' is scanned again.
        If m_intUSBHandle <> -1 Then
            'already initialized so close port, its receive thread and event
            CloseUSBComm()
        End If
        m_intUSBHandle = -1
        m_blnCommEnabled = False

        ' A failure here is only reported; the scan below still runs with whatever count came
        ' back.
        FT_Status = FT_GetNumberOfDevices(NumDevices, Description, &H80000000)
        If (FT_Status <> FT_OK) Then
            MsgBox("Get No. of devices failed")
        End If

        ' When no description matches, the loop leaves Ctr equal to NumDevices, which the next
        ' test treats as "not found"; with zero devices the loop is skipped and Ctr is 0, giving
        ' the same result.
        For Ctr = 0 To NumDevices - 1
            FT_Status = GetFTDeviceDescription(Ctr)
            If (FT_Status <> FT_OK) Then
                MsgBox("Get Device Description failed")
            ElseIf (FT_Description = DEVICE_DESCRIPTION) Then
                Exit For
            End If
        Next
        If (Ctr = NumDevices) Then
            MsgBox("No Torranix Tachometer Device Found", MsgBoxStyle.Critical, "Communications Error")
        Else
            ' Each setup step runs only if the one before returned FT_OK, and every failure shows
            ' a message box and leaves RetVal False.
            FT_Status = Open_USB_Device_By_Index(Ctr)
            If (FT_Status <> FT_OK) Then
                MsgBox("Device open failed")
            Else
                m_intUSBHandle = FT_Handle
                FT_Status = FT_ResetDevice(FT_Handle)
                If (FT_Status <> FT_OK) Then
                    MsgBox("Reset device failed")
                Else
                    ' 19200 baud, 8 data bits, 1 stop bit, no parity, no flow control, 500 ms read
                    ' and write timeouts and a 1 ms latency timer, so small frames are passed on
                    ' quickly.
                    FT_Status = FT_SetBaudRate(FT_Handle, 19200)
                    If (FT_Status <> FT_OK) Then
                        MsgBox("Set baudrate failed")
                    Else
                        FT_Status = FT_SetDataCharacteristics(FT_Handle, FT_DATA_BITS_8, FT_STOP_BITS_1, FT_PARITY_NONE)
                        If (FT_Status <> FT_OK) Then
                            MsgBox("Set data characteristics failed")
                        Else
                            FT_Status = FT_SetFlowControl(FT_Handle, FT_FLOW_NONE, 0, 0)
                            If (FT_Status <> FT_OK) Then
                                MsgBox("Set flow control failed")
                            Else
                                FT_Status = FT_SetTimeouts(FT_Handle, 500, 500)
                                If (FT_Status <> FT_OK) Then
                                    MsgBox("Set timeouts failed")
                                Else
                                    FT_Status = FT_SetLatencyTimer(FT_Handle, 1)
                                    If (FT_Status <> FT_OK) Then
                                        MsgBox("Set latency timer failed")
                                    Else
                                        ' Set before the receive thread starts because RcvThread's
                                        ' loop exits at once while this is False.
                                        m_blnCommEnabled = True

                                        If StartUSBReceiveProcess() Then
                                            RetVal = True
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If
        ' On any failure this clears the flag again, so a receive thread started earlier in this
        ' call would stop.
        m_blnCommEnabled = RetVal

        ' Selects USB whether or not the open succeeded, so GetAddress returns the USB address and
        ' SendMsg uses the USB path from here on.
        ComPort = 0
        Return RetVal
    End Function
    Private Sub RcvThread()
        Dim Ctr As Integer
        Dim intWaitResult As Int32
        Dim EventDWord As Int32
        Dim RxBytes As Int32
        Dim TxBytes As Int32
        Dim bytNewByte As Byte
        Dim intBytesReceived As Integer

        ' Each pass waits up to 2000 ms for the receive event; a timeout returns non-zero, skips
        ' the read and goes back to recheck m_blnCommEnabled.
        Do While m_blnCommEnabled
            ' Wait for Event(s) to occur

            intWaitResult = WaitForSingleObject(m_inthRcvEvent, 2000)

            ' Determine if the Event was Rx, if so, read the data

            If intWaitResult = 0 Then

                ' The status call reports how many bytes are waiting; they are read one at a time
                ' so each can drive the receive state machine.
                FT_GetStatus(m_intUSBHandle, RxBytes, TxBytes, EventDWord)
                If (EventDWord And FT_EVENT_RXCHAR) <> 0 Then
                    For Ctr = 1 To RxBytes
                        FT_Status = FT_Read_Bytes(m_intUSBHandle, bytNewByte, 1, intBytesReceived)
                        ' A zero-byte read ends this batch early; any bytes left are read after
                        ' the next event.
                        If 0 = intBytesReceived Then
                            Exit For
                        End If
                        ProcessInput(bytNewByte)
                        ' The frame is handled here on the receive thread, so any reply sends and
                        ' form calls made by ProcessRcvMsg happen on this thread before the next
                        ' byte is read.
                        If m_enmRcvState = RECEIVE_STATE.MSG_RECEIVED Then
                            ProcessRcvMsg(m_bytRcvBuffer)
                            m_enmRcvState = RECEIVE_STATE.WAITING_FOR_MSG_START
                            blnMsgReceived = True
                        End If
                    Next
                End If
            End If
        Loop
    End Sub
    ''' <summary>
    ''' Creates the auto-reset event, asks the driver to signal it when characters arrive, then
    ''' starts RcvThread at highest priority; if either setup step fails it returns False and no
    ''' thread is started. It uses FT_Handle, which holds the same value as m_intUSBHandle after a
    ''' successful open in InitUSBComm.
    ''' </summary>
    Public Function StartUSBReceiveProcess() As Boolean
        Dim SecurityAttr As SECURITY_ATTRIBUTES

        ' Auto-reset event (bManualReset 0), created unsignalled. FT_SetEventNotification below
        ' ties it to incoming characters. The empty name leaves the event unnamed, as Nothing
        ' would; Mono cannot marshal Nothing through the Declare's ByVal String.
        m_inthRcvEvent = CreateEvent(SecurityAttr, 0, 0, String.Empty)
        If m_inthRcvEvent = 0 Then
            MsgBox("Create receive event failed")
            StartUSBReceiveProcess = False
            Exit Function
        End If
        FT_Status = FT_SetEventNotification(FT_Handle, FT_EVENT_RXCHAR, m_inthRcvEvent)
        If FT_Status <> FT_OK Then
            MsgBox("Set Event Notification failed")
            ' The event is closed and zeroed so EndUSBReceiveProcess will not close it a second
            ' time.
            CloseHandle(m_inthRcvEvent)
            m_inthRcvEvent = 0
            StartUSBReceiveProcess = False
            Exit Function
        End If

        m_RcvThread = New System.Threading.Thread(New ThreadStart(AddressOf RcvThread))
        m_RcvThread.Priority = ThreadPriority.Highest
        m_RcvThread.Start()

        Return True

    End Function
    Public Sub EndUSBReceiveProcess()
        ' End the threads
        'Close all the event handles
        If m_inthRcvEvent <> 0 Then
            ' Zeroing the field makes repeat calls skip the close.
            CloseHandle(m_inthRcvEvent)
            m_inthRcvEvent = 0
        End If

        'Check to make sure the thread exists before aborting
        If Not IsNothing(m_RcvThread) Then
            ' Aborts the receive thread whether or not it has already left its loop.
            m_RcvThread.Abort()
        End If
    End Sub
    Public Sub CloseUSBComm()
        If m_intUSBHandle <> -1 Then
            ' Cleared before the device is closed so the receive loop stops reading from the
            ' handle being closed.
            m_blnCommEnabled = False
            FT_Close(m_intUSBHandle)
            m_intUSBHandle = -1
            EndUSBReceiveProcess()
        End If
    End Sub
    ''' <summary>
    ''' The frame address is 1 over USB and 3 over serial; ProcessRcvMsg also uses this value to
    ''' accept only frames addressed to this port.
    ''' </summary>
    Public Function GetAddress() As Byte
        'return the address of the display unit for the current port
        If ComPort = 0 Then
            Return DISPLAY_ADDRESS_USB
        Else
            Return DISPLAY_ADDRESS_SERIAL
        End If
    End Function
    Public Sub SendStatusMsg(ByRef bytMsgBuffer() As Byte, ByVal bytStatus As Byte)
        Dim intByteCtr As Integer = 0
        Dim Checksum As Int16

        ' Index 1 is skipped here and filled with the length once the frame is built.
        bytMsgBuffer(intByteCtr) = START_OF_MSG
        intByteCtr += 2
        bytMsgBuffer(intByteCtr) = GetAddress()
        intByteCtr += 1
        bytMsgBuffer(intByteCtr) = bytStatus
        intByteCtr += 1

        'length of message is one greater than the index
        bytMsgBuffer(1) = intByteCtr

        ' Sums bytes 1 to 3 (length, address, status). For a USB IDLE reply the bytes are 04 01
        ' 02, the sum is 7, and the checksum byte is (-7) And 255 = 249, giving the frame 02 04 01
        ' 02 F9.
        Checksum = CalcChecksum(bytMsgBuffer, 1, intByteCtr - 1)
        ' The two's-complement byte makes the length, address, status and checksum add up to 0
        ' modulo 256, the same test ValidMsg applies to received frames.
        bytMsgBuffer(intByteCtr) = (-Checksum) And 255
        SendMsg(bytMsgBuffer, intByteCtr + 1)
    End Sub

#Region "Send Messages"

    ''' <summary>
    ''' Sends the database bytes as the payload of a DATABASE_UPLOAD frame. The length byte is 4 +
    ''' bytSize and the checksum goes at that index, so bytSize can be at most 251 to keep both
    ''' within one byte and within the 256-byte buffer.
    ''' </summary>
    Public Sub SendDatabaseToTach(ByRef bytMsgBuffer() As Byte, ByRef bytDatabase() As Byte, ByVal bytSize As Byte)
        Dim intByteCtr As Integer = 0
        Dim intDBByteCtr As Integer
        Dim Checksum As Int16

        bytMsgBuffer(intByteCtr) = START_OF_MSG
        intByteCtr += 2
        bytMsgBuffer(intByteCtr) = GetAddress()
        intByteCtr += 1
        bytMsgBuffer(intByteCtr) = DISPLAY_STATUS.DATABASE_UPLOAD
        intByteCtr += 1

        For intDBByteCtr = 0 To bytSize - 1
            bytMsgBuffer(intByteCtr) = bytDatabase(intDBByteCtr)
            intByteCtr += 1
        Next
        'length of message is one greater than the index
        bytMsgBuffer(1) = intByteCtr
        Checksum = CalcChecksum(bytMsgBuffer, 1, intByteCtr - 1)
        bytMsgBuffer(intByteCtr) = (-Checksum) And 255

        SendMsg(bytMsgBuffer, intByteCtr + 1)
    End Sub

    ''' <summary>
    ''' Same frame layout as SendDatabaseToTach, with the VERIFY_MODE_INFO code and the verify-mode
    ''' bytes as payload; bytSize has the same 251-byte limit.
    ''' </summary>
    Public Sub SendVerifyModeInfo(ByRef bytMsgBuffer() As Byte, ByRef bytDatabase() As Byte, ByVal bytSize As Byte)
        Dim intByteCtr As Integer = 0
        Dim intDBByteCtr As Integer
        Dim Checksum As Int16

        bytMsgBuffer(intByteCtr) = START_OF_MSG
        intByteCtr += 2
        bytMsgBuffer(intByteCtr) = GetAddress()
        intByteCtr += 1
        bytMsgBuffer(intByteCtr) = DISPLAY_STATUS.VERIFY_MODE_INFO
        intByteCtr += 1

        For intDBByteCtr = 0 To bytSize - 1
            bytMsgBuffer(intByteCtr) = bytDatabase(intDBByteCtr)
            intByteCtr += 1
        Next
        'length of message is one greater than the index
        bytMsgBuffer(1) = intByteCtr
        Checksum = CalcChecksum(bytMsgBuffer, 1, intByteCtr - 1)
        bytMsgBuffer(intByteCtr) = (-Checksum) And 255

        SendMsg(bytMsgBuffer, intByteCtr + 1)
    End Sub
    ''' <summary>
    ''' Sends a DIAGNOSTICS_MODE_INFO frame whose payload is the single output-state byte, making
    ''' the length 5 and the frame 6 bytes long.
    ''' </summary>
    Public Sub SendDiagnosticsModeInfo(ByRef bytMsgBuffer() As Byte, ByVal bytOutputStates As Byte)
        Dim intByteCtr As Integer = 0
        Dim Checksum As Int16

        bytMsgBuffer(intByteCtr) = START_OF_MSG
        intByteCtr += 2
        ' Same addresses as GetAddress.
        If ComPort = 0 Then
            bytMsgBuffer(intByteCtr) = DISPLAY_ADDRESS_USB
        Else
            bytMsgBuffer(intByteCtr) = DISPLAY_ADDRESS_SERIAL
        End If
        intByteCtr += 1
        bytMsgBuffer(intByteCtr) = DISPLAY_STATUS.DIAGNOSTICS_MODE_INFO
        intByteCtr += 1
        bytMsgBuffer(intByteCtr) = bytOutputStates
        intByteCtr += 1

        'length of message is one greater than the index
        bytMsgBuffer(1) = intByteCtr
        Checksum = CalcChecksum(bytMsgBuffer, 1, intByteCtr - 1)
        bytMsgBuffer(intByteCtr) = (-Checksum) And 255

        SendMsg(bytMsgBuffer, intByteCtr + 1)
    End Sub
    ''' <summary>
    ''' Frames a MANUAL_ANALOG_OUTPUT_COUNTS message carrying the integer from
    ''' AnalogOutputCalibration.
    ''' </summary>
    Public Sub SendAnalogOutputCounts(ByRef bytMsgBuffer() As Byte, ByVal intOutputCounts As Int32)
        Dim BinConv As New BinaryConvertor
        Dim intByteCtr As Integer = 0
        Dim Checksum As Int16

        bytMsgBuffer(intByteCtr) = START_OF_MSG
        intByteCtr += 2
        bytMsgBuffer(intByteCtr) = GetAddress()
        intByteCtr += 1
        bytMsgBuffer(intByteCtr) = DISPLAY_STATUS.MANUAL_ANALOG_OUTPUT_COUNTS
        intByteCtr += 1
        ' The length byte and checksum position come from intByteCtr after this call, so the
        ' payload is covered only if the convertor moves the index past the bytes it writes.
        BinConv.IntToBytes(intOutputCounts, bytMsgBuffer, intByteCtr)

        'length of message is one greater than the index
        bytMsgBuffer(1) = intByteCtr
        Checksum = CalcChecksum(bytMsgBuffer, 1, intByteCtr - 1)
        bytMsgBuffer(intByteCtr) = (-Checksum) And 255

        SendMsg(bytMsgBuffer, intByteCtr + 1)
    End Sub

    ''' <summary>
    ''' Frames a MANUAL_ANALOG_OUTPUT_CURRENT message carrying the float current; as in
    ''' SendAnalogOutputCounts, its length relies on FloatToBytes moving intByteCtr past the bytes
    ''' it writes.
    ''' </summary>
    Public Sub SendAnalogOutputCurrent(ByRef bytMsgBuffer() As Byte, ByVal sngOutputCurrent As Single)
        Dim BinConv As New BinaryConvertor
        Dim intByteCtr As Integer = 0
        Dim Checksum As Int16

        bytMsgBuffer(intByteCtr) = START_OF_MSG
        intByteCtr += 2
        bytMsgBuffer(intByteCtr) = GetAddress()
        intByteCtr += 1
        bytMsgBuffer(intByteCtr) = DISPLAY_STATUS.MANUAL_ANALOG_OUTPUT_CURRENT
        intByteCtr += 1
        BinConv.FloatToBytes(sngOutputCurrent, bytMsgBuffer, intByteCtr)

        'length of message is one greater than the index
        bytMsgBuffer(1) = intByteCtr
        Checksum = CalcChecksum(bytMsgBuffer, 1, intByteCtr - 1)
        bytMsgBuffer(intByteCtr) = (-Checksum) And 255

        SendMsg(bytMsgBuffer, intByteCtr + 1)
    End Sub

    ''' <summary>
    ''' Frames an ANALOG_OUTPUT_CAL_UPLOAD message with the calibration bytes as payload, built the
    ''' same way as the database upload and with the same 251-byte limit.
    ''' </summary>
    Public Sub SendAnalogOutputCalInfo(ByRef bytMsgBuffer() As Byte, ByRef bytCalInfo() As Byte, ByVal bytSize As Byte)
        Dim intByteCtr As Integer = 0
        Dim intDBByteCtr As Integer
        Dim Checksum As Int16

        bytMsgBuffer(intByteCtr) = START_OF_MSG
        intByteCtr += 2
        bytMsgBuffer(intByteCtr) = GetAddress()
        intByteCtr += 1
        bytMsgBuffer(intByteCtr) = DISPLAY_STATUS.ANALOG_OUTPUT_CAL_UPLOAD
        intByteCtr += 1

        For intDBByteCtr = 0 To bytSize - 1
            bytMsgBuffer(intByteCtr) = bytCalInfo(intDBByteCtr)
            intByteCtr += 1
        Next

        'length of message is one greater than the index
        bytMsgBuffer(1) = intByteCtr
        Checksum = CalcChecksum(bytMsgBuffer, 1, intByteCtr - 1)
        bytMsgBuffer(intByteCtr) = (-Checksum) And 255

        SendMsg(bytMsgBuffer, intByteCtr + 1)
    End Sub
    ''' <summary>
    ''' Sends exactly one frame per call. The one-shot flags are checked first in a fixed order
    ''' (alarm reset, input A reset, input B reset, hold-off change, verify mode change, diagnostics
    ''' mode change), and each is cleared before sending, so a second pending flag goes out on a
    ''' later call. With no flag set, the reply follows m_enmDisplayStatus; OFFLINE, MSG_ERROR and
    ''' the other states with no Case below send nothing.
    ''' </summary>
    Public Sub SendCurrentStatus()
        'send the unit a message updating it on current status of the array
        If m_blnAlarmReset Then
            m_blnAlarmReset = False
            ' The code sent is the position of the DISPLAY_STATUS member, so reordering that enum
            ' changes what the unit receives.
            SendStatusMsg(m_bytXmitBuffer, DISPLAY_STATUS.ALARM_RESET)
        ElseIf m_blnAlarmResetA Then
            m_blnAlarmResetA = False
            SendStatusMsg(m_bytXmitBuffer, DISPLAY_STATUS.ALARM_RESET_INPUT_A)
        ElseIf m_blnAlarmResetB Then
            m_blnAlarmResetB = False
            SendStatusMsg(m_bytXmitBuffer, DISPLAY_STATUS.ALARM_RESET_INPUT_B)
        ElseIf m_blnAlarmHoldOffChanged Then
            m_blnAlarmHoldOffChanged = False
            If m_blnAlarmHoldOffSetting Then
                SendStatusMsg(m_bytXmitBuffer, DISPLAY_STATUS.ALARM_HOLDOFF_ON)
            Else
                SendStatusMsg(m_bytXmitBuffer, DISPLAY_STATUS.ALARM_HOLDOFF_OFF)
            End If
        ElseIf m_blnVerifyModeChanged Then
            m_blnVerifyModeChanged = False
            ' The switch is read at send time, so the code sent reflects its position now, not
            ' when the flag was raised.
            If FormMain.m_frmMain.SwitchPanelVerifyMode.Value.AsInteger = 1 Then
                SendStatusMsg(m_bytXmitBuffer, DISPLAY_STATUS.VERIFY_MODE_ON)
            Else
                SendStatusMsg(m_bytXmitBuffer, DISPLAY_STATUS.VERIFY_MODE_OFF)
            End If
        ElseIf m_blnDiagnosticsModeChanged Then
            m_blnDiagnosticsModeChanged = False
            If FormMain.m_frmMain.SwitchPanelDiagnosticsMode.Value.AsInteger = 1 Then
                SendStatusMsg(m_bytXmitBuffer, DISPLAY_STATUS.DIAGNOSTICS_MODE_ON)
            Else
                SendStatusMsg(m_bytXmitBuffer, DISPLAY_STATUS.DIAGNOSTICS_MODE_OFF)
            End If
        Else
            Select Case m_enmDisplayStatus
                Case DISPLAY_STATUS.IDLE
                    SendStatusMsg(m_bytXmitBuffer, DISPLAY_STATUS.IDLE)
                Case DISPLAY_STATUS.UNLOCK_REQUEST
                    SendStatusMsg(m_bytXmitBuffer, DISPLAY_STATUS.UNLOCK_REQUEST)
                ' While unlocked, verify mode takes precedence over diagnostics mode; each sends
                ' its own info frame in place of the plain UNLOCKED code.
                Case DISPLAY_STATUS.UNLOCKED
                    If FormMain.m_frmMain.SwitchPanelVerifyMode.Value.AsInteger = 1 Then
                        CreateBinaryVerifyModeInfo()
                        SendVerifyModeInfo(m_bytXmitBuffer, bytBinaryVerifyModeInfo, bytBinaryVerifyModeSize)
                    ElseIf FormMain.m_frmMain.SwitchPanelDiagnosticsMode.Value.AsInteger = 1 Then
                        SendDiagnosticsModeInfo(m_bytXmitBuffer, GetDiagnosticsModeInfo())
                    Else
                        SendStatusMsg(m_bytXmitBuffer, DISPLAY_STATUS.UNLOCKED)
                    End If
                ' The status is not changed here, so the database is sent again on every call
                ' until DATABASE_UPLOAD_RECEIVED sets IDLE; the calibration upload below keeps
                ' resending in the same way.
                Case DISPLAY_STATUS.DATABASE_UPLOAD
                    SendDatabaseToTach(m_bytXmitBuffer, bytBinaryDatabase, bytBinaryDatabaseSize)
                    Console.WriteLine("Sending Database")
                Case DISPLAY_STATUS.DATABASE_RELOAD
                    SendStatusMsg(m_bytXmitBuffer, DISPLAY_STATUS.DATABASE_RELOAD)
                Case DISPLAY_STATUS.UNLOCK_CANCEL
                    SendStatusMsg(m_bytXmitBuffer, DISPLAY_STATUS.UNLOCK_CANCEL)
                Case DISPLAY_STATUS.MANUAL_ANALOG_OUTPUT_COUNTS
                    SendAnalogOutputCounts(m_bytXmitBuffer, AnalogOutputCalibration.intAnalogOutputCounts)
                    Console.WriteLine("Sending Analog Output Counts: " + AnalogOutputCalibration.intAnalogOutputCounts.ToString)
                Case DISPLAY_STATUS.MANUAL_ANALOG_OUTPUT_CURRENT
                    SendAnalogOutputCurrent(m_bytXmitBuffer, AnalogOutputCalibration.sngAnalogOutputCurrent)
                    Console.WriteLine("Sending Analog Output Current: " + AnalogOutputCalibration.sngAnalogOutputCurrent.ToString)
                Case DISPLAY_STATUS.ANALOG_OUTPUT_CAL_UPLOAD
                    CreateBinaryAnalogOutputCalInfo()
                    SendAnalogOutputCalInfo(m_bytXmitBuffer, bytBinaryAnalogOutputCalInfo, bytBinaryAnalogOutputCalSize)
                    Console.WriteLine("Sending Analog Output Calibration")
            End Select
        End If
    End Sub
#End Region

#Region "Receive Message Processing"
    ''' <summary>
    ''' The unit's query always resets the status to IDLE, so any pending upload or unlock state is
    ''' dropped before the reply is built.
    ''' </summary>
    Public Sub ProcessDisplayQuery(ByRef bytMsg() As Byte)
        m_enmDisplayStatus = DISPLAY_STATUS.IDLE
        SendCurrentStatus()
    End Sub
    ''' <summary>
    ''' Reports whether an equation result can be trusted: equation codes 0 and 1 need only input A,
    ''' 2 and 3 only input B, 4 to 12 need both, and any other code counts as invalid. For example,
    ''' status bits 16 (input A open) make equation 2 valid and equation 0 invalid.
    ''' </summary>
    Public Function EquationInvalid(ByVal bytEquation As Byte, ByVal intStatusBits As Int16) As Boolean
        Select Case bytEquation
            Case 0, 1
                Return (intStatusBits And (INPUTA_OPEN_STATUS Or INPUTA_OVERFLOW_STATUS)) <> 0
            Case 2, 3
                Return (intStatusBits And (INPUTB_OPEN_STATUS Or INPUTB_OVERFLOW_STATUS)) <> 0
            Case 4, 5, 6, 7, 8, 9, 10, 11, 12
                Return (intStatusBits And (INPUTA_OPEN_STATUS Or INPUTA_OVERFLOW_STATUS Or INPUTB_OPEN_STATUS Or INPUTB_OVERFLOW_STATUS)) <> 0
            Case Else
                Return True
        End Select
    End Function
    ''' <summary>
    ''' Decodes a TACH_STATUS frame's payload, starting at index 3, into three readings and the
    ''' status word, and moves an offline display to IDLE so SendCurrentStatus will answer again.
    ''' </summary>
    Public Sub ProcessTachStatus(ByRef bytMsg() As Byte)
        Dim intByteCtr As Integer = 3
        Dim BinConv As New BinaryConvertor

        If m_enmDisplayStatus = DISPLAY_STATUS.OFFLINE Then
            m_enmDisplayStatus = DISPLAY_STATUS.IDLE
        End If

        ' One index variable is passed to all four reads, so the fields land at successive offsets
        ' only if the convertor moves it past the bytes it reads.
        dblInputA = BinConv.BytesToFloat(bytMsg, intByteCtr)
        dblInputB = BinConv.BytesToFloat(bytMsg, intByteCtr)
        dblEquation = BinConv.BytesToFloat(bytMsg, intByteCtr)
        intStatusBits = BinConv.BytesToInt(bytMsg, intByteCtr)
        blnTachStatusReady = True
    End Sub
    ''' <summary>
    ''' Parses the downloaded database starting at intStartingIndex, then refreshes every setup
    ''' panel on the main form from the parsed values, finishing with DisplayControls.
    ''' </summary>
    Public Sub ProcessDatabaseDownload(ByRef bytDatabase() As Byte, ByVal intStartingIndex As Integer)
        ParseBinaryDatabase(bytDatabase, intStartingIndex)
        FormMain.m_frmMain.PutDigitalInputSetupIntoControls()
        FormMain.m_frmMain.PutDigitalOutputSetupIntoControls(FormMain.m_frmMain.ModeComboBoxDigOutput.Value.AsInteger)
        FormMain.m_frmMain.PutAnalogOutputSetupIntoControls()
        FormMain.m_frmMain.PutVerifyModeSetupIntoControls()
        FormMain.m_frmMain.DisplayControls()
    End Sub
    ''' <summary>
    ''' Adds intLength bytes starting at intChecksumStart into a 64-bit sum and keeps the low eight
    ''' bits; with intLength 0 the result is 0.
    ''' </summary>
    Public Function CalcChecksum(ByRef bytMsg() As Byte, ByVal intChecksumStart As Integer, ByVal intLength As Integer) As Byte
        Dim lngSum As Int64
        Dim intByteCtr As Integer
        lngSum = 0
        For intByteCtr = 0 To intLength - 1
            lngSum += bytMsg(intByteCtr + intChecksumStart)
        Next
        CalcChecksum = lngSum And 255
    End Function
    ''' <summary>
    ''' Sums bytMsg(0) bytes starting at index 0, which in a received frame covers the length byte
    ''' through the checksum; a zero result means the frame passes. For example 04 01 01 FA sums to
    ''' 256, whose low byte is 0.
    ''' </summary>
    Public Function ValidMsg(ByRef bytMsg() As Byte) As Boolean
        ValidMsg = (0 = CalcChecksum(bytMsg, 0, bytMsg(0)))
    End Function
    Public Sub ProcessRcvMsg(ByRef bytMsg() As Byte)
        ' Frames for another address are ignored with no reply.
        If bytMsg(1) = GetAddress() Then
            If Not ValidMsg(bytMsg) Then
                ' A checksum failure is answered with MSG_ERROR, and the command byte is not acted
                ' on.
                SendStatusMsg(m_bytXmitBuffer, DISPLAY_STATUS.MSG_ERROR)
            Else
                ' Unknown command codes fall through with no reply and no state change.
                Select Case bytMsg(2)
                    Case CMD_CODES.DISPLAY_QUERY
                        ProcessDisplayQuery(bytMsg)
                        Console.WriteLine("Received Display Query")
                    ' The unit's status poll is answered with whatever SendCurrentStatus picks,
                    ' which is how pending flags and uploads reach the unit.
                    Case CMD_CODES.TACH_STATUS
                        ProcessTachStatus(bytMsg)
                        SendCurrentStatus()
                    ' The IDLE reply goes out before the database is parsed, and the
                    ' setpoint-changed flag is cleared only after the controls have been refilled.
                    Case CMD_CODES.DATABASE_DOWNLOAD
                        m_enmDisplayStatus = DISPLAY_STATUS.IDLE
                        SendCurrentStatus()
                        ProcessDatabaseDownload(bytMsg, 3)
                        FormMain.m_frmMain.m_blnSetpointChanged = False
                        Console.WriteLine("Received Database")
                    Case CMD_CODES.UNLOCK_REQUEST_DENIED
                        m_enmDisplayStatus = DISPLAY_STATUS.IDLE
                        SendCurrentStatus()
                        FormMain.m_frmMain.EnableControls(False)
                        FormMain.m_frmMain.UpdateStatusBar1("System is being accessed from another terminal. Changes cannot be made from this terminal at this time.", 3)
                        Console.WriteLine("Received Unlock Denied")
                    Case CMD_CODES.UNLOCK_REQUEST_GRANTED
                        ' Setting UNLOCKED first means this reply may already be a verify-mode or
                        ' diagnostics info frame instead of the plain UNLOCKED code.
                        m_enmDisplayStatus = DISPLAY_STATUS.UNLOCKED
                        SendCurrentStatus()
                        FormMain.m_frmMain.EnableControls(True)
                        Console.WriteLine("Received Unlock Granted")
                    Case CMD_CODES.DATABASE_UPLOAD_RECEIVED
                        m_enmDisplayStatus = DISPLAY_STATUS.IDLE
                        SendCurrentStatus()
                        Console.WriteLine("Received Database Accepted")
                    Case CMD_CODES.UNLOCK_CANCEL_RECEIVED
                        m_enmDisplayStatus = DISPLAY_STATUS.IDLE
                        SendCurrentStatus()
                        Console.WriteLine("Received Unlock Cancel")
                    Case CMD_CODES.ANALOG_OUTPUT_CAL_RECEIVED
                        m_enmDisplayStatus = DISPLAY_STATUS.IDLE
                        SendCurrentStatus()
                        Console.WriteLine("Received Analog Cal Accepted")
                        AnalogOutputCalibration.NextAnalogOutputCalState()
                End Select
            End If
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Builds one frame a byte at a time. Bytes before a start byte are dropped, the byte after it
    ''' is taken as the length, and bytes are stored until the stored count reaches that length.
    ''' Because the length byte itself is stored at index 0, a length of 0, 1 or 2 still ends the
    ''' frame after one more byte.
    ''' </summary>
    Public Sub ProcessInput(ByVal bytNewByte As Byte)
        Select Case m_enmRcvState
            Case RECEIVE_STATE.WAITING_FOR_MSG_START
                If START_OF_MSG = bytNewByte Then
                    ' The start byte is not stored, so the buffer restarts at index 0 with the
                    ' length byte, and the form's timeout timer is started for this frame.
                    m_intRcvBufferIndex = 0
                    bRcvMsgTimeout = False
                    FormMain.m_frmMain.RcvMsgTimeoutTimer.Enabled = True
                    m_enmRcvState = RECEIVE_STATE.WAITING_FOR_MSG_LENGTH
                End If
            Case RECEIVE_STATE.WAITING_FOR_MSG_LENGTH
                m_intRcvByteCtr = bytNewByte
                m_bytRcvBuffer(m_intRcvBufferIndex) = bytNewByte
                m_intRcvBufferIndex += 1
                m_enmRcvState = RECEIVE_STATE.WAITING_FOR_MSG_END
            Case RECEIVE_STATE.WAITING_FOR_MSG_END
                m_bytRcvBuffer(m_intRcvBufferIndex) = bytNewByte
                m_intRcvBufferIndex += 1
                ' With a length of 4, indices 0 to 3 are filled and the frame is complete once the
                ' index reaches 4; the timer is stopped so no timeout fires for a finished frame.
                If m_intRcvBufferIndex >= m_intRcvByteCtr Then
                    FormMain.m_frmMain.RcvMsgTimeoutTimer.Enabled = False
                    m_enmRcvState = RECEIVE_STATE.MSG_RECEIVED
                ElseIf m_intRcvBufferIndex >= RCV_BUFFER_SIZE Then
                    m_intRcvBufferIndex = 0
                End If
            ' Bytes arriving in this state are dropped until RcvThread, GoOffline or CheckTachComm
            ' sets the state back to WAITING_FOR_MSG_START.
            Case RECEIVE_STATE.MSG_RECEIVED
        End Select
    End Sub

    ''' <summary>
    ''' Returns False if the driver reports an error or writes fewer bytes than asked.
    ''' </summary>
    Public Function SendMsgUSB(ByRef bytMsg() As Byte, ByVal intMsgLength As Integer) As Boolean
        Dim BytesWritten As Integer = 0
        Dim RetVal As Integer

        ' Purging drops any received bytes the driver holds but has not yet handed over, so they
        ' never reach ProcessInput.
        Call FT_Purge(m_intUSBHandle, FT_PURGE_RX)  ' Purge Rx buffer of any data
        RetVal = FT_Write_Bytes(m_intUSBHandle, bytMsg(0), intMsgLength, BytesWritten)
        If RetVal <> FT_OK Or BytesWritten <> intMsgLength Then
            Return False
        End If

        Return True
    End Function
    ''' <summary>
    ''' Returns True whatever CommPort.Write does.
    ''' </summary>
    Public Function SendMsgSerial(ByRef bytMsg() As Byte, ByVal intMsgLength As Integer) As Boolean
        Call CommPort.Write(bytMsg, intMsgLength)

        Return True
    End Function
    Public Function SendMsg(ByRef bytMsg() As Byte, ByVal intMsgLength As Integer) As Boolean

        ' ComPort 0 means the USB adapter; any other value sends through CommPort.
        If ComPort = 0 Then
            Return SendMsgUSB(bytMsg, intMsgLength)
        Else
            Return SendMsgSerial(bytMsg, intMsgLength)
        End If
    End Function

    ''' <summary>
    ''' Drops any partial frame and sets OFFLINE, so SendCurrentStatus stays silent until a
    ''' TACH_STATUS frame moves the status back to IDLE.
    ''' </summary>
    Public Sub GoOffline()
        FormMain.m_frmMain.LedComm.Value.AsBoolean = False
        m_enmRcvState = RECEIVE_STATE.WAITING_FOR_MSG_START
        m_enmDisplayStatus = DISPLAY_STATUS.OFFLINE
    End Sub

    ''' <summary>
    ''' Does nothing while communication is off; otherwise, once bRcvMsgTimeout has been set, it
    ''' clears the flag and drops the partial frame so the next start byte begins a new frame.
    ''' </summary>
    Public Sub CheckTachComm()
        If m_blnCommEnabled Then
            If bRcvMsgTimeout Then
                bRcvMsgTimeout = False
                m_enmRcvState = RECEIVE_STATE.WAITING_FOR_MSG_START
            End If
        End If
    End Sub

End Module
