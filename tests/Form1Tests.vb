Imports System.Net
Imports System.Net.Sockets
Imports Heizung_online1
Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' Form1 as the program creates and shows it; a TcpListener on 127.0.0.1 plays the controller.
Public Class Form1Tests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a fresh instance of this class for each test, so each test has its own shown
    ''' form and its own listener. Test parallelization is off for the assembly, so only one form
    ''' runs at a time.
    ''' </summary>
    Private ReadOnly form As New Form1()
    ''' <summary>
    ''' Port 0 lets the system choose a free port, which the tests read back from LocalEndpoint
    ''' after Start.
    ''' </summary>
    Private ReadOnly listener As New TcpListener(IPAddress.Loopback, 0)
    ''' <summary>
    ''' Set only by the parameterless Verbinden, so it stays Nothing in tests that never accept a
    ''' connection.
    ''' </summary>
    Private controller As Socket

    Public Sub New()
        form.Show()
        listener.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' IsDisposed is checked because the close test disposes the form itself. An open
        ' connection is ended through the form's own button, and the connect button is awaited
        ' before the form is disposed.
        If Not form.IsDisposed AndAlso form.bt_disconnect.Enabled Then
            form.bt_disconnect.PerformClick()
            Warten(Function() form.bt_connect.Enabled)
        End If
        If controller IsNot Nothing Then controller.Close()
        listener.Stop()
        form.Dispose()
    End Sub

    ' Pumps the window's messages, as the socket callbacks reach it through Invoke, until the
    ' condition holds or the time is up.
    Private Function Warten(bedingung As Func(Of Boolean), Optional sekunden As Double = 5) As Boolean
        ' This is a wall-clock deadline. With the default five seconds and a 10 ms sleep, the
        ' condition is checked roughly 500 times.
        Dim bis As DateTime = DateTime.Now.AddSeconds(sekunden)
        Do Until bedingung() OrElse DateTime.Now > bis
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
        ' The condition is checked once more after the loop, so a condition that became true at
        ' the deadline still counts. Callers assert on this result.
        Return bedingung()
    End Function

    Private Sub Verbinden(ip As String, port As String)
        ' The fields are filled and connect is clicked the way a user would do it.
        form.tb_ip.Text = ip
        form.tb_port.Text = port
        form.bt_connect.PerformClick()
    End Sub

    Private Sub Verbinden()
        ' The port is kept as a string so it can be typed into tb_port and compared with the
        ' status text.
        Dim port As String = CStr(CType(listener.LocalEndpoint, IPEndPoint).Port)
        Verbinden("127.0.0.1", port)
        ' This blocks until the connection started by the click arrives. A pending connection
        ' waits in the listener's queue, so clicking before accepting works.
        controller = listener.AcceptSocket()
        ' If the form sends fewer bytes than a test expects, Empfangen fails after five seconds
        ' instead of hanging.
        controller.ReceiveTimeout = 5000
        Assert.True(Warten(Function() form.sb_status.Text = "Connected to 127.0.0.1:" & port))
    End Sub

    ' Sends one block of 32 Singles, seconds first, and waits until the time box shows it.
    Private Function Zeigen(werte As Single()) As Boolean
        ' 32 Singles of 4 bytes each make 128 bytes.
        Dim daten(127) As Byte
        For i As Integer = 0 To 31
            ' Value i lands at offset 4*i, so werte(2) fills bytes 8 to 11.
            BitConverter.GetBytes(werte(i)).CopyTo(daten, 4 * i)
        Next
        controller.Send(daten)
        ' Values 0, 1 and 2 are shown as hours:minutes:seconds in reverse order, so {3,5,7} must
        ' appear as "7:5:3". The two-second limit lets a test expect False without a long wait.
        Return Warten(Function() form.TextBox8.Text = werte(2) & ":" & werte(1) & ":" & werte(0), 2)
    End Function

    ' What the controller receives, exactly so many bytes.
    Private Function Empfangen(anzahl As Integer) As String
        Dim daten(anzahl - 1) As Byte
        Dim gelesen As Integer = 0
        Do While gelesen < anzahl
            ' Receive may return fewer bytes than asked, so reading continues at offset gelesen
            ' until anzahl bytes are in.
            gelesen += controller.Receive(daten, gelesen, anzahl - gelesen, SocketFlags.None)
        Loop
        Return Text.Encoding.ASCII.GetString(daten)
    End Function

    ' Answers the next message box with the button of that caption.
    Private Sub Antworten(knopf As String)
        ' This Windows Forms timer ticks on the UI thread, so it still fires while the message
        ' box's modal loop runs inside the blocked PerformClick.
        Dim uhr As New Timer() With {.Interval = 50}
        AddHandler uhr.Tick,
            Sub()
                For Each f As Form In Application.OpenForms
                    If f IsNot form Then
                        For Each c As Control In f.Controls
                            ' The ampersand mnemonic is removed so "&Yes" matches "Yes". The timer
                            ' stops before the click, so only one answer is given.
                            If TypeOf c Is Button AndAlso c.Text.Replace("&", "") = knopf Then
                                uhr.Stop()
                                CType(c, Button).PerformClick()
                                Return
                            End If
                        Next
                    End If
                Next
            End Sub
        uhr.Start()
    End Sub

    <Fact>
    Public Sub Start_ShowsTheWindowUnconnected()
        Assert.True(form.Visible)
        Assert.Equal("Heizung online", form.Text)
        ' The status label's strip must sit directly on the form.
        Assert.Same(form, form.sb_status.Owner.Parent)
        Assert.Same(form.GroupBox5, form.TextBox29.Parent)
        Assert.True(form.bt_connect.Enabled)
        Assert.False(form.bt_disconnect.Enabled)
        Assert.Equal({"AUS", "EIN", "AUTO"}, form.ComboBox3.Items.Cast(Of String)())
        Assert.Equal({"A", "B"}, form.ComboBox4.Items.Cast(Of String)())
    End Sub

    <Fact>
    Public Sub Connect_ShowsStatusAndSwitchesButtons()
        Verbinden()
        Assert.False(form.bt_connect.Enabled)
        Assert.True(form.bt_disconnect.Enabled)
    End Sub

    <Fact>
    Public Sub Connect_Mistakes_ShowTheirStatusAndLeaveItUnconnected()
        Verbinden("", "5000")
        Assert.Equal("IP and Port needed!", form.sb_status.Text)
        Verbinden("127.0.0.1", "")
        Assert.Equal("IP and Port needed!", form.sb_status.Text)
        ' 300 is out of range for an IPv4 octet. This status is read at once, without Warten.
        Verbinden("127.0.0.300", "5000")
        Assert.Equal("Connection not possible!", form.sb_status.Text)
        Assert.True(form.bt_connect.Enabled)
        Dim port As String = CStr(CType(listener.LocalEndpoint, IPEndPoint).Port)
        ' With the listener stopped, the connect to its port is refused. The error status arrives
        ' later, so it is awaited.
        listener.Stop()
        Verbinden("127.0.0.1", port)
        Assert.True(Warten(Function() form.sb_status.Text = "Error while connecting!"))
        Assert.True(form.bt_connect.Enabled)
        Assert.False(form.bt_disconnect.Enabled)
    End Sub

    <Fact>
    Public Sub LiveDisplay_ShowsEachValueOfTheBlock()
        Verbinden()
        Dim werte(31) As Single
        ' Values 4, 5 and 3 become the date: 12 and 15 with 26 give "15.12.26". werte(6)=1 shows
        ' as "Dienstag,".
        werte(0) = 3 : werte(1) = 5 : werte(2) = 7 : werte(3) = 26 : werte(4) = 12 : werte(5) = 15 : werte(6) = 1
        werte(9) = 45.26 : werte(11) = 1 : werte(19) = 4.216 : werte(27) = 2 : werte(29) = 1 : werte(31) = 32.5
        Assert.True(Zeigen(werte))
        Assert.Equal("15.12.26", form.TextBox10.Text)
        Assert.Equal("Dienstag,", form.TextBox32.Text)
        Assert.Equal("AUTO", form.TextBox15.Text)
        Assert.Equal("Dauer-EIN", form.TextBox14.Text)
        Assert.Equal("B", form.TextBox18.Text)
        ' 45.26 shows with one decimal and 4.216 with two. CStr makes the expected text use the
        ' current culture's decimal separator.
        Assert.Equal(CStr(45.3), form.TextBox133.Text)
        Assert.Equal(CStr(4.22), form.TextBox23.Text)
        Assert.Equal(CStr(32.5), form.TextBox6.Text)
        Assert.Contains(CStr(Date.Now.Year), form.Label2.Text)
    End Sub

    <Fact>
    Public Sub LiveDisplay_CodesOfHeatingPumpAndCurve()
        Verbinden()
        Dim wahl As String() = {"AUS", "EIN", "AUTO", "AUTO"}
        Dim heizung As String() = {"Fehler1", "Fehler2", "Fehler3", "Fehler3"}
        Dim pumpe As String() = {"Dauer-AUS", "Dauer-EIN", "Auto-AUS", "Auto-EIN"}
        For i As Integer = 0 To 3
            form.ComboBox3.Text = wahl(i)
            Dim werte(31) As Single
            ' werte(0)=i+1 gives each block a different time, so Zeigen waits for the new block
            ' rather than matching the old one. werte(11) = i Mod 2 picks curve A or B and
            ' werte(29) picks the pump text; for example, i=3 gives "Auto-EIN" and "B".
            werte(0) = i + 1 : werte(11) = i Mod 2 : werte(27) = 3 : werte(29) = i
            Assert.True(Zeigen(werte))
            Assert.Equal(heizung(i), form.TextBox15.Text)
            Assert.Equal(pumpe(i), form.TextBox14.Text)
            Assert.Equal({"A", "B"}(i Mod 2), form.TextBox18.Text)
        Next
    End Sub

    <Fact>
    Public Sub Disconnect_ClosesTheSocket()
        Verbinden()
        form.bt_disconnect.PerformClick()
        Assert.Equal("No Connection", form.sb_status.Text)
        Assert.True(form.bt_connect.Enabled)
        Assert.False(form.bt_disconnect.Enabled)
        ' Receive returning 0 bytes shows that the form closed its end of the connection.
        Assert.Equal(0, controller.Receive(New Byte(0) {}))
    End Sub

    <Fact>
    Public Sub Disconnect_ByTheController_EndsTheConnection()
        Verbinden()
        ' The form must notice the end of the stream by itself and reset its buttons.
        controller.Shutdown(SocketShutdown.Both)
        Assert.True(Warten(Function() form.sb_status.Text = "No Connection"))
        Assert.True(Warten(Function() form.bt_connect.Enabled))
        Assert.False(form.bt_disconnect.Enabled)
    End Sub

    <Fact>
    Public Sub SendMode_FreezesTheDisplay_ReceiveModeResumesIt()
        Verbinden()
        Dim werte(31) As Single
        werte(0) = 1
        Assert.True(Zeigen(werte))
        form.bt_send.PerformClick()
        Assert.Equal("O", Empfangen(1))
        werte(0) = 2
        ' In send mode incoming blocks are not shown, so the time stays "0:0:1".
        Assert.False(Zeigen(werte))
        form.bt_empfang.PerformClick()
        Assert.Equal("N", Empfangen(1))
        Assert.True(Zeigen(werte))
    End Sub

    <Fact>
    Public Sub Settings_AreSentOnlyInSendMode_AsLetterValueCR()
        Verbinden()
        form.TextBox2.Text = "1234,56"
        form.ComboBox3.Text = "EIN"
        ' These clicks come before send mode, so "O" must be the first byte the controller sees.
        form.Gaszähler.PerformClick()
        form.Button5.PerformClick()
        form.bt_send.PerformClick()
        Assert.Equal("O", Empfangen(1))
        form.ComboBox4.Text = "B"
        form.ComboBox2.Text = "AUTO"
        form.TextBox20.Text = "30,5"
        form.TextBox19.Text = "22"
        form.TextBox11.Text = "-2"
        form.TextBox8.Text = "7:5:3"
        form.TextBox10.Text = "15.12.26"
        ' The nth button sends the nth piece of erwartet, each made of a letter, a value and CR. A
        ' comma in a value goes out as a dot, so "1234,56" becomes "J1234.56".
        For Each knopf As Button In {form.Gaszähler, form.Button6, form.Button5, form.Button4, form.Button3,
                                     form.Button8, form.Button9, form.Button2, form.Button11}
            knopf.PerformClick()
        Next
        Dim erwartet As String = "J1234.56" & vbCr & "K1" & vbCr & "T1" & vbCr & "X2" & vbCr & "P30.5" & vbCr &
            "Q22" & vbCr & "S-2" & vbCr & "I7:5:3" & vbCr & "H15.12.26" & vbCr
        Assert.Equal(erwartet, Empfangen(erwartet.Length))
        form.bt_disconnect.PerformClick()
        ' After disconnecting, a settings click only leaves the "No Connection" status.
        form.Button8.PerformClick()
        Assert.Equal("No Connection", form.sb_status.Text)
    End Sub

    <Fact>
    Public Sub ResetGas_SendsRAlone()
        Verbinden()
        form.bt_send.PerformClick()
        form.Button10.PerformClick()
        form.bt_empfang.PerformClick()
        ' Button10 sends the single letter R, with no value or CR, between the mode letters.
        Assert.Equal("ORN", Empfangen(3))
        form.bt_send.PerformClick()
        form.bt_disconnect.PerformClick()
        form.Button10.PerformClick()
        Assert.Equal("No Connection", form.sb_status.Text)
    End Sub

    <Fact>
    Public Sub Close_AsksFirst_NoKeepsIt_YesClosesConnectionAndWindow()
        Verbinden()
        ' The answer timer must start before the click, because PerformClick does not return while
        ' the message box is open.
        Antworten("No")
        form.Button15.PerformClick()
        Assert.True(form.Visible)
        Assert.False(form.bt_connect.Enabled)
        Antworten("Yes")
        form.Button15.PerformClick()
        Assert.True(Warten(Function() form.IsDisposed))
        ' Confirming closes the socket as well as the window.
        Assert.Equal(0, controller.Receive(New Byte(0) {}))
    End Sub
End Class
