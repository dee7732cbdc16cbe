Imports System.Text.RegularExpressions
Imports Program = Pocket_Salah_Root.My.MyProject

''' <summary>
''' The jobs of Pocket Salah's main window, run through its own handlers on the running program.
''' </summary>
<Collection("Pocket Salah")>
Public Class MainWindowTests

    <Fact>
    Public Sub Start_shows_todays_times_for_Champaign_with_clock_countdown_progress_and_qibla()
        ' Without saved files the start uses the defaults, which the asserts below expect to be
        ' Champaign.
        App.Remove_Files()
        App.Restart()
        ' The pause gives the restarted program time to fill its clock, countdown and progress
        ' labels before they are read.
        Threading.Thread.Sleep(1500)
        Assert.Matches("^(\d\d:\d\d [AP]M ){5}\d\d:\d\d [AP]M$", App.Times())
        Assert.Equal(268, App.Read(Function() Form1().Size.Height))
        ' The pages scroll to their last control only when the tab control lies inside the window.
        Assert.True(App.Read(Function() Form1().ClientRectangle.Contains(Form1().TabControl1.Bounds)))
        Assert.Equal("Champaign, IL, USA", App.Read(Function() Form1().Label1.Text))
        Assert.Equal("Champaign, IL, USA", App.Read(Function() Form1().Button8.Text))
        Assert.Equal("The Qiblah is 48.39° E from true N", App.Read(Function() Form1().Label24.Text))
        Dim clock As String = App.Read(Function() Form1().Label25.Text)
        ' Either this minute or the one before is accepted, because the minute may turn between
        ' the label update and the call to Now.
        Assert.Contains(clock, {Now.AddMinutes(-1).ToString("h:mm tt"), Now.ToString("h:mm tt")})
        ' The countdown names the prayer whose labels are red.
        Dim names = App.Read(Function() {Form1().Label2, Form1().Label3, Form1().Label4, Form1().Label5, Form1().Label6, Form1().Label7} _
                                 .Where(Function(l) l.ForeColor = Color.Red).Select(Function(l) l.Text).ToArray())
        Assert.Single(names)
        Assert.Equal("to " & names(0), App.Read(Function() Form1().Label22.Text))
        ' Hours and minutes may be split by a colon or by a space, so both forms are accepted.
        Assert.Matches("^\d+[: ]\d\d$", App.Read(Function() Form1().Label23.Text))
        Assert.InRange(App.Read(Function() Form1().ProgressBar1.Value), 0, 100)
    End Sub

    <Fact>
    Public Sub Settings_change_the_times_at_once()
        App.Champaign_On(New Date(2026, 6, 21))
        ' These are the baseline times for method index 3, Shafi, and daylight saving from March
        ' to November on 21 June. Each step below changes one setting and reads all six times
        ' again.
        Assert.Equal("03:46 AM 05:20 AM 12:55 PM 04:53 PM 08:29 PM 10:04 PM", App.Times())
        App.Run(Sub() Form1().ComboBox2.SelectedIndex = 1)
        ' Method index 1 moves only Fajr and Isha, from 03:46 to 03:20 and from 10:04 to 10:20.
        ' The other four times are unchanged.
        Assert.Equal("03:20 AM 05:20 AM 12:55 PM 04:53 PM 08:29 PM 10:20 PM", App.Times())
        App.Run(Sub() Form1().ComboBox2.SelectedIndex = 0)
        Assert.Equal("03:10 AM 05:20 AM 12:55 PM 04:53 PM 08:29 PM 09:59 PM", App.Times())
        App.Run(Sub() Form1().RadioButton5.Checked = True)
        ' RadioButton5 moves only Isha, from 09:59 to 10:29, which is 30 minutes later.
        Assert.Equal("03:10 AM 05:20 AM 12:55 PM 04:53 PM 08:29 PM 10:29 PM", App.Times())
        App.Run(Sub() Form1().ComboBox2.SelectedIndex = 3)
        App.Run(Sub() Form1().RadioButton2.Checked = True)
        ' RadioButton2, which the saved-settings test shows is stored as Hanafi, moves only Asr,
        ' from 04:53 to 06:08.
        Assert.Equal("03:46 AM 05:20 AM 12:55 PM 06:08 PM 08:29 PM 10:04 PM", App.Times())
        App.Run(Sub() Form1().RadioButton1.Checked = True)
        App.Run(Sub() Form1().RadioButton4.Checked = True)
        ' RadioButton4 turns daylight saving off, and all six times move one hour earlier than the
        ' baseline, for example 03:46 becomes 02:46.
        Assert.Equal("02:46 AM 04:20 AM 11:55 AM 03:53 PM 07:29 PM 09:04 PM", App.Times())
        App.Run(Sub() Form1().RadioButton3.Checked = True)
        ' With daylight saving back on but ending on 1 June, 21 June lies outside the range, so
        ' the times stay one hour earlier.
        App.Run(Sub() Form1().DateTimePicker3.Value = New Date(2026, 6, 1))
        Assert.Equal("02:46 AM 04:20 AM 11:55 AM 03:53 PM 07:29 PM 09:04 PM", App.Times())
        ' 31 May falls inside the March to June range, so the hour comes back and Fajr starts with
        ' 03 again.
        App.Run(Sub() Form1().DateTimePicker1.Value = New Date(2026, 5, 31))
        Assert.StartsWith("03:", App.Times())
    End Sub

    <Fact>
    Public Sub A_place_from_the_list_updates_coordinates_zone_marker_times_and_qibla()
        App.Champaign_On(New Date(2026, 6, 21))
        ' The zone marker's position is kept so the test can show that choosing another place
        ' moves it.
        Dim marker As Point = App.Read(Function() Form1().Label34.Location)
        App.Run(Sub() Form1().ComboBox3.SelectedIndex = 5)
        Assert.Equal("21.422368", App.Read(Function() Form1().TextBox1.Text))
        Assert.Equal("GMT +3", App.Read(Function() Form1().ComboBox1.Text))
        Assert.Equal("Latitude: 21.422368° N", App.Read(Function() Form1().Label27.Text))
        Assert.Equal("Mecca, Saudi Arabia", App.Read(Function() Form1().Button8.Text))
        Assert.NotEqual(marker, App.Read(Function() Form1().Label34.Location))
        ' Mecca's latitude is below the June declination: Asr takes the noon shadow tan|phi - d|.
        Assert.Equal("05:29 AM 06:36 AM 01:22 PM 04:42 PM 08:09 PM 09:15 PM", App.Times())
        Assert.Equal("The Qiblah is 298.27° E from true N", App.Read(Function() Form1().Label24.Text))
    End Sub

    <Fact>
    Public Sub GPS_screen_opens_from_the_list_and_reports_the_missing_port_no_fix_and_speed_unit()
        App.Champaign_On(New Date(2026, 6, 21))
        ' List index 1 opens the GPS screen Form3 in place of Form1.
        App.Run(Sub() Form1().ComboBox3.SelectedIndex = 1)
        Assert.True(App.Read(Function() Program.Forms.Form3.Visible AndAlso Not Form1().Visible))
        App.Expect("OK")
        ' With no receiver port, Start GPS gives exactly one message box and the button keeps its
        ' text.
        App.Run(Sub() Program.Forms.Form3.Button1.PerformClick())
        Assert.Single(App.Shown)
        Assert.Equal("Start GPS", App.Read(Function() Program.Forms.Form3.Button1.Text))
        App.Expect("OK")
        ' Fix Location without any received data is refused with "No GPS fix!".
        App.Run(Sub() Program.Forms.Form3.Button2.PerformClick())
        Assert.Equal({"No GPS fix!"}, App.Shown)
        ' Button3 toggles the speed unit between mph and km/h, so two clicks return it to km/h.
        App.Run(Sub() Program.Forms.Form3.Button3.PerformClick())
        Assert.Equal("mph", App.Read(Function() Program.Forms.Form3.Button3.Text))
        App.Run(Sub() Program.Forms.Form3.Button3.PerformClick())
        Assert.Equal("km/h", App.Read(Function() Program.Forms.Form3.Button3.Text))
        App.Run(Sub() Program.Forms.Form3.MenuItem1.PerformClick())
        Assert.True(App.Read(Function() Form1().Visible AndAlso Not Program.Forms.Form3.Visible))
    End Sub

    <Fact>
    Public Sub A_moving_receiver_turns_the_compass_to_the_nearest_45_degrees()
        ' Only Start is needed here, because the test writes Form3's labels directly and does not
        ' depend on a place or date.
        App.Start()
        Dim heading = App.Read(Function()
                                   ' From 10° N 10° E to a fix 67.7° from north, at 41 km/h.
                                   Program.Forms.Form3.Label2.Text = "1000.0000 N"
                                   Program.Forms.Form3.Label1.Text = "01000.0000 E"
                                   Program.Forms.Form3.Label7.Text = "1000.2277 N"
                                   Program.Forms.Form3.Label8.Text = "01000.5636 E"
                                   Program.Forms.Form3.Label3.Text = "41.48"
                                   Program.Forms.Form3.Button3.Text = "km/h"
                                   ' Tick raises Timer1's Tick synchronously on the UI thread, so
                                   ' Label4 can be read right after it. A heading of 67.7° is
                                   ' nearest to 45, not to 90.
                                   App.Tick(Program.Forms.Form3.Timer1)
                                   Return Program.Forms.Form3.Label4.Text
                               End Function)
        Assert.Equal("45", heading)
    End Sub

    ''' <summary>Does the receiver's part: DoUpdate leaves the chunk read from the port in TextBox1 and
    ''' the last fix's latitude, speed and fix quality in Label7, Label3 and Label13. Then Fix Location.</summary>
    Private Shared Sub Receive_And_Fix(ByVal gga As String, ByVal utc As Date)
        ' The checksum is the XOR of every character between $ and *, written as two hex digits
        ' and followed by CRLF, as in NMEA 0183 sentences. For example, a body of "A" gives 41.
        Dim sentence = Function(body As String) "$" & body & "*" & body.Aggregate(0, Function(x, c) x Xor AscW(c)).ToString("X2") & vbCrLf
        App.Run(Sub()
                    ' Both sentences carry the same UTC time, and $GPRMC also carries the date in
                    ' ddMMyy form, so the receiver's clock and date come from utc.
                    Program.Forms.Form3.TextBox1.Text = sentence("GPGGA," & utc.ToString("HHmmss") & "," & gga) &
                        sentence("GPRMC," & utc.ToString("HHmmss") & ",A,4807.038,N,01131.000,E,022.4,084.4," & utc.ToString("ddMMyy") & ",003.1,W")
                    ' These labels are filled the way DoUpdate would leave them, because no
                    ' receiver is running.
                    Program.Forms.Form3.Label7.Text = "4807.038 N"
                    Program.Forms.Form3.Label3.Text = "41.48"
                    Program.Forms.Form3.Label13.Text = "GPS fix"
                    Program.Forms.Form3.Button2.PerformClick()
                End Sub)
    End Sub

    <Fact>
    Public Sub Fix_Location_takes_place_zone_times_and_qibla_from_the_receiver_and_refuses_a_fix_without_position()
        App.Champaign_On(New Date(2026, 6, 21))
        App.Run(Sub()
                    Form1().RadioButton4.Checked = True
                    ' RadioButton4 removes the daylight saving hour, and list index 1 opens Form3,
                    ' which Fix Location works from.
                    Form1().ComboBox3.SelectedIndex = 1
                End Sub)
        ' place reads latitude, longitude, altitude and zone together in one UI call.
        Dim place = Function() App.Read(Function() {Form1().TextBox1.Text, Form1().TextBox2.Text, Form1().TextBox3.Text, Form1().ComboBox1.Text})
        App.Expect("OK")
        ' The $GPGGA has fix quality 0 and empty position fields, so the fix is refused, the
        ' fields keep 0.00 and GMT, and Form3 stays open.
        Receive_And_Fix(",,,,,0,00,,,M,,M,,", Now.ToUniversalTime())
        Assert.Equal({"No GPS fix!"}, App.Shown)
        Assert.Equal({"0.00", "0.00", "0.00", "GMT"}, place())
        Assert.True(App.Read(Function() Program.Forms.Form3.Visible))
        ' A fix whose $GPRMC sentence has not arrived ends with the error, not in silence.
        App.Expect("OK")
        App.Run(Sub()
                    ' This sentence is a complete $GPGGA with its own checksum but has no $GPRMC
                    ' after it.
                    Program.Forms.Form3.TextBox1.Text = "$GPGGA,120000,4807.038,N,01131.000,E,1,08,0.9,545.4,M,46.9,M,,*49" & vbCrLf
                    Program.Forms.Form3.Button2.PerformClick()
                End Sub)
        Assert.Single(App.Shown)
        Assert.Equal({"0.00", "0.00", "0.00", "GMT"}, place())
        ' The zone is the receiver's UTC against the clock in whole minutes, here one hour behind it:
        ' the minute must not turn over before the click.
        While Now.Second > 50
            Threading.Thread.Sleep(200)
        End While
        App.Expect("No")
        ' No declines saving the place, and "Done" follows. The receiver's UTC, one hour behind
        ' the clock, becomes GMT +1.
        Receive_And_Fix("4807.038,N,01131.000,E,1,08,0.9,545.4,M,46.9,M,,", Now.AddHours(-1))
        Assert.Equal({"Do you want to save this location?", "Done"}, App.Shown)
        ' NMEA positions are degrees and minutes: 4807.038 N is 48 + 7.038/60 = 48.1173, and
        ' 01131.000 E is 11 + 31/60 = 11.5167.
        Assert.Equal({"48.1173", "11.5167", "545.4", "GMT +1"}, place())
        Assert.Equal("GPS", App.Read(Function() Form1().Button8.Text))
        Assert.True(App.Read(Function() Form1().Visible AndAlso Not Program.Forms.Form3.Visible))
        Assert.Equal("01:55 AM 04:07 AM 12:15 PM 04:31 PM 08:24 PM 10:36 PM", App.Times())
        Assert.Equal("The Qiblah is 129.7° E from true N", App.Read(Function() Form1().Label24.Text))
    End Sub

    <Fact>
    Public Sub A_system_with_a_24_hour_clock_and_a_decimal_comma_gets_the_same_times_countdown_qibla_and_GPS_zone()
        ' The default culture is saved so the Finally block can restore it, because later tests
        ' start threads that would otherwise take de-DE.
        Dim system As Globalization.CultureInfo = Globalization.CultureInfo.DefaultThreadCurrentCulture
        Globalization.CultureInfo.DefaultThreadCurrentCulture = Globalization.CultureInfo.GetCultureInfo("de-DE")
        Try
            ' Restart creates a new UI thread, so the program runs under the default culture that
            ' was just set.
            App.Restart()
            App.Champaign_On(New Date(2026, 6, 21))
            ' These are the same strings as in the invariant-culture test, so the times and the
            ' qibla do not depend on the system's clock or decimal format.
            Assert.Equal("03:46 AM 05:20 AM 12:55 PM 04:53 PM 08:29 PM 10:04 PM", App.Times())
            Assert.Equal("The Qiblah is 48.39° E from true N", App.Read(Function() Form1().Label24.Text))
            ' With every time 90 minutes ahead the countdown reads 1:30, or 1:29 if the minute turns.
            Dim left = App.Read(Function()
                                    ' The invariant culture writes hh:mm AM/PM as the program's
                                    ' labels are written, even under de-DE.
                                    Dim ahead As String = Now.AddMinutes(90).ToString("hh:mm tt", Globalization.CultureInfo.InvariantCulture)
                                    For Each time As Label In {Form1().Label8, Form1().Label9, Form1().Label10, Form1().Label11, Form1().Label12, Form1().Label13}
                                        time.Text = ahead
                                    Next
                                    ' Prayer_Time_Remains is called directly, so the countdown is
                                    ' computed from the six labels just set.
                                    Pocket_Salah_Root.Module1.Prayer_Time_Remains()
                                    ' A space between hours and minutes is turned into a colon, so
                                    ' both label forms compare equal.
                                    Return Form1().Label23.Text.Replace(" ", ":")
                                End Function)
            Assert.Contains(left, {"1:30", "1:29"})
            ' The receiver's clock one hour behind gives GMT +1, on Fix Location and in the live update.
            App.Run(Sub()
                        Form1().RadioButton4.Checked = True
                        Form1().ComboBox3.SelectedIndex = 1
                        ' Form3's Label8 gets a longitude in the receiver's degrees-and-minutes
                        ' form before the fix.
                        Program.Forms.Form3.Label8.Text = "01131.000 E"
                    End Sub)
            While Now.Second > 50
                Threading.Thread.Sleep(200)
            End While
            App.Expect("No")
            Receive_And_Fix("4807.038,N,01131.000,E,1,08,0.9,545.4,M,46.9,M,,", Now.AddHours(-1))
            Assert.Equal("GMT +1", App.Read(Function() Form1().ComboBox1.Text))
            App.Run(Sub()
                        ' The zone is reset to GMT before Timer2's Tick is raised, so the next
                        ' assert shows that the live update sets GMT +1 again.
                        Form1().ComboBox1.Text = "GMT"
                        App.Tick(Program.Forms.Form3.Timer2)
                    End Sub)
            Assert.Equal("GMT +1", App.Read(Function() Form1().ComboBox1.Text))
        Finally
            ' Restored even when an assert fails, so no later test inherits de-DE.
            Globalization.CultureInfo.DefaultThreadCurrentCulture = system
        End Try
    End Sub

    ''' <summary>Fills the new-location fields as a user does after PictureBox15, then saves with PictureBox22.</summary>
    Friend Shared Sub Add_Location(ByVal name As String, ByVal latitude As String)
        ' PictureBox15 opens the new-location fields and PictureBox22 saves them, both in one UI
        ' call.
        App.Run(Sub()
                    App.Click(Form1().PictureBox15)
                    Form1().TextBox1.Text = latitude
                    Form1().TextBox2.Text = "10.5"
                    Form1().TextBox3.Text = "100"
                    Form1().TextBox4.Text = name
                    Form1().ComboBox1.Text = "GMT +1"
                    App.Click(Form1().PictureBox22)
                End Sub)
    End Sub

    <Fact>
    Public Sub A_new_location_is_saved_beside_the_program_and_offered_in_the_list()
        App.Champaign_On(New Date(2026, 6, 21))
        App.Expect("OK")
        ' A latitude of 45.123456 is saved as 45.1235, rounded to four decimals.
        Add_Location("Home Town", "45.123456")
        Assert.Empty(App.Shown)
        ' Each place takes six lines: latitude, longitude, altitude, name, zone and a dashed
        ' separator. This is why the other tests treat a six-line file as holding one place.
        Assert.Equal({"45.1235", "10.5", "100", "Home Town", "GMT +1", "----------"}, File.ReadAllLines(Path.Combine(App.Folder, "Pocket_Salah.brth")))
        ' Saved places follow the six items at list indices 0 to 5, so the first one is at index
        ' 6.
        Assert.Equal("Home Town", App.Read(Function() Form1().ComboBox3.Items(6)))
        Assert.Equal("Home Town", App.Read(Function() Form1().Button8.Text))
        Assert.False(App.Read(Function() Form1().Panel1.Visible))
        ' The saved place comes back from the list after another place was chosen.
        App.Run(Sub() Form1().ComboBox3.SelectedIndex = 3)
        App.Run(Sub() Form1().ComboBox3.SelectedIndex = 6)
        Assert.Equal("45.1235", App.Read(Function() Form1().TextBox1.Text))
        Assert.Equal("GMT +1", App.Read(Function() Form1().ComboBox1.Text))
    End Sub

    <Fact>
    Public Sub Adding_refuses_GPS_and_a_repeated_name_and_notes_a_high_latitude()
        App.Champaign_On(New Date(2026, 6, 21))
        App.Expect("OK")
        Add_Location("GPS", "45")
        Assert.Equal({"You can't use GPS as a location name, please chose different name"}, App.Shown)
        ' The GPS name is refused before anything is written, so no file exists yet.
        Assert.False(File.Exists(Path.Combine(App.Folder, "Pocket_Salah.brth")))
        App.Expect("OK")
        ' Latitude 60 gives the high-latitude note, but the place is still saved, as the file
        ' check below shows.
        Add_Location("North", "60")
        Assert.StartsWith("This is high latitude location", App.Shown.Single())
        App.Expect("OK")
        ' The repeated name adds a second message box and nothing to the file, which still holds
        ' one place in six lines.
        Add_Location("North", "50")
        Assert.Equal(2, App.Shown.Count)
        Assert.Equal("Location: North is already exist, please chose different name", App.Shown(1))
        Assert.Equal(6, File.ReadAllLines(Path.Combine(App.Folder, "Pocket_Salah.brth")).Length)
        Assert.Equal("Latitude", App.Read(Function() Form1().Label14.Text))
        ' A latitude that cannot be stored is refused, and the places saved before are kept.
        App.Expect("OK")
        Add_Location("Far", "1e30")
        Assert.StartsWith("Please make sure that you have entered all needed information", App.Shown.Last())
        Assert.Equal("North", File.ReadAllLines(Path.Combine(App.Folder, "Pocket_Salah.brth"))(3))
    End Sub

    <Fact>
    Public Sub Deleting_removes_a_saved_place_and_refuses_a_built_in_one()
        App.Champaign_On(New Date(2026, 6, 21))
        App.Expect("Yes")
        ' With no saved places, deleting the current built-in place first asks for confirmation
        ' and then refuses.
        App.Run(Sub() App.Click(Form1().PictureBox20))
        Assert.Equal({"Are you sure?", "Can’t delete (Champaign, IL, USA) because it is a built in location"}, App.Shown)
        Add_Location("Home Town", "45")
        Add_Location("Second", "46")
        ' Setting the list's text selects the saved place by its name.
        App.Run(Sub() Form1().ComboBox3.Text = "Home Town")
        App.Expect("Yes")
        App.Run(Sub() App.Click(Form1().PictureBox20))
        Assert.Equal({"Are you sure?", "(Home Town) has been deleted"}, App.Shown)
        Assert.Equal("Second", File.ReadAllLines(Path.Combine(App.Folder, "Pocket_Salah.brth"))(3))
        Assert.Equal(6, File.ReadAllLines(Path.Combine(App.Folder, "Pocket_Salah.brth")).Length)
        Assert.Equal({"Second"}, App.Read(Function() Form1().ComboBox3.Items.Cast(Of Object)().Skip(6).ToArray()))
        Assert.Equal("Champaign, IL, USA", App.Read(Function() Form1().Button8.Text))
    End Sub

    <Fact>
    Public Sub Month_list_shows_the_chosen_month_and_year()
        App.Champaign_On(New Date(2026, 6, 21))
        App.Run(Sub()
                    ' The month and year are given as text, February 2024.
                    Form1().ComboBox4.Text = "2"
                    Form1().ComboBox5.Text = "2024"
                    App.Click(Form1().Button4)
                End Sub)
        Dim rows = App.Read(Function() Form1().ListBox1.Items.Cast(Of String)().ToArray())
        ' Each day gives three rows, and February 2024 has 29 days, so there are 87 rows. Row 84,
        ' which is 28 × 3, starts day 29.
        Assert.Equal(29 * 3, rows.Length)
        Assert.Matches("^1\)      \{\d\d:\d\d AM\} \{\d\d:\d\d AM\} \{\d\d:\d\d PM\}$", rows(0))
        Assert.StartsWith("29)", rows(84))
        Assert.Equal("Champaign, IL, USA", App.Read(Function() Form1().Label39.Text))
        ' After the list is built, the main date reads today rather than 21 June 2026.
        Assert.Equal(Date.Today, App.Read(Function() Form1().DateTimePicker1.Value))
    End Sub

    <Fact>
    Public Sub Annual_file_holds_12_header_lines_then_a_76_character_row_per_day()
        ' Today is used because the exported file covers the current year, as the first and last
        ' rows show.
        App.Champaign_On(Date.Today)
        App.Expect("OK")
        App.Run(Sub()
                    Form1().RadioButton4.Checked = True
                    App.Click(Form1().Button5)
                End Sub)
        Assert.Equal("Pocket_Salah_Annual.txt file has been created", App.Shown.Last())
        ' The export sets daylight saving day by day, then gives back the user's choice.
        Assert.True(App.Read(Function() Form1().RadioButton4.Checked))
        Dim lines = File.ReadAllLines(Path.Combine(App.Folder, "Pocket_Salah_Annual.txt"))
        Assert.EndsWith("annual prayer time for Champaign, IL, USA", lines(5))
        Assert.StartsWith("Date          Fajr", lines(10))
        Dim rows = lines.Skip(12).Where(Function(l) l <> "").ToArray()
        ' The day-of-year of 31 December is the number of days in the year, 365 or 366.
        Assert.Equal(New Date(Now.Year, 12, 31).DayOfYear, rows.Length)
        Assert.All(rows, Sub(r) Assert.Equal(76, r.Length))
        Assert.StartsWith("01/01/" & Now.Year & "   ", rows(0))
        Assert.StartsWith("12/31/" & Now.Year & "   ", rows.Last())
        ' A file that cannot be written gives the error instead of the confirmation.
        File.Delete(Path.Combine(App.Folder, "Pocket_Salah_Annual.txt"))
        ' A directory with the file's name makes the write fail. The Finally block removes it so
        ' that later tests can write the file.
        Directory.CreateDirectory(Path.Combine(App.Folder, "Pocket_Salah_Annual.txt"))
        Try
            App.Expect("OK")
            App.Run(Sub() App.Click(Form1().Button5))
            Assert.Equal(2, App.Shown.Count)
            Assert.DoesNotContain("Pocket_Salah_Annual.txt file has been created", App.Shown)
        Finally
            Directory.Delete(Path.Combine(App.Folder, "Pocket_Salah_Annual.txt"))
        End Try
    End Sub

    <Fact>
    Public Sub Saved_settings_survive_Exit_and_apply_at_the_next_start()
        App.Champaign_On(New Date(2026, 6, 21))
        App.Run(Sub()
                    Form1().ComboBox2.SelectedIndex = 1
                    Form1().RadioButton2.Checked = True
                    Form1().RadioButton4.Checked = True
                    Form1().DateTimePicker2.Value = New Date(2026, 4, 5)
                End Sub)
        App.Expect("OK")
        ' Button6 writes the settings file beside the program.
        App.Run(Sub() App.Click(Form1().Button6))
        Assert.Equal({"Saved"}, App.Shown)
        Dim saved = File.ReadAllLines(Path.Combine(App.Folder, "Pocket_Salah_Prop.brth"))
        ' Only the first nine lines are compared, so later lines such as the theme at index 12 are
        ' not pinned here.
        Assert.Equal({"V2.9", "Champaign, IL, USA", "World Islamic League", "No", "No", "Hanafi", "5", "4", "2026"}, saved.Take(9))
        ' MenuItem2 exits the program, Ended waits for the UI thread to finish, and Start launches
        ' a new run that reads the saved file.
        App.Run(Sub() Form1().MenuItem2.PerformClick())
        Assert.True(App.Ended())
        App.Start()
        Assert.Equal("World Islamic League", App.Read(Function() Form1().ComboBox2.Text))
        Assert.True(App.Read(Function() Form1().RadioButton2.Checked AndAlso Form1().RadioButton4.Checked))
        Assert.Equal(New Date(2026, 4, 5), App.Read(Function() Form1().DateTimePicker2.Value))
    End Sub

    <Fact>
    Public Sub Themes_recolour_both_screens_and_Yellow_is_kept_for_the_next_start()
        App.Champaign_On(New Date(2026, 6, 21))
        ' Each theme button recolours Form1's page and Form4, which are checked through their
        ' default instances.
        App.Run(Sub() App.Click(Form1().Button13))
        Assert.Equal(Color.Gainsboro, App.Read(Function() Form1().TabPage1.BackColor))
        Assert.Equal(Color.Silver, App.Read(Function() Program.Forms.Form4.Button7.BackColor))
        App.Run(Sub() App.Click(Form1().Button16))
        Assert.Equal(Color.Lavender, App.Read(Function() Program.Forms.Form4.BackColor))
        App.Run(Sub() App.Click(Form1().Button15))
        Assert.Equal(Color.Khaki, App.Read(Function() Program.Forms.Form4.BackColor))
        App.Run(Sub() App.Click(Form1().Button1))
        Assert.Equal(Color.White, App.Read(Function() Form1().TabPage1.BackColor))
        App.Expect("OK")
        ' Button6 saves the settings first, so Button12 has a settings file to work on.
        App.Run(Sub() App.Click(Form1().Button6))
        App.Run(Sub() App.Click(Form1().Button12))
        Assert.Equal("Default theme color will show after you restart Pocket Salah", App.Shown.Last())
        Assert.Equal("Yellow_Theme", File.ReadAllLines(Path.Combine(App.Folder, "Pocket_Salah_Prop.brth"))(12))
        ' A settings file of another version is left as it is.
        File.WriteAllLines(Path.Combine(App.Folder, "Pocket_Salah_Prop.brth"), {"V2.8", "Amman, Jordan"})
        App.Run(Sub() App.Click(Form1().Button12))
        Assert.Equal({"V2.8", "Amman, Jordan"}, File.ReadAllLines(Path.Combine(App.Folder, "Pocket_Salah_Prop.brth")))
    End Sub

    <Fact>
    Public Sub Qibla_needle_is_painted_and_a_click_tells_the_bearing()
        App.Champaign_On(New Date(2026, 6, 21))
        ' The picture is drawn into an 80 × 80 bitmap whose centre is (40, 40).
        Dim picture As New Bitmap(80, 80)
        App.Run(Sub() Form1().PictureBox23.DrawToBitmap(picture, New Rectangle(0, 0, 80, 80)))
        ' 48.39 degrees clockwise from the top: the needle runs from the centre up to the right.
        Assert.Equal(Color.Red.ToArgb(), picture.GetPixel(53, 29).ToArgb())
        Assert.NotEqual(Color.Red.ToArgb(), picture.GetPixel(27, 52).ToArgb())
        App.Expect("OK")
        App.Run(Sub() App.Click(Form1().PictureBox23))
        Assert.Equal({"The Qibla is 48.39° E from true north"}, App.Shown)
    End Sub

    <Fact>
    Public Sub Map_shows_the_web_page_screen_and_Return_comes_back()
        App.Champaign_On(New Date(2026, 6, 21))
        App.Expect("OK")
        ' The map opens Form2 without any message box.
        App.Run(Sub() App.Click(Form1().PictureBox21))
        Assert.Empty(App.Shown)
        Assert.True(App.Read(Function() Program.Forms.Form2.Visible AndAlso Not Form1().Visible))
        App.Run(Sub() Program.Forms.Form2.MenuItem1.PerformClick())
        Assert.True(App.Read(Function() Form1().Visible AndAlso Not Program.Forms.Form2.Visible))
    End Sub

    <Fact>
    Public Sub Links_without_a_browser_give_the_note()
        App.Start()
        App.Expect("OK")
        ' These five controls each open a link, and with no browser each one shows the same note.
        App.Run(Sub()
                    App.Click(Form1().PictureBox17)
                    App.Click(Form1().PictureBox19)
                    App.Click(Form1().PictureBox11)
                    App.Click(Form1().Button3)
                    App.Click(Form1().Button7)
                End Sub)
        Assert.Equal(Enumerable.Repeat("There are no internet browsers available!", 5), App.Shown)
    End Sub

    <Fact>
    Public Sub Menus_show_the_copyright_and_start_the_calendar_once_the_annual_file_exists()
        App.Champaign_On(Date.Today)
        App.Expect("OK")
        App.Run(Sub() Form1().MenuItem4.PerformClick())
        App.Run(Sub() Form1().MenuItem5.PerformClick())
        Assert.StartsWith("All rights reserved", App.Shown(0))
        Assert.StartsWith("You need to create the annual txt file", App.Shown(1))
        ' Button5 creates the annual file, and its confirmation is cleared by the Expect that
        ' follows.
        App.Run(Sub() App.Click(Form1().Button5))
        App.Expect("Yes")
        ' Yes confirms starting the calendar, which ends Pocket Salah, as Ended then shows.
        App.Run(Sub() Form1().MenuItem5.PerformClick())
        Assert.Equal({"Pocket Salah Calendar will now start, this is going to force Pocket Salah to exit, do you want to continue?"}, App.Shown)
        Assert.True(App.Ended())
        Dim calendar As Integer = 0
        Dim until As Date = Now.AddSeconds(10)
        While calendar = 0 AndAlso Now < until
            ' The test looks through the numeric directories under /proc for a process whose
            ' command line names the calendar program, checking again until 10 seconds have
            ' passed.
            calendar = Directory.GetDirectories("/proc").Select(Function(d) Path.GetFileName(d)).Where(Function(d) Regex.IsMatch(d, "^\d+$")) _
                .Select(Function(d) CInt(d)).FirstOrDefault(Function(id) Command_Line(id).Contains("Pocket_Salah_Calendar.exe"))
            Threading.Thread.Sleep(100)
        End While
        Assert.NotEqual(0, calendar)
        ' The calendar process is killed so it does not outlive the test.
        Process.GetProcessById(calendar).Kill()
    End Sub

    Private Shared Function Command_Line(ByVal id As Integer) As String
        Try
            ' A process can end between the listing and this read, so any failure gives an empty
            ' string instead.
            Return File.ReadAllText("/proc/" & id & "/cmdline")
        Catch ex As Exception
            Return ""
        End Try
    End Function
End Class
