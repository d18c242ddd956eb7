' Event handlers for FormMain's setup, calibration, plotting and logging controls, plus the
' routine that turns the latest device readings into on-screen values and a comma-separated log
' row. Most handlers first test m_blnIgnoreChanges and, when it is False, set a shared flag such
' as m_blnSetpointChanged, m_blnVerifyModeChanged or m_blnAlarmHoldOffChanged; nothing in this
' file clears those flags. ValueBeforeChange handlers check a proposed number or string and can
' cancel the edit before the control takes it, while Validated and ValueChanged handlers react
' once a value is in place. UpdateMainScreen reads intStatusBits, dblInputA, dblInputB,
' dblEquation and the setup structures without changing them, updates displays, LEDs and open plot
' windows, and hands the row to DataLogging only while logging is checked. Plot windows are
' created and released by their checkboxes, and UpdateMainScreen calls them only while those boxes
' are checked.
Option Strict On
Imports System.IO.Ports
Imports Microsoft.VisualBasic.FileIO
Imports Iocomp

Imports HostInterface.GlobalConstants
Imports HostInterface.GlobalDeclarations
Imports HostInterface.TachComm


Partial Public Class FormMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Checks a proposed right setpoint before the control takes it. It is rejected if below the
    ''' left setpoint or if its decimal exponent has a magnitude above 9. Because the test is
    ''' strict, equal values pass: with the left setpoint at 10, entering 5 is cancelled and
    ''' entering 10 is kept.
    ''' </summary>
    Private Sub EditDoubleDigOutputSetpoint2_ValueBeforeChange(ByVal sender As System.Object, ByVal e As Iocomp.Classes.ValueDoubleEventArgs) Handles EditDoubleDigOutputSetpoint2.ValueBeforeChange
        If m_blnIgnoreChanges = False Then
            ' The comparison and the exponent test sit inside one Try, so an exception from
            ' reading either control's value ends in the message in the Catch.
            Try
                ' The comparison uses the value the left control holds right now, so the result
                ' depends on Setpoint1 already being set.
                If (e.ValueNew < EditDoubleDigOutputSetpoint1.Value.AsDouble) Then
                    e.Cancel = True
                    MsgBox("Right setpoint must be greater than left setpoint", MsgBoxStyle.Information Or MsgBoxStyle.OkOnly, "Value Error") 'cancel the event
                Else
                    ' The exponent is floor(log10(|x|)). 1.5E10 gives 10.17, floor 10, rejected;
                    ' 2.5E-10 gives -9.6, floor -10, rejected; 1E-9 gives exactly -9 and passes;
                    ' 999999999 gives 8.99, floor 8, and passes.
                    Dim dblExponent As Double = Math.Floor(Math.Log10(Math.Abs(e.ValueNew)))
                    ' For zero, Log10 returns negative infinity, which would exceed 9 in
                    ' magnitude, so the ValueNew <> 0 test lets zero through.
                    If (e.ValueNew <> 0) AndAlso (Math.Abs(dblExponent) > 9) Then
                        MsgBox("Exponent must be less than 10", MsgBoxStyle.Information Or MsgBoxStyle.OkOnly, "Value Error") 'cancel the event
                        e.Cancel = True
                        ' Focus is put back on this control after the message and the cancel.
                        EditDoubleDigOutputSetpoint2.Focus()
                    End If
                End If
            Catch ex As Exception
                MsgBox("Invalid Value", MsgBoxStyle.Information Or MsgBoxStyle.OkOnly, "Value Error")
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Same checks as the right setpoint, mirrored: the new minimum may equal but not exceed the
    ''' current maximum. With the maximum at 20, entering 25 is cancelled and entering 20 is kept.
    ''' </summary>
    Private Sub EditDoubleAnalogOutputMinValue_ValueBeforeChange(ByVal sender As System.Object, ByVal e As Iocomp.Classes.ValueDoubleEventArgs) Handles EditDoubleAnalogOutputMinValue.ValueBeforeChange
        If m_blnIgnoreChanges = False Then
            Try
                If (e.ValueNew > EditDoubleAnalogOutputMaxValue.Value.AsDouble) Then
                    e.Cancel = True
                    MsgBox("Min. Value must be less than max. value", MsgBoxStyle.Information Or MsgBoxStyle.OkOnly, "Value Error") 'cancel the event
                Else
                    Dim dblExponent As Double = Math.Floor(Math.Log10(Math.Abs(e.ValueNew)))
                    If (e.ValueNew <> 0) AndAlso (Math.Abs(dblExponent) > 9) Then
                        MsgBox("Exponent must be less than 10", MsgBoxStyle.Information Or MsgBoxStyle.OkOnly, "Value Error") 'cancel the event
                        e.Cancel = True
                        EditDoubleAnalogOutputMinValue.Focus()
                    End If
                End If
            Catch ex As Exception
                MsgBox("Invalid Value", MsgBoxStyle.Information Or MsgBoxStyle.OkOnly, "Value Error")
            End Try
        End If

    End Sub
    ''' <summary>
    ''' Mirror of the minimum check: the new maximum may equal but not fall below the current
    ''' minimum, and the same exponent limit of magnitude 9 applies, with zero exempt.
    ''' </summary>
    Private Sub EditDoubleAnalogOutputMaxValue_ValueBeforeChange(ByVal sender As System.Object, ByVal e As Iocomp.Classes.ValueDoubleEventArgs) Handles EditDoubleAnalogOutputMaxValue.ValueBeforeChange
        If m_blnIgnoreChanges = False Then
            Try
                If (e.ValueNew < EditDoubleAnalogOutputMinValue.Value.AsDouble) Then
                    e.Cancel = True
                    MsgBox("Max. Value must be greater than min. value", MsgBoxStyle.Information Or MsgBoxStyle.OkOnly, "Value Error") 'cancel the event
                Else
                    ' This exponent test is written out identically in all three ValueBeforeChange
                    ' handlers above, so a change to the limit has to be made in each of them.
                    Dim dblExponent As Double = Math.Floor(Math.Log10(Math.Abs(e.ValueNew)))
                    If (e.ValueNew <> 0) AndAlso (Math.Abs(dblExponent) > 9) Then
                        MsgBox("Exponent must be less than 10", MsgBoxStyle.Information Or MsgBoxStyle.OkOnly, "Value Error") 'cancel the event
                        e.Cancel = True
                        EditDoubleAnalogOutputMaxValue.Focus()
                    End If
                End If
            Catch ex As Exception
                MsgBox("Invalid Value", MsgBoxStyle.Information Or MsgBoxStyle.OkOnly, "Value Error")
            End Try
        End If

    End Sub
    ''' <summary>
    ''' Like the other Validated handlers here, this one only sets m_blnSetpointChanged, and only
    ''' when m_blnIgnoreChanges is False.
    ''' </summary>
    Private Sub ModeComboBoxEquation_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ModeComboBoxEquation.Validated
        If m_blnIgnoreChanges = False Then
            m_blnSetpointChanged = True
        End If
    End Sub
    ''' <summary>
    ''' DisplayControls runs on every units change, including ones made while m_blnIgnoreChanges is
    ''' True; only the change flag is gated.
    ''' </summary>
    Private Sub EditStringEquationUnits_ValueChanged(ByVal sender As System.Object, ByVal e As Iocomp.Classes.ValueStringEventArgs) Handles EditStringEquationUnits.ValueChanged
        DisplayControls()
        If m_blnIgnoreChanges = False Then
            m_blnSetpointChanged = True
        End If
    End Sub
    Private Sub EditDoubleLogicLowLevel_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditDoubleLogicLowLevel.Validated
        If m_blnIgnoreChanges = False Then
            m_blnSetpointChanged = True
        End If
    End Sub

    Private Sub EditDoubleLogicHighLevel_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditDoubleLogicHighLevel.Validated
        If m_blnIgnoreChanges = False Then
            m_blnSetpointChanged = True
        End If
    End Sub
    Private Sub ModeComboBoxAveraging_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ModeComboBoxAveraging.Validated
        If m_blnIgnoreChanges = False Then
            m_blnSetpointChanged = True
        End If
    End Sub
    Private Sub EditDoubleAvgPeriod_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditDoubleAvgPeriod.Validated
        If m_blnIgnoreChanges = False Then
            m_blnSetpointChanged = True
        End If
    End Sub
    ''' <summary>
    ''' The input A min/max labels are refreshed before the flag test, so they follow the selected
    ''' type even when the change itself is ignored.
    ''' </summary>
    Private Sub ModeComboBoxInputAType_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ModeComboBoxInputAType.Validated
        SetInputAMinMaxLabels()
        If m_blnIgnoreChanges = False Then
            m_blnSetpointChanged = True
        End If
    End Sub
    Private Sub EditDoubleAMinFrequency_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditDoubleAMinFrequency.Validated
        If m_blnIgnoreChanges = False Then
            m_blnSetpointChanged = True
        End If
    End Sub
    Private Sub EditDoubleANormalization_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditDoubleANormalization.Validated
        If m_blnIgnoreChanges = False Then
            m_blnSetpointChanged = True
        End If
    End Sub

    Private Sub EditStringAUnits_ValueChanged(ByVal sender As System.Object, ByVal e As Iocomp.Classes.ValueStringEventArgs) Handles EditStringAUnits.ValueChanged
        DisplayControls()
        If m_blnIgnoreChanges = False Then
            m_blnSetpointChanged = True
        End If
    End Sub
    Private Sub ModeComboBoxInputBType_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ModeComboBoxInputBType.Validated
        If m_blnIgnoreChanges = False Then
            m_blnSetpointChanged = True
        End If
        ' Here the label refresh comes after the flag test, but it still runs whether or not
        ' changes are ignored.
        SetInputBMinMaxLabels()
    End Sub
    Private Sub EditDoubleBMinFrequency_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditDoubleBMinFrequency.Validated
        If m_blnIgnoreChanges = False Then
            m_blnSetpointChanged = True
        End If
    End Sub
    Private Sub EditDoubleBNormalization_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditDoubleBNormalization.Validated
        If m_blnIgnoreChanges = False Then
            m_blnSetpointChanged = True
        End If
    End Sub

    Private Sub EditStringBUnits_ValueChanged(ByVal sender As System.Object, ByVal e As Iocomp.Classes.ValueStringEventArgs) Handles EditStringBUnits.ValueChanged
        DisplayControls()

        If m_blnIgnoreChanges = False Then
            m_blnSetpointChanged = True
        End If
    End Sub
    ''' <summary>
    ''' DisplayControls and the page refresh run regardless of m_blnIgnoreChanges, so the
    ''' digital-output page layout follows the selected source however it was set.
    ''' </summary>
    Private Sub ModeComboBoxDigOutputSource_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ModeComboBoxDigOutputSource.Validated
        DisplayControls()


        TabPageDigOutputSetup.Refresh() 'need to do this to fix panel display problem

        If m_blnIgnoreChanges = False Then
            m_blnSetpointChanged = True
        End If
    End Sub
    Private Sub ModeComboBoxDigOutputLatchMode_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ModeComboBoxDigOutputLatchMode.Validated
        If m_blnIgnoreChanges = False Then
            m_blnSetpointChanged = True
        End If
    End Sub
    ''' <summary>
    ''' One handler serves both the turn-on and the turn-off delay edits through its Handles clause.
    ''' </summary>
    Private Sub EditDoubleDigOutputDelayTime_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditDoubleDigOutputTurnOnDelayTime.Validated, EditDoubleDigOutputTurnOffDelayTime.Validated
        If m_blnIgnoreChanges = False Then
            m_blnSetpointChanged = True
        End If

    End Sub

    Private Sub ModeComboBoxDigOutputSwitching_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ModeComboBoxDigOutputSwitching.Validated
        If m_blnIgnoreChanges = False Then
            m_blnSetpointChanged = True
        End If
    End Sub
    Private Sub EditDoubleDigOutputSetpoint1_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditDoubleDigOutputSetpoint1.Validated
        If m_blnIgnoreChanges = False Then
            m_blnSetpointChanged = True
        End If
    End Sub
    Private Sub EditDoubleDigOutputSetpoint2_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditDoubleDigOutputSetpoint2.Validated
        If m_blnIgnoreChanges = False Then
            m_blnSetpointChanged = True
        End If

    End Sub
    ''' <summary>
    ''' Source 0 hides the range selector and the min/max fields with their labels; any other source
    ''' shows them.
    ''' </summary>
    Private Sub ModeComboBoxAnalogOutputSource_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ModeComboBoxAnalogOutputSource.Validated
        Dim blnVisible As Boolean

        If m_blnIgnoreChanges = False Then
            m_blnSetpointChanged = True
        End If


        ' Visibility is decided outside the m_blnIgnoreChanges test, so it follows the combo box
        ' value however it was set; every nonzero value counts as visible.
        If ModeComboBoxAnalogOutputSource.Value.AsInteger = 0 Then
            blnVisible = False
        Else
            blnVisible = True
        End If
        lblAnalogOutputRange.Visible = blnVisible
        ModeComboBoxAnalogOutputRange.Visible = blnVisible
        lblAnalogOutputMinValue.Visible = blnVisible
        EditDoubleAnalogOutputMinValue.Visible = blnVisible
        lblAnalogOutputMaxValue.Visible = blnVisible
        EditDoubleAnalogOutputMaxValue.Visible = blnVisible

    End Sub
    Private Sub ModeComboBoxAnalogOutputRange_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ModeComboBoxAnalogOutputRange.Validated
        If m_blnIgnoreChanges = False Then
            m_blnSetpointChanged = True
        End If
    End Sub
    Private Sub EditDoubleAnalogOutputMinValue_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditDoubleAnalogOutputMinValue.Validated
        If m_blnIgnoreChanges = False Then
            m_blnSetpointChanged = True
        End If

    End Sub
    Private Sub EditDoubleAnalogOutputMaxValue_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditDoubleAnalogOutputMaxValue.Validated
        If m_blnIgnoreChanges = False Then
            m_blnSetpointChanged = True
        End If

    End Sub
    ''' <summary>
    ''' The reset buttons only raise request flags and do not check m_blnIgnoreChanges; nothing in
    ''' this file clears these flags.
    ''' </summary>
    Private Sub btnAlarmReset_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAlarmReset.Click
        m_blnAlarmReset = True
    End Sub
    Private Sub btnResetCtrA_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnResetCtrA.Click
        m_blnAlarmResetA = True
    End Sub

    Private Sub btnResetCtrB_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnResetCtrB.Click
        m_blnAlarmResetB = True
    End Sub

    ''' <summary>
    ''' Not gated by m_blnIgnoreChanges: every validation records that the hold-off changed and
    ''' stores the chosen setting, where only SWITCH_ON counts as on and every other value as off.
    ''' </summary>
    Private Sub ModeComboBoxAlarmHoldOff_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ModeComboBoxAlarmHoldOff.Validated

        m_blnAlarmHoldOffChanged = True

        If (ModeComboBoxAlarmHoldOff.Value.AsInteger = GlobalSharedEnums.SWITCH_OFF_ON.SWITCH_ON) Then
            m_blnAlarmHoldOffSetting = True
        Else
            m_blnAlarmHoldOffSetting = False
        End If

    End Sub
    ''' <summary>
    ''' The new code is copied into m_strSystemSecurityCode and counted as a setpoint change only
    ''' when m_blnIgnoreChanges is False.
    ''' </summary>
    Private Sub EditStringNewSecurityCode_ValueChanged(ByVal sender As System.Object, ByVal e As Iocomp.Classes.ValueStringEventArgs) Handles EditStringNewSecurityCode.ValueChanged

        If m_blnIgnoreChanges = False Then
            m_strSystemSecurityCode = EditStringNewSecurityCode.Value.AsString

            m_blnSetpointChanged = True
        End If
    End Sub
    ''' <summary>
    ''' Every character must lie between '1' and '4'. "1243" passes; "1250" is rejected at '5' and
    ''' the edit is cancelled; an empty string passes because the loop has nothing to check.
    ''' </summary>
    Private Sub EditStringNewSecurityCode_ValueBeforeChange(ByVal sender As System.Object, ByVal e As Iocomp.Classes.ValueStringEventArgs) Handles EditStringNewSecurityCode.ValueBeforeChange

        If m_blnIgnoreChanges = False Then
            'dig for '0' characters
            Dim CharArray() As Char = e.ValueNew.ToCharArray
            Dim intIndex As Integer
            For intIndex = 0 To CharArray.Length - 1
                ' Char comparison here is by code value, so '0', '5' through '9', letters and
                ' spaces all fall outside the range.
                If (CharArray(intIndex) < "1"c Or CharArray(intIndex) > "4"c) Then
                    MsgBox("Security code must digits 1..4", MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, "Invalid Value")
                    e.Cancel = True
                    EditStringNewSecurityCode.Focus()
                    ' Leaving after the first bad character means only one message is shown per
                    ' rejected edit.
                    Exit Sub
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Every accepted change to the lock setting writes the configuration file at once. Selecting 0
    ''' while the display status is IDLE moves it to UNLOCK_REQUEST; from any other status the
    ''' setting is saved but the status is left as it is.
    ''' </summary>
    Private Sub ModeComboBoxKeyboardLock_ValueChanged(ByVal sender As Object, ByVal e As Classes.ValueDoubleEventArgs) Handles ModeComboBoxKeyboardLock.ValueChanged

        If (m_blnIgnoreChanges = False) Then

            WriteCfg(CFG_FILENAME)

            If ((ModeComboBoxKeyboardLock.Value.AsInteger = 0) AndAlso (m_enmDisplayStatus = DISPLAY_STATUS.IDLE)) Then
                m_enmDisplayStatus = DISPLAY_STATUS.UNLOCK_REQUEST
            End If
        End If
    End Sub
    ''' <summary>
    ''' The verify setup is gathered from the controls before the change is flagged; both verify
    ''' inputs share this sequence.
    ''' </summary>
    Private Sub EditDoubleVerifyInputA_ValueChanged(ByVal sender As System.Object, ByVal e As Iocomp.Classes.ValueDoubleEventArgs) Handles EditDoubleVerifyInputA.ValueChanged
        If m_blnIgnoreChanges = False Then
            GetVerifyModeSetupFromControls()
            m_blnSetpointChanged = True
        End If

    End Sub
    Private Sub EditDoubleVerifyInputB_ValueChanged(ByVal sender As System.Object, ByVal e As Iocomp.Classes.ValueDoubleEventArgs) Handles EditDoubleVerifyInputB.ValueChanged
        If m_blnIgnoreChanges = False Then
            GetVerifyModeSetupFromControls()
            m_blnSetpointChanged = True
        End If

    End Sub
    ''' <summary>
    ''' The verify and diagnostics switches set their own request flags; the mode flags
    ''' m_blnVerifyMode and m_blnDiagnosticsMode are instead set from the status bits in
    ''' UpdateMainScreen.
    ''' </summary>
    Private Sub SwitchPanelVerifyMode_ValueChanged(ByVal sender As System.Object, ByVal e As Iocomp.Classes.ValueIntegerEventArgs) Handles SwitchPanelVerifyMode.ValueChanged
        If m_blnIgnoreChanges = False Then
            m_blnVerifyModeChanged = True
        End If
    End Sub
    Private Sub SwitchPanelDiagnosticsMode_ValueChanged(ByVal sender As System.Object, ByVal e As Iocomp.Classes.ValueIntegerEventArgs) Handles SwitchPanelDiagnosticsMode.ValueChanged
        If m_blnIgnoreChanges = False Then
            m_blnDiagnosticsModeChanged = True
        End If
    End Sub
    ''' <summary>
    ''' The LED caption mirrors its state; the four LED handlers differ only in the control they
    ''' update.
    ''' </summary>
    Private Sub SwitchLedDig1_ValueChanged(ByVal sender As System.Object, ByVal e As Iocomp.Classes.ValueBooleanEventArgs) Handles SwitchLedDig1.ValueChanged
        If SwitchLedDig1.Value.AsBoolean = False Then
            SwitchLedDig1.Text = "OFF"
        Else
            SwitchLedDig1.Text = "ON"
        End If
    End Sub
    Private Sub SwitchLedDig2_ValueChanged(ByVal sender As System.Object, ByVal e As Iocomp.Classes.ValueBooleanEventArgs) Handles SwitchLedDig2.ValueChanged
        If SwitchLedDig2.Value.AsBoolean = False Then
            SwitchLedDig2.Text = "OFF"
        Else
            SwitchLedDig2.Text = "ON"
        End If
    End Sub
    Private Sub SwitchLedRelay1_ValueChanged(ByVal sender As System.Object, ByVal e As Iocomp.Classes.ValueBooleanEventArgs) Handles SwitchLedRelay1.ValueChanged
        If SwitchLedRelay1.Value.AsBoolean = False Then
            SwitchLedRelay1.Text = "OFF"
        Else
            SwitchLedRelay1.Text = "ON"
        End If
    End Sub
    Private Sub SwitchLedRelay2_ValueChanged(ByVal sender As System.Object, ByVal e As Iocomp.Classes.ValueBooleanEventArgs) Handles SwitchLedRelay2.ValueChanged
        If SwitchLedRelay2.Value.AsBoolean = False Then
            SwitchLedRelay2.Text = "OFF"
        Else
            SwitchLedRelay2.Text = "ON"
        End If
    End Sub
    ''' <summary>
    ''' One button both starts and stops calibration. Starting needs a Yes to the prompt because it
    ''' clears the current calibration; answering No leaves everything as it is. While calibration
    ''' is in progress, a click stops it with True passed to StopAnalogOutputCalibration.
    ''' </summary>
    Private Sub btnStart_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnStart.Click

        If (AnalogOutputCalibration.blnAnalogOutputCalibrationInProgress = False) Then
            If (DialogResult.Yes = MessageBox.Show("This will clear current calibration", "Are You Sure?", MessageBoxButtons.YesNo, MessageBoxIcon.Question)) Then
                AnalogOutputCalibration.StartAnalogOutputCalibration()
            End If
        Else
            AnalogOutputCalibration.StopAnalogOutputCalibration(True)
        End If
    End Sub

    ''' <summary>
    ''' Each of the eight calibration value edits advances the calibration by one state through
    ''' NextAnalogOutputCalState, whichever edit changed; these handlers do not check which step is
    ''' expected.
    ''' </summary>
    Private Sub EditDoubleUncalibratedPosMax_ValueChanged(ByVal sender As System.Object, ByVal e As Iocomp.Classes.ValueDoubleEventArgs) Handles EditDoubleUncalibratedPosMax.ValueChanged
        If m_blnIgnoreChanges = False Then
            AnalogOutputCalibration.NextAnalogOutputCalState()
        End If
    End Sub
    Private Sub EditDoubleUncalibratedPosMin_ValueChanged(ByVal sender As System.Object, ByVal e As Iocomp.Classes.ValueDoubleEventArgs) Handles EditDoubleUncalibratedPosMin.ValueChanged
        If m_blnIgnoreChanges = False Then
            AnalogOutputCalibration.NextAnalogOutputCalState()
        End If
    End Sub

    Private Sub EditDoubleUncalibratedNegMin_ValueChanged(ByVal sender As System.Object, ByVal e As Iocomp.Classes.ValueDoubleEventArgs) Handles EditDoubleUncalibratedNegMin.ValueChanged
        If m_blnIgnoreChanges = False Then
            AnalogOutputCalibration.NextAnalogOutputCalState()
        End If
    End Sub
    Private Sub EditDoubleUncalibratedNegMax_ValueChanged(ByVal sender As System.Object, ByVal e As Iocomp.Classes.ValueDoubleEventArgs) Handles EditDoubleUncalibratedNegMax.ValueChanged
        If m_blnIgnoreChanges = False Then
            AnalogOutputCalibration.NextAnalogOutputCalState()
        End If
    End Sub

    Private Sub EditDoubleCalibratedPosMax_ValueChanged(ByVal sender As System.Object, ByVal e As Iocomp.Classes.ValueDoubleEventArgs) Handles EditDoubleCalibratedPosMax.ValueChanged
        If m_blnIgnoreChanges = False Then
            AnalogOutputCalibration.NextAnalogOutputCalState()
        End If
    End Sub
    Private Sub EditDoubleCalibratedPosMin_ValueChanged(ByVal sender As System.Object, ByVal e As Iocomp.Classes.ValueDoubleEventArgs) Handles EditDoubleCalibratedPosMin.ValueChanged
        If m_blnIgnoreChanges = False Then
            AnalogOutputCalibration.NextAnalogOutputCalState()
        End If
    End Sub
    Private Sub EditDoubleCalibratedNegMin_ValueChanged(ByVal sender As System.Object, ByVal e As Iocomp.Classes.ValueDoubleEventArgs) Handles EditDoubleCalibratedNegMin.ValueChanged
        If m_blnIgnoreChanges = False Then
            AnalogOutputCalibration.NextAnalogOutputCalState()
        End If
    End Sub
    Private Sub EditDoubleCalibratedNegMax_ValueChanged(ByVal sender As System.Object, ByVal e As Iocomp.Classes.ValueDoubleEventArgs) Handles EditDoubleCalibratedNegMax.ValueChanged
        If m_blnIgnoreChanges = False Then
            AnalogOutputCalibration.NextAnalogOutputCalState()
        End If
    End Sub
    ''' <summary>
    ''' A form shown with ShowDialog is not disposed when it closes, so it is disposed here once the
    ''' dialog returns.
    ''' </summary>
    Private Sub MenuProgramCommPort_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuProgramCommPort.Click
        Dim frmComPort As New FormSelectComPort

        frmComPort.ShowDialog(Me)
        frmComPort.Dispose()
    End Sub
    ''' <summary>
    ''' Checking creates a fresh plot window each time; unchecking closes and disposes it and clears
    ''' m_frmPlotA. UpdateMainScreen calls m_frmPlotA only while the box is checked, which relies on
    ''' this pairing.
    ''' </summary>
    Private Sub chkPlotInputA_CheckStateChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkPlotInputA.CheckStateChanged
        If chkPlotInputA.Checked = True Then
            m_frmPlotA = New FormPlotInputA
            m_frmPlotA.Show()
        Else
            m_frmPlotA.Close()
            m_frmPlotA.Dispose()
            m_frmPlotA = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Same lifecycle as input A's plot window, for m_frmPlotB.
    ''' </summary>
    Private Sub chkPlotInputB_CheckStateChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkPlotInputB.CheckStateChanged
        If chkPlotInputB.Checked = True Then
            m_frmPlotB = New FormPlotInputB
            m_frmPlotB.Show()
        Else
            m_frmPlotB.Close()
            m_frmPlotB.Dispose()
            m_frmPlotB = Nothing
        End If
    End Sub
    ''' <summary>
    ''' Same lifecycle for the equation plot window held in m_frmPlotEquation.
    ''' </summary>
    Private Sub chkPlotEquation_CheckStateChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkPlotEquation.CheckStateChanged
        If chkPlotEquation.Checked = True Then
            m_frmPlotEquation = New FormPlotEquation
            m_frmPlotEquation.Show()
        Else
            m_frmPlotEquation.Close()
            m_frmPlotEquation.Dispose()
            m_frmPlotEquation = Nothing
        End If
    End Sub
    ''' <summary>
    ''' Only the checked state calls StartDataLogging; unchecking calls nothing here, and
    ''' UpdateMainScreen stops sending rows while the box is clear.
    ''' </summary>
    Private Sub chkDataLogging_CheckStateChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkDataLogging.CheckStateChanged
        If chkDataLogging.Checked Then
            DataLogging.StartDataLogging()
        End If
    End Sub
    ''' <summary>
    ''' Renders one set of readings: input A, input B, the equation, the alarm LED and four output
    ''' LEDs, then copies the verify, diagnostics and hold-off status bits into form flags. It also
    ''' builds a log row of eight fields, each followed by a comma, in the order A, B, equation,
    ''' alarm, dig 1, dig 2, relay 1, relay 2; the row reaches DataLogging only when chkDataLogging
    ''' is checked.
    ''' </summary>
    Private Sub UpdateMainScreen()
        Dim strDataLogString As String = String.Empty
        ' This value is passed with every point sent to the plot windows below, for A, B and the
        ' equation alike.
        Dim blnInputOutOfLimits As Boolean = False

        ' In diagnostics mode the output bits are not treated as out of limits. Otherwise any
        ' of them marks the plotted points as out of limits.
        If ((intStatusBits And DIAGNOSTICS_MODE_STATUS) <> 0) Then
            blnInputOutOfLimits = False 'overrange is takencare off elsewhere
        Else
            If ((intStatusBits And ALARM_STATUS) <> 0) Then 'under range states
                blnInputOutOfLimits = True
            Else
                blnInputOutOfLimits = False
            End If
        End If

        ' Input A open or a reading at or below the A minimum frequency shows and logs a level
        ' word instead of a number. Input type 0 gives "HIGH" and any other type gives "LOW".
        If (((intStatusBits And INPUTA_OPEN_STATUS) <> 0) Or (Math.Abs(dblInputA) <= stDigitalInputSetup.sngAMinFrequency)) Then 'if STOP set (control is white) or selected digital input is OFF
            ' Each input A branch sets both the number and the text display, so exactly one of the
            ' pair is visible after the call.
            DisplayDoubleInputA.Visible = False
            If (stDigitalInputSetup.bytInputAType = PERIOD_INPUT) Then
                DisplayStringInputA.Value.AsString = "HIGH"
                strDataLogString = strDataLogString + "HIGH" + ","
            Else
                DisplayStringInputA.Value.AsString = "LOW"
                strDataLogString = strDataLogString + "LOW" + ","
            End If
            DisplayStringInputA.Visible = True
        Else
            ' Input A overflow shows the opposite word from the STOP case: type 0 gives "LOW". No
            ' plot point is added for either text state.
            If ((intStatusBits And INPUTA_OVERFLOW_STATUS) <> 0) Then 'UNDER A MIN(AIN)
                DisplayDoubleInputA.Visible = False
                If (stDigitalInputSetup.bytInputAType = PERIOD_INPUT) Then
                    DisplayStringInputA.Value.AsString = "LOW"
                    strDataLogString = strDataLogString + "LOW" + ","
                Else
                    DisplayStringInputA.Value.AsString = "HIGH"
                    strDataLogString = strDataLogString + "HIGH" + ","
                End If
                DisplayStringInputA.Visible = True
            Else
                DisplayDoubleInputA.Visible = True
                DisplayStringInputA.Visible = False
                ' The value is stored before the style is reconsidered, so a style switch applies
                ' to this reading's text.
                DisplayDoubleInputA.Value.AsDouble = dblInputA
                ' The style carries over between calls: exponential switches to fixed only when
                ' the value is strictly between MAX_LOW_SCIENTIFIC_NOTATION_DISPLAY and
                ' MIN_SCIENTIFIC_NOTATION_DISPLAY, while fixed switches to exponential below
                ' MIN_FIXED_POINT_DISPLAY or at or above MAX_FIXED_POINT_DISPLAY. The style shown
                ' therefore depends on the previous reading as well as this one.
                If DisplayDoubleInputA.TextFormatting.Style = Types.TextFormatDoubleStyle.Exponential Then
                    If ((Math.Abs(dblInputA) > MAX_LOW_SCIENTIFIC_NOTATION_DISPLAY) And (Math.Abs(dblInputA) < MIN_SCIENTIFIC_NOTATION_DISPLAY)) Then
                        DisplayDoubleInputA.TextFormatting.Style = Types.TextFormatDoubleStyle.Fixed
                    End If
                Else
                    If ((Math.Abs(dblInputA) < MIN_FIXED_POINT_DISPLAY) Or (Math.Abs(dblInputA) >= MAX_FIXED_POINT_DISPLAY)) Then
                        DisplayDoubleInputA.TextFormatting.Style = Types.TextFormatDoubleStyle.Exponential
                    End If
                End If

                ' The log follows the display's style: "{0:E}" writes 12345.6 as 1.234560E+004,
                ' and "{0:F3}" writes it as 12345.600.
                If DisplayDoubleInputA.TextFormatting.Style = Types.TextFormatDoubleStyle.Exponential Then
                    strDataLogString = strDataLogString + String.Format("{0:E}", dblInputA) + ","
                Else
                    strDataLogString = strDataLogString + String.Format("{0:F3}", dblInputA) + ","
                End If

                ' The plot window exists only while its box is checked, so this test also guards
                ' the call on m_frmPlotA.
                If chkPlotInputA.Checked Then
                    m_frmPlotA.UpdatePlotInputA(dblInputA, blnInputOutOfLimits)
                End If

            End If
        End If

        ' With bytDirection nonzero, the input B display is left as it was and an empty field is
        ' logged in place of a B value.
        If (stDigitalInputSetup.bytDirection <> 0) Then
            ' Appending only a comma keeps B's column in the row, so the equation and LED fields
            ' do not shift.
            strDataLogString = strDataLogString + ","
        Else
            ' Same rules as input A, using the input B bits and minimum frequency.
            If (((intStatusBits And INPUTB_OPEN_STATUS) <> 0) Or (Math.Abs(dblInputB) <= stDigitalInputSetup.sngBMinFrequency)) Then 'if STOP set (control is white) or selected digital input is OFF
                DisplayDoubleInputB.Visible = False
                If (stDigitalInputSetup.bytInputBType = PERIOD_INPUT) Then
                    DisplayStringInputB.Value.AsString = "HIGH"
                    strDataLogString = strDataLogString + "HIGH" + ","
                Else
                    DisplayStringInputB.Value.AsString = "LOW"
                    strDataLogString = strDataLogString + "LOW" + ","
                End If
                DisplayStringInputB.Visible = True
            Else
                ' Input B overflow is the counterpart of input A overflow, with the same inverted
                ' words.
                If ((intStatusBits And INPUTB_OVERFLOW_STATUS) <> 0) Then 'UNDER B MIN(BIN)
                    DisplayDoubleInputB.Visible = False
                    If (stDigitalInputSetup.bytInputBType = PERIOD_INPUT) Then
                        DisplayStringInputB.Value.AsString = "LOW"
                        strDataLogString = strDataLogString + "LOW" + ","
                    Else
                        DisplayStringInputB.Value.AsString = "HIGH"
                        strDataLogString = strDataLogString + "HIGH" + ","
                    End If
                    DisplayStringInputB.Visible = True
                Else
                    DisplayDoubleInputB.Visible = True
                    DisplayStringInputB.Visible = False
                    DisplayDoubleInputB.Value.AsDouble = dblInputB
                    ' Input B keeps its own display style, tracked apart from input A's but
                    ' switched by the same limits.
                    If DisplayDoubleInputB.TextFormatting.Style = Types.TextFormatDoubleStyle.Exponential Then
                        If ((Math.Abs(dblInputB) > MAX_LOW_SCIENTIFIC_NOTATION_DISPLAY) And (Math.Abs(dblInputB) < MIN_SCIENTIFIC_NOTATION_DISPLAY)) Then
                            DisplayDoubleInputB.TextFormatting.Style = Types.TextFormatDoubleStyle.Fixed
                        End If
                    Else
                        If ((Math.Abs(dblInputB) < MIN_FIXED_POINT_DISPLAY) Or (Math.Abs(dblInputB) >= MAX_FIXED_POINT_DISPLAY)) Then
                            DisplayDoubleInputB.TextFormatting.Style = Types.TextFormatDoubleStyle.Exponential
                        End If
                    End If


                    If DisplayDoubleInputB.TextFormatting.Style = Types.TextFormatDoubleStyle.Exponential Then
                        strDataLogString = strDataLogString + String.Format("{0:E}", dblInputB) + ","
                    Else
                        strDataLogString = strDataLogString + String.Format("{0:F3}", dblInputB) + ","
                    End If

                    If chkPlotInputB.Checked Then
                        m_frmPlotB.UpdatePlotInputB(dblInputB, blnInputOutOfLimits)
                    End If

                End If
            End If
        End If


        'Update Equation
        If EquationInvalid(stDigitalInputSetup.bytEquation, intStatusBits) Then
            ' EquationInvalid decides from the equation selection and the status bits; when it
            ' returns True the equation shows and logs "-----" and no plot point is added.
            DisplayDoubleEquation.Visible = False
            DisplayStringEquation.Value.AsString = "-----"
            DisplayStringEquation.Visible = True
            strDataLogString = strDataLogString + "-----" + ","
        Else
            DisplayDoubleEquation.Visible = True
            DisplayStringEquation.Visible = False
            DisplayDoubleEquation.Value.AsDouble = dblEquation

            ' Unlike the inputs, the equation's style is recomputed on every call from the
            ' fixed-point limits alone, with no carry-over: below MIN_FIXED_POINT_DISPLAY or at or
            ' above MAX_FIXED_POINT_DISPLAY gives exponential, anything else gives fixed.
            If ((Math.Abs(dblEquation) < MIN_FIXED_POINT_DISPLAY) Or (Math.Abs(dblEquation) >= MAX_FIXED_POINT_DISPLAY)) Then
                DisplayDoubleEquation.TextFormatting.Style = Types.TextFormatDoubleStyle.Exponential
            Else
                DisplayDoubleEquation.TextFormatting.Style = Types.TextFormatDoubleStyle.Fixed
            End If
            If DisplayDoubleEquation.TextFormatting.Style = Types.TextFormatDoubleStyle.Exponential Then
                strDataLogString = strDataLogString + String.Format("{0:E}", dblEquation) + ","
            Else
                strDataLogString = strDataLogString + String.Format("{0:F3}", dblEquation) + ","
            End If

            If chkPlotEquation.Checked Then
                m_frmPlotEquation.UpdatePlotEquation(dblEquation, blnInputOutOfLimits)
            End If
        End If

        ' LED 0 is always off in diagnostics mode. Otherwise it is on when any output bit is set.
        If ((intStatusBits And DIAGNOSTICS_MODE_STATUS) <> 0) Then
            MatrixLedsOutputStatus.Leds(0).Value = False
            strDataLogString = strDataLogString + "OFF" + ","
        Else
            ' The alarm LED's state becomes the fourth field of the log row.
            If ((intStatusBits And ALARM_STATUS) <> 0) Then
                MatrixLedsOutputStatus.Leds(0).Value = True
                strDataLogString = strDataLogString + "ON" + ","
            Else
                MatrixLedsOutputStatus.Leds(0).Value = False
                strDataLogString = strDataLogString + "OFF" + ","
            End If
        End If

        'determine if LEDs 1,2,3,4 are visible or invisible
        If ((stDigitalOutputSetup(0).bytSource = 0) Or (m_enmTachModel = TACH_MODELS.TACHTROL10)) Then 'if source is LOGIC
            MatrixLedsOutputStatus.Leds(1).Visible = False
            strDataLogString = strDataLogString + "OFF" + ","
        Else
            MatrixLedsOutputStatus.Leds(1).Visible = True
            If ((intStatusBits And DIG1_STATUS) <> 0) Then 'active
                MatrixLedsOutputStatus.Leds(1).Value = True
                strDataLogString = strDataLogString + "ON" + ","
            Else
                MatrixLedsOutputStatus.Leds(1).Value = False
                strDataLogString = strDataLogString + "OFF" + ","
            End If

        End If
        If ((stDigitalOutputSetup(1).bytSource = 0) Or (m_enmTachModel = TACH_MODELS.TACHTROL10)) Then 'if source is LOGIC
            MatrixLedsOutputStatus.Leds(2).Visible = False
            strDataLogString = strDataLogString + "OFF" + ","
        Else
            MatrixLedsOutputStatus.Leds(2).Visible = True
            If ((intStatusBits And DIG2_STATUS) <> 0) Then 'active
                MatrixLedsOutputStatus.Leds(2).Value = True
                strDataLogString = strDataLogString + "ON" + ","
            Else
                MatrixLedsOutputStatus.Leds(2).Value = False
                strDataLogString = strDataLogString + "OFF" + ","
            End If

        End If
        ' The relay LEDs use stDigitalOutputSetup entries 2 and 3 and are not affected by the tach
        ' model.
        If (stDigitalOutputSetup(2).bytSource = 0) Then 'if source is LOGIC
            MatrixLedsOutputStatus.Leds(3).Visible = False
            strDataLogString = strDataLogString + "OFF" + ","
        Else
            MatrixLedsOutputStatus.Leds(3).Visible = True
            If ((intStatusBits And RELAY1_STATUS) <> 0) Then 'active
                MatrixLedsOutputStatus.Leds(3).Value = True
                strDataLogString = strDataLogString + "ON" + ","
            Else
                MatrixLedsOutputStatus.Leds(3).Value = False
                strDataLogString = strDataLogString + "OFF" + ","
            End If

        End If
        If (stDigitalOutputSetup(3).bytSource = 0) Then 'if source is LOGIC
            MatrixLedsOutputStatus.Leds(4).Visible = False
            strDataLogString = strDataLogString + "OFF" + ","
        Else
            MatrixLedsOutputStatus.Leds(4).Visible = True
            If ((intStatusBits And RELAY2_STATUS) <> 0) Then 'active
                MatrixLedsOutputStatus.Leds(4).Value = True
                strDataLogString = strDataLogString + "ON" + ","
            Else
                MatrixLedsOutputStatus.Leds(4).Value = False
                strDataLogString = strDataLogString + "OFF" + ","
            End If

        End If

        ' These three flags are rebuilt from intStatusBits on every call, so they follow the
        ' latest status, not the switch requests set by the handlers above.
        If ((intStatusBits And VERIFY_MODE_STATUS) <> 0) Then
            m_blnVerifyMode = True
        Else
            m_blnVerifyMode = False
        End If
        If ((intStatusBits And DIAGNOSTICS_MODE_STATUS) <> 0) Then
            m_blnDiagnosticsMode = True
        Else
            m_blnDiagnosticsMode = False
        End If
        If ((intStatusBits And ALARM_HOLDOFF_STATUS) <> 0) Then
            m_blnAlarmHoldOff = True
        Else
            m_blnAlarmHoldOff = False
        End If

        ' The row is built on every call but is passed on only while the box is checked.
        If chkDataLogging.Checked Then
            DataLogging.UpdateDataLog(strDataLogString)
        End If

    End Sub
    ''' <summary>
    ''' Each plot limit edit rewrites the whole configuration file at CFG_FILENAME at once, unless
    ''' m_blnIgnoreChanges is set; the other five limit handlers below do the same.
    ''' </summary>
    Private Sub EditDoublePlotInputALowLimit_ValueChanged(ByVal sender As System.Object, ByVal e As Iocomp.Classes.ValueDoubleEventArgs) Handles EditDoublePlotInputALowLimit.ValueChanged
        If (m_blnIgnoreChanges = False) Then
            WriteCfg(CFG_FILENAME)
        End If
    End Sub
    Private Sub EditDoublePlotInputAHighLimit_ValueChanged(ByVal sender As System.Object, ByVal e As Iocomp.Classes.ValueDoubleEventArgs) Handles EditDoublePlotInputAHighLimit.ValueChanged
        If (m_blnIgnoreChanges = False) Then
            WriteCfg(CFG_FILENAME)
        End If
    End Sub

    Private Sub EditDoublePlotInputBLowLimit_ValueChanged(ByVal sender As System.Object, ByVal e As Iocomp.Classes.ValueDoubleEventArgs) Handles EditDoublePlotInputBLowLimit.ValueChanged
        If (m_blnIgnoreChanges = False) Then
            WriteCfg(CFG_FILENAME)
        End If
    End Sub
    Private Sub EditDoublePlotInputBHighLimit_ValueChanged(ByVal sender As System.Object, ByVal e As Iocomp.Classes.ValueDoubleEventArgs) Handles EditDoublePlotInputBHighLimit.ValueChanged
        If (m_blnIgnoreChanges = False) Then
            WriteCfg(CFG_FILENAME)
        End If
    End Sub

    Private Sub EditDoublePlotEquationLowLimit_ValueChanged(ByVal sender As System.Object, ByVal e As Iocomp.Classes.ValueDoubleEventArgs) Handles EditDoublePlotEquationLowLimit.ValueChanged
        If (m_blnIgnoreChanges = False) Then
            WriteCfg(CFG_FILENAME)
        End If
    End Sub
    Private Sub EditDoublePlotEquationHighLimit_ValueChanged(ByVal sender As System.Object, ByVal e As Iocomp.Classes.ValueDoubleEventArgs) Handles EditDoublePlotEquationHighLimit.ValueChanged
        If (m_blnIgnoreChanges = False) Then
            WriteCfg(CFG_FILENAME)
        End If
    End Sub
    ''' <summary>
    ''' Returns everything up to and including the last backslash. "C:\data\run.csv" gives
    ''' "C:\data\". A forward slash, as a Mono file dialog gives, counts as a backslash. A name
    ''' with neither gives an empty string. strFilename is not modified.
    ''' </summary>
    Public Function GetPath(ByRef strFilename As String) As String
        Dim strPath As String = String.Empty
        Dim strParts() As String

        ' Split with -1 returns every part. "C:\data\run.csv" splits into "C:", "data" and
        ' "run.csv"; a name ending in a backslash leaves an empty last part, so "C:\data\" gives
        ' back "C:\data\".
        strParts = Split(strFilename.Replace("/", "\"), "\", -1)
        Dim Index As Integer
        For Index = 0 To strParts.Length - 2
            strPath = strPath + strParts(Index) + "\"
        Next
        Return strPath
    End Function

    ''' <summary>
    ''' The dialog opens in m_strDatabaseFiles. Only when ReadDatabase returns True is
    ''' DatabaseComm.bytBinaryDatabase passed to ProcessDatabaseDownload, with 0 as its second
    ''' argument, and setpoints flagged as changed; a cancelled dialog or a False result changes
    ''' nothing in this handler.
    ''' </summary>
    Private Sub MenuProgramDatabaseOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuProgramDatabaseOpen.Click
        OpenFileDialog1.InitialDirectory = m_strDatabaseFiles
        If (OpenFileDialog1.ShowDialog() = DialogResult.OK) Then
            If (DatabaseComm.ReadDatabase(OpenFileDialog1.FileName, DatabaseComm.bytBinaryDatabase) = True) Then
                ProcessDatabaseDownload(DatabaseComm.bytBinaryDatabase, 0)
                m_blnSetpointChanged = True
            End If
        End If
    End Sub


End Class
