' Holds a form's controls and a set of private properties that Do_Update fills from the byte
' buffer receivedData. The buffer is read as consecutive 4-byte floats at fixed offsets, so
' Do_Update must run after a complete buffer has arrived and before any code reads the properties.
' Time fields are kept as Byte and the other values as Single. The load and text-changed handlers
' have empty bodies.
Imports System.IO.Ports
Imports System.Threading 'Für Timer-Klasse
Imports System.ComponentModel 'Container, BackgroundWorker
Imports System.Windows.Forms 'Timer,SaveFileDialog
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents lets the handlers below attach to these controls through Handles clauses, as
    ''' TextBox32, TextBox10 and TextBox8 do.
    ''' </summary>
    Friend WithEvents bt_connect As System.Windows.Forms.Button
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents bt_disconnect As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents bt_send As System.Windows.Forms.Button
    Friend WithEvents bt_empfang As System.Windows.Forms.Button
    Friend WithEvents TextBox24 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox23 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox22 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox26 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox27 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox28 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox29 As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Gaszähler As System.Windows.Forms.Button
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox10 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox32 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox8 As System.Windows.Forms.TextBox
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label

    ''' <summary>
    ''' Empty body, so loading the form sets up none of the properties; they stay zero until
    ''' Do_Update runs.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub
#Region "Datenzuweisung"
    ''' <summary>
    ''' Do_Update writes float values into these seven Byte properties through implicit narrowing.
    ''' </summary>
    Private Property _sec As Byte 'Echtzeitwerte in Register 30001
    Private Property _min As Byte
    Private Property _hour As Byte
    Private Property _year As Byte
    Private Property _month As Byte
    Private Property _day As Byte
    Private Property _weekday As Byte
    ''' <summary>
    ''' Declared first but read last, from offset 124 in Do_Update.
    ''' </summary>
    Private Property Fbvor As Single 'Register 366 & 367  -  31023
    Private Property Temp_out As Single
    Private Property T_off As Single
    ''' <summary>
    ''' Do_Update does not assign this Short, so it keeps its default of 0 unless other code sets
    ''' it.
    ''' </summary>
    Private Property T_offi As Short
    Private Property Tvist As Single
    Private Property Trück As Single
    Private Property HeizKurve As Single
    Private Property Vist As Single
    Private Property Vsoll As Single
    Private Property Daten As Single
    Private Property Pein As Single
    Private Property Paus As Single
    Private Property Twoz As Single
    Private Property Tauß As Single

    ''' <summary>
    ''' Reads value k from offset 4*k, giving 32 values from bytes 0 to 127. For example, Trück is
    ''' value 10, so it comes from offset 40. Any reorder here shifts every later field.
    ''' BitConverter uses the machine's byte order, so the sender must match it.
    ''' </summary>
    Private Sub Do_Update()
        ' Narrowing a Single to Byte rounds to the nearest integer, with halves going to the even
        ' neighbour, so 12.5 becomes 12. A result outside 0 to 255, such as 255.5 rounding to 256,
        ' throws OverflowException and leaves the remaining fields unset.
        _sec = BitConverter.ToSingle(receivedData, 0) 'Bytes 0,1,2,3
        _min = BitConverter.ToSingle(receivedData, 4)
        _hour = BitConverter.ToSingle(receivedData, 8)
        _year = BitConverter.ToSingle(receivedData, 12)
        _month = BitConverter.ToSingle(receivedData, 16)
        _day = BitConverter.ToSingle(receivedData, 20)
        _weekday = BitConverter.ToSingle(receivedData, 24) '== 28

        ' The Single block starts at 28, which is the seven time values times 4 bytes.
        Temp_out = BitConverter.ToSingle(receivedData, 28)
        T_off = BitConverter.ToSingle(receivedData, 32)
        Tvist = BitConverter.ToSingle(receivedData, 36)
        Trück = BitConverter.ToSingle(receivedData, 40)
        HeizKurve = BitConverter.ToSingle(receivedData, 44)
        Vist = BitConverter.ToSingle(receivedData, 48)
        Vsoll = BitConverter.ToSingle(receivedData, 52)
        Daten = BitConverter.ToSingle(receivedData, 56)
        Pein = BitConverter.ToSingle(receivedData, 60)
        Paus = BitConverter.ToSingle(receivedData, 64)
        Twoz = BitConverter.ToSingle(receivedData, 68)
        Tauß = BitConverter.ToSingle(receivedData, 72)
        ' Gas0 to Gas_1 are eight consecutive values covering bytes 76 to 107.
        Gas0 = BitConverter.ToSingle(receivedData, 76)
        Gas1 = BitConverter.ToSingle(receivedData, 80)
        Gas2 = BitConverter.ToSingle(receivedData, 84)
        Gas3 = BitConverter.ToSingle(receivedData, 88)
        Gas4 = BitConverter.ToSingle(receivedData, 92)
        Gas5 = BitConverter.ToSingle(receivedData, 96)
        Gas6 = BitConverter.ToSingle(receivedData, 100)
        Gas_1 = BitConverter.ToSingle(receivedData, 104)
        Heizung = BitConverter.ToSingle(receivedData, 108)
        Regelung = BitConverter.ToSingle(receivedData, 112)
        Fb_Pumpe_Status = BitConverter.ToSingle(receivedData, 116)
        Tvsoll = BitConverter.ToSingle(receivedData, 120)
        ' This last read covers bytes 124 to 127, so receivedData must hold at least 128 bytes.
        ' With a shorter buffer, BitConverter throws on the first offset that does not fit, after
        ' the earlier fields are already assigned.
        Fbvor = BitConverter.ToSingle(receivedData, 124)
    End Sub

    Private Property Gas0 As Single '24036
    Private Property Gas1 As Single '24037
    Private Property Gas2 As Single '24038
    Private Property Gas3 As Single '24039
    Private Property Gas4 As Single '24040
    Private Property Gas5 As Single '24041
    Private Property Gas6 As Single '24042
    Private Property Gas_1 As Single '24043

    Private Property Heizung As Single '24044
    Private Property Regelung As Single '24045
    Private Property Fb_Pumpe_Status As Single ' Ausgang A.2 13075 Pumpe an = 2 aus = 0
    Private Property Tvsoll As Single  'Solltemperatur Vorlauf aus Heizkurve
    ''' <summary>
    ''' Do_Update does not assign this property, so it stays 0 unless other code sets it.
    ''' </summary>
    Private Property Fb_Pumpe_Betrieb As Single 'FB startet min.einmal täglich
#End Region

#Region "Variable für Laden und Steuern der  Heizungsdaten"
    ''' <summary>
    ''' None of these properties is assigned anywhere in this file.
    ''' </summary>
    Private Property gas As Single
    Private Property Empfang As Byte
    Private Property Senden As Byte 'Senden erst nach Laden der Heizungsdaten möglich
    Private Property start As Byte
    Private Property Kurv As Byte
    Private Property X As Byte
    Private Property n As Short

#End Region


    ''' <summary>
    ''' Wired to TextBox32 by its Handles clause, but the empty body means edits change nothing.
    ''' </summary>
    Private Sub TextBoxWoTag_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox32.TextChanged

    End Sub
    ''' <summary>
    ''' Has no Handles clause, so it runs only if attached with AddHandler; the same holds for the
    ''' month, minute and second handlers.
    ''' </summary>
    Private Sub TextBoxTag_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub TextBoxMonat_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    Private Sub TextBoxJahr_TextChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox10.TextChanged

    End Sub


    Private Sub TextBoxTime_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox8.TextChanged

    End Sub

    Private Sub TextBoxMinuten_TextChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub TextBoxSekunden_TextChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
End Class
