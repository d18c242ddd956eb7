<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormPlotInputB
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents PlotInputB As Iocomp.Instrumentation.Plotting.Plot
    Friend WithEvents PlotToolBarStandard1 As Iocomp.Instrumentation.Plotting.PlotToolBarStandard
    Friend WithEvents PlotToolBarButton1 As Iocomp.Classes.PlotToolBarButton
    Friend WithEvents PlotToolBarButton2 As Iocomp.Classes.PlotToolBarButton
    Friend WithEvents PlotToolBarButton3 As Iocomp.Classes.PlotToolBarButton
    Friend WithEvents PlotToolBarButton4 As Iocomp.Classes.PlotToolBarButton
    Friend WithEvents PlotToolBarButton5 As Iocomp.Classes.PlotToolBarButton
    Friend WithEvents PlotToolBarButton6 As Iocomp.Classes.PlotToolBarButton
    Friend WithEvents PlotToolBarButton7 As Iocomp.Classes.PlotToolBarButton
    Friend WithEvents PlotToolBarButton8 As Iocomp.Classes.PlotToolBarButton
    Friend WithEvents PlotToolBarButton9 As Iocomp.Classes.PlotToolBarButton
    Friend WithEvents PlotToolBarButton10 As Iocomp.Classes.PlotToolBarButton
    Friend WithEvents PlotToolBarButton11 As Iocomp.Classes.PlotToolBarButton
    Friend WithEvents PlotToolBarButton12 As Iocomp.Classes.PlotToolBarButton
    Friend WithEvents PlotToolBarButton13 As Iocomp.Classes.PlotToolBarButton
    Friend WithEvents PlotToolBarButton14 As Iocomp.Classes.PlotToolBarButton
    Friend WithEvents PlotToolBarButton15 As Iocomp.Classes.PlotToolBarButton
    Friend WithEvents PlotToolBarButton16 As Iocomp.Classes.PlotToolBarButton
    Friend WithEvents PlotToolBarButton17 As Iocomp.Classes.PlotToolBarButton
    Friend WithEvents PlotToolBarButton18 As Iocomp.Classes.PlotToolBarButton
    Friend WithEvents PlotToolBarButton19 As Iocomp.Classes.PlotToolBarButton
    Friend WithEvents PlotToolBarButton20 As Iocomp.Classes.PlotToolBarButton
    Friend WithEvents PlotToolBarButton21 As Iocomp.Classes.PlotToolBarButton
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim PlotAnnotationText1 As Iocomp.Classes.PlotAnnotationText = New Iocomp.Classes.PlotAnnotationText
        Dim PlotChannelTrace1 As Iocomp.Classes.PlotChannelTrace = New Iocomp.Classes.PlotChannelTrace
        Dim PlotChannelTrace2 As Iocomp.Classes.PlotChannelTrace = New Iocomp.Classes.PlotChannelTrace
        Dim PlotChannelTrace3 As Iocomp.Classes.PlotChannelTrace = New Iocomp.Classes.PlotChannelTrace
        Dim PlotDataCursorXY1 As Iocomp.Classes.PlotDataCursorXY = New Iocomp.Classes.PlotDataCursorXY
        Dim PlotDataView1 As Iocomp.Classes.PlotDataView = New Iocomp.Classes.PlotDataView
        Dim PlotLabelBasic1 As Iocomp.Classes.PlotLabelBasic = New Iocomp.Classes.PlotLabelBasic
        Dim PlotLegendBasic1 As Iocomp.Classes.PlotLegendBasic = New Iocomp.Classes.PlotLegendBasic
        Dim PlotXAxis1 As Iocomp.Classes.PlotXAxis = New Iocomp.Classes.PlotXAxis
        Dim PlotYAxis1 As Iocomp.Classes.PlotYAxis = New Iocomp.Classes.PlotYAxis
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FormPlotInputB))
        Me.PlotInputB = New Iocomp.Instrumentation.Plotting.Plot
        Me.PlotToolBarStandard1 = New Iocomp.Instrumentation.Plotting.PlotToolBarStandard
        Me.PlotToolBarButton1 = New Iocomp.Classes.PlotToolBarButton
        Me.PlotToolBarButton2 = New Iocomp.Classes.PlotToolBarButton
        Me.PlotToolBarButton3 = New Iocomp.Classes.PlotToolBarButton
        Me.PlotToolBarButton4 = New Iocomp.Classes.PlotToolBarButton
        Me.PlotToolBarButton5 = New Iocomp.Classes.PlotToolBarButton
        Me.PlotToolBarButton6 = New Iocomp.Classes.PlotToolBarButton
        Me.PlotToolBarButton7 = New Iocomp.Classes.PlotToolBarButton
        Me.PlotToolBarButton8 = New Iocomp.Classes.PlotToolBarButton
        Me.PlotToolBarButton9 = New Iocomp.Classes.PlotToolBarButton
        Me.PlotToolBarButton10 = New Iocomp.Classes.PlotToolBarButton
        Me.PlotToolBarButton11 = New Iocomp.Classes.PlotToolBarButton
        Me.PlotToolBarButton12 = New Iocomp.Classes.PlotToolBarButton
        Me.PlotToolBarButton13 = New Iocomp.Classes.PlotToolBarButton
        Me.PlotToolBarButton14 = New Iocomp.Classes.PlotToolBarButton
        Me.PlotToolBarButton15 = New Iocomp.Classes.PlotToolBarButton
        Me.PlotToolBarButton16 = New Iocomp.Classes.PlotToolBarButton
        Me.PlotToolBarButton17 = New Iocomp.Classes.PlotToolBarButton
        Me.PlotToolBarButton18 = New Iocomp.Classes.PlotToolBarButton
        Me.PlotToolBarButton19 = New Iocomp.Classes.PlotToolBarButton
        Me.PlotToolBarButton20 = New Iocomp.Classes.PlotToolBarButton
        Me.PlotToolBarButton21 = New Iocomp.Classes.PlotToolBarButton
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.SuspendLayout()
        '
        'PlotInputB
        '
        Me.PlotInputB.LoadingBegin()
        PlotAnnotationText1.ClippingStyle = Iocomp.Types.PlotClippingStyle.Object
        PlotAnnotationText1.Enabled = True
        PlotAnnotationText1.Name = "Annotation 1"
        PlotAnnotationText1.Text = "Max Value"
        PlotAnnotationText1.TitleText = "Annotation 1"
        PlotAnnotationText1.UserCanMove = True
        PlotAnnotationText1.UserCanSize = True
        Me.PlotInputB.Annotations.Add(PlotAnnotationText1)
        PlotChannelTrace1.Color = System.Drawing.Color.Lime
        PlotChannelTrace1.Name = "Channel 1"
        PlotChannelTrace1.TitleText = "Input B"
        PlotChannelTrace2.Color = System.Drawing.Color.Blue
        PlotChannelTrace2.Name = "Channel 2"
        PlotChannelTrace2.TitleText = "Low Threshold"
        PlotChannelTrace3.Color = System.Drawing.Color.Yellow
        PlotChannelTrace3.Name = "Channel 3"
        PlotChannelTrace3.TitleText = "High Threshold"
        Me.PlotInputB.Channels.Add(PlotChannelTrace1)
        Me.PlotInputB.Channels.Add(PlotChannelTrace2)
        Me.PlotInputB.Channels.Add(PlotChannelTrace3)
        PlotDataCursorXY1.Hint.Fill.Pen.Color = System.Drawing.SystemColors.InfoText
        PlotDataCursorXY1.Name = "Data-Cursor 1"
        PlotDataCursorXY1.TitleText = "Data-Cursor 1"
        Me.PlotInputB.DataCursors.Add(PlotDataCursorXY1)
        PlotDataView1.DockOrder = 0
        PlotDataView1.Name = "Data-View 1"
        PlotDataView1.TitleText = "Data-View 1"
        Me.PlotInputB.DataViews.Add(PlotDataView1)
        Me.PlotInputB.Dock = System.Windows.Forms.DockStyle.Fill
        PlotLabelBasic1.DockDataViewName = ""
        PlotLabelBasic1.DockOrder = 0
        PlotLabelBasic1.Name = "Label 1"
        PlotLabelBasic1.TitleText = "Label 1"
        Me.PlotInputB.Labels.Add(PlotLabelBasic1)
        PlotLegendBasic1.DockOrder = 0
        PlotLegendBasic1.Name = "Legend 1"
        PlotLegendBasic1.TitleText = "Legend 1"
        Me.PlotInputB.Legends.Add(PlotLegendBasic1)
        Me.PlotInputB.Location = New System.Drawing.Point(0, 0)
        Me.PlotInputB.Name = "PlotInputB"
        Me.PlotInputB.Size = New System.Drawing.Size(824, 517)
        Me.PlotInputB.TabIndex = 0
        PlotXAxis1.Color = System.Drawing.Color.White
        PlotXAxis1.DockOrder = 0
        PlotXAxis1.Name = "X-Axis 1"
        PlotXAxis1.ScaleDisplay.TextFormatting.Style = Iocomp.Types.TextFormatDoubleStyle.DateTime
        PlotXAxis1.ScaleRange.Span = 0.00694444444525288
        PlotXAxis1.Title.Text = ""
        PlotXAxis1.Title.Visible = True
        Me.PlotInputB.XAxes.Add(PlotXAxis1)
        PlotYAxis1.Color = System.Drawing.Color.White
        PlotYAxis1.DockOrder = 0
        PlotYAxis1.Name = "Y-Axis 1"
        PlotYAxis1.ScaleDisplay.TextFormatting.DateTimeFormat = ""
        CType(PlotYAxis1.ScaleDisplay.TextFormatting, Iocomp.Classes.TextFormatDouble).PrecisionStyle = Iocomp.Types.PrecisionStyle.Decimal
        PlotYAxis1.ScaleRange.Span = 10
        PlotYAxis1.Title.Text = "Y-Axis 1"
        Me.PlotInputB.YAxes.Add(PlotYAxis1)
        Me.PlotInputB.LoadingEnd()
        '
        'PlotToolBarStandard1
        '
        Me.PlotToolBarStandard1.LoadingBegin()
        Me.PlotToolBarStandard1.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.PlotToolBarStandard1.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.PlotToolBarButton1, Me.PlotToolBarButton2, Me.PlotToolBarButton3, Me.PlotToolBarButton4, Me.PlotToolBarButton5, Me.PlotToolBarButton6, Me.PlotToolBarButton7, Me.PlotToolBarButton8, Me.PlotToolBarButton9, Me.PlotToolBarButton10, Me.PlotToolBarButton11, Me.PlotToolBarButton12, Me.PlotToolBarButton13, Me.PlotToolBarButton14, Me.PlotToolBarButton15, Me.PlotToolBarButton16, Me.PlotToolBarButton17, Me.PlotToolBarButton18, Me.PlotToolBarButton19, Me.PlotToolBarButton20, Me.PlotToolBarButton21})
        Me.PlotToolBarStandard1.DropDownArrows = True
        Me.PlotToolBarStandard1.ImageList = Me.ImageList1
        Me.PlotToolBarStandard1.Location = New System.Drawing.Point(0, 0)
        Me.PlotToolBarStandard1.Name = "PlotToolBarStandard1"
        Me.PlotToolBarStandard1.Plot = Me.PlotInputB
        Me.PlotToolBarStandard1.ShowToolTips = True
        Me.PlotToolBarStandard1.Size = New System.Drawing.Size(824, 28)
        Me.PlotToolBarStandard1.TabIndex = 1
        Me.PlotToolBarStandard1.LoadingEnd()
        '
        'PlotToolBarButton1
        '
        Me.PlotToolBarButton1.LoadingBegin()
        Me.PlotToolBarButton1.Enabled = False
        Me.PlotToolBarButton1.ImageIndex = 0
        Me.PlotToolBarButton1.ToolTipText = "Tracking Resume"
        Me.PlotToolBarButton1.LoadingEnd()
        '
        'PlotToolBarButton2
        '
        Me.PlotToolBarButton2.LoadingBegin()
        Me.PlotToolBarButton2.Command = Iocomp.Types.PlotToolBarCommandStyle.TrackingPause
        Me.PlotToolBarButton2.ImageIndex = 1
        Me.PlotToolBarButton2.ToolTipText = "Tracking Pause"
        Me.PlotToolBarButton2.LoadingEnd()
        '
        'PlotToolBarButton3
        '
        Me.PlotToolBarButton3.LoadingBegin()
        Me.PlotToolBarButton3.Command = Iocomp.Types.PlotToolBarCommandStyle.None
        Me.PlotToolBarButton3.Enabled = False
        Me.PlotToolBarButton3.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        Me.PlotToolBarButton3.LoadingEnd()
        '
        'PlotToolBarButton4
        '
        Me.PlotToolBarButton4.LoadingBegin()
        Me.PlotToolBarButton4.Command = Iocomp.Types.PlotToolBarCommandStyle.SetAxesWindowScroll
        Me.PlotToolBarButton4.ImageIndex = 2
        Me.PlotToolBarButton4.Pushed = True
        Me.PlotToolBarButton4.ToolTipText = "Axes Scroll"
        Me.PlotToolBarButton4.LoadingEnd()
        '
        'PlotToolBarButton5
        '
        Me.PlotToolBarButton5.LoadingBegin()
        Me.PlotToolBarButton5.Command = Iocomp.Types.PlotToolBarCommandStyle.SetAxesWindowZoom
        Me.PlotToolBarButton5.ImageIndex = 3
        Me.PlotToolBarButton5.ToolTipText = "Axes Zoom"
        Me.PlotToolBarButton5.LoadingEnd()
        '
        'PlotToolBarButton6
        '
        Me.PlotToolBarButton6.LoadingBegin()
        Me.PlotToolBarButton6.Command = Iocomp.Types.PlotToolBarCommandStyle.None
        Me.PlotToolBarButton6.Enabled = False
        Me.PlotToolBarButton6.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        Me.PlotToolBarButton6.LoadingEnd()
        '
        'PlotToolBarButton7
        '
        Me.PlotToolBarButton7.LoadingBegin()
        Me.PlotToolBarButton7.Command = Iocomp.Types.PlotToolBarCommandStyle.ZoomOut
        Me.PlotToolBarButton7.ImageIndex = 4
        Me.PlotToolBarButton7.ToolTipText = "Zoom-Out"
        Me.PlotToolBarButton7.LoadingEnd()
        '
        'PlotToolBarButton8
        '
        Me.PlotToolBarButton8.LoadingBegin()
        Me.PlotToolBarButton8.Command = Iocomp.Types.PlotToolBarCommandStyle.ZoomIn
        Me.PlotToolBarButton8.ImageIndex = 5
        Me.PlotToolBarButton8.ToolTipText = "Zoom-In"
        Me.PlotToolBarButton8.LoadingEnd()
        '
        'PlotToolBarButton9
        '
        Me.PlotToolBarButton9.LoadingBegin()
        Me.PlotToolBarButton9.Command = Iocomp.Types.PlotToolBarCommandStyle.None
        Me.PlotToolBarButton9.Enabled = False
        Me.PlotToolBarButton9.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        Me.PlotToolBarButton9.LoadingEnd()
        '
        'PlotToolBarButton10
        '
        Me.PlotToolBarButton10.LoadingBegin()
        Me.PlotToolBarButton10.Command = Iocomp.Types.PlotToolBarCommandStyle.Select
        Me.PlotToolBarButton10.ImageIndex = 6
        Me.PlotToolBarButton10.Pushed = True
        Me.PlotToolBarButton10.ToolTipText = "Select"
        Me.PlotToolBarButton10.LoadingEnd()
        '
        'PlotToolBarButton11
        '
        Me.PlotToolBarButton11.LoadingBegin()
        Me.PlotToolBarButton11.Command = Iocomp.Types.PlotToolBarCommandStyle.ZoomBoxTool
        Me.PlotToolBarButton11.ImageIndex = 7
        Me.PlotToolBarButton11.ToolTipText = "Zoom-Box"
        Me.PlotToolBarButton11.LoadingEnd()
        '
        'PlotToolBarButton12
        '
        Me.PlotToolBarButton12.LoadingBegin()
        Me.PlotToolBarButton12.Command = Iocomp.Types.PlotToolBarCommandStyle.DataCursor
        Me.PlotToolBarButton12.ImageIndex = 8
        Me.PlotToolBarButton12.ToolTipText = "Data-Cursor"
        Me.PlotToolBarButton12.LoadingEnd()
        '
        'PlotToolBarButton13
        '
        Me.PlotToolBarButton13.LoadingBegin()
        Me.PlotToolBarButton13.Command = Iocomp.Types.PlotToolBarCommandStyle.None
        Me.PlotToolBarButton13.Enabled = False
        Me.PlotToolBarButton13.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        Me.PlotToolBarButton13.LoadingEnd()
        '
        'PlotToolBarButton14
        '
        Me.PlotToolBarButton14.LoadingBegin()
        Me.PlotToolBarButton14.Command = Iocomp.Types.PlotToolBarCommandStyle.Edit
        Me.PlotToolBarButton14.ImageIndex = 9
        Me.PlotToolBarButton14.ToolTipText = "Edit"
        Me.PlotToolBarButton14.LoadingEnd()
        '
        'PlotToolBarButton15
        '
        Me.PlotToolBarButton15.LoadingBegin()
        Me.PlotToolBarButton15.Command = Iocomp.Types.PlotToolBarCommandStyle.None
        Me.PlotToolBarButton15.Enabled = False
        Me.PlotToolBarButton15.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        Me.PlotToolBarButton15.LoadingEnd()
        '
        'PlotToolBarButton16
        '
        Me.PlotToolBarButton16.LoadingBegin()
        Me.PlotToolBarButton16.Command = Iocomp.Types.PlotToolBarCommandStyle.ClipboardCopy
        Me.PlotToolBarButton16.ImageIndex = 10
        Me.PlotToolBarButton16.ToolTipText = "Copy to Clipboard"
        Me.PlotToolBarButton16.LoadingEnd()
        '
        'PlotToolBarButton17
        '
        Me.PlotToolBarButton17.LoadingBegin()
        Me.PlotToolBarButton17.Command = Iocomp.Types.PlotToolBarCommandStyle.FileSave
        Me.PlotToolBarButton17.ImageIndex = 11
        Me.PlotToolBarButton17.ToolTipText = "Save"
        Me.PlotToolBarButton17.LoadingEnd()
        '
        'PlotToolBarButton18
        '
        Me.PlotToolBarButton18.LoadingBegin()
        Me.PlotToolBarButton18.Command = Iocomp.Types.PlotToolBarCommandStyle.None
        Me.PlotToolBarButton18.Enabled = False
        Me.PlotToolBarButton18.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        Me.PlotToolBarButton18.LoadingEnd()
        '
        'PlotToolBarButton19
        '
        Me.PlotToolBarButton19.LoadingBegin()
        Me.PlotToolBarButton19.Command = Iocomp.Types.PlotToolBarCommandStyle.PrintPrint
        Me.PlotToolBarButton19.ImageIndex = 12
        Me.PlotToolBarButton19.ToolTipText = "Print"
        Me.PlotToolBarButton19.LoadingEnd()
        '
        'PlotToolBarButton20
        '
        Me.PlotToolBarButton20.LoadingBegin()
        Me.PlotToolBarButton20.Command = Iocomp.Types.PlotToolBarCommandStyle.PrintPreview
        Me.PlotToolBarButton20.ImageIndex = 13
        Me.PlotToolBarButton20.ToolTipText = "Preview"
        Me.PlotToolBarButton20.LoadingEnd()
        '
        'PlotToolBarButton21
        '
        Me.PlotToolBarButton21.LoadingBegin()
        Me.PlotToolBarButton21.Command = Iocomp.Types.PlotToolBarCommandStyle.PrintSetup
        Me.PlotToolBarButton21.ImageIndex = 14
        Me.PlotToolBarButton21.ToolTipText = "Page Setup"
        Me.PlotToolBarButton21.LoadingEnd()
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'FormPlotInputB
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(824, 517)
        Me.Controls.Add(Me.PlotToolBarStandard1)
        Me.Controls.Add(Me.PlotInputB)
        Me.Name = "FormPlotInputB"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Plot Input B"
        Me.ResumeLayout(False)

    End Sub

End Class
