Imports System.Text.RegularExpressions

''' <summary>
''' The rules, branches and error paths that the jobs rest on. They run in the job order of
''' JobTests (a part of the same class), each after the job it belongs to and before the exit.
''' </summary>
Partial Public Class JobTests

    ''' <summary>Keeps the program's shared setup over a test that changes it.</summary>
    Private Class SetupKept
        Implements IDisposable
        ''' <summary>
        ''' The fields are read when the object is constructed, so the state captured is whatever it
        ''' was at the start of the Using block.
        ''' </summary>
        Private ReadOnly m_bytMeterMode As Byte = FormMain.m_bytMeterMode
        Private ReadOnly m_enmModel As FormMain.TACH_MODELS = FormMain.m_enmTachModel
        Private ReadOnly m_stInput As FormMain.DigitalInputSetup = FormMain.stDigitalInputSetup
        ''' <summary>
        ''' Clone gives a separate array object, so the array put back by Dispose is not the same
        ''' object the test writes into.
        ''' </summary>
        Private ReadOnly m_stOutputs() As FormMain.DigitalOutputSetup = CType(FormMain.stDigitalOutputSetup.Clone(), FormMain.DigitalOutputSetup())
        Private ReadOnly m_stAnalog As FormMain.AnalogOutputSetup = FormMain.stAnalogOutputSetup
        Private ReadOnly m_stVerify As FormMain.VerifySetup = FormMain.stVerifySetup
        Private ReadOnly m_strCode As String = FormMain.m_strSystemSecurityCode

        Public Sub Dispose() Implements IDisposable.Dispose
            ' Dispose puts back every captured value, even ones the test did not change.
            FormMain.m_bytMeterMode = m_bytMeterMode
            FormMain.m_enmTachModel = m_enmModel
            FormMain.stDigitalInputSetup = m_stInput
            FormMain.stDigitalOutputSetup = m_stOutputs
            FormMain.stAnalogOutputSetup = m_stAnalog
            FormMain.stVerifySetup = m_stVerify
            FormMain.m_strSystemSecurityCode = m_strCode
        End Sub
    End Class

    ''' <summary>A TACH_STATUS frame from the unit, start byte included.</summary>
    Private Shared Function StatusFrame(ByVal bytAddress As Byte, ByVal sngInputA As Single) As Byte()
        ' The frame starts with a start byte of 2, then the length 18, the address, and code 2.
        ' Input A, the value 900, the value 1800 and an integer 0 follow from index 4 on, with the
        ' conversions advancing intIndex.
        Dim conv As New Utilities.BinaryConvertor
        Dim bytFrame(18) As Byte
        Dim intIndex As Integer = 4
        bytFrame(0) = 2
        bytFrame(1) = 18
        bytFrame(2) = bytAddress
        bytFrame(3) = 2
        conv.FloatToBytes(sngInputA, bytFrame, intIndex)
        conv.FloatToBytes(900, bytFrame, intIndex)
        conv.FloatToBytes(1800, bytFrame, intIndex)
        conv.IntToBytes(0, bytFrame, intIndex)
        ' The checksum makes bytes 1 to 18 sum to 0 mod 256. For example, a sum of 300 gives 300
        ' Mod 256 = 44, so the checksum is 212. The outer Mod turns a result of 256 into 0 when
        ' the sum is already a multiple of 256.
        bytFrame(18) = CByte((256 - bytFrame.Skip(1).Take(17).Sum(Function(b) CInt(b)) Mod 256) Mod 256)
        Return bytFrame
    End Function

    <Fact>
    Public Sub Job02b_SentFramesCarryLengthAddressCodeAndChecksum()
        Dim bytStatus(255) As Byte
        Dim bytCounts(255) As Byte
        P.Ui(Sub() TachComm.SendStatusMsg(bytStatus, 2))
        ' Worked example: the length 4, address 1 and code 2 sum to 7, and 256 - 7 = 249, which is
        ' &HF9.
        Assert.Equal(New Byte() {2, 4, 1, 2, &HF9}, bytStatus.Take(5).ToArray())
        P.Ui(Sub() TachComm.SendAnalogOutputCounts(bytCounts, -32241))
        ' -32241 as 16 bits is 65536 - 32241 = 33295 = &H820F, sent low byte first as &H0F, &H82.
        ' Then 6 + 1 + 19 + 15 + 130 = 171, and 256 - 171 = 85, which is &H55.
        Assert.Equal(New Byte() {2, 6, 1, 19, &HF, &H82, &H55}, bytCounts.Take(7).ToArray())
        P.WaitForUnit("ANALOG OUTPUT COUNTS: -32241")
    End Sub

    <Fact>
    Public Sub Job02c_ReceiveParserJoinsSplitFramesAndSkipsOtherAddresses()
        Dim bytFrame() As Byte = StatusFrame(1, 2500)
        ' The USB link is closed so that bytes from the unit cannot mix with the bytes fed in by
        ' hand. Finally reopens it even if an assertion fails.
        P.Ui(Sub() TachComm.CloseUSBComm())
        Try
            ' After the first seven bytes the parser must still be waiting for the rest of the
            ' frame. The remaining bytes complete it.
            P.Ui(Sub() Array.ForEach(bytFrame.Take(7).ToArray(), AddressOf TachComm.ProcessInput))
            Assert.Equal(TachComm.RECEIVE_STATE.WAITING_FOR_MSG_END, TachComm.m_enmRcvState)
            P.Ui(Sub() Array.ForEach(bytFrame.Skip(7).ToArray(), AddressOf TachComm.ProcessInput))
            Assert.Equal(TachComm.RECEIVE_STATE.MSG_RECEIVED, TachComm.m_enmRcvState)
            P.Ui(Sub()
                     TachComm.ProcessRcvMsg(TachComm.m_bytRcvBuffer)
                     ' The test calls ProcessRcvMsg itself, so it also resets the receive state by
                     ' hand.
                     TachComm.m_enmRcvState = TachComm.RECEIVE_STATE.WAITING_FOR_MSG_START
                 End Sub)
            Assert.Equal(2500.0, TachComm.dblInputA)
            ' A frame for address 3 must leave input A at 2500, the value from the earlier
            ' address-1 frame.
            P.Ui(Sub() TachComm.ProcessRcvMsg(StatusFrame(3, 3000).Skip(1).ToArray()))
            Assert.Equal(2500.0, TachComm.dblInputA)
        Finally
            P.Ui(Sub() TachComm.InitUSBComm())
        End Try
        ' A bad checksum on the program's own address is answered with status 1.
        bytFrame(18) = CByte(bytFrame(18) Xor 1)
        P.UnitLog()
        P.Ui(Sub() TachComm.ProcessRcvMsg(bytFrame.Skip(1).ToArray()))
        P.WaitForUnit("USB <- BAD MESSAGE")
    End Sub

    <Fact>
    Public Sub Job02d_GoesOfflineWhenTheUnitFallsSilent()
        ' While the link is closed, the program hears nothing from the unit, so the status bar
        ' should say Offline and the LED should go out.
        P.Ui(Sub() TachComm.CloseUSBComm())
        Try
            P.WaitUntil(Function() P.Ui(Function() Main.StatusBar1.Panels(0).Text) = "Status: Offline" AndAlso Not P.Ui(Function() Main.LedComm.Value.AsBoolean))
        Finally
            P.Ui(Sub() TachComm.InitUSBComm())
        End Try
        ' Waits for the link to come back and the display status to return to idle, so that the
        ' next test starts connected.
        P.WaitUntil(Function() P.Ui(Function() Main.LedComm.Value.AsBoolean) AndAlso TachComm.m_enmDisplayStatus = TachComm.DISPLAY_STATUS.IDLE)
    End Sub

    <Fact>
    Public Sub Job02e_EquationIsInvalidWhenAnInputItUsesIsOpenOrOver()
        ' Each pair checks whether a given input status flag makes the first argument's equation
        ' invalid. Case 13 is invalid even with a status of 0.
        Assert.True(TachComm.EquationInvalid(0, TachComm.INPUTA_OPEN_STATUS))
        Assert.False(TachComm.EquationInvalid(2, TachComm.INPUTA_OPEN_STATUS))
        Assert.True(TachComm.EquationInvalid(3, TachComm.INPUTB_OVERFLOW_STATUS))
        Assert.False(TachComm.EquationInvalid(1, TachComm.INPUTB_OPEN_STATUS))
        Assert.True(TachComm.EquationInvalid(12, TachComm.INPUTB_OPEN_STATUS))
        Assert.False(TachComm.EquationInvalid(12, TachComm.ALARM_STATUS))
        Assert.True(TachComm.EquationInvalid(13, 0))
    End Sub

    <Fact>
    Public Sub Job01b_ConfigFieldsReadInOrderAndAMissingOneIsReported()
        ' The real config is kept so that the Finally block can put it back byte for byte.
        Dim strCfg As String = Application.UserAppDataPath & FormMain.CFG_FILENAME
        Dim bytKept() As Byte = File.ReadAllBytes(strCfg)
        Try
            Using bw As New BinaryWriter(File.Create(Path.Combine(Application.UserAppDataPath, "Test.cfg")))
                ' Each field is written in the order ReadCfg reads them. The six limits are
                ' different, so the expected 4.0 and 6.0 show that the fourth and sixth positions
                ' landed in the right boxes.
                bw.Write(0)
                bw.Write(0S)
                For Each dblLimit As Double In {1, 2, 3, 4, 5, 6}
                    bw.Write(dblLimit)
                Next
                bw.Write("/tmp/db")
                bw.Write("/tmp/log")
            End Using
            P.TakeMessages()
            Assert.True(P.Ui(Function() Main.ReadCfg("\Test.cfg")))
            Assert.Equal(4.0, P.Ui(Function() Main.EditDoublePlotInputBHighLimit.Value.AsDouble))
            Assert.Equal(6.0, P.Ui(Function() Main.EditDoublePlotEquationHighLimit.Value.AsDouble))
            Assert.Equal("/tmp/log", FormMain.m_strLogFiles)
            Assert.False(P.Ui(Function() Main.ReadCfg("\Missing.cfg")))
            Assert.Contains("Couldn't Open Cfg File", P.TakeMessages())
            ' A cut-short config is reported and left closed, so Load's WriteCfg can replace it.
            File.WriteAllBytes(Path.Combine(Application.UserAppDataPath, "Test.cfg"), bytKept.Take(10).ToArray())
            Assert.False(P.Ui(Function() Main.ReadCfg("\Test.cfg")))
            Assert.True(P.Ui(Function() Main.WriteCfg("\Test.cfg")))
        Finally
            ' The bytes are written again after the reload, so the file on disk ends up exactly as
            ' it was, whatever the reload did to it.
            File.WriteAllBytes(strCfg, bytKept)
            P.Ui(Function() Main.ReadCfg(FormMain.CFG_FILENAME))
            File.WriteAllBytes(strCfg, bytKept)
        End Try
    End Sub

    <Fact>
    Public Sub Job05b_SetpointExponentRuleAcceptsZeroAndRefusesTenDigits()
        P.Unlock(2)
        ' Clears old messages so the empty check below only sees what typing "0" produced.
        P.TakeMessages()
        P.TypeIn(Main.EditDoubleDigOutputSetpoint1, "0")
        Assert.Equal(0.0, P.Ui(Function() Main.EditDoubleDigOutputSetpoint1.Value.AsDouble))
        Assert.Equal(String.Empty, P.TakeMessages())
        P.TypeIn(Main.EditDoubleDigOutputSetpoint2, "2E10")
        Assert.Contains("Exponent must be less than 10", P.TakeMessages())
        ' The refused value leaves the box at its earlier value of 1000.
        Assert.Equal(1000.0, P.Ui(Function() Main.EditDoubleDigOutputSetpoint2.Value.AsDouble))
        ' Answering No discards the edits. The program then asks the unit to reload its database,
        ' which is awaited so the next test starts from the unit's copy.
        P.BackToMain("No")
        P.WaitForUnit("DATABASE RELOAD")
    End Sub

    <Fact>
    Public Sub Job05c_TenModelOffersTwoRelaysInSlotsTwoAndThree()
        ' The start byte is skipped and the 181-byte database is taken. Byte 1 holds the model,
        ' which is switched to the ten model here.
        Dim bytDb() As Byte = File.ReadAllBytes(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Database Files", "Tachtrol30.db")).Skip(1).Take(181).ToArray()
        bytDb(1) = FormMain.TACH_MODELS.TACHTROL10
        P.Ui(Sub() TachComm.ProcessDatabaseDownload(bytDb, 0))
        ' The ten model shows two output entries and disables tab page 3. The setpoint shown moves
        ' from 2900 to 3900 when the second entry is selected.
        P.WaitUntil(Function() P.Ui(Function() Main.ModeComboBoxDigOutput.Items.Count = 2 AndAlso Not Main.TabControl1.TabPages(3).Enabled))
        Assert.Equal("Relay 1", P.Ui(Function() Main.ModeComboBoxDigOutput.Items(0).Text))
        P.WaitUntil(Function() P.Ui(Function() Main.EditDoubleDigOutputSetpoint1.Value.AsDouble = 2900))
        P.Ui(Sub() Main.ModeComboBoxDigOutput.Value.AsInteger = 1)
        P.WaitUntil(Function() P.Ui(Function() Main.EditDoubleDigOutputSetpoint1.Value.AsDouble = 3900))
        bytDb(1) = FormMain.TACH_MODELS.TACHTROL30
        ' Selecting entry 0 before the download back to the thirty model means the setpoint box
        ' should show that output's 900.
        P.Ui(Sub() Main.ModeComboBoxDigOutput.Value.AsInteger = 0)
        P.Ui(Sub() TachComm.ProcessDatabaseDownload(bytDb, 0))
        P.WaitUntil(Function() P.Ui(Function() Main.ModeComboBoxDigOutput.Items.Count = 4 AndAlso Main.EditDoubleDigOutputSetpoint1.Value.AsDouble = 900))
    End Sub

    <Fact>
    Public Sub Job11b_CalibrationConstantsComeFromTheUncalibratedReadings()
        ' Job11 uploaded them from the readings 19.9, 0.21, 0.19 and 19.7.
        Dim match As Match = Regex.Match(m_strCalInfo, "pos slope (\S+) pos offset (\S+) neg slope (\S+) neg offset (\S+) breakpoint (\S+)")
        Assert.True(match.Success, m_strCalInfo)
        ' The invariant culture is used so the decimal point parses the same under any locale. The
        ' precision arguments then compare slopes to 2 decimal places and offsets to 1.
        Dim dblConstants() As Double = Enumerable.Range(1, 5).Select(Function(i) Double.Parse(match.Groups(i).Value, Globalization.CultureInfo.InvariantCulture)).ToArray()
        Assert.Equal(1620.772, dblConstants(0), 2)
        Assert.Equal(-13.362, dblConstants(1), 1)
        Assert.Equal(1635.777, dblConstants(2), 2)
        Assert.Equal(-16.202, dblConstants(3), 1)
        Assert.Equal(0.0, dblConstants(4))
    End Sub

    <Fact>
    Public Sub Job13b_LogRowWithoutInputBLinesUpWithTheHeader()
        P.Unlock(1)
        ' The direction is set to 1 before logging. The row checked below must then have an empty
        ' input B field and still have ten fields.
        P.Pick(Main.ModeComboBoxDirection, 1)
        P.BackToMain("Yes")
        P.WaitForUnit("direction 1")
        Dim intFiles As Integer = Directory.GetFiles(FormMain.m_strLogFiles).Length
        ' Waits a second so the new log's last-write time sorts after those of the existing files.
        Threading.Thread.Sleep(1000)
        P.ClickCheck(Main.chkDataLogging)
        Dim strLog As String = Nothing
        P.WaitUntil(Function()
                        ' The newest file by write time is taken. The wait ends once a new file
                        ' exists and it has at least three lines, since line index 2 is the row
                        ' checked.
                        strLog = Directory.GetFiles(FormMain.m_strLogFiles).OrderBy(Function(f) File.GetLastWriteTime(f)).Last()
                        Return Directory.GetFiles(FormMain.m_strLogFiles).Length > intFiles AndAlso File.ReadAllLines(strLog).Length >= 3
                    End Function)
        ' The second click stops logging before the row is read.
        P.ClickCheck(Main.chkDataLogging)
        Dim strRow() As String = File.ReadAllLines(strLog)(2).Split(","c)
        Assert.Equal({"1800.000", "", "1800.000", "OFF"}, strRow.Skip(1).Take(4).ToArray())
        Assert.Equal(10, strRow.Length)
        ' Sets the direction back to 0 so that later tests see the setup they expect.
        P.Unlock(1)
        P.Pick(Main.ModeComboBoxDirection, 0)
        P.BackToMain("Yes")
        P.WaitForUnit("direction 0")
    End Sub

    <Fact>
    Public Sub Job14b_DatabaseLayoutBothWays()
        ' SetupKept restores every shared setup field afterwards, because these writes and the
        ' parse below both change them.
        Using New SetupKept
            FormMain.stDigitalInputSetup.strEquationUnits = "ABCDEFGHIJ"
            FormMain.stDigitalInputSetup.sngLogicLowLevel = 1.5
            FormMain.stDigitalOutputSetup(3).sngOutputSetpoint2 = 4321
            FormMain.m_strSystemSecurityCode = "12341234"
            FormMain.stVerifySetup.sngInputBValue = 77
            ' The layout is checked against offsets: 10 unit characters at 4 with a zero byte at
            ' 14, the logic level float at 15, output 3's second setpoint at 150, the 8-character
            ' code at 164 with a zero at 172, and input B's verify value at 177.
            DatabaseComm.CreateBinaryDatabase()
            Dim bytDb() As Byte = DatabaseComm.bytBinaryDatabase
            Assert.Equal(181, DatabaseComm.bytBinaryDatabaseSize)
            Assert.Equal("ABCDEFGHIJ", Text.Encoding.ASCII.GetString(bytDb, 4, 10))
            Assert.Equal(0, bytDb(14))
            Assert.Equal(1.5F, BitConverter.ToSingle(bytDb, 15))
            Assert.Equal(4321.0F, BitConverter.ToSingle(bytDb, 150))
            Assert.Equal("12341234", Text.Encoding.ASCII.GetString(bytDb, 164, 8))
            Assert.Equal(0, bytDb(172))
            Assert.Equal(77.0F, BitConverter.ToSingle(bytDb, 177))
            ' A field filled to its last byte reads back whole, and the fields after it stay in place.
            bytDb(14) = AscW("K"c)
            ' Overwriting the two zero bytes leaves fields that fill all their bytes, with no
            ' terminator.
            bytDb(172) = AscW("4"c)
            Dim bytShifted(199) As Byte
            ' Placing the database 3 bytes into a larger buffer checks that the parser honours its
            ' start offset.
            Array.Copy(bytDb, 0, bytShifted, 3, 181)
            DatabaseComm.ParseBinaryDatabase(bytShifted, 3)
            Assert.Equal("ABCDEFGHIJK", FormMain.stDigitalInputSetup.strEquationUnits)
            Assert.Equal(1.5F, FormMain.stDigitalInputSetup.sngLogicLowLevel)
            Assert.Equal(4321.0F, FormMain.stDigitalOutputSetup(3).sngOutputSetpoint2)
            Assert.Equal("123412344", FormMain.m_strSystemSecurityCode)
            Assert.Equal(77.0F, FormMain.stVerifySetup.sngInputBValue)
        End Using
    End Sub

    <Fact>
    Public Sub Job14c_DatabaseFileKeepsItsSizeAndAMissingOneIsReported()
        Dim strFile As String = Path.Combine(P.RunFolder, "bytes.db")
        ' Each byte holds its own index, so any shift or truncation shows up in the comparison.
        Dim bytDb(255) As Byte
        For intIndex As Integer = 0 To 255
            bytDb(intIndex) = CByte(intIndex)
        Next
        Dim bytKeptSize As Byte = DatabaseComm.bytBinaryDatabaseSize
        Try
            Assert.True(P.Ui(Function() DatabaseComm.WriteDatabase(strFile, bytDb, 181)))
            ' The file is 257 bytes even though only 181 were asked for. ReadDatabase still
            ' returns exactly the first 181.
            Assert.Equal(257, New FileInfo(strFile).Length)
            Dim bytRead() As Byte = Nothing
            Assert.True(P.Ui(Function() DatabaseComm.ReadDatabase(strFile, bytRead)))
            Assert.Equal(bytDb.Take(181).ToArray(), bytRead)
            P.TakeMessages()
            Assert.False(P.Ui(Function() DatabaseComm.ReadDatabase(Path.Combine(P.RunFolder, "none.db"), bytRead)))
            Assert.Contains("Error opening database", P.TakeMessages())
        Finally
            ' The database size is put back so later tests see the value from before this one.
            DatabaseComm.bytBinaryDatabaseSize = bytKeptSize
        End Try
    End Sub
End Class
