' Drives a Windows Forms client for a heating controller reached over TCP, with two modes switched
' by the Senden flag. While Senden is 0, each received block of data runs Do_Update and then
' Update_Textboxes on the UI thread, so the display shows the latest times, temperatures, pump and
' heating states and gas readings. While Senden is 1, the display refresh stops, and the command
' buttons send frames made of a command letter, an ASCII payload and a carriage return. Socket
' callbacks run off the UI thread, so they change controls through Me.Invoke with the prebuilt
' delegates declared at the end of the class.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    'update von textboxen
    Private Sub Update_Textboxes()
        'Uhrzeit einlesen
        Dim d As Date = Date.Now 'Format festlegen und Zeit/Datum in Label2 ausgeben
        ' The pattern gives the long weekday name, the day, the long month name, the year and the
        ' 24-hour time, so the PC's own clock is shown in Label2 next to the received time.
        Dim Zeit As String = "dddd,dd.MMMM yyyy  HH:mm:ss"
        Label2.Text = d.ToString(Zeit)
        ' The parts are not zero-padded, so hour 14, minute 5 and second 9 become "14:5:9".
        ' Time_Click later sends this box's text exactly as it reads then.
        TextBox8.Text = CStr(_hour) & ":" & CStr(_min) & ":" & CStr(_sec) 'Uhrzeit
        TextBox10.Text = CStr(_day) & "." & CStr(_month) & "." & CStr(_year) 'Datum
        ' Heizung is compared against exact values 0, 1, 2 and 3; any other value leaves TextBox15
        ' showing its previous text.
        If Heizung = 1.0 Then TextBox15.Text = "EIN-MANUELL" 'Heizung Ein
        If Heizung = 0.0 Then TextBox15.Text = "AUS" 'Heizung Aus
        If Heizung = 2.0 Then TextBox15.Text = "AUTO"
        ' For state 3 the text shown depends on the current ComboBox3 choice: AUS gives Fehler1,
        ' EIN gives Fehler2 and AUTO gives Fehler3. Any other combo text leaves the box unchanged.
        If Heizung = 3.0 Then
            If ComboBox3.Text = "AUS" Then TextBox15.Text = "Fehler1" 'Fehlerbehandlung
        End If
        If Heizung = 3.0 Then
            If ComboBox3.Text = "EIN" Then TextBox15.Text = "Fehler2" 'Fehlerbehandlung
        End If
        If Heizung = 3.0 Then
            If ComboBox3.Text = "AUTO" Then TextBox15.Text = "Fehler3" 'Fehlerbehandlung
        End If
        ' The received weekday counts from 0 for Monday to 6 for Sunday; values outside 0 to 6
        ' leave the previous name in place.
        If _weekday = 0 Then TextBox32.Text = "Montag,"
        If _weekday = 1 Then TextBox32.Text = "Dienstag,"
        If _weekday = 2 Then TextBox32.Text = "Mittwoch,"
        If _weekday = 3 Then TextBox32.Text = "Donnerstag,"
        If _weekday = 4 Then TextBox32.Text = "Freitag,"
        If _weekday = 5 Then TextBox32.Text = "Samstag,"
        If _weekday = 6 Then TextBox32.Text = "Sonntag,"
        ' The pump codes are not in order: 3 means automatic and on, and 2 means automatic and
        ' off.
        If Fb_Pumpe_Status = 1.0 Then TextBox14.Text = "Dauer-EIN" 'Fb Pumpe EIN
        If Fb_Pumpe_Status = 0.0 Then TextBox14.Text = "Dauer-AUS" 'Fb Pumpe AUS
        If Fb_Pumpe_Status = 3.0 Then TextBox14.Text = "Auto-EIN"
        If Fb_Pumpe_Status = 2.0 Then TextBox14.Text = "Auto-AUS"
        ' Curve 0 is shown as A and 1 as B, the same mapping HeizKurve_Click uses when it sends a
        ' choice back.
        If HeizKurve = 0.0 Then TextBox18.Text = "A" 'Heizkurve auswahl
        If HeizKurve = 1.0 Then TextBox18.Text = "B" 'Heizkurve auswahl
        ' The set value is shown unrounded, while the measured values below are rounded to one
        ' decimal; for example, 21.47 is shown as 21.5.
        TextBox130.Text = CStr(Tvsoll) 'Temp. Vorlauf-Soll
        TextBox133.Text = CStr(Math.Round(Tvist, 1)) 'Temp. Vorlauf-Ist
        TextBox4.Text = CStr(Math.Round(Trück, 1)) 'Temp. Rücklauf-Ist
        TextBox9.Text = CStr(Daten) 'Umrechnung Timer
        TextBox6.Text = CStr(Math.Round(Fbvor, 1)) 'Temp. Fußbodenheizung Vorlauf
        TextBox17.Text = CStr(Math.Round(Tauß, 1)) 'Temp. Aussen
        TextBox25.Text = CStr(Math.Round(Twoz, 1)) 'Temp. Wohnzimmer
        TextBox20.Text = CStr(Math.Round(Pein, 1)) 'Temp. Pumpe EIN
        TextBox19.Text = CStr(Math.Round(Paus, 1)) 'Temp. Pumpe AUS
        ' Both offsets are rounded to whole numbers. Offset_Click later sends TextBox11 as it
        ' reads, so the rounded value is what goes back unless the user edits it.
        TextBox11.Text = CStr(Math.Round(T_off, 0)) 'Offset T_aussen
        TextBox16.Text = CStr(Math.Round(Temp_out, 0)) 'Offset T_Vorlauf
        ' Gas readings keep two decimals, e.g. 1234.567 shows as 1234.57. The result uses the
        ' current culture's decimal separator, which Gaszähler_Click turns back into a dot before
        ' sending.
        TextBox2.Text = CStr(Math.Round(Gas_1, 2)) 'Gaszählerstand
        TextBox23.Text = CStr(Math.Round(Gas0, 2)) 'Gaswert 0.Tag
        TextBox22.Text = CStr(Math.Round(Gas1, 2)) 'Gwert 1.Tag
        TextBox24.Text = CStr(Math.Round(Gas2, 2)) 'Gwert 2.Tag
        TextBox26.Text = CStr(Math.Round(Gas3, 2)) 'Gwert 3.Tag
        TextBox27.Text = CStr(Math.Round(Gas4, 2)) 'Gwert 4.Tag
        TextBox28.Text = CStr(Math.Round(Gas5, 2)) 'Gwert 5.Tag
        TextBox29.Text = CStr(Math.Round(Gas6, 2)) 'Gwert 6.Tag
        TextBox7.Text = CStr(Math.Round(Vist, 1)) 'Druck Vorlauf
        TextBox30.Text = CStr(Math.Round(Vsoll, 1)) 'Druck Vorlauf Soll
    End Sub

    'Schließen;Abbruch einer Verbindung;Abfrage
    Private Sub form1Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' Close() and the window's close box both pass through here, so every exit asks for
        ' confirmation first.
        If MessageBox.Show("Programm-Ende? Verbindung wird abgebrochen!", "", MessageBoxButtons.YesNo) = DialogResult.No Then
            e.Cancel = True 'Wenn NEIN geklickt wird, wird abgebrochen
        Else
            Try
                ' If no connection was ever made or it is already closed, these calls throw; the
                ' catch reports this in the status bar and closing goes on anyway.
                TCP_client.Shutdown(Net.Sockets.SocketShutdown.Both)
                TCP_client.Close()
            Catch ex As Exception
                sb_status.Text = "Not able to disconnect"
            End Try
            ' This runs on the UI thread, so Invoke calls disconnect_enable directly and resets
            ' the buttons before the form goes away.
            Me.Invoke(disconnectenable)
            e.Cancel = False
        End If
    End Sub

    'Vordefinierte subs die automatisch entstehen 
    Private Sub TextBox13_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub
    Private Sub TextBox12_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub
    Private Sub TextBox10_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub
    Private Sub TextBox8_Changed(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub
    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub
    Private Sub TextBox3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub
    Private Sub TextBox5_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub
    ''' <summary>
    ''' These handlers, like the other empty ones in this file, are bound to display boxes but do
    ''' nothing, so the many Text assignments in Update_Textboxes trigger no further logic.
    ''' </summary>
    Private Sub Thvorlaufsoll_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox130.TextChanged
    End Sub
    Private Sub Thvorlaufist_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox133.TextChanged
    End Sub
    Private Sub Thrücklauf_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox4.TextChanged
    End Sub
    Private Sub Fbvorlauf_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox6.TextChanged
    End Sub
    Private Sub Fbrücklauf_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub
    Private Sub TempAussen_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox17.TextChanged
    End Sub
    Private Sub TempWohnz_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox25.TextChanged
    End Sub
    Private Sub PumpeEin_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox20.TextChanged
    End Sub
    Private Sub PumpeAus_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox19.TextChanged
    End Sub
    Private Sub Offset_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox11.TextChanged
    End Sub
    Private Sub AussenOffset_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox16.TextChanged
    End Sub
    Private Sub Gas_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox2.TextChanged
    End Sub
    Private Sub Gas0_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox23.TextChanged
    End Sub
    Private Sub Gas1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox22.TextChanged
    End Sub
    Private Sub Gas2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox24.TextChanged
    End Sub
    Private Sub Gas3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox26.TextChanged
    End Sub
    Private Sub Gas4_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox27.TextChanged
    End Sub
    Private Sub Gas5_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox28.TextChanged
    End Sub
    Private Sub Gas6_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox29.TextChanged
    End Sub
    Private Sub FbHeizungPumpe_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox14.TextChanged
    End Sub
    Private Sub Heizung_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox15.TextChanged
    End Sub
    Private Sub HeizKurve_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox18.TextChanged
    End Sub
    Private Sub Regelung_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub
    Private Sub Senden_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub
    Private Sub Daten_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox9.TextChanged
    End Sub
    Private Sub Vist_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox7.TextChanged
    End Sub
    Private Sub Vsoll_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox30.TextChanged
    End Sub
    ''' <summary>
    ''' Me.Close raises Closing, so this button also goes through the confirmation dialog in
    ''' form1Closing.
    ''' </summary>
    Private Sub Schließen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button15.Click
        Me.Close() 'Beendet das Programm
    End Sub
    ''' <summary>
    ''' A change in a combo box does nothing by itself; the choice takes effect only when the
    ''' matching send button is clicked while Senden is 1.
    ''' </summary>
    Private Sub FBHeizungPumpe_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox2.SelectedIndexChanged
    End Sub
    Private Sub HeizungEinAus_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox3.SelectedIndexChanged
    End Sub
    Private Sub Heizkurve_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox4.SelectedIndexChanged
    End Sub
    Private Sub DatenTransfer_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub
    Private Sub Reset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub
    Private Sub tb_ip_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tb_ip.TextChanged
    End Sub
    Private Sub tb_port_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tb_port.TextChanged
    End Sub
    Private Sub bt_connect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_connect.Click
        Try
            ' Both fields must be filled in. A malformed address makes IPAddress.Parse throw, and
            ' a port outside 0 to 65535 makes IPEndPoint throw; both land in the catch.
            If (tb_ip.Text <> "") And (tb_port.Text <> "") Then
                ' Val reads leading digits only, so "8080x" gives port 8080, and text with no
                ' digits gives port 0.
                Dim ServerEndPoint As New System.Net.IPEndPoint(System.Net.IPAddress.Parse(tb_ip.Text), Val(tb_port.Text))
                TCP_client = New Net.Sockets.Socket(Net.Sockets.AddressFamily.InterNetwork, Net.Sockets.SocketType.Stream, Net.Sockets.ProtocolType.Tcp)
                ' The button is disabled before the asynchronous connect starts, so a second click
                ' cannot open another socket while the first attempt is still pending.
                bt_connect.Enabled = False
                ' BeginConnect returns at once, and callback_connect then finishes the attempt on
                ' a thread-pool thread.
                TCP_client.BeginConnect(ServerEndPoint, New AsyncCallback(AddressOf callback_connect), TCP_client)
            Else
                sb_status.Text = "IP and Port needed!"
            End If
        Catch ex As Exception
            sb_status.Text = "Connection not possible!"
        End Try
    End Sub

    Private Sub callback_connect(ByVal ab As IAsyncResult)
        ' The connected state is shown before EndConnect reports the result. If the attempt
        ' failed, closeconnections then switches the buttons and status back.
        Me.Invoke(connectenable)
        Try
            TCP_client.EndConnect(ab)
            ' Starts the read loop: up to 128 bytes go into receivedData, and callback_readdata
            ' re-arms itself after each block.
            TCP_client.BeginReceive(receivedData, 0, 128, Net.Sockets.SocketFlags.None, New AsyncCallback(AddressOf callback_readdata), TCP_client)
        Catch ex As Exception
            closeconnections()
            ' This runs on a callback thread, so the status text is set through Invoke.
            Me.Invoke(New DelegateSub(Sub() sb_status.Text = "Error while connecting!"))
        End Try
    End Sub

    Private Sub bt_disconnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_disconnect.Click
        Me.Invoke(disconnectenable)
        ' closeconnections invokes disconnectenable again, so the button state is reset twice,
        ' with the same result both times.
        closeconnections()
    End Sub

    ''' <summary>
    ''' Called from both the UI thread and socket callbacks, which is why every control update here
    ''' goes through Invoke. The final disconnectenable runs whether or not the shutdown succeeded.
    ''' </summary>
    Private Sub closeconnections()
        Try
            TCP_client.Shutdown(Net.Sockets.SocketShutdown.Both)
            TCP_client.Close()
        Catch ex As Exception
            Me.Invoke(New DelegateSub(Sub() sb_status.Text = "Not able to disconnect"))
        End Try
        Me.Invoke(disconnectenable)
    End Sub

    ''' <summary>
    ''' Runs on the UI thread through the connectenable delegate. It enables sending and
    ''' disconnecting and shows the address and port that were typed.
    ''' </summary>
    Private Sub connect_enable()
        bt_connect.Enabled = False
        bt_disconnect.Enabled = True
        bt_send.Enabled = True
        sb_status.Text = "Connected to " + tb_ip.Text + ":" + tb_port.Text
    End Sub

    ''' <summary>
    ''' The opposite of connect_enable: only connecting is possible again, and the send button is
    ''' locked.
    ''' </summary>
    Private Sub disconnect_enable()
        bt_connect.Enabled = True
        bt_disconnect.Enabled = False
        bt_send.Enabled = False
        sb_status.Text = "No Connection"
    End Sub

    Private Sub callback_readdata(ByVal ab As IAsyncResult)
        ' If the socket is no longer connected, for example after closeconnections, the callback
        ' ends without re-arming, which stops the read loop.
        If (TCP_client.Connected) Then
            Dim numberofbytes As Integer
            Try
                ' EndReceive returning 0 means the remote side closed the connection. An exception
                ' is treated the same way by the catch below, and both lead to closeconnections.
                numberofbytes = TCP_client.EndReceive(ab)
                ' In send mode (Senden = 1) data is still received and the loop keeps running, but
                ' the display is not refreshed, so values typed into the boxes are not
                ' overwritten.
                If Senden = 0 Then
                    ' Do_Update runs first and Update_Textboxes second, both synchronously on the
                    ' UI thread, so the boxes show the values handled by the first call.
                    Me.Invoke(DoUpdate)
                    Me.Invoke(UpdateTextboxes)
                End If
                ' The next receive is queued only after the display update, as it reuses the same
                ' receivedData buffer, which must hold at least 128 bytes. This keeps the read
                ' loop running.
                TCP_client.BeginReceive(receivedData, 0, 128, Net.Sockets.SocketFlags.None, New AsyncCallback(AddressOf callback_readdata), TCP_client)
            Catch ex As Exception
                numberofbytes = 0
            End Try
            If numberofbytes = 0 Then
                closeconnections()
            End If
        End If
    End Sub

    Private Sub bt_send_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_send.Click
        Try
            ' The single byte "O" is sent, and Senden then becomes 1; this stops display refreshes
            ' and unlocks the command buttons, all of which check Senden first.
            TCP_client.BeginSend(System.Text.Encoding.ASCII.GetBytes("O"), 0, 1, Net.Sockets.SocketFlags.None, New AsyncCallback(AddressOf callback_senddata), TCP_client)
        Catch ex As Exception
            closeconnections()
        End Try
        Senden = 1
    End Sub

    Private Sub callback_senddata(ByVal ar As IAsyncResult)
        Try
            ' Completes one send. With three sends queued per command, this runs once for each
            ' part of the frame.
            TCP_client.EndSend(ar)
        Catch ex As Exception
            sb_status.Text = "Error while sending"
        End Try
    End Sub

    Private Sub Gaszähler_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Gaszähler.Click
        If Senden = 1 Then
            ' Replaces a comma decimal separator with a dot, so "1234,56" is sent as J, "1234.56"
            ' and a carriage return. The replaced text also stays in the box.
            TextBox2.Text = TextBox2.Text.Replace(",", ".")
            Try
                TCP_client.BeginSend(System.Text.Encoding.ASCII.GetBytes("J"), 0, 1, Net.Sockets.SocketFlags.None, New AsyncCallback(AddressOf callback_senddata), TCP_client)
                ' The byte count is the text length; ASCII encoding gives one byte per character,
                ' so the whole value is sent.
                TCP_client.BeginSend(System.Text.Encoding.ASCII.GetBytes(TextBox2.Text), 0, TextBox2.Text.Length, Net.Sockets.SocketFlags.None, New AsyncCallback(AddressOf callback_senddata), TCP_client)
                TCP_client.BeginSend(System.Text.Encoding.ASCII.GetBytes(vbCr), 0, 1, Net.Sockets.SocketFlags.None, New AsyncCallback(AddressOf callback_senddata), TCP_client)
            Catch ex As Exception
                closeconnections()
            End Try
        End If
    End Sub

    Private Sub HeizKurve_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        If Senden = 1 Then
            Dim X As Byte
            ' X starts as 0, so any combo text other than A or B sends curve 0; choosing B sends
            ' K, "1" and a carriage return.
            If ComboBox4.Text = "A" Then X = 0
            If ComboBox4.Text = "B" Then X = 1
            Try
                TCP_client.BeginSend(System.Text.Encoding.ASCII.GetBytes("K"), 0, 1, Net.Sockets.SocketFlags.None, New AsyncCallback(AddressOf callback_senddata), TCP_client)
                TCP_client.BeginSend(System.Text.Encoding.ASCII.GetBytes(CStr(X)), 0, 1, Net.Sockets.SocketFlags.None, New AsyncCallback(AddressOf callback_senddata), TCP_client)
                TCP_client.BeginSend(System.Text.Encoding.ASCII.GetBytes(vbCr), 0, 1, Net.Sockets.SocketFlags.None, New AsyncCallback(AddressOf callback_senddata), TCP_client)
            Catch ex As Exception
                closeconnections()
            End Try
        End If
    End Sub

    Private Sub Heizung_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        If Senden = 1 Then
            ' X is not declared in this method, so it is a class member; if the combo text matches
            ' none of the three, the value it held before is sent.
            If ComboBox3.Text = "AUS" Then X = 0
            If ComboBox3.Text = "EIN" Then X = 1
            If ComboBox3.Text = "AUTO" Then X = 2
            Try
                ' The frame is T, a single digit and a carriage return; for example, AUTO sends
                ' "T2" followed by the carriage return.
                TCP_client.BeginSend(System.Text.Encoding.ASCII.GetBytes("T"), 0, 1, Net.Sockets.SocketFlags.None, New AsyncCallback(AddressOf callback_senddata), TCP_client)
                TCP_client.BeginSend(System.Text.Encoding.ASCII.GetBytes(CStr(X)), 0, 1, Net.Sockets.SocketFlags.None, New AsyncCallback(AddressOf callback_senddata), TCP_client)
                TCP_client.BeginSend(System.Text.Encoding.ASCII.GetBytes(vbCr), 0, 1, Net.Sockets.SocketFlags.None, New AsyncCallback(AddressOf callback_senddata), TCP_client)
            Catch ex As Exception
                closeconnections()
            End Try
        End If
    End Sub

    Private Sub ResetGas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        If Senden = 1 Then
            Try
                ' The gas reset is a single R with no payload and no carriage return.
                TCP_client.BeginSend(System.Text.Encoding.ASCII.GetBytes("R"), 0, 1, Net.Sockets.SocketFlags.None, New AsyncCallback(AddressOf callback_senddata), TCP_client)
            Catch ex As Exception
                closeconnections()
            End Try
        End If
    End Sub

    Private Sub Pumpenbetrieb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        If Senden = 1 Then
            Dim X As String
            ' If the combo text matches none of these, X stays Nothing and GetBytes throws after
            ' the X letter is already queued, so the catch closes the connection.
            If ComboBox2.Text = "AUS" Then X = "0"
            If ComboBox2.Text = "EIN" Then X = "1"
            If ComboBox2.Text = "AUTO" Then X = "2"
            Try
                TCP_client.BeginSend(System.Text.Encoding.ASCII.GetBytes("X"), 0, 1, Net.Sockets.SocketFlags.None, New AsyncCallback(AddressOf callback_senddata), TCP_client)
                TCP_client.BeginSend(System.Text.Encoding.ASCII.GetBytes(X), 0, 1, Net.Sockets.SocketFlags.None, New AsyncCallback(AddressOf callback_senddata), TCP_client)
                TCP_client.BeginSend(System.Text.Encoding.ASCII.GetBytes(vbCr), 0, 1, Net.Sockets.SocketFlags.None, New AsyncCallback(AddressOf callback_senddata), TCP_client)
            Catch ex As Exception
                closeconnections()
            End Try
        End If
    End Sub

    Private Sub PumpeEin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        If Senden = 1 Then
            ' For example, "45,5" becomes "45.5" and is sent as P, "45.5" and a terminator.
            TextBox20.Text = TextBox20.Text.Replace(",", ".")
            Try
                TCP_client.BeginSend(System.Text.Encoding.ASCII.GetBytes("P"), 0, 1, Net.Sockets.SocketFlags.None, New AsyncCallback(AddressOf callback_senddata), TCP_client)
                TCP_client.BeginSend(System.Text.Encoding.ASCII.GetBytes(TextBox20.Text), 0, TextBox20.Text.Length, Net.Sockets.SocketFlags.None, New AsyncCallback(AddressOf callback_senddata), TCP_client)
                ' Only one byte of vbCrLf is sent, so the frame ends with the carriage return
                ' alone, like the other commands.
                TCP_client.BeginSend(System.Text.Encoding.ASCII.GetBytes(vbCrLf), 0, 1, Net.Sockets.SocketFlags.None, New AsyncCallback(AddressOf callback_senddata), TCP_client)
            Catch ex As Exception
                closeconnections()
            End Try
        End If
    End Sub

    Private Sub PumpeAUS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        If Senden = 1 Then
            ' The same frame layout as PumpeEin_Click, but with the letter Q for the switch-off
            ' temperature.
            TextBox19.Text = TextBox19.Text.Replace(",", ".")
            Try
                TCP_client.BeginSend(System.Text.Encoding.ASCII.GetBytes("Q"), 0, 1, Net.Sockets.SocketFlags.None, New AsyncCallback(AddressOf callback_senddata), TCP_client)
                TCP_client.BeginSend(System.Text.Encoding.ASCII.GetBytes(TextBox19.Text), 0, TextBox19.Text.Length, Net.Sockets.SocketFlags.None, New AsyncCallback(AddressOf callback_senddata), TCP_client)
                TCP_client.BeginSend(System.Text.Encoding.ASCII.GetBytes(vbCr), 0, 1, Net.Sockets.SocketFlags.None, New AsyncCallback(AddressOf callback_senddata), TCP_client)
            Catch ex As Exception
                closeconnections()
            End Try
        End If
    End Sub

    Private Sub Offset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        If Senden = 1 Then
            Try
                TCP_client.BeginSend(System.Text.Encoding.ASCII.GetBytes("S"), 0, 1, Net.Sockets.SocketFlags.None, New AsyncCallback(AddressOf callback_senddata), TCP_client)
                ' Unlike the temperature commands, no comma replacement is done here; the text
                ' goes out exactly as it stands in TextBox11.
                TCP_client.BeginSend(System.Text.Encoding.ASCII.GetBytes(TextBox11.Text), 0, TextBox11.Text.Length, Net.Sockets.SocketFlags.None, New AsyncCallback(AddressOf callback_senddata), TCP_client)
                TCP_client.BeginSend(System.Text.Encoding.ASCII.GetBytes(vbCr), 0, 1, Net.Sockets.SocketFlags.None, New AsyncCallback(AddressOf callback_senddata), TCP_client)
            Catch ex As Exception
                closeconnections()
            End Try
        End If
    End Sub

    Private Sub GroupBox3_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox3.Enter
    End Sub

    Private Sub bt_empfang_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_empfang.Click
        Try
            ' The N command is not gated by Senden, so it can always switch back to receive mode.
            ' Setting Senden to 0 resumes display refreshes on the next received block.
            TCP_client.BeginSend(System.Text.Encoding.ASCII.GetBytes("N"), 0, 1, Net.Sockets.SocketFlags.None, New AsyncCallback(AddressOf callback_senddata), TCP_client)
        Catch ex As Exception
            closeconnections()
        End Try
        Senden = 0
    End Sub

    Private Sub Label23_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label23.Click
    End Sub

    Private Sub Label2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label2.Click
    End Sub

    Private Sub Time_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        If Senden = 1 Then
            Try
                TCP_client.BeginSend(System.Text.Encoding.ASCII.GetBytes("I"), 0, 1, Net.Sockets.SocketFlags.None, New AsyncCallback(AddressOf callback_senddata), TCP_client)
                TCP_client.BeginSend(System.Text.Encoding.ASCII.GetBytes(TextBox8.Text), 0, TextBox8.Text.Length, Net.Sockets.SocketFlags.None, New AsyncCallback(AddressOf callback_senddata), TCP_client)
                TCP_client.BeginSend(System.Text.Encoding.ASCII.GetBytes(vbCr), 0, 1, Net.Sockets.SocketFlags.None, New AsyncCallback(AddressOf callback_senddata), TCP_client)
            Catch ex As Exception
                closeconnections()
            End Try
        End If
    End Sub

    Private Sub Date_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        If Senden = 1 Then
            Try
                ' Sends H with the date text, built by Update_Textboxes as day.month.year without
                ' padding, e.g. "3.7.2024" style values of the form d.M.yyyy.
                TCP_client.BeginSend(System.Text.Encoding.ASCII.GetBytes("H"), 0, 1, Net.Sockets.SocketFlags.None, New AsyncCallback(AddressOf callback_senddata), TCP_client)
                TCP_client.BeginSend(System.Text.Encoding.ASCII.GetBytes(TextBox10.Text), 0, TextBox10.Text.Length, Net.Sockets.SocketFlags.None, New AsyncCallback(AddressOf callback_senddata), TCP_client)
                TCP_client.BeginSend(System.Text.Encoding.ASCII.GetBytes(vbCr), 0, 1, Net.Sockets.SocketFlags.None, New AsyncCallback(AddressOf callback_senddata), TCP_client)
            Catch ex As Exception
                closeconnections()
            End Try
        End If
    End Sub

    Private Sub GroupBox5_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox5.Enter
    End Sub

    Private Sub Label4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' A parameterless delegate used with Me.Invoke so that socket callbacks can run UI updates on
    ''' the form's thread.
    ''' </summary>
    Private Delegate Sub DelegateSub()
    Private Delegate Sub UpdateReceivedData()
    ''' <summary>
    ''' One socket shared by all handlers. bt_connect_Click replaces it with a new socket, and
    ''' closeconnections shuts it down.
    ''' </summary>
    Private TCP_client As Net.Sockets.Socket
    ''' <summary>
    ''' Upper bound 127 gives 128 bytes, which matches the count passed to every BeginReceive call.
    ''' </summary>
    Private receivedData(127) As Byte
    ''' <summary>
    ''' These delegates are built once and reused on every Invoke instead of being created for each
    ''' call.
    ''' </summary>
    Private connectenable As New DelegateSub(AddressOf connect_enable)
    Private disconnectenable As New DelegateSub(AddressOf disconnect_enable)
    ''' <summary>
    ''' Both delegates are invoked in sequence by callback_readdata for each received block while
    ''' Senden is 0.
    ''' </summary>
    Private DoUpdate As New UpdateReceivedData(AddressOf Do_Update)
    Private UpdateTextboxes As New UpdateReceivedData(AddressOf Update_Textboxes)

End Class
