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

    Private Shared Sub Send(ByVal form As Form1, ByVal command As String)
        form.Controls("sendtxt").Text = command
        CType(form.Controls("snd"), Button).PerformClick()
    End Sub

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
            Dim port = CType(GetType(Form1).GetProperty("SerialPort1", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(form), SerialPort)
            connect.PerformClick()
            Assert.True(port.IsOpen)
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
            CType(form.Controls("CmdCon"), Button).PerformClick()
            Send(form, "SPEED 120")
            Assert.StartsWith(">>SPEED 120", reply.Text)
            Send(form, "SPEED?")
            Assert.Matches("^<<120 --> \d+ ms\s>>SPEED\?\s>>SPEED 120", reply.Text)
            Send(form, "NEVERSET?")
            Assert.StartsWith("<<ERROR --> ", reply.Text)
        End Using
    End Sub

    <Fact>
    Public Sub SendWithThePortClosedShowsAMessageAndWritesNothing()
        Using form = Shown(), timer As New Timer With {.Interval = 200}
            Dim messages As New List(Of Object)
            AddHandler timer.Tick, Sub()
                                       For Each box In Application.OpenForms.Cast(Of Form)().Where(Function(f) f IsNot form).ToList()
                                           messages.Add(box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box))
                                           box.Close()
                                       Next
                                   End Sub
            timer.Start()
            Send(form, "SPEED 120")
            Assert.Equal({"COM PORT NOT OPEN!"}, messages)
            Assert.Equal("", form.Controls("responsetxt").Text)
        End Using
    End Sub
End Class
