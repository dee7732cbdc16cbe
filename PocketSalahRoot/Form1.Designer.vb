<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Private mainMenu1 As System.Windows.Forms.MainMenu

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.mainMenu1 = New System.Windows.Forms.MainMenu
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.MenuItem5 = New System.Windows.Forms.MenuItem
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.TabPage7 = New System.Windows.Forms.TabPage
        Me.TabPage8 = New System.Windows.Forms.TabPage
        Me.TabPage9 = New System.Windows.Forms.TabPage
        Me.TabPage5 = New System.Windows.Forms.TabPage
        Me.TabPage10 = New System.Windows.Forms.TabPage
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label35 = New System.Windows.Forms.Label
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker
        Me.Button8 = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label46 = New System.Windows.Forms.Label
        Me.Label53 = New System.Windows.Forms.Label
        Me.PictureBox23 = New System.Windows.Forms.PictureBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.PictureBox4 = New System.Windows.Forms.PictureBox
        Me.PictureBox5 = New System.Windows.Forms.PictureBox
        Me.PictureBox6 = New System.Windows.Forms.PictureBox
        Me.PictureBox7 = New System.Windows.Forms.PictureBox
        Me.Label28 = New System.Windows.Forms.Label
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.Label49 = New System.Windows.Forms.Label
        Me.Label50 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.Button3 = New System.Windows.Forms.Button
        Me.ComboBox3 = New System.Windows.Forms.ComboBox
        Me.PictureBox12 = New System.Windows.Forms.PictureBox
        Me.PictureBox13 = New System.Windows.Forms.PictureBox
        Me.PictureBox14 = New System.Windows.Forms.PictureBox
        Me.PictureBox15 = New System.Windows.Forms.PictureBox
        Me.PictureBox16 = New System.Windows.Forms.PictureBox
        Me.PictureBox20 = New System.Windows.Forms.PictureBox
        Me.PictureBox21 = New System.Windows.Forms.PictureBox
        Me.Panel6 = New System.Windows.Forms.Panel
        Me.Label34 = New System.Windows.Forms.Label
        Me.PictureBox8 = New System.Windows.Forms.PictureBox
        Me.Label27 = New System.Windows.Forms.Label
        Me.Label33 = New System.Windows.Forms.Label
        Me.PictureBox9 = New System.Windows.Forms.PictureBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label14 = New System.Windows.Forms.Label
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.Label30 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.TextBox2 = New System.Windows.Forms.TextBox
        Me.Label31 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.TextBox3 = New System.Windows.Forms.TextBox
        Me.Label32 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.TextBox4 = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.ComboBox1 = New System.Windows.Forms.ComboBox
        Me.Button2 = New System.Windows.Forms.Button
        Me.PictureBox22 = New System.Windows.Forms.PictureBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.ComboBox2 = New System.Windows.Forms.ComboBox
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Label19 = New System.Windows.Forms.Label
        Me.RadioButton1 = New System.Windows.Forms.RadioButton
        Me.RadioButton2 = New System.Windows.Forms.RadioButton
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Label21 = New System.Windows.Forms.Label
        Me.RadioButton3 = New System.Windows.Forms.RadioButton
        Me.RadioButton4 = New System.Windows.Forms.RadioButton
        Me.DateTimePicker2 = New System.Windows.Forms.DateTimePicker
        Me.DateTimePicker3 = New System.Windows.Forms.DateTimePicker
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.Label29 = New System.Windows.Forms.Label
        Me.RadioButton5 = New System.Windows.Forms.RadioButton
        Me.RadioButton6 = New System.Windows.Forms.RadioButton
        Me.Button6 = New System.Windows.Forms.Button
        Me.Label44 = New System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button12 = New System.Windows.Forms.Button
        Me.Button13 = New System.Windows.Forms.Button
        Me.Button15 = New System.Windows.Forms.Button
        Me.Button16 = New System.Windows.Forms.Button
        Me.Label36 = New System.Windows.Forms.Label
        Me.Label38 = New System.Windows.Forms.Label
        Me.ComboBox4 = New System.Windows.Forms.ComboBox
        Me.Label41 = New System.Windows.Forms.Label
        Me.ComboBox5 = New System.Windows.Forms.ComboBox
        Me.Button4 = New System.Windows.Forms.Button
        Me.Label39 = New System.Windows.Forms.Label
        Me.ListBox1 = New System.Windows.Forms.ListBox
        Me.Label40 = New System.Windows.Forms.Label
        Me.Label42 = New System.Windows.Forms.Label
        Me.Label43 = New System.Windows.Forms.Label
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.Button5 = New System.Windows.Forms.Button
        Me.Label51 = New System.Windows.Forms.Label
        Me.Label45 = New System.Windows.Forms.Label
        Me.PictureBox17 = New System.Windows.Forms.PictureBox
        Me.Label47 = New System.Windows.Forms.Label
        Me.PictureBox19 = New System.Windows.Forms.PictureBox
        Me.Button7 = New System.Windows.Forms.Button
        Me.Label48 = New System.Windows.Forms.Label
        Me.PictureBox11 = New System.Windows.Forms.PictureBox
        Me.Label52 = New System.Windows.Forms.Label
        Me.PictureBox18 = New System.Windows.Forms.PictureBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer3 = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        'mainMenu1
        Me.mainMenu1.MenuItems.Add(Me.MenuItem2)
        Me.MenuItem2.Text = "Exit"
        Me.mainMenu1.MenuItems.Add(Me.MenuItem4)
        Me.MenuItem4.Text = "Copyright"
        Me.mainMenu1.MenuItems.Add(Me.MenuItem5)
        Me.MenuItem5.Text = "Pocket Salah Calendar"
        'TabControl1
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage7)
        Me.TabControl1.Controls.Add(Me.TabPage8)
        Me.TabControl1.Controls.Add(Me.TabPage9)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Controls.Add(Me.TabPage10)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(240, 268)
        'TabPage1
        Me.TabPage1.Controls.Add(Me.Panel5)
        Me.TabPage1.Controls.Add(Me.Label35)
        Me.TabPage1.Controls.Add(Me.DateTimePicker1)
        Me.TabPage1.Controls.Add(Me.Button8)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.Label46)
        Me.TabPage1.Controls.Add(Me.Label53)
        Me.TabPage1.Controls.Add(Me.PictureBox23)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.Label8)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.Label9)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.Label10)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.Label11)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.Label12)
        Me.TabPage1.Controls.Add(Me.Label7)
        Me.TabPage1.Controls.Add(Me.Label13)
        Me.TabPage1.Controls.Add(Me.PictureBox2)
        Me.TabPage1.Controls.Add(Me.PictureBox3)
        Me.TabPage1.Controls.Add(Me.PictureBox4)
        Me.TabPage1.Controls.Add(Me.PictureBox5)
        Me.TabPage1.Controls.Add(Me.PictureBox6)
        Me.TabPage1.Controls.Add(Me.PictureBox7)
        Me.TabPage1.Controls.Add(Me.Label28)
        Me.TabPage1.Controls.Add(Me.ProgressBar1)
        Me.TabPage1.Controls.Add(Me.Label49)
        Me.TabPage1.Controls.Add(Me.Label50)
        Me.TabPage1.Controls.Add(Me.Label24)
        Me.TabPage1.Controls.Add(Me.Button3)
        Me.TabPage1.Controls.Add(Me.ComboBox3)
        Me.TabPage1.Controls.Add(Me.PictureBox12)
        Me.TabPage1.Controls.Add(Me.PictureBox13)
        Me.TabPage1.Controls.Add(Me.PictureBox14)
        Me.TabPage1.Controls.Add(Me.PictureBox15)
        Me.TabPage1.Controls.Add(Me.PictureBox16)
        Me.TabPage1.Controls.Add(Me.PictureBox20)
        Me.TabPage1.Controls.Add(Me.PictureBox21)
        Me.TabPage1.Controls.Add(Me.Panel6)
        Me.TabPage1.Controls.Add(Me.Panel1)
        Me.TabPage1.Location = New System.Drawing.Point(0, 0)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(214, 242)
        Me.TabPage1.Text = "Salah"
        Me.TabPage1.AutoScroll = True
        'TabPage3
        Me.TabPage3.Controls.Add(Me.Label20)
        Me.TabPage3.Controls.Add(Me.ComboBox2)
        Me.TabPage3.Controls.Add(Me.Panel2)
        Me.TabPage3.Controls.Add(Me.Panel3)
        Me.TabPage3.Controls.Add(Me.Panel4)
        Me.TabPage3.Controls.Add(Me.Button6)
        Me.TabPage3.Controls.Add(Me.Label44)
        Me.TabPage3.Controls.Add(Me.Button1)
        Me.TabPage3.Controls.Add(Me.Button12)
        Me.TabPage3.Controls.Add(Me.Button13)
        Me.TabPage3.Controls.Add(Me.Button15)
        Me.TabPage3.Controls.Add(Me.Button16)
        Me.TabPage3.Location = New System.Drawing.Point(0, 0)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(214, 242)
        Me.TabPage3.Text = "Settings"
        Me.TabPage3.AutoScroll = True
        'TabPage7
        Me.TabPage7.Controls.Add(Me.Label36)
        Me.TabPage7.Controls.Add(Me.Label38)
        Me.TabPage7.Controls.Add(Me.ComboBox4)
        Me.TabPage7.Controls.Add(Me.Label41)
        Me.TabPage7.Controls.Add(Me.ComboBox5)
        Me.TabPage7.Controls.Add(Me.Button4)
        Me.TabPage7.Controls.Add(Me.Label39)
        Me.TabPage7.Controls.Add(Me.ListBox1)
        Me.TabPage7.Location = New System.Drawing.Point(0, 0)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Size = New System.Drawing.Size(214, 242)
        Me.TabPage7.Text = "Month"
        Me.TabPage7.AutoScroll = True
        'TabPage8
        Me.TabPage8.Controls.Add(Me.Label40)
        Me.TabPage8.Controls.Add(Me.Label42)
        Me.TabPage8.Controls.Add(Me.Label43)
        Me.TabPage8.Controls.Add(Me.CheckBox1)
        Me.TabPage8.Controls.Add(Me.Button5)
        Me.TabPage8.Controls.Add(Me.Label51)
        Me.TabPage8.Location = New System.Drawing.Point(0, 0)
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage8.Size = New System.Drawing.Size(214, 242)
        Me.TabPage8.Text = "Annual"
        Me.TabPage8.AutoScroll = True
        'TabPage9
        Me.TabPage9.Controls.Add(Me.Label45)
        Me.TabPage9.Controls.Add(Me.PictureBox17)
        Me.TabPage9.Controls.Add(Me.Label47)
        Me.TabPage9.Controls.Add(Me.PictureBox19)
        Me.TabPage9.Controls.Add(Me.Button7)
        Me.TabPage9.Location = New System.Drawing.Point(0, 0)
        Me.TabPage9.Name = "TabPage9"
        Me.TabPage9.Size = New System.Drawing.Size(214, 242)
        Me.TabPage9.Text = "Help"
        Me.TabPage9.AutoScroll = True
        'TabPage5
        Me.TabPage5.Controls.Add(Me.Label48)
        Me.TabPage5.Controls.Add(Me.PictureBox11)
        Me.TabPage5.Location = New System.Drawing.Point(0, 0)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(214, 242)
        Me.TabPage5.Text = "Donate"
        Me.TabPage5.AutoScroll = True
        'TabPage10
        Me.TabPage10.Controls.Add(Me.Label52)
        Me.TabPage10.Controls.Add(Me.PictureBox18)
        Me.TabPage10.Controls.Add(Me.PictureBox1)
        Me.TabPage10.Location = New System.Drawing.Point(0, 0)
        Me.TabPage10.Name = "TabPage10"
        Me.TabPage10.Size = New System.Drawing.Size(214, 242)
        Me.TabPage10.Text = "About"
        Me.TabPage10.AutoScroll = True
        'Panel5
        Me.Panel5.Controls.Add(Me.Label25)
        Me.Panel5.Controls.Add(Me.Label26)
        Me.Panel5.Controls.Add(Me.Label23)
        Me.Panel5.Controls.Add(Me.Label22)
        Me.Panel5.Location = New System.Drawing.Point(2, 2)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(212, 42)
        'Label25
        Me.Label25.Location = New System.Drawing.Point(2, 2)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(106, 18)
        Me.Label25.Text = "12:00 AM"
        Me.Label25.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        'Label26
        Me.Label26.Location = New System.Drawing.Point(2, 22)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(106, 18)
        Me.Label26.Text = "Time now"
        'Label23
        Me.Label23.Location = New System.Drawing.Point(118, 2)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(96, 18)
        Me.Label23.Text = "0:00"
        Me.Label23.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        'Label22
        Me.Label22.Location = New System.Drawing.Point(118, 22)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(96, 18)
        Me.Label22.Text = "to Fajr"
        'Label35
        Me.Label35.Location = New System.Drawing.Point(2, 48)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(36, 16)
        Me.Label35.Text = "Date"
        'DateTimePicker1
        Me.DateTimePicker1.Location = New System.Drawing.Point(40, 46)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(110, 20)
        Me.DateTimePicker1.Format = System.Windows.Forms.DateTimePickerFormat.Short
        'Button8
        Me.Button8.Location = New System.Drawing.Point(2, 66)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(212, 24)
        'Label1
        Me.Label1.Location = New System.Drawing.Point(2, 90)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(150, 14)
        'Label46
        Me.Label46.Location = New System.Drawing.Point(146, 90)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(68, 14)
        Me.Label46.Text = "GPS on"
        Me.Label46.ForeColor = System.Drawing.Color.Red
        Me.Label46.Visible = False
        'Label53
        Me.Label53.Location = New System.Drawing.Point(2, 106)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(212, 3)
        Me.Label53.BackColor = System.Drawing.Color.Gray
        'PictureBox23
        Me.PictureBox23.Location = New System.Drawing.Point(2, 112)
        Me.PictureBox23.Name = "PictureBox23"
        Me.PictureBox23.Size = New System.Drawing.Size(80, 80)
        Me.PictureBox23.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox23.Image = New System.Drawing.Bitmap(80, 80)
        'Label2
        Me.Label2.Location = New System.Drawing.Point(88, 112)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(62, 15)
        Me.Label2.Text = "Fajr"
        'Label8
        Me.Label8.Location = New System.Drawing.Point(152, 112)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(62, 15)
        Me.Label8.Text = "--:--"
        'Label3
        Me.Label3.Location = New System.Drawing.Point(88, 128)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(62, 15)
        Me.Label3.Text = "Sunrise"
        'Label9
        Me.Label9.Location = New System.Drawing.Point(152, 128)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(62, 15)
        Me.Label9.Text = "--:--"
        'Label4
        Me.Label4.Location = New System.Drawing.Point(88, 144)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(62, 15)
        Me.Label4.Text = "Zuhr"
        'Label10
        Me.Label10.Location = New System.Drawing.Point(152, 144)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(62, 15)
        Me.Label10.Text = "--:--"
        'Label5
        Me.Label5.Location = New System.Drawing.Point(88, 160)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(62, 15)
        Me.Label5.Text = "Asr"
        'Label11
        Me.Label11.Location = New System.Drawing.Point(152, 160)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(62, 15)
        Me.Label11.Text = "--:--"
        'Label6
        Me.Label6.Location = New System.Drawing.Point(88, 176)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(62, 15)
        Me.Label6.Text = "Maghrib"
        'Label12
        Me.Label12.Location = New System.Drawing.Point(152, 176)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(62, 15)
        Me.Label12.Text = "--:--"
        'Label7
        Me.Label7.Location = New System.Drawing.Point(88, 192)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(62, 15)
        Me.Label7.Text = "Isha"
        'Label13
        Me.Label13.Location = New System.Drawing.Point(152, 192)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(62, 15)
        Me.Label13.Text = "--:--"
        'PictureBox2
        Me.PictureBox2.Location = New System.Drawing.Point(2, 208)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(36, 36)
        Me.PictureBox2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox2.Image = New System.Drawing.Bitmap(36, 36)
        'PictureBox3
        Me.PictureBox3.Location = New System.Drawing.Point(2, 208)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(36, 36)
        Me.PictureBox3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox3.Image = New System.Drawing.Bitmap(36, 36)
        'PictureBox4
        Me.PictureBox4.Location = New System.Drawing.Point(2, 208)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(36, 36)
        Me.PictureBox4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox4.Image = New System.Drawing.Bitmap(36, 36)
        'PictureBox5
        Me.PictureBox5.Location = New System.Drawing.Point(2, 208)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(36, 36)
        Me.PictureBox5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox5.Image = New System.Drawing.Bitmap(36, 36)
        'PictureBox6
        Me.PictureBox6.Location = New System.Drawing.Point(2, 208)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(36, 36)
        Me.PictureBox6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox6.Image = New System.Drawing.Bitmap(36, 36)
        'PictureBox7
        Me.PictureBox7.Location = New System.Drawing.Point(2, 208)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New System.Drawing.Size(36, 36)
        Me.PictureBox7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox7.Image = New System.Drawing.Bitmap(36, 36)
        'Label28
        Me.Label28.Location = New System.Drawing.Point(42, 208)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(46, 14)
        Me.Label28.Text = "Next"
        'ProgressBar1
        Me.ProgressBar1.Location = New System.Drawing.Point(88, 210)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(126, 10)
        'Label49
        Me.Label49.Location = New System.Drawing.Point(42, 228)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(46, 14)
        Me.Label49.Text = "Qibla"
        'Label50
        Me.Label50.Location = New System.Drawing.Point(88, 228)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(60, 14)
        Me.Label50.Text = "0"
        'Label24
        Me.Label24.Location = New System.Drawing.Point(2, 246)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(212, 28)
        'Button3
        Me.Button3.Location = New System.Drawing.Point(2, 276)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(212, 24)
        Me.Button3.Text = "Pocket Salah website"
        'ComboBox3
        Me.ComboBox3.Location = New System.Drawing.Point(2, 302)
        Me.ComboBox3.Name = "ComboBox3"
        Me.ComboBox3.Size = New System.Drawing.Size(212, 22)
        'PictureBox12
        Me.PictureBox12.Location = New System.Drawing.Point(2, 328)
        Me.PictureBox12.Name = "PictureBox12"
        Me.PictureBox12.Size = New System.Drawing.Size(24, 24)
        Me.PictureBox12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox12.Image = New System.Drawing.Bitmap(24, 24)
        'PictureBox13
        Me.PictureBox13.Location = New System.Drawing.Point(2, 328)
        Me.PictureBox13.Name = "PictureBox13"
        Me.PictureBox13.Size = New System.Drawing.Size(24, 24)
        Me.PictureBox13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox13.Image = New System.Drawing.Bitmap(24, 24)
        'PictureBox14
        Me.PictureBox14.Location = New System.Drawing.Point(30, 328)
        Me.PictureBox14.Name = "PictureBox14"
        Me.PictureBox14.Size = New System.Drawing.Size(24, 24)
        Me.PictureBox14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox14.Image = New System.Drawing.Bitmap(24, 24)
        'PictureBox15
        Me.PictureBox15.Location = New System.Drawing.Point(30, 328)
        Me.PictureBox15.Name = "PictureBox15"
        Me.PictureBox15.Size = New System.Drawing.Size(24, 24)
        Me.PictureBox15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox15.Image = New System.Drawing.Bitmap(24, 24)
        'PictureBox16
        Me.PictureBox16.Location = New System.Drawing.Point(58, 328)
        Me.PictureBox16.Name = "PictureBox16"
        Me.PictureBox16.Size = New System.Drawing.Size(24, 24)
        Me.PictureBox16.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox16.Image = New System.Drawing.Bitmap(24, 24)
        'PictureBox20
        Me.PictureBox20.Location = New System.Drawing.Point(86, 328)
        Me.PictureBox20.Name = "PictureBox20"
        Me.PictureBox20.Size = New System.Drawing.Size(24, 24)
        Me.PictureBox20.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox20.Image = New System.Drawing.Bitmap(24, 24)
        'PictureBox21
        Me.PictureBox21.Location = New System.Drawing.Point(114, 328)
        Me.PictureBox21.Name = "PictureBox21"
        Me.PictureBox21.Size = New System.Drawing.Size(24, 24)
        Me.PictureBox21.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox21.Image = New System.Drawing.Bitmap(24, 24)
        'Panel6
        Me.Panel6.Controls.Add(Me.Label34)
        Me.Panel6.Controls.Add(Me.PictureBox8)
        Me.Panel6.Controls.Add(Me.Label27)
        Me.Panel6.Controls.Add(Me.Label33)
        Me.Panel6.Controls.Add(Me.PictureBox9)
        Me.Panel6.Location = New System.Drawing.Point(0, 356)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(214, 200)
        'Label34
        Me.Label34.Location = New System.Drawing.Point(100, 110)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(8, 8)
        Me.Label34.BackColor = System.Drawing.Color.Red
        'PictureBox8
        Me.PictureBox8.Location = New System.Drawing.Point(103, 90)
        Me.PictureBox8.Name = "PictureBox8"
        Me.PictureBox8.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox8.Image = New System.Drawing.Bitmap(16, 16)
        'Label27
        Me.Label27.Location = New System.Drawing.Point(2, 2)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(212, 14)
        'Label33
        Me.Label33.Location = New System.Drawing.Point(2, 18)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(212, 14)
        'PictureBox9
        Me.PictureBox9.Location = New System.Drawing.Point(3, 57)
        Me.PictureBox9.Name = "PictureBox9"
        Me.PictureBox9.Size = New System.Drawing.Size(211, 124)
        Me.PictureBox9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox9.Image = New System.Drawing.Bitmap(211, 124)
        'Panel1
        Me.Panel1.Controls.Add(Me.Label14)
        Me.Panel1.Controls.Add(Me.TextBox1)
        Me.Panel1.Controls.Add(Me.Label30)
        Me.Panel1.Controls.Add(Me.Label15)
        Me.Panel1.Controls.Add(Me.TextBox2)
        Me.Panel1.Controls.Add(Me.Label31)
        Me.Panel1.Controls.Add(Me.Label16)
        Me.Panel1.Controls.Add(Me.TextBox3)
        Me.Panel1.Controls.Add(Me.Label32)
        Me.Panel1.Controls.Add(Me.Label17)
        Me.Panel1.Controls.Add(Me.TextBox4)
        Me.Panel1.Controls.Add(Me.Label18)
        Me.Panel1.Controls.Add(Me.ComboBox1)
        Me.Panel1.Controls.Add(Me.Button2)
        Me.Panel1.Controls.Add(Me.PictureBox22)
        Me.Panel1.Location = New System.Drawing.Point(0, 356)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(214, 200)
        Me.Panel1.Visible = False
        'Label14
        Me.Label14.Location = New System.Drawing.Point(2, 4)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(62, 16)
        Me.Label14.Text = "Latitude"
        'TextBox1
        Me.TextBox1.Location = New System.Drawing.Point(66, 2)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(100, 20)
        'Label30
        Me.Label30.Location = New System.Drawing.Point(170, 4)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(44, 16)
        Me.Label30.Text = "+N / -S"
        'Label15
        Me.Label15.Location = New System.Drawing.Point(2, 28)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(62, 16)
        Me.Label15.Text = "Longitude"
        'TextBox2
        Me.TextBox2.Location = New System.Drawing.Point(66, 26)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(100, 20)
        'Label31
        Me.Label31.Location = New System.Drawing.Point(170, 28)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(44, 16)
        Me.Label31.Text = "+E / -W"
        'Label16
        Me.Label16.Location = New System.Drawing.Point(2, 52)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(62, 16)
        Me.Label16.Text = "Altitude"
        'TextBox3
        Me.TextBox3.Location = New System.Drawing.Point(66, 50)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(100, 20)
        'Label32
        Me.Label32.Location = New System.Drawing.Point(170, 52)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(44, 16)
        Me.Label32.Text = "m"
        'Label17
        Me.Label17.Location = New System.Drawing.Point(2, 76)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(62, 16)
        Me.Label17.Text = "Name"
        'TextBox4
        Me.TextBox4.Location = New System.Drawing.Point(66, 74)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(148, 20)
        'Label18
        Me.Label18.Location = New System.Drawing.Point(2, 100)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(62, 16)
        Me.Label18.Text = "GMT"
        'ComboBox1
        Me.ComboBox1.Location = New System.Drawing.Point(66, 98)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(100, 22)
        'Button2
        Me.Button2.Location = New System.Drawing.Point(2, 126)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(30, 24)
        Me.Button2.Text = "?"
        'PictureBox22
        Me.PictureBox22.Location = New System.Drawing.Point(40, 126)
        Me.PictureBox22.Name = "PictureBox22"
        Me.PictureBox22.Size = New System.Drawing.Size(24, 24)
        Me.PictureBox22.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox22.Image = New System.Drawing.Bitmap(24, 24)
        'Label20
        Me.Label20.Location = New System.Drawing.Point(2, 4)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(212, 16)
        Me.Label20.Text = "Calculation method"
        'ComboBox2
        Me.ComboBox2.Location = New System.Drawing.Point(2, 20)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(212, 22)
        'Panel2
        Me.Panel2.Controls.Add(Me.Label19)
        Me.Panel2.Controls.Add(Me.RadioButton1)
        Me.Panel2.Controls.Add(Me.RadioButton2)
        Me.Panel2.Location = New System.Drawing.Point(2, 46)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(212, 40)
        'Label19
        Me.Label19.Location = New System.Drawing.Point(2, 2)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(212, 16)
        Me.Label19.Text = "Asr"
        'RadioButton1
        Me.RadioButton1.Location = New System.Drawing.Point(2, 18)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(100, 20)
        Me.RadioButton1.Text = "Shafi"
        'RadioButton2
        Me.RadioButton2.Location = New System.Drawing.Point(110, 18)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(100, 20)
        Me.RadioButton2.Text = "Hanafi"
        'Panel3
        Me.Panel3.Controls.Add(Me.Label21)
        Me.Panel3.Controls.Add(Me.RadioButton3)
        Me.Panel3.Controls.Add(Me.RadioButton4)
        Me.Panel3.Controls.Add(Me.DateTimePicker2)
        Me.Panel3.Controls.Add(Me.DateTimePicker3)
        Me.Panel3.Location = New System.Drawing.Point(2, 90)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(212, 86)
        'Label21
        Me.Label21.Location = New System.Drawing.Point(2, 2)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(212, 16)
        Me.Label21.Text = "Daylight saving"
        'RadioButton3
        Me.RadioButton3.Location = New System.Drawing.Point(2, 18)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(100, 20)
        Me.RadioButton3.Text = "Yes"
        'RadioButton4
        Me.RadioButton4.Location = New System.Drawing.Point(110, 18)
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.Size = New System.Drawing.Size(100, 20)
        Me.RadioButton4.Text = "No"
        'DateTimePicker2
        Me.DateTimePicker2.Location = New System.Drawing.Point(2, 40)
        Me.DateTimePicker2.Name = "DateTimePicker2"
        Me.DateTimePicker2.Size = New System.Drawing.Size(212, 20)
        'DateTimePicker3
        Me.DateTimePicker3.Location = New System.Drawing.Point(2, 62)
        Me.DateTimePicker3.Name = "DateTimePicker3"
        Me.DateTimePicker3.Size = New System.Drawing.Size(212, 20)
        'Panel4
        Me.Panel4.Controls.Add(Me.Label29)
        Me.Panel4.Controls.Add(Me.RadioButton5)
        Me.Panel4.Controls.Add(Me.RadioButton6)
        Me.Panel4.Location = New System.Drawing.Point(2, 180)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(212, 40)
        'Label29
        Me.Label29.Location = New System.Drawing.Point(2, 2)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(212, 16)
        Me.Label29.Text = "Ramadhan Isha adjustment"
        'RadioButton5
        Me.RadioButton5.Location = New System.Drawing.Point(2, 18)
        Me.RadioButton5.Name = "RadioButton5"
        Me.RadioButton5.Size = New System.Drawing.Size(100, 20)
        Me.RadioButton5.Text = "Yes"
        'RadioButton6
        Me.RadioButton6.Location = New System.Drawing.Point(110, 18)
        Me.RadioButton6.Name = "RadioButton6"
        Me.RadioButton6.Size = New System.Drawing.Size(100, 20)
        Me.RadioButton6.Text = "No"
        'Button6
        Me.Button6.Location = New System.Drawing.Point(2, 224)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(212, 24)
        Me.Button6.Text = "Save settings"
        'Label44
        Me.Label44.Location = New System.Drawing.Point(2, 250)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(212, 16)
        Me.Label44.Text = "Theme"
        'Button1
        Me.Button1.Location = New System.Drawing.Point(2, 266)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(44, 22)
        Me.Button1.Text = "White"
        'Button12
        Me.Button12.Location = New System.Drawing.Point(47, 266)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(44, 22)
        Me.Button12.Text = "Yellow"
        'Button13
        Me.Button13.Location = New System.Drawing.Point(92, 266)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(44, 22)
        Me.Button13.Text = "Gray"
        'Button15
        Me.Button15.Location = New System.Drawing.Point(137, 266)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(44, 22)
        Me.Button15.Text = "Khaki"
        'Button16
        Me.Button16.Location = New System.Drawing.Point(182, 266)
        Me.Button16.Name = "Button16"
        Me.Button16.Size = New System.Drawing.Size(32, 22)
        Me.Button16.Text = "Blue"
        'Label36
        Me.Label36.Location = New System.Drawing.Point(2, 4)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(212, 16)
        Me.Label36.Text = "Monthly prayer times"
        'Label38
        Me.Label38.Location = New System.Drawing.Point(2, 24)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(40, 16)
        Me.Label38.Text = "Month"
        'ComboBox4
        Me.ComboBox4.Location = New System.Drawing.Point(44, 22)
        Me.ComboBox4.Name = "ComboBox4"
        Me.ComboBox4.Size = New System.Drawing.Size(50, 22)
        'Label41
        Me.Label41.Location = New System.Drawing.Point(100, 24)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(36, 16)
        Me.Label41.Text = "Year"
        'ComboBox5
        Me.ComboBox5.Location = New System.Drawing.Point(138, 22)
        Me.ComboBox5.Name = "ComboBox5"
        Me.ComboBox5.Size = New System.Drawing.Size(60, 22)
        'Button4
        Me.Button4.Location = New System.Drawing.Point(2, 48)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(60, 24)
        Me.Button4.Text = "Show"
        'Label39
        Me.Label39.Location = New System.Drawing.Point(66, 52)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(148, 16)
        'ListBox1
        Me.ListBox1.Location = New System.Drawing.Point(2, 74)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(212, 160)
        'Label40
        Me.Label40.Location = New System.Drawing.Point(2, 4)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(212, 16)
        Me.Label40.Text = "Annual prayer times"
        'Label42
        Me.Label42.Location = New System.Drawing.Point(2, 24)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(212, 42)
        Me.Label42.Text = "Writes Pocket_Salah_Annual.txt next to the program for the chosen location."
        'Label43
        Me.Label43.Location = New System.Drawing.Point(2, 70)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(212, 30)
        Me.Label43.Text = "Pocket Salah Calendar reads this file."
        'CheckBox1
        Me.CheckBox1.Location = New System.Drawing.Point(2, 104)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(212, 20)
        Me.CheckBox1.Text = "No daylight saving"
        'Button5
        Me.Button5.Location = New System.Drawing.Point(2, 128)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(212, 24)
        Me.Button5.Text = "Create annual file"
        'Label51
        Me.Label51.Location = New System.Drawing.Point(2, 154)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(212, 30)
        Me.Label51.Text = "The file covers the current year."
        'Label45
        Me.Label45.Location = New System.Drawing.Point(2, 4)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(212, 16)
        Me.Label45.Text = "How to pray"
        'PictureBox17
        Me.PictureBox17.Location = New System.Drawing.Point(2, 22)
        Me.PictureBox17.Name = "PictureBox17"
        Me.PictureBox17.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox17.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox17.Image = New System.Drawing.Bitmap(48, 48)
        'Label47
        Me.Label47.Location = New System.Drawing.Point(2, 76)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(212, 16)
        Me.Label47.Text = "Software website"
        'PictureBox19
        Me.PictureBox19.Location = New System.Drawing.Point(2, 94)
        Me.PictureBox19.Name = "PictureBox19"
        Me.PictureBox19.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox19.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox19.Image = New System.Drawing.Bitmap(48, 48)
        'Button7
        Me.Button7.Location = New System.Drawing.Point(2, 150)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(212, 24)
        Me.Button7.Text = "Pocket Salah website"
        'Label48
        Me.Label48.Location = New System.Drawing.Point(2, 4)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(212, 16)
        Me.Label48.Text = "Donation"
        'PictureBox11
        Me.PictureBox11.Location = New System.Drawing.Point(2, 22)
        Me.PictureBox11.Name = "PictureBox11"
        Me.PictureBox11.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox11.Image = New System.Drawing.Bitmap(48, 48)
        'Label52
        Me.Label52.Location = New System.Drawing.Point(2, 4)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(212, 16)
        Me.Label52.Text = "Pocket Salah"
        'PictureBox18
        Me.PictureBox18.Location = New System.Drawing.Point(2, 22)
        Me.PictureBox18.Name = "PictureBox18"
        Me.PictureBox18.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox18.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox18.Image = New System.Drawing.Bitmap(48, 48)
        'PictureBox1
        Me.PictureBox1.Location = New System.Drawing.Point(54, 22)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Image = New System.Drawing.Bitmap(48, 48)
        'Timer1: clock and countdown
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 1000
        'Timer2: date and reminder, once a minute
        Me.Timer2.Enabled = True
        Me.Timer2.Interval = 60000
        'Timer3: map marker blink
        Me.Timer3.Enabled = True
        Me.Timer3.Interval = 1000
        'Form1
        Me.Controls.Add(Me.TabControl1)
        Me.Menu = Me.mainMenu1
        Me.Name = "Form1"
        Me.Size = New System.Drawing.Size(240, 268)
        Me.Text = " Pocket Salah"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents PictureBox7 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents TabPage9 As System.Windows.Forms.TabPage
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents Button16 As System.Windows.Forms.Button
    Friend WithEvents Button15 As System.Windows.Forms.Button
    Friend WithEvents Button13 As System.Windows.Forms.Button
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents PictureBox12 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox13 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox14 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox15 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox16 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox21 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox20 As System.Windows.Forms.PictureBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents PictureBox22 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox23 As System.Windows.Forms.PictureBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents PictureBox19 As System.Windows.Forms.PictureBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox4 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox5 As System.Windows.Forms.ComboBox
    Friend WithEvents DateTimePicker2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents DateTimePicker3 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox8 As System.Windows.Forms.PictureBox
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton5 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton6 As System.Windows.Forms.RadioButton
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage7 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage8 As System.Windows.Forms.TabPage
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents Timer3 As System.Windows.Forms.Timer
End Class
