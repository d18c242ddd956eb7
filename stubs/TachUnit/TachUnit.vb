' Stands in for the tachometer unit, which can't be had here. It plays the unit's side of the link,
' as TachComm speaks it, on two ports at once: the USB link as display address 1 and the serial link
' as address 3. It is the master: a TACH_STATUS frame every 200 ms,
' its database when a link starts answering and on a reload request, and the answer to each request.
' It starts from a database file and keeps uploads in a state file, so that a reload returns them.
' Input A, input B, the equation value and the status bits come from its command line
' (a=, b=, eq=, status=) and from its standard input while it runs; every frame received is printed.
'
' Usage: TachUnit <usb-port> <serial-port> <default-db> <state-db> [a=N] [b=N] [eq=N] [status=N] [deny=on]
' Standard input: "a N", "b N", "eq N", "status N", "deny on|off".
Imports System.IO
Imports System.Threading

Module TachUnit

    Private ReadOnly m_Lock As New Object
    Private m_bytDatabase() As Byte
    Private m_strStateFile As String
    Private m_sngInputA As Single
    Private m_sngInputB As Single
    Private m_sngEquation As Single
    Private m_intStatusBits As Integer
    Private m_blnDeny As Boolean
    Private m_sngVerifyA As Single
    Private m_sngVerifyB As Single
    Private m_bytDiagnosticsOutputs As Byte

    Private Const VERIFY_MODE As Integer = 256
    Private Const DIAGNOSTICS_MODE As Integer = 512
    Private Const ALARM_HOLDOFF As Integer = 1024

    Private ReadOnly STATUS_NAMES() As String = {"", "BAD MESSAGE", "IDLE", "UNLOCK REQUEST", "UNLOCKED", "DATABASE UPLOAD", "DATABASE RELOAD", "UNLOCK CANCEL", "ALARM RESET", "RESET COUNTER A", "RESET COUNTER B", "ALARM HOLDOFF ON", "ALARM HOLDOFF OFF", "VERIFY MODE ON", "VERIFY MODE OFF", "VERIFY MODE INFO", "DIAGNOSTICS MODE ON", "DIAGNOSTICS MODE OFF", "DIAGNOSTICS MODE INFO", "ANALOG OUTPUT COUNTS", "ANALOG OUTPUT CURRENT", "ANALOG OUTPUT CAL INFO"}

    Sub Main(ByVal args() As String)
        If args.Length < 4 Then
            Console.WriteLine("Usage: TachUnit <usb-port> <serial-port> <default-db> <state-db> [a=N] [b=N] [eq=N] [status=N] [deny=on]")
            Environment.Exit(2)
        End If
        m_strStateFile = args(3)
        m_bytDatabase = ReadDatabaseFile(If(File.Exists(m_strStateFile), m_strStateFile, args(2)))
        For intArg As Integer = 4 To args.Length - 1
            Command(args(intArg).Replace("="c, " "c))
        Next
        StartLink("USB", args(0), 1)
        StartLink("Serial", args(1), 3)
        Dim strLine As String = Console.ReadLine()
        Do While strLine IsNot Nothing
            Command(strLine)
            strLine = Console.ReadLine()
        Loop
        Thread.Sleep(Timeout.Infinite)
    End Sub

    Private Sub Print(ByVal strText As String)
        Console.WriteLine(DateTime.Now.ToString("HH:mm:ss.fff") & " " & strText)
        Console.Out.Flush()
    End Sub

    Private Sub Command(ByVal strLine As String)
        Dim strWords() As String = strLine.Trim().Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
        If strWords.Length <> 2 Then Return
        SyncLock m_Lock
            Select Case strWords(0).ToLowerInvariant()
                Case "a" : m_sngInputA = Single.Parse(strWords(1), Globalization.CultureInfo.InvariantCulture)
                Case "b" : m_sngInputB = Single.Parse(strWords(1), Globalization.CultureInfo.InvariantCulture)
                Case "eq" : m_sngEquation = Single.Parse(strWords(1), Globalization.CultureInfo.InvariantCulture)
                Case "status" : m_intStatusBits = Integer.Parse(strWords(1))
                Case "deny" : m_blnDeny = (strWords(1).ToLowerInvariant() = "on")
                Case Else : Return
            End Select
        End SyncLock
        Print("input: " & strLine.Trim())
    End Sub

    Private Function ReadDatabaseFile(ByVal strFile As String) As Byte()
        Dim bytFile() As Byte = File.ReadAllBytes(strFile)
        Dim bytDatabase(bytFile(0) - 1) As Byte
        Array.Copy(bytFile, 1, bytDatabase, 0, bytFile(0))
        Return bytDatabase
    End Function

    ''' <summary>Runs one link: a reader of the program's answers and a sender of the unit's frames.</summary>
    Private Sub StartLink(ByVal strName As String, ByVal strPort As String, ByVal bytAddress As Byte)
        Dim link As New Link With {.Name = strName, .Address = bytAddress}
        link.Port = New FileStream(strPort, FileMode.Open, FileAccess.ReadWrite, FileShare.ReadWrite, 1)
        Dim reader As New Thread(AddressOf link.ReadFrames) With {.IsBackground = True}
        Dim sender As New Thread(AddressOf link.SendFrames) With {.IsBackground = True}
        reader.Start()
        sender.Start()
    End Sub

    Private Class Link
        Public Name As String
        Public Address As Byte
        Public Port As FileStream
        Private ReadOnly m_Pending As New Queue(Of Byte())
        Private m_dtmLastAnswer As DateTime = DateTime.MinValue
        Private m_dtmLastSent As DateTime = DateTime.MinValue

        Private Function Frame(ByVal bytCode As Byte, ByVal bytPayload() As Byte) As Byte()
            Dim bytFrame(bytPayload.Length + 4) As Byte
            bytFrame(0) = 2
            bytFrame(1) = CByte(bytPayload.Length + 4)
            bytFrame(2) = Address
            bytFrame(3) = bytCode
            bytPayload.CopyTo(bytFrame, 4)
            Dim intSum As Integer = 0
            For intIndex As Integer = 1 To bytFrame.Length - 2
                intSum += bytFrame(intIndex)
            Next
            bytFrame(bytFrame.Length - 1) = CByte((256 - (intSum And 255)) And 255)
            Return bytFrame
        End Function

        Private Sub Queue(ByVal bytCode As Byte, ByVal bytPayload() As Byte)
            ' One request of a kind is answered once, however often the program repeats it.
            For Each bytQueued As Byte() In m_Pending
                If bytQueued(3) = bytCode Then Return
            Next
            m_Pending.Enqueue(Frame(bytCode, bytPayload))
        End Sub

        Private Function StatusFrame() As Byte()
            Dim conv As New BinaryConvertor
            Dim bytPayload(13) As Byte
            Dim intIndex As Integer = 0
            Dim intStatus As Integer = m_intStatusBits
            Dim sngA As Single = m_sngInputA
            Dim sngB As Single = m_sngInputB
            If (intStatus And VERIFY_MODE) <> 0 Then
                sngA = m_sngVerifyA
                sngB = m_sngVerifyB
            End If
            If (intStatus And DIAGNOSTICS_MODE) <> 0 Then intStatus = (intStatus And Not 15) Or m_bytDiagnosticsOutputs
            conv.FloatToBytes(sngA, bytPayload, intIndex)
            conv.FloatToBytes(sngB, bytPayload, intIndex)
            conv.FloatToBytes(m_sngEquation, bytPayload, intIndex)
            conv.IntToBytes(intStatus, bytPayload, intIndex)
            Return Frame(2, bytPayload)
        End Function

        Public Sub SendFrames()
            Do
                Thread.Sleep(200)
                Dim bytFrame() As Byte
                SyncLock m_Lock
                    Dim blnSilent As Boolean = (DateTime.Now - m_dtmLastAnswer).TotalSeconds > 2
                    ' While nobody answers, a status frame goes out once a second only.
                    If blnSilent AndAlso (DateTime.Now - m_dtmLastSent).TotalSeconds < 1 Then Continue Do
                    bytFrame = If(m_Pending.Count > 0, m_Pending.Dequeue(), StatusFrame())
                    m_dtmLastSent = DateTime.Now
                End SyncLock
                Port.Write(bytFrame, 0, bytFrame.Length)
                Port.Flush()
            Loop
        End Sub

        Public Sub ReadFrames()
            Dim bytFrame(255) As Byte
            Dim intCount As Integer = 0
            Do
                Dim intByte As Integer = Port.ReadByte()
                If intByte < 0 Then
                    Thread.Sleep(50)
                    Continue Do
                End If
                If intCount = 0 AndAlso intByte <> 2 Then Continue Do
                bytFrame(intCount) = CByte(intByte)
                intCount += 1
                If intCount > 2 AndAlso intCount = bytFrame(1) + 1 Then
                    Dim bytMsg(intCount - 1) As Byte
                    Array.Copy(bytFrame, bytMsg, intCount)
                    intCount = 0
                    Answer(bytMsg)
                End If
            Loop
        End Sub

        Private Sub Answer(ByVal bytMsg() As Byte)
            Dim intSum As Integer = 0
            For intIndex As Integer = 1 To bytMsg.Length - 1
                intSum += bytMsg(intIndex)
            Next
            If (intSum And 255) <> 0 OrElse bytMsg(2) <> Address Then
                Print(Name & " <- bad frame " & BitConverter.ToString(bytMsg))
                Return
            End If
            Dim bytCode As Byte = bytMsg(3)
            Dim bytPayload(bytMsg.Length - 6) As Byte
            Array.Copy(bytMsg, 4, bytPayload, 0, bytPayload.Length)
            Dim conv As New BinaryConvertor
            Dim intIndex2 As Integer = 0
            Dim strText As String = Name & " <- " & If(bytCode < STATUS_NAMES.Length, STATUS_NAMES(bytCode), "code " & bytCode)
            SyncLock m_Lock
                If (DateTime.Now - m_dtmLastAnswer).TotalSeconds > 2 Then
                    ' The link has started answering: the program gets the unit's database.
                    Queue(3, m_bytDatabase)
                End If
                m_dtmLastAnswer = DateTime.Now
                Select Case bytCode
                    Case 3 : Queue(CByte(If(m_blnDeny, 4, 5)), New Byte() {})
                    Case 5
                        m_bytDatabase = bytPayload
                        File.WriteAllBytes(m_strStateFile, New Byte() {CByte(bytPayload.Length)}.Concat(bytPayload).ToArray())
                        strText &= DescribeDatabase(bytPayload)
                        Queue(6, New Byte() {})
                    Case 6 : Queue(3, m_bytDatabase)
                    Case 7 : Queue(7, New Byte() {})
                    Case 8 : m_intStatusBits = m_intStatusBits And Not 15
                    Case 11 : m_intStatusBits = m_intStatusBits Or ALARM_HOLDOFF
                    Case 12 : m_intStatusBits = m_intStatusBits And Not ALARM_HOLDOFF
                    Case 13 : m_intStatusBits = m_intStatusBits Or VERIFY_MODE
                    Case 14 : m_intStatusBits = m_intStatusBits And Not VERIFY_MODE
                    Case 15
                        m_sngVerifyA = conv.BytesToFloat(bytPayload, intIndex2)
                        m_sngVerifyB = conv.BytesToFloat(bytPayload, intIndex2)
                        strText &= ": A " & m_sngVerifyA & ", B " & m_sngVerifyB
                    Case 16 : m_intStatusBits = m_intStatusBits Or DIAGNOSTICS_MODE
                    Case 17 : m_intStatusBits = m_intStatusBits And Not DIAGNOSTICS_MODE
                    Case 18
                        m_bytDiagnosticsOutputs = bytPayload(0)
                        strText &= ": outputs " & bytPayload(0)
                    Case 19 : strText &= ": " & conv.BytesToInt(bytPayload, intIndex2)
                    Case 20 : strText &= ": " & conv.BytesToFloat(bytPayload, intIndex2) & " mA"
                    Case 21
                        strText &= ":"
                        For Each strName As String In {"pos slope", "pos offset", "neg slope", "neg offset", "breakpoint"}
                            strText &= " " & strName & " " & conv.BytesToFloat(bytPayload, intIndex2)
                        Next
                        Queue(8, New Byte() {})
                End Select
            End SyncLock
            Print(strText)
        End Sub

        ''' <summary>The uploaded setup, field by field, in CreateBinaryDatabase's layout.</summary>
        Private Function DescribeDatabase(ByVal bytDb() As Byte) As String
            Dim conv As New BinaryConvertor
            Dim i As Integer = 4
            Dim Field As Func(Of Integer, String) = Function(intWidth)
                                                        Dim strField As String = System.Text.Encoding.ASCII.GetString(bytDb, i, intWidth).Split(Chr(0))(0)
                                                        i += intWidth
                                                        Return strField
                                                    End Function
            Dim str As String = ": mode " & bytDb(0) & ", model " & bytDb(1) & ", direction " & bytDb(2) & ", equation " & bytDb(3)
            str &= ", units " & Field(11) & ", logic " & conv.BytesToFloat(bytDb, i) & "-" & conv.BytesToFloat(bytDb, i)
            str &= ", averaging " & bytDb(i) : i += 1
            str &= " " & conv.BytesToFloat(bytDb, i)
            For Each strInput As String In {"A", "B"}
                str &= ", input " & strInput & " type " & bytDb(i) : i += 1
                str &= " min " & conv.BytesToFloat(bytDb, i) & " norm " & conv.BytesToFloat(bytDb, i) & " units " & Field(11)
            Next
            str &= ", counter A " & bytDb(i) : i += 1
            str &= " preset " & conv.BytesToFloat(bytDb, i) & ", counter B " & bytDb(i) : i += 1
            str &= " preset " & conv.BytesToFloat(bytDb, i)
            For intOutput As Integer = 1 To 4
                str &= vbLf & "    output " & intOutput & ": source " & bytDb(i) & " latch " & bytDb(i + 1) : i += 2
                str &= " on delay " & conv.BytesToFloat(bytDb, i) & " off delay " & conv.BytesToFloat(bytDb, i)
                str &= " switching " & bytDb(i) : i += 1
                str &= " setpoints " & conv.BytesToFloat(bytDb, i) & " " & conv.BytesToFloat(bytDb, i)
            Next
            str &= vbLf & "    analog: source " & bytDb(i) & " range " & bytDb(i + 1) : i += 2
            str &= " min " & conv.BytesToFloat(bytDb, i) & " max " & conv.BytesToFloat(bytDb, i)
            str &= ", security code """ & Field(9) & """, verify A " & conv.BytesToFloat(bytDb, i) & " B " & conv.BytesToFloat(bytDb, i)
            Return str
        End Function
    End Class

End Module
