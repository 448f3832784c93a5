Public Class Form1
    ''' <summary>
    ''' Every write to SerialPort1 is guarded by this flag, so nothing is written while the port is
    ''' closed.
    ''' </summary>
    Dim CONNECTED As Boolean = False

    Dim readBuffer As String = ""
    ''' <summary>
    ''' LED bitmask: G = &amp;H1, O = &amp;H2, R = &amp;H4, B = &amp;H8. For example, O and B on
    ''' gives &amp;HA.
    ''' </summary>
    Dim LEDSout As Integer = 0
    Dim O As Boolean = False
    Dim R As Boolean = False
    Dim B As Boolean = False
    Dim G As Boolean = False

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        cboBaud.Items.Add(9600)
        cboBaud.Items.Add(19200)
        cboBaud.Items.Add(38400)
        cboBaud.Items.Add(57600)
        cboBaud.Items.Add(115200)

        cboBaud.SelectedIndex = 0

        For Each sp As String In My.Computer.Ports.SerialPortNames
            cboComPort.Items.Add(sp)
        Next

        If cboComPort.Items.Count > 0 Then
            cboComPort.SelectedIndex = 0
        End If

        ' This overrides the designer's 1000 ms, so the board is polled every 300 ms.
        Timer1.Interval = 300

        Timer1.Enabled = True

    End Sub

    Private Sub btnConnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConnect.Click
        If Not CONNECTED Then
            Try
                ' With no ports listed, the name is empty and Open throws into the Catch below. A
                ' non-numeric baud rate also throws here.
                SerialPort1.PortName = cboComPort.Text
                SerialPort1.BaudRate = CInt(cboBaud.Text)
                SerialPort1.Open()

                cboComPort.BackColor = Color.LightGreen
                cboBaud.BackColor = Color.LightGreen
                CONNECTED = True
                btnConnect.Text = "Disconnect"
            Catch ex As Exception
                MsgBox("Cannot open the COM port", MsgBoxStyle.Critical, "")

                cboComPort.BackColor = Color.White
                cboBaud.BackColor = Color.White
                CONNECTED = False
            End Try
        Else
            SerialPort1.Close()
            cboComPort.BackColor = Color.White
            cboBaud.BackColor = Color.White
            ' Clearing the flag stops the timer polls and makes every LED and flash handler do
            ' nothing.
            CONNECTED = False
            btnConnect.Text = "Connect"
        End If
    End Sub

#Region "LED CONTROL CODE"

    Private Sub lblO_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblO.Click
        If CONNECTED Then
            If O Then
                O = False
                lblO.BackColor = Color.DarkGray
                LEDSout = LEDSout And Not &H2  ' clear it
            Else
                O = True
                lblO.BackColor = Color.Orange
                LEDSout = LEDSout Or &H2 ' set it
            End If

            SendLEDs()
        End If
    End Sub

    ''' <summary>
    ''' Sends command "00" followed by the bitmask as two hex digits. With O and B on, &amp;HA is
    ''' written as "000A" plus a line feed.
    ''' </summary>
    Public Sub SendLEDs()
        Dim hexStr As String = Hex(LEDSout).ToUpper 'to the hex of the leds bitmask

        ' Lets put  0x0F into "0F"
        If (hexStr.Length < 2) Then
            hexStr = "0" & hexStr
        End If

        ' We converted LEDSout to hex, and put a 00 in front of it..
        lstTx.Items.Add("00" & hexStr)

        ' using a usart terminal with newline lets us see..
        lstTx.SelectedIndex = lstTx.Items.Count - 1

        ' Clear the output buffer
        SerialPort1.DiscardOutBuffer()

        ' Note: ReadLine requires a \n. We made the length of command 2. 00 = 00000000 = nothing.. click the green light to toggle.. get it?
        SerialPort1.Write("00" & hexStr & vbLf)
    End Sub

    Private Sub lblR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblR.Click
        If CONNECTED Then
            If R Then
                R = False
                lblR.BackColor = Color.DarkGray
                LEDSout = LEDSout And Not &H4  ' clear it
            Else
                R = True
                lblR.BackColor = Color.Red
                LEDSout = LEDSout Or &H4 ' set it
            End If

            SendLEDs()
        End If
    End Sub

    Private Sub lblB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblB.Click
        If CONNECTED Then
            If B Then
                B = False
                lblB.BackColor = Color.DarkGray
                LEDSout = LEDSout And Not &H8  ' clear it
            Else
                B = True
                lblB.BackColor = Color.Blue
                LEDSout = LEDSout Or &H8 ' set it
            End If

            SendLEDs()
        End If
    End Sub

    Private Sub lblG_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblG.Click
        If CONNECTED Then
            If G Then
                G = False
                lblG.BackColor = Color.DarkGray
                LEDSout = LEDSout And Not &H1  ' clear it
            Else
                G = True
                lblG.BackColor = Color.Green
                LEDSout = LEDSout Or &H1 ' set it
            End If

            SendLEDs()
        End If
    End Sub

    Private Sub lblReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblReset.Click
        If CONNECTED Then
            LEDSout = &H0 ' clear it
            SendLEDs()

            lblO.BackColor = Color.DarkGray
            lblR.BackColor = Color.DarkGray
            lblB.BackColor = Color.DarkGray
            lblG.BackColor = Color.DarkGray

            O = False
            R = False
            B = False
            G = False
        End If
    End Sub

    Private Sub lblReset_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblReset.DoubleClick
        If CONNECTED Then
            ' &HFF sets all eight bits, including the four upper bits that no light uses.
            LEDSout = &HFF ' set it
            SendLEDs()

            lblO.BackColor = Color.Orange
            lblR.BackColor = Color.Red
            lblB.BackColor = Color.Blue
            lblG.BackColor = Color.Green

            O = True
            R = True
            B = True
            G = True

        End If
    End Sub
#End Region

    Private Sub lblFlash_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblFlash.Click
        If CONNECTED Then
            ' The label text doubles as the flash state: "02" turns flashing on and "03" turns it
            ' off.
            If lblFlash.Text = "OFF" Then
                lstTx.Items.Add("02")

                ' using a usart terminal with newline lets us see..
                lstTx.SelectedIndex = lstTx.Items.Count - 1

                ' Clear the output buffer
                SerialPort1.DiscardOutBuffer()
                SerialPort1.Write("02" & vbLf)

                lblFlash.Text = "ON"
                lblFlash.BackColor = Color.LightGreen
            Else
                lstTx.Items.Add("03")

                ' using a usart terminal with newline lets us see..
                lstTx.SelectedIndex = lstTx.Items.Count - 1

                ' Clear the output buffer
                SerialPort1.DiscardOutBuffer()
                SerialPort1.Write("03" & vbLf)

                lblFlash.Text = "OFF"
                lblFlash.BackColor = Color.DarkGray
            End If
        End If
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        If CONNECTED Then
            ' Poll request. The board's "09" reply is parsed in DoUpdate.
            SerialPort1.Write("08" & vbLf)
        End If
    End Sub

    ''' <summary>
    ''' SerialPort raises this event on a worker thread, so the line is handed to the UI thread
    ''' through BeginInvoke, which does not wait for the UI thread: Close on the UI thread waits for
    ''' this handler. Each call takes its own line, so the next line does not overwrite it.
    ''' </summary>
    Private Sub SerialPort1_DataReceived(ByVal sender As System.Object, ByVal e As System.IO.Ports.SerialDataReceivedEventArgs) Handles SerialPort1.DataReceived
        Try
            ' ReadLine blocks until the default "\n" terminator arrives, which matches the vbLf
            ' every command ends with.
            Dim line As String = SerialPort1.ReadLine()
            Me.BeginInvoke(New MethodInvoker(Sub()
                                                 Try
                                                     readBuffer = line
                                                     DoUpdate(Me, EventArgs.Empty)
                                                 Catch ex As Exception
                                                     MsgBox("read " & ex.Message)
                                                 End Try
                                             End Sub))
        Catch ex As Exception
            MsgBox("read " & ex.Message)
        End Try
    End Sub

    Sub DoUpdate(ByVal sender As Object, ByVal e As System.EventArgs)
        lstRx.Items.Add(readBuffer)

        ' using a usart terminal with newline lets us see how big a buffer it is... still need \n it seems.. .though it shold delimit by '\r'
        ' most terminals dont seem too wanna send a return as a carriage return though..it sends the return as a newline \n .. like putty does
        lstRx.SelectedIndex = lstRx.Items.Count - 1

        ' A reply starting with "09" must hold at least 8 characters, or Substring throws. For
        ' "090102A4", the button field is "01" and the analog field is "02A4", which is 676.
        If readBuffer.StartsWith("09") Then
            Dim button As String = readBuffer.Substring(2, 2)
            Dim analog As String = readBuffer.Substring(4, 4)

            If button = "01" Then
                lblButton.BackColor = Color.DarkBlue
            Else
                lblButton.BackColor = Color.LightBlue
            End If

            ' Four hex digits give 0 to 65535, which is the scroll bar's Maximum set in the
            ' designer.
            hscAnalog.Value = CInt("&h" & analog)
        End If
    End Sub

    Private Sub btnFlash_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFlash.Click
        If CONNECTED Then
            ' Only a whole number from 0 to 255 is sent. It gives one or two hex digits, and the
            ' padding below makes them two.
            Dim delay As Integer
            If Not Integer.TryParse(txtFlash.Text, delay) OrElse delay < 0 OrElse delay > 255 Then Exit Sub
            Dim hexStr As String = Hex(delay).ToUpper

            ' Lets put  0x0F into "0F"
            If (hexStr.Length < 2) Then
                hexStr = "0" & hexStr
            End If

            lstTx.Items.Add("01" & hexStr)

            ' using a usart terminal with newline lets us see..
            lstTx.SelectedIndex = lstTx.Items.Count - 1

            ' Clear the output buffer
            SerialPort1.DiscardOutBuffer()

            SerialPort1.Write("01" & hexStr & vbLf)
        End If
    End Sub
End Class
