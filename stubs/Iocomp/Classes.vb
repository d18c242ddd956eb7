' Stands in for the Iocomp instrumentation library, which can't be had here: the value, item and
' formatting classes that the project's controls and designers use.
Imports System.Globalization
Imports System.IO

Namespace Iocomp.Classes

    Public Class ValueDoubleEventArgs
        Inherits EventArgs
        Public ValueNew As Double
        Public Cancel As Boolean
        Public Sub New(ByVal dblValueNew As Double)
            ValueNew = dblValueNew
        End Sub
    End Class

    Public Class ValueStringEventArgs
        Inherits EventArgs
        Public ValueNew As String
        Public Cancel As Boolean
        Public Sub New(ByVal strValueNew As String)
            ValueNew = strValueNew
        End Sub
    End Class

    Public Class ValueBooleanEventArgs
        Inherits EventArgs
        Public ValueNew As Boolean
        Public Sub New(ByVal blnValueNew As Boolean)
            ValueNew = blnValueNew
        End Sub
    End Class

    Public Class ValueIntegerEventArgs
        Inherits EventArgs
        Public ValueNew As Integer
        Public Sub New(ByVal intValueNew As Integer)
            ValueNew = intValueNew
        End Sub
    End Class

    ''' <summary>The value of an edit or display: setting it goes through the owner's change routine.</summary>
    Public Class ValueDouble
        Friend m_dblValue As Double
        Private ReadOnly m_Change As Action(Of Double)
        Public Property Min As Double = 0
        Public Property Max As Double = Double.MaxValue
        Friend Sub New(ByVal change As Action(Of Double))
            m_Change = change
        End Sub
        Public Property AsDouble As Double
            Get
                Return m_dblValue
            End Get
            Set(ByVal value As Double)
                m_Change(value)
            End Set
        End Property
    End Class

    Public Class ValueInteger
        Friend m_intValue As Integer
        Private ReadOnly m_Change As Action(Of Integer)
        Friend Sub New(ByVal change As Action(Of Integer))
            m_Change = change
        End Sub
        Public Property AsInteger As Integer
            Get
                Return m_intValue
            End Get
            Set(ByVal value As Integer)
                m_Change(value)
            End Set
        End Property
    End Class

    Public Class ValueString
        Friend m_strValue As String = String.Empty
        Private ReadOnly m_Change As Action(Of String)
        Friend Sub New(ByVal change As Action(Of String))
            m_Change = change
        End Sub
        Public Property AsString As String
            Get
                Return m_strValue
            End Get
            Set(ByVal value As String)
                m_Change(If(value, String.Empty))
            End Set
        End Property
    End Class

    Public Class ValueBoolean
        Friend m_blnValue As Boolean
        Private ReadOnly m_Change As Action(Of Boolean)
        Friend Sub New(ByVal change As Action(Of Boolean))
            m_Change = change
        End Sub
        Public Property AsBoolean As Boolean
            Get
                Return m_blnValue
            End Get
            Set(ByVal value As Boolean)
                m_Change(value)
            End Set
        End Property
    End Class

    ''' <summary>How a double is shown: style, precision and the units text after it.</summary>
    Public Class TextFormatDouble
        Friend Changed As Action
        Private m_enmStyle As Types.TextFormatDoubleStyle = Types.TextFormatDoubleStyle.Fixed
        Private m_intPrecision As Integer = 2
        Private m_enmPrecisionStyle As Types.PrecisionStyle = Types.PrecisionStyle.FixedDecimalPoints
        Private m_strUnitsText As String = String.Empty
        Public Property DateTimeFormat As String = String.Empty

        Public Property Style As Types.TextFormatDoubleStyle
            Get
                Return m_enmStyle
            End Get
            Set(ByVal value As Types.TextFormatDoubleStyle)
                m_enmStyle = value
                OnChanged()
            End Set
        End Property
        Public Property Precision As Integer
            Get
                Return m_intPrecision
            End Get
            Set(ByVal value As Integer)
                m_intPrecision = value
                OnChanged()
            End Set
        End Property
        Public Property PrecisionStyle As Types.PrecisionStyle
            Get
                Return m_enmPrecisionStyle
            End Get
            Set(ByVal value As Types.PrecisionStyle)
                m_enmPrecisionStyle = value
                OnChanged()
            End Set
        End Property
        Public Property UnitsText As String
            Get
                Return m_strUnitsText
            End Get
            Set(ByVal value As String)
                m_strUnitsText = If(value, String.Empty)
                OnChanged()
            End Set
        End Property

        Private Sub OnChanged()
            If Changed IsNot Nothing Then Changed()
        End Sub

        Public Function FormatNumber(ByVal dblValue As Double) As String
            Dim strDigits As String = New String("0"c, Math.Max(0, m_intPrecision))
            Select Case m_enmStyle
                Case Types.TextFormatDoubleStyle.Exponential
                    Return dblValue.ToString("0." & strDigits & "E+00", CultureInfo.CurrentCulture)
                Case Types.TextFormatDoubleStyle.Scientific
                    Return dblValue.ToString("0." & strDigits & "e+0", CultureInfo.CurrentCulture)
                Case Types.TextFormatDoubleStyle.DateTime
                    Return Date.FromOADate(dblValue).ToString(If(DateTimeFormat = String.Empty, "G", DateTimeFormat))
                Case Types.TextFormatDoubleStyle.Time
                    Return Date.FromOADate(dblValue).ToString("T")
            End Select
            If m_enmPrecisionStyle = Types.PrecisionStyle.SignificantDigits Then
                Return dblValue.ToString("G" & Math.Max(1, m_intPrecision), CultureInfo.CurrentCulture)
            End If
            Return dblValue.ToString("F" & Math.Max(0, m_intPrecision), CultureInfo.CurrentCulture)
        End Function

        Public Function Format(ByVal dblValue As Double) As String
            Return FormatNumber(dblValue) & m_strUnitsText
        End Function
    End Class

    Public Class ModeComboBoxItem
        Public Property Text As String = String.Empty
        Public Property Value As Double
        Public Sub New()
        End Sub
        Public Sub New(ByVal dblValue As Double, ByVal strText As String)
            Value = dblValue
            Text = strText
        End Sub
        Public Overrides Function ToString() As String
            Return Text
        End Function
    End Class

    ''' <summary>The items of a mode combo box; each change is handed to the box to show.</summary>
    Public Class ModeComboBoxItemCollection
        Inherits System.Collections.ObjectModel.Collection(Of ModeComboBoxItem)
        Friend Changed As Action

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As ModeComboBoxItem)
            MyBase.InsertItem(index, item)
            Changed()
        End Sub
        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            Changed()
        End Sub

        ''' <summary>Reads a list file: one caption a line, the captions taking the values 0, 1, 2, ...</summary>
        Public Sub LoadPropertiesFromFile(ByVal strFileName As String)
            For Each strLine As String In File.ReadAllLines(strFileName)
                If strLine.Trim() <> String.Empty Then
                    Add(New ModeComboBoxItem(Count, strLine.Trim()))
                End If
            Next
        End Sub
    End Class

    Public Class MatrixLed
        Friend Owner As Control
        Private m_blnValue As Boolean
        Private m_blnVisible As Boolean = True
        Public Property Text As String = String.Empty
        Public Property ColorActive As Color = Color.Red
        Public Property ColorInactive As Color = Color.DarkRed
        Public Property ColorInactiveAuto As Boolean = True
        Public Property Value As Boolean
            Get
                Return m_blnValue
            End Get
            Set(ByVal value As Boolean)
                m_blnValue = value
                If Owner IsNot Nothing Then Owner.Invalidate()
            End Set
        End Property
        Public Property Visible As Boolean
            Get
                Return m_blnVisible
            End Get
            Set(ByVal value As Boolean)
                m_blnVisible = value
                If Owner IsNot Nothing Then Owner.Invalidate()
            End Set
        End Property
    End Class

    Public Class MatrixLedCollection
        Inherits System.Collections.ObjectModel.Collection(Of MatrixLed)
        Friend Owner As Control
        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As MatrixLed)
            item.Owner = Owner
            MyBase.InsertItem(index, item)
        End Sub
    End Class

    Public Class PlotObject
        Public Property Name As String = String.Empty
        Public Property TitleText As String = String.Empty
        Public Property DockOrder As Integer
    End Class

    Public Class PlotChannelTrace
        Inherits PlotObject
        Friend Owner As Control
        Friend ReadOnly Points As New List(Of PointF)
        Public Property Color As Color = Color.Red
        ''' <summary>Adds a point at the given time (held as an OLE date, in days).</summary>
        Public Sub AddXY(ByVal dtmX As DateTime, ByVal dblY As Double)
            Points.Add(New PointF(CSng(dtmX.ToOADate() - Date.Today.ToOADate()), CSng(dblY)))
            If Owner IsNot Nothing Then Owner.Invalidate()
        End Sub
    End Class

    Public Class PlotScaleRange
        Public Property Min As Double
        Public Property Span As Double = 100
        Public Sub SetMinMax(ByVal dblMin As Double, ByVal dblMax As Double)
            Min = dblMin
            Span = dblMax - dblMin
        End Sub
    End Class

    Public Class PlotScaleDisplay
        Public ReadOnly Property TextFormatting As New TextFormatDouble
    End Class

    Public Class PlotTitle
        Public Property Text As String = String.Empty
        Public Property Visible As Boolean = True
    End Class

    Public Class PlotAxis
        Inherits PlotObject
        Public Property Color As Color = Color.White
        Public ReadOnly Property Title As New PlotTitle
        Public ReadOnly Property ScaleRange As New PlotScaleRange
        Public ReadOnly Property ScaleDisplay As New PlotScaleDisplay
    End Class

    Public Class PlotXAxis
        Inherits PlotAxis
    End Class

    Public Class PlotYAxis
        Inherits PlotAxis
    End Class

    Public Class PlotAnnotationText
        Inherits PlotObject
        Public Property ClippingStyle As Types.PlotClippingStyle
        Public Property Enabled As Boolean
        Public Property Text As String = String.Empty
        Public Property UserCanMove As Boolean
        Public Property UserCanSize As Boolean
    End Class

    Public Class PlotPen
        Public Property Color As Color
    End Class

    Public Class PlotFill
        Public ReadOnly Property Pen As New PlotPen
    End Class

    Public Class PlotHint
        Public ReadOnly Property Fill As New PlotFill
    End Class

    Public Class PlotDataCursorXY
        Inherits PlotObject
        Public ReadOnly Property Hint As New PlotHint
    End Class

    Public Class PlotDataView
        Inherits PlotObject
    End Class

    Public Class PlotLabelBasic
        Inherits PlotObject
        Public Property DockDataViewName As String = String.Empty
    End Class

    Public Class PlotLegendBasic
        Inherits PlotObject
    End Class

    Public Class PlotToolBarButton
        Inherits ToolBarButton
        Public Property Command As Types.PlotToolBarCommandStyle
        Public Sub LoadingBegin()
        End Sub
        Public Sub LoadingEnd()
        End Sub
    End Class

End Namespace

Namespace Iocomp.Classes

    Public Class TextAlignmentHorizontal
        Friend Changed As Action
        Private m_enmStyle As StringAlignment = StringAlignment.Center
        Public Property Style As StringAlignment
            Get
                Return m_enmStyle
            End Get
            Set(ByVal value As StringAlignment)
                m_enmStyle = value
                If Changed IsNot Nothing Then Changed()
            End Set
        End Property
    End Class

    Public Class TextLayout
        Public ReadOnly Property AlignmentHorizontal As New TextAlignmentHorizontal
    End Class

    Public Class SwitchPanelSettings
        Public Property PositionCount As Integer = 2
        Public Property PositionText1 As String = String.Empty
        Public Property PositionText2 As String = String.Empty
    End Class

    Public Class MatrixSettings
        Public Property ColCount As Integer = 1
        Public Property ColWidth As Integer = 74
        Public Property RowHeight As Integer = 36
    End Class

End Namespace
