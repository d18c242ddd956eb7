' Stands in for the Iocomp instrumentation library, which can't be had here: the LED matrix.
Imports Iocomp.Classes

Namespace Iocomp.Instrumentation.Professional

    ''' <summary>A column of labelled LEDs, each with its own value, visibility and colours.</summary>
    Public Class MatrixLeds
        Inherits Control
        Public ReadOnly Property Leds As New MatrixLedCollection
        Public ReadOnly Property MatrixSettings As New MatrixSettings

        Public Sub New()
            Leds.Owner = Me
            SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer, True)
        End Sub

        Public Sub LoadingBegin()
        End Sub

        Public Sub LoadingEnd()
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim intCols As Integer = Math.Max(1, MatrixSettings.ColCount)
            For intIndex As Integer = 0 To Leds.Count - 1
                Dim led As MatrixLed = Leds(intIndex)
                If led.Visible Then
                    Dim rect As New Rectangle((intIndex Mod intCols) * MatrixSettings.ColWidth, (intIndex \ intCols) * MatrixSettings.RowHeight, MatrixSettings.ColWidth - 1, MatrixSettings.RowHeight - 1)
                    Dim colorLed As Color = If(led.Value, led.ColorActive, If(led.ColorInactiveAuto, ControlPaint.Dark(led.ColorActive), led.ColorInactive))
                    Using brLed As New SolidBrush(colorLed)
                        e.Graphics.FillRectangle(brLed, rect)
                    End Using
                    e.Graphics.DrawRectangle(Pens.Gray, rect)
                    TextRenderer.DrawText(e.Graphics, led.Text, Font, rect, Color.Black, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
                End If
            Next
        End Sub
    End Class

End Namespace
