' Stand-in for SerialPort.DataReceived, which Mono never raises. Compiled in only off Windows: while
' SerialPort1 is open and bytes wait, this timer calls the form's own SerialPort1_DataReceived.
Partial Class Form1
    Private WithEvents DataReceivedTimer As New Timer With {.Interval = 50, .Enabled = True}

    Private Sub DataReceivedTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataReceivedTimer.Tick
        If SerialPort1.IsOpen AndAlso SerialPort1.BytesToRead > 0 Then
            SerialPort1_DataReceived(SerialPort1, Nothing)
        End If
    End Sub
End Class
