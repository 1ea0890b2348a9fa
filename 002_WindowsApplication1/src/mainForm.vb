' Connects to a controller over TCP, polls it on a timed cycle for two temperatures and an input
' state, and sets an output from that input. Once connected, tmrData reads the available bytes,
' splits them into replies and passes each reply to decode_data, which updates labels and may send
' an output command. Every write goes through send_net_data, and a failed write clicks Disconnect,
' which stops the timers and resets the UI. The mode set by the Safe/Normal buttons picks the
' output value and, in SAFE, also starts the blinking alarm.
Imports System.Net.Sockets

Public Class mainForm

    Private net_client As TcpClient
    Private net_stream As NetworkStream

    ''' <summary>
    ''' Set only after a successful connect; Disconnect uses it to decide whether to close the
    ''' socket, and tmrData uses it to decide whether to restart the keep-alive.
    ''' </summary>
    Private tcp_net_connected As Boolean

    ''' <summary>
    ''' Step in the seven-tick polling cycle run by tmrProcedure_Tick.
    ''' </summary>
    Private procedure_number As Integer = 1

    Private tmrAlarmCount As Byte

    ''' <summary>
    ''' Holds "NORMAL" or "SAFE"; decode_data compares against these exact strings.
    ''' </summary>
    Private mode As String

    ''' <summary>
    ''' What the previous read left that is not yet a whole message.
    ''' </summary>
    Private data_buffer As String = ""

    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The setting is in seconds and Interval is in milliseconds, so a setting of 5 gives 5000.
        tmrReconnect.Interval = My.Settings.Timeout_ReConn * 1000

        txtStatus.Text = "Server disconnesso."
        btnConnect.Enabled = True
        btnImp.Enabled = True
        btnDisconnect.Enabled = False

        mode = "NORMAL"

        lblModeState.Text = "Normale"
        btnSafe.Enabled = True
        btnNorm.Enabled = False

        If (My.Settings.Autoconnect) Then
            Call connect_net()
        End If

        If (My.Settings.AutoReconnect) Then
            tmrReconnect.Start()
        End If

    End Sub

    Private Sub connect_net()
        Try
            'Init new Socket for a Client
            net_client = New TcpClient

            ' Lets pending UI messages run before the blocking Connect call below.
            Application.DoEvents()

            ' Blocks the UI thread until the connection succeeds or throws.
            net_client.Connect(My.Settings.IP_srv_address, CInt(My.Settings.TCP_Port))

            net_stream = net_client.GetStream
            btnDisconnect.Enabled = True
            btnConnect.Enabled = False
            btnImp.Enabled = False

            ' The timers start only after the stream exists, because their handlers read from and
            ' write to it.
            tmrData.Start()

            tmrConState.Start()

            txtStatus.Text = "Server connesso."
            tcp_net_connected = True

            tmrProcedure.Start()

        Catch ex As Exception
            net_client.Close()
            btnDisconnect.Enabled = False
            btnConnect.Enabled = True
            btnImp.Enabled = True
            txtStatus.Text = "Errore connessione al controller!"
        End Try
    End Sub

    Private Sub tmrData_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrData.Tick

        If net_client.Available > 0 Then

            tmrConState.Stop()

            ' Sizes the buffer to exactly the bytes reported as available.
            Dim DataB(net_client.Available - 1) As Byte ' DataBuffer for reading data
            net_stream.Read(DataB, 0, DataB.Length)

            ' Any partial reply left from the previous read is put in front of the new text.
            Dim DataS As String = data_buffer & System.Text.Encoding.UTF8.GetString(DataB) ' Encode the data to string

            ' Replies have no separator: each one ends after READOK or where the next TEMPR_ or
            ' INDR_ begins. The last piece is kept until the next read, as it may be incomplete.
            Dim messages() As String = System.Text.RegularExpressions.Regex.Split(DataS, "(?<=READOK)|(?<=.)(?=TEMPR_|INDR_)")
            ' For "TEMPR_3_21.5_READOKINDR_2_1_REA", the first piece is decoded and "INDR_2_1_REA"
            ' is kept. If the text ends in READOK, the last piece is empty and the buffer is
            ' cleared.
            data_buffer = messages(messages.Length - 1)
            For i As Integer = 0 To messages.Length - 2
                Call decode_data(messages(i))
            Next

            ' A failed send inside decode_data has disconnected, so the keep-alive stays stopped.
            If tcp_net_connected Then
                tmrConState.Start()
            End If
        End If
    End Sub

    Private Sub Imp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnImp.Click
        impForm.Show()
        Me.Close()
    End Sub

    Private Sub tmrConState_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrConState.Tick
        send_net_data("CLI_CON_OK")
    End Sub

    ''' <summary>
    ''' data_send is not changed, so literal arguments are fine despite ByRef.
    ''' </summary>
    Private Sub send_net_data(ByRef data_send As String)

        Try
            If Not String.IsNullOrEmpty(data_send) Then
                Dim data_b() As Byte = System.Text.Encoding.UTF8.GetBytes(data_send)
                net_stream.Write(data_b, 0, data_b.Length)
            End If
        Catch
            ' Any write failure disconnects through the same path as the Disconnect button.
            btnDisconnect.PerformClick()
        End Try
    End Sub

    ''' <summary>
    ''' End stops the whole process at once, without closing the connection first.
    ''' </summary>
    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        End
    End Sub

    Private Sub btnConnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConnect.Click
        Call connect_net()
    End Sub

    Private Sub btnDisconnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDisconnect.Click

        Try
            ' The timers are stopped before the client is released, so their handlers do not run
            ' against a Nothing client.
            tmrProcedure.Stop()
            tmrConState.Stop()
            tmrData.Stop()
            If tcp_net_connected Then
                net_client.Client.Close()
                net_client.Close()
                net_client = Nothing
                net_stream.Close()
            End If

            tcp_net_connected = False
            btnDisconnect.Enabled = False
            btnConnect.Enabled = True
            btnImp.Enabled = True
            txtStatus.Text = "Server disconnesso."
            lblTemp1.Text = "NO DATA"
            lblTemp2.Text = "NO DATA"
            lblSensorState.Text = "-"

        Catch ex As Exception
            txtStatus.Text = "Errore disconnessione!"
        End Try

    End Sub

    Private Sub tmrTimeout_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        btnDisconnect.PerformClick()
    End Sub


    Private Sub tmrReconnect_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrReconnect.Tick
        ' Connect is enabled only while disconnected, so this tick retries only in that state.
        If btnConnect.Enabled Then
            btnConnect.PerformClick()
        End If
    End Sub

    Private Sub tmrProcedure_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrProcedure.Tick

        ' The cycle runs 1 to 7: ticks 1, 2, 5 and 6 send a request and 3, 4 and 7 send nothing.
        ' After tick 7, 7 > 6 resets the value to 0 and the increment makes it 1.
        Select Case procedure_number
            Case 1
                Me.send_net_data("TEMPALL")
            Case 2
                Me.send_net_data("INDR_2")
            Case 5
                Me.send_net_data("TEMPRC_3")
            Case 6
                Me.send_net_data("TEMPRC_4")
        End Select

        If procedure_number > 6 Then
            procedure_number = 0
        End If

        procedure_number += 1

    End Sub

    Private Sub decode_data(ByRef data_to_decode As String)

        ' Pauses the UI thread for 60 ms for each decoded message.
        Threading.Thread.Sleep(60)

        ' Messages are expected as TYPE_ADDR_VALUE_STATUS, so at least four fields and a numeric
        ' address are needed before index 3 is read; any other message is skipped.
        Dim data_split() As String = data_to_decode.Split("_")
        If data_split.Length < 4 OrElse Not IsNumeric(data_split(1)) Then Exit Sub

        Select Case data_split(0)
            Case "TEMPR"
                ' VB converts the numeric string for the comparison with 3; for example
                ' "TEMPR_3_21.5_READOK" shows 21.5 in lblTemp1.
                If data_split(3) = "READOK" And data_split(1) = 3 Then
                    lblTemp1.Text = data_split(2)
                End If
                If data_split(3) = "READOK" And data_split(1) = 4 Then
                    lblTemp2.Text = data_split(2)
                End If

            Case "INDR"
                If data_split(3) = "READOK" And data_split(1) = 2 And IsNumeric(data_split(2)) Then
                    ' Tests bit 0 of the value, so "5" counts as present and "4" does not. If
                    ' chkOpExecute is unchecked, the Else branch runs and sends OUTDW_2_0 even
                    ' when the bit is set.
                    If (CType(data_split(2), Int64) And 1) = 1 And chkOpExecute.Checked Then
                        'indoor present (addr. 2 --> bit0. bit0=1 --> ON)
                        lblSensorState.Text = "1"
                        If mode = "NORMAL" Then
                            ' NORMAL sends output value 1, while SAFE sends value 2 and starts the
                            ' alarm.
                            Me.send_net_data("OUTDW_2_1")
                        ElseIf mode = "SAFE" Then
                            Me.send_net_data("OUTDW_2_2")
                            tmrAlarm.Start()
                        End If
                    Else
                        lblSensorState.Text = "0"
                        If mode = "NORMAL" Then
                            Me.send_net_data("OUTDW_2_0")
                        ElseIf mode = "SAFE" Then
                            Me.send_net_data("OUTDW_2_0")
                        End If
                    End If
                End If
        End Select
    End Sub

    Private Sub btnSafe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSafe.Click
        mode = "SAFE"
        lblModeState.Text = "Protezione"
        btnSafe.Enabled = False
        btnNorm.Enabled = True
    End Sub

    Private Sub btnNorm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNorm.Click
        mode = "NORMAL"
        lblModeState.Text = "Normale"
        btnSafe.Enabled = True
        btnNorm.Enabled = False
    End Sub

    Private Sub tmrAlarm_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrAlarm.Tick
        ' Counting from 0, ticks with counts 0 to 10 toggle the label and beep, which is 11 beeps.
        ' The next tick stops the timer, leaves the label disabled and resets the count for the
        ' next alarm.
        If (tmrAlarmCount > 10) Then
            tmrAlarm.Stop()
            lblAlert.Enabled = False
            tmrAlarmCount = 0
        Else
            lblAlert.Enabled = Not (lblAlert.Enabled)
            Beep()
            tmrAlarmCount += 1
        End If

    End Sub
End Class
