' Starts the application, keeps its settings file, watches the tachometer link and keeps the setup
' controls in step with the setup structures. Load reads the binary settings file (or writes
' defaults), makes sure the database and log folders exist, opens the USB or serial link chosen by
' ComPort, then queues the first display refresh; ExitProgram closes the same link on every exit
' path. Timer1 polls the link each tick, redraws the main screen when a status is ready and counts
' down toward GoOffline when nothing arrives. The Get…FromControls methods copy control values
' into stDigitalInputSetup and stDigitalOutputSetup, and the Put… methods copy them back with
' m_blnIgnoreChanges set so change handlers skip the bulk fill. Several display routines run
' through BeginInvoke, so they execute after the current handler returns rather than in line.
Imports HostInterface.SerialComm
Imports HostInterface.TachComm
Imports System.IO

Partial Public Class FormMain
    Inherits System.Windows.Forms.Form

    Private Sub FormMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Held True for the whole of Load so handlers that check it ignore the initial values; it
        ' is cleared at the end, before the queued DisplayControlsDelegate actually runs.
        m_blnIgnoreChanges = True

        m_frmMain = Me

        ' ReadCfg returns False both when the file is missing and when any read fails, so either
        ' case falls back to defaults and rewrites the file, and the next start finds a complete
        ' one.
        If Not ReadCfg(CFG_FILENAME) Then

            ' ComPort 0 is the value that selects USB in the test further down, so a fresh install
            ' starts on USB.
            ModeComboBoxKeyboardLock.Value.AsInteger = 0
            ComPort = 0
            ' Keeps the drive letter and colon. For example, a startup path of "D:\App" gives
            ' "D:", so the folders default to "D:\Torranix\Database Files" and "D:\Torranix\Log
            ' Files".
            Dim strStartUpDrive As String = Application.StartupPath.Substring(0, 2)
            m_strDatabaseFiles = strStartUpDrive & "\Torranix\Database Files"
            m_strLogFiles = strStartUpDrive & "\Torranix\Log Files"
            ' Writes every field ReadCfg expects, including the six plot limits, which still hold
            ' their designer values, or whatever a failed ReadCfg managed to load before it
            ' stopped.
            WriteCfg(CFG_FILENAME)

        End If

        ' The configured folder can be missing, for example when the saved path names another
        ' drive; a new database folder is seeded by copying the DEFAULT_DATABASE_FILES tree next
        ' to the executable, while the log folder is only created empty.
        If Not Directory.Exists(m_strDatabaseFiles) Then

            My.Computer.FileSystem.CopyDirectory(Application.StartupPath & DEFAULT_DATABASE_FILES, m_strDatabaseFiles)

        End If

        If Not Directory.Exists(m_strLogFiles) Then

            Directory.CreateDirectory(m_strLogFiles)

        End If

        ' Same ComPort test as ExitProgram, so the link opened here is the one closed there: 0
        ' means USB, any other value means the serial port.
        If ComPort = 0 Then

            InitUSBComm()

        Else

            InitSerialCommunications()

        End If

        Me.MenuProgramDatabaseOpen.Enabled = False
        Me.MenuProgramDatabaseSave.Enabled = False

        ' Set before DisplayControls is queued because the delegate reads this combo to decide
        ' whether the averaging controls are shown.
        ModeComboBoxMeterMode.Value.AsInteger = TACH_MODE

        DisplayControls()

        DisplayStringInputB.Visible = False

        EnableControls(False)

        m_blnIgnoreChanges = False

    End Sub

    ''' <summary>
    ''' Closes whichever link Load opened. The Exit menu and button call this and then Close, which
    ''' raises Closing and calls it a second time, so both close routines run twice on those paths.
    ''' </summary>
    Private Sub ExitProgram()

        If 0 = ComPort Then

            CloseUSBComm()

        Else

            CloseSerialCommunications()

        End If

    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ExitProgram()
        Me.Close()

    End Sub

    ''' <summary>
    ''' Runs for every way the form closes, including the window's close box, so the link is closed
    ''' even when no Exit command was used.
    ''' </summary>
    Private Sub FormMain_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing

        ExitProgram()

    End Sub

    Private Sub MenuProgramExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuProgramExit.Click

        ExitProgram()
        Me.Close()

    End Sub

    Private Sub MenuProgramAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuProgramAbout.Click

        Dim frmAbout As New FormAbout
        frmAbout.ShowDialog(Me)
        ' A form shown with ShowDialog is hidden, not disposed, when it closes, so it is disposed
        ' explicitly here.
        frmAbout.Dispose()

    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        ' Stopping the timer while the body runs means the next interval is counted from the end
        ' of this handler, however long CheckTachComm and UpdateMainScreen take.
        Timer1.Enabled = False
        CheckTachComm()
        If blnMsgReceived Then

            ' Any received message reloads the counter to 25. With no messages it drops by one per
            ' tick, so 25 silent ticks in a row take it from 25 to 0 and call GoOffline once;
            ' further silent ticks go to -1, -2 and do not call it again until a message reloads
            ' the counter.
            m_intMsgTimeoutCtr = 25
            ' A ready status is consumed once: the screen is updated, the comm LED set, and the
            ' flag cleared so the same status is not redrawn on the next tick.
            If blnTachStatusReady Then

                UpdateMainScreen()
                LedComm.Value.AsBoolean = True
                blnTachStatusReady = False

            End If

            blnMsgReceived = False

        Else

            m_intMsgTimeoutCtr -= 1
            If 0 = m_intMsgTimeoutCtr Then

                GoOffline()

            End If

        End If

        ' While a temporary status time remains, the current status is not redrawn. For example, a
        ' value of 3 skips three ticks and the fourth calls DisplayCurrentStatus, which then runs
        ' on every tick until the counter is set again.
        If m_intStatusDisplayTime > 0 Then

            m_intStatusDisplayTime -= 1

        Else

            DisplayCurrentStatus()

        End If

        Timer1.Enabled = True

    End Sub

    ''' <summary>
    ''' One-shot: the timer raises bRcvMsgTimeout and disables itself, so it fires once per enable.
    ''' </summary>
    Private Sub RcvMsgTimeoutTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RcvMsgTimeoutTimer.Tick

        bRcvMsgTimeout = True
        RcvMsgTimeoutTimer.Enabled = False
    End Sub

    ''' <summary>
    ''' The binary layout must match WriteCfg field for field: an Int32 keyboard-lock mode, ComPort
    ''' as a 16-bit value, six doubles (input A low/high, input B low/high, equation low/high), then
    ''' two length-prefixed strings for the database and log folders. strFileName is appended to
    ''' UserAppDataPath with no separator, so it must start with a path separator.
    ''' </summary>
    Public Function ReadCfg(ByRef strFileName As String) As Boolean

        Dim fsCfgFile As FileStream
        Dim brCfgFile As BinaryReader

        Try
            ' A missing file is reported to the user and treated as a failed read; Load then
            ' applies and saves the defaults.
            If Not File.Exists(Application.UserAppDataPath & strFileName) Then

                MsgBox("Couldn't Open Cfg File", MsgBoxStyle.Exclamation)
                Return False

            End If

            fsCfgFile = New FileStream(Application.UserAppDataPath & strFileName, FileMode.Open)

            brCfgFile = New BinaryReader(fsCfgFile)

            ' Each value goes straight into its control as it is read. A short or older-format
            ' file throws partway through, leaving the fields already read in place; Load then
            ' overwrites only the keyboard lock, ComPort and the two folders.
            ModeComboBoxKeyboardLock.Value.AsInteger = brCfgFile.ReadInt32()
            ' Read as Int16, so the Write overload that WriteCfg picks from ComPort's type must be
            ' the two-byte one for the later fields to line up.
            ComPort = brCfgFile.ReadInt16()
            EditDoublePlotInputALowLimit.Value.AsDouble = brCfgFile.ReadDouble()
            EditDoublePlotInputAHighLimit.Value.AsDouble = brCfgFile.ReadDouble()
            EditDoublePlotInputBLowLimit.Value.AsDouble = brCfgFile.ReadDouble()
            EditDoublePlotInputBHighLimit.Value.AsDouble = brCfgFile.ReadDouble()
            EditDoublePlotEquationLowLimit.Value.AsDouble = brCfgFile.ReadDouble()
            EditDoublePlotEquationHighLimit.Value.AsDouble = brCfgFile.ReadDouble()
            m_strDatabaseFiles = brCfgFile.ReadString()
            m_strLogFiles = brCfgFile.ReadString()

            brCfgFile.Close()
            fsCfgFile.Close()

            Return True

        Catch ex As Exception

            ' The file is closed here too, so the WriteCfg that follows in Load can replace it.
            If fsCfgFile IsNot Nothing Then fsCfgFile.Close()
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Read Cfg")
            Return False

        End Try

    End Function

    ''' <summary>
    ''' FileMode.Create truncates an existing file, so each call rewrites the whole record in the
    ''' order ReadCfg reads it. The Using block disposes the stream even if a write throws, and the
    ''' failure is reported and returned as False.
    ''' </summary>
    Public Function WriteCfg(ByRef strFileName As String) As Boolean


        Dim fsCfgFile As FileStream
        Dim bwCfgFile As BinaryWriter

        Try

            fsCfgFile = New FileStream(Application.UserAppDataPath & strFileName, FileMode.Create)
            Using fsCfgFile

                bwCfgFile = New BinaryWriter(fsCfgFile)

                bwCfgFile.Write(ModeComboBoxKeyboardLock.Value.AsInteger)
                bwCfgFile.Write(ComPort)
                bwCfgFile.Write(EditDoublePlotInputALowLimit.Value.AsDouble)
                bwCfgFile.Write(EditDoublePlotInputAHighLimit.Value.AsDouble)
                bwCfgFile.Write(EditDoublePlotInputBLowLimit.Value.AsDouble)
                bwCfgFile.Write(EditDoublePlotInputBHighLimit.Value.AsDouble)
                bwCfgFile.Write(EditDoublePlotEquationLowLimit.Value.AsDouble)
                bwCfgFile.Write(EditDoublePlotEquationHighLimit.Value.AsDouble)
                bwCfgFile.Write(m_strDatabaseFiles)
                bwCfgFile.Write(m_strLogFiles)
                bwCfgFile.Flush()

                bwCfgFile.Close()
                fsCfgFile.Close()
            End Using

            Return True

        Catch ex As Exception

            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Write Cfg")
            Return False

        End Try

    End Function
    ''' <summary>
    ''' Draws a hysteresis diagram for the selected digital output. The rectangle spans x 500 to 800
    ''' and y 50 to 150; its left and right edges are the two switching points, a stub line shows
    ''' which level the output sits at beyond each edge, and small carets at y 100 show the
    ''' direction of travel on each edge. Nothing is drawn when the output source is 0, the same
    ''' case in which DisplayControlsDelegate hides these controls.
    ''' </summary>
    Private Sub TabPageDigOutputSetup_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles TabPageDigOutputSetup.Paint

        Dim objPen As Pen = New Pen(Color.Red, 3)
        Dim objGraphics As Graphics = e.Graphics
        Dim objRectangle As Rectangle = New Rectangle(500, 50, 300, 100)

        ' Draw a polygon defined by an array of 3 Point structures.
        Dim curvePoints1() As Point = { _
             New Point(500 - 5, 100 + 2), New Point(500, 100), New Point(500 + 5, 100 + 2)}
        ' Screen y grows downward, so a caret whose tip sits at y 100 over a base at 102 points
        ' up. curvePoints1 points up on the left edge, curvePoints2 down on the right,
        ' curvePoints3 up on the right and curvePoints4 down on the left.
        Dim curvePoints2() As Point = { _
             New Point(800 - 5, 100), New Point(800, 100 + 2), New Point(800 + 5, 100)}
        Dim curvePoints3() As Point = { _
             New Point(800 - 5, 100 + 2), New Point(800, 100), New Point(800 + 5, 100 + 2)}
        Dim curvePoints4() As Point = { _
             New Point(500 - 5, 100), New Point(500, 100 + 2), New Point(500 + 5, 100)}

        Dim drawFont As New Font("Microsoft Sans Serif", 14)
        Dim drawBrush As New SolidBrush(Color.Black)
        Dim sizeFont As SizeF
        Dim drawPoint As PointF
        Dim pntLocation As Point
        Dim sizeEdit As Size
        Dim strDrawText As String = String.Empty
        Dim strDrawText1 As String = String.Empty
        Dim strDrawText2 As String = String.Empty
        Dim strDrawText3 As String = String.Empty


        Dim strDrawText4 As String = String.Empty
        Dim strDrawText5 As String = String.Empty
        Dim strDrawText6 As String = String.Empty

        ' Source 0 means the output is unused, so the tab stays blank.
        If 0 = ModeComboBoxDigOutputSource.Value.AsInteger Then

            Return

        End If

        objGraphics.DrawRectangle(objPen, objRectangle)

        ' Modes 0 and 3 draw the same shape (low stub on the left, high stub on the right, down on
        ' the left edge, up on the right), and modes 1 and 2 draw its mirror image; they differ
        ' only in which edge is labelled Setpoint and which side is Alarm or Safe, On or Off. Any
        ' other value leaves every label empty, so only the rectangle and the Hysteresis Band
        ' caption appear.
        Select Case Me.ModeComboBoxDigOutputSwitching.Value.AsInteger

            Case 0

                objGraphics.DrawLine(objPen, 800, 50, 850, 50)
                objGraphics.DrawLine(objPen, 450, 150, 500, 150)
                objGraphics.DrawPolygon(objPen, curvePoints4)
                objGraphics.DrawPolygon(objPen, curvePoints3)

                strDrawText1 = "Setpoint"
                strDrawText = "Release"

                strDrawText4 = "Safe"
                strDrawText5 = "(Off)"

                strDrawText2 = "Alarm"
                strDrawText3 = "(On)"

                strDrawText6 = "Energize Above"

            Case 1

                objGraphics.DrawLine(objPen, 450, 50, 500, 50)
                objGraphics.DrawLine(objPen, 800, 150, 850, 150)
                objGraphics.DrawPolygon(objPen, curvePoints1)
                objGraphics.DrawPolygon(objPen, curvePoints2)

                strDrawText1 = "Release"
                strDrawText = "Setpoint"

                strDrawText2 = "Safe"
                strDrawText3 = "(Off)"

                strDrawText4 = "Alarm"
                strDrawText5 = "(On)"

                strDrawText6 = "Energize Below"

            Case 2

                objGraphics.DrawLine(objPen, 450, 50, 500, 50)
                objGraphics.DrawLine(objPen, 800, 150, 850, 150)
                objGraphics.DrawPolygon(objPen, curvePoints1)
                objGraphics.DrawPolygon(objPen, curvePoints2)

                strDrawText1 = "Setpoint"
                strDrawText = "Release"

                strDrawText2 = "Alarm"
                strDrawText3 = "(Off)"

                strDrawText4 = "Safe"
                strDrawText5 = "(On)"

                strDrawText6 = "De-energize Above"

            Case 3

                objGraphics.DrawLine(objPen, 800, 50, 850, 50)
                objGraphics.DrawLine(objPen, 450, 150, 500, 150)
                objGraphics.DrawPolygon(objPen, curvePoints4)
                objGraphics.DrawPolygon(objPen, curvePoints3)

                strDrawText1 = "Release"
                strDrawText = "Setpoint"

                strDrawText2 = "Safe"
                strDrawText3 = "(On)"

                strDrawText4 = "Alarm"
                strDrawText5 = "(Off)"

                strDrawText6 = "De-energize Below"

        End Select

        sizeFont = objGraphics.MeasureString(strDrawText6, drawFont)
        ' Centred on x 650, halfway between the edges, and placed one text height below y 150, so
        ' it sits under the Setpoint and Release labels drawn at y 150.
        drawPoint = New PointF(650 - (sizeFont.Width / 2), 150 + sizeFont.Height)
        objGraphics.DrawString(strDrawText6, drawFont, drawBrush, drawPoint)

        strDrawText6 = "Hysteresis Band"
        sizeFont = objGraphics.MeasureString(strDrawText6, drawFont)
        ' Centred both ways on the middle of the rectangle, at (650, 100).
        drawPoint = New PointF(650 - (sizeFont.Width / 2), 100 - (sizeFont.Height / 2))
        objGraphics.DrawString(strDrawText6, drawFont, drawBrush, drawPoint)

        sizeFont = objGraphics.MeasureString(strDrawText, drawFont)
        drawPoint = New PointF(500 - (sizeFont.Width / 2), 150)
        objGraphics.DrawString(strDrawText, drawFont, drawBrush, drawPoint)

        sizeFont = objGraphics.MeasureString(strDrawText1, drawFont)
        drawPoint = New PointF(800 - (sizeFont.Width / 2), 150)
        objGraphics.DrawString(strDrawText1, drawFont, drawBrush, drawPoint)

        sizeFont = objGraphics.MeasureString(strDrawText4, drawFont)
        ' Right-aligned 10 pixels left of the left edge, with its bottom on y 100; the next label
        ' sits just below it, so the two read as one word over the other.
        drawPoint = New PointF(500 - (sizeFont.Width) - 10, 100 - sizeFont.Height)
        objGraphics.DrawString(strDrawText4, drawFont, drawBrush, drawPoint)

        sizeFont = objGraphics.MeasureString(strDrawText5, drawFont)
        drawPoint = New PointF(500 - (sizeFont.Width) - 10, 100)
        objGraphics.DrawString(strDrawText5, drawFont, drawBrush, drawPoint)

        sizeFont = objGraphics.MeasureString(strDrawText2, drawFont)
        ' The right-hand pair starts 10 pixels right of the right edge, stacked on y 100 in the
        ' same way.
        drawPoint = New PointF(810, 100 - sizeFont.Height)
        objGraphics.DrawString(strDrawText2, drawFont, drawBrush, drawPoint)

        sizeFont = objGraphics.MeasureString(strDrawText3, drawFont)
        drawPoint = New PointF(810, 100)
        objGraphics.DrawString(strDrawText3, drawFont, drawBrush, drawPoint)

        sizeEdit = EditDoubleDigOutputSetpoint1.Size
        ' Centres the edit box over the left edge with its bottom 10 pixels above y 50. For
        ' example, an 80 by 20 box lands at (460, 20). Setpoint1 always sits on the left edge and
        ' Setpoint2 on the right, whichever label the mode places there.
        pntLocation = New Point(CInt(500 - sizeEdit.Width / 2), 50 - EditDoubleDigOutputSetpoint1.Height - 10)
        EditDoubleDigOutputSetpoint1.Location = pntLocation

        sizeEdit = EditDoubleDigOutputSetpoint2.Size
        pntLocation = New Point(CInt(800 - sizeEdit.Width / 2), 50 - EditDoubleDigOutputSetpoint2.Height - 10)
        EditDoubleDigOutputSetpoint2.Location = pntLocation

    End Sub

    Private Sub ModeComboBoxDigOutputSwitching_ValueChanged(ByVal sender As System.Object, ByVal e As Iocomp.Classes.ValueDoubleEventArgs) Handles ModeComboBoxDigOutputSwitching.ValueChanged

        ' Refresh repaints at once, so the diagram and its labels follow the new switching mode.
        TabPageDigOutputSetup.Refresh()

    End Sub

    ''' <summary>
    ''' When the direction is non-zero, equation selections of 2 and above are reset to 0, and any
    ''' digital or analog output whose source is 3 is reset to 1. For example, a digital output with
    ''' source 3 becomes source 1. The controls are reloaded only if something changed, and the
    ''' setpoint-changed flag is raised on every validation.
    ''' </summary>
    Private Sub ModeComboBoxDirection_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ModeComboBoxDirection.Validated

        Dim blnChange As Boolean = False

        If 0 <> ModeComboBoxDirection.Value.AsInteger Then

            With stDigitalInputSetup

                .bytDirection = CByte(ModeComboBoxDirection.Value.AsInteger)
                ' Tests the equation combo, not the stored bytEquation, so an equation chosen on
                ' screen but not yet saved is still caught.
                If ModeComboBoxEquation.Value.AsInteger >= 2 Then

                    .bytEquation = 0
                    blnChange = True

                End If

            End With

            For intIndex As Integer = 0 To MAX_DIGITAL_OUTPUTS - 1

                With stDigitalOutputSetup(intIndex)

                    If 3 = .bytSource Then

                        .bytSource = 1
                        blnChange = True

                    End If

                End With

            Next

            With stAnalogOutputSetup

                If 3 = .bytSource Then

                    .bytSource = 1
                    blnChange = True

                End If

            End With

        End If

        If blnChange Then

            ' This reload is queued through BeginInvoke, so it runs after DisplayInputB_Parameters
            ' below has already swapped the combo lists.
            PutDigitalInputSetupIntoControls()
            PutDigitalOutputSetupIntoControls(ModeComboBoxDigOutput.Value.AsInteger)
            PutAnalogOutputSetupIntoControls()

        End If

        DisplayInputB_Parameters()
        m_blnSetpointChanged = True

    End Sub

    ''' <summary>
    ''' Queued by DisplayControls. The averaging controls appear only in tach-speed mode, and the
    ''' digital output detail controls only when that output has a source. It then refreshes the
    ''' min/max labels, the input B visibility and lists, the units text, the model-specific
    ''' controls and the security code field.
    ''' </summary>
    Private Sub DisplayControlsDelegate()

        Dim blnEnable As Boolean

        If GlobalSharedEnums.METER_MODE.TACH_SPEED = ModeComboBoxMeterMode.Value.AsInteger Then

            blnEnable = True

        Else

            blnEnable = False

        End If

        ModeComboBoxAveraging.Visible = blnEnable
        EditDoubleAvgPeriod.Visible = blnEnable
        lblAveraging.Visible = blnEnable
        lblAvgPeriod.Visible = blnEnable

        If 0 = ModeComboBoxDigOutputSource.Value.AsInteger Then

            blnEnable = False

        Else

            blnEnable = True

        End If

        lblDigOutputLatchMode.Visible = blnEnable
        ModeComboBoxDigOutputLatchMode.Visible = blnEnable
        lblDigOutputTurnOnDelayTime.Visible = blnEnable
        lblDigOutputTurnOffDelayTime.Visible = blnEnable
        ModeComboBoxDigOutputLatchMode.Visible = blnEnable

        EditDoubleDigOutputTurnOnDelayTime.Visible = blnEnable
        EditDoubleDigOutputTurnOffDelayTime.Visible = blnEnable
        lblDigOutputSwitching.Visible = blnEnable
        ModeComboBoxDigOutputSwitching.Visible = blnEnable
        EditDoubleDigOutputSetpoint1.Visible = blnEnable
        EditDoubleDigOutputSetpoint2.Visible = blnEnable

        SetInputAMinMaxLabels()
        SetInputBMinMaxLabels()
        DisplayInputB_Parameters()

        ' The leading space keeps the units apart from the number, so units of RPM show as " RPM"
        ' after the value.
        DisplayDoubleInputA.TextFormatting.UnitsText = " " & EditStringAUnits.Value.AsString
        DisplayDoubleInputB.TextFormatting.UnitsText = " " & EditStringBUnits.Value.AsString
        DisplayDoubleEquation.TextFormatting.UnitsText = " " & EditStringEquationUnits.Value.AsString

        SetTachModelControls()

        EditStringNewSecurityCode.Value.AsString = m_strSystemSecurityCode

    End Sub

    Public Sub DisplayControls()

        ' BeginInvoke returns at once and runs the delegate later on the UI thread. A caller that
        ' sets m_blnIgnoreChanges around this call has already cleared the flag by the time the
        ' delegate runs.
        Me.BeginInvoke(New MethodInvoker(AddressOf DisplayControlsDelegate))

    End Sub


    ''' <summary>
    ''' Each known model loads its own list of digital outputs and enables or disables the tab pages
    ''' at positions 3 and 7 and the two digital diagnostic LEDs. Any other model value leaves all
    ''' of them unchanged. The tab pages are chosen by position, so reordering the tabs changes
    ''' which pages are affected.
    ''' </summary>
    Public Sub SetTachModelControls()

        Select Case m_enmTachModel


            Case TACH_MODELS.TACHTROL30

                ModeComboBoxDigOutput.Items.Clear()
                ModeComboBoxDigOutput.Items.LoadPropertiesFromFile(Application.StartupPath & "\Tachlink\Tachtrol30.txt")
                TabControl1.TabPages(3).Enabled = True
                TabControl1.TabPages(7).Enabled = True

                lblDiagnosticsDig1.Visible = True
                lblDiagnosticsDig2.Visible = True
                SwitchLedDig1.Visible = True
                SwitchLedDig2.Visible = True

            Case TACH_MODELS.TACHTROL10

                ModeComboBoxDigOutput.Items.Clear()
                ModeComboBoxDigOutput.Items.LoadPropertiesFromFile(Application.StartupPath & "\Tachlink\Tachtrol10.txt")
                TabControl1.TabPages(3).Enabled = False
                TabControl1.TabPages(7).Enabled = False

                lblDiagnosticsDig1.Visible = False
                lblDiagnosticsDig2.Visible = False
                SwitchLedDig1.Visible = False
                SwitchLedDig2.Visible = False

        End Select

    End Sub

    Private Sub DisplayInputB_Parameters()

        Dim blnInputB As Boolean

        ' Direction 0 shows the input B controls and loads the lists that include input B; any
        ' other value hides them and loads the input-A-only lists. The digital and analog output
        ' source combos always load the same list file.
        Select Case ModeComboBoxDirection.Value.AsInteger

            Case 0

                blnInputB = True
                ModeComboBoxEquation.Items.Clear()
                ModeComboBoxEquation.Items.LoadPropertiesFromFile(Application.StartupPath & "\Tachlink\AB Equation List.txt")
                ModeComboBoxDigOutputSource.Items.Clear()
                ModeComboBoxDigOutputSource.Items.LoadPropertiesFromFile(Application.StartupPath & "\Tachlink\AB Output List.txt")
                ModeComboBoxAnalogOutputSource.Items.Clear()
                ModeComboBoxAnalogOutputSource.Items.LoadPropertiesFromFile(Application.StartupPath & "\Tachlink\AB Output List.txt")

            Case Else

                blnInputB = False
                ModeComboBoxEquation.Items.Clear()
                ModeComboBoxEquation.Items.LoadPropertiesFromFile(Application.StartupPath & "\Tachlink\A Only Equation List.txt")
                ModeComboBoxDigOutputSource.Items.Clear()
                ModeComboBoxDigOutputSource.Items.LoadPropertiesFromFile(Application.StartupPath & "\Tachlink\A Only Output List.txt")
                ModeComboBoxAnalogOutputSource.Items.Clear()
                ModeComboBoxAnalogOutputSource.Items.LoadPropertiesFromFile(Application.StartupPath & "\Tachlink\A Only Output List.txt")

        End Select

        GroupBoxInputB.Visible = blnInputB
        lblInputB.Visible = blnInputB
        DisplayDoubleInputB.Visible = blnInputB
        DisplayStringInputB.Visible = blnInputB
        lblVerifyInputB.Visible = blnInputB
        EditDoubleVerifyInputB.Visible = blnInputB

    End Sub

    Private Sub ModeComboBoxDigOutput_ValueBeforeChange(ByVal sender As System.Object, ByVal e As Iocomp.Classes.ValueDoubleEventArgs) Handles ModeComboBoxDigOutput.ValueBeforeChange

        ' Works with ValueChanged below: this handler stores the controls into the slot for the
        ' index the combo reports here, and ValueChanged then loads the slot for the newly
        ' selected index, so edits are not lost when switching outputs.
        GetDigitalOutputSetupFromControls(ModeComboBoxDigOutput.Value.AsInteger)

    End Sub

    Private Sub ModeComboBoxDigOutput_ValueChanged(ByVal sender As System.Object, ByVal e As Iocomp.Classes.ValueDoubleEventArgs) Handles ModeComboBoxDigOutput.ValueChanged

        ' The flag stops handlers from treating the loaded values as user edits; DisplayControls
        ' is only queued and runs after the flag is cleared.
        m_blnIgnoreChanges = True
        PutDigitalOutputSetupIntoControls(ModeComboBoxDigOutput.Value.AsInteger)
        DisplayControls()
        TabPageDigOutputSetup.Refresh()
        m_blnIgnoreChanges = False

    End Sub


    ''' <summary>
    ''' The A and B type combos and the two frequency edit boxes are shared with counter mode. The
    ''' items are replaced before the values are set so each stored value matches an item in the new
    ''' list.
    ''' </summary>
    Private Sub GetTachModeParameters()

        ModeComboBoxInputAType.Items.Clear()
        ModeComboBoxInputAType.Items.Add(New Iocomp.Classes.ModeComboBoxItem(PERIOD_INPUT, "Period"))
        ModeComboBoxInputAType.Items.Add(New Iocomp.Classes.ModeComboBoxItem(FREQUENCY_INPUT, "Frequency"))
        ModeComboBoxInputBType.Items.Clear()
        ModeComboBoxInputBType.Items.Add(New Iocomp.Classes.ModeComboBoxItem(PERIOD_INPUT, "Period"))
        ModeComboBoxInputBType.Items.Add(New Iocomp.Classes.ModeComboBoxItem(FREQUENCY_INPUT, "Frequency"))

        With stDigitalInputSetup

            ModeComboBoxInputAType.Value.AsInteger = .bytInputAType
            EditDoubleAMinFrequency.Value.AsDouble = .sngAMinFrequency
            ModeComboBoxInputBType.Value.AsInteger = .bytInputBType
            EditDoubleBMinFrequency.Value.AsDouble = .sngBMinFrequency

        End With

    End Sub

    ''' <summary>
    ''' In counter mode the same boxes hold the Up/Down type (0 or 1) and the preset count instead
    ''' of the input type and minimum frequency.
    ''' </summary>
    Private Sub GetCounterModeParameters()

        ModeComboBoxInputAType.Items.Clear()
        ModeComboBoxInputAType.Items.Add(New Iocomp.Classes.ModeComboBoxItem(0, "Up"))
        ModeComboBoxInputAType.Items.Add(New Iocomp.Classes.ModeComboBoxItem(1, "Down"))
        ModeComboBoxInputBType.Items.Clear()
        ModeComboBoxInputBType.Items.Add(New Iocomp.Classes.ModeComboBoxItem(0, "Up"))
        ModeComboBoxInputBType.Items.Add(New Iocomp.Classes.ModeComboBoxItem(1, "Down"))

        With stDigitalInputSetup

            ModeComboBoxInputAType.Value.AsInteger = .bytCounterAType
            EditDoubleAMinFrequency.Value.AsDouble = .sngCounterAPreset
            ModeComboBoxInputBType.Value.AsInteger = .bytCounterBType
            EditDoubleBMinFrequency.Value.AsDouble = .sngCounterBPreset

        End With

    End Sub

    Private Sub GetDigitalInputSetupFromControls()

        ' The mode decides which structure fields the shared controls feed. The other mode's
        ' fields are left as they were, so switching modes keeps both sets. CByte throws
        ' OverflowException for any combo value outside 0 to 255.
        If GlobalSharedEnums.METER_MODE.TACH_SPEED = ModeComboBoxMeterMode.Value.AsInteger Then

            m_bytMeterMode = TACH_MODE
            stDigitalInputSetup.bytInputAType = CByte(ModeComboBoxInputAType.Value.AsInteger)
            stDigitalInputSetup.sngAMinFrequency = EditDoubleAMinFrequency.Value.AsDouble
            stDigitalInputSetup.bytInputBType = CByte(ModeComboBoxInputBType.Value.AsInteger)
            stDigitalInputSetup.sngBMinFrequency = EditDoubleBMinFrequency.Value.AsDouble

        Else

            m_bytMeterMode = COUNTER_MODE
            stDigitalInputSetup.bytCounterAType = CByte(ModeComboBoxInputAType.Value.AsInteger)
            stDigitalInputSetup.sngCounterAPreset = EditDoubleAMinFrequency.Value.AsDouble
            stDigitalInputSetup.bytCounterBType = CByte(ModeComboBoxInputBType.Value.AsInteger)
            stDigitalInputSetup.sngCounterBPreset = EditDoubleBMinFrequency.Value.AsDouble

        End If

        ' These fields are common to both modes and are copied whatever the mode.
        stDigitalInputSetup.bytDirection = CByte(ModeComboBoxDirection.Value.AsInteger)
        stDigitalInputSetup.bytEquation = CByte(ModeComboBoxEquation.Value.AsInteger)
        stDigitalInputSetup.strEquationUnits = EditStringEquationUnits.Value.AsString
        stDigitalInputSetup.sngLogicLowLevel = EditDoubleLogicLowLevel.Value.AsDouble
        stDigitalInputSetup.sngLogicHighLevel = EditDoubleLogicHighLevel.Value.AsDouble
        stDigitalInputSetup.bytAveraging = CByte(ModeComboBoxAveraging.Value.AsInteger)
        stDigitalInputSetup.sngAveragingPeriod = EditDoubleAvgPeriod.Value.AsDouble
        stDigitalInputSetup.sngANormalization = EditDoubleANormalization.Value.AsDouble
        stDigitalInputSetup.strAUnits = EditStringAUnits.Value.AsString
        stDigitalInputSetup.sngBNormalization = EditDoubleBNormalization.Value.AsDouble
        stDigitalInputSetup.strBUnits = EditStringBUnits.Value.AsString

    End Sub

    Public Sub PutDigitalInputSetupIntoControlsDelegate()

        m_blnIgnoreChanges = True
        ' Chooses the mode from m_bytMeterMode rather than the combo, loads that mode's items and
        ' values first, then sets the meter mode combo to match.
        If TACH_MODE = m_bytMeterMode Then

            GetTachModeParameters()
            ModeComboBoxMeterMode.Value.AsInteger = TACH_MODE

        Else

            GetCounterModeParameters()
            ModeComboBoxMeterMode.Value.AsInteger = COUNTER_MODE

        End If

        ModeComboBoxDirection.Value.AsInteger = stDigitalInputSetup.bytDirection
        ModeComboBoxEquation.Value.AsInteger = stDigitalInputSetup.bytEquation
        EditStringEquationUnits.Value.AsString = stDigitalInputSetup.strEquationUnits
        EditDoubleLogicLowLevel.Value.AsDouble = stDigitalInputSetup.sngLogicLowLevel
        EditDoubleLogicHighLevel.Value.AsDouble = stDigitalInputSetup.sngLogicHighLevel
        ModeComboBoxAveraging.Value.AsInteger = stDigitalInputSetup.bytAveraging
        EditDoubleAvgPeriod.Value.AsDouble = stDigitalInputSetup.sngAveragingPeriod
        EditDoubleANormalization.Value.AsDouble = stDigitalInputSetup.sngANormalization
        EditStringAUnits.Value.AsString = stDigitalInputSetup.strAUnits
        EditDoubleBNormalization.Value.AsDouble = stDigitalInputSetup.sngBNormalization
        EditStringBUnits.Value.AsString = stDigitalInputSetup.strBUnits
        m_blnIgnoreChanges = False

    End Sub

    Public Sub PutDigitalInputSetupIntoControls()

        ' Queued like DisplayControls, so the controls change only after the current handler
        ' finishes.
        Me.BeginInvoke(New MethodInvoker(AddressOf PutDigitalInputSetupIntoControlsDelegate))

    End Sub

    Private Sub GetDigitalOutputSetupFromControls(ByVal iControlIndex As Integer)

        ' On the TACHTROL10 model, combo entries are offset by 2 into stDigitalOutputSetup, so
        ' entry 0 stores into slot 2 and entry 1 into slot 3. The array must therefore hold at
        ' least the selected index plus 3 entries.
        If TACH_MODELS.TACHTROL10 = m_enmTachModel Then

            iControlIndex += 2

        End If

        With stDigitalOutputSetup(iControlIndex)

            .bytSource = CByte(ModeComboBoxDigOutputSource.Value.AsInteger)
            .bytLatchMode = CByte(ModeComboBoxDigOutputLatchMode.Value.AsInteger)
            .sngTurnOnDelayTime = EditDoubleDigOutputTurnOnDelayTime.Value.AsDouble
            .sngTurnOffDelayTime = EditDoubleDigOutputTurnOffDelayTime.Value.AsDouble
            .bytOutputSwitching = CByte(ModeComboBoxDigOutputSwitching.Value.AsInteger)
            .sngOutputSetpoint1 = CSng(EditDoubleDigOutputSetpoint1.Value.AsDouble)
            .sngOutputSetpoint2 = CSng(EditDoubleDigOutputSetpoint2.Value.AsDouble)

        End With


    End Sub

End Class
