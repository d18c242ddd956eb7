Partial Class FormMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents EditDoubleUncalibratedPosMin As Iocomp.Instrumentation.Standard.EditDouble
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents lblPosMinResult As System.Windows.Forms.Label
    Friend WithEvents EditDoubleCalibratedPosMin As Iocomp.Instrumentation.Standard.EditDouble
    Friend WithEvents EditDoubleCalibratedNegMin As Iocomp.Instrumentation.Standard.EditDouble
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents lblNegMinResult As System.Windows.Forms.Label
    Friend WithEvents EditDoubleUncalibratedNegMin As Iocomp.Instrumentation.Standard.EditDouble
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuProgramCommPort As System.Windows.Forms.MenuItem
    Friend WithEvents TabPagePlotting As System.Windows.Forms.TabPage
    Friend WithEvents chkPlotInputA As System.Windows.Forms.CheckBox
    Friend WithEvents chkPlotInputB As System.Windows.Forms.CheckBox
    Friend WithEvents chkPlotEquation As System.Windows.Forms.CheckBox
    Friend WithEvents EditDoublePlotInputALowLimit As Iocomp.Instrumentation.Standard.EditDouble
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents EditDoublePlotInputAHighLimit As Iocomp.Instrumentation.Standard.EditDouble
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents EditDoublePlotInputBHighLimit As Iocomp.Instrumentation.Standard.EditDouble
    Friend WithEvents EditDoublePlotInputBLowLimit As Iocomp.Instrumentation.Standard.EditDouble
    Friend WithEvents EditDoublePlotEquationHighLimit As Iocomp.Instrumentation.Standard.EditDouble
    Friend WithEvents EditDoublePlotEquationLowLimit As Iocomp.Instrumentation.Standard.EditDouble
    Friend WithEvents chkDataLogging As System.Windows.Forms.CheckBox
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents DisplayDoublePlotInputASpan As Iocomp.Instrumentation.Standard.DisplayDouble
    Friend WithEvents DisplayDoublePlotInputBSpan As Iocomp.Instrumentation.Standard.DisplayDouble
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents DisplayDoublePlotEquationSpan As Iocomp.Instrumentation.Standard.DisplayDouble
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuProgramDatabaseOpen As System.Windows.Forms.MenuItem
    Friend WithEvents MenuProgramDatabaseSave As System.Windows.Forms.MenuItem
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents lblInputAType As System.Windows.Forms.Label
    Friend WithEvents lblAvgPeriod As System.Windows.Forms.Label
    Friend WithEvents lblAveraging As System.Windows.Forms.Label
    Friend WithEvents lblInputBType As System.Windows.Forms.Label
    Friend WithEvents ModeComboBoxMeterMode As Iocomp.Instrumentation.Standard.ModeComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btnResetCtrA As System.Windows.Forms.Button
    Friend WithEvents btnResetCtrB As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents btnBrowse As System.Windows.Forms.Button
    Friend WithEvents DisplayStringLogFilePath As Iocomp.Instrumentation.Standard.DisplayString
    Friend WithEvents lblDiagnosticsDig2 As System.Windows.Forms.Label
    Friend WithEvents lblDiagnosticsDig1 As System.Windows.Forms.Label

End Class
