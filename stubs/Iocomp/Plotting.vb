' Stands in for the Iocomp instrumentation library, which can't be had here: the plot and its toolbar.
Imports System.Collections.ObjectModel
Imports Iocomp.Classes

Namespace Iocomp.Instrumentation.Plotting

    Public Class PlotChannelCollection
        Inherits Collection(Of PlotChannelTrace)
        Friend Owner As Control
        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As PlotChannelTrace)
            item.Owner = Owner
            MyBase.InsertItem(index, item)
        End Sub
    End Class

    ''' <summary>
    ''' Draws each channel's points in its colour against a time X axis ScaleRange.Span days wide that
    ''' ends at the newest point, and a Y axis running over its ScaleRange.
    ''' </summary>
    Public Class Plot
        Inherits Control
        Public ReadOnly Property Channels As New PlotChannelCollection
        Public ReadOnly Property XAxes As New List(Of PlotXAxis)
        Public ReadOnly Property YAxes As New List(Of PlotYAxis)
        ''' <summary>
        ''' Annotations, DataCursors, DataViews, Labels and Legends are only held in lists and never
        ''' drawn in this stub. The Iocomp plot draws such objects on the chart.
        ''' </summary>
        Public ReadOnly Property Annotations As New List(Of PlotAnnotationText)
        Public ReadOnly Property DataCursors As New List(Of PlotDataCursorXY)
        Public ReadOnly Property DataViews As New List(Of PlotDataView)
        Public ReadOnly Property Labels As New List(Of PlotLabelBasic)
        Public ReadOnly Property Legends As New List(Of PlotLegendBasic)

        Public Sub New()
            Channels.Owner = Me
            BackColor = Color.Black
            SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer, True)
        End Sub

        Public Sub LoadingBegin()
        End Sub

        Public Sub LoadingEnd()
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            If XAxes.Count = 0 OrElse YAxes.Count = 0 Then Return
            Dim rectArea As New Rectangle(70, 40, Math.Max(1, Width - 90), Math.Max(1, Height - 80))
            ' Only the first X axis and the first Y axis are used here, and every channel is drawn
            ' against them. The Iocomp plot can hold several axes and tie each channel to its own.
            Dim xAxis As PlotXAxis = XAxes(0)
            Dim yAxis As PlotYAxis = YAxes(0)
            Dim sngXMax As Single = 0
            For Each channel As PlotChannelTrace In Channels
                If channel.Points.Count > 0 Then sngXMax = Math.Max(sngXMax, channel.Points(channel.Points.Count - 1).X)
            Next
            Dim dblXSpan As Double = If(xAxis.ScaleRange.Span > 0, xAxis.ScaleRange.Span, 1)
            Dim dblXMin As Double = sngXMax - dblXSpan
            Dim dblYMin As Double = yAxis.ScaleRange.Min
            Dim dblYSpan As Double = If(yAxis.ScaleRange.Span <> 0, yAxis.ScaleRange.Span, 1)

            Using penAxis As New Pen(yAxis.Color)
                e.Graphics.DrawRectangle(penAxis, rectArea)
            End Using
            Using brAxis As New SolidBrush(yAxis.Color)
                For intTick As Integer = 0 To 4
                    Dim dblY As Double = dblYMin + dblYSpan * intTick / 4
                    Dim sngPos As Single = CSng(rectArea.Bottom - rectArea.Height * intTick / 4)
                    e.Graphics.DrawString(yAxis.ScaleDisplay.TextFormatting.FormatNumber(dblY), Font, brAxis, 2, sngPos - Font.Height \ 2)
                    Dim dblX As Double = dblXMin + dblXSpan * intTick / 4 + Date.Today.ToOADate()
                    Dim strX As String = Date.FromOADate(dblX).ToString("T")
                    e.Graphics.DrawString(strX, Font, brAxis, CSng(rectArea.Left + rectArea.Width * intTick / 4 - 25), rectArea.Bottom + 4)
                Next
                e.Graphics.DrawString(yAxis.Title.Text, Font, brAxis, 2, 4)
            End Using

            Dim sngLegendX As Single = rectArea.Left
            For Each channel As PlotChannelTrace In Channels
                Dim points As New List(Of PointF)
                For Each pt As PointF In channel.Points
                    If pt.X >= dblXMin Then
                        Dim dblFx As Double = (pt.X - dblXMin) / dblXSpan
                        Dim dblFy As Double = Math.Max(-0.05, Math.Min(1.05, (pt.Y - dblYMin) / dblYSpan))
                        points.Add(New PointF(CSng(rectArea.Left + rectArea.Width * dblFx), CSng(rectArea.Bottom - rectArea.Height * dblFy)))
                    End If
                Next
                Using penChannel As New Pen(channel.Color, 2)
                    If points.Count > 1 Then
                        e.Graphics.DrawLines(penChannel, points.ToArray())
                    ElseIf points.Count = 1 Then
                        e.Graphics.DrawEllipse(penChannel, points(0).X - 2, points(0).Y - 2, 4, 4)
                    End If
                End Using
                Using brChannel As New SolidBrush(channel.Color)
                    e.Graphics.DrawString(channel.TitleText, Font, brChannel, sngLegendX, 20)
                    sngLegendX += e.Graphics.MeasureString(channel.TitleText, Font).Width + 20
                End Using
            Next
        End Sub
    End Class

    ''' <summary>The plot's toolbar: shows its buttons.</summary>
    Public Class PlotToolBarStandard
        Inherits ToolBar
        ''' <summary>
        ''' Plot is only stored: this stub adds no buttons and never acts on the plot. The Iocomp
        ''' toolbar's buttons work on the plot it is tied to.
        ''' </summary>
        Public Property Plot As Plot

        Public Sub LoadingBegin()
        End Sub

        Public Sub LoadingEnd()
        End Sub
    End Class

End Namespace
