' Form1 is the main form: it fills its drop-downs, applies default location and calculation
' settings, and then rearranges its controls for the screen height it finds. The load sequence
' fills the lists first, then sets the defaults, then calls the location and property loaders, and
' only then moves controls for a 348 or 696 pixel tall form. Any exception during load shows a
' message box and exits the application. After load, changing the method or the date recalculates
' prayer times, and choosing location index 1 hands control to Form3. Each Timer1 tick refreshes
' the remaining-time and progress display and redraws the 12-hour clock in Label25.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Friend WithEvents PictureBox17 As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' Label25 shows the clock text that Timer1_Tick writes, and both height layouts give it a bold
    ''' 12-point font.
    ''' </summary>
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    ''' <summary>
    ''' Label34 and PictureBox9 are hidden when location index 1 is chosen in ComboBox3.
    ''' </summary>
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents PictureBox9 As System.Windows.Forms.PictureBox
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents PictureBox11 As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' Each list is filled before its default text is assigned, and Load_Properties runs after
    ''' every default is set, so anything it assigns takes precedence over them.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try


            ' Some offsets carry a minutes part, such as "GMT +5:45", and one entry is a bare
            ' "GMT" with no sign, so ComboBox1.Text is not always a whole number of hours.
            ComboBox1.Items.Add("GMT -12")
            ComboBox1.Items.Add("GMT -11")
            ComboBox1.Items.Add("GMT -10")
            ComboBox1.Items.Add("GMT -9")
            ComboBox1.Items.Add("GMT -8")
            ComboBox1.Items.Add("GMT -7")
            ComboBox1.Items.Add("GMT -6")
            ComboBox1.Items.Add("GMT -5")
            ComboBox1.Items.Add("GMT -4")
            ComboBox1.Items.Add("GMT -3:30")
            ComboBox1.Items.Add("GMT -3")
            ComboBox1.Items.Add("GMT -2")
            ComboBox1.Items.Add("GMT -1")
            ComboBox1.Items.Add("GMT")
            ComboBox1.Items.Add("GMT +1")
            ComboBox1.Items.Add("GMT +2")
            ComboBox1.Items.Add("GMT +3")
            ComboBox1.Items.Add("GMT +3:30")
            ComboBox1.Items.Add("GMT +4")
            ComboBox1.Items.Add("GMT +4:30")
            ComboBox1.Items.Add("GMT +5")
            ComboBox1.Items.Add("GMT +5:30")
            ComboBox1.Items.Add("GMT +5:45")
            ComboBox1.Items.Add("GMT +6")
            ComboBox1.Items.Add("GMT +6:30")
            ComboBox1.Items.Add("GMT +7")
            ComboBox1.Items.Add("GMT +8")
            ComboBox1.Items.Add("GMT +9")
            ComboBox1.Items.Add("GMT +9:30")
            ComboBox1.Items.Add("GMT +10")
            ComboBox1.Items.Add("GMT +11")
            ComboBox1.Items.Add("GMT +12")
            ComboBox1.Items.Add("GMT +13")
            ' The order of these five entries matters, because ComboBox2_SelectedIndexChanged
            ' shows Panel4 only for index 0, the first entry.
            ComboBox2.Items.Add("Um Ul-Qura, Makkah")
            ComboBox2.Items.Add("World Islamic League")
            ComboBox2.Items.Add("Egyptian General Organization of Surveying")
            ComboBox2.Items.Add("Islamic Society of North America (ISNA)")
            ComboBox2.Items.Add("University of Islamic Sciences, Karachi")
            ' ComboBox3_SelectedIndexChanged treats indexes 0 and 1 specially, so the order in
            ' which entries are added to ComboBox3 decides what those indexes mean.
            Add_Builtin_Locations()
            ' Latitude, longitude and TextBox3 are stored as text, and this coordinate pair goes
            ' with the "GMT -6" offset and the location name set just below.
            TextBox1.Text = "40.12"
            TextBox2.Text = "-88.26"
            TextBox3.Text = "233"
            ComboBox1.Text = "GMT -6"
            ComboBox2.Text = "Islamic Society of North America (ISNA)"
            ComboBox3.Text = "Champaign, IL, USA"
            TextBox4.Text = ComboBox3.Text
            RadioButton1.Checked = True
            RadioButton3.Checked = True
            RadioButton6.Checked = True
            ' ComboBox3.Text is assigned again after Add_Saved_Locations, so the default location
            ' name is what shows once the saved entries are added.
            Add_Saved_Locations()
            ComboBox3.Text = "Champaign, IL, USA"

            ' Months 1 to 12 and years 2000 to 2060 are added as Integer items, and the current
            ' month and year are then assigned to Text through implicit conversion.
            Dim c As Integer
            For c = 1 To 12 Step 1
                ComboBox4.Items.Add(c)
            Next

            Dim b As Integer
            For b = 2000 To 2060 Step 1
                ComboBox5.Items.Add(b)
            Next

            ComboBox4.Text = Date.Today.Month
            ComboBox5.Text = Date.Today.Year

            ' Both pickers are built from Year(Today), so they hold March 1 and November 1 of the
            ' year in which the form loaded.
            DateTimePicker2.Value = New Date(Year(Today), 3, 1)
            DateTimePicker3.Value = New Date(Year(Today), 11, 1)
            ' Button8 repeats the selected location name as its caption.
            Button8.Text = ComboBox3.Text
            Load_Properties()

            Label46.Visible = False

            ' TabControl1 is first stretched to the form height, and the branches below then test
            ' that same height for an exact match.
            TabControl1.Height = Me.Size.Height

            ' Heights of 268 and 536 keep the designer positions, and any height other than the
            ' four tested receives no adjustment at all.
            If Me.Size.Height = 268 Then
                'This stuff is not necessary since form is in default position


            End If

            If Me.Size.Height = 348 Then

                ' These positions suit a 348-pixel-tall form, and the 696 branch below uses
                ' exactly twice these numbers.
                ListBox1.Height = 223
                Panel5.Left = 7
                Panel5.Top = 72
                Panel5.Width = 228
                Panel5.Height = 52
                PictureBox23.Left = 14
                PictureBox23.Top = 132
                Label2.Left = 104
                Label2.Top = 134
                Label3.Left = 104
                Label3.Top = 164
                Label4.Left = 104
                Label4.Top = 195
                Label5.Left = 104
                Label5.Top = 224
                Label6.Left = 104
                Label6.Top = 254
                Label7.Left = 104
                Label7.Top = 287
                Label8.Left = 153
                Label8.Top = 134
                Label9.Left = 153
                Label9.Top = 164
                Label10.Left = 153
                Label10.Top = 195
                Label11.Left = 153
                Label11.Top = 224
                Label12.Left = 153
                Label12.Top = 254
                Label13.Left = 153
                Label13.Top = 287
                Label22.Width = 106
                Label22.Height = 18
                Label23.Width = 106
                Label23.Height = 18
                Label25.Width = 106
                Label25.Height = 18
                Label26.Width = 106
                Label26.Height = 18
                Label22.Left = 118
                Label22.Top = 28
                Label23.Left = 118
                Label23.Top = 4
                Label25.Left = 6
                Label25.Top = 7
                Label26.Left = 6
                Label26.Top = 28
                ' Font sizes are in points, not pixels, so they stay the same in both height
                ' branches instead of doubling.
                Label22.Font = New Font("Times New Roman", 11, FontStyle.Bold)
                Label23.Font = New Font("Times New Roman", 12, FontStyle.Bold)
                Label25.Font = New Font("Times New Roman", 12, FontStyle.Bold)
                Label26.Font = New Font("Times New Roman", 10, FontStyle.Bold)
                Label53.Left = 7
                Label53.Top = 121
                Label53.Width = 228
                Label53.Height = 7
                Label35.Left = 1
                Label35.Top = 21
                Button3.Left = 7
                Button3.Top = 216
                PictureBox11.Left = 60
                PictureBox11.Top = 263
                Label24.Left = 0
                Label24.Top = 255
                Label28.Left = 11
                Label28.Top = 236
                Label50.Left = 7
                Label50.Top = 254
                Label49.Left = 6
                Label49.Top = 274


                ' PictureBox2 through PictureBox7 are all placed at the same point, so they
                ' overlap one another.
                PictureBox2.Left = 8
                PictureBox2.Top = 225
                PictureBox3.Left = 8
                PictureBox3.Top = 225
                PictureBox4.Left = 8
                PictureBox4.Top = 225
                PictureBox5.Left = 8
                PictureBox5.Top = 225
                PictureBox6.Left = 8
                PictureBox6.Top = 225
                PictureBox7.Left = 8
                PictureBox7.Top = 225
                Panel6.Left = 0
                Panel6.Top = 220


            End If

            If Me.Size.Height = 536 Then

            End If

            If Me.Size.Height = 696 Then


                ' Every position and size here is double its value in the 348 branch; for example,
                ' ListBox1 223 becomes 446 and Label2 top 134 becomes 268.
                ListBox1.Height = 446
                Panel5.Left = 14
                Panel5.Top = 144
                Panel5.Width = 456
                Panel5.Height = 104
                PictureBox23.Left = 28
                PictureBox23.Top = 264

                Label2.Left = 208
                Label2.Top = 268
                Label3.Left = 208
                Label3.Top = 328
                Label4.Left = 208
                Label4.Top = 390
                Label5.Left = 208
                Label5.Top = 448
                Label6.Left = 208
                Label6.Top = 508
                Label7.Left = 208
                Label7.Top = 574

                Label8.Left = 306
                Label8.Top = 268
                Label9.Left = 306
                Label9.Top = 328
                Label10.Left = 306
                Label10.Top = 390
                Label11.Left = 306
                Label11.Top = 448
                Label12.Left = 306
                Label12.Top = 508
                Label13.Left = 306
                Label13.Top = 574


                Label22.Width = 212
                Label22.Height = 36
                Label23.Width = 212
                Label23.Height = 36
                Label25.Width = 212
                Label25.Height = 36
                Label26.Width = 212
                Label26.Height = 36

                Label22.Left = 236
                Label22.Top = 56
                Label23.Left = 236
                Label23.Top = 8
                Label25.Left = 12 'The Time Itself
                Label25.Top = 14
                Label26.Left = 12
                Label26.Top = 56

                'using bold
                Label22.Font = New Font("Times New Roman", 11, FontStyle.Bold)
                ' These fonts match the 348 branch and are not doubled, unlike the positions
                ' around them.
                Label23.Font = New Font("Times New Roman", 12, FontStyle.Bold)
                Label25.Font = New Font("Times New Roman", 12, FontStyle.Bold)
                Label26.Font = New Font("Times New Roman", 10, FontStyle.Bold)
                Label53.Left = 14
                Label53.Top = 242
                Label53.Width = 456
                Label53.Height = 14
                Label35.Left = 2
                Label35.Top = 42
                Button3.Left = 14
                Button3.Top = 432

                PictureBox11.Left = 120  'mosque
                PictureBox11.Top = 526
                Label24.Left = 0 'sun label
                Label24.Top = 510
                Label28.Left = 22 'mosque
                Label28.Top = 472
                Label50.Left = 14
                Label50.Top = 508
                Label49.Left = 12
                Label49.Top = 548


                PictureBox2.Left = 16
                PictureBox2.Top = 450
                PictureBox3.Left = 16
                PictureBox3.Top = 450
                PictureBox4.Left = 16
                PictureBox4.Top = 450
                PictureBox5.Left = 16
                PictureBox5.Top = 450
                PictureBox6.Left = 16
                PictureBox6.Top = 450
                PictureBox7.Left = 16
                PictureBox7.Top = 450
                Panel6.Left = 0
                Panel6.Top = 440

            End If
        Catch ex As Exception
            ' An exception from any step of the load, including the called helpers, lands here,
            ' and the application exits, so the form is never left half set up.
            MessageBox.Show("Pocket Salah is not compatable with your device, please send the following information to feedback@mail.example to resolve this issue in the future versions: device name, screen resolution, vb.net framework version, windows mobile version, and ROM version. Thank you for being interested in using Pocket Salah.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Application.Exit()
        End Try
    End Sub
    ''' <summary>
    ''' Panel4 is shown only for the first method entry, and the recalculation runs after each
    ''' selection change whatever the index.
    ''' </summary>
    Private Sub ComboBox2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox2.SelectedIndexChanged
        Try
            If ComboBox2.SelectedIndex = 0 Then
                Panel4.Visible = True
            Else
                Panel4.Visible = False
            End If

            ' Exceptions are discarded here, so a failed recalculation produces no message.
            Prayer_Time_Calculation()

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Each date change triggers a full recalculation, and any error is silently ignored.
    ''' </summary>
    Private Sub DateTimePicker1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker1.ValueChanged
        Try
            Prayer_Time_Calculation()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Index 1 switches to Form3 with zeroed coordinates, while every other index, including 0,
    ''' goes through Change_Location.
    ''' </summary>
    Private Sub ComboBox3_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox3.SelectedIndexChanged
        Try
            ' Any index other than 0, including -1 when nothing matches, swaps PictureBox14 for
            ' PictureBox15.
            If ComboBox3.SelectedIndex <> 0 Then
                PictureBox14.Hide()
                PictureBox15.Show()
            End If
            If ComboBox3.SelectedIndex = 1 Then

                Panel1.Visible = True
                PictureBox9.Visible = False
                Label34.Visible = False
                Panel6.Visible = False
                ' Latitude, longitude, TextBox3 and the offset are reset to zero and "GMT", and
                ' the labels show 0.00° N and E, before Form3 appears.
                TextBox4.Text = "GPS"
                ComboBox1.Text = "GMT"
                Label27.Text = "Latitude: 0.00 ° N"
                Label33.Text = "Longitude: 0.00 ° E"
                TextBox1.Text = "0.00"
                TextBox2.Text = "0.00"
                TextBox3.Text = "0.00"

                Form3.Show()
                ' Hide keeps this form and its control values alive while Form3 is shown.
                Me.Hide()
            Else
                Change_Location()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' One Try block covers the whole tick, so an exception in Prayer_Time_Remains or Progress_Par
    ''' also skips that tick's clock update.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Try
            Dim Minutes As Object
            Prayer_Time_Remains()
            Progress_Par()
            ' Minutes below 10 get a leading zero, so 9:05 shows "05" rather than "5"; Minutes is
            ' an Object holding either a String or an Integer, and & turns both into text.
            If Now.Minute < 10 Then
                Minutes = "0" & CStr(Now.Minute)
            Else
                Minutes = Now.Minute
            End If
            ' Hour 13 gives "1:MM PM", hour 0 gives "12:MM AM", hour 12 gives "12:MM PM", and
            ' hours 1 to 11 stay as they are with AM.
            If Now.Hour > 12 Then
                Label25.Text = CStr(Now.Hour - 12) & ":" & Minutes & " PM"
            ElseIf Now.Hour = 0 Then
                Label25.Text = "12" & ":" & Minutes & " AM"
            ElseIf Now.Hour = 12 Then
                Label25.Text = "12" & ":" & Minutes & " PM"
            Else
                Label25.Text = CStr(Now.Hour) & ":" & Minutes & " AM"
            End If
        Catch ex As Exception
        End Try
    End Sub

    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' Label53 is a strip of 228 by 7 or 456 by 14 pixels that sits at the lower edge of Panel5 in
    ''' the two height layouts.
    ''' </summary>
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents TabPage10 As System.Windows.Forms.TabPage
    Friend WithEvents PictureBox18 As System.Windows.Forms.PictureBox
End Class
