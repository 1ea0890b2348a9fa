' Each test runs for both programs, 001 (domoexample) and 002 (WindowsApplication1), whose forms
' share their control names. The test's own listener stands in for the controller server.
Public Class ProgramTests
    Implements IDisposable

    Private settings As ApplicationSettingsBase
    Private listener As New TcpListener(IPAddress.Loopback, 0)
    Private server As TcpClient
    Private ReadOnly received As New StringBuilder
    Private main As Form

    ' Opens the main window from My.Forms, as the program does, with My.Settings pointed at the
    ' listener; with listening False the port stays closed until listener.Start().
    Private Sub Open(program As String, Optional listening As Boolean = True)
        settings = SettingsOf(program)
        listener.Start()
        Dim port As Integer = CType(listener.LocalEndpoint, IPEndPoint).Port
        settings("IP_srv_address") = "127.0.0.1"
        settings("TCP_Port") = CDec(port)
        If Not listening Then
            listener.Stop()
            listener = New TcpListener(IPAddress.Loopback, port)
        End If
        main = MainOf(program)
        main.Show()
    End Sub

    Private Shared Function SettingsOf(program As String) As ApplicationSettingsBase
        If program = "001" Then Return Global.domoexample.My.MySettings.Default
        Return Global.WindowsApplication1.My.MySettings.Default
    End Function

    Private Shared Function MainOf(program As String) As Form
        If program = "001" Then Return Global.domoexample.My.MyProject.Forms.mainForm
        Return Global.WindowsApplication1.My.MyProject.Forms.mainForm
    End Function

    Private Shared Function ImpOf(program As String) As Form
        If program = "001" Then Return Global.domoexample.My.MyProject.Forms.impForm
        Return Global.WindowsApplication1.My.MyProject.Forms.impForm
    End Function

    Private Function C(name As String, Optional form As Form = Nothing) As Object
        Return If(form, main).Controls.Find(name, True)(0)
    End Function

    Private Function Timer(name As String) As Timer
        Return main.GetType().GetProperty(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(main)
    End Function

    Private Sub Connect()
        C("btnConnect").PerformClick()
        server = listener.AcceptTcpClient()
    End Sub

    Private Sub Send(message As String)
        Dim bytes() As Byte = Encoding.UTF8.GetBytes(message)
        server.GetStream().Write(bytes, 0, bytes.Length)
    End Sub

    Private Sub Collect()
        If server IsNot Nothing AndAlso server.Available > 0 Then
            Dim bytes(server.Available - 1) As Byte
            server.GetStream().Read(bytes, 0, bytes.Length)
            received.Append(Encoding.UTF8.GetString(bytes))
        End If
    End Sub

    ' Pumps the window's messages and collects what the server receives until done holds or time
    ' runs out.
    Private Function Until(done As Func(Of Boolean), Optional ms As Integer = 5000) As Boolean
        Dim watch As Stopwatch = Stopwatch.StartNew()
        Do
            Application.DoEvents()
            Collect()
            If done() Then Return True
            Threading.Thread.Sleep(10)
        Loop While watch.ElapsedMilliseconds < ms
        Return False
    End Function

    Private Sub Pump(ms As Integer)
        Until(Function() False, ms)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each form As Form In Application.OpenForms.Cast(Of Form).ToArray()
            form.Dispose()
        Next
        Application.DoEvents()
        If server IsNot Nothing Then server.Close()
        listener.Stop()
        If settings IsNot Nothing Then settings.Reload()
    End Sub

    <Theory, InlineData("001"), InlineData("002")>
    Public Sub MainWindowStartsDisconnectedInNormalMode(program As String)
        Open(program)
        Assert.Equal("Server disconnesso.", C("txtStatus").Text)
        Assert.True(C("btnConnect").Enabled)
        Assert.False(C("btnDisconnect").Enabled)
        Assert.Equal("Normale", C("lblModeState").Text)
    End Sub

    <Theory, InlineData("001"), InlineData("002")>
    Public Sub ConnectAndDisconnect(program As String)
        Open(program, listening:=False)
        C("btnConnect").PerformClick()
        Assert.Equal("Errore connessione al controller!", C("txtStatus").Text)
        Assert.True(C("btnConnect").Enabled)

        listener.Start()
        Connect()
        Assert.Equal("Server connesso.", C("txtStatus").Text)
        Assert.True(C("btnDisconnect").Enabled)
        Assert.False(C("btnConnect").Enabled Or C("btnImp").Enabled)

        C("lblTemp1").Text = "1" : C("lblTemp2").Text = "2" : C("lblSensorState").Text = "1"
        C("btnDisconnect").PerformClick()
        Assert.Equal("Server disconnesso.", C("txtStatus").Text)
        Assert.Equal({"NO DATA", "NO DATA", "-"}, {C("lblTemp1").Text, C("lblTemp2").Text, C("lblSensorState").Text})
        Assert.True(C("btnConnect").Enabled And C("btnImp").Enabled)
    End Sub

    ' "|" marks each tick of tmrProcedure, so a tick that sends nothing shows as "||".
    <Theory>
    <InlineData("001", "TEMPALL|INDR_2|INDR_2|INDR_2|INDR_2|TEMPRC_3|TEMPRC_4|TEMPALL|")>
    <InlineData("002", "TEMPALL|INDR_2|||TEMPRC_3|TEMPRC_4||TEMPALL|")>
    Public Sub PollsInItsCycle(program As String, cycle As String)
        Open(program)
        Connect()
        Dim procedure As Timer = Timer("tmrProcedure")
        procedure.Interval = 50
        AddHandler procedure.Tick, Sub()
                                       Threading.Thread.Sleep(20)
                                       Collect()
                                       received.Append("|")
                                   End Sub
        Until(Function() received.Replace("CLI_CON_OK", "").Length >= cycle.Length)
        Assert.StartsWith(cycle, received.ToString())
    End Sub

    <Theory, InlineData("001"), InlineData("002")>
    Public Sub TemperaturesShowOnlyReadOkReplies(program As String)
        Open(program)
        Connect()
        Send("TEMPR_3_21.5_READOK")
        Assert.True(Until(Function() C("lblTemp1").Text = "21.5"))
        Send("TEMPR_4_19.0_READOK")
        Assert.True(Until(Function() C("lblTemp2").Text = "19.0"))
        Send("TEMPR_3_30.0_READERR")
        Pump(300)
        Send("TEMPR_4_30.0_READERR")
        Pump(300)
        Assert.Equal({"21.5", "19.0"}, {C("lblTemp1").Text, C("lblTemp2").Text})

        ' Replies come with no separator: two in one read, then a short one, one with a
        ' non-numeric address and one split across two reads.
        Send("TEMPR_3_22.5_READOKTEMPR_4_18.0_READOK")
        Assert.True(Until(Function() C("lblTemp1").Text = "22.5" And C("lblTemp2").Text = "18.0"))
        Send("TEMPR_3TEMPR_x_30.0_READOKTEMPR_3_2")
        Pump(300)
        Assert.Equal({"22.5", "18.0"}, {C("lblTemp1").Text, C("lblTemp2").Text})
        Send("3.5_READOK")
        Assert.True(Until(Function() C("lblTemp1").Text = "23.5"))
    End Sub

    Private Sub Motion(value As String, state As String, output As String)
        received.Clear()
        C("lblSensorState").Text = "-"
        Send("INDR_2_" & value & "_READOK")
        Assert.True(Until(Function() C("lblSensorState").Text = state AndAlso received.ToString().Contains(output)), value & " => " & output)
    End Sub

    <Theory, InlineData("001"), InlineData("002")>
    Public Sub MotionSwitchesTheLight(program As String)
        Open(program)
        Connect()
        C("chkOpExecute").Checked = True
        Motion("1", "1", "OUTDW_2_1")
        Send("INDR_2_x_READOK")
        Motion("0", "0", "OUTDW_2_0")
        Motion("4", "0", "OUTDW_2_0")
        C("btnSafe").PerformClick()
        Assert.False(Timer("tmrAlarm").Enabled)
        Motion("5", "1", "OUTDW_2_2")
        Assert.True(Timer("tmrAlarm").Enabled)
        C("chkOpExecute").Checked = False
        Motion("1", "0", "OUTDW_2_0")
    End Sub

    <Theory, InlineData("001"), InlineData("002")>
    Public Sub ModeButtonsSwitchTheMode(program As String)
        Open(program)
        C("btnSafe").PerformClick()
        Assert.Equal("Protezione", C("lblModeState").Text)
        Assert.True(C("btnNorm").Enabled And Not C("btnSafe").Enabled)
        C("btnNorm").PerformClick()
        Assert.Equal("Normale", C("lblModeState").Text)
        Assert.True(C("btnSafe").Enabled And Not C("btnNorm").Enabled)
    End Sub

    <Theory, InlineData("001"), InlineData("002")>
    Public Sub AlarmTogglesElevenTimesThenStopsOff(program As String)
        Open(program)
        Dim alarm As Timer = Timer("tmrAlarm")
        Dim label As Control = C("lblAlert")
        Dim changes As Integer = 0
        AddHandler label.EnabledChanged, Sub() changes += 1
        alarm.Interval = 10
        alarm.Start()
        Assert.True(Until(Function() Not alarm.Enabled))
        ' Eleven toggles from off leave the label on; the stop turns it off.
        Assert.Equal(12, changes)
        Assert.False(label.Enabled)
    End Sub

    <Theory, InlineData("001"), InlineData("002")>
    Public Sub KeepAliveAndLostServer(program As String)
        Open(program)
        Connect()
        Pump(1500)
        Assert.DoesNotContain("CLI_CON_OK", received.ToString())
        Assert.True(Until(Function() received.ToString().Contains("CLI_CON_OK"), 2500))

        server.Close()
        server = Nothing
        Assert.True(Until(Function() C("btnConnect").Enabled))
        Assert.Equal("Server disconnesso.", C("txtStatus").Text)
    End Sub

    <Theory, InlineData("001"), InlineData("002")>
    Public Sub StartupSettingsConnect(program As String)
        settings = SettingsOf(program)
        settings("Autoconnect") = True
        Open(program)
        Assert.Equal("Server connesso.", C("txtStatus").Text)
        main.Dispose()

        settings("Autoconnect") = False
        settings("AutoReconnect") = True
        settings("Timeout_ReConn") = 1D
        Open(program, listening:=False)
        Assert.True(Until(Function() C("txtStatus").Text = "Errore connessione al controller!"))
        listener.Start()
        Assert.True(Until(Function() C("txtStatus").Text = "Server connesso."))
    End Sub

    <Theory, InlineData("001"), InlineData("002")>
    Public Sub SettingsScreenEditsAndCancels(program As String)
        Open(program)
        C("btnImp").PerformClick()
        Dim imp As Form = ImpOf(program)
        Assert.True(main.IsDisposed And imp.Visible)
        Assert.Equal(settings("TCP_Port"), C("nupTcpPortImp", imp).Value)
        C("txtIpImp", imp).Text = "localhost"
        Assert.Equal("localhost", settings("IP_srv_address"))

        C("btnCancImp", imp).PerformClick()
        Assert.Equal("127.0.0.1", settings("IP_srv_address"))
        Assert.True(imp.IsDisposed And MainOf(program).Visible)
    End Sub

    ' Clicks the control of that name once it shows, in a program run as a child process.
    Private Shared Sub Click(name As String)
        Using xdotool As Process = Process.Start("xdotool", "search --sync --onlyvisible --name ""^" & name & "$"" mousemove --window %1 5 5 click 1")
            If Not xdotool.WaitForExit(20000) Then xdotool.Kill()
            Assert.Equal(0, xdotool.ExitCode)
        End Using
    End Sub

    Private Shared Function Running(exe As String) As Boolean
        Using pgrep As Process = Process.Start("pgrep", "-f """ & exe & """")
            pgrep.WaitForExit()
            Return pgrep.ExitCode = 0
        End Using
    End Function

    ' Salva and Esci end the process, so they run on the built program, with HOME in a new folder.
    <Theory, InlineData("domoexample"), InlineData("WindowsApplication1")>
    Public Sub SalvaSavesAndRestartsEsciEnds(program As String)
        Dim exe As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, program & ".exe")
        Dim home As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(home)
        Dim start As New ProcessStartInfo("mono", """" & exe & """") With {.UseShellExecute = False}
        start.EnvironmentVariables("HOME") = home
        start.EnvironmentVariables.Remove("XDG_CONFIG_HOME")
        start.EnvironmentVariables.Remove("XDG_DATA_HOME")
        Try
            Using first As Process = Process.Start(start)
                Click("Impostazioni")
                Click("Connetti all'avvio")
                Click("Salva")
                Assert.True(first.WaitForExit(20000))
            End Using
            Dim saved As String = File.ReadAllText(Directory.GetFiles(home, "user.config", SearchOption.AllDirectories).Single())
            Assert.Matches("""Autoconnect""[^/]*<value>True<", saved)
            Assert.Matches("""IP_srv_address""[^/]*<value>127\.0\.0\.1<", saved)
            Click("Esci")
            Assert.True(Until(Function() Not Running(exe), 20000))
        Finally
            Process.Start("pkill", "-f """ & exe & """").WaitForExit()
            Directory.Delete(home, True)
        End Try
    End Sub
End Class
