Imports Iocomp.Classes

Public Class FormPlotEquation

    Dim m_dblMinValue As Double
    Dim m_dblMaxValue As Double

    Private Sub FormPlotEquation_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed

        ' We only get here if the user has pressed the X to close the form

        FormMain.m_frmMain.chkPlotEquation.Checked = False
    End Sub

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '
    '   Description:    Update the Plot Strings
    '
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Sub UpdatePlotEquation(ByVal dblEquationValue As Double, ByVal blnAlarmState As Boolean)

        Try
            ' Both limits are inclusive, so a value equal to either limit is drawn red.
            If dblEquationValue <= FormMain.m_frmMain.EditDoublePlotEquationLowLimit.Value.AsDouble Or dblEquationValue >= FormMain.m_frmMain.EditDoublePlotEquationHighLimit.Value.AsDouble Then
                ' Value out of range, colour the curve red
                FormMain.m_frmMain.m_frmPlotEquation.PlotEquation.Channels(0).Color = Color.Red
            Else
                ' Value in range, colour the curve green
                FormMain.m_frmMain.m_frmPlotEquation.PlotEquation.Channels(0).Color = Color.Lime
            End If
            FormMain.m_frmMain.m_frmPlotEquation.PlotEquation.Channels(0).AddXY(System.DateTime.Now, dblEquationValue)

            ' The limits are re-read for every sample, so the threshold traces follow any edits
            ' made while plotting.
            FormMain.m_frmMain.m_frmPlotEquation.PlotEquation.Channels(1).AddXY(System.DateTime.Now, FormMain.m_frmMain.EditDoublePlotEquationLowLimit.Value.AsDouble)
            FormMain.m_frmMain.m_frmPlotEquation.PlotEquation.Channels(2).AddXY(System.DateTime.Now, FormMain.m_frmMain.EditDoublePlotEquationHighLimit.Value.AsDouble)

            If dblEquationValue < m_dblMinValue Then
                m_dblMinValue = dblEquationValue
            End If

            If dblEquationValue > m_dblMaxValue Then
                m_dblMaxValue = dblEquationValue
            End If

            Dim dblSpan As Double = m_dblMaxValue - m_dblMinValue
            ' A zero span (one sample, or all samples equal) leaves the displayed span at its
            ' previous value.
            If dblSpan > 0.0 Then
                FormMain.m_frmMain.DisplayDoublePlotEquationSpan.Value.AsDouble = dblSpan
            Else
                ' Dont update
            End If
        Catch ex As Exception
            MsgBox(ex.Message, vbExclamation, "Update Plot Equation")
        End Try
    End Sub

    Private Sub FormPlotEquation_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The sentinels make the first sample set both the minimum and the maximum, so the span
        ' stays zero until two different values arrive.
        m_dblMinValue = 1.0E+99
        m_dblMaxValue = -1.0E+99


        ' This pads the Y axis around the limits. For example, limits 10 and 50 give an axis from
        ' 8 to 60, and limits -10 and -5 one from -12 to -4.
        FormMain.m_frmMain.m_frmPlotEquation.PlotEquation.YAxes(0).ScaleRange.SetMinMax(FormMain.m_frmMain.EditDoublePlotEquationLowLimit.Value.AsDouble - Math.Abs(FormMain.m_frmMain.EditDoublePlotEquationLowLimit.Value.AsDouble) * 0.2, FormMain.m_frmMain.EditDoublePlotEquationHighLimit.Value.AsDouble + Math.Abs(FormMain.m_frmMain.EditDoublePlotEquationHighLimit.Value.AsDouble) * 0.2)
    End Sub
End Class
