Imports System.Net.Sockets

Imports System.Text

Public Class mainForm

    Dim net_client As TcpClient
    Dim net_stream As NetworkStream

    Dim tcp_net_connected As Boolean

    Dim procedure_number As Integer = 1

    Dim tmrAlarmCount As Byte

    Dim mode As String

    Dim data_buffer As String = "" 'resto della lettura precedente, non ancora un messaggio intero

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Timeout_ReConn is in seconds, so 5 gives 5000 ms. A value below 1 makes the interval
        ' invalid.
        tmrReconnect.Interval = My.Settings.Timeout_ReConn * 1000


        txtStatus.Text = "Server disconnesso."
        btnConnect.Enabled = True
        btnImp.Enabled = True
        btnDisconnect.Enabled = False


        mode = "NORMAL"
        lblModeState.Text = "Normale"
        btnSafe.Enabled = True
        btnNorm.Enabled = False

        If (My.Settings.Autoconnect = True) Then

            connect_net() 'Eseguo la connessione automatica in base al settaggio
        End If

        If (My.Settings.AutoReconnect = True) Then
            tmrReconnect.Start()
        End If
    End Sub

    Private Sub connect_net()
        Try
            net_client = New TcpClient
            ' Connect blocks the UI thread until it succeeds or fails. This lets the form repaint
            ' first.
            Application.DoEvents()
            net_client.Connect(My.Settings.IP_srv_address, CInt(My.Settings.TCP_Port))

            net_stream = net_client.GetStream()

            btnDisconnect.Enabled = True
            btnConnect.Enabled = False
            btnImp.Enabled = False

            tmrData.Start()
            tmrConState.Start()

            txtStatus.Text = "Server connesso."

            tcp_net_connected = True

            tmrProcedure.Start()

        Catch
            net_client.Close() 'rilascio il socket del tentativo fallito
            btnDisconnect.Enabled = False
            btnConnect.Enabled = True
            btnImp.Enabled = True
            txtStatus.Text = "Errore connessione al controller!"
        End Try
    End Sub

    Private Sub tmrData_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrData.Tick
        If (net_client.Available() > 0) Then

            ' Stopping here and restarting after decoding resets the 2000 ms keep-alive, so
            ' CLI_CON_OK is sent only after 2 s with no incoming data.
            tmrConState.Stop()

            Dim data_rd As String

            ' One read takes whatever bytes are queued at this tick, so one buffer can hold part
            ' of a message or several messages.
            Dim ResposeRecived(net_client.Available() - 1) As Byte 'inizializzo array pari al messaggio ricevuto
            net_stream.Read(ResposeRecived, 0, ResposeRecived.Length) 'leggo dati ricevuti

            data_rd = data_buffer & Encoding.UTF8.GetString(ResposeRecived) 'converto bytes ricevuti => STRING

            ' Replies have no separator: each one ends after READOK or where the next TEMPR_ or
            ' INDR_ begins. The last piece is kept until the next read, as it may be incomplete.
            Dim messages() As String = System.Text.RegularExpressions.Regex.Split(data_rd, "(?<=READOK)|(?<=.)(?=TEMPR_|INDR_)")
            data_buffer = messages(messages.Length - 1)
            For i As Integer = 0 To messages.Length - 2
                decode_data(messages(i)) 'decodifico il contenuto della stringa
            Next

            ' A failed send inside decode_data has disconnected, so the keep-alive stays stopped.
            If (tcp_net_connected = True) Then
                tmrConState.Start() 'sincronizzo stato connessione con chiamate dati
            End If
        End If

    End Sub

    Private Sub Imp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImp.Click

        impForm.Show()
        Me.Close()

    End Sub

    Private Sub tmrConState_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrConState.Tick
        Me.send_net_data("CLI_CON_OK")
    End Sub

    Private Sub send_net_data(ByRef data_send As String)
        Try
            If Not (String.IsNullOrEmpty(data_send)) Then 'se il contenuto della stringa è nullo non invio
                Dim reg_send_byte() = Encoding.UTF8.GetBytes(data_send)
                net_stream.Write(reg_send_byte, 0, reg_send_byte.Length)

            End If

        Catch
            ' Any write failure goes through the disconnect path, which re-enables Connect for
            ' automatic reconnection.
            btnDisconnect.PerformClick()
        End Try

    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        End
    End Sub

    Private Sub btnConnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConnect.Click
        connect_net()
    End Sub

    Private Sub btnDisconnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDisconnect.Click

        Try

            tmrProcedure.Stop()
            tmrConState.Stop()
            tmrData.Stop()

            If (tcp_net_connected = True) Then 'se connesso procedo a disconnettere
                net_client.Client.Close()
                net_client.Close()
                net_client = Nothing
                net_stream.Close()

            End If
            ' The flag is cleared even when the socket was never opened.
            tcp_net_connected = False
            btnDisconnect.Enabled = False
            btnConnect.Enabled = True
            btnImp.Enabled = True
            txtStatus.Text = "Server disconnesso."

            lblTemp1.Text = "NO DATA"
            lblTemp2.Text = "NO DATA"
            lblSensorState.Text = "-"

        Catch
            txtStatus.Text = "Errore disconnessione!"
        End Try

    End Sub

    Private Sub tmrTimeout_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        btnDisconnect.PerformClick()
    End Sub

    Private Sub tmrReconnect_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrReconnect.Tick
        ' Connect is enabled only while disconnected, so this retries only then.
        If (btnConnect.Enabled = True) Then
            btnConnect.PerformClick()
        End If

    End Sub


    Private Sub tmrProcedure_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrProcedure.Tick

        ' The timer is stopped for the step and restarted at the end, so the next step waits a
        ' full interval after this one.
        tmrProcedure.Stop()

        ' A cycle has seven steps: one TEMPALL, four motion polls at address 2, then temperatures
        ' 3 and 4.
        Select Case procedure_number
            Case 1
                send_net_data("TEMPALL")
            Case 2
                send_net_data("INDR_2")
            Case 3
                send_net_data("INDR_2")
            Case 4
                send_net_data("INDR_2")
            Case 5
                send_net_data("INDR_2")
            Case 6
                send_net_data("TEMPRC_3")
            Case 7
                send_net_data("TEMPRC_4")
        End Select

        ' After step 7 the counter goes to 0 and the increment below makes it 1, so steps repeat 1
        ' to 7.
        If (procedure_number > 6) Then
            procedure_number = 0
        End If

        procedure_number = procedure_number + 1

        tmrProcedure.Start()

    End Sub


    Private Sub decode_data(ByRef data_to_decode As String)

        System.Threading.Thread.Sleep(60) 'ritardo serve per sincornizzare comunicazioni

        ' A message needs at least four '_' fields, for example TEMPR_3_<value>_READOK, and a
        ' numeric address; any other is skipped.
        Dim str_data() As String = data_to_decode.Split("_"c)
        If (str_data.Length < 4 OrElse Not IsNumeric(str_data(1))) Then Exit Sub

        Select Case str_data(0)
            Case "TEMPR"
                ' And does not short-circuit, so field 1 is compared as a number even when field 3
                ' is not READOK.
                If (str_data(3) = "READOK" And str_data(1) = 3) Then
                    lblTemp1.Text = str_data(2)
                End If

                If (str_data(3) = "READOK" And str_data(1) = 4) Then
                    lblTemp2.Text = str_data(2)
                End If
            Case "INDR"
                If (str_data(3) = "READOK" And str_data(1) = 2 And IsNumeric(str_data(2))) Then

                    ' Only bit 0 of the value is the motion flag; for example, "5" And 1 = 1
                    ' counts as motion and "4" does not. With chkOpExecute unchecked this falls to
                    ' the Else branch, so the light is switched off even during motion.
                    If ((CLng(str_data(2)) And 1) = 1 And chkOpExecute.Checked) Then 'verifico uno all'indirizzo 2, con indirizzamento via 1 bit, accendimo / spegnimento luci via 1 bit  sensore movimento allarme disattivato
                        lblSensorState.Text = "1"
                        If (mode = "NORMAL") Then
                            send_net_data("OUTDW_2_1") 'accendo alla luce
                        ElseIf (mode = "SAFE") Then
                            send_net_data("OUTDW_2_2") 'attivo blink a 1 sec alla luce (segnalazione)
                            ' Starting a timer that is already running leaves tmrAlarmCount as it
                            ' is.
                            tmrAlarm.Start()
                        End If

                    Else
                        lblSensorState.Text = "0"
                        If (mode = "NORMAL") Then
                            send_net_data("OUTDW_2_0") 'spengo la luce
                        ElseIf (mode = "SAFE") Then
                            send_net_data("OUTDW_2_0") 'spegno la luce
                        End If

                    End If

                End If

        End Select


        'str_data(1) = indirizzo logico
        'str_data(2) = valore da scrivere / rd data
        'str_data(3) = stato esecuzione operazione (una al volo)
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

        ' The count runs 0 to 10, giving 11 toggles and beeps at 1000 ms; the twelfth tick stops
        ' the alarm and hides the label.
        If (tmrAlarmCount > 10) Then
            tmrAlarm.Stop()
            lblAlert.Enabled = False
            tmrAlarmCount = 0
        Else

            lblAlert.Enabled = Not lblAlert.Enabled
            Beep()
            tmrAlarmCount = tmrAlarmCount + 1
        End If

    End Sub
End Class
