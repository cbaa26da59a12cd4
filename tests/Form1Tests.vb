Imports System.Drawing
Imports System.IO.Ports
Imports System.Reflection
Imports System.Threading
Imports System.Windows.Forms
Imports USB_RLY16
Imports Xunit

' The jobs of Form1, run through the form as the program shows it, with the board's stand-in
' (stubs/RelayBoard.vb) as the board, on its own cable at BoardPort.
Public Class Form1Tests
    Implements IDisposable

    Private Const BoardPort As String = "/dev/ttyUSB42"
    ''' <summary>
    ''' xUnit builds a new instance for each test, so each test gets a fresh cable and a board
    ''' reporting version 7 and a supply of 123 tenths of a volt; Dispose removes the link.
    ''' </summary>
    Private ReadOnly Board As New RelayBoard(BoardPort, 7, 123)
    Private Form As Form1

    Public Sub Dispose() Implements IDisposable.Dispose
        If Form IsNot Nothing Then Form.Dispose()
        Board.Dispose()
    End Sub

    <Fact>
    Public Sub StartShowsTheWindowWithThePortListAndTheHeartbeat()
        Dim shown As Form = Nothing
        Dim ports As Object() = Nothing
        Dim heartbeat As New List(Of Color)
        ' The message loop that the entry point runs handles this timer's ticks; Invoke returns
        ' only when the window is closed at the thirtieth tick, about 0.9 s later, long enough to
        ' see Led9 take both colours.
        Using look As New Windows.Forms.Timer With {.Interval = 30}
            AddHandler look.Tick, Sub()
                                      shown = Application.OpenForms(0)
                                      heartbeat.Add(Control(Of Button)("Led9", shown).BackColor)
                                      If heartbeat.Count = 30 Then
                                          ports = Control(Of ComboBox)("ComboBoxPortSelect", shown).Items.Cast(Of Object).ToArray()
                                          shown.Close()
                                      End If
                                  End Sub
            look.Start()
            GetType(Form1).Assembly.EntryPoint.Invoke(Nothing, Nothing)
        End Using
        Assert.Equal("Controle Power USB", shown.Text)
        ' The combo box must list exactly the system's ports, in the same order.
        Assert.Equal(SerialPort.GetPortNames(), ports)
        Assert.Contains(BoardPort, ports)
        Assert.Contains(Color.Red, heartbeat)
        Assert.Contains(Color.Black, heartbeat)
    End Sub

    <Fact>
    Public Sub ChoosingTheBoardsPortConnectsAndShowsItsVersion()
        Connect()
        Assert.True(PortIsOpen())
        Assert.Equal("7", Control(Of TextBox)("TextBoxVer").Text)
    End Sub

    <Fact>
    Public Sub ChoosingAPortWhereNoBoardAnswersSaysSoAndLeavesItClosed()
        ' The cable is there, but the board never answers.
        Form = New Form1
        Form.Show()
        ' Board.Run is not started here, so the cable opens but reads get no answer.
        Dim messages = Answering(DialogResult.OK, Sub() Control(Of ComboBox)("ComboBoxPortSelect").SelectedItem = BoardPort)
        Assert.Equal({"RLY16L PAS RECONNU "}, messages)
        Assert.False(PortIsOpen())
    End Sub

    <Fact>
    Public Sub ThePollShowsVersionSupplyAndEachRelay()
        Connect()
        ' Supply 123 tenths of a volt is shown as 12.3.
        Assert.True(WaitFor(Function() Control(Of TextBox)("TextBoxDcIn").Text = "12.3"))
        ' &HA5 turns on relays 1, 3, 6 and 8, and &H5A the other four, so every button and LED
        ' must change colour between the two rounds.
        For Each states As Byte In {&HA5, &H5A}
            Board.Relays = states
            ' One tick colours all eight, relay 1 first.
            Assert.True(WaitFor(Function() Control(Of Button)("ButtonRelay1").BackColor = If((states And 1) <> 0, Color.Red, Color.White)))
            For relay = 1 To 8
                Dim expected = If((states And (1 << (relay - 1))) <> 0, Color.Red, Color.White)
                Assert.Equal(expected, Control(Of Button)("ButtonRelay" & relay).BackColor)
                Assert.Equal(expected, Control(Of Button)("Led" & relay).BackColor)
            Next
        Next
    End Sub

    <Fact>
    Public Sub ABoardThatAnswersLateIsLetGoWithoutFreezingTheForm()
        Connect()
        ' Later than the port's read timeout, and later than the whole test may wait.
        Board.Delay = 5000
        Dim waited = Diagnostics.Stopwatch.StartNew()
        ' The action only pumps messages until the form has closed the port; the message box's
        ' answer comes from Answering's timer.
        Assert.Equal({"RLY16L PAS RECONNU "}, Answering(DialogResult.OK, Sub() WaitFor(Function() Not PortIsOpen())))
        ' A form that waited out the board's 5000 ms delay would fail this bound.
        Assert.InRange(waited.ElapsedMilliseconds, 0, 2000)
    End Sub

    <Fact>
    Public Sub EachRelayButtonSwitchesItsRelayOnThenOff()
        Connect()
        For relay = 1 To 8
            ' Relay 3 gives bit 4; because the previous relay was switched off, Board.Relays must
            ' equal this bit alone.
            Dim bit = CByte(1 << (relay - 1))
            Dim button = Control(Of Button)("ButtonRelay" & relay)
            button.PerformClick()
            Assert.True(WaitFor(Function() Board.Relays = bit))
            Assert.Equal(Color.Red, Control(Of Button)("Led" & relay).BackColor)
            ' Once a poll has read the relay as on, the next click switches it off.
            Assert.True(WaitFor(Function() button.BackColor = Color.Red))
            button.PerformClick()
            Assert.True(WaitFor(Function() Board.Relays = 0))
            Assert.Equal(Color.White, Control(Of Button)("Led" & relay).BackColor)
        Next
    End Sub

    <Fact>
    Public Sub AllOnAndAllOffSwitchEveryRelay()
        Connect()
        Control(Of Button)("ButtonAllOn").PerformClick()
        Assert.True(WaitFor(Function() Board.Relays = &HFF))
        Control(Of Button)("ButtonAllOff").PerformClick()
        Assert.True(WaitFor(Function() Board.Relays = 0))
    End Sub

    <Fact>
    Public Sub CloseAsksThenClosesThePortAndTheWindowOnYesOnly()
        Connect()
        ' Button1 is the form's close button.
        Dim close = Control(Of Button)("Button1")
        Assert.Equal({" Voulez vous quitter ?"}, Answering(DialogResult.No, AddressOf close.PerformClick))
        Assert.True(PortIsOpen())
        Assert.True(Form.Visible)
        ' Yes both closes the port and disposes the form, so Dispose later skips nothing that
        ' matters.
        Answering(DialogResult.Yes, AddressOf close.PerformClick)
        Assert.False(PortIsOpen())
        Assert.True(Form.IsDisposed)
    End Sub

    ' Shows the form, starts the board and chooses its port, as a user does.
    Private Sub Connect()
        ' A background thread cannot keep the test process alive; Run ends once the cable is taken
        ' away and the form has closed the port.
        Dim answering As New Thread(AddressOf Board.Run) With {.IsBackground = True}
        answering.Start()
        Form = New Form1
        Form.Show()
        Control(Of ComboBox)("ComboBoxPortSelect").SelectedItem = BoardPort
        Assert.True(WaitFor(Function() Control(Of TextBox)("TextBoxVer").Text = "7"))
    End Sub

    Private Function Control(Of T As Windows.Forms.Control)(ByVal name As String, Optional ByVal owner As Form = Nothing) As T
        ' Searches child controls at any depth and takes the first match; a missing name throws.
        Return DirectCast((If(owner, Form)).Controls.Find(name, True)(0), T)
    End Function

    Private Function PortIsOpen() As Boolean
        ' Reads Form1's private SerialPort through reflection, since the form shows no open state
        ' of its own.
        Dim port = GetType(Form1).GetField("USB_PORT", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Form)
        Return DirectCast(port, SerialPort).IsOpen
    End Function

    ' Pumps the form's messages until the condition holds or five seconds have passed.
    Private Shared Function WaitFor(ByVal condition As Func(Of Boolean)) As Boolean
        Dim deadline = DateTime.Now.AddSeconds(5)
        Do Until condition()
            If DateTime.Now > deadline Then Return False
            ' Lets Form1's timers and serial handlers run on this thread between checks.
            Application.DoEvents()
            Thread.Sleep(10)
        Loop
        Return True
    End Function

    ' Runs the action while a timer gives the answer to each message box that it shows; returns their messages.
    Private Shared Function Answering(ByVal answer As DialogResult, ByVal action As Action) As List(Of String)
        Dim messages As New List(Of String)
        Dim answered As New List(Of Form)
        Using look As New Windows.Forms.Timer With {.Interval = 50}
            AddHandler look.Tick, Sub()
                                      ' A box stays in OpenForms until its modal loop sees the
                                      ' DialogResult, so answered keeps it from being counted
                                      ' twice; ToList takes a copy before the list changes.
                                      For Each box In Application.OpenForms.Cast(Of Form).Where(Function(f) TypeOf f IsNot Form1 AndAlso Not answered.Contains(f)).ToList()
                                          ' Mono's message box keeps its message in this field.
                                          messages.Add(CStr(box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box)))
                                          answered.Add(box)
                                          box.DialogResult = answer
                                      Next
                                  End Sub
            look.Start()
            ' A message box shown during the action runs its own modal loop, which still handles
            ' this timer's ticks.
            action()
        End Using
        Return messages
    End Function
End Class
