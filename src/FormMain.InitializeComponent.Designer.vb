Partial Class FormMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim MatrixLed1 As Iocomp.Classes.MatrixLed = New Iocomp.Classes.MatrixLed()
        Dim MatrixLed2 As Iocomp.Classes.MatrixLed = New Iocomp.Classes.MatrixLed()
        Dim MatrixLed3 As Iocomp.Classes.MatrixLed = New Iocomp.Classes.MatrixLed()
        Dim MatrixLed4 As Iocomp.Classes.MatrixLed = New Iocomp.Classes.MatrixLed()
        Dim MatrixLed5 As Iocomp.Classes.MatrixLed = New Iocomp.Classes.MatrixLed()
        Dim ModeComboBoxItem1 As Iocomp.Classes.ModeComboBoxItem = New Iocomp.Classes.ModeComboBoxItem()
        Dim ModeComboBoxItem2 As Iocomp.Classes.ModeComboBoxItem
        Dim ModeComboBoxItem3 As Iocomp.Classes.ModeComboBoxItem
        Dim ModeComboBoxItem4 As Iocomp.Classes.ModeComboBoxItem
        Dim ModeComboBoxItem5 As Iocomp.Classes.ModeComboBoxItem
        Dim ModeComboBoxItem6 As Iocomp.Classes.ModeComboBoxItem
        Dim ModeComboBoxItem7 As Iocomp.Classes.ModeComboBoxItem
        Dim ModeComboBoxItem8 As Iocomp.Classes.ModeComboBoxItem
        Dim ModeComboBoxItem9 As Iocomp.Classes.ModeComboBoxItem
        Dim ModeComboBoxItem10 As Iocomp.Classes.ModeComboBoxItem
        Dim ModeComboBoxItem11 As Iocomp.Classes.ModeComboBoxItem
        Dim ModeComboBoxItem12 As Iocomp.Classes.ModeComboBoxItem = New Iocomp.Classes.ModeComboBoxItem()
        Dim ModeComboBoxItem13 As Iocomp.Classes.ModeComboBoxItem
        Dim ModeComboBoxItem14 As Iocomp.Classes.ModeComboBoxItem
        Dim ModeComboBoxItem15 As Iocomp.Classes.ModeComboBoxItem
        Dim ModeComboBoxItem16 As Iocomp.Classes.ModeComboBoxItem
        Dim ModeComboBoxItem17 As Iocomp.Classes.ModeComboBoxItem
        Dim ModeComboBoxItem18 As Iocomp.Classes.ModeComboBoxItem
        Dim ModeComboBoxItem19 As Iocomp.Classes.ModeComboBoxItem
        Dim ModeComboBoxItem20 As Iocomp.Classes.ModeComboBoxItem
        Dim ModeComboBoxItem21 As Iocomp.Classes.ModeComboBoxItem
        Dim ModeComboBoxItem22 As Iocomp.Classes.ModeComboBoxItem
        Dim ModeComboBoxItem23 As Iocomp.Classes.ModeComboBoxItem = New Iocomp.Classes.ModeComboBoxItem()
        Dim ModeComboBoxItem24 As Iocomp.Classes.ModeComboBoxItem
        Dim ModeComboBoxItem25 As Iocomp.Classes.ModeComboBoxItem
        Dim ModeComboBoxItem26 As Iocomp.Classes.ModeComboBoxItem
        Dim ModeComboBoxItem27 As Iocomp.Classes.ModeComboBoxItem
        Dim ModeComboBoxItem28 As Iocomp.Classes.ModeComboBoxItem
        Dim ModeComboBoxItem29 As Iocomp.Classes.ModeComboBoxItem
        Dim ModeComboBoxItem30 As Iocomp.Classes.ModeComboBoxItem
        Dim ModeComboBoxItem31 As Iocomp.Classes.ModeComboBoxItem = New Iocomp.Classes.ModeComboBoxItem()
        Dim ModeComboBoxItem32 As Iocomp.Classes.ModeComboBoxItem = New Iocomp.Classes.ModeComboBoxItem()
        Dim ModeComboBoxItem33 As Iocomp.Classes.ModeComboBoxItem = New Iocomp.Classes.ModeComboBoxItem()
        Dim ModeComboBoxItem34 As Iocomp.Classes.ModeComboBoxItem = New Iocomp.Classes.ModeComboBoxItem()
        Dim ModeComboBoxItem35 As Iocomp.Classes.ModeComboBoxItem = New Iocomp.Classes.ModeComboBoxItem()
        Dim ModeComboBoxItem36 As Iocomp.Classes.ModeComboBoxItem = New Iocomp.Classes.ModeComboBoxItem()
        ModeComboBoxItem2 = New Iocomp.Classes.ModeComboBoxItem()
        ModeComboBoxItem3 = New Iocomp.Classes.ModeComboBoxItem()
        ModeComboBoxItem4 = New Iocomp.Classes.ModeComboBoxItem()
        ModeComboBoxItem5 = New Iocomp.Classes.ModeComboBoxItem()
        ModeComboBoxItem6 = New Iocomp.Classes.ModeComboBoxItem()
        ModeComboBoxItem7 = New Iocomp.Classes.ModeComboBoxItem()
        ModeComboBoxItem8 = New Iocomp.Classes.ModeComboBoxItem()
        ModeComboBoxItem9 = New Iocomp.Classes.ModeComboBoxItem()
        ModeComboBoxItem10 = New Iocomp.Classes.ModeComboBoxItem()
        ModeComboBoxItem11 = New Iocomp.Classes.ModeComboBoxItem()
        ModeComboBoxItem13 = New Iocomp.Classes.ModeComboBoxItem()
        ModeComboBoxItem14 = New Iocomp.Classes.ModeComboBoxItem()
        ModeComboBoxItem15 = New Iocomp.Classes.ModeComboBoxItem()
        ModeComboBoxItem16 = New Iocomp.Classes.ModeComboBoxItem()
        ModeComboBoxItem17 = New Iocomp.Classes.ModeComboBoxItem()
        ModeComboBoxItem18 = New Iocomp.Classes.ModeComboBoxItem()
        ModeComboBoxItem19 = New Iocomp.Classes.ModeComboBoxItem()
        ModeComboBoxItem20 = New Iocomp.Classes.ModeComboBoxItem()
        ModeComboBoxItem21 = New Iocomp.Classes.ModeComboBoxItem()
        ModeComboBoxItem22 = New Iocomp.Classes.ModeComboBoxItem()
        ModeComboBoxItem24 = New Iocomp.Classes.ModeComboBoxItem()
        ModeComboBoxItem25 = New Iocomp.Classes.ModeComboBoxItem()
        ModeComboBoxItem26 = New Iocomp.Classes.ModeComboBoxItem()
        ModeComboBoxItem27 = New Iocomp.Classes.ModeComboBoxItem()
        ModeComboBoxItem28 = New Iocomp.Classes.ModeComboBoxItem()
        ModeComboBoxItem29 = New Iocomp.Classes.ModeComboBoxItem()
        ModeComboBoxItem30 = New Iocomp.Classes.ModeComboBoxItem()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormMain))
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.RcvMsgTimeoutTimer = New System.Windows.Forms.Timer(Me.components)
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPageMain = New System.Windows.Forms.TabPage()
        Me.DisplayStringEquation = New Iocomp.Instrumentation.Standard.DisplayString()
        Me.DisplayStringInputB = New Iocomp.Instrumentation.Standard.DisplayString()
        Me.DisplayStringInputA = New Iocomp.Instrumentation.Standard.DisplayString()
        Me.DisplayDoubleEquation = New Iocomp.Instrumentation.Standard.DisplayDouble()
        Me.DisplayDoubleInputB = New Iocomp.Instrumentation.Standard.DisplayDouble()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblInputB = New System.Windows.Forms.Label()
        Me.lblInputA = New System.Windows.Forms.Label()
        Me.LedComm = New Iocomp.Instrumentation.Standard.Led()
        Me.MatrixLedsOutputStatus = New Iocomp.Instrumentation.Professional.MatrixLeds()
        Me.DisplayDoubleInputA = New Iocomp.Instrumentation.Standard.DisplayDouble()
        Me.TabPageDigInputSetup = New System.Windows.Forms.TabPage()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ModeComboBoxMeterMode = New Iocomp.Instrumentation.Standard.ModeComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.EditStringEquationUnits = New Iocomp.Instrumentation.Standard.EditString()
        Me.ModeComboBoxDirection = New Iocomp.Instrumentation.Standard.ModeComboBox()
        Me.EditDoubleAvgPeriod = New Iocomp.Instrumentation.Standard.EditDouble()
        Me.GroupBoxInputB = New System.Windows.Forms.GroupBox()
        Me.lblInputBType = New System.Windows.Forms.Label()
        Me.EditDoubleBMinFrequency = New Iocomp.Instrumentation.Standard.EditDouble()
        Me.lblBMinMax = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.EditStringBUnits = New Iocomp.Instrumentation.Standard.EditString()
        Me.EditDoubleBNormalization = New Iocomp.Instrumentation.Standard.EditDouble()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.ModeComboBoxInputBType = New Iocomp.Instrumentation.Standard.ModeComboBox()
        Me.GroupBoxInputA = New System.Windows.Forms.GroupBox()
        Me.lblInputAType = New System.Windows.Forms.Label()
        Me.EditDoubleAMinFrequency = New Iocomp.Instrumentation.Standard.EditDouble()
        Me.lblAMinMax = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.EditStringAUnits = New Iocomp.Instrumentation.Standard.EditString()
        Me.EditDoubleANormalization = New Iocomp.Instrumentation.Standard.EditDouble()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.ModeComboBoxInputAType = New Iocomp.Instrumentation.Standard.ModeComboBox()
        Me.ModeComboBoxEquation = New Iocomp.Instrumentation.Standard.ModeComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.lblAvgPeriod = New System.Windows.Forms.Label()
        Me.ModeComboBoxAveraging = New Iocomp.Instrumentation.Standard.ModeComboBox()
        Me.lblAveraging = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.EditDoubleLogicHighLevel = New Iocomp.Instrumentation.Standard.EditDouble()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.EditDoubleLogicLowLevel = New Iocomp.Instrumentation.Standard.EditDouble()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TabPageDigOutputSetup = New System.Windows.Forms.TabPage()
        Me.lblDigOutputTurnOffDelayTime = New System.Windows.Forms.Label()
        Me.EditDoubleDigOutputTurnOffDelayTime = New Iocomp.Instrumentation.Standard.EditDouble()
        Me.ModeComboBoxDigOutput = New Iocomp.Instrumentation.Standard.ModeComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.ModeComboBoxDigOutputSwitching = New Iocomp.Instrumentation.Standard.ModeComboBox()
        Me.lblDigOutputSwitching = New System.Windows.Forms.Label()
        Me.EditDoubleDigOutputSetpoint2 = New Iocomp.Instrumentation.Standard.EditDouble()
        Me.EditDoubleDigOutputSetpoint1 = New Iocomp.Instrumentation.Standard.EditDouble()
        Me.lblDigOutputTurnOnDelayTime = New System.Windows.Forms.Label()
        Me.EditDoubleDigOutputTurnOnDelayTime = New Iocomp.Instrumentation.Standard.EditDouble()
        Me.ModeComboBoxDigOutputLatchMode = New Iocomp.Instrumentation.Standard.ModeComboBox()
        Me.lblDigOutputLatchMode = New System.Windows.Forms.Label()
        Me.ModeComboBoxDigOutputSource = New Iocomp.Instrumentation.Standard.ModeComboBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.TabPageAnalogOutputSetup = New System.Windows.Forms.TabPage()
        Me.lblAnalogOutputMaxValue = New System.Windows.Forms.Label()
        Me.lblAnalogOutputMinValue = New System.Windows.Forms.Label()
        Me.EditDoubleAnalogOutputMaxValue = New Iocomp.Instrumentation.Standard.EditDouble()
        Me.EditDoubleAnalogOutputMinValue = New Iocomp.Instrumentation.Standard.EditDouble()
        Me.ModeComboBoxAnalogOutputRange = New Iocomp.Instrumentation.Standard.ModeComboBox()
        Me.lblAnalogOutputRange = New System.Windows.Forms.Label()
        Me.ModeComboBoxAnalogOutputSource = New Iocomp.Instrumentation.Standard.ModeComboBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.TabPageSecurity = New System.Windows.Forms.TabPage()
        Me.btnResetCtrB = New System.Windows.Forms.Button()
        Me.btnResetCtrA = New System.Windows.Forms.Button()
        Me.ModeComboBoxKeyboardLock = New Iocomp.Instrumentation.Standard.ModeComboBox()
        Me.EditStringNewSecurityCode = New Iocomp.Instrumentation.Standard.EditString()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.ModeComboBoxAlarmHoldOff = New Iocomp.Instrumentation.Standard.ModeComboBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.btnAlarmReset = New System.Windows.Forms.Button()
        Me.TabPageVerify = New System.Windows.Forms.TabPage()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.SwitchPanelVerifyMode = New Iocomp.Instrumentation.Standard.SwitchPanel()
        Me.EditDoubleVerifyInputB = New Iocomp.Instrumentation.Standard.EditDouble()
        Me.lblVerifyInputB = New System.Windows.Forms.Label()
        Me.EditDoubleVerifyInputA = New Iocomp.Instrumentation.Standard.EditDouble()
        Me.lblVerifyInputA = New System.Windows.Forms.Label()
        Me.TabPageDiagnostics = New System.Windows.Forms.TabPage()
        Me.SwitchPanelDiagnosticsMode = New Iocomp.Instrumentation.Standard.SwitchPanel()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.SwitchLedRelay2 = New Iocomp.Instrumentation.Standard.SwitchLed()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.SwitchLedRelay1 = New Iocomp.Instrumentation.Standard.SwitchLed()
        Me.lblDiagnosticsDig2 = New System.Windows.Forms.Label()
        Me.SwitchLedDig2 = New Iocomp.Instrumentation.Standard.SwitchLed()
        Me.lblDiagnosticsDig1 = New System.Windows.Forms.Label()
        Me.SwitchLedDig1 = New Iocomp.Instrumentation.Standard.SwitchLed()
        Me.TabPageAnalogOutputCalibration = New System.Windows.Forms.TabPage()
        Me.StatusBar2 = New System.Windows.Forms.StatusBar()
        Me.StatusBarPanel2 = New System.Windows.Forms.StatusBarPanel()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.lblNegMinResult = New System.Windows.Forms.Label()
        Me.EditDoubleCalibratedNegMin = New Iocomp.Instrumentation.Standard.EditDouble()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.lblNegMaxResult = New System.Windows.Forms.Label()
        Me.lblPosMinResult = New System.Windows.Forms.Label()
        Me.lblPosMaxResult = New System.Windows.Forms.Label()
        Me.EditDoubleCalibratedPosMax = New Iocomp.Instrumentation.Standard.EditDouble()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.EditDoubleCalibratedPosMin = New Iocomp.Instrumentation.Standard.EditDouble()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.EditDoubleCalibratedNegMax = New Iocomp.Instrumentation.Standard.EditDouble()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.EditDoubleUncalibratedNegMin = New Iocomp.Instrumentation.Standard.EditDouble()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.EditDoubleUncalibratedPosMax = New Iocomp.Instrumentation.Standard.EditDouble()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.EditDoubleUncalibratedPosMin = New Iocomp.Instrumentation.Standard.EditDouble()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.EditDoubleUncalibratedNegMax = New Iocomp.Instrumentation.Standard.EditDouble()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.btnStart = New System.Windows.Forms.Button()
        Me.TabPagePlotting = New System.Windows.Forms.TabPage()
        Me.DisplayStringLogFilePath = New Iocomp.Instrumentation.Standard.DisplayString()
        Me.btnBrowse = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.DisplayDoublePlotEquationSpan = New Iocomp.Instrumentation.Standard.DisplayDouble()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.DisplayDoublePlotInputBSpan = New Iocomp.Instrumentation.Standard.DisplayDouble()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.DisplayDoublePlotInputASpan = New Iocomp.Instrumentation.Standard.DisplayDouble()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.chkDataLogging = New System.Windows.Forms.CheckBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.EditDoublePlotEquationHighLimit = New Iocomp.Instrumentation.Standard.EditDouble()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.EditDoublePlotEquationLowLimit = New Iocomp.Instrumentation.Standard.EditDouble()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.EditDoublePlotInputBHighLimit = New Iocomp.Instrumentation.Standard.EditDouble()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.EditDoublePlotInputBLowLimit = New Iocomp.Instrumentation.Standard.EditDouble()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.EditDoublePlotInputAHighLimit = New Iocomp.Instrumentation.Standard.EditDouble()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.EditDoublePlotInputALowLimit = New Iocomp.Instrumentation.Standard.EditDouble()
        Me.chkPlotEquation = New System.Windows.Forms.CheckBox()
        Me.chkPlotInputB = New System.Windows.Forms.CheckBox()
        Me.chkPlotInputA = New System.Windows.Forms.CheckBox()
        Me.StatusBar1 = New System.Windows.Forms.StatusBar()
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel()
        Me.MainMenu1 = New System.Windows.Forms.MainMenu(Me.components)
        Me.MenuItem1 = New System.Windows.Forms.MenuItem()
        Me.MenuProgramDatabaseOpen = New System.Windows.Forms.MenuItem()
        Me.MenuProgramDatabaseSave = New System.Windows.Forms.MenuItem()
        Me.MenuItem6 = New System.Windows.Forms.MenuItem()
        Me.MenuProgramCommPort = New System.Windows.Forms.MenuItem()
        Me.MenuItem4 = New System.Windows.Forms.MenuItem()
        Me.MenuProgramAbout = New System.Windows.Forms.MenuItem()
        Me.MenuItem3 = New System.Windows.Forms.MenuItem()
        Me.MenuProgramExit = New System.Windows.Forms.MenuItem()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.TabControl1.SuspendLayout()
        Me.TabPageMain.SuspendLayout()
        Me.TabPageDigInputSetup.SuspendLayout()
        Me.GroupBoxInputB.SuspendLayout()
        Me.GroupBoxInputA.SuspendLayout()
        Me.TabPageDigOutputSetup.SuspendLayout()
        Me.TabPageAnalogOutputSetup.SuspendLayout()
        Me.TabPageSecurity.SuspendLayout()
        Me.TabPageVerify.SuspendLayout()
        Me.TabPageDiagnostics.SuspendLayout()
        Me.TabPageAnalogOutputCalibration.SuspendLayout()
        CType(Me.StatusBarPanel2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabPagePlotting.SuspendLayout()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 200
        '
        'RcvMsgTimeoutTimer
        '
        Me.RcvMsgTimeoutTimer.Interval = 500
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPageMain)
        Me.TabControl1.Controls.Add(Me.TabPageDigInputSetup)
        Me.TabControl1.Controls.Add(Me.TabPageDigOutputSetup)
        Me.TabControl1.Controls.Add(Me.TabPageAnalogOutputSetup)
        Me.TabControl1.Controls.Add(Me.TabPageSecurity)
        Me.TabControl1.Controls.Add(Me.TabPageVerify)
        Me.TabControl1.Controls.Add(Me.TabPageDiagnostics)
        Me.TabControl1.Controls.Add(Me.TabPageAnalogOutputCalibration)
        Me.TabControl1.Controls.Add(Me.TabPagePlotting)
        Me.TabControl1.Location = New System.Drawing.Point(8, 25)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1161, 378)
        Me.TabControl1.TabIndex = 0
        '
        'TabPageMain
        '
        Me.TabPageMain.Controls.Add(Me.DisplayStringEquation)
        Me.TabPageMain.Controls.Add(Me.DisplayStringInputB)
        Me.TabPageMain.Controls.Add(Me.DisplayStringInputA)
        Me.TabPageMain.Controls.Add(Me.DisplayDoubleEquation)
        Me.TabPageMain.Controls.Add(Me.DisplayDoubleInputB)
        Me.TabPageMain.Controls.Add(Me.Label1)
        Me.TabPageMain.Controls.Add(Me.Label3)
        Me.TabPageMain.Controls.Add(Me.lblInputB)
        Me.TabPageMain.Controls.Add(Me.lblInputA)
        Me.TabPageMain.Controls.Add(Me.LedComm)
        Me.TabPageMain.Controls.Add(Me.MatrixLedsOutputStatus)
        Me.TabPageMain.Controls.Add(Me.DisplayDoubleInputA)
        Me.TabPageMain.Location = New System.Drawing.Point(4, 25)
        Me.TabPageMain.Name = "TabPageMain"
        Me.TabPageMain.Size = New System.Drawing.Size(1153, 349)
        Me.TabPageMain.TabIndex = 0
        Me.TabPageMain.Text = "Main"
        '
        'DisplayStringEquation
        '
        Me.DisplayStringEquation.LoadingBegin()
        Me.DisplayStringEquation.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DisplayStringEquation.Location = New System.Drawing.Point(325, 230)
        Me.DisplayStringEquation.Name = "DisplayStringEquation"
        Me.DisplayStringEquation.Size = New System.Drawing.Size(414, 40)
        Me.DisplayStringEquation.Value.AsString = "-----"
        Me.DisplayStringEquation.Visible = False
        Me.DisplayStringEquation.LoadingEnd()
        '
        'DisplayStringInputB
        '
        Me.DisplayStringInputB.LoadingBegin()
        Me.DisplayStringInputB.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DisplayStringInputB.Location = New System.Drawing.Point(325, 155)
        Me.DisplayStringInputB.Name = "DisplayStringInputB"
        Me.DisplayStringInputB.Size = New System.Drawing.Size(414, 40)
        Me.DisplayStringInputB.Value.AsString = "LOW"
        Me.DisplayStringInputB.Visible = False
        Me.DisplayStringInputB.LoadingEnd()
        '
        'DisplayStringInputA
        '
        Me.DisplayStringInputA.LoadingBegin()
        Me.DisplayStringInputA.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DisplayStringInputA.Location = New System.Drawing.Point(325, 80)
        Me.DisplayStringInputA.Name = "DisplayStringInputA"
        Me.DisplayStringInputA.Size = New System.Drawing.Size(414, 40)
        Me.DisplayStringInputA.Value.AsString = "LOW"
        Me.DisplayStringInputA.Visible = False
        Me.DisplayStringInputA.LoadingEnd()
        '
        'DisplayDoubleEquation
        '
        Me.DisplayDoubleEquation.LoadingBegin()
        Me.DisplayDoubleEquation.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DisplayDoubleEquation.Location = New System.Drawing.Point(325, 230)
        Me.DisplayDoubleEquation.Name = "DisplayDoubleEquation"
        Me.DisplayDoubleEquation.Size = New System.Drawing.Size(414, 40)
        Me.DisplayDoubleEquation.TextFormatting.Precision = 8
        Me.DisplayDoubleEquation.TextFormatting.PrecisionStyle = Iocomp.Types.PrecisionStyle.SignificantDigits
        Me.DisplayDoubleEquation.TextFormatting.Style = Iocomp.Types.TextFormatDoubleStyle.Scientific
        Me.DisplayDoubleEquation.TextLayout.AlignmentHorizontal.Style = System.Drawing.StringAlignment.Near
        Me.DisplayDoubleEquation.LoadingEnd()
        '
        'DisplayDoubleInputB
        '
        Me.DisplayDoubleInputB.LoadingBegin()
        Me.DisplayDoubleInputB.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DisplayDoubleInputB.Location = New System.Drawing.Point(325, 155)
        Me.DisplayDoubleInputB.Name = "DisplayDoubleInputB"
        Me.DisplayDoubleInputB.Size = New System.Drawing.Size(414, 40)
        Me.DisplayDoubleInputB.TextFormatting.PrecisionStyle = Iocomp.Types.PrecisionStyle.FixedDecimalPoints
        Me.DisplayDoubleInputB.TextLayout.AlignmentHorizontal.Style = System.Drawing.StringAlignment.Near
        Me.DisplayDoubleInputB.LoadingEnd()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(128, 89)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(75, 25)
        Me.Label1.TabIndex = 20
        Me.Label1.Text = "Online"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(210, 237)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(104, 25)
        Me.Label3.TabIndex = 19
        Me.Label3.Text = "Equation:"
        '
        'lblInputB
        '
        Me.lblInputB.AutoSize = True
        Me.lblInputB.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInputB.Location = New System.Drawing.Point(210, 162)
        Me.lblInputB.Name = "lblInputB"
        Me.lblInputB.Size = New System.Drawing.Size(87, 25)
        Me.lblInputB.TabIndex = 18
        Me.lblInputB.Text = "Input B:"
        '
        'lblInputA
        '
        Me.lblInputA.AutoSize = True
        Me.lblInputA.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInputA.Location = New System.Drawing.Point(210, 87)
        Me.lblInputA.Name = "lblInputA"
        Me.lblInputA.Size = New System.Drawing.Size(88, 25)
        Me.lblInputA.TabIndex = 17
        Me.lblInputA.Text = "Input A:"
        '
        'LedComm
        '
        Me.LedComm.LoadingBegin()
        Me.LedComm.Location = New System.Drawing.Point(143, 117)
        Me.LedComm.Name = "LedComm"
        Me.LedComm.Size = New System.Drawing.Size(38, 36)
        Me.LedComm.LoadingEnd()
        '
        'MatrixLedsOutputStatus
        '
        Me.MatrixLedsOutputStatus.LoadingBegin()
        MatrixLed1.ColorActive = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        MatrixLed1.ColorInactive = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        MatrixLed1.ColorInactiveAuto = False
        MatrixLed1.Text = "Alarm"
        MatrixLed2.ColorActive = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        MatrixLed2.ColorInactive = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        MatrixLed2.ColorInactiveAuto = False
        MatrixLed2.Text = "Dig. 1"
        MatrixLed3.ColorActive = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        MatrixLed3.ColorInactive = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        MatrixLed3.ColorInactiveAuto = False
        MatrixLed3.Text = "Dig. 2"
        MatrixLed4.ColorActive = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        MatrixLed4.ColorInactive = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        MatrixLed4.ColorInactiveAuto = False
        MatrixLed4.Text = "Relay 1"
        MatrixLed5.ColorActive = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        MatrixLed5.ColorInactive = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        MatrixLed5.ColorInactiveAuto = False
        MatrixLed5.Text = "Relay 2"
        Me.MatrixLedsOutputStatus.Leds.Add(MatrixLed1)
        Me.MatrixLedsOutputStatus.Leds.Add(MatrixLed2)
        Me.MatrixLedsOutputStatus.Leds.Add(MatrixLed3)
        Me.MatrixLedsOutputStatus.Leds.Add(MatrixLed4)
        Me.MatrixLedsOutputStatus.Leds.Add(MatrixLed5)
        Me.MatrixLedsOutputStatus.Location = New System.Drawing.Point(768, 80)
        Me.MatrixLedsOutputStatus.MatrixSettings.ColCount = 1
        Me.MatrixLedsOutputStatus.MatrixSettings.ColWidth = 74
        Me.MatrixLedsOutputStatus.MatrixSettings.RowHeight = 36
        Me.MatrixLedsOutputStatus.Name = "MatrixLedsOutputStatus"
        Me.MatrixLedsOutputStatus.Size = New System.Drawing.Size(74, 188)
        Me.MatrixLedsOutputStatus.LoadingEnd()
        '
        'DisplayDoubleInputA
        '
        Me.DisplayDoubleInputA.LoadingBegin()
        Me.DisplayDoubleInputA.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DisplayDoubleInputA.Location = New System.Drawing.Point(325, 80)
        Me.DisplayDoubleInputA.Name = "DisplayDoubleInputA"
        Me.DisplayDoubleInputA.Size = New System.Drawing.Size(414, 40)
        Me.DisplayDoubleInputA.TextFormatting.PrecisionStyle = Iocomp.Types.PrecisionStyle.FixedDecimalPoints
        Me.DisplayDoubleInputA.TextLayout.AlignmentHorizontal.Style = System.Drawing.StringAlignment.Near
        Me.DisplayDoubleInputA.LoadingEnd()
        '
        'TabPageDigInputSetup
        '
        Me.TabPageDigInputSetup.Controls.Add(Me.Label4)
        Me.TabPageDigInputSetup.Controls.Add(Me.ModeComboBoxMeterMode)
        Me.TabPageDigInputSetup.Controls.Add(Me.Label5)
        Me.TabPageDigInputSetup.Controls.Add(Me.EditStringEquationUnits)
        Me.TabPageDigInputSetup.Controls.Add(Me.ModeComboBoxDirection)
        Me.TabPageDigInputSetup.Controls.Add(Me.EditDoubleAvgPeriod)
        Me.TabPageDigInputSetup.Controls.Add(Me.GroupBoxInputB)
        Me.TabPageDigInputSetup.Controls.Add(Me.GroupBoxInputA)
        Me.TabPageDigInputSetup.Controls.Add(Me.ModeComboBoxEquation)
        Me.TabPageDigInputSetup.Controls.Add(Me.Label10)
        Me.TabPageDigInputSetup.Controls.Add(Me.lblAvgPeriod)
        Me.TabPageDigInputSetup.Controls.Add(Me.ModeComboBoxAveraging)
        Me.TabPageDigInputSetup.Controls.Add(Me.lblAveraging)
        Me.TabPageDigInputSetup.Controls.Add(Me.Label7)
        Me.TabPageDigInputSetup.Controls.Add(Me.EditDoubleLogicHighLevel)
        Me.TabPageDigInputSetup.Controls.Add(Me.Label6)
        Me.TabPageDigInputSetup.Controls.Add(Me.EditDoubleLogicLowLevel)
        Me.TabPageDigInputSetup.Controls.Add(Me.Label2)
        Me.TabPageDigInputSetup.Location = New System.Drawing.Point(4, 25)
        Me.TabPageDigInputSetup.Name = "TabPageDigInputSetup"
        Me.TabPageDigInputSetup.Size = New System.Drawing.Size(1153, 349)
        Me.TabPageDigInputSetup.TabIndex = 1
        Me.TabPageDigInputSetup.Text = "Digital Input Setup"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(34, 37)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(83, 17)
        Me.Label4.TabIndex = 31
        Me.Label4.Text = "Meter Mode"
        '
        'ModeComboBoxMeterMode
        '
        Me.ModeComboBoxMeterMode.LoadingBegin()
        ModeComboBoxItem1.Text = "Tachometer"
        ModeComboBoxItem12.Text = "Counter"
        ModeComboBoxItem12.Value = 1.0R
        Me.ModeComboBoxMeterMode.Items.Add(ModeComboBoxItem1)
        Me.ModeComboBoxMeterMode.Items.Add(ModeComboBoxItem12)
        Me.ModeComboBoxMeterMode.Location = New System.Drawing.Point(19, 67)
        Me.ModeComboBoxMeterMode.Name = "ModeComboBoxMeterMode"
        Me.ModeComboBoxMeterMode.Size = New System.Drawing.Size(106, 24)
        Me.ModeComboBoxMeterMode.TabIndex = 30
        Me.ModeComboBoxMeterMode.LoadingEnd()
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(154, 111)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(104, 17)
        Me.Label5.TabIndex = 29
        Me.Label5.Text = "Equation Units:"
        '
        'EditStringEquationUnits
        '
        Me.EditStringEquationUnits.LoadingBegin()
        Me.EditStringEquationUnits.Location = New System.Drawing.Point(269, 108)
        Me.EditStringEquationUnits.MaxLength = 10
        Me.EditStringEquationUnits.Name = "EditStringEquationUnits"
        Me.EditStringEquationUnits.Size = New System.Drawing.Size(134, 22)
        Me.EditStringEquationUnits.TabIndex = 3
        Me.EditStringEquationUnits.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.EditStringEquationUnits.Value.AsString = ""
        Me.EditStringEquationUnits.LoadingEnd()
        '
        'ModeComboBoxDirection
        '
        Me.ModeComboBoxDirection.LoadingBegin()
        ModeComboBoxItem23.Text = "None"
        ModeComboBoxItem31.Text = "Direction Bit High"
        ModeComboBoxItem31.Value = 1.0R
        ModeComboBoxItem32.Text = "Direction Bit Low"
        ModeComboBoxItem32.Value = 2.0R
        ModeComboBoxItem33.Text = "Quadrature (ALB)"
        ModeComboBoxItem33.Value = 3.0R
        ModeComboBoxItem34.Text = "Quadrature (BLA)"
        ModeComboBoxItem34.Value = 4.0R
        Me.ModeComboBoxDirection.Items.Add(ModeComboBoxItem23)
        Me.ModeComboBoxDirection.Items.Add(ModeComboBoxItem31)
        Me.ModeComboBoxDirection.Items.Add(ModeComboBoxItem32)
        Me.ModeComboBoxDirection.Items.Add(ModeComboBoxItem33)
        Me.ModeComboBoxDirection.Items.Add(ModeComboBoxItem34)
        Me.ModeComboBoxDirection.Location = New System.Drawing.Point(269, 25)
        Me.ModeComboBoxDirection.Name = "ModeComboBoxDirection"
        Me.ModeComboBoxDirection.Size = New System.Drawing.Size(134, 24)
        Me.ModeComboBoxDirection.TabIndex = 1
        Me.ModeComboBoxDirection.LoadingEnd()
        '
        'EditDoubleAvgPeriod
        '
        Me.EditDoubleAvgPeriod.LoadingBegin()
        Me.EditDoubleAvgPeriod.Location = New System.Drawing.Point(269, 271)
        Me.EditDoubleAvgPeriod.Name = "EditDoubleAvgPeriod"
        Me.EditDoubleAvgPeriod.Size = New System.Drawing.Size(134, 22)
        Me.EditDoubleAvgPeriod.TabIndex = 7
        Me.EditDoubleAvgPeriod.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.EditDoubleAvgPeriod.TextFormatting.Precision = 2
        Me.EditDoubleAvgPeriod.TextFormatting.PrecisionStyle = Iocomp.Types.PrecisionStyle.FixedDecimalPoints
        Me.EditDoubleAvgPeriod.TextFormatting.UnitsText = " seconds"
        Me.EditDoubleAvgPeriod.Value.AsDouble = 0.1R
        Me.EditDoubleAvgPeriod.Value.Max = 5.0R
        Me.EditDoubleAvgPeriod.LoadingEnd()
        '
        'GroupBoxInputB
        '
        Me.GroupBoxInputB.Controls.Add(Me.lblInputBType)
        Me.GroupBoxInputB.Controls.Add(Me.EditDoubleBMinFrequency)
        Me.GroupBoxInputB.Controls.Add(Me.lblBMinMax)
        Me.GroupBoxInputB.Controls.Add(Me.Label29)
        Me.GroupBoxInputB.Controls.Add(Me.EditStringBUnits)
        Me.GroupBoxInputB.Controls.Add(Me.EditDoubleBNormalization)
        Me.GroupBoxInputB.Controls.Add(Me.Label30)
        Me.GroupBoxInputB.Controls.Add(Me.ModeComboBoxInputBType)
        Me.GroupBoxInputB.Location = New System.Drawing.Point(826, 25)
        Me.GroupBoxInputB.Name = "GroupBoxInputB"
        Me.GroupBoxInputB.Size = New System.Drawing.Size(297, 240)
        Me.GroupBoxInputB.TabIndex = 9
        Me.GroupBoxInputB.TabStop = False
        Me.GroupBoxInputB.Text = "Input B"
        '
        'lblInputBType
        '
        Me.lblInputBType.Location = New System.Drawing.Point(29, 30)
        Me.lblInputBType.Name = "lblInputBType"
        Me.lblInputBType.Size = New System.Drawing.Size(91, 18)
        Me.lblInputBType.TabIndex = 32
        Me.lblInputBType.Text = "Input Type:"
        Me.lblInputBType.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'EditDoubleBMinFrequency
        '
        Me.EditDoubleBMinFrequency.LoadingBegin()
        Me.EditDoubleBMinFrequency.Location = New System.Drawing.Point(134, 65)
        Me.EditDoubleBMinFrequency.Name = "EditDoubleBMinFrequency"
        Me.EditDoubleBMinFrequency.Size = New System.Drawing.Size(120, 22)
        Me.EditDoubleBMinFrequency.TabIndex = 1
        Me.EditDoubleBMinFrequency.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.EditDoubleBMinFrequency.TextFormatting.PrecisionStyle = Iocomp.Types.PrecisionStyle.FixedDecimalPoints
        Me.EditDoubleBMinFrequency.TextFormatting.UnitsText = " Hz"
        Me.EditDoubleBMinFrequency.LoadingEnd()
        '
        'lblBMinMax
        '
        Me.lblBMinMax.Location = New System.Drawing.Point(18, 67)
        Me.lblBMinMax.Name = "lblBMinMax"
        Me.lblBMinMax.Size = New System.Drawing.Size(102, 18)
        Me.lblBMinMax.TabIndex = 30
        Me.lblBMinMax.Text = "Min. Frequency:"
        Me.lblBMinMax.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(80, 156)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(44, 17)
        Me.Label29.TabIndex = 27
        Me.Label29.Text = "Units:"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'EditStringBUnits
        '
        Me.EditStringBUnits.LoadingBegin()
        Me.EditStringBUnits.Location = New System.Drawing.Point(134, 156)
        Me.EditStringBUnits.MaxLength = 10
        Me.EditStringBUnits.Name = "EditStringBUnits"
        Me.EditStringBUnits.Size = New System.Drawing.Size(120, 22)
        Me.EditStringBUnits.TabIndex = 3
        Me.EditStringBUnits.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.EditStringBUnits.Value.AsString = ""
        Me.EditStringBUnits.LoadingEnd()
        '
        'EditDoubleBNormalization
        '
        Me.EditDoubleBNormalization.LoadingBegin()
        Me.EditDoubleBNormalization.Location = New System.Drawing.Point(134, 110)
        Me.EditDoubleBNormalization.Name = "EditDoubleBNormalization"
        Me.EditDoubleBNormalization.Size = New System.Drawing.Size(120, 22)
        Me.EditDoubleBNormalization.TabIndex = 2
        Me.EditDoubleBNormalization.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.EditDoubleBNormalization.TextFormatting.Precision = 4
        Me.EditDoubleBNormalization.TextFormatting.PrecisionStyle = Iocomp.Types.PrecisionStyle.SignificantDigits
        Me.EditDoubleBNormalization.TextFormatting.Style = Iocomp.Types.TextFormatDoubleStyle.Scientific
        Me.EditDoubleBNormalization.LoadingEnd()
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(28, 110)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(98, 17)
        Me.Label30.TabIndex = 26
        Me.Label30.Text = "Normalization:"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ModeComboBoxInputBType
        '
        Me.ModeComboBoxInputBType.LoadingBegin()
        Me.ModeComboBoxInputBType.ItemHeight = 16
        ModeComboBoxItem35.Text = "Period"
        ModeComboBoxItem36.Text = "Frequency"
        ModeComboBoxItem36.Value = 1.0R
        Me.ModeComboBoxInputBType.Items.Add(ModeComboBoxItem35)
        Me.ModeComboBoxInputBType.Items.Add(ModeComboBoxItem36)
        Me.ModeComboBoxInputBType.Location = New System.Drawing.Point(134, 28)
        Me.ModeComboBoxInputBType.Name = "ModeComboBoxInputBType"
        Me.ModeComboBoxInputBType.Size = New System.Drawing.Size(120, 24)
        Me.ModeComboBoxInputBType.TabIndex = 0
        Me.ModeComboBoxInputBType.LoadingEnd()
        '
        'GroupBoxInputA
        '
        Me.GroupBoxInputA.Controls.Add(Me.lblInputAType)
        Me.GroupBoxInputA.Controls.Add(Me.EditDoubleAMinFrequency)
        Me.GroupBoxInputA.Controls.Add(Me.lblAMinMax)
        Me.GroupBoxInputA.Controls.Add(Me.Label13)
        Me.GroupBoxInputA.Controls.Add(Me.EditStringAUnits)
        Me.GroupBoxInputA.Controls.Add(Me.EditDoubleANormalization)
        Me.GroupBoxInputA.Controls.Add(Me.Label11)
        Me.GroupBoxInputA.Controls.Add(Me.ModeComboBoxInputAType)
        Me.GroupBoxInputA.Location = New System.Drawing.Point(470, 25)
        Me.GroupBoxInputA.Name = "GroupBoxInputA"
        Me.GroupBoxInputA.Size = New System.Drawing.Size(298, 240)
        Me.GroupBoxInputA.TabIndex = 8
        Me.GroupBoxInputA.TabStop = False
        Me.GroupBoxInputA.Text = "Input A"
        '
        'lblInputAType
        '
        Me.lblInputAType.Location = New System.Drawing.Point(29, 30)
        Me.lblInputAType.Name = "lblInputAType"
        Me.lblInputAType.Size = New System.Drawing.Size(91, 18)
        Me.lblInputAType.TabIndex = 31
        Me.lblInputAType.Text = "Input Type:"
        Me.lblInputAType.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'EditDoubleAMinFrequency
        '
        Me.EditDoubleAMinFrequency.LoadingBegin()
        Me.EditDoubleAMinFrequency.Location = New System.Drawing.Point(134, 65)
        Me.EditDoubleAMinFrequency.Name = "EditDoubleAMinFrequency"
        Me.EditDoubleAMinFrequency.Size = New System.Drawing.Size(120, 22)
        Me.EditDoubleAMinFrequency.TabIndex = 1
        Me.EditDoubleAMinFrequency.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.EditDoubleAMinFrequency.TextFormatting.PrecisionStyle = Iocomp.Types.PrecisionStyle.FixedDecimalPoints
        Me.EditDoubleAMinFrequency.TextFormatting.UnitsText = " Hz"
        Me.EditDoubleAMinFrequency.LoadingEnd()
        '
        'lblAMinMax
        '
        Me.lblAMinMax.Location = New System.Drawing.Point(18, 67)
        Me.lblAMinMax.Name = "lblAMinMax"
        Me.lblAMinMax.Size = New System.Drawing.Size(102, 18)
        Me.lblAMinMax.TabIndex = 30
        Me.lblAMinMax.Text = "Min. Frequency:"
        Me.lblAMinMax.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(80, 156)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(44, 17)
        Me.Label13.TabIndex = 27
        Me.Label13.Text = "Units:"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'EditStringAUnits
        '
        Me.EditStringAUnits.LoadingBegin()
        Me.EditStringAUnits.Location = New System.Drawing.Point(134, 156)
        Me.EditStringAUnits.MaxLength = 10
        Me.EditStringAUnits.Name = "EditStringAUnits"
        Me.EditStringAUnits.Size = New System.Drawing.Size(120, 22)
        Me.EditStringAUnits.TabIndex = 3
        Me.EditStringAUnits.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.EditStringAUnits.Value.AsString = ""
        Me.EditStringAUnits.LoadingEnd()
        '
        'EditDoubleANormalization
        '
        Me.EditDoubleANormalization.LoadingBegin()
        Me.EditDoubleANormalization.Location = New System.Drawing.Point(134, 110)
        Me.EditDoubleANormalization.Name = "EditDoubleANormalization"
        Me.EditDoubleANormalization.Size = New System.Drawing.Size(120, 22)
        Me.EditDoubleANormalization.TabIndex = 2
        Me.EditDoubleANormalization.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.EditDoubleANormalization.TextFormatting.Precision = 4
        Me.EditDoubleANormalization.TextFormatting.PrecisionStyle = Iocomp.Types.PrecisionStyle.SignificantDigits
        Me.EditDoubleANormalization.TextFormatting.Style = Iocomp.Types.TextFormatDoubleStyle.Scientific
        Me.EditDoubleANormalization.LoadingEnd()
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(28, 110)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(98, 17)
        Me.Label11.TabIndex = 26
        Me.Label11.Text = "Normalization:"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ModeComboBoxInputAType
        '
        Me.ModeComboBoxInputAType.LoadingBegin()
        Me.ModeComboBoxInputAType.ItemHeight = 16
        ModeComboBoxItem2.Text = "Period"
        ModeComboBoxItem3.Text = "Frequency"
        ModeComboBoxItem3.Value = 1.0R
        Me.ModeComboBoxInputAType.Items.Add(ModeComboBoxItem2)
        Me.ModeComboBoxInputAType.Items.Add(ModeComboBoxItem3)
        Me.ModeComboBoxInputAType.Location = New System.Drawing.Point(134, 28)
        Me.ModeComboBoxInputAType.Name = "ModeComboBoxInputAType"
        Me.ModeComboBoxInputAType.Size = New System.Drawing.Size(120, 24)
        Me.ModeComboBoxInputAType.TabIndex = 0
        Me.ModeComboBoxInputAType.LoadingEnd()
        '
        'ModeComboBoxEquation
        '
        Me.ModeComboBoxEquation.LoadingBegin()
        ModeComboBoxItem4.Text = "A"
        ModeComboBoxItem5.Text = "1/A"
        ModeComboBoxItem5.Value = 1.0R
        Me.ModeComboBoxEquation.Items.Add(ModeComboBoxItem4)
        Me.ModeComboBoxEquation.Items.Add(ModeComboBoxItem5)
        Me.ModeComboBoxEquation.Location = New System.Drawing.Point(269, 67)
        Me.ModeComboBoxEquation.Name = "ModeComboBoxEquation"
        Me.ModeComboBoxEquation.Size = New System.Drawing.Size(134, 24)
        Me.ModeComboBoxEquation.TabIndex = 2
        Me.ModeComboBoxEquation.LoadingEnd()
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(192, 69)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(68, 17)
        Me.Label10.TabIndex = 14
        Me.Label10.Text = "Equation:"
        '
        'lblAvgPeriod
        '
        Me.lblAvgPeriod.AutoSize = True
        Me.lblAvgPeriod.Location = New System.Drawing.Point(144, 273)
        Me.lblAvgPeriod.Name = "lblAvgPeriod"
        Me.lblAvgPeriod.Size = New System.Drawing.Size(121, 17)
        Me.lblAvgPeriod.TabIndex = 12
        Me.lblAvgPeriod.Text = "Averaging Period:"
        '
        'ModeComboBoxAveraging
        '
        Me.ModeComboBoxAveraging.LoadingBegin()
        ModeComboBoxItem6.Text = "Off"
        ModeComboBoxItem7.Text = "On"
        ModeComboBoxItem7.Value = 1.0R
        Me.ModeComboBoxAveraging.Items.Add(ModeComboBoxItem6)
        Me.ModeComboBoxAveraging.Items.Add(ModeComboBoxItem7)
        Me.ModeComboBoxAveraging.Location = New System.Drawing.Point(269, 230)
        Me.ModeComboBoxAveraging.Name = "ModeComboBoxAveraging"
        Me.ModeComboBoxAveraging.Size = New System.Drawing.Size(134, 24)
        Me.ModeComboBoxAveraging.TabIndex = 6
        Me.ModeComboBoxAveraging.LoadingEnd()
        '
        'lblAveraging
        '
        Me.lblAveraging.AutoSize = True
        Me.lblAveraging.Location = New System.Drawing.Point(182, 232)
        Me.lblAveraging.Name = "lblAveraging"
        Me.lblAveraging.Size = New System.Drawing.Size(76, 17)
        Me.lblAveraging.TabIndex = 10
        Me.lblAveraging.Text = "Averaging:"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(144, 192)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(117, 17)
        Me.Label7.TabIndex = 9
        Me.Label7.Text = "Logic High Level:"
        '
        'EditDoubleLogicHighLevel
        '
        Me.EditDoubleLogicHighLevel.LoadingBegin()
        Me.EditDoubleLogicHighLevel.Location = New System.Drawing.Point(269, 189)
        Me.EditDoubleLogicHighLevel.Name = "EditDoubleLogicHighLevel"
        Me.EditDoubleLogicHighLevel.Size = New System.Drawing.Size(134, 22)
        Me.EditDoubleLogicHighLevel.TabIndex = 5
        Me.EditDoubleLogicHighLevel.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.EditDoubleLogicHighLevel.TextFormatting.Precision = 2
        Me.EditDoubleLogicHighLevel.TextFormatting.PrecisionStyle = Iocomp.Types.PrecisionStyle.FixedDecimalPoints
        Me.EditDoubleLogicHighLevel.TextFormatting.UnitsText = " volts"
        Me.EditDoubleLogicHighLevel.Value.AsDouble = 5.0R
        Me.EditDoubleLogicHighLevel.Value.Max = 24.0R
        Me.EditDoubleLogicHighLevel.LoadingEnd()
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(144, 151)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(113, 17)
        Me.Label6.TabIndex = 7
        Me.Label6.Text = "Logic Low Level:"
        '
        'EditDoubleLogicLowLevel
        '
        Me.EditDoubleLogicLowLevel.LoadingBegin()
        Me.EditDoubleLogicLowLevel.Location = New System.Drawing.Point(269, 149)
        Me.EditDoubleLogicLowLevel.Name = "EditDoubleLogicLowLevel"
        Me.EditDoubleLogicLowLevel.Size = New System.Drawing.Size(134, 22)
        Me.EditDoubleLogicLowLevel.TabIndex = 4
        Me.EditDoubleLogicLowLevel.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.EditDoubleLogicLowLevel.TextFormatting.Precision = 2
        Me.EditDoubleLogicLowLevel.TextFormatting.PrecisionStyle = Iocomp.Types.PrecisionStyle.FixedDecimalPoints
        Me.EditDoubleLogicLowLevel.TextFormatting.UnitsText = " volts"
        Me.EditDoubleLogicLowLevel.Value.Max = 24.0R
        Me.EditDoubleLogicLowLevel.LoadingEnd()
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(192, 28)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(68, 17)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Direction:"
        '
        'TabPageDigOutputSetup
        '
        Me.TabPageDigOutputSetup.Controls.Add(Me.lblDigOutputTurnOffDelayTime)
        Me.TabPageDigOutputSetup.Controls.Add(Me.EditDoubleDigOutputTurnOffDelayTime)
        Me.TabPageDigOutputSetup.Controls.Add(Me.ModeComboBoxDigOutput)
        Me.TabPageDigOutputSetup.Controls.Add(Me.Label12)
        Me.TabPageDigOutputSetup.Controls.Add(Me.ModeComboBoxDigOutputSwitching)
        Me.TabPageDigOutputSetup.Controls.Add(Me.lblDigOutputSwitching)
        Me.TabPageDigOutputSetup.Controls.Add(Me.EditDoubleDigOutputSetpoint2)
        Me.TabPageDigOutputSetup.Controls.Add(Me.EditDoubleDigOutputSetpoint1)
        Me.TabPageDigOutputSetup.Controls.Add(Me.lblDigOutputTurnOnDelayTime)
        Me.TabPageDigOutputSetup.Controls.Add(Me.EditDoubleDigOutputTurnOnDelayTime)
        Me.TabPageDigOutputSetup.Controls.Add(Me.ModeComboBoxDigOutputLatchMode)
        Me.TabPageDigOutputSetup.Controls.Add(Me.lblDigOutputLatchMode)
        Me.TabPageDigOutputSetup.Controls.Add(Me.ModeComboBoxDigOutputSource)
        Me.TabPageDigOutputSetup.Controls.Add(Me.Label15)
        Me.TabPageDigOutputSetup.Location = New System.Drawing.Point(4, 25)
        Me.TabPageDigOutputSetup.Name = "TabPageDigOutputSetup"
        Me.TabPageDigOutputSetup.Size = New System.Drawing.Size(1153, 349)
        Me.TabPageDigOutputSetup.TabIndex = 2
        Me.TabPageDigOutputSetup.Text = "Digital Output Setup"
        '
        'lblDigOutputTurnOffDelayTime
        '
        Me.lblDigOutputTurnOffDelayTime.AutoSize = True
        Me.lblDigOutputTurnOffDelayTime.Location = New System.Drawing.Point(76, 205)
        Me.lblDigOutputTurnOffDelayTime.Name = "lblDigOutputTurnOffDelayTime"
        Me.lblDigOutputTurnOffDelayTime.Size = New System.Drawing.Size(71, 17)
        Me.lblDigOutputTurnOffDelayTime.TabIndex = 12
        Me.lblDigOutputTurnOffDelayTime.Text = "Off Delay:"
        '
        'EditDoubleDigOutputTurnOffDelayTime
        '
        Me.EditDoubleDigOutputTurnOffDelayTime.LoadingBegin()
        Me.EditDoubleDigOutputTurnOffDelayTime.Location = New System.Drawing.Point(154, 203)
        Me.EditDoubleDigOutputTurnOffDelayTime.Name = "EditDoubleDigOutputTurnOffDelayTime"
        Me.EditDoubleDigOutputTurnOffDelayTime.Size = New System.Drawing.Size(120, 22)
        Me.EditDoubleDigOutputTurnOffDelayTime.TabIndex = 4
        Me.EditDoubleDigOutputTurnOffDelayTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.EditDoubleDigOutputTurnOffDelayTime.TextFormatting.Precision = 2
        Me.EditDoubleDigOutputTurnOffDelayTime.TextFormatting.PrecisionStyle = Iocomp.Types.PrecisionStyle.FixedDecimalPoints
        Me.EditDoubleDigOutputTurnOffDelayTime.TextFormatting.UnitsText = " seconds"
        Me.EditDoubleDigOutputTurnOffDelayTime.LoadingEnd()
        '
        'ModeComboBoxDigOutput
        '
        Me.ModeComboBoxDigOutput.LoadingBegin()
        Me.ModeComboBoxDigOutput.Location = New System.Drawing.Point(154, 35)
        Me.ModeComboBoxDigOutput.Name = "ModeComboBoxDigOutput"
        Me.ModeComboBoxDigOutput.Size = New System.Drawing.Size(145, 24)
        Me.ModeComboBoxDigOutput.TabIndex = 0
        Me.ModeComboBoxDigOutput.LoadingEnd()
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(91, 37)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(55, 17)
        Me.Label12.TabIndex = 10
        Me.Label12.Text = "Output:"
        '
        'ModeComboBoxDigOutputSwitching
        '
        Me.ModeComboBoxDigOutputSwitching.LoadingBegin()
        ModeComboBoxItem8.Text = "Energize Above"
        ModeComboBoxItem9.Text = "Energize Below"
        ModeComboBoxItem9.Value = 1.0R
        ModeComboBoxItem10.Text = "De-energize Above"
        ModeComboBoxItem10.Value = 2.0R
        ModeComboBoxItem11.Text = "De-Energize Below"
        ModeComboBoxItem11.Value = 3.0R
        Me.ModeComboBoxDigOutputSwitching.Items.Add(ModeComboBoxItem8)
        Me.ModeComboBoxDigOutputSwitching.Items.Add(ModeComboBoxItem9)
        Me.ModeComboBoxDigOutputSwitching.Items.Add(ModeComboBoxItem10)
        Me.ModeComboBoxDigOutputSwitching.Items.Add(ModeComboBoxItem11)
        Me.ModeComboBoxDigOutputSwitching.Location = New System.Drawing.Point(154, 249)
        Me.ModeComboBoxDigOutputSwitching.Name = "ModeComboBoxDigOutputSwitching"
        Me.ModeComboBoxDigOutputSwitching.Size = New System.Drawing.Size(145, 24)
        Me.ModeComboBoxDigOutputSwitching.TabIndex = 5
        Me.ModeComboBoxDigOutputSwitching.LoadingEnd()
        '
        'lblDigOutputSwitching
        '
        Me.lblDigOutputSwitching.AutoSize = True
        Me.lblDigOutputSwitching.Location = New System.Drawing.Point(29, 249)
        Me.lblDigOutputSwitching.Name = "lblDigOutputSwitching"
        Me.lblDigOutputSwitching.Size = New System.Drawing.Size(118, 17)
        Me.lblDigOutputSwitching.TabIndex = 8
        Me.lblDigOutputSwitching.Text = "Output Switching:"
        '
        'EditDoubleDigOutputSetpoint2
        '
        Me.EditDoubleDigOutputSetpoint2.LoadingBegin()
        Me.EditDoubleDigOutputSetpoint2.Location = New System.Drawing.Point(875, 37)
        Me.EditDoubleDigOutputSetpoint2.Name = "EditDoubleDigOutputSetpoint2"
        Me.EditDoubleDigOutputSetpoint2.Size = New System.Drawing.Size(120, 22)
        Me.EditDoubleDigOutputSetpoint2.TabIndex = 7
        Me.EditDoubleDigOutputSetpoint2.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.EditDoubleDigOutputSetpoint2.TextFormatting.Precision = 4
        Me.EditDoubleDigOutputSetpoint2.TextFormatting.PrecisionStyle = Iocomp.Types.PrecisionStyle.SignificantDigits
        Me.EditDoubleDigOutputSetpoint2.TextFormatting.Style = Iocomp.Types.TextFormatDoubleStyle.Scientific
        Me.EditDoubleDigOutputSetpoint2.LoadingEnd()
        '
        'EditDoubleDigOutputSetpoint1
        '
        Me.EditDoubleDigOutputSetpoint1.LoadingBegin()
        Me.EditDoubleDigOutputSetpoint1.Location = New System.Drawing.Point(520, 37)
        Me.EditDoubleDigOutputSetpoint1.Name = "EditDoubleDigOutputSetpoint1"
        Me.EditDoubleDigOutputSetpoint1.Size = New System.Drawing.Size(120, 22)
        Me.EditDoubleDigOutputSetpoint1.TabIndex = 6
        Me.EditDoubleDigOutputSetpoint1.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.EditDoubleDigOutputSetpoint1.TextFormatting.Precision = 4
        Me.EditDoubleDigOutputSetpoint1.TextFormatting.PrecisionStyle = Iocomp.Types.PrecisionStyle.SignificantDigits
        Me.EditDoubleDigOutputSetpoint1.TextFormatting.Style = Iocomp.Types.TextFormatDoubleStyle.Scientific
        Me.EditDoubleDigOutputSetpoint1.LoadingEnd()
        '
        'lblDigOutputTurnOnDelayTime
        '
        Me.lblDigOutputTurnOnDelayTime.AutoSize = True
        Me.lblDigOutputTurnOnDelayTime.Location = New System.Drawing.Point(76, 162)
        Me.lblDigOutputTurnOnDelayTime.Name = "lblDigOutputTurnOnDelayTime"
        Me.lblDigOutputTurnOnDelayTime.Size = New System.Drawing.Size(71, 17)
        Me.lblDigOutputTurnOnDelayTime.TabIndex = 5
        Me.lblDigOutputTurnOnDelayTime.Text = "On Delay:"
        '
        'EditDoubleDigOutputTurnOnDelayTime
        '
        Me.EditDoubleDigOutputTurnOnDelayTime.LoadingBegin()
        Me.EditDoubleDigOutputTurnOnDelayTime.Location = New System.Drawing.Point(154, 159)
        Me.EditDoubleDigOutputTurnOnDelayTime.Name = "EditDoubleDigOutputTurnOnDelayTime"
        Me.EditDoubleDigOutputTurnOnDelayTime.Size = New System.Drawing.Size(120, 22)
        Me.EditDoubleDigOutputTurnOnDelayTime.TabIndex = 3
        Me.EditDoubleDigOutputTurnOnDelayTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.EditDoubleDigOutputTurnOnDelayTime.TextFormatting.Precision = 2
        Me.EditDoubleDigOutputTurnOnDelayTime.TextFormatting.PrecisionStyle = Iocomp.Types.PrecisionStyle.FixedDecimalPoints
        Me.EditDoubleDigOutputTurnOnDelayTime.TextFormatting.UnitsText = " seconds"
        Me.EditDoubleDigOutputTurnOnDelayTime.LoadingEnd()
        '
        'ModeComboBoxDigOutputLatchMode
        '
        Me.ModeComboBoxDigOutputLatchMode.LoadingBegin()
        ModeComboBoxItem13.Text = "Off"
        ModeComboBoxItem14.Text = "On"
        ModeComboBoxItem14.Value = 1.0R
        Me.ModeComboBoxDigOutputLatchMode.Items.Add(ModeComboBoxItem13)
        Me.ModeComboBoxDigOutputLatchMode.Items.Add(ModeComboBoxItem14)
        Me.ModeComboBoxDigOutputLatchMode.Location = New System.Drawing.Point(154, 118)
        Me.ModeComboBoxDigOutputLatchMode.Name = "ModeComboBoxDigOutputLatchMode"
        Me.ModeComboBoxDigOutputLatchMode.Size = New System.Drawing.Size(145, 24)
        Me.ModeComboBoxDigOutputLatchMode.TabIndex = 2
        Me.ModeComboBoxDigOutputLatchMode.LoadingEnd()
        '
        'lblDigOutputLatchMode
        '
        Me.lblDigOutputLatchMode.AutoSize = True
        Me.lblDigOutputLatchMode.Location = New System.Drawing.Point(61, 120)
        Me.lblDigOutputLatchMode.Name = "lblDigOutputLatchMode"
        Me.lblDigOutputLatchMode.Size = New System.Drawing.Size(86, 17)
        Me.lblDigOutputLatchMode.TabIndex = 2
        Me.lblDigOutputLatchMode.Text = "Latch Mode:"
        '
        'ModeComboBoxDigOutputSource
        '
        Me.ModeComboBoxDigOutputSource.LoadingBegin()
        ModeComboBoxItem15.Text = "Off"
        ModeComboBoxItem16.Text = "Input A"
        ModeComboBoxItem16.Value = 1.0R
        ModeComboBoxItem17.Text = "Equation"
        ModeComboBoxItem17.Value = 2.0R
        ModeComboBoxItem18.Text = "Input B"
        ModeComboBoxItem18.Value = 3.0R
        Me.ModeComboBoxDigOutputSource.Items.Add(ModeComboBoxItem15)
        Me.ModeComboBoxDigOutputSource.Items.Add(ModeComboBoxItem16)
        Me.ModeComboBoxDigOutputSource.Items.Add(ModeComboBoxItem17)
        Me.ModeComboBoxDigOutputSource.Items.Add(ModeComboBoxItem18)
        Me.ModeComboBoxDigOutputSource.Location = New System.Drawing.Point(154, 76)
        Me.ModeComboBoxDigOutputSource.Name = "ModeComboBoxDigOutputSource"
        Me.ModeComboBoxDigOutputSource.Size = New System.Drawing.Size(145, 24)
        Me.ModeComboBoxDigOutputSource.TabIndex = 1
        Me.ModeComboBoxDigOutputSource.LoadingEnd()
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(89, 78)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(57, 17)
        Me.Label15.TabIndex = 0
        Me.Label15.Text = "Source:"
        '
        'TabPageAnalogOutputSetup
        '
        Me.TabPageAnalogOutputSetup.Controls.Add(Me.lblAnalogOutputMaxValue)
        Me.TabPageAnalogOutputSetup.Controls.Add(Me.lblAnalogOutputMinValue)
        Me.TabPageAnalogOutputSetup.Controls.Add(Me.EditDoubleAnalogOutputMaxValue)
        Me.TabPageAnalogOutputSetup.Controls.Add(Me.EditDoubleAnalogOutputMinValue)
        Me.TabPageAnalogOutputSetup.Controls.Add(Me.ModeComboBoxAnalogOutputRange)
        Me.TabPageAnalogOutputSetup.Controls.Add(Me.lblAnalogOutputRange)
        Me.TabPageAnalogOutputSetup.Controls.Add(Me.ModeComboBoxAnalogOutputSource)
        Me.TabPageAnalogOutputSetup.Controls.Add(Me.Label14)
        Me.TabPageAnalogOutputSetup.Location = New System.Drawing.Point(4, 25)
        Me.TabPageAnalogOutputSetup.Name = "TabPageAnalogOutputSetup"
        Me.TabPageAnalogOutputSetup.Size = New System.Drawing.Size(1153, 349)
        Me.TabPageAnalogOutputSetup.TabIndex = 6
        Me.TabPageAnalogOutputSetup.Text = "Analog Output Setup"
        '
        'lblAnalogOutputMaxValue
        '
        Me.lblAnalogOutputMaxValue.AutoSize = True
        Me.lblAnalogOutputMaxValue.Location = New System.Drawing.Point(54, 168)
        Me.lblAnalogOutputMaxValue.Name = "lblAnalogOutputMaxValue"
        Me.lblAnalogOutputMaxValue.Size = New System.Drawing.Size(81, 17)
        Me.lblAnalogOutputMaxValue.TabIndex = 9
        Me.lblAnalogOutputMaxValue.Text = "Max. Value:"
        '
        'lblAnalogOutputMinValue
        '
        Me.lblAnalogOutputMinValue.AutoSize = True
        Me.lblAnalogOutputMinValue.Location = New System.Drawing.Point(58, 125)
        Me.lblAnalogOutputMinValue.Name = "lblAnalogOutputMinValue"
        Me.lblAnalogOutputMinValue.Size = New System.Drawing.Size(78, 17)
        Me.lblAnalogOutputMinValue.TabIndex = 8
        Me.lblAnalogOutputMinValue.Text = "Min. Value:"
        '
        'EditDoubleAnalogOutputMaxValue
        '
        Me.EditDoubleAnalogOutputMaxValue.LoadingBegin()
        Me.EditDoubleAnalogOutputMaxValue.Location = New System.Drawing.Point(144, 166)
        Me.EditDoubleAnalogOutputMaxValue.Name = "EditDoubleAnalogOutputMaxValue"
        Me.EditDoubleAnalogOutputMaxValue.Size = New System.Drawing.Size(120, 22)
        Me.EditDoubleAnalogOutputMaxValue.TabIndex = 7
        Me.EditDoubleAnalogOutputMaxValue.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.EditDoubleAnalogOutputMaxValue.TextFormatting.Precision = 4
        Me.EditDoubleAnalogOutputMaxValue.TextFormatting.PrecisionStyle = Iocomp.Types.PrecisionStyle.SignificantDigits
        Me.EditDoubleAnalogOutputMaxValue.TextFormatting.Style = Iocomp.Types.TextFormatDoubleStyle.Scientific
        Me.EditDoubleAnalogOutputMaxValue.LoadingEnd()
        '
        'EditDoubleAnalogOutputMinValue
        '
        Me.EditDoubleAnalogOutputMinValue.LoadingBegin()
        Me.EditDoubleAnalogOutputMinValue.Location = New System.Drawing.Point(144, 122)
        Me.EditDoubleAnalogOutputMinValue.Name = "EditDoubleAnalogOutputMinValue"
        Me.EditDoubleAnalogOutputMinValue.Size = New System.Drawing.Size(120, 22)
        Me.EditDoubleAnalogOutputMinValue.TabIndex = 6
        Me.EditDoubleAnalogOutputMinValue.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.EditDoubleAnalogOutputMinValue.TextFormatting.Precision = 4
        Me.EditDoubleAnalogOutputMinValue.TextFormatting.PrecisionStyle = Iocomp.Types.PrecisionStyle.SignificantDigits
        Me.EditDoubleAnalogOutputMinValue.TextFormatting.Style = Iocomp.Types.TextFormatDoubleStyle.Scientific
        Me.EditDoubleAnalogOutputMinValue.LoadingEnd()
        '
        'ModeComboBoxAnalogOutputRange
        '
        Me.ModeComboBoxAnalogOutputRange.LoadingBegin()
        ModeComboBoxItem19.Text = "0 To 20 ma"
        ModeComboBoxItem20.Text = "4 To 20 Ma"
        ModeComboBoxItem20.Value = 1.0R
        ModeComboBoxItem21.Text = "-20 To +20 ma"
        ModeComboBoxItem21.Value = 2.0R
        Me.ModeComboBoxAnalogOutputRange.Items.Add(ModeComboBoxItem19)
        Me.ModeComboBoxAnalogOutputRange.Items.Add(ModeComboBoxItem20)
        Me.ModeComboBoxAnalogOutputRange.Items.Add(ModeComboBoxItem21)
        Me.ModeComboBoxAnalogOutputRange.Location = New System.Drawing.Point(144, 78)
        Me.ModeComboBoxAnalogOutputRange.Name = "ModeComboBoxAnalogOutputRange"
        Me.ModeComboBoxAnalogOutputRange.Size = New System.Drawing.Size(120, 24)
        Me.ModeComboBoxAnalogOutputRange.TabIndex = 5
        Me.ModeComboBoxAnalogOutputRange.LoadingEnd()
        '
        'lblAnalogOutputRange
        '
        Me.lblAnalogOutputRange.AutoSize = True
        Me.lblAnalogOutputRange.Location = New System.Drawing.Point(82, 81)
        Me.lblAnalogOutputRange.Name = "lblAnalogOutputRange"
        Me.lblAnalogOutputRange.Size = New System.Drawing.Size(54, 17)
        Me.lblAnalogOutputRange.TabIndex = 4
        Me.lblAnalogOutputRange.Text = "Range:"
        '
        'ModeComboBoxAnalogOutputSource
        '
        Me.ModeComboBoxAnalogOutputSource.LoadingBegin()
        ModeComboBoxItem22.Text = "Off"
        ModeComboBoxItem24.Text = "Input A"
        ModeComboBoxItem24.Value = 1.0R
        ModeComboBoxItem25.Text = "Input B"
        ModeComboBoxItem25.Value = 2.0R
        ModeComboBoxItem26.Text = "Equation"
        ModeComboBoxItem26.Value = 3.0R
        Me.ModeComboBoxAnalogOutputSource.Items.Add(ModeComboBoxItem22)
        Me.ModeComboBoxAnalogOutputSource.Items.Add(ModeComboBoxItem24)
        Me.ModeComboBoxAnalogOutputSource.Items.Add(ModeComboBoxItem25)
        Me.ModeComboBoxAnalogOutputSource.Items.Add(ModeComboBoxItem26)
        Me.ModeComboBoxAnalogOutputSource.Location = New System.Drawing.Point(144, 35)
        Me.ModeComboBoxAnalogOutputSource.Name = "ModeComboBoxAnalogOutputSource"
        Me.ModeComboBoxAnalogOutputSource.Size = New System.Drawing.Size(120, 24)
        Me.ModeComboBoxAnalogOutputSource.TabIndex = 3
        Me.ModeComboBoxAnalogOutputSource.LoadingEnd()
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(79, 37)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(57, 17)
        Me.Label14.TabIndex = 2
        Me.Label14.Text = "Source:"
        '
        'TabPageSecurity
        '
        Me.TabPageSecurity.Controls.Add(Me.btnResetCtrB)
        Me.TabPageSecurity.Controls.Add(Me.btnResetCtrA)
        Me.TabPageSecurity.Controls.Add(Me.ModeComboBoxKeyboardLock)
        Me.TabPageSecurity.Controls.Add(Me.EditStringNewSecurityCode)
        Me.TabPageSecurity.Controls.Add(Me.Label21)
        Me.TabPageSecurity.Controls.Add(Me.Label20)
        Me.TabPageSecurity.Controls.Add(Me.ModeComboBoxAlarmHoldOff)
        Me.TabPageSecurity.Controls.Add(Me.Label19)
        Me.TabPageSecurity.Controls.Add(Me.btnAlarmReset)
        Me.TabPageSecurity.Location = New System.Drawing.Point(4, 25)
        Me.TabPageSecurity.Name = "TabPageSecurity"
        Me.TabPageSecurity.Size = New System.Drawing.Size(1153, 349)
        Me.TabPageSecurity.TabIndex = 7
        Me.TabPageSecurity.Text = "Security"
        '
        'btnResetCtrB
        '
        Me.btnResetCtrB.Location = New System.Drawing.Point(584, 231)
        Me.btnResetCtrB.Name = "btnResetCtrB"
        Me.btnResetCtrB.Size = New System.Drawing.Size(90, 26)
        Me.btnResetCtrB.TabIndex = 7
        Me.btnResetCtrB.Text = "Ctr B Reset"
        Me.btnResetCtrB.Visible = False
        '
        'btnResetCtrA
        '
        Me.btnResetCtrA.Location = New System.Drawing.Point(479, 231)
        Me.btnResetCtrA.Name = "btnResetCtrA"
        Me.btnResetCtrA.Size = New System.Drawing.Size(90, 26)
        Me.btnResetCtrA.TabIndex = 6
        Me.btnResetCtrA.Text = "Ctr A Reset"
        Me.btnResetCtrA.Visible = False
        '
        'ModeComboBoxKeyboardLock
        '
        Me.ModeComboBoxKeyboardLock.LoadingBegin()
        ModeComboBoxItem27.Text = "Unlocked"
        ModeComboBoxItem28.Text = "Locked"
        ModeComboBoxItem28.Value = 1.0R
        Me.ModeComboBoxKeyboardLock.Items.Add(ModeComboBoxItem27)
        Me.ModeComboBoxKeyboardLock.Items.Add(ModeComboBoxItem28)
        Me.ModeComboBoxKeyboardLock.Location = New System.Drawing.Point(154, 74)
        Me.ModeComboBoxKeyboardLock.Name = "ModeComboBoxKeyboardLock"
        Me.ModeComboBoxKeyboardLock.Size = New System.Drawing.Size(145, 24)
        Me.ModeComboBoxKeyboardLock.TabIndex = 1
        Me.ModeComboBoxKeyboardLock.LoadingEnd()
        '
        'EditStringNewSecurityCode
        '
        Me.EditStringNewSecurityCode.LoadingBegin()
        Me.EditStringNewSecurityCode.Location = New System.Drawing.Point(154, 120)
        Me.EditStringNewSecurityCode.MaxLength = 8
        Me.EditStringNewSecurityCode.Name = "EditStringNewSecurityCode"
        Me.EditStringNewSecurityCode.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.EditStringNewSecurityCode.Size = New System.Drawing.Size(145, 22)
        Me.EditStringNewSecurityCode.TabIndex = 2
        Me.EditStringNewSecurityCode.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.EditStringNewSecurityCode.Value.AsString = ""
        Me.EditStringNewSecurityCode.LoadingEnd()
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(19, 122)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(131, 17)
        Me.Label21.TabIndex = 5
        Me.Label21.Text = "New Security Code:"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(44, 75)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(107, 17)
        Me.Label20.TabIndex = 3
        Me.Label20.Text = "Keyboard Lock:"
        '
        'ModeComboBoxAlarmHoldOff
        '
        Me.ModeComboBoxAlarmHoldOff.LoadingBegin()
        ModeComboBoxItem29.Text = "Off"
        ModeComboBoxItem30.Text = "On"
        ModeComboBoxItem30.Value = 1.0R
        Me.ModeComboBoxAlarmHoldOff.Items.Add(ModeComboBoxItem29)
        Me.ModeComboBoxAlarmHoldOff.Items.Add(ModeComboBoxItem30)
        Me.ModeComboBoxAlarmHoldOff.Location = New System.Drawing.Point(154, 25)
        Me.ModeComboBoxAlarmHoldOff.Name = "ModeComboBoxAlarmHoldOff"
        Me.ModeComboBoxAlarmHoldOff.Size = New System.Drawing.Size(145, 24)
        Me.ModeComboBoxAlarmHoldOff.TabIndex = 0
        Me.ModeComboBoxAlarmHoldOff.LoadingEnd()
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(48, 28)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(102, 17)
        Me.Label19.TabIndex = 1
        Me.Label19.Text = "Alarm Hold-off:"
        '
        'btnAlarmReset
        '
        Me.btnAlarmReset.Location = New System.Drawing.Point(532, 268)
        Me.btnAlarmReset.Name = "btnAlarmReset"
        Me.btnAlarmReset.Size = New System.Drawing.Size(90, 26)
        Me.btnAlarmReset.TabIndex = 3
        Me.btnAlarmReset.Text = "&Alarm Reset"
        '
        'TabPageVerify
        '
        Me.TabPageVerify.Controls.Add(Me.Label24)
        Me.TabPageVerify.Controls.Add(Me.SwitchPanelVerifyMode)
        Me.TabPageVerify.Controls.Add(Me.EditDoubleVerifyInputB)
        Me.TabPageVerify.Controls.Add(Me.lblVerifyInputB)
        Me.TabPageVerify.Controls.Add(Me.EditDoubleVerifyInputA)
        Me.TabPageVerify.Controls.Add(Me.lblVerifyInputA)
        Me.TabPageVerify.Location = New System.Drawing.Point(4, 25)
        Me.TabPageVerify.Name = "TabPageVerify"
        Me.TabPageVerify.Size = New System.Drawing.Size(1153, 349)
        Me.TabPageVerify.TabIndex = 8
        Me.TabPageVerify.Text = "Verify"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(328, 55)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(83, 17)
        Me.Label24.TabIndex = 5
        Me.Label24.Text = "Verify Mode"
        '
        'SwitchPanelVerifyMode
        '
        Me.SwitchPanelVerifyMode.LoadingBegin()
        Me.SwitchPanelVerifyMode.Location = New System.Drawing.Point(326, 83)
        Me.SwitchPanelVerifyMode.Name = "SwitchPanelVerifyMode"
        Me.SwitchPanelVerifyMode.Panel.PositionCount = 2
        Me.SwitchPanelVerifyMode.Panel.PositionText1 = "Off"
        Me.SwitchPanelVerifyMode.Panel.PositionText2 = "On"
        Me.SwitchPanelVerifyMode.Size = New System.Drawing.Size(80, 97)
        Me.SwitchPanelVerifyMode.TabIndex = 4
        Me.SwitchPanelVerifyMode.LoadingEnd()
        '
        'EditDoubleVerifyInputB
        '
        Me.EditDoubleVerifyInputB.LoadingBegin()
        Me.EditDoubleVerifyInputB.Location = New System.Drawing.Point(134, 120)
        Me.EditDoubleVerifyInputB.Name = "EditDoubleVerifyInputB"
        Me.EditDoubleVerifyInputB.Size = New System.Drawing.Size(120, 22)
        Me.EditDoubleVerifyInputB.TabIndex = 3
        Me.EditDoubleVerifyInputB.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.EditDoubleVerifyInputB.TextFormatting.Precision = 4
        Me.EditDoubleVerifyInputB.TextFormatting.PrecisionStyle = Iocomp.Types.PrecisionStyle.SignificantDigits
        Me.EditDoubleVerifyInputB.TextFormatting.Style = Iocomp.Types.TextFormatDoubleStyle.Scientific
        Me.EditDoubleVerifyInputB.LoadingEnd()
        '
        'lblVerifyInputB
        '
        Me.lblVerifyInputB.AutoSize = True
        Me.lblVerifyInputB.Location = New System.Drawing.Point(29, 122)
        Me.lblVerifyInputB.Name = "lblVerifyInputB"
        Me.lblVerifyInputB.Size = New System.Drawing.Size(96, 17)
        Me.lblVerifyInputB.TabIndex = 2
        Me.lblVerifyInputB.Text = "Input B Value:"
        '
        'EditDoubleVerifyInputA
        '
        Me.EditDoubleVerifyInputA.LoadingBegin()
        Me.EditDoubleVerifyInputA.Location = New System.Drawing.Point(134, 83)
        Me.EditDoubleVerifyInputA.Name = "EditDoubleVerifyInputA"
        Me.EditDoubleVerifyInputA.Size = New System.Drawing.Size(120, 22)
        Me.EditDoubleVerifyInputA.TabIndex = 1
        Me.EditDoubleVerifyInputA.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.EditDoubleVerifyInputA.TextFormatting.Precision = 4
        Me.EditDoubleVerifyInputA.TextFormatting.PrecisionStyle = Iocomp.Types.PrecisionStyle.SignificantDigits
        Me.EditDoubleVerifyInputA.TextFormatting.Style = Iocomp.Types.TextFormatDoubleStyle.Scientific
        Me.EditDoubleVerifyInputA.LoadingEnd()
        '
        'lblVerifyInputA
        '
        Me.lblVerifyInputA.AutoSize = True
        Me.lblVerifyInputA.Location = New System.Drawing.Point(29, 85)
        Me.lblVerifyInputA.Name = "lblVerifyInputA"
        Me.lblVerifyInputA.Size = New System.Drawing.Size(96, 17)
        Me.lblVerifyInputA.TabIndex = 0
        Me.lblVerifyInputA.Text = "Input A Value:"
        '
        'TabPageDiagnostics
        '
        Me.TabPageDiagnostics.Controls.Add(Me.SwitchPanelDiagnosticsMode)
        Me.TabPageDiagnostics.Controls.Add(Me.Label23)
        Me.TabPageDiagnostics.Controls.Add(Me.Label22)
        Me.TabPageDiagnostics.Controls.Add(Me.SwitchLedRelay2)
        Me.TabPageDiagnostics.Controls.Add(Me.Label18)
        Me.TabPageDiagnostics.Controls.Add(Me.SwitchLedRelay1)
        Me.TabPageDiagnostics.Controls.Add(Me.lblDiagnosticsDig2)
        Me.TabPageDiagnostics.Controls.Add(Me.SwitchLedDig2)
        Me.TabPageDiagnostics.Controls.Add(Me.lblDiagnosticsDig1)
        Me.TabPageDiagnostics.Controls.Add(Me.SwitchLedDig1)
        Me.TabPageDiagnostics.Location = New System.Drawing.Point(4, 25)
        Me.TabPageDiagnostics.Name = "TabPageDiagnostics"
        Me.TabPageDiagnostics.Size = New System.Drawing.Size(1153, 349)
        Me.TabPageDiagnostics.TabIndex = 9
        Me.TabPageDiagnostics.Text = "Diagnostics"
        '
        'SwitchPanelDiagnosticsMode
        '
        Me.SwitchPanelDiagnosticsMode.LoadingBegin()
        Me.SwitchPanelDiagnosticsMode.Location = New System.Drawing.Point(298, 92)
        Me.SwitchPanelDiagnosticsMode.Name = "SwitchPanelDiagnosticsMode"
        Me.SwitchPanelDiagnosticsMode.Panel.PositionCount = 2
        Me.SwitchPanelDiagnosticsMode.Panel.PositionText1 = "Off"
        Me.SwitchPanelDiagnosticsMode.Panel.PositionText2 = "On"
        Me.SwitchPanelDiagnosticsMode.Size = New System.Drawing.Size(79, 97)
        Me.SwitchPanelDiagnosticsMode.TabIndex = 10
        Me.SwitchPanelDiagnosticsMode.LoadingEnd()
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(277, 55)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(120, 27)
        Me.Label23.TabIndex = 8
        Me.Label23.Text = "Diagnostics Mode"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(29, 249)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(103, 17)
        Me.Label22.TabIndex = 7
        Me.Label22.Text = "Relay Output 2"
        '
        'SwitchLedRelay2
        '
        Me.SwitchLedRelay2.LoadingBegin()
        Me.SwitchLedRelay2.Location = New System.Drawing.Point(144, 240)
        Me.SwitchLedRelay2.Name = "SwitchLedRelay2"
        Me.SwitchLedRelay2.Size = New System.Drawing.Size(58, 46)
        Me.SwitchLedRelay2.TabIndex = 6
        Me.SwitchLedRelay2.Text = "OFF"
        Me.SwitchLedRelay2.LoadingEnd()
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(29, 185)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(103, 17)
        Me.Label18.TabIndex = 5
        Me.Label18.Text = "Relay Output 1"
        '
        'SwitchLedRelay1
        '
        Me.SwitchLedRelay1.LoadingBegin()
        Me.SwitchLedRelay1.Location = New System.Drawing.Point(144, 175)
        Me.SwitchLedRelay1.Name = "SwitchLedRelay1"
        Me.SwitchLedRelay1.Size = New System.Drawing.Size(58, 47)
        Me.SwitchLedRelay1.TabIndex = 4
        Me.SwitchLedRelay1.Text = "OFF"
        Me.SwitchLedRelay1.LoadingEnd()
        '
        'lblDiagnosticsDig2
        '
        Me.lblDiagnosticsDig2.AutoSize = True
        Me.lblDiagnosticsDig2.Location = New System.Drawing.Point(29, 120)
        Me.lblDiagnosticsDig2.Name = "lblDiagnosticsDig2"
        Me.lblDiagnosticsDig2.Size = New System.Drawing.Size(106, 17)
        Me.lblDiagnosticsDig2.TabIndex = 3
        Me.lblDiagnosticsDig2.Text = "Digital Output 2"
        '
        'SwitchLedDig2
        '
        Me.SwitchLedDig2.LoadingBegin()
        Me.SwitchLedDig2.Location = New System.Drawing.Point(144, 111)
        Me.SwitchLedDig2.Name = "SwitchLedDig2"
        Me.SwitchLedDig2.Size = New System.Drawing.Size(58, 46)
        Me.SwitchLedDig2.TabIndex = 2
        Me.SwitchLedDig2.Text = "OFF"
        Me.SwitchLedDig2.LoadingEnd()
        '
        'lblDiagnosticsDig1
        '
        Me.lblDiagnosticsDig1.AutoSize = True
        Me.lblDiagnosticsDig1.Location = New System.Drawing.Point(29, 55)
        Me.lblDiagnosticsDig1.Name = "lblDiagnosticsDig1"
        Me.lblDiagnosticsDig1.Size = New System.Drawing.Size(106, 17)
        Me.lblDiagnosticsDig1.TabIndex = 1
        Me.lblDiagnosticsDig1.Text = "Digital Output 1"
        '
        'SwitchLedDig1
        '
        Me.SwitchLedDig1.LoadingBegin()
        Me.SwitchLedDig1.Location = New System.Drawing.Point(144, 46)
        Me.SwitchLedDig1.Name = "SwitchLedDig1"
        Me.SwitchLedDig1.Size = New System.Drawing.Size(58, 46)
        Me.SwitchLedDig1.TabIndex = 0
        Me.SwitchLedDig1.Text = "OFF"
        Me.SwitchLedDig1.LoadingEnd()
        '
        'TabPageAnalogOutputCalibration
        '
        Me.TabPageAnalogOutputCalibration.Controls.Add(Me.StatusBar2)
        Me.TabPageAnalogOutputCalibration.Controls.Add(Me.GroupBox2)
        Me.TabPageAnalogOutputCalibration.Controls.Add(Me.GroupBox1)
        Me.TabPageAnalogOutputCalibration.Controls.Add(Me.btnStart)
        Me.TabPageAnalogOutputCalibration.Location = New System.Drawing.Point(4, 25)
        Me.TabPageAnalogOutputCalibration.Name = "TabPageAnalogOutputCalibration"
        Me.TabPageAnalogOutputCalibration.Size = New System.Drawing.Size(1153, 349)
        Me.TabPageAnalogOutputCalibration.TabIndex = 10
        Me.TabPageAnalogOutputCalibration.Text = "Analog Output Calibration"
        '
        'StatusBar2
        '
        Me.StatusBar2.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StatusBar2.Location = New System.Drawing.Point(0, 293)
        Me.StatusBar2.Name = "StatusBar2"
        Me.StatusBar2.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel2})
        Me.StatusBar2.ShowPanels = True
        Me.StatusBar2.Size = New System.Drawing.Size(1153, 56)
        Me.StatusBar2.SizingGrip = False
        Me.StatusBar2.TabIndex = 9
        '
        'StatusBarPanel2
        '
        Me.StatusBarPanel2.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.StatusBarPanel2.Name = "StatusBarPanel2"
        Me.StatusBarPanel2.Width = 1153
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lblNegMinResult)
        Me.GroupBox2.Controls.Add(Me.EditDoubleCalibratedNegMin)
        Me.GroupBox2.Controls.Add(Me.Label35)
        Me.GroupBox2.Controls.Add(Me.lblNegMaxResult)
        Me.GroupBox2.Controls.Add(Me.lblPosMinResult)
        Me.GroupBox2.Controls.Add(Me.lblPosMaxResult)
        Me.GroupBox2.Controls.Add(Me.EditDoubleCalibratedPosMax)
        Me.GroupBox2.Controls.Add(Me.Label28)
        Me.GroupBox2.Controls.Add(Me.EditDoubleCalibratedPosMin)
        Me.GroupBox2.Controls.Add(Me.Label32)
        Me.GroupBox2.Controls.Add(Me.EditDoubleCalibratedNegMax)
        Me.GroupBox2.Controls.Add(Me.Label33)
        Me.GroupBox2.Location = New System.Drawing.Point(394, 28)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(518, 240)
        Me.GroupBox2.TabIndex = 8
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Calibrated Values"
        '
        'lblNegMinResult
        '
        Me.lblNegMinResult.AutoSize = True
        Me.lblNegMinResult.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNegMinResult.Location = New System.Drawing.Point(355, 128)
        Me.lblNegMinResult.Name = "lblNegMinResult"
        Me.lblNegMinResult.Size = New System.Drawing.Size(60, 25)
        Me.lblNegMinResult.TabIndex = 12
        Me.lblNegMinResult.Text = "Pass"
        Me.lblNegMinResult.Visible = False
        '
        'EditDoubleCalibratedNegMin
        '
        Me.EditDoubleCalibratedNegMin.LoadingBegin()
        Me.EditDoubleCalibratedNegMin.Location = New System.Drawing.Point(163, 129)
        Me.EditDoubleCalibratedNegMin.MaxLength = 10
        Me.EditDoubleCalibratedNegMin.Name = "EditDoubleCalibratedNegMin"
        Me.EditDoubleCalibratedNegMin.Size = New System.Drawing.Size(120, 22)
        Me.EditDoubleCalibratedNegMin.TabIndex = 2
        Me.EditDoubleCalibratedNegMin.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.EditDoubleCalibratedNegMin.TextFormatting.Precision = 7
        Me.EditDoubleCalibratedNegMin.TextFormatting.PrecisionStyle = Iocomp.Types.PrecisionStyle.FixedDecimalPoints
        Me.EditDoubleCalibratedNegMin.TextFormatting.UnitsText = " ma"
        Me.EditDoubleCalibratedNegMin.Value.Max = 100.0R
        Me.EditDoubleCalibratedNegMin.Value.Min = -100.0R
        Me.EditDoubleCalibratedNegMin.LoadingEnd()
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(19, 132)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(127, 17)
        Me.Label35.TabIndex = 11
        Me.Label35.Text = "Negative Minimum:"
        '
        'lblNegMaxResult
        '
        Me.lblNegMaxResult.AutoSize = True
        Me.lblNegMaxResult.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNegMaxResult.Location = New System.Drawing.Point(355, 174)
        Me.lblNegMaxResult.Name = "lblNegMaxResult"
        Me.lblNegMaxResult.Size = New System.Drawing.Size(60, 25)
        Me.lblNegMaxResult.TabIndex = 9
        Me.lblNegMaxResult.Text = "Pass"
        Me.lblNegMaxResult.Visible = False
        '
        'lblPosMinResult
        '
        Me.lblPosMinResult.AutoSize = True
        Me.lblPosMinResult.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPosMinResult.Location = New System.Drawing.Point(355, 82)
        Me.lblPosMinResult.Name = "lblPosMinResult"
        Me.lblPosMinResult.Size = New System.Drawing.Size(60, 25)
        Me.lblPosMinResult.TabIndex = 8
        Me.lblPosMinResult.Text = "Pass"
        Me.lblPosMinResult.Visible = False
        '
        'lblPosMaxResult
        '
        Me.lblPosMaxResult.AutoSize = True
        Me.lblPosMaxResult.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPosMaxResult.Location = New System.Drawing.Point(355, 36)
        Me.lblPosMaxResult.Name = "lblPosMaxResult"
        Me.lblPosMaxResult.Size = New System.Drawing.Size(60, 25)
        Me.lblPosMaxResult.TabIndex = 7
        Me.lblPosMaxResult.Text = "Pass"
        Me.lblPosMaxResult.Visible = False
        '
        'EditDoubleCalibratedPosMax
        '
        Me.EditDoubleCalibratedPosMax.LoadingBegin()
        Me.EditDoubleCalibratedPosMax.Location = New System.Drawing.Point(163, 37)
        Me.EditDoubleCalibratedPosMax.MaxLength = 10
        Me.EditDoubleCalibratedPosMax.Name = "EditDoubleCalibratedPosMax"
        Me.EditDoubleCalibratedPosMax.Size = New System.Drawing.Size(120, 22)
        Me.EditDoubleCalibratedPosMax.TabIndex = 0
        Me.EditDoubleCalibratedPosMax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.EditDoubleCalibratedPosMax.TextFormatting.Precision = 7
        Me.EditDoubleCalibratedPosMax.TextFormatting.PrecisionStyle = Iocomp.Types.PrecisionStyle.FixedDecimalPoints
        Me.EditDoubleCalibratedPosMax.TextFormatting.UnitsText = " ma"
        Me.EditDoubleCalibratedPosMax.Value.Max = 100.0R
        Me.EditDoubleCalibratedPosMax.LoadingEnd()
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(19, 39)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(123, 17)
        Me.Label28.TabIndex = 2
        Me.Label28.Text = "Positive Maximum:"
        '
        'EditDoubleCalibratedPosMin
        '
        Me.EditDoubleCalibratedPosMin.LoadingBegin()
        Me.EditDoubleCalibratedPosMin.Location = New System.Drawing.Point(163, 83)
        Me.EditDoubleCalibratedPosMin.MaxLength = 10
        Me.EditDoubleCalibratedPosMin.Name = "EditDoubleCalibratedPosMin"
        Me.EditDoubleCalibratedPosMin.Size = New System.Drawing.Size(120, 22)
        Me.EditDoubleCalibratedPosMin.TabIndex = 1
        Me.EditDoubleCalibratedPosMin.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.EditDoubleCalibratedPosMin.TextFormatting.Precision = 7
        Me.EditDoubleCalibratedPosMin.TextFormatting.PrecisionStyle = Iocomp.Types.PrecisionStyle.FixedDecimalPoints
        Me.EditDoubleCalibratedPosMin.TextFormatting.UnitsText = " ma"
        Me.EditDoubleCalibratedPosMin.Value.Max = 100.0R
        Me.EditDoubleCalibratedPosMin.Value.Min = -100.0R
        Me.EditDoubleCalibratedPosMin.LoadingEnd()
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(19, 85)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(120, 17)
        Me.Label32.TabIndex = 4
        Me.Label32.Text = "Positive Minimum:"
        '
        'EditDoubleCalibratedNegMax
        '
        Me.EditDoubleCalibratedNegMax.LoadingBegin()
        Me.EditDoubleCalibratedNegMax.Location = New System.Drawing.Point(163, 175)
        Me.EditDoubleCalibratedNegMax.MaxLength = 10
        Me.EditDoubleCalibratedNegMax.Name = "EditDoubleCalibratedNegMax"
        Me.EditDoubleCalibratedNegMax.Size = New System.Drawing.Size(120, 22)
        Me.EditDoubleCalibratedNegMax.TabIndex = 3
        Me.EditDoubleCalibratedNegMax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.EditDoubleCalibratedNegMax.TextFormatting.Precision = 7
        Me.EditDoubleCalibratedNegMax.TextFormatting.PrecisionStyle = Iocomp.Types.PrecisionStyle.FixedDecimalPoints
        Me.EditDoubleCalibratedNegMax.TextFormatting.UnitsText = " ma"
        Me.EditDoubleCalibratedNegMax.Value.Max = 100.0R
        Me.EditDoubleCalibratedNegMax.Value.Min = -100.0R
        Me.EditDoubleCalibratedNegMax.LoadingEnd()
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(19, 178)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(130, 17)
        Me.Label33.TabIndex = 6
        Me.Label33.Text = "Negative Maximum:"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.EditDoubleUncalibratedNegMin)
        Me.GroupBox1.Controls.Add(Me.Label34)
        Me.GroupBox1.Controls.Add(Me.EditDoubleUncalibratedPosMax)
        Me.GroupBox1.Controls.Add(Me.Label25)
        Me.GroupBox1.Controls.Add(Me.EditDoubleUncalibratedPosMin)
        Me.GroupBox1.Controls.Add(Me.Label26)
        Me.GroupBox1.Controls.Add(Me.EditDoubleUncalibratedNegMax)
        Me.GroupBox1.Controls.Add(Me.Label27)
        Me.GroupBox1.Location = New System.Drawing.Point(29, 28)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(336, 240)
        Me.GroupBox1.TabIndex = 7
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Uncalibrated Values"
        '
        'EditDoubleUncalibratedNegMin
        '
        Me.EditDoubleUncalibratedNegMin.LoadingBegin()
        Me.EditDoubleUncalibratedNegMin.Location = New System.Drawing.Point(161, 129)
        Me.EditDoubleUncalibratedNegMin.MaxLength = 10
        Me.EditDoubleUncalibratedNegMin.Name = "EditDoubleUncalibratedNegMin"
        Me.EditDoubleUncalibratedNegMin.Size = New System.Drawing.Size(120, 22)
        Me.EditDoubleUncalibratedNegMin.TabIndex = 2
        Me.EditDoubleUncalibratedNegMin.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.EditDoubleUncalibratedNegMin.TextFormatting.Precision = 7
        Me.EditDoubleUncalibratedNegMin.TextFormatting.PrecisionStyle = Iocomp.Types.PrecisionStyle.FixedDecimalPoints
        Me.EditDoubleUncalibratedNegMin.TextFormatting.UnitsText = " ma"
        Me.EditDoubleUncalibratedNegMin.Value.Max = 100.0R
        Me.EditDoubleUncalibratedNegMin.Value.Min = -100.0R
        Me.EditDoubleUncalibratedNegMin.LoadingEnd()
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(17, 132)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(127, 17)
        Me.Label34.TabIndex = 8
        Me.Label34.Text = "Negative Minimum:"
        '
        'EditDoubleUncalibratedPosMax
        '
        Me.EditDoubleUncalibratedPosMax.LoadingBegin()
        Me.EditDoubleUncalibratedPosMax.Location = New System.Drawing.Point(163, 37)
        Me.EditDoubleUncalibratedPosMax.MaxLength = 10
        Me.EditDoubleUncalibratedPosMax.Name = "EditDoubleUncalibratedPosMax"
        Me.EditDoubleUncalibratedPosMax.Size = New System.Drawing.Size(120, 22)
        Me.EditDoubleUncalibratedPosMax.TabIndex = 0
        Me.EditDoubleUncalibratedPosMax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.EditDoubleUncalibratedPosMax.TextFormatting.Precision = 7
        Me.EditDoubleUncalibratedPosMax.TextFormatting.PrecisionStyle = Iocomp.Types.PrecisionStyle.FixedDecimalPoints
        Me.EditDoubleUncalibratedPosMax.TextFormatting.UnitsText = " ma"
        Me.EditDoubleUncalibratedPosMax.Value.Max = 100.0R
        Me.EditDoubleUncalibratedPosMax.LoadingEnd()
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(19, 39)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(123, 17)
        Me.Label25.TabIndex = 2
        Me.Label25.Text = "Positive Maximum:"
        '
        'EditDoubleUncalibratedPosMin
        '
        Me.EditDoubleUncalibratedPosMin.LoadingBegin()
        Me.EditDoubleUncalibratedPosMin.Location = New System.Drawing.Point(163, 83)
        Me.EditDoubleUncalibratedPosMin.MaxLength = 10
        Me.EditDoubleUncalibratedPosMin.Name = "EditDoubleUncalibratedPosMin"
        Me.EditDoubleUncalibratedPosMin.Size = New System.Drawing.Size(120, 22)
        Me.EditDoubleUncalibratedPosMin.TabIndex = 1
        Me.EditDoubleUncalibratedPosMin.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.EditDoubleUncalibratedPosMin.TextFormatting.Precision = 7
        Me.EditDoubleUncalibratedPosMin.TextFormatting.PrecisionStyle = Iocomp.Types.PrecisionStyle.FixedDecimalPoints
        Me.EditDoubleUncalibratedPosMin.TextFormatting.UnitsText = " ma"
        Me.EditDoubleUncalibratedPosMin.Value.Max = 100.0R
        Me.EditDoubleUncalibratedPosMin.Value.Min = -100.0R
        Me.EditDoubleUncalibratedPosMin.LoadingEnd()
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(23, 85)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(120, 17)
        Me.Label26.TabIndex = 4
        Me.Label26.Text = "Positive Minimum:"
        '
        'EditDoubleUncalibratedNegMax
        '
        Me.EditDoubleUncalibratedNegMax.LoadingBegin()
        Me.EditDoubleUncalibratedNegMax.Location = New System.Drawing.Point(163, 175)
        Me.EditDoubleUncalibratedNegMax.MaxLength = 10
        Me.EditDoubleUncalibratedNegMax.Name = "EditDoubleUncalibratedNegMax"
        Me.EditDoubleUncalibratedNegMax.Size = New System.Drawing.Size(120, 22)
        Me.EditDoubleUncalibratedNegMax.TabIndex = 3
        Me.EditDoubleUncalibratedNegMax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.EditDoubleUncalibratedNegMax.TextFormatting.Precision = 7
        Me.EditDoubleUncalibratedNegMax.TextFormatting.PrecisionStyle = Iocomp.Types.PrecisionStyle.FixedDecimalPoints
        Me.EditDoubleUncalibratedNegMax.TextFormatting.UnitsText = " ma"
        Me.EditDoubleUncalibratedNegMax.Value.Max = 100.0R
        Me.EditDoubleUncalibratedNegMax.Value.Min = -100.0R
        Me.EditDoubleUncalibratedNegMax.LoadingEnd()
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(19, 178)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(130, 17)
        Me.Label27.TabIndex = 6
        Me.Label27.Text = "Negative Maximum:"
        '
        'btnStart
        '
        Me.btnStart.Location = New System.Drawing.Point(1018, 28)
        Me.btnStart.Name = "btnStart"
        Me.btnStart.Size = New System.Drawing.Size(90, 26)
        Me.btnStart.TabIndex = 0
        Me.btnStart.Text = "&Start"
        '
        'TabPagePlotting
        '
        Me.TabPagePlotting.Controls.Add(Me.DisplayStringLogFilePath)
        Me.TabPagePlotting.Controls.Add(Me.btnBrowse)
        Me.TabPagePlotting.Controls.Add(Me.Label8)
        Me.TabPagePlotting.Controls.Add(Me.DisplayDoublePlotEquationSpan)
        Me.TabPagePlotting.Controls.Add(Me.Label44)
        Me.TabPagePlotting.Controls.Add(Me.DisplayDoublePlotInputBSpan)
        Me.TabPagePlotting.Controls.Add(Me.Label43)
        Me.TabPagePlotting.Controls.Add(Me.DisplayDoublePlotInputASpan)
        Me.TabPagePlotting.Controls.Add(Me.Label42)
        Me.TabPagePlotting.Controls.Add(Me.chkDataLogging)
        Me.TabPagePlotting.Controls.Add(Me.Label40)
        Me.TabPagePlotting.Controls.Add(Me.EditDoublePlotEquationHighLimit)
        Me.TabPagePlotting.Controls.Add(Me.Label41)
        Me.TabPagePlotting.Controls.Add(Me.EditDoublePlotEquationLowLimit)
        Me.TabPagePlotting.Controls.Add(Me.Label38)
        Me.TabPagePlotting.Controls.Add(Me.EditDoublePlotInputBHighLimit)
        Me.TabPagePlotting.Controls.Add(Me.Label39)
        Me.TabPagePlotting.Controls.Add(Me.EditDoublePlotInputBLowLimit)
        Me.TabPagePlotting.Controls.Add(Me.Label37)
        Me.TabPagePlotting.Controls.Add(Me.EditDoublePlotInputAHighLimit)
        Me.TabPagePlotting.Controls.Add(Me.Label36)
        Me.TabPagePlotting.Controls.Add(Me.EditDoublePlotInputALowLimit)
        Me.TabPagePlotting.Controls.Add(Me.chkPlotEquation)
        Me.TabPagePlotting.Controls.Add(Me.chkPlotInputB)
        Me.TabPagePlotting.Controls.Add(Me.chkPlotInputA)
        Me.TabPagePlotting.Location = New System.Drawing.Point(4, 25)
        Me.TabPagePlotting.Name = "TabPagePlotting"
        Me.TabPagePlotting.Size = New System.Drawing.Size(1153, 349)
        Me.TabPagePlotting.TabIndex = 11
        Me.TabPagePlotting.Text = "Plotting"
        '
        'DisplayStringLogFilePath
        '
        Me.DisplayStringLogFilePath.LoadingBegin()
        Me.DisplayStringLogFilePath.Location = New System.Drawing.Point(278, 187)
        Me.DisplayStringLogFilePath.Name = "DisplayStringLogFilePath"
        Me.DisplayStringLogFilePath.Size = New System.Drawing.Size(692, 23)
        Me.DisplayStringLogFilePath.TextLayout.AlignmentHorizontal.Style = System.Drawing.StringAlignment.Near
        Me.DisplayStringLogFilePath.Value.AsString = ""
        Me.DisplayStringLogFilePath.LoadingEnd()
        '
        'btnBrowse
        '
        Me.btnBrowse.Location = New System.Drawing.Point(979, 186)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(90, 26)
        Me.btnBrowse.TabIndex = 27
        Me.btnBrowse.Text = "Browse"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(173, 189)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(95, 17)
        Me.Label8.TabIndex = 25
        Me.Label8.Text = "Log File Path:"
        '
        'DisplayDoublePlotEquationSpan
        '
        Me.DisplayDoublePlotEquationSpan.LoadingBegin()
        Me.DisplayDoublePlotEquationSpan.Location = New System.Drawing.Point(749, 138)
        Me.DisplayDoublePlotEquationSpan.Name = "DisplayDoublePlotEquationSpan"
        Me.DisplayDoublePlotEquationSpan.Size = New System.Drawing.Size(120, 24)
        Me.DisplayDoublePlotEquationSpan.TextFormatting.PrecisionStyle = Iocomp.Types.PrecisionStyle.SignificantDigits
        Me.DisplayDoublePlotEquationSpan.TextLayout.AlignmentHorizontal.Style = System.Drawing.StringAlignment.Far
        Me.DisplayDoublePlotEquationSpan.LoadingEnd()
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(701, 141)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(45, 17)
        Me.Label44.TabIndex = 22
        Me.Label44.Text = "Span:"
        '
        'DisplayDoublePlotInputBSpan
        '
        Me.DisplayDoublePlotInputBSpan.LoadingBegin()
        Me.DisplayDoublePlotInputBSpan.Location = New System.Drawing.Point(749, 92)
        Me.DisplayDoublePlotInputBSpan.Name = "DisplayDoublePlotInputBSpan"
        Me.DisplayDoublePlotInputBSpan.Size = New System.Drawing.Size(120, 23)
        Me.DisplayDoublePlotInputBSpan.TextFormatting.PrecisionStyle = Iocomp.Types.PrecisionStyle.SignificantDigits
        Me.DisplayDoublePlotInputBSpan.TextLayout.AlignmentHorizontal.Style = System.Drawing.StringAlignment.Far
        Me.DisplayDoublePlotInputBSpan.LoadingEnd()
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(701, 95)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(45, 17)
        Me.Label43.TabIndex = 19
        Me.Label43.Text = "Span:"
        '
        'DisplayDoublePlotInputASpan
        '
        Me.DisplayDoublePlotInputASpan.LoadingBegin()
        Me.DisplayDoublePlotInputASpan.Location = New System.Drawing.Point(749, 46)
        Me.DisplayDoublePlotInputASpan.Name = "DisplayDoublePlotInputASpan"
        Me.DisplayDoublePlotInputASpan.Size = New System.Drawing.Size(120, 23)
        Me.DisplayDoublePlotInputASpan.TextFormatting.PrecisionStyle = Iocomp.Types.PrecisionStyle.SignificantDigits
        Me.DisplayDoublePlotInputASpan.TextLayout.AlignmentHorizontal.Style = System.Drawing.StringAlignment.Far
        Me.DisplayDoublePlotInputASpan.LoadingEnd()
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(701, 48)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(45, 17)
        Me.Label42.TabIndex = 16
        Me.Label42.Text = "Span:"
        '
        'chkDataLogging
        '
        Me.chkDataLogging.Location = New System.Drawing.Point(29, 185)
        Me.chkDataLogging.Name = "chkDataLogging"
        Me.chkDataLogging.Size = New System.Drawing.Size(125, 27)
        Me.chkDataLogging.TabIndex = 9
        Me.chkDataLogging.Text = "Log To File"
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(422, 141)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(109, 17)
        Me.Label40.TabIndex = 14
        Me.Label40.Text = "High Threshold:"
        '
        'EditDoublePlotEquationHighLimit
        '
        Me.EditDoublePlotEquationHighLimit.LoadingBegin()
        Me.EditDoublePlotEquationHighLimit.Location = New System.Drawing.Point(528, 138)
        Me.EditDoublePlotEquationHighLimit.Name = "EditDoublePlotEquationHighLimit"
        Me.EditDoublePlotEquationHighLimit.Size = New System.Drawing.Size(120, 22)
        Me.EditDoublePlotEquationHighLimit.TabIndex = 8
        Me.EditDoublePlotEquationHighLimit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.EditDoublePlotEquationHighLimit.LoadingEnd()
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(173, 141)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(105, 17)
        Me.Label41.TabIndex = 12
        Me.Label41.Text = "Low Threshold:"
        '
        'EditDoublePlotEquationLowLimit
        '
        Me.EditDoublePlotEquationLowLimit.LoadingBegin()
        Me.EditDoublePlotEquationLowLimit.Location = New System.Drawing.Point(278, 138)
        Me.EditDoublePlotEquationLowLimit.Name = "EditDoublePlotEquationLowLimit"
        Me.EditDoublePlotEquationLowLimit.Size = New System.Drawing.Size(120, 22)
        Me.EditDoublePlotEquationLowLimit.TabIndex = 7
        Me.EditDoublePlotEquationLowLimit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.EditDoublePlotEquationLowLimit.LoadingEnd()
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(422, 95)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(109, 17)
        Me.Label38.TabIndex = 10
        Me.Label38.Text = "High Threshold:"
        '
        'EditDoublePlotInputBHighLimit
        '
        Me.EditDoublePlotInputBHighLimit.LoadingBegin()
        Me.EditDoublePlotInputBHighLimit.Location = New System.Drawing.Point(528, 92)
        Me.EditDoublePlotInputBHighLimit.Name = "EditDoublePlotInputBHighLimit"
        Me.EditDoublePlotInputBHighLimit.Size = New System.Drawing.Size(120, 22)
        Me.EditDoublePlotInputBHighLimit.TabIndex = 5
        Me.EditDoublePlotInputBHighLimit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.EditDoublePlotInputBHighLimit.LoadingEnd()
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(173, 95)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(105, 17)
        Me.Label39.TabIndex = 8
        Me.Label39.Text = "Low Threshold:"
        '
        'EditDoublePlotInputBLowLimit
        '
        Me.EditDoublePlotInputBLowLimit.LoadingBegin()
        Me.EditDoublePlotInputBLowLimit.Location = New System.Drawing.Point(278, 92)
        Me.EditDoublePlotInputBLowLimit.Name = "EditDoublePlotInputBLowLimit"
        Me.EditDoublePlotInputBLowLimit.Size = New System.Drawing.Size(120, 22)
        Me.EditDoublePlotInputBLowLimit.TabIndex = 4
        Me.EditDoublePlotInputBLowLimit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.EditDoublePlotInputBLowLimit.LoadingEnd()
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(422, 48)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(109, 17)
        Me.Label37.TabIndex = 6
        Me.Label37.Text = "High Threshold:"
        '
        'EditDoublePlotInputAHighLimit
        '
        Me.EditDoublePlotInputAHighLimit.LoadingBegin()
        Me.EditDoublePlotInputAHighLimit.Location = New System.Drawing.Point(528, 46)
        Me.EditDoublePlotInputAHighLimit.Name = "EditDoublePlotInputAHighLimit"
        Me.EditDoublePlotInputAHighLimit.Size = New System.Drawing.Size(120, 22)
        Me.EditDoublePlotInputAHighLimit.TabIndex = 2
        Me.EditDoublePlotInputAHighLimit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.EditDoublePlotInputAHighLimit.LoadingEnd()
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(173, 48)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(105, 17)
        Me.Label36.TabIndex = 4
        Me.Label36.Text = "Low Threshold:"
        '
        'EditDoublePlotInputALowLimit
        '
        Me.EditDoublePlotInputALowLimit.LoadingBegin()
        Me.EditDoublePlotInputALowLimit.Location = New System.Drawing.Point(278, 46)
        Me.EditDoublePlotInputALowLimit.Name = "EditDoublePlotInputALowLimit"
        Me.EditDoublePlotInputALowLimit.Size = New System.Drawing.Size(120, 22)
        Me.EditDoublePlotInputALowLimit.TabIndex = 1
        Me.EditDoublePlotInputALowLimit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.EditDoublePlotInputALowLimit.LoadingEnd()
        '
        'chkPlotEquation
        '
        Me.chkPlotEquation.Location = New System.Drawing.Point(29, 138)
        Me.chkPlotEquation.Name = "chkPlotEquation"
        Me.chkPlotEquation.Size = New System.Drawing.Size(125, 28)
        Me.chkPlotEquation.TabIndex = 6
        Me.chkPlotEquation.Text = "Plot Equation"
        '
        'chkPlotInputB
        '
        Me.chkPlotInputB.Location = New System.Drawing.Point(29, 92)
        Me.chkPlotInputB.Name = "chkPlotInputB"
        Me.chkPlotInputB.Size = New System.Drawing.Size(125, 28)
        Me.chkPlotInputB.TabIndex = 3
        Me.chkPlotInputB.Text = "Plot Input B"
        '
        'chkPlotInputA
        '
        Me.chkPlotInputA.Location = New System.Drawing.Point(29, 44)
        Me.chkPlotInputA.Name = "chkPlotInputA"
        Me.chkPlotInputA.Size = New System.Drawing.Size(125, 28)
        Me.chkPlotInputA.TabIndex = 0
        Me.chkPlotInputA.Text = "Plot Input A"
        '
        'StatusBar1
        '
        Me.StatusBar1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StatusBar1.Location = New System.Drawing.Point(0, 558)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel1})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(1177, 55)
        Me.StatusBar1.TabIndex = 2
        '
        'StatusBarPanel1
        '
        Me.StatusBarPanel1.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.StatusBarPanel1.Name = "StatusBarPanel1"
        Me.StatusBarPanel1.Text = "Status:"
        Me.StatusBarPanel1.Width = 1156
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1})
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 0
        Me.MenuItem1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuProgramDatabaseOpen, Me.MenuProgramDatabaseSave, Me.MenuItem6, Me.MenuProgramCommPort, Me.MenuItem4, Me.MenuProgramAbout, Me.MenuItem3, Me.MenuProgramExit})
        Me.MenuItem1.Text = "Program"
        '
        'MenuProgramDatabaseOpen
        '
        Me.MenuProgramDatabaseOpen.Index = 0
        Me.MenuProgramDatabaseOpen.Text = "Database Open..."
        '
        'MenuProgramDatabaseSave
        '
        Me.MenuProgramDatabaseSave.Index = 1
        Me.MenuProgramDatabaseSave.Text = "Database Save..."
        '
        'MenuItem6
        '
        Me.MenuItem6.Index = 2
        Me.MenuItem6.Text = "-"
        '
        'MenuProgramCommPort
        '
        Me.MenuProgramCommPort.Index = 3
        Me.MenuProgramCommPort.Text = "Comm. Port..."
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 4
        Me.MenuItem4.Text = "-"
        '
        'MenuProgramAbout
        '
        Me.MenuProgramAbout.Index = 5
        Me.MenuProgramAbout.Text = "About..."
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 6
        Me.MenuItem3.Text = "-"
        '
        'MenuProgramExit
        '
        Me.MenuProgramExit.Index = 7
        Me.MenuProgramExit.Text = "E&xit"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.DefaultExt = "db"
        Me.OpenFileDialog1.Filter = "Database files (*.db)|*.db|All files (*.*)|*.*"
        Me.OpenFileDialog1.RestoreDirectory = True
        Me.OpenFileDialog1.Title = "Database File Open"
        '
        'SaveFileDialog1
        '
        Me.SaveFileDialog1.DefaultExt = "db"
        Me.SaveFileDialog1.Filter = "Database files (*.db)|*.db|All files (*.*)|*.*"
        Me.SaveFileDialog1.RestoreDirectory = True
        Me.SaveFileDialog1.Title = "Database File Save"
        '
        'FormMain
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 15)
        Me.ClientSize = New System.Drawing.Size(1177, 613)
        Me.Controls.Add(Me.StatusBar1)
        Me.Controls.Add(Me.TabControl1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Menu = Me.MainMenu1
        Me.Name = "FormMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "torranix instruments TACHLINK"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPageMain.ResumeLayout(False)
        Me.TabPageMain.PerformLayout()
        Me.TabPageDigInputSetup.ResumeLayout(False)
        Me.TabPageDigInputSetup.PerformLayout()
        Me.GroupBoxInputB.ResumeLayout(False)
        Me.GroupBoxInputB.PerformLayout()
        Me.GroupBoxInputA.ResumeLayout(False)
        Me.GroupBoxInputA.PerformLayout()
        Me.TabPageDigOutputSetup.ResumeLayout(False)
        Me.TabPageDigOutputSetup.PerformLayout()
        Me.TabPageAnalogOutputSetup.ResumeLayout(False)
        Me.TabPageAnalogOutputSetup.PerformLayout()
        Me.TabPageSecurity.ResumeLayout(False)
        Me.TabPageSecurity.PerformLayout()
        Me.TabPageVerify.ResumeLayout(False)
        Me.TabPageVerify.PerformLayout()
        Me.TabPageDiagnostics.ResumeLayout(False)
        Me.TabPageDiagnostics.PerformLayout()
        Me.TabPageAnalogOutputCalibration.ResumeLayout(False)
        CType(Me.StatusBarPanel2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabPagePlotting.ResumeLayout(False)
        Me.TabPagePlotting.PerformLayout()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
