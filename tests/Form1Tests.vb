Imports System.Net
Imports System.Net.Sockets
Imports System.Windows.Forms
Imports Xunit

' Drives Form1 as a user does. The form's timers tick only while the test pumps its messages.
Public Class Form1Tests

    ''' <summary>
    ''' Binding to port 0 lets the system choose an unused loopback port. The listener is stopped at
    ''' once so that Form1 can bind that number itself.
    ''' </summary>
    Private Shared Function FreePort() As Integer
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        Dim port = CType(listener.LocalEndpoint, IPEndPoint).Port
        listener.Stop()
        Return port
    End Function

    ''' <summary>
    ''' Runs the form's message loop on this thread so its timers and socket handling get a turn,
    ''' testing done every 10 ms until it holds or the deadline passes. The last call to done
    ''' decides the result, so a condition met right at the deadline still counts.
    ''' </summary>
    Private Shared Function Pump(done As Func(Of Boolean), Optional seconds As Integer = 10) As Boolean
        Dim deadline = Date.Now.AddSeconds(seconds)
        While Not done() AndAlso Date.Now < deadline
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
        Return done()
    End Function

    Private Shared Function Started(planes As String) As Form1
        Dim path = IO.Path.GetTempFileName()
        IO.File.WriteAllText(path, planes)
        Environment.SetEnvironmentVariable("PLANEPLOTTER_PLANES", path)
        Dim form As New Form1()
        form.Show()
        form.TextBox1.Text = FreePort().ToString()
        form.NumericUpDown1.Value = 1
        form.Button1.PerformClick()
        Return form
    End Function

    ''' <summary>
    ''' Uses whatever port Started typed into TextBox1.
    ''' </summary>
    Private Shared Function Connect(form As Form1) As TcpClient
        Dim client As New TcpClient()
        client.Connect(IPAddress.Loopback, CInt(form.TextBox1.Text))
        Return client
    End Function

    ' Reads what has arrived on the client's stream into lines while the form runs.
    Private Shared Function Received(client As TcpClient, lines As Text.StringBuilder, expected As String) As Boolean
        ' Available is checked before each Read, so a call never blocks and Pump keeps the form
        ' running between calls. Because lines keeps everything read so far, expected may span
        ' several reads.
        Dim buffer(4095) As Byte
        While client.Available > 0
            lines.Append(Text.Encoding.ASCII.GetString(buffer, 0, client.GetStream().Read(buffer, 0, buffer.Length)))
        End While
        Return lines.ToString().Contains(expected)
    End Function

    Private Const Planes = "4CA87E,RYR4TK,53.4213,-6.2701,36000,272.5,451,2145,-64,2026-12-15 10:21:07,1" & vbLf &
        "400F2B,BAW117,51.47,-0.4543,2400,90,160.5,7421,-768,2026-12-15 10:21:09,9" & vbLf &
        "3C6DD1,DLH9AB,,,39000,85,470,1000,0,2026-12-15 10:21:03,1" & vbLf &
        "A1B2C3,,0,,0,,0.0,0000,0,2026-12-15 10:20:58," & vbLf

    ''' <summary>
    ''' Full, Mlat and Empty are the lines the client should get for the first, second and fourth
    ''' aircraft. Each ends in CR LF, and the second aircraft's source field is 9 where the first's
    ''' is 1.
    ''' </summary>
    Private Const Full = "MSG,3,,,4CA87E,,2026/12/15,10:21:07.000,2026/12/15,10:21:07.000,RYR4TK  ,36000,451.0,272.5, 53.42130,  -6.27010,-64,2145,,,,0" & vbCrLf
    Private Const Mlat = "MSG,3,,,400F2B,,2026/12/15,10:21:09.000,2026/12/15,10:21:09.000,BAW117  , 2400,160.5, 90.0, 51.47000,  -0.45430,-768,87421,,,,0" & vbCrLf
    Private Const Empty = "MSG,3,,,A1B2C3,,2026/12/15,10:20:58.000,2026/12/15,10:20:58.000,,,,,,,,,,,,0" & vbCrLf

    ''' <summary>
    ''' Started has already pressed Start, so the port box and button must be locked while the form
    ''' waits.
    ''' </summary>
    <Fact>
    Public Sub StartListensOnTheTypedPort()
        Using form = Started(Planes)
            Assert.Equal("WAITING FOR CONNECTION", form.Label1.Text)
            Assert.False(form.Button1.Enabled)
            Assert.False(form.TextBox1.Enabled)
            Using client = Connect(form)
                Assert.True(client.Connected)
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Two failures are tried: text that is not a number, then a port already held by another
    ''' listener, which is released only after the click. Both times the user must be able to
    ''' correct the port and start again.
    ''' </summary>
    <Fact>
    Public Sub BadPortShowsProblemAndLeavesStartUsable()
        Using form As New Form1()
            form.Show()
            form.TextBox1.Text = "port"
            form.Button1.PerformClick()
            Assert.StartsWith("PROBLEM WITH PORT", form.Label1.Text)
            Assert.True(form.Button1.Enabled)

            Dim taken As New TcpListener(IPAddress.Loopback, 0)
            taken.Start()
            Dim port = CType(taken.LocalEndpoint, IPEndPoint).Port
            form.TextBox1.Text = port.ToString()
            form.Button1.PerformClick()
            taken.Stop()
            Assert.Equal("PROBLEM WITH PORT " & port, form.Label1.Text)
            Assert.True(form.Button1.Enabled)
            Assert.True(form.TextBox1.Enabled)
        End Using
    End Sub

    ''' <summary>
    ''' Only the label is checked, so the form is never shown.
    ''' </summary>
    <Fact>
    Public Sub RefreshLabelIsSingularAtOneSecond()
        Using form As New Form1()
            form.NumericUpDown1.Value = 1
            Assert.Equal("second", form.Label5.Text)
            form.NumericUpDown1.Value = 2
            Assert.Equal("seconds", form.Label5.Text)
        End Using
    End Sub

    <Fact>
    Public Sub ConnectedClientReceivesEachAircraftAsMsg3()
        Using form = Started(Planes)
            form.TextBox2.Text = "8"
            Using client = Connect(form)
                Dim lines As New Text.StringBuilder()
                Assert.True(Pump(Function() form.Label1.Text.StartsWith("CONNECTED")))
                Assert.Equal("CONNECTED ON PORT " & form.TextBox1.Text, form.Label1.Text)
                ' The count is 4, covering the two rows that are not sent as well as the two that
                ' are.
                Assert.Equal("4", form.acno.Text)
                ' Two passes, the second from the first aircraft on.
                Assert.True(Pump(Function() Received(client, lines, Full & Mlat) AndAlso lines.ToString().IndexOf(Full, lines.Length - Full.Length - 1) > 0))
                Assert.DoesNotContain("3C6DD1", lines.ToString())
                Assert.DoesNotContain("A1B2C3", lines.ToString())

                ' With CheckBox1 checked, the aircraft lacking a position must be sent as well,
                ' down to the line with every optional field blank.
                form.CheckBox1.Checked = True
                Assert.True(Pump(Function() Received(client, lines, Empty)))
                Assert.Contains("3C6DD1", lines.ToString())
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Nothing is shown before a client connects. Afterwards the second aircraft, sent later in a
    ''' pass, must appear above the first.
    ''' </summary>
    <Fact>
    Public Sub DisplayMessagesShowsSentLinesNewestFirst()
        Using form = Started(Planes)
            form.CheckBox2.Checked = True
            Assert.Equal("", form.RichTextBox1.Text)
            Using client = Connect(form)
                Assert.True(Pump(Function() form.RichTextBox1.Text.Contains("400F2B")))
                Dim shown = form.RichTextBox1.Text
                Assert.True(shown.IndexOf("400F2B") < shown.IndexOf("4CA87E"))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub NoPlanePlotterShowsProblem()
        ' No data file, then a file with no aircraft.
        For Each noFile In {True, False}
            ' Started("") leaves an empty data file. In the first pass the variable is also
            ' pointed at a missing path, so reading the file throws; in both cases a connected
            ' client must bring up the PlanePlotter problem.
            Using form = Started("")
                If noFile Then Environment.SetEnvironmentVariable("PLANEPLOTTER_PLANES", "/nonexistent/planes.csv")
                Using client = Connect(form)
                    Assert.True(Pump(Function() form.Label1.Text = "PROBLEM WITH PLANEPLOTTER"))
                End Using
            End Using
        Next
    End Sub

    ''' <summary>
    ''' Leaving the inner Using closes the client after its first message. The form must then reset
    ''' its counters, unlock the port box and Start, and listen again when Start is pressed.
    ''' </summary>
    <Fact>
    Public Sub DroppedClientResetsAndStartListensAnew()
        Using form = Started(Planes)
            Using client = Connect(form)
                Dim lines As New Text.StringBuilder()
                Assert.True(Pump(Function() Received(client, lines, "MSG,3")))
            End Using
            Assert.True(Pump(Function() form.Label1.Text = "ERROR : PLEASE CORRECT AND START AGAIN"))
            Assert.Equal("0", form.acno.Text)
            Assert.Equal("0", form.msg3.Text)
            Assert.True(form.Button1.Enabled)
            Assert.True(form.TextBox1.Enabled)

            ' TextBox1 still holds the same port, so this also shows the port can be bound again
            ' after the drop.
            form.Button1.PerformClick()
            Assert.Equal("WAITING FOR CONNECTION", form.Label1.Text)
            Using client = Connect(form)
                Assert.True(Pump(Function() form.Label1.Text.StartsWith("CONNECTED")))
            End Using
        End Using
    End Sub

End Class
