' Reads aircraft records from a running COM document object, turns them into comma-separated text
' lines, and streams them to one TCP client on the loopback address. Button1_Click opens the
' listener on the port typed in TextBox1. Timer1 then polls until a client is pending, accepts it
' and calls startup, which starts Timer2. Each Timer2 tick sends one aircraft, chosen by the
' shared index msg3n, and then advances that index. Each handler routes runtime errors through On
' Error to its label L0.
Imports System
Imports System.Net.Sockets
Imports System.Text

Public Class Form1

    Dim ppdata = ""
    Dim utcDateD, utcDateS

    ''' <summary>
    ''' Per-aircraft fields built during one Timer2 tick; each ends with a comma so they concatenate
    ''' straight into the output line.
    ''' </summary>
    Dim DateD = ""
    ''' <summary>
    ''' Zero-based index of the next aircraft to send, shared across ticks.
    ''' </summary>
    Dim msg3n = 0
    Dim acnon = 0
    Dim ModeSHex = ""
    Dim Callsign = ""
    Dim Altitude = ""
    Dim Groundspeed = ""
    Dim Groundtrack = ""
    Dim Lat = ""
    Dim Lon = ""
    Dim VertRate = ""
    Dim Squawk = ""
    Dim tcpplaneserver As TcpListener
    Dim localAddr As System.Net.IPAddress = System.Net.IPAddress.Parse("127.0.0.1")
    Dim localPort = 30003
    Dim tcpplaneclient As New TcpClient()

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' er stays 1 unless every step runs, so reaching L0 with 1 means a failure.
        Dim er = 1

        On Error GoTo L0

        ' Non-numeric port text raises an error, leaving the button enabled and showing the port
        ' problem.
        localPort = TextBox1.Text

        tcpplaneserver = New TcpListener(localAddr, localPort)
        tcpplaneserver.Start()
        Button1.Enabled = False
        TextBox1.Enabled = False
        Label1.ForeColor = Color.Black
        Label1.Text = "WAITING FOR CONNECTION"
        Timer1.Interval = 100
        Timer1.Start()

        er = 0
L0:
        If er = 1 Then
            Label1.ForeColor = Color.DarkRed
            Label1.Text = "PROBLEM WITH PORT " & localPort
        End If

    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick

        Dim er = 1

        On Error GoTo L0

        ' Checking Pending first keeps AcceptTcpClient from blocking the UI thread.
        If tcpplaneserver.Pending Then
            tcpplaneclient = tcpplaneserver.AcceptTcpClient()
            Label1.ForeColor = Color.DarkGreen
            Label1.Text = "CONNECTED ON PORT " & localPort
            ' Stopping the poll means only this one client is accepted.
            Timer1.Stop()
            startup()
        End If


        er = 0
L0:
        If er = 1 Then
            Label1.ForeColor = Color.DarkRed
            Label1.Text = "PROBLEM WITH PORT " & localPort
        End If

    End Sub

    Private Sub startup()
        Dim er = 1

        On Error GoTo L0

        Dim objPP
        objPP = GetObject(, "PlanePlotter.Document")
        acno.Text = objPP.getallplanecount

        ' A zero or negative period falls back to 5 seconds.
        If NumericUpDown1.Text <= 0 Then NumericUpDown1.Text = 5

        Timer2.Interval = Math.Max(1, NumericUpDown1.Text * 1000 / acno.Text)

        msg3.Text = "0"
        Timer2.Start()

        er = 0
L0:
        If er = 1 Then
            Label1.ForeColor = Color.DarkRed
            Label1.Text = "PROBLEM WITH PLANEPLOTTER"
        End If
    End Sub

    Private Sub Timer2_Tick(sender As Object, e As EventArgs) Handles Timer2.Tick
        Dim er = 1

        On Error GoTo L0

        Dim objPP, SendString
        Dim msgBytes As Byte()
        objPP = GetObject(, "PlanePlotter.Document")
        acnon = objPP.getallplanecount


        ' Exit Sub leaves before L0, so an empty list shows no error and keeps the index and
        ' interval.
        If acnon <= 0 Then
            acno.Text = "0"
            Exit Sub
        End If

        msg3.Text = msg3n.ToString
        acno.Text = acnon.ToString

        ' Wraps once the index passes the last aircraft: with 20 aircraft, index 20 resets to 0,
        ' as does any index left too high after the count shrinks.
        If msg3n > (acnon - 1) Then

            msg3n = 0
            msg3.Text = "0"

            If CheckBox2.Checked Then
                RichTextBox1.Text = ""
            End If

        End If

        If NumericUpDown1.Text <= 0 Then NumericUpDown1.Text = 5

        ' Spreads one pass over the whole list across the refresh period, one aircraft per tick: 5
        ' seconds with 20 aircraft gives 250 ms, and never less than 1 ms.
        Timer2.Interval = Math.Max(1, NumericUpDown1.Text * 1000 / acnon)

        ' The displayed index is passed to fetch that aircraft's fixed-width record; later fields
        ' are cut from it by character position.
        ppdata = objPP.getallplanedata(msg3.Text, 19)

        ModeSHex = Mid(ppdata, 1, 6) & ",,"

        DateD = objPP.GetPlaneDataByName(Mid(ppdata, 1, 6), 8)
        ' Picks characters 1-4, 6-7 and 9-10 as year/month/day and 12-19 as the time, appending
        ' ".000" milliseconds.
        utcDateD = Mid(DateD, 1, 4) & "/" & Mid(DateD, 6, 2) & "/" & Mid(DateD, 9, 2) & "," & Mid(DateD, 12, 8) & ".000,"

        utcDateS = utcDateD

        Callsign = Mid(ppdata, 17, 8) & ","
        ' Blank or zero readings become empty fields rather than values.
        If Callsign = "        ," Then Callsign = ","

        Altitude = Mid(ppdata, 47, 5) & ","
        If Altitude = "    0," Then Altitude = ","

        Groundspeed = Mid(ppdata, 61, 5) & ","
        If Groundspeed = "  0.0," Then Groundspeed = ","

        Groundtrack = Mid(ppdata, 54, 5) & ","
        If Groundtrack = "  0.0," Then Groundtrack = ","

        Lat = Mid(ppdata, 26, 9) & ","
        If Lat = "  0.00000," Then Lat = ","

        ' With CheckBox1 unchecked, aircraft lacking latitude or longitude are not sent.
        If Not (Not CheckBox1.Checked And Lat = ",") Then

            Lon = Mid(ppdata, 36, 10) & ","
            If Lon = "   0.00000," Then Lon = ","

            If Not (Not CheckBox1.Checked And Lon = ",") Then

                VertRate = objPP.GetPlaneDataByName(Mid(ppdata, 1, 6), 21) & ","
                If VertRate = "0," Then VertRate = ","

                Squawk = Mid(ppdata, 85, 4) & ","
                If Squawk = "0000," Then Squawk = ","

                ' When character 103 is "9", any TextBox2 text is prefixed to the squawk field.
                If Mid(ppdata, 103, 1) = "9" And TextBox2.Text <> "" Then
                    Squawk = TextBox2.Text & Squawk
                End If

                SendString = "MSG,3,,," & ModeSHex & utcDateD & utcDateS & Callsign & Altitude & Groundspeed & Groundtrack & Lat & Lon & VertRate & Squawk & ",,,0" & vbNewLine

                msgBytes = Encoding.ASCII.GetBytes(SendString)

                tcpplaneclient.GetStream.Write(msgBytes, 0, msgBytes.Length)

                If CheckBox2.Checked Then
                    ' Newest line is placed at the top of the log.
                    RichTextBox1.Text = SendString & RichTextBox1.Text
                End If

            End If

        End If

        ' Advances even when the aircraft was skipped, so the pass still moves on.
        msg3n = msg3n + 1

        er = 0
L0:
        ' Any failure, including a write to a dropped client, stops the timer, closes the client
        ' and the listener and reopens the port setup.
        If er = 1 Then
            Label1.ForeColor = Color.DarkRed
            Label1.Text = "ERROR : PLEASE CORRECT AND START AGAIN"
            Timer2.Stop()
            tcpplaneclient.Close()
            tcpplaneserver.Stop()
            Button1.Enabled = True
            TextBox1.Enabled = True
            RichTextBox1.Text = ""
            acno.Text = "0"
            msg3.Text = "0"
        End If

    End Sub

    Private Sub NumericUpDown1_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDown1.ValueChanged

        ' Keeps the unit label singular or plural to match the period.
        If NumericUpDown1.Value = 1 Then
            Label5.Text = "second"
        Else
            Label5.Text = "seconds"
        End If


    End Sub

    Private Sub CheckBox2_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox2.CheckedChanged

        ' Enabling the log starts it empty.
        If CheckBox2.Checked = True Then
            RichTextBox1.Text = ""
        End If

    End Sub

End Class
