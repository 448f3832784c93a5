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
        Me.SerialPort1 = New System.IO.Ports.SerialPort(Me.components)
        Me.cboBaud = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboComPort = New System.Windows.Forms.ComboBox()
        Me.btnConnect = New System.Windows.Forms.Button()
        Me.lblO = New System.Windows.Forms.Label()
        Me.lblR = New System.Windows.Forms.Label()
        Me.lblG = New System.Windows.Forms.Label()
        Me.lblB = New System.Windows.Forms.Label()
        Me.lblReset = New System.Windows.Forms.Label()
        Me.lblFlash = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblButton = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lstTx = New System.Windows.Forms.ListBox()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.lstRx = New System.Windows.Forms.ListBox()
        Me.hscAnalog = New System.Windows.Forms.HScrollBar()
        Me.btnFlash = New System.Windows.Forms.Button()
        Me.txtFlash = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'SerialPort1
        '
        '
        'cboBaud
        '
        Me.cboBaud.FormattingEnabled = True
        Me.cboBaud.Location = New System.Drawing.Point(88, 35)
        Me.cboBaud.Name = "cboBaud"
        Me.cboBaud.Size = New System.Drawing.Size(72, 21)
        Me.cboBaud.TabIndex = 27
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(11, 38)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(61, 13)
        Me.Label2.TabIndex = 26
        Me.Label2.Text = "Baud Rate:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(16, 11)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 13)
        Me.Label1.TabIndex = 25
        Me.Label1.Text = "COM Port:"
        '
        'cboComPort
        '
        Me.cboComPort.FormattingEnabled = True
        Me.cboComPort.Location = New System.Drawing.Point(88, 8)
        Me.cboComPort.Name = "cboComPort"
        Me.cboComPort.Size = New System.Drawing.Size(72, 21)
        Me.cboComPort.TabIndex = 24
        '
        'btnConnect
        '
        Me.btnConnect.Location = New System.Drawing.Point(179, 8)
        Me.btnConnect.Name = "btnConnect"
        Me.btnConnect.Size = New System.Drawing.Size(109, 43)
        Me.btnConnect.TabIndex = 23
        Me.btnConnect.Text = "Connect"
        Me.btnConnect.UseVisualStyleBackColor = True
        '
        'lblO
        '
        Me.lblO.BackColor = System.Drawing.Color.DarkGray
        Me.lblO.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblO.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblO.Location = New System.Drawing.Point(170, 214)
        Me.lblO.Name = "lblO"
        Me.lblO.Size = New System.Drawing.Size(40, 40)
        Me.lblO.TabIndex = 28
        Me.lblO.Text = "O"
        Me.lblO.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblR
        '
        Me.lblR.BackColor = System.Drawing.Color.DarkGray
        Me.lblR.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblR.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblR.Location = New System.Drawing.Point(230, 274)
        Me.lblR.Name = "lblR"
        Me.lblR.Size = New System.Drawing.Size(40, 40)
        Me.lblR.TabIndex = 30
        Me.lblR.Text = "R"
        Me.lblR.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblG
        '
        Me.lblG.BackColor = System.Drawing.Color.DarkGray
        Me.lblG.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblG.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblG.Location = New System.Drawing.Point(110, 273)
        Me.lblG.Name = "lblG"
        Me.lblG.Size = New System.Drawing.Size(40, 40)
        Me.lblG.TabIndex = 31
        Me.lblG.Text = "G"
        Me.lblG.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblB
        '
        Me.lblB.BackColor = System.Drawing.Color.DarkGray
        Me.lblB.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblB.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblB.Location = New System.Drawing.Point(170, 334)
        Me.lblB.Name = "lblB"
        Me.lblB.Size = New System.Drawing.Size(40, 40)
        Me.lblB.TabIndex = 34
        Me.lblB.Text = "B"
        Me.lblB.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblReset
        '
        Me.lblReset.BackColor = System.Drawing.Color.DarkGray
        Me.lblReset.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblReset.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReset.Location = New System.Drawing.Point(170, 274)
        Me.lblReset.Name = "lblReset"
        Me.lblReset.Size = New System.Drawing.Size(40, 40)
        Me.lblReset.TabIndex = 36
        Me.lblReset.Text = "Reset"
        Me.lblReset.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblFlash
        '
        Me.lblFlash.BackColor = System.Drawing.Color.DarkGray
        Me.lblFlash.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFlash.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFlash.Location = New System.Drawing.Point(12, 399)
        Me.lblFlash.Name = "lblFlash"
        Me.lblFlash.Size = New System.Drawing.Size(40, 40)
        Me.lblFlash.TabIndex = 39
        Me.lblFlash.Text = "OFF"
        Me.lblFlash.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(12, 379)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(41, 16)
        Me.Label3.TabIndex = 40
        Me.Label3.Text = "Flash"
        '
        'lblButton
        '
        Me.lblButton.BackColor = System.Drawing.Color.LightBlue
        Me.lblButton.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblButton.Location = New System.Drawing.Point(12, 263)
        Me.lblButton.Name = "lblButton"
        Me.lblButton.Size = New System.Drawing.Size(60, 60)
        Me.lblButton.TabIndex = 41
        Me.lblButton.Text = "Button"
        Me.lblButton.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(12, 179)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(54, 16)
        Me.Label4.TabIndex = 42
        Me.Label4.Text = "Analog:"
        '
        'lstTx
        '
        Me.lstTx.FormattingEnabled = True
        Me.lstTx.Location = New System.Drawing.Point(173, 71)
        Me.lstTx.Name = "lstTx"
        Me.lstTx.Size = New System.Drawing.Size(114, 82)
        Me.lstTx.TabIndex = 43
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'lstRx
        '
        Me.lstRx.FormattingEnabled = True
        Me.lstRx.Location = New System.Drawing.Point(12, 71)
        Me.lstRx.Name = "lstRx"
        Me.lstRx.Size = New System.Drawing.Size(114, 82)
        Me.lstRx.TabIndex = 44
        '
        'hscAnalog
        '
        Me.hscAnalog.Location = New System.Drawing.Point(72, 177)
        Me.hscAnalog.Maximum = 65535
        Me.hscAnalog.Name = "hscAnalog"
        Me.hscAnalog.Size = New System.Drawing.Size(216, 21)
        Me.hscAnalog.TabIndex = 45
        '
        'btnFlash
        '
        Me.btnFlash.Location = New System.Drawing.Point(133, 419)
        Me.btnFlash.Name = "btnFlash"
        Me.btnFlash.Size = New System.Drawing.Size(91, 28)
        Me.btnFlash.TabIndex = 46
        Me.btnFlash.Text = "Change Delay"
        Me.btnFlash.UseVisualStyleBackColor = True
        '
        'txtFlash
        '
        Me.txtFlash.Location = New System.Drawing.Point(219, 393)
        Me.txtFlash.Name = "txtFlash"
        Me.txtFlash.Size = New System.Drawing.Size(32, 20)
        Me.txtFlash.TabIndex = 47
        Me.txtFlash.Text = "100"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(85, 396)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(128, 13)
        Me.Label5.TabIndex = 48
        Me.Label5.Text = "Enter delay value (0-255):"
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(302, 451)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtFlash)
        Me.Controls.Add(Me.btnFlash)
        Me.Controls.Add(Me.hscAnalog)
        Me.Controls.Add(Me.lstRx)
        Me.Controls.Add(Me.lstTx)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblButton)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lblFlash)
        Me.Controls.Add(Me.lblReset)
        Me.Controls.Add(Me.lblB)
        Me.Controls.Add(Me.lblG)
        Me.Controls.Add(Me.lblR)
        Me.Controls.Add(Me.lblO)
        Me.Controls.Add(Me.cboBaud)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cboComPort)
        Me.Controls.Add(Me.btnConnect)
        Me.Name = "Form1"
        Me.Text = "Form1"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents SerialPort1 As System.IO.Ports.SerialPort
    Friend WithEvents cboBaud As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboComPort As System.Windows.Forms.ComboBox
    Friend WithEvents btnConnect As System.Windows.Forms.Button
    Friend WithEvents lblO As System.Windows.Forms.Label
    Friend WithEvents lblR As System.Windows.Forms.Label
    Friend WithEvents lblG As System.Windows.Forms.Label
    Friend WithEvents lblB As System.Windows.Forms.Label
    Friend WithEvents lblReset As System.Windows.Forms.Label
    Friend WithEvents lblFlash As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblButton As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lstTx As System.Windows.Forms.ListBox
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents lstRx As System.Windows.Forms.ListBox
    Friend WithEvents hscAnalog As System.Windows.Forms.HScrollBar
    Friend WithEvents btnFlash As System.Windows.Forms.Button
    Friend WithEvents txtFlash As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label

End Class
