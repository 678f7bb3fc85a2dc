Imports System.IO.Ports
Imports System.Reflection
Imports Xunit

' Every test drives its own Form1 on the test's thread; they run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' xUnit builds a new instance for each test, so each test gets its own shown Form1, and Dispose
''' closes it afterwards; no form state carries from one test to the next.
''' </summary>
Public Class Form1Tests
    Implements IDisposable

    ' The stand-in loopback line that stubs/serial.sh starts.
    Private Const LoopbackPort As String = "/dev/ttyUSB0"

    Private ReadOnly form As New Form1()

    ''' <summary>
    ''' Runs once for the class. The watcher thread loops for the life of the process, so starting
    ''' it in each test would add another polling thread every time.
    ''' </summary>
    Shared Sub New()
        SerialDataReceived.Start()
    End Sub

    Public Sub New()
        ' Show followed by DoEvents lets the form's load-time handlers run before any test reads a
        ' control.
        form.Show()
        Application.DoEvents()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        form.Close()
        form.Dispose()
    End Sub

    Private Function Find(ByVal name As String) As Control
        ' Searches nested containers as well; indexing with (0) throws when no control has that
        ' name, so a renamed control fails the test.
        Return form.Controls.Find(name, True)(0)
    End Function

    Private Function Settings() As ComboBox()
        ' These are the six settings whose Enabled state flips with the connection; CmbCressonCmd
        ' is not among them.
        Return New ComboBox() {Find("cmbPortName"), Find("cmbBaudRate"), Find("cmbHandShake"), Find("CmbParityBit"), Find("CmbStopBits"), Find("CmbEncode")}
    End Function

    Private Function Port() As SerialPort
        ' Reads the form's non-public SerialPort1 property by reflection, so the tests check the
        ' same port the form's handlers use.
        Return GetType(Form1).GetProperty("SerialPort1", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(form)
    End Function

    Private Sub WaitFor(ByVal done As Func(Of Boolean))
        ' Polls for at most five seconds and pumps messages so work queued for the UI thread can
        ' run. On timeout it returns quietly and leaves the failure to the caller's assertion.
        Dim limit As Date = Now.AddSeconds(5)
        Do Until done() OrElse Now > limit
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
    End Sub

    Private Sub ChoosePort(ByVal name As String)
        Dim ports As ComboBox = Find("cmbPortName")
        ' Adds the name when the list lacks it, so a device path that is not in the list can still
        ' be selected.
        If Not ports.Items.Contains(name) Then ports.Items.Add(name)
        ports.SelectedItem = name
    End Sub

    ' While connected the button reads 切断, Send is enabled and every setting is locked;
    ' otherwise all of that is the other way round.
    Private Sub AssertConnected(ByVal connected As Boolean)
        Assert.Equal(connected, Port().IsOpen)
        Assert.Equal(If(connected, "切断", "接続"), Find("ConnectButton").Text)
        Assert.Equal(connected, Find("SndButton").Enabled)
        For Each combo As ComboBox In Settings()
            ' The combo's name is the assertion message, so a failure shows which setting kept the
            ' wrong state.
            Assert.True(combo.Enabled = Not connected, combo.Name)
        Next
    End Sub

    Private Sub Connect()
        ChoosePort(LoopbackPort)
        CType(Find("ConnectButton"), Button).PerformClick()
        Assert.True(Port().IsOpen)
    End Sub

    ' Chooses the first command whose Enhance is as given and returns the text it sends,
    ' without EN and line end.
    Private Function ChooseCommand(ByVal enhance As Boolean) As String
        Dim commands As ComboBox = Find("CmbCressonCmd")
        For i As Integer = 0 To commands.Items.Count - 1
            Dim command As Object = commands.Items(i)
            ' Items are late-bound Objects; Enhance, leng and CmdCode are looked up by name at run
            ' time.
            If command.Enhance = enhance Then
                commands.SelectedIndex = i
                Dim codes As String = ""
                ' The bound is inclusive, so leng 2 joins CmdCode(0), CmdCode(1) and CmdCode(2).
                For code As Integer = 0 To command.leng
                    codes &= command.CmdCode(code)
                Next
                Return codes
            End If
        Next
        Throw New InvalidOperationException("no command with Enhance " & enhance)
    End Function

    Private Function SendAndEcho(ByVal expected As String) As String
        ' The send box builds up every send, so the echo is complete when the receive box equals
        ' it. On the first call the send box is empty, so sent equals expected.
        Dim sent As String = Find("SndTextBox").Text & expected
        CType(Find("SndButton"), Button).PerformClick()
        WaitFor(Function() Find("RcvTextBox").Text = sent)
        Assert.Equal(sent, Find("SndTextBox").Text)
        Return Find("RcvTextBox").Text
    End Function

    <Fact>
    Public Sub StartFillsEverySettingWithASelection()
        Assert.Equal("Cresson通信プログラム", form.Text)
        Assert.NotNull(form.Icon)
        For Each combo As ComboBox In Settings()
            Assert.NotEmpty(combo.Items)
            Assert.NotNull(combo.SelectedItem)
        Next
        Assert.NotNull(CType(Find("CmbCressonCmd"), ComboBox).SelectedItem)
    End Sub

    <Fact>
    Public Sub ChoosingACommandShowsItsCommentsAndTheEnBoxOnlyForEnhance()
        Dim commands As ComboBox = Find("CmbCressonCmd")
        Dim en As TextBox = Find("TB_CRESSONEN")
        Dim seen As New List(Of Boolean)
        For i As Integer = commands.Items.Count - 1 To 0 Step -1
            ' Setting "12" before each selection checks that choosing any command clears the EN
            ' box.
            en.Text = "12"
            commands.SelectedIndex = i
            Dim command As Object = commands.SelectedItem
            Assert.Equal(command.CmdComment1, Find("Label_CComment").Text)
            Assert.Equal(command.CmdComment2, Find("RTxtBox_Comment").Text)
            Assert.Equal(CBool(command.Enhance), en.Visible)
            Assert.Equal("", en.Text)
            seen.Add(command.Enhance)
        Next
        ' Both kinds must appear; otherwise the Visible check has tested only one case.
        Assert.Contains(True, seen)
        Assert.Contains(False, seen)
    End Sub

    <Fact>
    Public Sub ClearButtonsEmptyTheirBoxes()
        Find("SndTextBox").Text = "TX"
        Find("RcvTextBox").Text = "RX"
        CType(Find("SndClearButton"), Button).PerformClick()
        Assert.Equal("", Find("SndTextBox").Text)
        Assert.Equal("RX", Find("RcvTextBox").Text)
        CType(Find("RcvClearButton"), Button).PerformClick()
        Assert.Equal("", Find("RcvTextBox").Text)
    End Sub

    <Fact>
    Public Sub ExitClosesTheWindow()
        CType(Find("ExitButton"), Button).PerformClick()
        Assert.True(form.IsDisposed)
    End Sub

    <Fact>
    Public Sub APortThatCannotOpenShowsItsMessageAndUnlocksTheSettings()
        ChoosePort("/dev/ttyUSB_vanished")
        Dim shown As String = Nothing
        ' A Windows Forms Timer ticks on the UI thread. It still ticks inside the message box's
        ' modal loop during the click, so it can close that window and record its type name.
        Dim closer As New Timer()
        closer.Interval = 100
        AddHandler closer.Tick, Sub()
                                    For Each open As Form In Application.OpenForms
                                        If open IsNot form Then
                                            shown = open.GetType().Name
                                            open.Close()
                                            Exit For
                                        End If
                                    Next
                                End Sub
        closer.Start()
        CType(Find("ConnectButton"), Button).PerformClick()
        closer.Stop()

        ' A non-null value proves that some window other than the form appeared during the failed
        ' connect.
        Assert.NotNull(shown)
        AssertConnected(False)
    End Sub

    <Fact>
    Public Sub ConnectLocksTheSettingsAndEnablesSend()
        Connect()
        AssertConnected(True)
    End Sub

    <Fact>
    Public Sub SentCommandsComeBackInTheRxBox()
        Connect()
        Dim first As String = ChooseCommand(True)
        Find("TB_CRESSONEN").Text = "1200"
        CType(Find("Ckb_CR"), CheckBox).Checked = True
        CType(Find("Ckb_LF"), CheckBox).Checked = True
        ' With both CR and LF checked, vbCrLf ends the line, and the EN text follows the command
        ' code.
        Assert.Equal(first & "1200" & vbCrLf, SendAndEcho(first & "1200" & vbCrLf))

        Dim second As String = ChooseCommand(False)
        Assert.NotEqual(first, second)
        CType(Find("Ckb_CR"), CheckBox).Checked = False
        ' With CR cleared, only vbLf ends the line, and the receive box holds both echoes in send
        ' order.
        Assert.Equal(first & "1200" & vbCrLf & second & vbLf, SendAndEcho(second & vbLf))
    End Sub

    ' On Windows the port's Close waits, on the UI thread, for a running DataReceived handler,
    ' so the handler must not wait for the UI thread in turn: while the UI thread is busy, each
    ' echo is still read as it arrives.
    <Fact>
    Public Sub DataReceivedGoesOnWhileTheUiThreadIsBusy()
        Connect()
        ChooseCommand(False)
        CType(Find("SndButton"), Button).PerformClick()
        ' Sleep blocks the UI thread. The watcher still raises DataReceived on its own thread, so
        ' the echo should be read during the sleep.
        Threading.Thread.Sleep(500)
        CType(Find("SndButton"), Button).PerformClick()
        Threading.Thread.Sleep(500)
        ' Zero bytes waiting shows that the handler drained the echo while the UI thread was
        ' asleep.
        Assert.Equal(0, Port().BytesToRead)
        Dim sent As String = Find("SndTextBox").Text
        ' Once messages are pumped, the received text ends with the whole send history.
        WaitFor(Function() Find("RcvTextBox").Text.EndsWith(sent))
        Assert.EndsWith(sent, Find("RcvTextBox").Text)
    End Sub

    <Fact>
    Public Sub DisconnectUnlocksTheSettingsAndDisablesSend()
        Connect()
        ' A second click on the same button disconnects.
        CType(Find("ConnectButton"), Button).PerformClick()
        AssertConnected(False)
    End Sub

    <Fact>
    Public Sub ClosingWhileConnectedClosesThePort()
        Connect()
        ' The port is kept before Close, so the check looks at the port the form actually held.
        Dim opened As SerialPort = Port()
        form.Close()
        Assert.False(opened.IsOpen)
    End Sub

End Class
