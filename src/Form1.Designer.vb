<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.BaudRate = New System.Windows.Forms.TextBox()
        Me.CmdCon = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.sendtxt = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.snd = New System.Windows.Forms.Button()
        Me.ExitProg = New System.Windows.Forms.Button()
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.responsetxt = New System.Windows.Forms.RichTextBox()
        Me.BindingSource1 = New System.Windows.Forms.BindingSource(Me.components)
        Me.SerialPort1 = New System.IO.Ports.SerialPort(Me.components)
        Me.COMPortBox = New System.Windows.Forms.ComboBox()
        CType(Me.BindingSource1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BaudRate
        '
        Me.BaudRate.Location = New System.Drawing.Point(79, 42)
        Me.BaudRate.Name = "BaudRate"
        Me.BaudRate.Size = New System.Drawing.Size(113, 20)
        Me.BaudRate.TabIndex = 1
        Me.BaudRate.Text = "38400"
        '
        'CmdCon
        '
        Me.CmdCon.Location = New System.Drawing.Point(198, 12)
        Me.CmdCon.Name = "CmdCon"
        Me.CmdCon.Size = New System.Drawing.Size(71, 50)
        Me.CmdCon.TabIndex = 2
        Me.CmdCon.Text = "Connect"
        Me.CmdCon.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "COM Port"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 45)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(32, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Baud"
        '
        'sendtxt
        '
        Me.sendtxt.Location = New System.Drawing.Point(72, 94)
        Me.sendtxt.Name = "sendtxt"
        Me.sendtxt.Size = New System.Drawing.Size(140, 20)
        Me.sendtxt.TabIndex = 6
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 97)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(54, 13)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Command"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 127)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(34, 13)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Reply"
        '
        'snd
        '
        Me.snd.Location = New System.Drawing.Point(218, 94)
        Me.snd.Name = "snd"
        Me.snd.Size = New System.Drawing.Size(51, 20)
        Me.snd.TabIndex = 10
        Me.snd.Text = "Send"
        Me.snd.UseVisualStyleBackColor = True
        '
        'ExitProg
        '
        Me.ExitProg.Location = New System.Drawing.Point(79, 348)
        Me.ExitProg.Name = "ExitProg"
        Me.ExitProg.Size = New System.Drawing.Size(124, 28)
        Me.ExitProg.TabIndex = 11
        Me.ExitProg.Text = "Exit"
        Me.ExitProg.UseVisualStyleBackColor = True
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.Text = "NotifyIcon1"
        Me.NotifyIcon1.Visible = True
        '
        'responsetxt
        '
        Me.responsetxt.Location = New System.Drawing.Point(72, 120)
        Me.responsetxt.Name = "responsetxt"
        Me.responsetxt.Size = New System.Drawing.Size(197, 222)
        Me.responsetxt.TabIndex = 12
        Me.responsetxt.Text = ""
        '
        'COMPortBox
        '
        Me.COMPortBox.FormattingEnabled = True
        Me.COMPortBox.Location = New System.Drawing.Point(79, 12)
        Me.COMPortBox.Name = "COMPortBox"
        Me.COMPortBox.Size = New System.Drawing.Size(114, 21)
        Me.COMPortBox.TabIndex = 13
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(282, 385)
        Me.Controls.Add(Me.COMPortBox)
        Me.Controls.Add(Me.responsetxt)
        Me.Controls.Add(Me.ExitProg)
        Me.Controls.Add(Me.snd)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.sendtxt)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.CmdCon)
        Me.Controls.Add(Me.BaudRate)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "DALTELIX Terminal"
        CType(Me.BindingSource1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BaudRate As System.Windows.Forms.TextBox
    Friend WithEvents CmdCon As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents sendtxt As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents snd As System.Windows.Forms.Button
    Friend WithEvents ExitProg As System.Windows.Forms.Button
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents responsetxt As System.Windows.Forms.RichTextBox
    Friend WithEvents BindingSource1 As System.Windows.Forms.BindingSource
    Friend WithEvents SerialPort1 As System.IO.Ports.SerialPort
    Friend WithEvents COMPortBox As System.Windows.Forms.ComboBox

End Class
