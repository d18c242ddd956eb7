' Moves tachometer setup values between shared setup structures and the form's controls, and keeps
' the status bars, buttons and tab pages in step with the device's display status. Apart from
' CreateDatabase, each public method whose name lacks "Delegate" only posts its Delegate partner
' to the form's thread with BeginInvoke, so it returns at once and the UI work runs later, in
' posting order. The Put…IntoControls delegates raise m_blnIgnoreChanges around their writes so
' the ValueBeforeChange and Validated handlers skip their checks, while the Get…FromControls
' methods copy the other way and feed CreateDatabase. Tab changes drive the unlock-and-save cycle
' through TachComm.m_enmDisplayStatus: opening a page other than 0 or 8 while IDLE locks the
' controls and requests an unlock, and returning to page 0 after setpoint changes offers to save
' and upload the database.
Partial Public Class FormMain
    Inherits System.Windows.Forms.Form

    Public Sub PutDigitalOutputSetupIntoControlsDelegate(ByVal iControlIndex As Integer)
        ' The flag stays raised for every write below, so handlers such as
        ' EditDoubleDigOutputSetpoint1_ValueBeforeChange skip their checks. Without it, setpoint 1
        ' is written while the control still holds the previous output's setpoint 2, and a valid
        ' pair such as 50/100 loaded over an old 10/20 would be cancelled because 50 > 20.
        m_blnIgnoreChanges = True

        ' For this model the selected output is offset by two into stDigitalOutputSetup, so a
        ' control index of 0 reads entry 2 and an index of 1 reads entry 3; other models use the
        ' index unchanged.
        If m_enmTachModel = TACH_MODELS.TACHTROL10 Then
            iControlIndex += 2
        End If

        ModeComboBoxDigOutputSource.Value.AsInteger = stDigitalOutputSetup(iControlIndex).bytSource
        ModeComboBoxDigOutputLatchMode.Value.AsInteger = stDigitalOutputSetup(iControlIndex).bytLatchMode
        EditDoubleDigOutputTurnOnDelayTime.Value.AsDouble = stDigitalOutputSetup(iControlIndex).sngTurnOnDelayTime

        EditDoubleDigOutputTurnOffDelayTime.Value.AsDouble = stDigitalOutputSetup(iControlIndex).sngTurnOffDelayTime

        ModeComboBoxDigOutputSwitching.Value.AsInteger = stDigitalOutputSetup(iControlIndex).bytOutputSwitching

        EditDoubleDigOutputSetpoint1.Value.AsDouble = stDigitalOutputSetup(iControlIndex).sngOutputSetpoint1

        EditDoubleDigOutputSetpoint2.Value.AsDouble = stDigitalOutputSetup(iControlIndex).sngOutputSetpoint2

        m_blnIgnoreChanges = False
    End Sub
    ''' <summary>
    ''' Posts the delegate with the index boxed as its argument; the TACHTROL10 offset is applied on
    ''' the form's thread, not here, so callers pass the unshifted control index.
    ''' </summary>
    Public Sub PutDigitalOutputSetupIntoControls(ByVal iControlIndex As Integer)

        BeginInvoke(New MyPutDigitalOutputSetupIntoControls(AddressOf PutDigitalOutputSetupIntoControlsDelegate), iControlIndex)

    End Sub

    Private Sub GetAnalogOutputSetupFromControls()
        ' Copies the analog output controls into stAnalogOutputSetup; only CreateDatabase calls it
        ' here, just before the binary database is built.
        stAnalogOutputSetup.bytSource = ModeComboBoxAnalogOutputSource.Value.AsInteger

        stAnalogOutputSetup.bytRange = ModeComboBoxAnalogOutputRange.Value.AsInteger

        stAnalogOutputSetup.sngMinValue = EditDoubleAnalogOutputMinValue.Value.AsDouble

        stAnalogOutputSetup.sngMaxValue = EditDoubleAnalogOutputMaxValue.Value.AsDouble

    End Sub

    Private Sub GetVerifyModeSetupFromControls()

        ' Only the two verify input values are read back; the verify switch state is not part of
        ' stVerifySetup here.
        stVerifySetup.sngInputAValue = EditDoubleVerifyInputA.Value.AsDouble

        stVerifySetup.sngInputBValue = EditDoubleVerifyInputB.Value.AsDouble

    End Sub

    Public Sub PutAnalogOutputSetupIntoControlsDelegate()

        ' Ignore flag set so the writes below do not run any change handlers attached to these
        ' controls as if the user had edited them.
        m_blnIgnoreChanges = True

        ModeComboBoxAnalogOutputSource.Value.AsInteger = stAnalogOutputSetup.bytSource

        ModeComboBoxAnalogOutputRange.Value.AsInteger = stAnalogOutputSetup.bytRange

        EditDoubleAnalogOutputMinValue.Value.AsDouble = stAnalogOutputSetup.sngMinValue

        EditDoubleAnalogOutputMaxValue.Value.AsDouble = stAnalogOutputSetup.sngMaxValue

        m_blnIgnoreChanges = False
    End Sub

    ''' <summary>
    ''' MethodInvoker suffices because the delegate takes no arguments; the values are read from
    ''' stAnalogOutputSetup when the posted call runs, not when it is posted.
    ''' </summary>
    Public Sub PutAnalogOutputSetupIntoControls()

        Me.BeginInvoke(New System.Windows.Forms.MethodInvoker(AddressOf PutAnalogOutputSetupIntoControlsDelegate))

    End Sub

    Public Sub PutVerifyModeSetupIntoControlsDelegate()
        ' Same ignore-flag bracket as the other Put delegates, so loading values from the device
        ' is not counted as a user edit.
        m_blnIgnoreChanges = True

        EditDoubleVerifyInputA.Value.AsDouble = stVerifySetup.sngInputAValue
        EditDoubleVerifyInputB.Value.AsDouble = stVerifySetup.sngInputBValue

        m_blnIgnoreChanges = False
    End Sub

    Public Sub PutVerifyModeSetupIntoControls()
        Me.BeginInvoke(New System.Windows.Forms.MethodInvoker(AddressOf PutVerifyModeSetupIntoControlsDelegate))
    End Sub

    ''' <summary>
    ''' The order matters: all four setup structures are refreshed from the controls first, so the
    ''' binary database is built from what is currently on screen. Digital output uses only the
    ''' entry picked in ModeComboBoxDigOutput, so edits to other outputs must already have been
    ''' stored in stDigitalOutputSetup.
    ''' </summary>
    Public Sub CreateDatabase()
        GetDigitalInputSetupFromControls()
        GetDigitalOutputSetupFromControls(ModeComboBoxDigOutput.Value.AsInteger)
        GetAnalogOutputSetupFromControls()
        GetVerifyModeSetupFromControls()
        DatabaseComm.CreateBinaryDatabase()
    End Sub

    ''' <summary>
    ''' Runs on every tab switch, including programmatic ones, so setting SelectedIndex inside this
    ''' handler re-enters it. Page 0 closes an editing session, page 8 only shows the log path, and
    ''' every other page opens one, with pages 4 to 7 doing extra work first.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged

        Dim frmPassword As FormPassword
        Dim strMessage As String

        Select Case TabControl1.SelectedIndex
            Case 0

                ' Only the very first arrival on page 0 is skipped; every later return to it may
                ' end the editing session.
                If (m_blnFirstPass = True) Then
                    'System is initializing and we are getting current Tach data
                    'so pass 1 is performed in order to populate the controls.
                    'Don't do anything on initial pass.
                    m_blnFirstPass = False
                Else
                    ' Database open/save are switched off on the display page;
                    ' EnableControlsDelegate switches them back on when controls are enabled.
                    MenuProgramDatabaseOpen.Enabled = False
                    MenuProgramDatabaseSave.Enabled = False

                    ' The save prompt is offered only while the device is unlocked and neither
                    ' verify nor diagnostics mode is switched on; otherwise leaving for page 0
                    ' changes nothing.
                    If (TachComm.m_enmDisplayStatus = TachComm.DISPLAY_STATUS.UNLOCKED AndAlso SwitchPanelVerifyMode.Value.AsInteger = GlobalSharedEnums.SWITCH_ON_OFF.SWITCH_OFF AndAlso SwitchPanelDiagnosticsMode.Value.AsInteger = GlobalSharedEnums.SWITCH_ON_OFF.SWITCH_OFF) Then

                        If (m_blnSetpointChanged = False) Then
                            ' Do nothing because user did not change the setpoints and then choose to save.
                            TachComm.m_enmDisplayStatus = TachComm.DISPLAY_STATUS.UNLOCK_CANCEL
                        Else
                            ' Cleared before the prompt, so the user is asked once per batch of
                            ' changes whichever answer is given.
                            m_blnSetpointChanged = False

                            ' Since the setpoints have changed, we need to automatically ask the user if he/she wants to save the settings at this time.
                            strMessage = "Changes have been made to the system parameters." & vbCrLf & "Save these changes?"

                            ' Yes rebuilds the database from the controls and sets
                            ' DATABASE_UPLOAD; No sets DATABASE_RELOAD so the pending edits are
                            ' not uploaded.
                            If (vbYes = MsgBox(strMessage, MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "Save Changes")) Then
                                CreateDatabase()
                                TachComm.m_enmDisplayStatus = TachComm.DISPLAY_STATUS.DATABASE_UPLOAD
                            Else
                                TachComm.m_enmDisplayStatus = TachComm.DISPLAY_STATUS.DATABASE_RELOAD
                            End If
                        End If
                    End If
                End If

            Case 8
                DisplayStringLogFilePath.Value.AsString = m_strLogFiles

            Case Else

                ' Page 4 shows only the reset buttons that fit the meter mode: one alarm reset in
                ' tach-speed mode, or separate A and B counter resets in any other mode.
                If (TabControl1.SelectedIndex = 4) Then
                    If (ModeComboBoxMeterMode.Value.AsInteger = GlobalSharedEnums.METER_MODE.TACH_SPEED) Then
                        btnAlarmReset.Visible = True
                        btnResetCtrA.Visible = False
                        btnResetCtrB.Visible = False
                    Else
                        ' In Counter mode, we need to reset the individual counters.
                        btnAlarmReset.Visible = False
                        btnResetCtrA.Visible = True
                        btnResetCtrB.Visible = True
                    End If

                    ' The current hold-off state is copied into the setting before the combo box
                    ' is loaded from it.
                    TachComm.m_blnAlarmHoldOffSetting = TachComm.m_blnAlarmHoldOff

                    If (TachComm.m_blnAlarmHoldOffSetting = True) Then
                        ModeComboBoxAlarmHoldOff.Value.AsInteger = GlobalSharedEnums.SWITCH_OFF_ON.SWITCH_ON
                    Else
                        ModeComboBoxAlarmHoldOff.Value.AsInteger = GlobalSharedEnums.SWITCH_OFF_ON.SWITCH_OFF
                    End If

                    ' A password is asked for only when a system security code is set; an empty
                    ' code opens page 4 freely.
                    If (String.Empty <> m_strSystemSecurityCode) Then
                        'password required
                        frmPassword = New FormPassword()
                        frmPassword.ShowDialog()

                        ' Cancelling sends the user back to page 0, which re-enters this handler
                        ' and runs the page 0 branch; Exit Sub stops the keyboard-lock and
                        ' unlock-request steps below from running for the refused page.
                        If (frmPassword.DialogResult = System.Windows.Forms.DialogResult.Cancel) Then
                            TabControl1.SelectedIndex = 0
                            Exit Sub
                        End If
                    End If
                End If

                ' Verify mode and diagnostics mode exclude each other: page 5 disables the verify
                ' controls while diagnostics is on, and page 6 does the same for diagnostics while
                ' verify is on.
                If (TabControl1.SelectedIndex = 5) Then
                    If (m_blnDiagnosticsMode = True) Then
                        EditDoubleVerifyInputA.Enabled = False
                        EditDoubleVerifyInputB.Enabled = False
                        SwitchPanelVerifyMode.Enabled = False
                        m_frmMain.UpdateStatusBar1("System is in Diagnostics mode. Verify mode is disabled at this time.", 3)
                    Else
                        ' When the device is not unlocked, the verify switch is forced off with
                        ' the ignore flag raised, so the switch's own change handling does not
                        ' send a verify command.
                        If (TachComm.m_enmDisplayStatus <> TachComm.DISPLAY_STATUS.UNLOCKED) Then
                            m_blnIgnoreChanges = True
                            'Make sure the verify mode switch is set to off
                            SwitchPanelVerifyMode.Value.AsInteger = GlobalSharedEnums.SWITCH_ON_OFF.SWITCH_OFF
                            m_blnIgnoreChanges = False
                        End If

                    End If
                End If

                If (TabControl1.SelectedIndex = 6) Then
                    If (m_blnVerifyMode = True) Then
                        SwitchLedDig1.Enabled = False
                        SwitchLedDig2.Enabled = False
                        SwitchLedRelay1.Enabled = False
                        SwitchLedRelay2.Enabled = False
                        SwitchPanelDiagnosticsMode.Enabled = False
                        m_frmMain.UpdateStatusBar1("System is in Verify mode. Diagnostics mode is disabled at this time.", 3)
                    Else
                        ' Same guard as page 5: the diagnostics switch is forced off under the
                        ' ignore flag whenever the device is not unlocked.
                        If (TachComm.m_enmDisplayStatus <> TachComm.DISPLAY_STATUS.UNLOCKED) Then
                            m_blnIgnoreChanges = True
                            'Make sure the Diagnostics mode switch is set to off
                            SwitchPanelDiagnosticsMode.Value.AsInteger = GlobalSharedEnums.SWITCH_ON_OFF.SWITCH_OFF
                            m_blnIgnoreChanges = False
                        End If

                    End If
                End If

                ' Opening page 7 starts the analog output calibration set-up each time the page is
                ' selected.
                If (TabControl1.SelectedIndex = 7) Then
                    AnalogOutputCalibration.InitAnalogOutputCalibration()
                End If

                ' Every page reaching this point passes this check. A keyboard lock wins and keeps
                ' the controls disabled; otherwise an IDLE device gets its controls disabled and
                ' an unlock requested, so editing waits for the device to answer. Any other status
                ' leaves the controls as they are.
                If (ModeComboBoxKeyboardLock.Value.AsInteger = GlobalSharedEnums.KEYBOARD_LOCK.KEYBOARD_LOCKED) Then

                    EnableControls(False)
                    UpdateStatusBar1("Keyboard is locked. Changes cannot be made from this terminal at this time.", 3)

                ElseIf (TachComm.m_enmDisplayStatus = TachComm.DISPLAY_STATUS.IDLE) Then
                    EnableControls(False)
                    TachComm.m_enmDisplayStatus = TachComm.DISPLAY_STATUS.UNLOCK_REQUEST

                End If
        End Select

    End Sub

    ''' <summary>
    ''' Relabels the input A minimum field for the meter mode and input type. In tach-speed mode an
    ''' input type other than PERIOD_INPUT or FREQUENCY_INPUT leaves both label and units unchanged;
    ''' in counter mode the field becomes a preset whose units come from the input A units text, so
    ''' "rpm" shows as " rpm".
    ''' </summary>
    Private Sub SetInputAMinMaxLabels()
        If (ModeComboBoxMeterMode.Value.AsInteger = GlobalSharedEnums.METER_MODE.TACH_SPEED) Then
            lblInputAType.Text = "Input Type:"
            Select Case ModeComboBoxInputAType.Value.AsInteger
                Case PERIOD_INPUT
                    lblAMinMax.Text = "   Max. Period:"
                    EditDoubleAMinFrequency.TextFormatting.UnitsText = " seconds"
                Case FREQUENCY_INPUT
                    lblAMinMax.Text = "Min. Frequency:"
                    EditDoubleAMinFrequency.TextFormatting.UnitsText = " Hz"
            End Select
        Else
            lblInputAType.Text = "Counter Type:"
            lblAMinMax.Text = "        Preset:"
            EditDoubleAMinFrequency.TextFormatting.UnitsText = " " & EditStringAUnits.Text
        End If
    End Sub

    ''' <summary>
    ''' Mirror of SetInputAMinMaxLabels for input B, with the same mode and input-type rules and
    ''' units from the input B units text.
    ''' </summary>
    Private Sub SetInputBMinMaxLabels()
        If (ModeComboBoxMeterMode.Value.AsInteger = GlobalSharedEnums.METER_MODE.TACH_SPEED) Then
            lblInputBType.Text = "Input Type:"
            Select Case ModeComboBoxInputBType.Value.AsInteger
                Case PERIOD_INPUT
                    lblBMinMax.Text = "   Max. Period:"
                    EditDoubleBMinFrequency.TextFormatting.UnitsText = " seconds"
                Case FREQUENCY_INPUT
                    lblBMinMax.Text = "Min. Frequency:"
                    EditDoubleBMinFrequency.TextFormatting.UnitsText = " Hz"
            End Select
        Else
            lblInputBType.Text = "Counter Type:"
            lblBMinMax.Text = "        Preset:"
            EditDoubleBMinFrequency.TextFormatting.UnitsText = " " & EditStringBUnits.Text
        End If
    End Sub

    Public Sub UpdateStatusBarDelegate1(ByRef strStatus As String, ByVal intDisplayTimeInSeconds As Integer)
        StatusBar1.Panels(0).Text = "Status: " & strStatus
        ' The display time is turned into a tick count: if SYSTEM_TIMER_TICK were 0.5, 3 seconds
        ' would store 6. CInt rounds halves to even, so 5 seconds over a 2-second tick stores 2,
        ' not 3.
        m_intStatusDisplayTime = CInt(intDisplayTimeInSeconds / SYSTEM_TIMER_TICK)
    End Sub

    Public Sub UpdateStatusBar1(ByRef strStatus As String, ByVal intDisplayTimeInSeconds As Integer)
        ' Callers pass seconds; the tick conversion happens on the form's thread when the posted
        ' call runs.
        Me.BeginInvoke(New MyUpdateStatusBar1(AddressOf UpdateStatusBarDelegate1), strStatus, intDisplayTimeInSeconds)
    End Sub

    ''' <summary>
    ''' Unlike status bar 1, no "Status: " prefix and no display time are applied to status bar 2.
    ''' </summary>
    Public Sub UpdateStatusBar2Delegate(ByRef strStatus As String)
        StatusBar2.Panels(0).Text = strStatus
    End Sub

    Public Sub UpdateStatusBar2(ByRef strStatus As String)
        Me.BeginInvoke(New MyUpdateStatusBar2(AddressOf UpdateStatusBar2Delegate), strStatus)
    End Sub

    Public Sub DisplayCurrentStatusDelegate()
        ' The text is rebuilt from scratch on every call, so earlier suffixes never pile up.
        ' Statuses not listed below, such as UNLOCK_CANCEL or DATABASE_RELOAD, leave just "Status:
        ' " before any suffixes.
        StatusBar1.Panels(0).Text = "Status: "
        Select Case TachComm.m_enmDisplayStatus
            Case TachComm.DISPLAY_STATUS.OFFLINE
                Me.StatusBar1.Panels(0).Text += "Offline"
            Case TachComm.DISPLAY_STATUS.MSG_ERROR
                Me.StatusBar1.Panels(0).Text += "Bad Message"
            Case TachComm.DISPLAY_STATUS.IDLE
                Me.StatusBar1.Panels(0).Text += "Online"
            Case TachComm.DISPLAY_STATUS.UNLOCK_REQUEST
                Me.StatusBar1.Panels(0).Text += "Requesting Unlock"
            Case TachComm.DISPLAY_STATUS.UNLOCKED
                Me.StatusBar1.Panels(0).Text += "Unlocked"
            Case TachComm.DISPLAY_STATUS.DATABASE_UPLOAD
                Me.StatusBar1.Panels(0).Text += "Uploading Database"
            Case TachComm.DISPLAY_STATUS.ALARM_RESET
                Me.StatusBar1.Panels(0).Text += "Alarm Reset"
            Case TachComm.DISPLAY_STATUS.ALARM_RESET_INPUT_A
                Me.StatusBar1.Panels(0).Text += "Alarm Reset A"
            Case TachComm.DISPLAY_STATUS.ALARM_RESET_INPUT_B
                Me.StatusBar1.Panels(0).Text += "Alarm Reset B"
            Case TachComm.DISPLAY_STATUS.ALARM_HOLDOFF_ON
                Me.StatusBar1.Panels(0).Text += "Alarm Holdoff on"
            Case TachComm.DISPLAY_STATUS.ALARM_HOLDOFF_OFF
                Me.StatusBar1.Panels(0).Text += "Alarm Holdoff off"
            Case TachComm.DISPLAY_STATUS.VERIFY_MODE_ON
                Me.StatusBar1.Panels(0).Text += "Verify mode on"
            Case TachComm.DISPLAY_STATUS.VERIFY_MODE_OFF
                Me.StatusBar1.Panels(0).Text += "Verify mode off"
            Case TachComm.DISPLAY_STATUS.VERIFY_MODE_INFO
                Me.StatusBar1.Panels(0).Text += "Uploading verify mode info"
            Case TachComm.DISPLAY_STATUS.DIAGNOSTICS_MODE_ON
                Me.StatusBar1.Panels(0).Text += "Diagnostics mode on"
            Case TachComm.DISPLAY_STATUS.DIAGNOSTICS_MODE_OFF
                Me.StatusBar1.Panels(0).Text += "Diagnostics mode off"
            Case TachComm.DISPLAY_STATUS.DIAGNOSTICS_MODE_INFO
                Me.StatusBar1.Panels(0).Text += "Uploading diagnostics mode info"
            Case TachComm.DISPLAY_STATUS.MANUAL_ANALOG_OUTPUT_COUNTS
                Me.StatusBar1.Panels(0).Text += "Analog Output Calibration in progress"
            Case TachComm.DISPLAY_STATUS.MANUAL_ANALOG_OUTPUT_CURRENT
                Me.StatusBar1.Panels(0).Text += "Analog Output Calibration in progress"
            Case TachComm.DISPLAY_STATUS.ANALOG_OUTPUT_CAL_UPLOAD
                Me.StatusBar1.Panels(0).Text += "Uploading Analog Output Calibration"
        End Select

        ' Suffixes are appended in a fixed order, e.g. unlocked with verify mode and hold-off
        ' gives "Status: Unlocked - VERIFY MODE - ALARM HOLDOFF".
        If (m_blnVerifyMode = True) Then
            Me.StatusBar1.Panels(0).Text += " - VERIFY MODE"
        End If

        If (m_blnDiagnosticsMode = True) Then
            Me.StatusBar1.Panels(0).Text += " - DIAGNOSTICS MODE"
        End If

        If (TachComm.m_blnAlarmHoldOff = True) Then
            Me.StatusBar1.Panels(0).Text += " - ALARM HOLDOFF"
        End If
    End Sub

    Public Sub DisplayCurrentStatus()
        Me.BeginInvoke(New System.Windows.Forms.MethodInvoker(AddressOf DisplayCurrentStatusDelegate))
    End Sub

    Public Sub SetStartButtonTextDelegate(ByRef strText As String)

        btnStart.Text = strText

    End Sub

    Public Sub SetStartButtonText(ByRef strText As String)

        BeginInvoke(New MySetStartButtonText(AddressOf SetStartButtonTextDelegate), strText)

    End Sub

    Public Sub EnableStartButtonDelegate(ByVal blnEnabled As Boolean)

        btnStart.Enabled = blnEnabled

    End Sub

    Public Sub EnableStartButton(ByVal blnEnabled As Boolean)

        BeginInvoke(New MyEnableStartButton(AddressOf EnableStartButtonDelegate), blnEnabled)

    End Sub


    ''' <summary>
    ''' Only the four calibrated points have result labels. Uncalibrated types are ignored here.
    ''' </summary>
    Public Sub SetAnalogOutputCalResultDelegate(ByVal enmCalType As ANALOG_OUTPUT_CAL_TYPE, ByRef strText As String)

        ' A label shown here stays visible until InitAnalogOutputCalibrationControlsDelegate hides
        ' all four result labels again.
        Select Case (enmCalType)
            Case ANALOG_OUTPUT_CAL_TYPE.CALIBRATED_POS_MAX
                lblPosMaxResult.Text = strText
                lblPosMaxResult.Visible = True

            Case ANALOG_OUTPUT_CAL_TYPE.CALIBRATED_POS_MIN
                lblPosMinResult.Text = strText
                lblPosMinResult.Visible = True

            Case ANALOG_OUTPUT_CAL_TYPE.CALIBRATED_NEG_MAX
                lblNegMaxResult.Text = strText
                lblNegMaxResult.Visible = True

            Case ANALOG_OUTPUT_CAL_TYPE.CALIBRATED_NEG_MIN
                lblNegMinResult.Text = strText
                lblNegMinResult.Visible = True

        End Select

    End Sub

    Public Sub SetAnalogOutputCalResult(ByVal enmCalType As ANALOG_OUTPUT_CAL_TYPE, ByRef strText As String)

        BeginInvoke(New MySetAnalogOutputCalResult(AddressOf SetAnalogOutputCalResultDelegate), enmCalType, strText)

    End Sub


    Public Sub EnableAnalogOutputCalCtlDelegate(ByVal enmCalType As ANALOG_OUTPUT_CAL_TYPE, ByVal blnEnabled As Boolean)

        ' Each calibration type maps to one edit box. Enabling also moves focus there so the user
        ' can type straight away, while disabling leaves focus where it is; a type not listed
        ' changes nothing.
        Select Case (enmCalType)
            Case ANALOG_OUTPUT_CAL_TYPE.UNCALIBRATED_POS_MAX
                EditDoubleUncalibratedPosMax.Enabled = blnEnabled
                If (True = blnEnabled) Then
                    EditDoubleUncalibratedPosMax.Focus()
                End If

            Case ANALOG_OUTPUT_CAL_TYPE.UNCALIBRATED_POS_MIN
                EditDoubleUncalibratedPosMin.Enabled = blnEnabled
                If (True = blnEnabled) Then
                    EditDoubleUncalibratedPosMin.Focus()
                End If

            Case ANALOG_OUTPUT_CAL_TYPE.UNCALIBRATED_NEG_MAX
                EditDoubleUncalibratedNegMax.Enabled = blnEnabled
                If (True = blnEnabled) Then
                    EditDoubleUncalibratedNegMax.Focus()
                End If

            Case ANALOG_OUTPUT_CAL_TYPE.UNCALIBRATED_NEG_MIN
                EditDoubleUncalibratedNegMin.Enabled = blnEnabled
                If (True = blnEnabled) Then
                    EditDoubleUncalibratedNegMin.Focus()
                End If

            Case ANALOG_OUTPUT_CAL_TYPE.CALIBRATED_POS_MAX
                EditDoubleCalibratedPosMax.Enabled = blnEnabled
                If (True = blnEnabled) Then
                    EditDoubleCalibratedPosMax.Focus()
                End If

            Case ANALOG_OUTPUT_CAL_TYPE.CALIBRATED_POS_MIN
                EditDoubleCalibratedPosMin.Enabled = blnEnabled
                If (True = blnEnabled) Then
                    EditDoubleCalibratedPosMin.Focus()
                End If

            Case ANALOG_OUTPUT_CAL_TYPE.CALIBRATED_NEG_MAX
                EditDoubleCalibratedNegMax.Enabled = blnEnabled
                If (True = blnEnabled) Then
                    EditDoubleCalibratedNegMax.Focus()
                End If

            Case ANALOG_OUTPUT_CAL_TYPE.CALIBRATED_NEG_MIN
                EditDoubleCalibratedNegMin.Enabled = blnEnabled
                If (True = blnEnabled) Then
                    EditDoubleCalibratedNegMin.Focus()
                End If
        End Select

    End Sub

    Public Sub EnableAnalogOutputCalCtl(ByVal enmCalType As ANALOG_OUTPUT_CAL_TYPE, ByVal blnEnabled As Boolean)

        BeginInvoke(New MyEnableAnalogOutputCalCtl(AddressOf EnableAnalogOutputCalCtlDelegate), enmCalType, blnEnabled)

    End Sub

    ''' <summary>
    ''' Pages 1 to TabCount−2 are changed, so page 0 and the last page always stay as they are; with
    ''' nine pages that is pages 1 to 7. Only the direct children of each page are switched, and a
    ''' nested control follows its container's state.
    ''' </summary>
    Public Sub EnableControlsDelegate(ByVal bEnabled As Boolean)

        'disable/enable everything on the panels and the panels
        Dim i As Integer
        Dim ctlChild As System.Windows.Forms.Control

        'enable disable all the pages. Skip Display page index 0
        For i = 1 To TabControl1.TabCount - 2
            For Each ctlChild In TabControl1.TabPages.Item(i).Controls
                ctlChild.Enabled = bEnabled
            Next

        Next i

        'always ensure the Alarm Reset button and the Keyboard Lock are enabled.
        btnAlarmReset.Enabled = True
        ' These two stay usable even when everything else is locked, so an alarm can still be
        ' reset and the keyboard lock can still be released.
        ModeComboBoxKeyboardLock.Enabled = True

        MenuProgramDatabaseOpen.Enabled = bEnabled
        MenuProgramDatabaseSave.Enabled = bEnabled

        ' Called after the bulk enable/disable, so whatever it sets is the final state for the
        ' controls it touches.
        SetTachModelControls()

    End Sub

    ''' <summary>
    ''' Callers in this file reach this after posting other UI work, and the posted calls run in
    ''' order, so the enable state applies after earlier queued updates.
    ''' </summary>
    Public Sub EnableControls(ByVal bEnabled As Boolean)

        BeginInvoke(New MyEnableControlsDelegate(AddressOf EnableControlsDelegate), bEnabled)

    End Sub


    Public Sub InitAnalogOutputCalibrationControlsDelegate()

        ' All eight calibration edits are reset to 999.9 under the ignore flag, so the resets do
        ' not run any change handlers on those boxes.
        m_blnIgnoreChanges = True

        EditDoubleUncalibratedPosMax.Value.AsDouble = 999.9
        EditDoubleUncalibratedPosMin.Value.AsDouble = 999.9
        EditDoubleUncalibratedNegMin.Value.AsDouble = 999.9
        EditDoubleUncalibratedNegMax.Value.AsDouble = 999.9
        EditDoubleCalibratedPosMax.Value.AsDouble = 999.9
        EditDoubleCalibratedPosMin.Value.AsDouble = 999.9
        EditDoubleCalibratedNegMin.Value.AsDouble = 999.9
        EditDoubleCalibratedNegMax.Value.AsDouble = 999.9

        'Now disable the buttons and clear these labels
        EditDoubleUncalibratedPosMax.Enabled = False
        EditDoubleUncalibratedPosMin.Enabled = False
        EditDoubleUncalibratedNegMin.Enabled = False
        EditDoubleUncalibratedNegMax.Enabled = False
        EditDoubleCalibratedPosMax.Enabled = False
        EditDoubleCalibratedPosMin.Enabled = False
        EditDoubleCalibratedNegMin.Enabled = False
        EditDoubleCalibratedNegMax.Enabled = False

        ' Hidden here so SetAnalogOutputCalResultDelegate can show each result label only once its
        ' point has been calibrated.
        lblPosMaxResult.Visible = False
        lblPosMinResult.Visible = False
        lblNegMinResult.Visible = False
        lblNegMaxResult.Visible = False

        m_blnIgnoreChanges = False

    End Sub

    Public Sub InitAnalogOutputCalibrationControls()

        Me.BeginInvoke(New System.Windows.Forms.MethodInvoker(AddressOf InitAnalogOutputCalibrationControlsDelegate))

    End Sub

    ''' <summary>
    ''' Cancelling the event keeps the old value. A new low level equal to the high level is
    ''' accepted, since only a strictly greater value is rejected.
    ''' </summary>
    Private Sub EditDoubleLogicLowLevel_ValueBeforeChange(ByVal sender As Object, ByVal e As Iocomp.Classes.ValueDoubleEventArgs) Handles EditDoubleLogicLowLevel.ValueBeforeChange
        If (m_blnIgnoreChanges = False) Then
            Try
                If (e.ValueNew > EditDoubleLogicHighLevel.Value.AsDouble) Then
                    e.Cancel = True
                    MsgBox("Low level must be less than high level", MsgBoxStyle.OkOnly Or MsgBoxStyle.Information, "Value Error")
                End If

            Catch ex As Exception
                MsgBox("Invalid Value", MsgBoxStyle.OkOnly Or MsgBoxStyle.Information, "Value Error")
            End Try

        End If

    End Sub

    ''' <summary>
    ''' Counterpart of the low-level check: a high level below the low level is cancelled, and an
    ''' equal value is accepted.
    ''' </summary>
    Private Sub EditDoubleLogicHighLevel_ValueBeforeChange(ByVal sender As Object, ByVal e As Iocomp.Classes.ValueDoubleEventArgs) Handles EditDoubleLogicHighLevel.ValueBeforeChange
        If (m_blnIgnoreChanges = False) Then
            Try
                If (e.ValueNew < EditDoubleLogicLowLevel.Value.AsDouble) Then
                    e.Cancel = True
                    MsgBox("High level must be greater than low level", MsgBoxStyle.OkOnly Or MsgBoxStyle.Information, "Value Error")
                End If

            Catch ex As Exception
                MsgBox("Invalid Value", MsgBoxStyle.OkOnly Or MsgBoxStyle.Information, "Value Error")
            End Try

        End If
    End Sub


    ''' <summary>
    ''' Validated fires when focus leaves the combo box, not on each selection. The matching
    ''' parameter set is loaded, the controls are redrawn for the mode, and the change is marked so
    ''' the next return to page 0 offers to save.
    ''' </summary>
    Private Sub ModeComboBoxMeterMode_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles ModeComboBoxMeterMode.Validated
        If (m_blnIgnoreChanges = False) Then

            If (ModeComboBoxMeterMode.Value.AsInteger = GlobalSharedEnums.METER_MODE.TACH_SPEED) Then
                GetTachModeParameters()
            Else
                GetCounterModeParameters()
            End If

            DisplayControls()
            m_blnSetpointChanged = True
        End If
    End Sub

    Private Sub EditDoubleDigOutputSetpoint1_ValueBeforeChange(ByVal sender As Object, ByVal e As Iocomp.Classes.ValueDoubleEventArgs) Handles EditDoubleDigOutputSetpoint1.ValueBeforeChange
        Dim dblExponent As Double

        If (m_blnIgnoreChanges = False) Then
            Try
                ' Equal setpoints are allowed; only a left setpoint strictly greater than the
                ' right one is cancelled, and Exit Sub skips the exponent check.
                If (e.ValueNew > EditDoubleDigOutputSetpoint2.Value.AsDouble) Then
                    e.Cancel = True
                    MsgBox("Left setpoint must be less than right setpoint", MsgBoxStyle.OkOnly Or MsgBoxStyle.Information, "Value Error")
                    Exit Sub
                Else
                    ' The base-10 exponent is taken from the magnitude, e.g. 1.5E10 gives Log10 ≈
                    ' 10.18, floor 10, rejected; 2.5E-10 gives ≈ −9.6, floor −10, also rejected;
                    ' 1E9 gives exactly 9 and passes. Zero yields negative infinity here, which
                    ' Math.Floor passes through without an exception.
                    dblExponent = Math.Floor(System.Math.Log10(System.Math.Abs(e.ValueNew)))

                    ' Log10(0) is negative infinity, so zero is excluded first.
                    If (e.ValueNew <> 0) AndAlso (Math.Abs(dblExponent) > 9) Then
                        MsgBox("Exponent must be less than 10", MsgBoxStyle.OkOnly Or MsgBoxStyle.Information, "Value Error")
                        e.Cancel = True
                        ' Focus is returned to the field so the user can correct the value at
                        ' once.
                        EditDoubleDigOutputSetpoint1.Focus()
                    End If
                End If

            Catch ex As Exception
                MsgBox("Invalid Value", MsgBoxStyle.OkOnly Or MsgBoxStyle.Information, "Value Error")
            End Try
        End If

    End Sub

End Class
