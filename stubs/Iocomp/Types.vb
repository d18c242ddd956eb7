' Stands in for the Iocomp instrumentation library, which can't be had here: the enums the project names.
Namespace Iocomp.Types

    Public Enum PrecisionStyle
        FixedDecimalPoints
        SignificantDigits
        [Decimal]
    End Enum

    Public Enum TextFormatDoubleStyle
        Fixed
        Exponential
        Scientific
        DateTime
        Time
    End Enum

    Public Enum PlotClippingStyle
        [Object]
    End Enum

    Public Enum PlotToolBarCommandStyle
        None
        TrackingPause
        SetAxesWindowScroll
        SetAxesWindowZoom
        AxisScroll
        AxisZoom
        ZoomOut
        ZoomIn
        [Select]
        ModeSelect
        ZoomBoxTool
        ModeZoom
        DataCursor
        ModeDataCursor
        Edit
        ClipboardCopy
        CopyToClipBoard
        FileSave
        Save
        PrintPrint
        Print
        PrintPreview
        PrintSetup
    End Enum

End Namespace
