Imports System.Diagnostics
Imports System.Reflection
Imports System.Threading
Imports Xunit.Abstractions
Imports Xunit.Sdk

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>
<Assembly: TestCaseOrderer("HostInterface.Tests.ByName", "HostInterface.Tests")>

''' <summary>Runs the tests of a class in the order of their names.</summary>
Public Class ByName
    Implements ITestCaseOrderer
    ''' <summary>
    ''' Cases are sorted by method name with the default string comparer, so within a class a test
    ''' named Job02b runs after Job02 and before Job03. Combined with the assembly-wide ban on
    ''' parallel runs above, this fixed order lets each test build on the state that earlier ones
    ''' left in the shared program.
    ''' </summary>
    Public Function OrderTestCases(Of TTestCase As ITestCase)(ByVal testCases As IEnumerable(Of TTestCase)) As IEnumerable(Of TTestCase) Implements ITestCaseOrderer.OrderTestCases
        Return testCases.OrderBy(Function(t) t.TestMethod.Method.Name)
    End Function
End Class

''' <summary>
''' Every test class marked with the "Program" collection shares one ProgramHarness, which xUnit
''' creates before the first of those tests and disposes after the last.
''' </summary>
<CollectionDefinition("Program")>
Public Class ProgramCollection
    Implements ICollectionFixture(Of ProgramHarness)
End Class

''' <summary>
''' Starts the program as its start does (My.MyApplication's Main, on a thread of its own) against
''' the unit stand-in, whose two links are socat pty pairs in a run folder, from a fresh config.
''' Dialogs that the program shows are answered on its thread by what the test queued, or closed.
''' </summary>
Public Class ProgramHarness
    Implements IDisposable

    ''' <summary>
    ''' Named after this test process's id. The constructor makes it the current directory, so the
    ''' relative socat link names and unit.db all resolve inside it.
    ''' </summary>
    Public ReadOnly RunFolder As String = Path.Combine(Path.GetTempPath(), "tachtests-" & Process.GetCurrentProcess().Id)
    ''' <summary>
    ''' Holds the title and text of each message box seen. The answerer thread appends and
    ''' TakeMessages drains, both under a lock on this list.
    ''' </summary>
    Public ReadOnly Messages As New List(Of String)
    ''' <summary>
    ''' A queue of (form type name, handler) pairs. AnswerDialogs takes the earliest entry whose
    ''' name matches a newly shown dialog and removes it, so each entry answers one dialog.
    ''' </summary>
    Private ReadOnly m_Answers As New List(Of KeyValuePair(Of String, Action(Of Form)))
    ''' <summary>
    ''' Remembers every dialog already answered, so a modal form that is still visible on the next
    ''' poll is not answered again.
    ''' </summary>
    Private ReadOnly m_Handled As New HashSet(Of Form)
    Private ReadOnly m_UnitLog As New Text.StringBuilder
    Private ReadOnly m_Processes As New List(Of Process)
    Private m_Unit As Process
    Private m_blnStopping As Boolean

    ''' <summary>
    ''' The order matters. The pty links must exist before the unit opens them. The port variable
    ''' must be set, and the answerer must be running, before the program starts, so that dialogs
    ''' shown during startup are handled.
    ''' </summary>
    Public Sub New()
        Dim strBin As String = AppDomain.CurrentDomain.BaseDirectory
        ' Goes five directory levels up from the test binaries' folder, to the root that holds the
        ' stubs folder.
        Dim strRoot As String = Path.GetFullPath(Path.Combine(strBin, "../../../../.."))
        Directory.CreateDirectory(RunFolder)
        Environment.CurrentDirectory = RunFolder
        StartProcess("socat", "pty,link=usb-host,raw,echo=0 pty,link=usb-unit,raw,echo=0", False)
        StartProcess("socat", "pty,link=COM1,raw,echo=0 pty,link=serial-unit,raw,echo=0", False)
        ' socat creates the link files asynchronously. Without this wait the unit could start
        ' before its ports exist.
        WaitUntil(Function() File.Exists("usb-unit") AndAlso File.Exists("serial-unit"))
        ' Only the unit gets redirected input and output, so tests can read what it prints and
        ' type commands to it.
        m_Unit = StartProcess("mono", """" & strRoot & "/stubs/TachUnit/bin/Debug/net48/TachUnit.exe"" usb-unit serial-unit """ & strBin & "Database Files/Tachtrol30.db"" unit.db a=1800 b=900 eq=1800", True)
        Environment.SetEnvironmentVariable("TACH_USB_PORT", Path.Combine(RunFolder, "usb-host"))
        Dim answerer As New Thread(AddressOf AnswerDialogs) With {.IsBackground = True}
        answerer.Start()
        ' Main is not public, so reflection is used to find it and call it with an empty argument
        ' array. The thread must be STA for WinForms. It is a background thread so it cannot keep
        ' the test process alive.
        Dim program As New Thread(Sub() GetType(FormMain).Assembly.GetType("HostInterface.My.MyApplication").GetMethod("Main", BindingFlags.Static Or BindingFlags.Public Or BindingFlags.NonPublic).Invoke(Nothing, New Object() {New String() {}}))
        program.SetApartmentState(ApartmentState.STA)
        program.IsBackground = True
        program.Start()
        ' Allows up to 60 seconds for the main form to exist, have a handle and show the comm LED
        ' lit. Every Ui call depends on that handle.
        WaitUntil(Function() Main IsNot Nothing AndAlso Main.IsHandleCreated AndAlso Main.LedComm.Value.AsBoolean, 60)
    End Sub

    Public ReadOnly Property Main As FormMain
        Get
            ' This is Nothing until the program has assigned its main form, which is why the
            ' constructor checks for Nothing first.
            Return FormMain.m_frmMain
        End Get
    End Property

    ''' <summary>
    ''' Every process started here is recorded so Dispose can kill it.
    ''' </summary>
    Private Function StartProcess(ByVal strFile As String, ByVal strArgs As String, ByVal blnUnit As Boolean) As Process
        Dim info As New ProcessStartInfo(strFile, strArgs) With {.UseShellExecute = False, .WorkingDirectory = RunFolder, .RedirectStandardInput = blnUnit, .RedirectStandardOutput = blnUnit}
        Dim proc As Process = Process.Start(info)
        If blnUnit Then
            ' When the stream ends, e.Data is Nothing, and AppendLine then adds only a line break.
            AddHandler proc.OutputDataReceived, Sub(s, e)
                                                    SyncLock m_UnitLog
                                                        m_UnitLog.AppendLine(e.Data)
                                                    End SyncLock
                                                End Sub
            proc.BeginOutputReadLine()
        End If
        m_Processes.Add(proc)
        Return proc
    End Function

    ''' <summary>What the unit stand-in has printed since the last call.</summary>
    Public Function UnitLog() As String
        ' Reading and clearing under one lock returns each printed line exactly once.
        SyncLock m_UnitLog
            UnitLog = m_UnitLog.ToString()
            m_UnitLog.Clear()
        End SyncLock
    End Function

    ''' <summary>Waits until the unit stand-in prints a line holding strText; returns all it printed.</summary>
    Public Function WaitForUnit(ByVal strText As String, Optional ByVal intSeconds As Integer = 15) As String
        ' UnitLog drains the buffer, so the text is accumulated here. For example, if "A" arrives
        ' on one poll and "B" on the next, the result is "A" and "B" together, and any earlier
        ' lines are included in what is returned.
        Dim strSeen As String = String.Empty
        WaitUntil(Function()
                      strSeen &= UnitLog()
                      Return strSeen.Contains(strText)
                  End Function, intSeconds)
        Return strSeen
    End Function

    Public Sub UnitInput(ByVal strLine As String)
        ' The flush makes the line reach the unit immediately instead of waiting in the writer's
        ' buffer.
        m_Unit.StandardInput.WriteLine(strLine)
        m_Unit.StandardInput.Flush()
    End Sub

    Public Sub Ui(ByVal action As Action)
        ' Invoke runs the action on the form's thread and waits for it. Any control access from a
        ' test must go through here.
        Main.Invoke(action)
    End Sub

    Public Function Ui(Of T)(ByVal func As Func(Of T)) As T
        ' Invoke returns Object, so the result is cast to the caller's type.
        Return CType(Main.Invoke(func), T)
    End Function

    Public Sub Tab(ByVal intIndex As Integer)
        Ui(Sub() Main.TabControl1.SelectedIndex = intIndex)
    End Sub

    ''' <summary>Selects a setup tab and waits until the unit grants the unlock.</summary>
    Public Sub Unlock(ByVal intIndex As Integer)
        ' Waiting for idle first keeps the tab switch from overlapping an exchange that is already
        ' running. Afterwards, the meter mode box being enabled shows that the form has acted on
        ' the unlock.
        WaitUntil(Function() TachComm.m_enmDisplayStatus = TachComm.DISPLAY_STATUS.IDLE)
        Tab(intIndex)
        WaitUntil(Function() TachComm.m_enmDisplayStatus = TachComm.DISPLAY_STATUS.UNLOCKED AndAlso Ui(Function() Main.ModeComboBoxMeterMode.Enabled))
    End Sub

    ''' <summary>Types strText into an edit box and leaves it, as a user does.</summary>
    Public Sub TypeIn(ByVal ctl As Control, ByVal strText As String)
        Ui(Sub()
               ' Focusing first and then moving focus to the tab control makes the control's leave
               ' and validation handlers run, just as when a user tabs away.
               ctl.Focus()
               ctl.Text = strText
               Main.TabControl1.Focus()
           End Sub)
    End Sub

    ''' <summary>Picks the list entry at intIndex and leaves the list, as a user does.</summary>
    Public Sub Pick(ByVal combo As ComboBox, ByVal intIndex As Integer)
        Ui(Sub()
               combo.Focus()
               combo.SelectedIndex = intIndex
               Main.TabControl1.Focus()
           End Sub)
    End Sub

    ''' <summary>Clicks a check box, as a user does.</summary>
    Public Sub ClickCheck(ByVal chk As CheckBox)
        ' OnClick is protected, so reflection is used. This runs the same path as a mouse click,
        ' including the toggle and the Click event, which setting Checked directly would not do.
        Ui(Sub() GetType(CheckBox).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(chk, New Object() {EventArgs.Empty}))
    End Sub

    ''' <summary>Goes back to the Main tab and answers "Save these changes?" with strButton.</summary>
    Public Sub BackToMain(ByVal strButton As String)
        ' The answer is queued before the tab change because leaving the tab is what shows the
        ' question. Draining the unit log first means later WaitForUnit calls only see output from
        ' after the switch.
        AnswerMessage(strButton)
        UnitLog()
        Tab(0)
        Assert.Contains("Save these changes?", TakeMessages())
    End Sub

    ''' <summary>
    ''' The condition is tried before the first sleep, so one that is already true returns at once.
    ''' After that it is retried every 50 ms until the deadline passes, and then a TimeoutException
    ''' is thrown.
    ''' </summary>
    Public Sub WaitUntil(ByVal condition As Func(Of Boolean), Optional ByVal intSeconds As Integer = 15)
        Dim dtmEnd As DateTime = DateTime.Now.AddSeconds(intSeconds)
        Do Until condition()
            If DateTime.Now > dtmEnd Then Throw New TimeoutException("condition not met in " & intSeconds & " s")
            Thread.Sleep(50)
        Loop
    End Sub

    ''' <summary>The next dialog of the type named strType is handed to answer, on the program's thread.</summary>
    Public Sub Answer(ByVal strType As String, ByVal answer As Action(Of Form))
        SyncLock m_Answers
            m_Answers.Add(New KeyValuePair(Of String, Action(Of Form))(strType, answer))
        End SyncLock
    End Sub

    Public Sub ClearAnswers()
        ' Drops any answers still queued, such as one left behind by a test that failed before its
        ' dialog appeared.
        SyncLock m_Answers
            m_Answers.Clear()
        End SyncLock
    End Sub

    ''' <summary>The next message box is answered with the button showing strButton.</summary>
    Public Sub AnswerMessage(ByVal strButton As String)
        ' MessageBoxForm is the type name that message boxes have in Application.OpenForms.
        ' AnswerDialogs matches on this name.
        Answer("MessageBoxForm", Sub(form) Click(form, strButton))
    End Sub

    Public Shared Sub Click(ByVal form As Form, ByVal strButton As String)
        For Each ctl As Control In form.Controls
            ' Mnemonic markers are ignored, so "&Yes" matches "Yes". If no button matches, the
            ' form is simply closed.
            If TypeOf ctl Is Button AndAlso ctl.Text.Replace("&", "") = strButton Then
                CType(ctl, Button).PerformClick()
                Return
            End If
        Next
        form.Close()
    End Sub

    ''' <summary>
    ''' The loop walks up the base types because GetField with these flags does not return private
    ''' fields that are declared on a base class.
    ''' </summary>
    Public Shared Function Field(Of T)(ByVal obj As Object, ByVal strName As String) As T
        Dim type As Type = obj.GetType()
        Do
            Dim info As FieldInfo = type.GetField(strName, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public)
            If info IsNot Nothing Then Return CType(info.GetValue(obj), T)
            type = type.BaseType
        Loop
    End Function

    ''' <summary>
    ''' Polls every 100 ms, for as long as Dispose has not set m_blnStopping.
    ''' </summary>
    Private Sub AnswerDialogs()
        Do Until m_blnStopping
            Thread.Sleep(100)
            Dim forms As New List(Of Form)
            Try
                ' OpenForms is copied to a list because the program's thread can change it during
                ' enumeration. The InvalidOperationException that then results just skips to the
                ' next poll.
                For Each form As Form In Application.OpenForms
                    forms.Add(form)
                Next
            Catch ex As InvalidOperationException
                Continue Do
            End Try
            For Each form As Form In forms
                ' The form is marked as handled before its answer is posted, so the next poll will
                ' not answer it a second time.
                If form.Modal AndAlso form.Visible AndAlso Not m_Handled.Contains(form) Then
                    m_Handled.Add(form)
                    If form.GetType().Name = "MessageBoxForm" Then
                        SyncLock Messages
                            ' msgbox_text is a private field of the message box form that holds
                            ' the body text.
                            Messages.Add(form.Text & ": " & Field(Of String)(form, "msgbox_text"))
                        End SyncLock
                    End If
                    ' A dialog that no test queued an answer for is closed.
                    Dim answer As Action(Of Form) = Sub(f) f.Close()
                    SyncLock m_Answers
                        Dim intIndex As Integer = m_Answers.FindIndex(Function(a) a.Key = form.GetType().Name)
                        If intIndex >= 0 Then
                            answer = m_Answers(intIndex).Value
                            m_Answers.RemoveAt(intIndex)
                        End If
                    End SyncLock
                    ' BeginInvoke posts the answer to the form's thread without waiting. This
                    ' keeps the answerer polling even if the handler opens another modal dialog.
                    form.BeginInvoke(answer, form)
                End If
            Next
        Loop
    End Sub

    ''' <summary>The message boxes shown since the last call.</summary>
    Public Function TakeMessages() As String
        SyncLock Messages
            ' Messages are joined with line feeds. When nothing was shown, the result is empty.
            TakeMessages = String.Join(Chr(10), Messages)
            Messages.Clear()
        End SyncLock
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The main form is closed on its own thread first. Then the answerer is stopped and every
        ' child process is killed. Errors from Kill, such as a process that has already exited,
        ' are ignored.
        If Main IsNot Nothing AndAlso Not Main.IsDisposed Then Ui(Sub() Main.Close())
        m_blnStopping = True
        For Each proc As Process In m_Processes
            Try
                proc.Kill()
            Catch ex As Exception
            End Try
        Next
    End Sub

End Class
