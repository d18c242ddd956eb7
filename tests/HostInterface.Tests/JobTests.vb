''' <summary>One test a job of the program, in the order of its numbered name, through the running program and the unit stand-in.</summary>
<Collection("Program")>
Public Class JobTests
    Private ReadOnly P As ProgramHarness
    Private Shared m_strCalInfo As String = String.Empty

    ''' <summary>
    ''' xUnit builds a fresh instance for each test, so this recovery runs before every test. The
    ''' harness passed in is the one object they all share through the Program collection.
    ''' </summary>
    Public Sub New(ByVal harness As ProgramHarness)
        P = harness
        ' A test that failed part way may have left a setup tab open: drop its changes first.
        P.ClearAnswers()
        ' Index 0 is the monitor tab, and any other index counts as a setup tab. The No answer is
        ' set up before the switch, so a save question raised by the switch is answered No. The
        ' IsDisposed guard keeps this off the form once Job17 has closed it.
        If Not Main.IsDisposed AndAlso P.Ui(Function() Main.TabControl1.SelectedIndex) <> 0 Then
            P.AnswerMessage("No")
            P.Tab(0)
            P.ClearAnswers()
        End If
    End Sub

    Private ReadOnly Property Main As FormMain
        Get
            Return P.Main
        End Get
    End Property

    Private Function CfgBytes() As Byte()
        ' The tests read these bytes by offset: an Int32 at 0 for the keyboard lock, an Int16 at 4
        ' for the link (0 USB, 1 serial), and Doubles at 6 and 14 for the input A plot limits. The
        ' log folder appears in it as text.
        Return File.ReadAllBytes(Application.UserAppDataPath & FormMain.CFG_FILENAME)
    End Function

    <Fact>
    Public Sub Job01_StartOpensTabsWritesConfigSeedsFoldersAndOpensUsb()
        ' This holds only on a first start, when no config file exists yet; the program then
        ' writes one, which the assert below checks.
        Assert.Contains("Couldn't Open Cfg File", P.TakeMessages())
        Assert.Equal(9, P.Ui(Function() Main.TabControl1.TabCount))
        Assert.True(File.Exists(Application.UserAppDataPath & FormMain.CFG_FILENAME))
        Assert.True(File.Exists(FormMain.m_strDatabaseFiles & "\Tachtrol30.db"))
        Assert.True(Directory.Exists(FormMain.m_strLogFiles))
        ' 0 selects the USB link, as Job15 shows by switching to 1 for the serial one.
        Assert.Equal(0S, SerialComm.ComPort)
        Assert.True(TachComm.m_blnCommEnabled)
    End Sub

    <Fact>
    Public Sub Job02_MonitorShowsReadingsLevelsAndLeds()
        ' TachUnit carries the new value in its next status frame, up to 200 ms later, so the
        ' check waits rather than reading once.
        P.UnitInput("a 1234.5")
        P.WaitUntil(Function() P.Ui(Function() Main.DisplayDoubleInputA.Visible AndAlso Main.DisplayDoubleInputA.Value.AsDouble = 1234.5))
        Assert.Equal("Status: Online", P.Ui(Function() Main.StatusBar1.Panels(0).Text))
        Assert.Equal(" RPM", P.Ui(Function() Main.DisplayDoubleInputA.TextFormatting.UnitsText))
        ' 17 sets status bits 1 and 16 together. The test expects the first two LEDs lit, input A
        ' shown as LOW and the equation replaced by dashes.
        P.UnitInput("status 17")
        P.WaitUntil(Function() P.Ui(Function() Main.DisplayStringInputA.Visible AndAlso Main.MatrixLedsOutputStatus.Leds(1).Value))
        Assert.Equal("LOW", P.Ui(Function() Main.DisplayStringInputA.Value.AsString))
        Assert.Equal("-----", P.Ui(Function() Main.DisplayStringEquation.Value.AsString))
        Assert.True(P.Ui(Function() Main.MatrixLedsOutputStatus.Leds(0).Value))
        ' Clears the bits and puts input A back to 1800, the value later tests and the data log
        ' rows expect.
        P.UnitInput("status 0")
        P.UnitInput("a 1800")
        P.WaitUntil(Function() P.Ui(Function() Main.DisplayDoubleInputA.Visible AndAlso Not Main.MatrixLedsOutputStatus.Leds(0).Value))
    End Sub

    <Fact>
    Public Sub Job03_SetupTabUnlocksWithTheUnitsDatabaseOrIsDenied()
        ' TachUnit answers an unlock request with code 5, or with code 4 while deny is on. The
        ' asserts check that the tab is filled from the unit's database: model TACHTROL30, four
        ' outputs, 13 equations and RPM units.
        P.Unlock(1)
        Assert.Equal(FormMain.TACH_MODELS.TACHTROL30, FormMain.m_enmTachModel)
        Assert.Equal(4, P.Ui(Function() Main.ModeComboBoxDigOutput.Items.Count))
        Assert.Equal(13, P.Ui(Function() Main.ModeComboBoxEquation.Items.Count))
        Assert.Equal("RPM", P.Ui(Function() Main.EditStringAUnits.Value.AsString))
        P.Tab(0)
        ' Leaving the tab sends UNLOCK CANCEL, which TachUnit answers by echoing code 7.
        P.WaitForUnit("UNLOCK CANCEL")
        P.UnitInput("deny on")
        ' Denial is switched on and the program is let go back to idle first, so the next unlock
        ' request is the one refused.
        P.WaitUntil(Function() TachComm.m_enmDisplayStatus = TachComm.DISPLAY_STATUS.IDLE)
        P.Tab(1)
        P.WaitUntil(Function() P.Ui(Function() Main.StatusBar1.Panels(0).Text).Contains("another terminal"))
        Assert.False(P.Ui(Function() Main.EditDoubleLogicLowLevel.Enabled))
        ' Deny goes off again, or every later Unlock would be refused too.
        P.UnitInput("deny off")
        P.Tab(0)
    End Sub

    <Fact>
    Public Sub Job04_DigitalInputSetupFollowsDirectionTypeAndChecksLevels()
        P.Unlock(1)
        ' Direction 1 leaves two equations and hides input B; input type 0 relabels the limit as a
        ' maximum period.
        P.Pick(Main.ModeComboBoxDirection, 1)
        P.WaitUntil(Function() P.Ui(Function() Main.ModeComboBoxEquation.Items.Count = 2 AndAlso Not Main.GroupBoxInputB.Visible))
        P.Pick(Main.ModeComboBoxInputAType, 0)
        Assert.Equal("   Max. Period:", P.Ui(Function() Main.lblAMinMax.Text))
        ' The low level must stay below the high one, so 10 is refused with the message and the
        ' field keeps its 1.
        P.TypeIn(Main.EditDoubleLogicLowLevel, "10")
        Assert.Contains("Low level must be less than high level", P.TakeMessages())
        Assert.Equal(1.0, P.Ui(Function() Main.EditDoubleLogicLowLevel.Value.AsDouble))
        ' Dropping the changes makes the program send DATABASE RELOAD. TachUnit answers with its
        ' stored database, so direction 0 and all 13 equations come back.
        P.BackToMain("No")
        P.WaitForUnit("DATABASE RELOAD")
        P.WaitUntil(Function() P.Ui(Function() Main.ModeComboBoxDirection.Value.AsInteger = 0 AndAlso Main.ModeComboBoxEquation.Items.Count = 13))
    End Sub

    <Fact>
    Public Sub Job05_DigitalOutputSetupKeepsEachOutputAndChecksSetpoints()
        P.Unlock(2)
        ' Output 2 shows its own setpoints, 1900 and 2000, where output 1 (index 0) shows 900.
        P.Pick(Main.ModeComboBoxDigOutput, 1)
        P.WaitUntil(Function() P.Ui(Function() Main.EditDoubleDigOutputSetpoint1.Value.AsDouble = 1900))
        ' 100 lies left of 1900, so it is refused and 2000 stays.
        P.TypeIn(Main.EditDoubleDigOutputSetpoint2, "100")
        Assert.Contains("Right setpoint must be greater than left setpoint", P.TakeMessages())
        Assert.Equal(2000.0, P.Ui(Function() Main.EditDoubleDigOutputSetpoint2.Value.AsDouble))
        P.Pick(Main.ModeComboBoxDigOutputSwitching, 1)
        P.Ui(Sub() Main.TabPageDigOutputSetup.Refresh())
        ' With switching 1, the left setpoint box is expected to be centred on x = 500; for
        ' example, a box 80 wide must sit at Left 460.
        Assert.Equal(500 - P.Ui(Function() Main.EditDoubleDigOutputSetpoint1.Width) \ 2, P.Ui(Function() Main.EditDoubleDigOutputSetpoint1.Left), 1)
        P.BackToMain("No")
        P.WaitForUnit("DATABASE RELOAD")
        ' An Off Delay edit alone is offered for saving, and leaving the output keeps it.
        P.Unlock(2)
        P.TypeIn(Main.EditDoubleDigOutputTurnOffDelayTime, "2.5")
        P.Pick(Main.ModeComboBoxDigOutput, 0)
        P.WaitUntil(Function() P.Ui(Function() Main.EditDoubleDigOutputSetpoint1.Value.AsDouble = 900))
        P.BackToMain("Yes")
        ' TachUnit prints the analog line together with the whole uploaded setup. Output 2 keeps
        ' the 2.5 off delay after the switch to output 1, and switching 0 with setpoints 1900 and
        ' 2000 shows that the changes dropped earlier never reached the unit.
        Assert.Contains("output 2: source 1 latch 0 on delay 0 off delay 2.5 switching 0 setpoints 1900 2000", P.WaitForUnit("analog:"))
    End Sub

    <Fact>
    Public Sub Job06_AnalogOutputSetupChecksMinMaxAndHidesWhenOff()
        P.Unlock(3)
        ' 5000 is above the max, so the min is refused and stays 0; the max is then lowered to
        ' 2500, which is still above it.
        P.TypeIn(Main.EditDoubleAnalogOutputMinValue, "5000")
        Assert.Contains("Min. Value must be less than max. value", P.TakeMessages())
        Assert.Equal(0.0, P.Ui(Function() Main.EditDoubleAnalogOutputMinValue.Value.AsDouble))
        P.TypeIn(Main.EditDoubleAnalogOutputMaxValue, "2500")
        ' Source 0 hides the range box, yet the upload below still carries range 1.
        P.Pick(Main.ModeComboBoxAnalogOutputSource, 0)
        Assert.False(P.Ui(Function() Main.ModeComboBoxAnalogOutputRange.Visible))
        P.BackToMain("Yes")
        Assert.Contains("analog: source 0 range 1 min 0 max 2500", P.WaitForUnit("analog:"))
    End Sub

    <Fact>
    Public Sub Job07_SaveUploadsAndDropReloads()
        P.Unlock(1)
        ' Saving uploads the setup. TachUnit keeps it as its database and writes it to its state
        ' file, so later reloads, and restarts of the unit, return it.
        P.TypeIn(Main.EditDoubleLogicHighLevel, "4")
        P.BackToMain("Yes")
        Assert.Contains("logic 1-4", P.WaitForUnit("analog:"))
        P.Unlock(1)
        P.TypeIn(Main.EditDoubleLogicHighLevel, "5")
        ' The dropped 5 is replaced by the reload, which now returns the 4 saved just above.
        P.BackToMain("No")
        P.WaitForUnit("DATABASE RELOAD")
        P.WaitUntil(Function() P.Ui(Function() Main.EditDoubleLogicHighLevel.Value.AsDouble = 4))
    End Sub

    <Fact>
    Public Sub Job08_SecurityResetsHoldOffLockAndCode()
        P.Unlock(4)
        Assert.True(P.Ui(Function() Main.btnAlarmReset.Visible AndAlso Not Main.btnResetCtrA.Visible))
        ' Sends code 8, on which TachUnit clears the four low status bits.
        P.Ui(Sub() Main.btnAlarmReset.PerformClick())
        P.WaitForUnit("ALARM RESET")
        ' Hold-off on is code 11. TachUnit sets status bit 1024, and its status frames carry that
        ' back to the status bar.
        P.Pick(Main.ModeComboBoxAlarmHoldOff, 1)
        P.WaitForUnit("ALARM HOLDOFF ON")
        P.WaitUntil(Function() P.Ui(Function() Main.StatusBar1.Panels(0).Text).EndsWith(" - ALARM HOLDOFF"))
        P.Pick(Main.ModeComboBoxAlarmHoldOff, 0)
        P.WaitForUnit("ALARM HOLDOFF OFF")
        ' The keyboard lock is checked in the config file, as an Int32 at offset 0.
        P.Pick(Main.ModeComboBoxKeyboardLock, 1)
        Assert.Equal(1, BitConverter.ToInt32(CfgBytes(), 0))
        P.Pick(Main.ModeComboBoxKeyboardLock, 0)
        Assert.Equal(0, BitConverter.ToInt32(CfgBytes(), 0))
        ' 1250 holds a 5, outside the allowed digits 1 to 4, so it is refused. 1234 passes and is
        ' uploaded in the 9-byte code field.
        P.TypeIn(Main.EditStringNewSecurityCode, "1250")
        Assert.Contains("Security code must digits 1..4", P.TakeMessages())
        P.TypeIn(Main.EditStringNewSecurityCode, "1234")
        P.BackToMain("Yes")
        Assert.Contains("security code ""1234""", P.WaitForUnit("analog:"))
        ' The code now guards the tab: a wrong code is refused, the factory code opens it.
        P.WaitUntil(Function() TachComm.m_enmDisplayStatus = TachComm.DISPLAY_STATUS.IDLE)
        ' One password form gets both tries. 4321 is refused, giving the message asserted below,
        ' and the form stays open for the factory code, which opens the tab although 1234 is
        ' stored.
        P.Answer("FormPassword", Sub(form)
                     CType(form.Controls("EditStringSecurityCode"), Iocomp.Instrumentation.Standard.EditString).Value.AsString = "4321"
                     ProgramHarness.Click(form, "OK")
                     CType(form.Controls("EditStringSecurityCode"), Iocomp.Instrumentation.Standard.EditString).Value.AsString = FormMain.m_strFactorySecurityCode
                     ProgramHarness.Click(form, "OK")
                 End Sub)
        P.Unlock(4)
        Assert.Contains("Invalid Security Code", P.TakeMessages())
        ' Clearing the code and saving restores the setup the later tests start from, since the
        ' upload persists in the unit.
        P.TypeIn(Main.EditStringNewSecurityCode, "")
        P.BackToMain("Yes")
        Assert.Contains("security code """"", P.WaitForUnit("analog:"))
    End Sub

    <Fact>
    Public Sub Job09_VerifyModeSendsTheSwitchAndValues()
        P.Unlock(5)
        ' A 500 is typed before the switch. Verify on is code 13, and the program then sends both
        ' verify values as code 15, which TachUnit prints as A 500, B 1000.
        P.TypeIn(Main.EditDoubleVerifyInputA, "500")
        P.Ui(Sub() Main.SwitchPanelVerifyMode.Value.AsInteger = 1)
        P.WaitForUnit("VERIFY MODE ON")
        Assert.Contains("VERIFY MODE INFO: A 500, B 1000", P.WaitForUnit("VERIFY MODE INFO"))
        ' With the verify bit set, TachUnit reports the verify values in place of inputs A and B,
        ' so the program's input A reads 500.
        P.WaitUntil(Function() P.Ui(Function() Main.StatusBar1.Panels(0).Text).Contains(" - VERIFY MODE") AndAlso TachComm.dblInputA = 500)
        P.Ui(Sub() Main.SwitchPanelVerifyMode.Value.AsInteger = 0)
        P.WaitForUnit("VERIFY MODE OFF")
        ' Verify off is code 14, and the verify edits are dropped on leaving.
        P.BackToMain("No")
    End Sub

    <Fact>
    Public Sub Job10_DiagnosticsModeSendsTheSwitchAndOutputs()
        P.Unlock(6)
        ' Diagnostics on is code 16, which sets status bit 512 in TachUnit.
        P.Ui(Sub() Main.SwitchPanelDiagnosticsMode.Value.AsInteger = 1)
        P.WaitForUnit("DIAGNOSTICS MODE ON")
        ' The two switches make the outputs byte 9. TachUnit prints it on code 18 and puts it into
        ' the four low status bits of its frames in place of the real ones, which is what lights
        ' LED 1.
        P.Ui(Sub() Main.SwitchLedDig1.Value.AsBoolean = True)
        P.Ui(Sub() Main.SwitchLedRelay2.Value.AsBoolean = True)
        Assert.Equal("ON", P.Ui(Function() Main.SwitchLedDig1.Text))
        P.WaitForUnit("DIAGNOSTICS MODE INFO: outputs 9")
        P.WaitUntil(Function() P.Ui(Function() Main.StatusBar1.Panels(0).Text).Contains(" - DIAGNOSTICS MODE") AndAlso P.Ui(Function() Main.MatrixLedsOutputStatus.Leds(1).Value))
        P.Ui(Sub() Main.SwitchLedDig1.Value.AsBoolean = False)
        P.Ui(Sub() Main.SwitchLedRelay2.Value.AsBoolean = False)
        P.Ui(Sub() Main.SwitchPanelDiagnosticsMode.Value.AsInteger = 0)
        P.WaitForUnit("DIAGNOSTICS MODE OFF")
        P.Tab(0)
    End Sub

    ''' <summary>
    ''' Types a reading once the program enables its field, then waits for the unit line the program
    ''' sends next.
    ''' </summary>
    Private Sub Reading(ByVal edit As Iocomp.Instrumentation.Standard.EditDouble, ByVal strValue As String, ByVal strNext As String)
        P.WaitUntil(Function() P.Ui(Function() edit.Enabled))
        P.UnitLog()
        P.TypeIn(edit, strValue)
        P.WaitForUnit(strNext)
    End Sub

    <Fact>
    Public Sub Job11_AnalogOutputCalibrationRunsToPassAndFail()
        P.Unlock(7)
        ' The Yes is set up before the click, ready for the question that Start raises.
        P.WaitUntil(Function() P.Ui(Function() Main.btnStart.Enabled))
        P.AnswerMessage("Yes")
        P.Ui(Sub() Main.btnStart.PerformClick())
        P.WaitForUnit("ANALOG OUTPUT COUNTS: 32240")
        Reading(Main.EditDoubleUncalibratedPosMax, "19.9", "COUNTS: 327")
        Reading(Main.EditDoubleUncalibratedPosMin, "0.21", "COUNTS: -327")
        Reading(Main.EditDoubleUncalibratedNegMin, "0.19", "COUNTS: -32241")
        P.WaitUntil(Function() P.Ui(Function() Main.EditDoubleUncalibratedNegMax.Enabled))
        P.UnitLog()
        ' The last uncalibrated reading moves the run on to current steps, so the line awaited
        ' next is 19.8 mA rather than counts.
        P.TypeIn(Main.EditDoubleUncalibratedNegMax, "19.7")
        m_strCalInfo = P.WaitForUnit("CURRENT: 19.8 mA")
        Reading(Main.EditDoubleCalibratedPosMax, "19.8", "CURRENT: 0.2 mA")
        Reading(Main.EditDoubleCalibratedPosMin, "0.205", "CURRENT: -0.2 mA")
        Reading(Main.EditDoubleCalibratedNegMin, "0.2", "CURRENT: -19.8 mA")
        ' The first three calibrated readings are expected to pass and 19.81 for the last step to
        ' fail.
        P.TypeIn(Main.EditDoubleCalibratedNegMax, "19.81")
        P.WaitUntil(Function() P.Ui(Function() Main.StatusBar2.Panels(0).Text) = "Calibration Complete")
        P.WaitUntil(Function() P.Ui(Function() Main.lblNegMaxResult.Visible))
        Assert.Equal({"Pass", "Pass", "Pass", "Fail"}, P.Ui(Function() {Main.lblPosMaxResult.Text, Main.lblPosMinResult.Text, Main.lblNegMinResult.Text, Main.lblNegMaxResult.Text}))
        P.Tab(0)
    End Sub

    <Fact>
    Public Sub Job12_PlotsDrawReadingsAgainstSavedThresholds()
        P.Tab(8)
        P.TypeIn(Main.EditDoublePlotInputALowLimit, "1000")
        P.TypeIn(Main.EditDoublePlotInputAHighLimit, "2000")
        ' Both limits are written at once, as Doubles at offsets 6 and 14.
        Assert.Equal(1000.0, BitConverter.ToDouble(CfgBytes(), 6))
        Assert.Equal(2000.0, BitConverter.ToDouble(CfgBytes(), 14))
        P.ClickCheck(Main.chkPlotInputA)
        P.ClickCheck(Main.chkPlotInputB)
        P.ClickCheck(Main.chkPlotEquation)
        Assert.Equal(800.0, P.Ui(Function() Main.m_frmPlotA.PlotInputA.YAxes(0).ScaleRange.Min), 3)
        Threading.Thread.Sleep(1000)
        P.UnitInput("a 1500")
        P.UnitInput("b 500")
        P.UnitInput("eq 100")
        ' Each span matches the drop from the earlier value: A from 1800 to 1500 gives 300, B from
        ' 900 to 500 gives 400, and the equation from 1800 to 100 gives 1700.
        P.WaitUntil(Function() P.Ui(Function() Main.DisplayDoublePlotInputASpan.Value.AsDouble = 300 AndAlso Main.DisplayDoublePlotInputBSpan.Value.AsDouble = 400 AndAlso Main.DisplayDoublePlotEquationSpan.Value.AsDouble = 1700))
        ' 1500 lies between the limits 1000 and 2000 and draws lime; 900 falls below the low limit
        ' and turns the channel red.
        Assert.Equal(System.Drawing.Color.Lime, P.Ui(Function() Main.m_frmPlotA.PlotInputA.Channels(0).Color))
        P.UnitInput("a 900")
        P.WaitUntil(Function() P.Ui(Function() Main.m_frmPlotA.PlotInputA.Channels(0).Color = System.Drawing.Color.Red))
        P.ClickCheck(Main.chkPlotInputA)
        P.ClickCheck(Main.chkPlotInputB)
        P.ClickCheck(Main.chkPlotEquation)
        ' Unchecking all three closes the plot form and clears its reference.
        Assert.Null(Main.m_frmPlotA)
        ' Restores the readings that Job13 expects in its log rows.
        P.UnitInput("a 1800")
        P.UnitInput("b 900")
        P.UnitInput("eq 1800")
        P.Tab(0)
    End Sub

    <Fact>
    Public Sub Job13_DataLogWritesRowsAndBrowseSavesTheFolder()
        Dim strFolder As String = Path.Combine(P.RunFolder, "logs")
        Directory.CreateDirectory(strFolder)
        P.Tab(8)
        P.Answer("DialogForm", Sub(form)
                     ' The dialog's chosen path is set through its private selectedPath field
                     ' before OK, so the program reads strFolder back from it.
                     GetType(FolderBrowserDialog).GetField("selectedPath", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).SetValue(Main.FolderBrowserDialog1, strFolder)
                     ProgramHarness.Click(form, "OK")
                 End Sub)
        P.Ui(Sub() Main.btnBrowse.PerformClick())
        Assert.Equal(strFolder, FormMain.m_strLogFiles)
        Assert.Contains(strFolder, Text.Encoding.UTF8.GetString(CfgBytes()))
        P.ClickCheck(Main.chkDataLogging)
        P.WaitUntil(Function() Directory.GetFiles(strFolder).Length = 1 AndAlso File.ReadAllLines(Directory.GetFiles(strFolder)(0)).Length >= 3)
        P.ClickCheck(Main.chkDataLogging)
        Dim strLines() As String = File.ReadAllLines(Directory.GetFiles(strFolder)(0))
        Assert.Equal("Time,Input A,Input B,Equation,Alarm,Dig 1,Dig 2,Relay 1,Relay 2", strLines(0))
        Dim strRow() As String = strLines(2).Split(","c)
        ' Ten fields for nine header names: the row ends in a comma, which leaves an empty last
        ' field.
        Assert.Equal(10, strRow.Length)
        Assert.Equal({"1800.000", "900.000", "1800.000", "OFF", "OFF", "OFF", "OFF", "OFF", ""}, strRow.Skip(1).ToArray())
        P.Tab(0)
    End Sub

    <Fact>
    Public Sub Job14_DatabaseSaveWritesAFileThatOpenReadsBack()
        Dim strFile As String = Path.Combine(P.RunFolder, "setup.db")
        P.Unlock(1)
        P.Answer("DialogForm", Sub(form)
                     ProgramHarness.Field(Of ComboBox)(Main.SaveFileDialog1, "fileNameComboBox").Text = strFile
                     ProgramHarness.Field(Of Button)(Main.SaveFileDialog1, "openSaveButton").PerformClick()
                 End Sub)
        P.Ui(Sub() Main.MenuProgramDatabaseSave.PerformClick())
        ' The file starts with the database length. 181 is the sum of the widths DescribeDatabase
        ' walks: 4 mode bytes, 11 units, 8 logic, 5 averaging, 40 for inputs A and B, 10 counters,
        ' 76 for four outputs, 10 analog, 9 code and 8 verify.
        Assert.Equal(181, File.ReadAllBytes(strFile)(0))
        P.TypeIn(Main.EditDoubleLogicHighLevel, "7")
        P.Answer("DialogForm", Sub(form)
                     ProgramHarness.Field(Of ComboBox)(Main.OpenFileDialog1, "fileNameComboBox").Text = strFile
                     ProgramHarness.Field(Of Button)(Main.OpenFileDialog1, "openSaveButton").PerformClick()
                 End Sub)
        P.Ui(Sub() Main.MenuProgramDatabaseOpen.PerformClick())
        ' Opening the file brings back the saved high level 4 over the typed 7 and marks the setup
        ' changed, so leaving with Yes uploads it.
        P.WaitUntil(Function() P.Ui(Function() Main.EditDoubleLogicHighLevel.Value.AsDouble = 4))
        Assert.True(Main.m_blnSetpointChanged)
        P.BackToMain("Yes")
        P.WaitForUnit("DATABASE UPLOAD")
    End Sub

    Private Sub ChooseLink(ByVal intIndex As Integer)
        P.Answer("FormSelectComPort", Sub(form)
                     CType(form.Controls("cboCommPort"), ComboBox).SelectedIndex = intIndex
                     ProgramHarness.Click(form, "OK")
                 End Sub)
        P.Ui(Sub() Main.MenuProgramCommPort.PerformClick())
    End Sub

    <Fact>
    Public Sub Job15_CommPortSwitchesTheLinkAndSavesIt()
        ' Index 1 is the serial link, on which TachUnit answers as address 3 and logs the
        ' program's frames with the Serial name.
        ChooseLink(1)
        Assert.Equal(1S, SerialComm.ComPort)
        Assert.Equal(1S, BitConverter.ToInt16(CfgBytes(), 4))
        P.WaitForUnit("Serial <- IDLE")
        P.UnitInput("a 1300")
        P.WaitUntil(Function() P.Ui(Function() Main.DisplayDoubleInputA.Value.AsDouble = 1300))
        P.UnitInput("a 1800")
        ChooseLink(0)
        Assert.Equal(0S, BitConverter.ToInt16(CfgBytes(), 4))
        P.WaitForUnit("USB <- IDLE")
        ' Opening USB again while it runs ends the receive thread that was reading it.
        Dim thrReceive As Threading.Thread = CType(GetType(TachComm).GetField("m_RcvThread", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).GetValue(Nothing), Threading.Thread)
        Assert.True(P.Ui(Function() TachComm.InitUSBComm()))
        ' It must end within 5 seconds, and the reopened link must bring IDLE frames back.
        Assert.True(thrReceive.Join(5000))
        P.WaitForUnit("USB <- IDLE")
    End Sub

    <Fact>
    Public Sub Job16_AboutBoxShowsTheAssemblyAndIcon()
        ' The handler copies the texts while the form is open, since they are checked after it has
        ' closed.
        Dim strTexts() As String = Nothing
        Dim blnIcon As Boolean
        P.Answer("FormAbout", Sub(form)
                     strTexts = {form.Text, form.Controls("lblTitle").Text, form.Controls("lblVersion").Text, form.Controls("lblCopyright").Text, form.Controls("lblCompany").Text, form.Controls("lblDescription").Text}
                     blnIcon = CType(form.Controls("pbIcon"), PictureBox).Image IsNot Nothing
                     ProgramHarness.Click(form, "OK")
                 End Sub)
        P.Ui(Sub() Main.MenuProgramAbout.PerformClick())
        Assert.Equal("About torranix instruments TACHLINK", strTexts(0))
        Assert.Equal("TACHLINK", strTexts(1))
        Assert.Equal("Version 1.0.0.0", strTexts(2))
        Assert.Contains("torranix instruments", strTexts(3))
        Assert.Equal("torranix instruments", strTexts(4))
        Assert.Contains("Tachtrol Plus", strTexts(5))
        Assert.True(blnIcon)
    End Sub

    <Fact>
    Public Sub Job17_ExitClosesTheLink()
        ' Exit disposes the main form, so this test must run last; the constructor's IsDisposed
        ' check keeps its recovery step off the disposed form.
        P.Ui(Sub() Main.MenuProgramExit.PerformClick())
        P.WaitUntil(Function() Main.IsDisposed)
        Assert.False(TachComm.m_blnCommEnabled)
    End Sub
End Class
