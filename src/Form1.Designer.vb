<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.tb_ip = New System.Windows.Forms.TextBox()
        Me.tb_port = New System.Windows.Forms.TextBox()
        Me.bt_connect = New System.Windows.Forms.Button()
        Me.bt_disconnect = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.bt_send = New System.Windows.Forms.Button()
        Me.bt_empfang = New System.Windows.Forms.Button()
        Me.TextBox9 = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.TextBox32 = New System.Windows.Forms.TextBox()
        Me.TextBox10 = New System.Windows.Forms.TextBox()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.TextBox8 = New System.Windows.Forms.TextBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBox130 = New System.Windows.Forms.TextBox()
        Me.TextBox133 = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.TextBox6 = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.TextBox17 = New System.Windows.Forms.TextBox()
        Me.TextBox25 = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.TextBox11 = New System.Windows.Forms.TextBox()
        Me.TextBox16 = New System.Windows.Forms.TextBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.TextBox7 = New System.Windows.Forms.TextBox()
        Me.TextBox30 = New System.Windows.Forms.TextBox()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.TextBox20 = New System.Windows.Forms.TextBox()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.TextBox19 = New System.Windows.Forms.TextBox()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.ComboBox3 = New System.Windows.Forms.ComboBox()
        Me.TextBox15 = New System.Windows.Forms.TextBox()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.TextBox14 = New System.Windows.Forms.TextBox()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.ComboBox4 = New System.Windows.Forms.ComboBox()
        Me.TextBox18 = New System.Windows.Forms.TextBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Gaszähler = New System.Windows.Forms.Button()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.TextBox23 = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.TextBox22 = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.TextBox24 = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.TextBox26 = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.TextBox27 = New System.Windows.Forms.TextBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.TextBox28 = New System.Windows.Forms.TextBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.TextBox29 = New System.Windows.Forms.TextBox()
        Me.Button15 = New System.Windows.Forms.Button()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.sb_status = New System.Windows.Forms.ToolStripStatusLabel()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.tb_ip)
        Me.GroupBox1.Controls.Add(Me.tb_port)
        Me.GroupBox1.Controls.Add(Me.bt_connect)
        Me.GroupBox1.Controls.Add(Me.bt_disconnect)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(360, 55)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.Text = "Verbindung (IP / Port)"
        '
        'tb_ip
        '
        Me.tb_ip.Location = New System.Drawing.Point(10, 22)
        Me.tb_ip.Name = "tb_ip"
        Me.tb_ip.Size = New System.Drawing.Size(120, 20)
        Me.tb_ip.TabIndex = 0
        '
        'tb_port
        '
        Me.tb_port.Location = New System.Drawing.Point(136, 22)
        Me.tb_port.Name = "tb_port"
        Me.tb_port.Size = New System.Drawing.Size(60, 20)
        Me.tb_port.TabIndex = 1
        '
        'bt_connect
        '
        Me.bt_connect.Location = New System.Drawing.Point(202, 20)
        Me.bt_connect.Name = "bt_connect"
        Me.bt_connect.Size = New System.Drawing.Size(72, 23)
        Me.bt_connect.TabIndex = 2
        Me.bt_connect.Text = "Verbinden"
        '
        'bt_disconnect
        '
        Me.bt_disconnect.Enabled = False
        Me.bt_disconnect.Location = New System.Drawing.Point(280, 20)
        Me.bt_disconnect.Name = "bt_disconnect"
        Me.bt_disconnect.Size = New System.Drawing.Size(72, 23)
        Me.bt_disconnect.TabIndex = 3
        Me.bt_disconnect.Text = "Trennen"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.bt_send)
        Me.GroupBox3.Controls.Add(Me.bt_empfang)
        Me.GroupBox3.Controls.Add(Me.TextBox9)
        Me.GroupBox3.Location = New System.Drawing.Point(380, 12)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(368, 55)
        Me.GroupBox3.TabIndex = 1
        Me.GroupBox3.Text = "Datenübertragung"
        '
        'bt_send
        '
        Me.bt_send.Enabled = False
        Me.bt_send.Location = New System.Drawing.Point(10, 20)
        Me.bt_send.Name = "bt_send"
        Me.bt_send.Size = New System.Drawing.Size(80, 23)
        Me.bt_send.TabIndex = 0
        Me.bt_send.Text = "Senden"
        '
        'bt_empfang
        '
        Me.bt_empfang.Location = New System.Drawing.Point(96, 20)
        Me.bt_empfang.Name = "bt_empfang"
        Me.bt_empfang.Size = New System.Drawing.Size(80, 23)
        Me.bt_empfang.TabIndex = 1
        Me.bt_empfang.Text = "Empfang"
        '
        'TextBox9
        '
        Me.TextBox9.Location = New System.Drawing.Point(182, 22)
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox9.Size = New System.Drawing.Size(80, 20)
        Me.TextBox9.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 75)
        Me.Label2.Name = "Label2"
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Label2"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.TextBox32)
        Me.GroupBox4.Controls.Add(Me.TextBox10)
        Me.GroupBox4.Controls.Add(Me.Button11)
        Me.GroupBox4.Controls.Add(Me.TextBox8)
        Me.GroupBox4.Controls.Add(Me.Button2)
        Me.GroupBox4.Location = New System.Drawing.Point(12, 100)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(360, 82)
        Me.GroupBox4.TabIndex = 3
        Me.GroupBox4.Text = "Datum / Uhrzeit"
        '
        'TextBox32
        '
        Me.TextBox32.Location = New System.Drawing.Point(10, 22)
        Me.TextBox32.Name = "TextBox32"
        Me.TextBox32.Size = New System.Drawing.Size(100, 20)
        Me.TextBox32.TabIndex = 0
        '
        'TextBox10
        '
        Me.TextBox10.Location = New System.Drawing.Point(116, 22)
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox10.Size = New System.Drawing.Size(100, 20)
        Me.TextBox10.TabIndex = 1
        '
        'Button11
        '
        Me.Button11.Location = New System.Drawing.Point(222, 20)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(80, 23)
        Me.Button11.TabIndex = 2
        Me.Button11.Text = "Datum"
        '
        'TextBox8
        '
        Me.TextBox8.Location = New System.Drawing.Point(116, 51)
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.Size = New System.Drawing.Size(100, 20)
        Me.TextBox8.TabIndex = 3
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(222, 49)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(80, 23)
        Me.Button2.TabIndex = 4
        Me.Button2.Text = "Uhrzeit"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 198)
        Me.Label1.Name = "Label1"
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Vorlauf-Soll / Vorlauf-Ist"
        '
        'TextBox130
        '
        Me.TextBox130.Location = New System.Drawing.Point(170, 195)
        Me.TextBox130.Name = "TextBox130"
        Me.TextBox130.Size = New System.Drawing.Size(60, 20)
        Me.TextBox130.TabIndex = 5
        '
        'TextBox133
        '
        Me.TextBox133.Location = New System.Drawing.Point(236, 195)
        Me.TextBox133.Name = "TextBox133"
        Me.TextBox133.Size = New System.Drawing.Size(60, 20)
        Me.TextBox133.TabIndex = 6
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 225)
        Me.Label3.Name = "Label3"
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Rücklauf / Fußboden-Vorlauf"
        '
        'TextBox4
        '
        Me.TextBox4.Location = New System.Drawing.Point(170, 222)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(60, 20)
        Me.TextBox4.TabIndex = 8
        '
        'TextBox6
        '
        Me.TextBox6.Location = New System.Drawing.Point(236, 222)
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Size = New System.Drawing.Size(60, 20)
        Me.TextBox6.TabIndex = 9
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(12, 252)
        Me.Label17.Name = "Label17"
        Me.Label17.TabIndex = 10
        Me.Label17.Text = "Aussen / Wohnzimmer"
        '
        'TextBox17
        '
        Me.TextBox17.Location = New System.Drawing.Point(170, 249)
        Me.TextBox17.Name = "TextBox17"
        Me.TextBox17.Size = New System.Drawing.Size(60, 20)
        Me.TextBox17.TabIndex = 11
        '
        'TextBox25
        '
        Me.TextBox25.Location = New System.Drawing.Point(236, 249)
        Me.TextBox25.Name = "TextBox25"
        Me.TextBox25.Size = New System.Drawing.Size(60, 20)
        Me.TextBox25.TabIndex = 12
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(12, 279)
        Me.Label23.Name = "Label23"
        Me.Label23.TabIndex = 13
        Me.Label23.Text = "Offset Aussen / Vorlauf"
        '
        'TextBox11
        '
        Me.TextBox11.Location = New System.Drawing.Point(170, 276)
        Me.TextBox11.Name = "TextBox11"
        Me.TextBox11.Size = New System.Drawing.Size(60, 20)
        Me.TextBox11.TabIndex = 14
        '
        'TextBox16
        '
        Me.TextBox16.Location = New System.Drawing.Point(236, 276)
        Me.TextBox16.Name = "TextBox16"
        Me.TextBox16.Size = New System.Drawing.Size(60, 20)
        Me.TextBox16.TabIndex = 15
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(12, 306)
        Me.Label40.Name = "Label40"
        Me.Label40.TabIndex = 16
        Me.Label40.Text = "Druck Vorlauf / Soll"
        '
        'TextBox7
        '
        Me.TextBox7.Location = New System.Drawing.Point(170, 303)
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.Size = New System.Drawing.Size(60, 20)
        Me.TextBox7.TabIndex = 17
        '
        'TextBox30
        '
        Me.TextBox30.Location = New System.Drawing.Point(236, 303)
        Me.TextBox30.Name = "TextBox30"
        Me.TextBox30.Size = New System.Drawing.Size(60, 20)
        Me.TextBox30.TabIndex = 18
        '
        'Button9
        '
        Me.Button9.Location = New System.Drawing.Point(302, 275)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(70, 23)
        Me.Button9.TabIndex = 19
        Me.Button9.Text = "Offset"
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(12, 328)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(150, 23)
        Me.Button3.TabIndex = 20
        Me.Button3.Text = "Pumpe EIN"
        '
        'TextBox20
        '
        Me.TextBox20.Location = New System.Drawing.Point(170, 330)
        Me.TextBox20.Name = "TextBox20"
        Me.TextBox20.Size = New System.Drawing.Size(60, 20)
        Me.TextBox20.TabIndex = 21
        '
        'Button8
        '
        Me.Button8.Location = New System.Drawing.Point(12, 355)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(150, 23)
        Me.Button8.TabIndex = 22
        Me.Button8.Text = "Pumpe AUS"
        '
        'TextBox19
        '
        Me.TextBox19.Location = New System.Drawing.Point(170, 357)
        Me.TextBox19.Name = "TextBox19"
        Me.TextBox19.Size = New System.Drawing.Size(60, 20)
        Me.TextBox19.TabIndex = 23
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(380, 78)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(90, 23)
        Me.Button5.TabIndex = 24
        Me.Button5.Text = "Heizung"
        '
        'ComboBox3
        '
        Me.ComboBox3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox3.Items.AddRange(New Object() {"AUS", "EIN", "AUTO"})
        Me.ComboBox3.Location = New System.Drawing.Point(476, 79)
        Me.ComboBox3.Name = "ComboBox3"
        Me.ComboBox3.Size = New System.Drawing.Size(80, 21)
        Me.ComboBox3.TabIndex = 25
        '
        'TextBox15
        '
        Me.TextBox15.Location = New System.Drawing.Point(562, 79)
        Me.TextBox15.Name = "TextBox15"
        Me.TextBox15.Size = New System.Drawing.Size(110, 20)
        Me.TextBox15.TabIndex = 26
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(380, 105)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(90, 23)
        Me.Button4.TabIndex = 27
        Me.Button4.Text = "Pumpe"
        '
        'ComboBox2
        '
        Me.ComboBox2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox2.Items.AddRange(New Object() {"AUS", "EIN", "AUTO"})
        Me.ComboBox2.Location = New System.Drawing.Point(476, 106)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(80, 21)
        Me.ComboBox2.TabIndex = 28
        '
        'TextBox14
        '
        Me.TextBox14.Location = New System.Drawing.Point(562, 106)
        Me.TextBox14.Name = "TextBox14"
        Me.TextBox14.Size = New System.Drawing.Size(110, 20)
        Me.TextBox14.TabIndex = 29
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(380, 132)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(90, 23)
        Me.Button6.TabIndex = 30
        Me.Button6.Text = "Heizkurve"
        '
        'ComboBox4
        '
        Me.ComboBox4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox4.Items.AddRange(New Object() {"A", "B"})
        Me.ComboBox4.Location = New System.Drawing.Point(476, 133)
        Me.ComboBox4.Name = "ComboBox4"
        Me.ComboBox4.Size = New System.Drawing.Size(80, 21)
        Me.ComboBox4.TabIndex = 31
        '
        'TextBox18
        '
        Me.TextBox18.Location = New System.Drawing.Point(562, 133)
        Me.TextBox18.Name = "TextBox18"
        Me.TextBox18.Size = New System.Drawing.Size(110, 20)
        Me.TextBox18.TabIndex = 32
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Gaszähler)
        Me.GroupBox5.Controls.Add(Me.TextBox2)
        Me.GroupBox5.Controls.Add(Me.Button10)
        Me.GroupBox5.Controls.Add(Me.Label11)
        Me.GroupBox5.Controls.Add(Me.TextBox23)
        Me.GroupBox5.Controls.Add(Me.Label13)
        Me.GroupBox5.Controls.Add(Me.TextBox22)
        Me.GroupBox5.Controls.Add(Me.Label14)
        Me.GroupBox5.Controls.Add(Me.TextBox24)
        Me.GroupBox5.Controls.Add(Me.Label18)
        Me.GroupBox5.Controls.Add(Me.TextBox26)
        Me.GroupBox5.Controls.Add(Me.Label32)
        Me.GroupBox5.Controls.Add(Me.TextBox27)
        Me.GroupBox5.Controls.Add(Me.Label33)
        Me.GroupBox5.Controls.Add(Me.TextBox28)
        Me.GroupBox5.Controls.Add(Me.Label34)
        Me.GroupBox5.Controls.Add(Me.TextBox29)
        Me.GroupBox5.Location = New System.Drawing.Point(380, 165)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(368, 245)
        Me.GroupBox5.TabIndex = 33
        Me.GroupBox5.Text = "Gas"
        '
        'Gaszähler
        '
        Me.Gaszähler.Location = New System.Drawing.Point(10, 20)
        Me.Gaszähler.Name = "Gaszähler"
        Me.Gaszähler.Size = New System.Drawing.Size(90, 23)
        Me.Gaszähler.TabIndex = 0
        Me.Gaszähler.Text = "Gaszähler"
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(106, 22)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(90, 20)
        Me.TextBox2.TabIndex = 1
        '
        'Button10
        '
        Me.Button10.Location = New System.Drawing.Point(202, 20)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(90, 23)
        Me.Button10.TabIndex = 2
        Me.Button10.Text = "Reset Gas"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(10, 55)
        Me.Label11.Name = "Label11"
        Me.Label11.TabIndex = 3
        Me.Label11.Text = "Gas 0. Tag"
        '
        'TextBox23
        '
        Me.TextBox23.Location = New System.Drawing.Point(106, 52)
        Me.TextBox23.Name = "TextBox23"
        Me.TextBox23.Size = New System.Drawing.Size(90, 20)
        Me.TextBox23.TabIndex = 4
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(10, 82)
        Me.Label13.Name = "Label13"
        Me.Label13.TabIndex = 5
        Me.Label13.Text = "Gas 1. Tag"
        '
        'TextBox22
        '
        Me.TextBox22.Location = New System.Drawing.Point(106, 79)
        Me.TextBox22.Name = "TextBox22"
        Me.TextBox22.Size = New System.Drawing.Size(90, 20)
        Me.TextBox22.TabIndex = 6
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(10, 109)
        Me.Label14.Name = "Label14"
        Me.Label14.TabIndex = 7
        Me.Label14.Text = "Gas 2. Tag"
        '
        'TextBox24
        '
        Me.TextBox24.Location = New System.Drawing.Point(106, 106)
        Me.TextBox24.Name = "TextBox24"
        Me.TextBox24.Size = New System.Drawing.Size(90, 20)
        Me.TextBox24.TabIndex = 8
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(10, 136)
        Me.Label18.Name = "Label18"
        Me.Label18.TabIndex = 9
        Me.Label18.Text = "Gas 3. Tag"
        '
        'TextBox26
        '
        Me.TextBox26.Location = New System.Drawing.Point(106, 133)
        Me.TextBox26.Name = "TextBox26"
        Me.TextBox26.Size = New System.Drawing.Size(90, 20)
        Me.TextBox26.TabIndex = 10
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(10, 163)
        Me.Label32.Name = "Label32"
        Me.Label32.TabIndex = 11
        Me.Label32.Text = "Gas 4. Tag"
        '
        'TextBox27
        '
        Me.TextBox27.Location = New System.Drawing.Point(106, 160)
        Me.TextBox27.Name = "TextBox27"
        Me.TextBox27.Size = New System.Drawing.Size(90, 20)
        Me.TextBox27.TabIndex = 12
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(10, 190)
        Me.Label33.Name = "Label33"
        Me.Label33.TabIndex = 13
        Me.Label33.Text = "Gas 5. Tag"
        '
        'TextBox28
        '
        Me.TextBox28.Location = New System.Drawing.Point(106, 187)
        Me.TextBox28.Name = "TextBox28"
        Me.TextBox28.Size = New System.Drawing.Size(90, 20)
        Me.TextBox28.TabIndex = 14
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(10, 217)
        Me.Label34.Name = "Label34"
        Me.Label34.TabIndex = 15
        Me.Label34.Text = "Gas 6. Tag"
        '
        'TextBox29
        '
        Me.TextBox29.Location = New System.Drawing.Point(106, 214)
        Me.TextBox29.Name = "TextBox29"
        Me.TextBox29.Size = New System.Drawing.Size(90, 20)
        Me.TextBox29.TabIndex = 16
        '
        'Button15
        '
        Me.Button15.Location = New System.Drawing.Point(668, 418)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(80, 23)
        Me.Button15.TabIndex = 34
        Me.Button15.Text = "Schließen"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.sb_status})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 450)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(760, 22)
        Me.StatusStrip1.TabIndex = 35
        '
        'sb_status
        '
        Me.sb_status.Name = "sb_status"
        Me.sb_status.Text = "No Connection"
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(760, 472)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TextBox130)
        Me.Controls.Add(Me.TextBox133)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.TextBox4)
        Me.Controls.Add(Me.TextBox6)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.TextBox17)
        Me.Controls.Add(Me.TextBox25)
        Me.Controls.Add(Me.Label23)
        Me.Controls.Add(Me.TextBox11)
        Me.Controls.Add(Me.TextBox16)
        Me.Controls.Add(Me.Label40)
        Me.Controls.Add(Me.TextBox7)
        Me.Controls.Add(Me.TextBox30)
        Me.Controls.Add(Me.Button9)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.TextBox20)
        Me.Controls.Add(Me.Button8)
        Me.Controls.Add(Me.TextBox19)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.ComboBox3)
        Me.Controls.Add(Me.TextBox15)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.ComboBox2)
        Me.Controls.Add(Me.TextBox14)
        Me.Controls.Add(Me.Button6)
        Me.Controls.Add(Me.ComboBox4)
        Me.Controls.Add(Me.TextBox18)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.Button15)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Name = "Form1"
        Me.Text = "Heizung online"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tb_ip As System.Windows.Forms.TextBox
    Friend WithEvents tb_port As System.Windows.Forms.TextBox
    Friend WithEvents TextBox9 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox130 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox133 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox17 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox25 As System.Windows.Forms.TextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents TextBox11 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox16 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox7 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox30 As System.Windows.Forms.TextBox
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents TextBox20 As System.Windows.Forms.TextBox
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents TextBox19 As System.Windows.Forms.TextBox
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents ComboBox3 As System.Windows.Forms.ComboBox
    Friend WithEvents TextBox15 As System.Windows.Forms.TextBox
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents TextBox14 As System.Windows.Forms.TextBox
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents ComboBox4 As System.Windows.Forms.ComboBox
    Friend WithEvents TextBox18 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Button15 As System.Windows.Forms.Button
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents sb_status As System.Windows.Forms.ToolStripStatusLabel
End Class
