' Defines the main window: the constructor builds its controls, and the class holds constants for
' building folder and file paths and for sizing the digital output array, along with both
' per-window flags and Shared setup state. The Shared fields are a single copy for the whole
' process, so other code can read or change the setup records, paths and meter mode through the
' class name without a FormMain instance. Dispose releases the component container before the base
' form cleans up. The Friend WithEvents fields name the controls that event handlers bind to.
Imports System.Threading
Imports System.ComponentModel
Imports System.Resources

Partial Public Class FormMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' InitializeComponent must run after the base Form constructor and before any other use of the
    ''' form, because the control fields declared below stay Nothing until it creates them.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Set constants and variables
    ''' </summary>
    Const SYSTEM_TIMER_TICK As Double = 0.2     ' Timer tick value in seconds (default 200mSec)
    ''' <summary>
    ''' Sizes stDigitalOutputSetup, which is declared with an upper bound of MAX_DIGITAL_OUTPUTS -
    ''' 1, which is 3. It therefore holds four elements indexed 0 to 3, so changing this value
    ''' resizes that array.
    ''' </summary>
    Public Const MAX_DIGITAL_OUTPUTS As Integer = 4
    ''' <summary>
    ''' The folder and file-name constants start with a backslash. They are meant to be appended to
    ''' a base path that has no trailing separator, e.g. "C:\Data" &amp; DEFAULT_FOLDER gives
    ''' "C:\Data\Torranix". A base path ending in "\" would give a doubled separator.
    ''' </summary>
    Public Const CFG_FILENAME As String = "\Torranix.cfg"
    Public Const DEFAULT_FOLDER As String = "\Torranix"
    Public Const DEFAULT_DATABASE_FILES As String = "\Database Files"
    Public Const DEFAULT_LOG_FILES As String = "\Log Files"
    ''' <summary>
    ''' Both mode values are Byte, the same type as the Shared m_bytMeterMode field. That field has
    ''' no initializer, so it starts at 0, which equals TACH_MODE.
    ''' </summary>
    Public Const TACH_MODE As Byte = 0
    Public Const COUNTER_MODE As Byte = 1

    Dim m_intMsgTimeoutCtr As Integer = 10
    Dim m_blnFirstPass As Boolean = False
    Dim m_intStatusDisplayTime As Integer = 1

    Public m_blnSetpointChanged As Boolean = False
    Public m_blnIgnoreChanges As Boolean

    Public m_blnVerifyMode As Boolean = False
    Public m_blnDiagnosticsMode As Boolean = False


    Public m_frmPlotA As FormPlotInputA
    Public m_frmPlotB As FormPlotInputB
    Public m_frmPlotEquation As FormPlotEquation

    ''' <summary>
    ''' These paths start as empty strings rather than Nothing, so string operations on them before
    ''' assignment raise no null reference error. An empty base path yields only the appended
    ''' constant, e.g. "\Log Files".
    ''' </summary>
    Public Shared m_strDatabaseFiles As String = String.Empty
    Public Shared m_strLogFiles As String = String.Empty
    Public Shared m_strSystemSecurityCode As String = String.Empty
    Public Shared m_strFactorySecurityCode As String = "11223344"
    ''' <summary>
    ''' Because this field is Shared, one reference serves every instance. The constructor never
    ''' sets it, so it stays Nothing until assigned, and member access through it before then fails.
    ''' </summary>
    Public Shared m_frmMain As FormMain = Nothing
    Public Shared m_bytMeterMode As Byte


    Public Shared m_enmTachModel As TACH_MODELS
    ''' <summary>
    ''' These setup records are Shared, so there is one copy per process, and a value written from
    ''' any window is seen by all the others.
    ''' </summary>
    Public Shared stDigitalInputSetup As DigitalInputSetup
    Public Shared stDigitalOutputSetup(MAX_DIGITAL_OUTPUTS - 1) As DigitalOutputSetup
    Public Shared stAnalogOutputSetup As AnalogOutputSetup
    Public Shared stVerifySetup As VerifySetup

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is True only on an explicit Dispose call, not on finalization, so only then is
        ' the container released. The Nothing check skips the call when components was never
        ' assigned.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs in both cases, so the form's own window is always released.
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods with Handles clauses receive this control's events. Assigning
    ''' another object to the field moves those handlers to it, and assigning Nothing detaches them.
    ''' </summary>
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents EditDoubleBMinFrequency As Iocomp.Instrumentation.Standard.EditDouble
    Friend WithEvents EditDoubleBNormalization As Iocomp.Instrumentation.Standard.EditDouble
    Friend WithEvents lblBMinMax As System.Windows.Forms.Label
    Friend WithEvents EditStringBUnits As Iocomp.Instrumentation.Standard.EditString
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuProgramAbout As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuProgramExit As System.Windows.Forms.MenuItem
    Friend WithEvents EditDoubleAvgPeriod As Iocomp.Instrumentation.Standard.EditDouble
    Friend WithEvents ModeComboBoxKeyboardLock As Iocomp.Instrumentation.Standard.ModeComboBox
    Friend WithEvents TabPageDigInputSetup As System.Windows.Forms.TabPage
    Friend WithEvents DisplayDoubleInputB As Iocomp.Instrumentation.Standard.DisplayDouble
    Friend WithEvents DisplayDoubleEquation As Iocomp.Instrumentation.Standard.DisplayDouble
    Friend WithEvents lblDigOutputTurnOnDelayTime As System.Windows.Forms.Label
    Friend WithEvents EditDoubleDigOutputTurnOnDelayTime As Iocomp.Instrumentation.Standard.EditDouble
    Friend WithEvents lblDigOutputTurnOffDelayTime As System.Windows.Forms.Label
    Friend WithEvents EditDoubleDigOutputTurnOffDelayTime As Iocomp.Instrumentation.Standard.EditDouble
    Friend WithEvents lblAnalogOutputMaxValue As System.Windows.Forms.Label
    Friend WithEvents lblAnalogOutputMinValue As System.Windows.Forms.Label
    Friend WithEvents lblAnalogOutputRange As System.Windows.Forms.Label
    Friend WithEvents ModeComboBoxDirection As Iocomp.Instrumentation.Standard.ModeComboBox
    Friend WithEvents DisplayStringInputA As Iocomp.Instrumentation.Standard.DisplayString
    Friend WithEvents DisplayStringInputB As Iocomp.Instrumentation.Standard.DisplayString
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents EditStringEquationUnits As Iocomp.Instrumentation.Standard.EditString
    Friend WithEvents DisplayStringEquation As Iocomp.Instrumentation.Standard.DisplayString
    Friend WithEvents TabPageVerify As System.Windows.Forms.TabPage
    Friend WithEvents TabPageDiagnostics As System.Windows.Forms.TabPage
    Friend WithEvents lblVerifyInputA As System.Windows.Forms.Label
    Friend WithEvents EditDoubleVerifyInputA As Iocomp.Instrumentation.Standard.EditDouble
    Friend WithEvents lblVerifyInputB As System.Windows.Forms.Label
    Friend WithEvents EditDoubleVerifyInputB As Iocomp.Instrumentation.Standard.EditDouble
    Friend WithEvents SwitchLedDig1 As Iocomp.Instrumentation.Standard.SwitchLed
    Friend WithEvents SwitchLedDig2 As Iocomp.Instrumentation.Standard.SwitchLed
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents SwitchLedRelay1 As Iocomp.Instrumentation.Standard.SwitchLed
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents SwitchLedRelay2 As Iocomp.Instrumentation.Standard.SwitchLed
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents SwitchPanelDiagnosticsMode As Iocomp.Instrumentation.Standard.SwitchPanel
    Friend WithEvents SwitchPanelVerifyMode As Iocomp.Instrumentation.Standard.SwitchPanel
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents TabPageAnalogOutputCalibration As System.Windows.Forms.TabPage
    Friend WithEvents btnStart As System.Windows.Forms.Button
    Friend WithEvents EditDoubleUncalibratedPosMax As Iocomp.Instrumentation.Standard.EditDouble
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents EditDoubleUncalibratedNegMax As Iocomp.Instrumentation.Standard.EditDouble
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents EditDoubleCalibratedPosMax As Iocomp.Instrumentation.Standard.EditDouble
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents EditDoubleCalibratedNegMax As Iocomp.Instrumentation.Standard.EditDouble
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents StatusBarPanel2 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusBar2 As System.Windows.Forms.StatusBar
    Friend WithEvents lblPosMaxResult As System.Windows.Forms.Label
    Friend WithEvents lblNegMaxResult As System.Windows.Forms.Label

End Class
