Option Explicit On
Imports System.IO.Ports
Imports System.Threading

''' <summary>
''' The serial link to the unit: ComPort 0 is USB (TachComm) and n is COMn, opened here with the
''' unit's settings. Received bytes go through TachComm's parser as RcvThread passes them.
''' </summary>
Module SerialComm

    ''' <summary>
    ''' Setting this to 0 selects USB and n selects COMn. The combo box index in FormSelectComPort
    ''' uses the same numbering.
    ''' </summary>
    Public ComPort As Short = 0
    Public CommPort As SerialLink
    Private m_SerialRcvThread As Thread

    Public Class SerialLink
        Inherits SerialPort
        Public Overloads Sub Write(ByVal bytMsg() As Byte, ByVal intCount As Integer)
            Write(bytMsg, 0, intCount)
        End Sub
    End Class

    Public Sub InitSerialCommunications()
        ' Any earlier port is closed first. Clearing m_blnCommEnabled there also lets an old
        ' receive thread leave its loop.
        CloseSerialCommunications()
        CommPort = New SerialLink
        CommPort.PortName = "COM" & ComPort
        CommPort.BaudRate = 19200
        CommPort.DataBits = 8
        CommPort.StopBits = StopBits.One
        CommPort.Parity = Parity.None
        CommPort.Handshake = Handshake.None
        ' The 500 ms timeout makes ReadByte return at least twice a second, so the receive loop
        ' rechecks m_blnCommEnabled even when the line is idle.
        CommPort.ReadTimeout = 500
        Try
            CommPort.Open()
        Catch ex As Exception
            MsgBox(CommPort.PortName & " open failed", MsgBoxStyle.Critical, "Communications Error")
            ' After a failed open, m_blnCommEnabled stays False from the close above, and no
            ' receive thread is started.
            Exit Sub
        End Try
        m_blnCommEnabled = True
        m_SerialRcvThread = New Thread(AddressOf SerialRcvThread)
        ' As a background thread, it does not keep the process alive at exit.
        m_SerialRcvThread.IsBackground = True
        m_SerialRcvThread.Start()
    End Sub

    ''' <summary>
    ''' Each byte goes to ProcessInput. When the parser reports a whole message, the message is
    ''' handled, the state is reset to wait for the next start, and blnMsgReceived is set. A timeout
    ''' only loops again. Any other exception ends the thread, such as the one raised when the port
    ''' is closed during a read.
    ''' </summary>
    Private Sub SerialRcvThread()
        Do While m_blnCommEnabled
            Try
                ProcessInput(CByte(CommPort.ReadByte()))
                If m_enmRcvState = RECEIVE_STATE.MSG_RECEIVED Then
                    ProcessRcvMsg(m_bytRcvBuffer)
                    m_enmRcvState = RECEIVE_STATE.WAITING_FOR_MSG_START
                    blnMsgReceived = True
                End If
            Catch ex As TimeoutException
            Catch ex As Exception
                Exit Do
            End Try
        Loop
    End Sub

    Public Sub CloseSerialCommunications()
        m_blnCommEnabled = False
        If CommPort IsNot Nothing AndAlso CommPort.IsOpen Then
            CommPort.Close()
        End If
    End Sub

End Module
