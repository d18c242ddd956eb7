' Stands in for the Iocomp instrumentation library, which can't be had here: the standard edits,
' displays, lists, LEDs and switches, as plain Windows Forms controls.
Imports System.ComponentModel
Imports System.Globalization
Imports Iocomp.Classes

Namespace Iocomp.Instrumentation.Standard

    ''' <summary>
    ''' An edit box for a double. A change, typed and committed (Enter or leaving the box) or set by
    ''' code, raises ValueBeforeChange, which may cancel it, and then ValueChanged.
    ''' </summary>
    Public Class EditDouble
        Inherits TextBox
        Private m_blnLoading As Boolean
        Private m_blnShowing As Boolean
        Private m_blnEdited As Boolean
        Public ReadOnly Property Value As ValueDouble
        Public ReadOnly Property TextFormatting As New TextFormatDouble
        Public Event ValueBeforeChange As EventHandler(Of ValueDoubleEventArgs)
        Public Event ValueChanged As EventHandler(Of ValueDoubleEventArgs)

        Public Sub New()
            Value = New ValueDouble(AddressOf ChangeValue)
            TextFormatting.Changed = AddressOf ShowValue
            ShowValue()
        End Sub

        Public Sub LoadingBegin()
            m_blnLoading = True
        End Sub

        Public Sub LoadingEnd()
            m_blnLoading = False
            ShowValue()
        End Sub

        Private Sub ChangeValue(ByVal dblValue As Double)
            If dblValue <> Value.m_dblValue AndAlso Not m_blnLoading Then
                Dim e As New ValueDoubleEventArgs(dblValue)
                RaiseEvent ValueBeforeChange(Me, e)
                If Not e.Cancel Then
                    Value.m_dblValue = dblValue
                    ShowValue()
                    RaiseEvent ValueChanged(Me, New ValueDoubleEventArgs(dblValue))
                End If
            ElseIf m_blnLoading Then
                Value.m_dblValue = dblValue
            End If
            ShowValue()
        End Sub

        Private Sub ShowValue()
            m_blnShowing = True
            Text = TextFormatting.Format(Value.m_dblValue)
            m_blnShowing = False
            m_blnEdited = False
        End Sub

        Private Sub Commit()
            If Not m_blnEdited Then Return
            Dim strText As String = Text
            If TextFormatting.UnitsText.Trim() <> String.Empty Then strText = strText.Replace(TextFormatting.UnitsText.Trim(), String.Empty)
            Dim dblValue As Double
            If Double.TryParse(strText.Trim(), NumberStyles.Float, CultureInfo.CurrentCulture, dblValue) AndAlso dblValue >= Value.Min AndAlso dblValue <= Value.Max Then
                ChangeValue(dblValue)
            Else
                ShowValue()
            End If
        End Sub

        Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
            If Not m_blnShowing Then m_blnEdited = True
            MyBase.OnTextChanged(e)
        End Sub

        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            If e.KeyCode = Keys.Enter Then Commit()
            MyBase.OnKeyDown(e)
        End Sub

        Protected Overrides Sub OnValidating(ByVal e As CancelEventArgs)
            Commit()
            MyBase.OnValidating(e)
        End Sub
    End Class

    ''' <summary>An edit box for a string, with the same change events as EditDouble.</summary>
    Public Class EditString
        Inherits TextBox
        Private m_blnLoading As Boolean
        Private m_blnShowing As Boolean
        Private m_blnEdited As Boolean
        Public ReadOnly Property Value As ValueString
        Public Event ValueBeforeChange As EventHandler(Of ValueStringEventArgs)
        Public Event ValueChanged As EventHandler(Of ValueStringEventArgs)

        Public Sub New()
            Value = New ValueString(AddressOf ChangeValue)
        End Sub

        Public Sub LoadingBegin()
            m_blnLoading = True
        End Sub

        Public Sub LoadingEnd()
            m_blnLoading = False
        End Sub

        Private Sub ChangeValue(ByVal strValue As String)
            If strValue <> Value.m_strValue AndAlso Not m_blnLoading Then
                Dim e As New ValueStringEventArgs(strValue)
                RaiseEvent ValueBeforeChange(Me, e)
                If Not e.Cancel Then
                    Value.m_strValue = strValue
                    ShowValue()
                    RaiseEvent ValueChanged(Me, New ValueStringEventArgs(strValue))
                End If
            ElseIf m_blnLoading Then
                Value.m_strValue = strValue
            End If
            ShowValue()
        End Sub

        Private Sub ShowValue()
            m_blnShowing = True
            Text = Value.m_strValue
            m_blnShowing = False
            m_blnEdited = False
        End Sub

        Private Sub Commit()
            If m_blnEdited Then ChangeValue(Text)
        End Sub

        Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
            If Not m_blnShowing Then m_blnEdited = True
            MyBase.OnTextChanged(e)
        End Sub

        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            If e.KeyCode = Keys.Enter Then Commit()
            MyBase.OnKeyDown(e)
        End Sub

        Protected Overrides Sub OnValidating(ByVal e As CancelEventArgs)
            Commit()
            MyBase.OnValidating(e)
        End Sub
    End Class

    ''' <summary>A read-only display of a text in a box, drawn with the horizontal alignment set.</summary>
    Public Class DisplayString
        Inherits Control
        Public ReadOnly Property Value As ValueString
        Public ReadOnly Property TextLayout As New TextLayout

        Public Sub New()
            Value = New ValueString(AddressOf ChangeValue)
            TextLayout.AlignmentHorizontal.Changed = AddressOf Invalidate
            SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer, True)
            BackColor = Color.White
        End Sub

        Public Sub LoadingBegin()
        End Sub

        Public Sub LoadingEnd()
            Invalidate()
        End Sub

        Private Sub ChangeValue(ByVal strValue As String)
            Value.m_strValue = strValue
            Invalidate()
        End Sub

        Protected Overridable Function DisplayText() As String
            Return Value.m_strValue
        End Function

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Using sf As New StringFormat
                sf.Alignment = TextLayout.AlignmentHorizontal.Style
                sf.LineAlignment = StringAlignment.Center
                Using brText As New SolidBrush(ForeColor)
                    e.Graphics.DrawString(DisplayText(), Font, brText, New RectangleF(2, 0, Width - 4, Height), sf)
                End Using
            End Using
            ControlPaint.DrawBorder3D(e.Graphics, ClientRectangle, Border3DStyle.Sunken)
        End Sub
    End Class

    ''' <summary>A read-only display of a double, formatted by its TextFormatting.</summary>
    Public Class DisplayDouble
        Inherits DisplayString
        Public Shadows ReadOnly Property Value As ValueDouble
        Public ReadOnly Property TextFormatting As New TextFormatDouble

        Public Sub New()
            Value = New ValueDouble(AddressOf ChangeValue)
            Value.Min = Double.MinValue
            TextFormatting.Changed = AddressOf Invalidate
        End Sub

        Private Sub ChangeValue(ByVal dblValue As Double)
            Value.m_dblValue = dblValue
            Invalidate()
        End Sub

        Protected Overrides Function DisplayText() As String
            Return TextFormatting.Format(Value.m_dblValue)
        End Function
    End Class

    ''' <summary>
    ''' A drop-down list of ModeComboBoxItem. Value is the box's own state: it stays through changes
    ''' of the list, and the item holding it is the one shown.
    ''' </summary>
    Public Class ModeComboBox
        Inherits ComboBox
        Private m_blnLoading As Boolean
        Private m_blnShowing As Boolean
        Public ReadOnly Property Value As ValueInteger
        Public Shadows ReadOnly Property Items As New ModeComboBoxItemCollection
        Public Event ValueBeforeChange As EventHandler(Of ValueDoubleEventArgs)
        Public Event ValueChanged As EventHandler(Of ValueDoubleEventArgs)

        Public Sub New()
            DropDownStyle = ComboBoxStyle.DropDownList
            Value = New ValueInteger(AddressOf ChangeValue)
            Items.Changed = AddressOf ShowItems
        End Sub

        Public Sub LoadingBegin()
            m_blnLoading = True
        End Sub

        Public Sub LoadingEnd()
            m_blnLoading = False
        End Sub

        Private Sub ShowItems()
            m_blnShowing = True
            MyBase.Items.Clear()
            For Each item As ModeComboBoxItem In Items
                MyBase.Items.Add(item)
            Next
            m_blnShowing = False
            ShowValue()
        End Sub

        Private Sub ShowValue()
            m_blnShowing = True
            SelectedIndex = -1
            For intIndex As Integer = 0 To Items.Count - 1
                If Items(intIndex).Value = Value.m_intValue Then
                    SelectedIndex = intIndex
                    Exit For
                End If
            Next
            m_blnShowing = False
        End Sub

        Private Sub ChangeValue(ByVal intValue As Integer)
            If intValue <> Value.m_intValue AndAlso Not m_blnLoading Then
                Dim e As New ValueDoubleEventArgs(intValue)
                RaiseEvent ValueBeforeChange(Me, e)
                If Not e.Cancel Then
                    Value.m_intValue = intValue
                    ShowValue()
                    RaiseEvent ValueChanged(Me, New ValueDoubleEventArgs(intValue))
                End If
            ElseIf m_blnLoading Then
                Value.m_intValue = intValue
            End If
            ShowValue()
        End Sub

        Protected Overrides Sub OnSelectedIndexChanged(ByVal e As EventArgs)
            MyBase.OnSelectedIndexChanged(e)
            If Not m_blnShowing AndAlso SelectedIndex >= 0 AndAlso SelectedIndex < Items.Count Then
                ChangeValue(CInt(Items(SelectedIndex).Value))
            End If
        End Sub
    End Class

    ''' <summary>A round LED, lit while its value is True.</summary>
    Public Class Led
        Inherits Control
        Public ReadOnly Property Value As ValueBoolean

        Public Sub New()
            Value = New ValueBoolean(AddressOf ChangeValue)
            SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer, True)
        End Sub

        Public Sub LoadingBegin()
        End Sub

        Public Sub LoadingEnd()
            Invalidate()
        End Sub

        Protected Overridable Sub ChangeValue(ByVal blnValue As Boolean)
            Value.m_blnValue = blnValue
            Invalidate()
        End Sub

        Protected Sub DrawLed(ByVal g As Graphics, ByVal rect As Rectangle)
            Using brLed As New SolidBrush(If(Value.m_blnValue, Color.Lime, Color.DarkGreen))
                g.FillEllipse(brLed, rect)
            End Using
            g.DrawEllipse(Pens.Gray, rect)
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim intSize As Integer = Math.Min(Width, Height) - 2
            DrawLed(e.Graphics, New Rectangle((Width - intSize) \ 2, (Height - intSize) \ 2, intSize, intSize))
        End Sub
    End Class

    ''' <summary>An LED switch with its text below: a click toggles it and raises ValueChanged.</summary>
    Public Class SwitchLed
        Inherits Led
        Public Event ValueChanged As EventHandler(Of ValueBooleanEventArgs)

        Protected Overrides Sub ChangeValue(ByVal blnValue As Boolean)
            If blnValue <> Value.m_blnValue Then
                MyBase.ChangeValue(blnValue)
                RaiseEvent ValueChanged(Me, New ValueBooleanEventArgs(blnValue))
            End If
        End Sub

        Protected Overrides Sub OnClick(ByVal e As EventArgs)
            MyBase.OnClick(e)
            Value.AsBoolean = Not Value.AsBoolean
        End Sub

        Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
            MyBase.OnTextChanged(e)
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Dim intSize As Integer = Math.Max(4, Math.Min(Width, Height - Font.Height) - 4)
            DrawLed(e.Graphics, New Rectangle((Width - intSize) \ 2, 2, intSize, intSize))
            TextRenderer.DrawText(e.Graphics, Text, Font, New Rectangle(0, Height - Font.Height, Width, Font.Height), ForeColor, TextFormatFlags.HorizontalCenter)
        End Sub
    End Class

    ''' <summary>A switch with one position a line: a click moves it on, and ValueChanged is raised.</summary>
    Public Class SwitchPanel
        Inherits Control
        Public ReadOnly Property Value As ValueInteger
        Public ReadOnly Property Panel As New SwitchPanelSettings
        Public Event ValueChanged As EventHandler(Of ValueIntegerEventArgs)

        Public Sub New()
            Value = New ValueInteger(AddressOf ChangeValue)
            SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer, True)
        End Sub

        Public Sub LoadingBegin()
        End Sub

        Public Sub LoadingEnd()
            Invalidate()
        End Sub

        Private Sub ChangeValue(ByVal intValue As Integer)
            If intValue <> Value.m_intValue Then
                Value.m_intValue = intValue
                Invalidate()
                RaiseEvent ValueChanged(Me, New ValueIntegerEventArgs(intValue))
            End If
        End Sub

        Protected Overrides Sub OnClick(ByVal e As EventArgs)
            MyBase.OnClick(e)
            Value.AsInteger = (Value.AsInteger + 1) Mod Math.Max(1, Panel.PositionCount)
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim strTexts() As String = {Panel.PositionText1, Panel.PositionText2}
            Dim intRow As Integer = Height \ Math.Max(1, Panel.PositionCount)
            ' Position 0 is drawn at the bottom, as a lever pushed down.
            For intPosition As Integer = 0 To Panel.PositionCount - 1
                Dim rect As New Rectangle(0, Height - (intPosition + 1) * intRow, Width - 1, intRow - 1)
                If intPosition = Value.m_intValue Then e.Graphics.FillRectangle(Brushes.DimGray, rect)
                e.Graphics.DrawRectangle(Pens.Gray, rect)
                If intPosition < strTexts.Length Then
                    TextRenderer.DrawText(e.Graphics, strTexts(intPosition), Font, rect, If(intPosition = Value.m_intValue, Color.White, ForeColor), TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
                End If
            Next
        End Sub
    End Class

End Namespace
