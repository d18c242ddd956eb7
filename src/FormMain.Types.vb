' Defines the setup record types, the calibration-point enum and the UI delegate signatures used
' by the rest of FormMain. It also handles saving the database, choosing the log folder and
' range-checking four numeric editors. The save and browse handlers keep m_strDatabaseFiles and
' m_strLogFiles as remembered folders and store them through WriteCfg(CFG_FILENAME). The four
' validation handlers apply the same exponent rule, and they are skipped while m_blnIgnoreChanges
' is set.
Option Explicit On
Option Strict On

Partial Public Class FormMain
    Inherits System.Windows.Forms.Form

#Region "***** Variable Declaration *****"

    'constants

#End Region

#Region "***** Enums and Structs *****"

    ''' <summary>
    ''' Eight points: uncalibrated and calibrated, each at the max and min of the positive and
    ''' negative side. MyEnableAnalogOutputCalCtl and MySetAnalogOutputCalResult take one of these
    ''' as their first argument.
    ''' </summary>
    Public Enum ANALOG_OUTPUT_CAL_TYPE
        UNCALIBRATED_POS_MAX
        UNCALIBRATED_POS_MIN
        UNCALIBRATED_NEG_MAX
        UNCALIBRATED_NEG_MIN
        CALIBRATED_POS_MAX
        CALIBRATED_POS_MIN
        CALIBRATED_NEG_MAX
        CALIBRATED_NEG_MIN
    End Enum

    ''' <summary>
    ''' Nothing in these structures checks ranges or sets defaults, so code that fills a field must
    ''' keep it valid.
    ''' </summary>
    Public Structure AnalogOutputSetup
        Dim bytSource As Byte
        Dim bytRange As Byte
        Dim sngMinValue As Single
        Dim sngMaxValue As Single
    End Structure

    ''' <summary>
    ''' Inputs A and B each carry their own type, minimum frequency, normalization and units.
    ''' Counters A and B each carry a type and a preset.
    ''' </summary>
    Public Structure DigitalInputSetup
        Dim bytDirection As Byte
        Dim bytEquation As Byte
        Dim strEquationUnits As String
        Dim sngLogicLowLevel As Single
        Dim sngLogicHighLevel As Single
        Dim bytAveraging As Byte
        Dim sngAveragingPeriod As Single
        Dim bytInputAType As Byte
        Dim sngAMinFrequency As Single
        Dim sngANormalization As Single
        Dim strAUnits As String
        Dim bytInputBType As Byte
        Dim sngBMinFrequency As Single
        Dim sngBNormalization As Single
        Dim strBUnits As String
        Dim bytCounterAType As Byte
        Dim sngCounterAPreset As Single
        Dim bytCounterBType As Byte
        Dim sngCounterBPreset As Single
    End Structure

    Public Structure DigitalOutputSetup
        Dim bytSource As Byte
        Dim bytLatchMode As Byte
        Dim sngTurnOnDelayTime As Single
        Dim sngTurnOffDelayTime As Single
        Dim bytOutputSwitching As Byte
        Dim sngOutputSetpoint1 As Single
        Dim sngOutputSetpoint2 As Single
    End Structure 'DigitalOutputSetup

    Public Enum TACH_MODELS
        TACHTROL10
        TACHTROL30
    End Enum

    Public Structure VerifySetup
        Dim sngInputAValue As Single
        Dim sngInputBValue As Single
    End Structure 'VerifySetup


#End Region

#Region "Delegate Definitions"

    ''' <summary>
    ''' String arguments are passed ByRef, so a target method that reassigns one changes the
    ''' caller's variable.
    ''' </summary>
    Public Delegate Sub MyEnableAnalogOutputCalCtl(ByVal enmCalType As ANALOG_OUTPUT_CAL_TYPE, ByVal blnEnabled As Boolean)
    Public Delegate Sub MyEnableControlsDelegate(ByVal bEnabled As Boolean)
    Public Delegate Sub MyEnableStartButton(ByVal blnEnabled As Boolean)
    Public Delegate Sub MyPutDigitalOutputSetupIntoControls(ByVal iControlIndex As Integer)
    Public Delegate Sub MySetAnalogOutputCalResult(ByVal enmCalType As ANALOG_OUTPUT_CAL_TYPE, ByRef strText As String)
    Public Delegate Sub MySetStartButtonText(ByRef strText As String)
    Public Delegate Sub MyUpdateStatusBar1(ByRef strStatus As String, ByVal intDisplayTimeInSeconds As Integer)
    Public Delegate Sub MyUpdateStatusBar2(ByRef strStatus As String)

#End Region

#Region "Form Controls"
    ''' <summary>
    ''' Nothing happens if the dialog is cancelled. CreateDatabase runs first, and then
    ''' DatabaseComm.WriteDatabase is given the chosen file name, DatabaseComm.bytBinaryDatabase and
    ''' bytBinaryDatabaseSize.
    ''' </summary>
    Private Sub MenuProgramDatabaseSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuProgramDatabaseSave.Click
        Dim strDatabaseFiles As String
        SaveFileDialog1.InitialDirectory = m_strDatabaseFiles

        If (Windows.Forms.DialogResult.OK = SaveFileDialog1.ShowDialog()) Then
            CreateDatabase()
            DatabaseComm.WriteDatabase(SaveFileDialog1.FileName, DatabaseComm.bytBinaryDatabase, DatabaseComm.bytBinaryDatabaseSize)

            'create application paths for easier access to the default load and store folders for the database
            strDatabaseFiles = Me.GetPath(SaveFileDialog1.FileName)

            ' The config file is rewritten only when the folder changes, so a second save into the
            ' same folder leaves it untouched.
            If m_strDatabaseFiles <> strDatabaseFiles Then
                'if the string has changed, update it and the config file
                m_strDatabaseFiles = strDatabaseFiles
                WriteCfg(CFG_FILENAME)
            End If
        End If

    End Sub
    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click

        ' The dialog opens on the current log folder. On OK the choice goes to the display control
        ' first, and m_strLogFiles is read back from that control so the two agree.
        FolderBrowserDialog1.SelectedPath = m_strLogFiles

        If (Windows.Forms.DialogResult.OK = FolderBrowserDialog1.ShowDialog()) Then
            DisplayStringLogFilePath.Value.AsString = FolderBrowserDialog1.SelectedPath
            m_strLogFiles = DisplayStringLogFilePath.Value.AsString

            ' Unlike the database save, the config is rewritten on every OK, even when the same
            ' folder is picked again.
            WriteCfg(CFG_FILENAME)
        End If
    End Sub
#Region "Validations"
    ''' <summary>
    ''' Rejects a value when the absolute value of Floor(Log10(|x|)) is above 9. For example, 12345
    ''' gives 4 and passes, 1e10 gives 10 and is cancelled, 1e-10 gives -10 and is cancelled, and
    ''' 1e-9 gives -9 and passes. Zero makes Log10 return negative infinity, so zero is also
    ''' cancelled. Setting e.Cancel keeps the old value and puts focus back on the editor.
    ''' </summary>
    Private Sub EditDoubleANormalization_ValueBeforeChange(ByVal sender As Object, ByVal e As Iocomp.Classes.ValueDoubleEventArgs) Handles EditDoubleANormalization.ValueBeforeChange
        If Not m_blnIgnoreChanges Then
            Try
                Dim exponentA As Double = Math.Floor(Math.Log10(Math.Abs(e.ValueNew)))
                If (Math.Abs(exponentA) > 9) Then
                    MsgBox("Exponent must be less than 10", MsgBoxStyle.Information, "Value Error")
                    e.Cancel = True
                    EditDoubleANormalization.Focus()
                End If
            Catch ex As Exception
                ' This branch shows a message but leaves e.Cancel unset, so the new value is still
                ' accepted.
                MsgBox("Invalid Value", MsgBoxStyle.Information, "Value Error")
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Applies the same exponent rule to the B normalization value.
    ''' </summary>
    Private Sub EditDoubleBNormalization_ValueBeforeChange(ByVal sender As Object, ByVal e As Iocomp.Classes.ValueDoubleEventArgs) Handles EditDoubleBNormalization.ValueBeforeChange
        If Not m_blnIgnoreChanges Then
            Try
                Dim exponentB As Double = Math.Floor(Math.Log10(Math.Abs(e.ValueNew)))
                If (Math.Abs(exponentB) > 9) Then
                    MsgBox("Exponent must be less than 10", MsgBoxStyle.Information, "Value Error")
                    e.Cancel = True
                    EditDoubleBNormalization.Focus()
                End If
            Catch ex As Exception
                MsgBox("Invalid Value", MsgBoxStyle.Information, "Value Error")
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Applies the same rule to the verify values; the four handlers differ only in which editor
    ''' they refocus.
    ''' </summary>
    Private Sub EditDoubleVerifyInputA_ValueBeforeChange(ByVal sender As Object, ByVal e As Iocomp.Classes.ValueDoubleEventArgs) Handles EditDoubleVerifyInputA.ValueBeforeChange
        If Not m_blnIgnoreChanges Then
            Try
                Dim exponentA As Double = Math.Floor(Math.Log10(Math.Abs(e.ValueNew)))
                If (Math.Abs(exponentA) > 9) Then
                    MsgBox("Exponent must be less than 10", MsgBoxStyle.Information, "Value Error")
                    e.Cancel = True
                    EditDoubleVerifyInputA.Focus()
                End If
            Catch ex As Exception
                MsgBox("Invalid Value", MsgBoxStyle.Information, "Value Error")
            End Try
        End If
    End Sub

    Private Sub EditDoubleVerifyInputB_ValueBeforeChange(ByVal sender As Object, ByVal e As Iocomp.Classes.ValueDoubleEventArgs) Handles EditDoubleVerifyInputB.ValueBeforeChange
        If Not m_blnIgnoreChanges Then
            Try
                Dim exponentB As Double = Math.Floor(Math.Log10(Math.Abs(e.ValueNew)))
                If (Math.Abs(exponentB) > 9) Then
                    MsgBox("Exponent must be less than 10", MsgBoxStyle.Information, "Value Error")
                    e.Cancel = True
                    EditDoubleVerifyInputB.Focus()
                End If
            Catch ex As Exception
                MsgBox("Invalid Value", MsgBoxStyle.Information, "Value Error")
            End Try
        End If
    End Sub
#End Region
#End Region

End Class
