Imports System.IO.Ports
Imports System.Reflection
Imports System.Windows.Forms
Imports VB_NET_Ethernet
Imports Xunit

' Runs through stubs/with-device: the controller stand-in answers on the first serial port listed.
' The message box is Mono's, whose text is its field msgbox_text.
Public Class Form1Tests
    Private Shared Function Shown() As Form1
        Dim form As New Form1()
        form.Show()
        Return form
    End Function

    ''' <summary>
    ''' Controls are found by name among the form's direct children; the click runs the same handler
    ''' a user's press would.
    ''' </summary>
    Private Shared Sub Send(ByVal form As Form1, ByVal command As String)
        form.Controls("sendtxt").Text = command
        CType(form.Controls("snd"), Button).PerformClick()
    End Sub

    ' Runs action and gives the text of each message box it shows, closing the box.
    Private Shared Function Messages(ByVal form As Form1, ByVal action As Action) As List(Of Object)
        Dim shown As New List(Of Object)
        ' The Forms timer ticks on the UI thread, and a modal message box pumps messages, so ticks
        ' still fire while action waits inside the box; leaving Using disposes the timer.
        Using timer As New Timer With {.Interval = 200}
            AddHandler timer.Tick, Sub()
                                       ' Any open form but the one under test counts as a box;
                                       ' ToList copies the list since closing a box changes
                                       ' Application.OpenForms.
                                       For Each box In Application.OpenForms.Cast(Of Form)().Where(Function(f) f IsNot form).ToList()
                                           shown.Add(box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box))
                                           box.Close()
                                       Next
                                   End Sub
            timer.Start()
            action()
        End Using
        Return shown
    End Function

    <Fact>
    Public Sub StartListsTheSystemsPortsWithTheFirstSelected()
        Using form = Shown()
            Dim ports = CType(form.Controls("COMPortBox"), ComboBox)
            Assert.NotEmpty(ports.Items)
            Assert.Equal(SerialPort.GetPortNames(), ports.Items.Cast(Of String)())
            Assert.Equal(0, ports.SelectedIndex)
            Assert.Equal("38400", form.Controls("BaudRate").Text)
            Assert.Equal(16, form.Icon.Width)
        End Using
    End Sub

    <Fact>
    Public Sub ConnectOpensThePortAtTheBaudAndASecondClickClosesIt()
        Using form = Shown()
            Dim connect = CType(form.Controls("CmdCon"), Button)
            ' The port is read once by reflection, so the later asserts hold only if Form1 keeps
            ' this same instance across clicks.
            Dim port = CType(GetType(Form1).GetProperty("SerialPort1", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(form), SerialPort)
            form.Controls("BaudRate").Text = "fast"
            ' A non-numeric baud rate must raise exactly one box and leave the port closed.
            Assert.Single(Messages(form, AddressOf connect.PerformClick))
            Assert.False(port.IsOpen)
            Assert.Equal("Connect", connect.Text)
            form.Controls("BaudRate").Text = "38400"
            connect.PerformClick()
            Assert.True(port.IsOpen)
            ' Expected: 38400 baud, 8 data bits, no parity, one stop bit, and the button now
            ' reading Close.
            Assert.Equal({"38400", "8", "None", "One", "Close"}, {port.BaudRate.ToString(), port.DataBits.ToString(), port.Parity.ToString(), port.StopBits.ToString(), connect.Text})
            connect.PerformClick()
            Assert.False(port.IsOpen)
            Assert.Equal("Open", connect.Text)
        End Using
    End Sub

    <Fact>
    Public Sub SendPutsTheCommandOnTopAndAQueryItsReply()
        Using form = Shown()
            Dim reply = form.Controls("responsetxt")
            Dim connect = CType(form.Controls("CmdCon"), Button)
            connect.PerformClick()
            Send(form, "SPEED 120")
            Assert.StartsWith(">>SPEED 120", reply.Text)
            Send(form, "SPEED?")
            ' Newest entries go on top: "<<120 --> N ms", then ">>SPEED?", then ">>SPEED 120",
            ' with \s matching each line break.
            Assert.Matches("^<<120 --> \d+ ms\s>>SPEED\?\s>>SPEED 120", reply.Text)
            Send(form, "NEVERSET?")
            Assert.StartsWith("<<ERROR --> ", reply.Text)
            connect.PerformClick()
            ' A controller played by the test through socat: silent, then answering a lone carriage return.
            Dim link = IO.Path.Combine(IO.Path.GetTempPath(), "controller-port")
            ' socat joins a pseudo-terminal at link to its standard streams, which the test
            ' drives; echo=0 keeps the sent command from coming back as a reply.
            Dim controller = Process.Start(New ProcessStartInfo("socat", $"pty,link={link},raw,echo=0 STDIO") With {.UseShellExecute = False, .RedirectStandardInput = True, .RedirectStandardOutput = True})
            ' The link exists only once socat is up, so the test polls every 100 ms.
            Do Until IO.File.Exists(link)
                Threading.Thread.Sleep(100)
            Loop
            form.Controls("COMPortBox").Text = link
            connect.PerformClick()
            ' Nothing has been written to the controller yet, so the query gets no answer and
            ' exactly one box, "NO REPLY!".
            Assert.Equal({"NO REPLY!"}, Messages(form, Sub() Send(form, "SPEED?")))
            controller.StandardInput.Write(vbCr)
            controller.StandardInput.Flush()
            Send(form, "SPEED?")
            ' The lone carriage return ends an empty reply, so "<<" is followed straight by " -->
            ' N ms".
            Assert.Matches("^<< --> \d+ ms\s>>SPEED\?", reply.Text)
            connect.PerformClick()
            controller.Kill()
        End Using
    End Sub

    <Fact>
    Public Sub SendWithThePortClosedShowsAMessageAndWritesNothing()
        Using form = Shown()
            ' With the port never opened, sending shows only this box and leaves the response
            ' empty.
            Assert.Equal({"COM PORT NOT OPEN!"}, Messages(form, Sub() Send(form, "SPEED 120")))
            Assert.Equal("", form.Controls("responsetxt").Text)
        End Using
    End Sub
End Class
