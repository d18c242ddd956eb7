''' <summary>
''' Runs a step-by-step calibration of an analog output against readings typed in from an external
''' meter, as a state machine that advances one step per call to NextAnalogOutputCalState. The first
''' four steps set intAnalogOutputCounts to fixed raw counts at the positive and negative ends of
''' the range and collect the meter readings. CalcConstants then fits a slope and offset for each
''' polarity into the public calibration fields and switches TachComm's display status to the upload
''' mode. The last four steps set sngAnalogOutputCurrent to target values and mark each meter
''' reading Pass or Fail with WithinTolerance. StartAnalogOutputCalibration resets the state to IDLE
''' before the first step, and StopAnalogOutputCalibration returns both the state and the display
''' status to idle.
''' </summary>
Module AnalogOutputCalibration

    ''' <summary>
    ''' Steps in the order they run; each Case in NextAnalogOutputCalState sets the next member.
    ''' UPLOADING_CAL_CONSTANTS sits between the reading and verifying halves while TachComm's
    ''' display status is ANALOG_OUTPUT_CAL_UPLOAD.
    ''' </summary>
    Private Enum ANALOG_OUTPUT_CALIBRATION_STATES
        IDLE
        READING_UNCALIBRATED_POS_MAX
        READING_UNCALIBRATED_POS_MIN
        READING_UNCALIBRATED_NEG_MIN
        READING_UNCALIBRATED_NEG_MAX
        UPLOADING_CAL_CONSTANTS
        READING_CALIBRATED_POS_MAX
        READING_CALIBRATED_POS_MIN
        READING_CALIBRATED_NEG_MIN
        READING_CALIBRATED_NEG_MAX
    End Enum

    ''' <summary>
    ''' True from StartAnalogOutputCalibration until StopAnalogOutputCalibration, including when the
    ''' last verification step stops the run itself.
    ''' </summary>
    Public blnAnalogOutputCalibrationInProgress As Boolean = False
    ''' <summary>
    ''' Raw output count chosen by each uncalibrated step, always one of the four *_COUNTS
    ''' constants.
    ''' </summary>
    Public intAnalogOutputCounts As Integer = 0
    ''' <summary>
    ''' Target value chosen by each verification step, always one of the four *_CURRENT constants.
    ''' </summary>
    Public sngAnalogOutputCurrent As Single = 0.0

    ''' <summary>
    ''' Slope 1 and offset 0 are the defaults until CalcConstants overwrites them. CalcConstants
    ''' runs only on the fifth step, so a run stopped earlier leaves these values unchanged.
    ''' </summary>
    Public sngAnalogOutputCalPosSlope As Single = 1.0
    Public sngAnalogOutputCalPosOffset As Single = 0.0
    Public sngAnalogOutputCalNegSlope As Single = 1.0
    Public sngAnalogOutputCalNegOffset As Single = 0.0
    ''' <summary>
    ''' CalcConstants always writes 0 here.
    ''' </summary>
    Public sngAnalogOutputCalBreakpoint As Single = 0.0

    Private m_enmCalState As ANALOG_OUTPUT_CALIBRATION_STATES = ANALOG_OUTPUT_CALIBRATION_STATES.IDLE

    ''' <summary>
    ''' Raw counts for the four uncalibrated steps; the CalcConstants fits map the meter reading at
    ''' each end back to these counts. The negative pair mirrors the positive pair, except that the
    ''' maximum is one count further out.
    ''' </summary>
    Private Const POS_MAX_COUNTS As Integer = 32240
    Private Const POS_MIN_COUNTS As Integer = 327
    Private Const NEG_MIN_COUNTS As Integer = -327
    Private Const NEG_MAX_COUNTS As Integer = -32241

    ''' <summary>
    ''' Targets for the verification steps; each reading has its sign forced to match before it is
    ''' compared with these.
    ''' </summary>
    Private Const POS_MAX_CURRENT As Single = 19.8
    Private Const POS_MIN_CURRENT As Single = 0.2
    Private Const NEG_MIN_CURRENT As Single = -0.2
    Private Const NEG_MAX_CURRENT As Single = -19.8

    ''' <summary>
    ''' Absolute band for a Pass, in the same units as the meter readings.
    ''' </summary>
    Private Const ANALOG_OUTPUT_CAL_TOLERANCE As Double = 0.006

    ''' <summary>
    ''' Reinitialises the form's calibration controls. The ready prompt is shown and START is
    ''' enabled only when the selected model is TACHTROL30; nothing here disables START for other
    ''' models.
    ''' </summary>
    Public Sub InitAnalogOutputCalibration()

        FormMain.m_frmMain.InitAnalogOutputCalibrationControls()
        If FormMain.TACH_MODELS.TACHTROL30 = FormMain.m_enmTachModel Then
            FormMain.m_frmMain.UpdateStatusBar2("Ready - Press START to begin calibration")
            FormMain.m_frmMain.EnableStartButton(True)
        End If

    End Sub

    Public Sub StartAnalogOutputCalibration()

        InitAnalogOutputCalibration()

        ' Start clicked
        FormMain.m_frmMain.SetStartButtonText("&Stop")

        ' Resetting to IDLE before calling NextAnalogOutputCalState makes that call land on the
        ' first reading step, whatever step a previous run stopped at.
        blnAnalogOutputCalibrationInProgress = True
        m_enmCalState = ANALOG_OUTPUT_CALIBRATION_STATES.IDLE
        NextAnalogOutputCalState()
        ' Set after NextAnalogOutputCalState, so intAnalogOutputCounts already holds
        ' POS_MAX_COUNTS when this status is set.
        TachComm.m_enmDisplayStatus = TachComm.DISPLAY_STATUS.MANUAL_ANALOG_OUTPUT_COUNTS

    End Sub

    ''' <summary>
    ''' Passing False skips InitAnalogOutputCalibration, so the form's entries and results stay as
    ''' they are; the final verification step relies on this.
    ''' </summary>
    Public Sub StopAnalogOutputCalibration(ByVal blnZeroControls As Boolean)

        If blnZeroControls = True Then
            InitAnalogOutputCalibration()
        End If

        ' Stop clicked
        FormMain.m_frmMain.SetStartButtonText("&Start")
        blnAnalogOutputCalibrationInProgress = False
        m_enmCalState = ANALOG_OUTPUT_CALIBRATION_STATES.IDLE
        TachComm.m_enmDisplayStatus = TachComm.DISPLAY_STATUS.IDLE

    End Sub

    ''' <summary>
    ''' Each call finishes the current step and prepares the next one. It disables the finished
    ''' entry control, enables the next, sets the count or target, advances m_enmCalState and beeps.
    ''' </summary>
    Public Sub NextAnalogOutputCalState()

        Select Case m_enmCalState

            Case ANALOG_OUTPUT_CALIBRATION_STATES.IDLE
                FormMain.m_frmMain.EnableAnalogOutputCalCtl(FormMain.ANALOG_OUTPUT_CAL_TYPE.UNCALIBRATED_POS_MAX, True)
                FormMain.m_frmMain.UpdateStatusBar2("Measuring uncalibrated positive maximum - enter value from meter and press TAB key")
                intAnalogOutputCounts = POS_MAX_COUNTS
                m_enmCalState = ANALOG_OUTPUT_CALIBRATION_STATES.READING_UNCALIBRATED_POS_MAX
                Beep()

            Case ANALOG_OUTPUT_CALIBRATION_STATES.READING_UNCALIBRATED_POS_MAX
                FormMain.m_frmMain.EnableAnalogOutputCalCtl(FormMain.ANALOG_OUTPUT_CAL_TYPE.UNCALIBRATED_POS_MAX, False)
                FormMain.m_frmMain.EnableAnalogOutputCalCtl(FormMain.ANALOG_OUTPUT_CAL_TYPE.UNCALIBRATED_POS_MIN, True)
                FormMain.m_frmMain.UpdateStatusBar2("Measuring uncalibrated positive minimum - enter value from meter and press TAB key")
                intAnalogOutputCounts = POS_MIN_COUNTS
                m_enmCalState = ANALOG_OUTPUT_CALIBRATION_STATES.READING_UNCALIBRATED_POS_MIN
                Beep()

            Case ANALOG_OUTPUT_CALIBRATION_STATES.READING_UNCALIBRATED_POS_MIN
                FormMain.m_frmMain.EnableAnalogOutputCalCtl(FormMain.ANALOG_OUTPUT_CAL_TYPE.UNCALIBRATED_POS_MIN, False)
                FormMain.m_frmMain.EnableAnalogOutputCalCtl(FormMain.ANALOG_OUTPUT_CAL_TYPE.UNCALIBRATED_NEG_MIN, True)
                FormMain.m_frmMain.UpdateStatusBar2("Measuring uncalibrated negative minimum - enter value from meter and press TAB key")
                intAnalogOutputCounts = NEG_MIN_COUNTS
                m_enmCalState = ANALOG_OUTPUT_CALIBRATION_STATES.READING_UNCALIBRATED_NEG_MIN
                Beep()

            Case ANALOG_OUTPUT_CALIBRATION_STATES.READING_UNCALIBRATED_NEG_MIN
                FormMain.m_frmMain.EnableAnalogOutputCalCtl(FormMain.ANALOG_OUTPUT_CAL_TYPE.UNCALIBRATED_NEG_MIN, False)
                FormMain.m_frmMain.EnableAnalogOutputCalCtl(FormMain.ANALOG_OUTPUT_CAL_TYPE.UNCALIBRATED_NEG_MAX, True)
                FormMain.m_frmMain.UpdateStatusBar2("Measuring uncalibrated negative maximum - enter value from meter and press TAB key")
                intAnalogOutputCounts = NEG_MAX_COUNTS
                m_enmCalState = ANALOG_OUTPUT_CALIBRATION_STATES.READING_UNCALIBRATED_NEG_MAX
                Beep()

            ' This step has no beep or prompt. It computes the constants from the four readings
            ' and switches TachComm's display status to upload, and the following call starts
            ' verification.
            Case ANALOG_OUTPUT_CALIBRATION_STATES.READING_UNCALIBRATED_NEG_MAX
                FormMain.m_frmMain.EnableAnalogOutputCalCtl(FormMain.ANALOG_OUTPUT_CAL_TYPE.UNCALIBRATED_NEG_MAX, False)
                FormMain.m_frmMain.EnableAnalogOutputCalCtl(FormMain.ANALOG_OUTPUT_CAL_TYPE.CALIBRATED_POS_MAX, True)
                CalcConstants()
                TachComm.m_enmDisplayStatus = TachComm.DISPLAY_STATUS.ANALOG_OUTPUT_CAL_UPLOAD
                m_enmCalState = ANALOG_OUTPUT_CALIBRATION_STATES.UPLOADING_CAL_CONSTANTS

            Case ANALOG_OUTPUT_CALIBRATION_STATES.UPLOADING_CAL_CONSTANTS
                FormMain.m_frmMain.UpdateStatusBar2("Verifying calibrated positive maximum - enter value from meter and press TAB key")
                sngAnalogOutputCurrent = POS_MAX_CURRENT
                TachComm.m_enmDisplayStatus = TachComm.DISPLAY_STATUS.MANUAL_ANALOG_OUTPUT_CURRENT
                m_enmCalState = ANALOG_OUTPUT_CALIBRATION_STATES.READING_CALIBRATED_POS_MAX
                Beep()

            Case ANALOG_OUTPUT_CALIBRATION_STATES.READING_CALIBRATED_POS_MAX
                FormMain.m_frmMain.EnableAnalogOutputCalCtl(FormMain.ANALOG_OUTPUT_CAL_TYPE.CALIBRATED_POS_MAX, False)
                ' Math.Abs lets the reading be entered with either sign. For example, 19.795
                ' differs from 19.8 by 0.005 and passes, while 19.79 differs by 0.01 and fails.
                If (WithinTolerance(Math.Abs(FormMain.m_frmMain.EditDoubleCalibratedPosMax.Value.AsDouble), POS_MAX_CURRENT)) Then
                    FormMain.m_frmMain.SetAnalogOutputCalResult(FormMain.ANALOG_OUTPUT_CAL_TYPE.CALIBRATED_POS_MAX, "Pass")
                Else
                    FormMain.m_frmMain.SetAnalogOutputCalResult(FormMain.ANALOG_OUTPUT_CAL_TYPE.CALIBRATED_POS_MAX, "Fail")
                End If

                ' The sequence continues whether this step passed or failed; the result only sets
                ' the Pass/Fail text.
                FormMain.m_frmMain.EnableAnalogOutputCalCtl(FormMain.ANALOG_OUTPUT_CAL_TYPE.CALIBRATED_POS_MIN, True)
                FormMain.m_frmMain.UpdateStatusBar2("Verifying calibrated positive minimum - enter value from meter and press TAB key")
                sngAnalogOutputCurrent = POS_MIN_CURRENT
                m_enmCalState = ANALOG_OUTPUT_CALIBRATION_STATES.READING_CALIBRATED_POS_MIN
                Beep()

            Case ANALOG_OUTPUT_CALIBRATION_STATES.READING_CALIBRATED_POS_MIN
                FormMain.m_frmMain.EnableAnalogOutputCalCtl(FormMain.ANALOG_OUTPUT_CAL_TYPE.CALIBRATED_POS_MIN, False)
                If (WithinTolerance(Math.Abs(FormMain.m_frmMain.EditDoubleCalibratedPosMin.Value.AsDouble), POS_MIN_CURRENT)) Then
                    FormMain.m_frmMain.SetAnalogOutputCalResult(FormMain.ANALOG_OUTPUT_CAL_TYPE.CALIBRATED_POS_MIN, "Pass")
                Else
                    FormMain.m_frmMain.SetAnalogOutputCalResult(FormMain.ANALOG_OUTPUT_CAL_TYPE.CALIBRATED_POS_MIN, "Fail")
                End If

                FormMain.m_frmMain.EnableAnalogOutputCalCtl(FormMain.ANALOG_OUTPUT_CAL_TYPE.CALIBRATED_NEG_MIN, True)
                FormMain.m_frmMain.UpdateStatusBar2("Verifying calibrated negative minimum - enter value from meter and press TAB key")
                sngAnalogOutputCurrent = NEG_MIN_CURRENT
                m_enmCalState = ANALOG_OUTPUT_CALIBRATION_STATES.READING_CALIBRATED_NEG_MIN
                Beep()

            Case ANALOG_OUTPUT_CALIBRATION_STATES.READING_CALIBRATED_NEG_MIN
                FormMain.m_frmMain.EnableAnalogOutputCalCtl(FormMain.ANALOG_OUTPUT_CAL_TYPE.CALIBRATED_NEG_MIN, False)
                ' Negating the absolute value forces a negative reading, so entries of 0.2 and
                ' -0.2 both compare as -0.2 against NEG_MIN_CURRENT.
                If (WithinTolerance(-Math.Abs(FormMain.m_frmMain.EditDoubleCalibratedNegMin.Value.AsDouble), NEG_MIN_CURRENT)) Then
                    FormMain.m_frmMain.SetAnalogOutputCalResult(FormMain.ANALOG_OUTPUT_CAL_TYPE.CALIBRATED_NEG_MIN, "Pass")
                Else
                    FormMain.m_frmMain.SetAnalogOutputCalResult(FormMain.ANALOG_OUTPUT_CAL_TYPE.CALIBRATED_NEG_MIN, "Fail")
                End If

                FormMain.m_frmMain.EnableAnalogOutputCalCtl(FormMain.ANALOG_OUTPUT_CAL_TYPE.CALIBRATED_NEG_MAX, True)
                FormMain.m_frmMain.UpdateStatusBar2("Verifying calibrated negative maximum - enter value from meter and press TAB key")
                sngAnalogOutputCurrent = NEG_MAX_CURRENT
                m_enmCalState = ANALOG_OUTPUT_CALIBRATION_STATES.READING_CALIBRATED_NEG_MAX
                Beep()

            Case ANALOG_OUTPUT_CALIBRATION_STATES.READING_CALIBRATED_NEG_MAX
                FormMain.m_frmMain.EnableAnalogOutputCalCtl(FormMain.ANALOG_OUTPUT_CAL_TYPE.CALIBRATED_NEG_MAX, False)
                If (WithinTolerance(-Math.Abs(FormMain.m_frmMain.EditDoubleCalibratedNegMax.Value.AsDouble), NEG_MAX_CURRENT)) Then
                    FormMain.m_frmMain.SetAnalogOutputCalResult(FormMain.ANALOG_OUTPUT_CAL_TYPE.CALIBRATED_NEG_MAX, "Pass")
                Else
                    FormMain.m_frmMain.SetAnalogOutputCalResult(FormMain.ANALOG_OUTPUT_CAL_TYPE.CALIBRATED_NEG_MAX, "Fail")
                End If

                FormMain.m_frmMain.UpdateStatusBar2("Calibration Complete")
                ' False keeps the verification results visible, and the state returns to IDLE so a
                ' later Start begins a fresh run.
                StopAnalogOutputCalibration(False)
                Beep()

        End Select

    End Sub

    ''' <summary>
    ''' Fits a straight line, counts = slope * reading + offset, through the two points of each
    ''' polarity, using the four uncalibrated entries on the form.
    ''' </summary>
    Private Sub CalcConstants()

        ' Example: with readings of 19.5 and 0.25, the slope is (32240 - 327) / 19.25 ≈ 1657.82
        ' and the offset is 32240 - 1657.82 * 19.5 ≈ -87.45. A reading of 0.25 then maps back to
        ' about 327 counts.
        sngAnalogOutputCalPosSlope = (POS_MAX_COUNTS - POS_MIN_COUNTS) / (Math.Abs(FormMain.m_frmMain.EditDoubleUncalibratedPosMax.Value.AsDouble) - Math.Abs(FormMain.m_frmMain.EditDoubleUncalibratedPosMin.Value.AsDouble))
        sngAnalogOutputCalPosOffset = POS_MAX_COUNTS - sngAnalogOutputCalPosSlope * Math.Abs(FormMain.m_frmMain.EditDoubleUncalibratedPosMax.Value.AsDouble)
        ' Signs are forced negative whatever was typed. Example: with readings of 19.6 and 0.22,
        ' the slope is (-32241 + 327) / (-19.6 + 0.22) ≈ 1646.75 and the offset is -32241 +
        ' 1646.75 * 19.6 ≈ 35.28.
        sngAnalogOutputCalNegSlope = (NEG_MAX_COUNTS - NEG_MIN_COUNTS) / (-Math.Abs(FormMain.m_frmMain.EditDoubleUncalibratedNegMax.Value.AsDouble) - (-Math.Abs(FormMain.m_frmMain.EditDoubleUncalibratedNegMin.Value.AsDouble)))
        sngAnalogOutputCalNegOffset = NEG_MAX_COUNTS - sngAnalogOutputCalNegSlope * (-Math.Abs(FormMain.m_frmMain.EditDoubleUncalibratedNegMax.Value.AsDouble))
        sngAnalogOutputCalBreakpoint = 0
        ' Writes the constants to the console only; nothing in this module reads this output.
        Console.WriteLine("Pos Slope = " & sngAnalogOutputCalPosSlope.ToString & " Pos Offset = " & sngAnalogOutputCalPosOffset.ToString & " Neg Slope = " & sngAnalogOutputCalNegSlope.ToString & " Neg Offset = " & sngAnalogOutputCalNegOffset.ToString & " Breakpoint = " & sngAnalogOutputCalBreakpoint.ToString)

    End Sub

    ''' <summary>
    ''' The comparison is inclusive, so a difference equal to ANALOG_OUTPUT_CAL_TOLERANCE still
    ''' passes.
    ''' </summary>
    Private Function WithinTolerance(ByVal dblMeasuredValue As Double, ByVal dblReferenceValue As Double) As Boolean

        WithinTolerance = Math.Abs(dblMeasuredValue - dblReferenceValue) <= ANALOG_OUTPUT_CAL_TOLERANCE

    End Function

End Module
