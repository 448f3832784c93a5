' Drives Form1 as the program builds it, connected to one end of the test's own socat pty pair;
' the test plays the board on the other end.
Public Class Form1Tests
    Implements IDisposable

    ''' <summary>
    ''' Each test gets its own random temporary folder, so the two socat links created in it cannot
    ''' clash with another run; Dispose deletes the folder and everything in it.
    ''' </summary>
    ReadOnly folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    ''' <summary>
    ''' Kept so that Dispose can kill socat, which ends the pty pair.
    ''' </summary>
    ReadOnly socat As Process
    ReadOnly board As SerialPort
    ReadOnly form As New Form1

    Sub New()
        Directory.CreateDirectory(folder)
        ' socat joins two ptys: the form opens the "program" link and the test opens the "board"
        ' link. With raw and echo=0, bytes pass through unchanged and nothing written comes back
        ' to its writer.
        socat = Process.Start("socat", "pty,raw,echo=0,link=" & folder & "/program pty,raw,echo=0,link=" & folder & "/board")
        ' socat creates the links only after it has started, so this waits up to three seconds for
        ' both links to exist before opening one.
        Pump(Function() File.Exists(folder & "/program") AndAlso File.Exists(folder & "/board"))
        ' The 3000 ms timeout makes ReadLine, and so Received, throw instead of hanging when the
        ' form sends nothing.
        board = New SerialPort(folder & "/board") With {.ReadTimeout = 3000}
        board.Open()
        ' The form is shown so that its timers run and PerformClick raises Click, which a button
        ' that is not visible ignores.
        form.Show()
    End Sub

    Sub Dispose() Implements IDisposable.Dispose
        ' Both ends of the pair are closed before socat is killed. The folder holding socat's
        ' links is deleted only after WaitForExit.
        form.SerialPort1.Close()
        form.Dispose()
        board.Close()
        socat.Kill()
        socat.WaitForExit()
        Directory.Delete(folder, True)
    End Sub

    Sub Connect()
        ' The link path is typed into the box as text because it need not be one of the listed
        ' ports.
        form.cboComPort.Text = folder & "/program"
        form.btnConnect.PerformClick()
    End Sub

    ''' <summary>The next line that the board got, passing over status requests.</summary>
    Function Received() As String
        ' Status requests ("08") from the form's polling timer can come between commands at any
        ' time, so they are skipped. What is left is the command that a click caused.
        Dim line As String = board.ReadLine()
        Do While line = "08"
            line = board.ReadLine()
        Loop
        Return line
    End Function

    Shared Sub Click(ByVal target As Control, Optional ByVal handler As String = "OnClick")
        ' A Label has no PerformClick, so the protected OnClick, or OnDoubleClick when its name is
        ' passed, is called by reflection to raise the event.
        GetType(Control).GetMethod(handler, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, {EventArgs.Empty})
    End Sub

    Shared Sub Pump(ByVal done As Func(Of Boolean))
        ' A timeout is not reported here; the asserts that follow fail instead. Pump(Function()
        ' False) therefore always waits the full three seconds.
        Dim deadline As Date = Now.AddSeconds(3)
        Do Until done() OrElse Now > deadline
            ' DoEvents runs queued form messages, so timers tick and work that other threads hand
            ' to the UI thread gets done while the test waits.
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
    End Sub

    <Fact>
    Sub StartListsBaudRatesAndPortsAndPollsEvery300ms()
        Assert.Equal({"9600", "19200", "38400", "57600", "115200"}, form.cboBaud.Items.Cast(Of Object).Select(Function(i) i.ToString()))
        Assert.Equal("9600", form.cboBaud.Text)
        Dim ports As String() = SerialPort.GetPortNames()
        ' Both lists are sorted first, so only their contents are compared and not their order.
        Assert.Equal(ports.OrderBy(Function(p) p), form.cboComPort.Items.Cast(Of String).OrderBy(Function(p) p))
        Assert.Equal(If(ports.Length > 0, 0, -1), form.cboComPort.SelectedIndex)
        Assert.Equal(300, form.Timer1.Interval)
        Assert.True(form.Timer1.Enabled)
    End Sub

    <Fact>
    Sub ConnectOpensThePortAndDisconnectClosesIt()
        ' Index 4 is "115200" in the list checked by the first test.
        form.cboBaud.SelectedIndex = 4
        Connect()
        Assert.True(form.SerialPort1.IsOpen)
        Assert.Equal(folder & "/program", form.SerialPort1.PortName)
        Assert.Equal(115200, form.SerialPort1.BaudRate)
        Assert.Equal(Color.LightGreen, form.cboComPort.BackColor)
        Assert.Equal(Color.LightGreen, form.cboBaud.BackColor)
        Assert.Equal("Disconnect", form.btnConnect.Text)

        form.btnConnect.PerformClick()
        Assert.False(form.SerialPort1.IsOpen)
        Assert.Equal(Color.White, form.cboComPort.BackColor)
        Assert.Equal(Color.White, form.cboBaud.BackColor)
        Assert.Equal("Connect", form.btnConnect.Text)
    End Sub

    <Fact>
    Sub ConnectWithNoPortNameShowsTheMessageAndStaysDisconnected()
        Dim dialogs As Integer = 0
        ' The message shown by btnConnect blocks PerformClick until it is closed. This timer ticks
        ' inside that message's loop and closes every open form other than the test's own,
        ' counting each one.
        Dim closer As New Timer With {.Interval = 100}
        AddHandler closer.Tick, Sub()
                                    For Each open As Form In Application.OpenForms.Cast(Of Form).ToArray()
                                        If open IsNot form Then
                                            dialogs += 1
                                            open.Close()
                                        End If
                                    Next
                                End Sub
        closer.Start()
        form.cboComPort.Text = ""
        form.btnConnect.PerformClick()
        ' Disposed only after PerformClick returns, so no later tick can change the count.
        closer.Dispose()

        Assert.Equal(1, dialogs)
        Assert.False(form.SerialPort1.IsOpen)
        Assert.Equal("Connect", form.btnConnect.Text)
        Assert.Equal(Color.White, form.cboComPort.BackColor)
    End Sub

    <Fact>
    Sub EachLedTogglesItsBitInTheMask()
        Connect()
        ' Each click sends "00" and the mask in two hex digits, with G=1, O=2, R=4 and B=8, so the
        ' masks build up as 01, 03, 07 and 0F.
        Click(form.lblG)
        Assert.Equal("0001", Received())
        Click(form.lblO)
        Assert.Equal("0003", Received())
        Click(form.lblR)
        Assert.Equal("0007", Received())
        Click(form.lblB)
        Assert.Equal("000F", Received())
        Assert.Equal({Color.Green, Color.Orange, Color.Red, Color.Blue}, {form.lblG.BackColor, form.lblO.BackColor, form.lblR.BackColor, form.lblB.BackColor})

        Click(form.lblG)
        ' G off from 0F gives 0E; R off after that gives 0A (B 8 + O 2).
        Assert.Equal("000E", Received())
        Click(form.lblR)
        Assert.Equal("000A", Received())
        Assert.Equal("000A", CStr(form.lstTx.Items(form.lstTx.Items.Count - 1)))
        Assert.Equal(Color.DarkGray, form.lblG.BackColor)
        Assert.Equal(Color.DarkGray, form.lblR.BackColor)
    End Sub

    <Fact>
    Sub ResetClearsAllLedsAndDoubleClickLightsThem()
        Connect()
        ' A double-click sends 00FF, which sets all eight bits and not only the four LED bits.
        Click(form.lblReset, "OnDoubleClick")
        Assert.Equal("00FF", Received())
        Assert.Equal({Color.Green, Color.Orange, Color.Red, Color.Blue}, {form.lblG.BackColor, form.lblO.BackColor, form.lblR.BackColor, form.lblB.BackColor})

        Click(form.lblReset)
        Assert.Equal("0000", Received())
        Assert.All({form.lblG, form.lblO, form.lblR, form.lblB}, Sub(led) Assert.Equal(Color.DarkGray, led.BackColor))
        Click(form.lblO)
        ' O alone gives 0002, which shows that the reset also cleared the mask kept by the form.
        Assert.Equal("0002", Received())
    End Sub

    <Fact>
    Sub FlashTurnsOnAndOffAndChangeDelaySendsTheDelay()
        Connect()
        Click(form.lblFlash)
        Assert.Equal("02", Received())
        Assert.Equal("ON", form.lblFlash.Text)
        Assert.Equal(Color.LightGreen, form.lblFlash.BackColor)
        Click(form.lblFlash)
        Assert.Equal("03", Received())
        Assert.Equal("OFF", form.lblFlash.Text)
        Assert.Equal(Color.DarkGray, form.lblFlash.BackColor)

        form.btnFlash.PerformClick()
        ' The delay box starts at 100, sent as "01" plus 64 hex.
        Assert.Equal("0164", Received())
        ' None of these values may be sent: empty, not a number, negative, and 256, which does not
        ' fit in two hex digits. If any of them were sent, Received would return it instead of
        ' 010A (10).
        For Each notADelay As String In {"", "abc", "-1", "256"}
            form.txtFlash.Text = notADelay
            form.btnFlash.PerformClick()
        Next
        form.txtFlash.Text = "10"
        form.btnFlash.PerformClick()
        Assert.Equal("010A", Received())
    End Sub

    <Fact>
    Sub NothingIsSentOrChangedWhileDisconnected()
        For Each label As Label In {form.lblG, form.lblO, form.lblR, form.lblB, form.lblReset, form.lblFlash}
            Click(label)
        Next
        Click(form.lblReset, "OnDoubleClick")
        form.btnFlash.PerformClick()
        Connect()
        form.btnConnect.PerformClick()
        ' The full three-second wait covers several 300 ms polls while the port is closed. An
        ' empty board buffer then shows that neither the clicks, the connect and disconnect, nor
        ' the timer sent anything.
        Pump(Function() False)

        Assert.Equal(0, board.BytesToRead)
        Assert.Empty(form.lstTx.Items)
        Assert.All({form.lblG, form.lblO, form.lblR, form.lblB, form.lblFlash}, Sub(led) Assert.Equal(Color.DarkGray, led.BackColor))
    End Sub

    <Fact>
    Sub StatusReplySetsTheButtonAndTheAnalogBar()
        Connect()
        ' The first line after connecting is a status poll.
        Pump(Function() board.BytesToRead > 0)
        Assert.Equal("08", board.ReadLine())
        ' The reply is "09", then the button in two hex digits, then the analog value in four: 01
        ' means pressed (DarkBlue), and 02A4 is 676.
        board.Write("090102A4" & vbLf)
        Pump(Function() form.lstRx.Items.Count = 1)
        Assert.Equal("090102A4", CStr(form.lstRx.Items(0)))
        Assert.Equal(Color.DarkBlue, form.lblButton.BackColor)
        Assert.Equal(676, form.hscAnalog.Value)

        ' 00 gives LightBlue, and 0010 is 16.
        board.Write("09000010" & vbLf)
        Pump(Function() form.lstRx.Items.Count = 2)
        Assert.Equal(Color.LightBlue, form.lblButton.BackColor)
        Assert.Equal(16, form.hscAnalog.Value)
        ' A line that is not a status reply is still logged, but it leaves the bar at 16.
        board.Write("OK" & vbLf)
        Pump(Function() form.lstRx.Items.Count = 3)
        Assert.Equal("OK", CStr(form.lstRx.Items(2)))
        Assert.Equal(16, form.hscAnalog.Value)

        ' On Windows, SerialPort raises DataReceived on its own thread, and Disconnect's Close holds
        ' the UI thread until the handler returns: the handler must not wait for the UI thread.
        board.Write("09010001" & vbLf & "09000002" & vbLf)
        Dim dataReceived As MethodInfo = GetType(Form1).GetMethod("SerialPort1_DataReceived", BindingFlags.NonPublic Or BindingFlags.Instance)
        Dim receiver As New Threading.Thread(Sub()
                                                 dataReceived.Invoke(form, {form.SerialPort1, Nothing})
                                                 dataReceived.Invoke(form, {form.SerialPort1, Nothing})
                                             End Sub) With {.IsBackground = True}
        receiver.Start()
        ' The test thread is blocked in Join and runs no messages, so a handler that waited on the
        ' UI thread would never return within 3000 ms.
        Assert.True(receiver.Join(3000))
        Pump(Function() form.lstRx.Items.Count = 5)
        Assert.Equal({"09010001", "09000002"}, {CStr(form.lstRx.Items(3)), CStr(form.lstRx.Items(4))})
        ' 2 comes from the second line, so both lines were applied and in order.
        Assert.Equal(2, form.hscAnalog.Value)
    End Sub
End Class
