' Stand-in for the heating controller, a device that cannot be had here. It is not the
' controller: it only lets Heizung online run against something. It listens on 127.0.0.1 at the
' port given on the command line, serves one program at a time, sends its 32 values about once a
' second as one 128-byte block of Singles and applies the commands it receives to them.
Imports System.Globalization
Imports System.Net
Imports System.Net.Sockets

Module Heizungsregler
    ' In the order and at the offsets that Do_Update reads them.
    Private ReadOnly Namen As String() = {"_sec", "_min", "_hour", "_year", "_month", "_day", "_weekday",
        "Temp_out", "T_off", "Tvist", "Trück", "HeizKurve", "Vist", "Vsoll", "Daten", "Pein", "Paus",
        "Twoz", "Tauß", "Gas0", "Gas1", "Gas2", "Gas3", "Gas4", "Gas5", "Gas6", "Gas_1", "Heizung",
        "Regelung", "Fb_Pumpe_Status", "Tvsoll", "Fbvor"}
    Private ReadOnly Werte As Single() = {0, 0, 0, 0, 0, 0, 0,
        2, 0, 45.3, 38.1, 0, 1.8, 2, 0, 25, 22,
        21.4, 3.6, 4.21, 5.03, 3.87, 4.5, 6.12, 5.55, 4.98, 12345.67, 2,
        0, 2, 46, 32.5}
    ' The value that each setting's letter sets.
    Private ReadOnly Ziele As New Dictionary(Of Char, String) From {{"J"c, "Gas_1"}, {"K"c, "HeizKurve"},
        {"T"c, "Heizung"}, {"X"c, "Fb_Pumpe_Status"}, {"P"c, "Pein"}, {"Q"c, "Paus"}, {"S"c, "T_off"}}
    ' The stand-in's clock: the computer's time plus what "I" and "H" moved it by.
    Private Versatz As TimeSpan = TimeSpan.Zero

    Sub Main(args As String())
        Dim listener As New TcpListener(IPAddress.Loopback, Integer.Parse(args(0)))
        listener.Start()
        Console.WriteLine("Heizungsregler (stand-in) listening on 127.0.0.1:" & args(0))
        Do
            Using client As Socket = listener.AcceptSocket()
                Console.WriteLine("Program connected")
                Try
                    Bedienen(client)
                Catch ex As SocketException
                End Try
                Console.WriteLine("Program disconnected")
            End Using
        Loop
    End Sub

    Private Sub Bedienen(client As Socket)
        Dim befehl As String = Nothing
        Dim puffer(255) As Byte
        Dim naechsterBlock As DateTime = DateTime.Now
        Do
            If DateTime.Now >= naechsterBlock Then
                client.Send(Block())
                naechsterBlock = DateTime.Now.AddSeconds(1)
            End If
            If client.Poll(100000, SelectMode.SelectRead) Then
                Dim anzahl As Integer = client.Receive(puffer)
                If anzahl = 0 Then Return
                For i As Integer = 0 To anzahl - 1
                    Dim c As Char = ChrW(puffer(i))
                    If befehl Is Nothing Then
                        ' "O", "N" and "R" come alone; every other letter is followed by a value and CR.
                        If "ONR".Contains(c) Then Ausfuehren(c, "") Else befehl = c
                    ElseIf c = vbCr Then
                        Ausfuehren(befehl(0), befehl.Substring(1))
                        befehl = Nothing
                    ElseIf c <> vbLf Then
                        befehl &= c
                    End If
                Next
            End If
        Loop
    End Sub

    Private Function Block() As Byte()
        Dim jetzt As DateTime = DateTime.Now + Versatz
        Dim uhr As Single() = {jetzt.Second, jetzt.Minute, jetzt.Hour, jetzt.Year Mod 100, jetzt.Month, jetzt.Day, (jetzt.DayOfWeek + 6) Mod 7}
        uhr.CopyTo(Werte, 0)
        Dim daten(127) As Byte
        For i As Integer = 0 To 31
            BitConverter.GetBytes(Werte(i)).CopyTo(daten, 4 * i)
        Next
        Return daten
    End Function

    Private Sub Ausfuehren(buchstabe As Char, wert As String)
        Dim gesetzt As String
        Try
            Select Case buchstabe
                Case "O"c : gesetzt = "send mode, no value changed"
                Case "N"c : gesetzt = "receive mode, no value changed"
                Case "R"c
                    For i As Integer = 19 To 25 : Werte(i) = 0 : Next
                    gesetzt = "Gas0 to Gas6 = 0"
                Case "I"c, "H"c
                    Dim jetzt As DateTime = DateTime.Now + Versatz
                    Dim teile As Integer() = Array.ConvertAll(wert.Split(":"c, "."c), AddressOf Integer.Parse)
                    Dim neu As DateTime
                    If buchstabe = "I"c Then
                        neu = jetzt.Date + New TimeSpan(teile(0), teile(1), teile(2))
                    Else
                        neu = New DateTime(2000 + teile(2) Mod 100, teile(1), teile(0)) + jetzt.TimeOfDay
                    End If
                    Versatz += neu - jetzt
                    gesetzt = "clock = " & neu.ToString("d.M.yy H:m:s", CultureInfo.InvariantCulture)
                Case Else
                    Dim index As Integer = Array.IndexOf(Namen, Ziele(buchstabe))
                    Werte(index) = Single.Parse(wert, CultureInfo.InvariantCulture)
                    gesetzt = Namen(index) & " = " & Werte(index).ToString(CultureInfo.InvariantCulture)
            End Select
        Catch ex As Exception
            gesetzt = "not applied: " & ex.Message
        End Try
        Console.WriteLine(buchstabe & wert & " -> " & gesetzt)
    End Sub
End Module
