''' <summary>
''' Plots input A for the main form: each UpdatePlotInputA call adds the reading and the main form's
''' low and high limits as time-stamped points on three channels. The reading is drawn red at or
''' beyond a limit and lime otherwise. A running minimum and maximum feed the main form's span
''' display. Load seeds those extremes and sets the Y axis from the limits, so it must run before
''' updates. Closing the window unchecks the main form's plot checkbox.
''' </summary>
Public Class FormPlotInputA

    Private m_dblMinValue As Double
    Private m_dblMaxValue As Double

    Private Sub FormPlotInputA_Closed(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Closed
        FormMain.m_frmMain.chkPlotInputA.Checked = False
    End Sub

    Public Sub UpdatePlotInputA(ByVal dblInputValue As Double, ByVal blnAlarmState As Boolean)
        Try
            ' Both limits are inclusive, so a reading exactly equal to either one counts as an
            ' alarm.
            If (dblInputValue <= FormMain.m_frmMain.EditDoublePlotInputALowLimit.Value.AsDouble) Or (dblInputValue >= FormMain.m_frmMain.EditDoublePlotInputAHighLimit.Value.AsDouble) Then
                FormMain.m_frmMain.m_frmPlotA.PlotInputA.Channels(0).Color = System.Drawing.Color.Red
            Else
                FormMain.m_frmMain.m_frmPlotA.PlotInputA.Channels(0).Color = System.Drawing.Color.Lime
            End If
            FormMain.m_frmMain.m_frmPlotA.PlotInputA.Channels(0).AddXY(DateTime.Now, dblInputValue)
            FormMain.m_frmMain.m_frmPlotA.PlotInputA.Channels(1).AddXY(DateTime.Now, FormMain.m_frmMain.EditDoublePlotInputALowLimit.Value.AsDouble)
            FormMain.m_frmMain.m_frmPlotA.PlotInputA.Channels(2).AddXY(DateTime.Now, FormMain.m_frmMain.EditDoublePlotInputAHighLimit.Value.AsDouble)
            If dblInputValue < m_dblMinValue Then
                m_dblMinValue = dblInputValue
            End If
            If dblInputValue > m_dblMaxValue Then
                m_dblMaxValue = dblInputValue
            End If
            ' After one reading the minimum equals the maximum, so the delta is 0 and the span
            ' display keeps its old value; readings 3 then 7 give a span of 4.
            Dim dblDelta As Double = m_dblMaxValue - m_dblMinValue
            If dblDelta > 0 Then
                FormMain.m_frmMain.DisplayDoublePlotInputASpan.Value.AsDouble = dblDelta
            End If
        Catch ex As Exception
            ' Errors are shown in a message box instead of reaching the caller.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Update Plot Input A")
        End Try
    End Sub

    Private Sub FormPlotInputA_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' These sentinels lie beyond any real reading, so the first update replaces both.
        m_dblMinValue = 1.0E+99
        m_dblMaxValue = -1.0E+99
        ' Low 10, high 50 gives a Y range of 8 to 60, and low -10, high -5 one of -12 to -4.
        FormMain.m_frmMain.m_frmPlotA.PlotInputA.YAxes(0).ScaleRange.SetMinMax(FormMain.m_frmMain.EditDoublePlotInputALowLimit.Value.AsDouble - Math.Abs(FormMain.m_frmMain.EditDoublePlotInputALowLimit.Value.AsDouble) * 0.2, FormMain.m_frmMain.EditDoublePlotInputAHighLimit.Value.AsDouble + Math.Abs(FormMain.m_frmMain.EditDoublePlotInputAHighLimit.Value.AsDouble) * 0.2)
    End Sub

End Class
