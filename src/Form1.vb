Public Class Form1
    Private numcycles As Integer
    Private cycleStep As Integer

    Private Sub CmdCon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdCon.Click
        If SerialPort1.IsOpen = False Then
            ' A non-numeric baud rate, or a port that is missing or in use, shows why and leaves the port closed.
            Try
                SerialPort1.PortName = COMPortBox.Text
                SerialPort1.BaudRate = BaudRate.Text
                SerialPort1.Parity = IO.Ports.Parity.None
                SerialPort1.DataBits = 8
                SerialPort1.StopBits = IO.Ports.StopBits.One
                SerialPort1.ReadTimeout = 2000
                SerialPort1.Open()
                CmdCon.Text = "Close"
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try

        Else
            SerialPort1.Close()
            CmdCon.Text = "Open"

        End If
    End Sub

    Private Sub dcon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If SerialPort1.IsOpen Then SerialPort1.Close()
    End Sub

    Private Sub snd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles snd.Click
        Dim out As String
        out = sendtxt.Text & vbCr
        If SerialPort1.IsOpen Then
            Dim startMs As Long
            Dim replyMs As Long
            Dim txt As String
            Dim rdtext As String
            ' The start time is taken before Write, so the time includes sending the command.
            startMs = DateTime.Now.Ticks / TimeSpan.TicksPerMillisecond
            SerialPort1.Write(out)
            responsetxt.Text = ">>" & out & responsetxt.Text
            ' Only commands containing a question mark wait for a reply, for at most ReadTimeout ms from the send.
            If InStr(out, "?") > 0 Then
                Do While SerialPort1.BytesToRead = 0
                    If DateTime.Now.Ticks / TimeSpan.TicksPerMillisecond - startMs > SerialPort1.ReadTimeout Then
                        MsgBox("NO REPLY!")
                        Exit Sub
                    End If
                Loop
                ' Measures the time to the first reply byte only.
                replyMs = DateTime.Now.Ticks / TimeSpan.TicksPerMillisecond
                replyMs = replyMs - startMs
                rdtext = ""
                txt = SerialPort1.ReadExisting()
                ' ReadExisting can return a reply in pieces, so keep reading until a piece ends
                ' with a carriage return.
                Do While Not Mid(txt, txt.Length, 1) = vbCr
                    rdtext = rdtext & txt
                    Do While SerialPort1.BytesToRead = 0
                        If DateTime.Now.Ticks / TimeSpan.TicksPerMillisecond - startMs > SerialPort1.ReadTimeout Then
                            MsgBox("NO REPLY!")
                            Exit Sub
                        End If
                    Loop
                    txt = SerialPort1.ReadExisting()
                Loop
                rdtext = rdtext & txt
                ' Drops the last two characters, the ending carriage return and the one before it, or as many as there are.
                rdtext = Mid(rdtext, 1, Math.Max(rdtext.Length - 2, 0))
                rdtext = rdtext & " -->" & Str(replyMs) & " ms" & vbCr
                responsetxt.Text = "<<" & rdtext & responsetxt.Text
            End If
        Else
            MsgBox("COM PORT NOT OPEN!")
        End If
    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        For Each sp As String In My.Computer.Ports.SerialPortNames
            COMPortBox.Items.Add(sp)
        Next
        If COMPortBox.Items.Count > 0 Then COMPortBox.SelectedIndex = 0

    End Sub

    Private Sub ExitProg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitProg.Click

        If SerialPort1.IsOpen Then SerialPort1.Close()
        End
    End Sub
End Class
