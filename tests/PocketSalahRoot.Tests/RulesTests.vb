Imports Program = Pocket_Salah_Root.My.MyProject

''' <summary>
''' The rules the jobs rest on: zone offsets, the AM/PM correction, month lengths, the reminders and
''' the two files read back as written.
''' </summary>
<Collection("Pocket Salah")>
Public Class RulesTests

    ''' <summary>Minutes past 12 on the face of a clock.</summary>
    Private Shared Function Minutes(ByVal time As String) As Integer
        ' Reads the first two characters as the hour and the fourth and fifth as minutes, so input
        ' must be zero-padded like "07:15 PM". Mod 12 drops AM/PM, giving a place on a 12-hour
        ' face: "07:15 PM" gives 7*60+15 = 435, and "12:30 PM" gives 0*60+30 = 30.
        Return (CInt(time.Substring(0, 2)) Mod 12) * 60 + CInt(time.Substring(3, 2))
    End Function

    <Fact>
    Public Sub Every_zone_index_gives_its_offset_from_GMT()
        App.Champaign_On(New Date(2026, 1, 15))
        ' Thirty-three offsets in the same order as the zone list, in hours. Index 13 is 0 and
        ' serves as the GMT reference, and fractional zones such as 5.75 become 345 minutes.
        Dim offsets As Double() = {-12, -11, -10, -9, -8, -7, -6, -5, -4, -3.5, -3, -2, -1, 0, 1, 2, 3, 3.5, 4, 4.5, 5, 5.5, 5.75, 6, 6.5, 7, 8, 9, 9.5, 10, 11, 12, 13}
        Dim zuhr = App.Read(Function()
                                ' A longitude of 0 puts Zuhr near noon GMT, so each zone's Zuhr
                                ' should differ from the GMT one by exactly its offset.
                                Form1().TextBox2.Text = "0"
                                Return Enumerable.Range(0, 33).Select(Function(i)
                                                                          Form1().ComboBox1.SelectedIndex = i
                                                                          Pocket_Salah_Root.Module1.Prayer_Time_Calculation()
                                                                          ' Label10 holds Zuhr, the third of the six times.
                                                                          Return Form1().Label10.Text
                                                                      End Function).ToArray()
                            End Function)
        For i = 0 To 32
            ' The two Mod steps fold any difference into 0..719, because VB's Mod keeps the sign.
            ' This also absorbs crossings of 12:00 and of midnight. For index 9 (-3.5 h), 08:3x
            ' gives 510+x and GMT 12:0x gives x, so 510 - (-210) = 720, which folds to 0. For +13
            ' h, 01:0x gives 60 - 780 = -720, which also folds to 0.
            Assert.Equal(0, ((Minutes(zuhr(i)) - Minutes(zuhr(13)) - CInt(offsets(i) * 60)) Mod 720 + 720) Mod 720)
        Next
    End Sub

    <Fact>
    Public Sub Times_follow_the_Sun_in_a_southern_winter_and_in_a_northern_summer_without_night()
        App.Champaign_On(New Date(2026, 6, 21))
        Dim times = App.Read(Function()
                                 Form1().RadioButton4.Checked = True
                                 ' Each place is latitude|longitude|altitude|zone. The second
                                 ' place leaves the altitude field empty.
                                 Return {"-33.86785|151.20732|58|GMT +10", "60|10.5||GMT +1"}.Select(Function(place)
                                                                                                        Dim fields = place.Split("|"c)
                                                                                                        Form1().TextBox1.Text = fields(0)
                                                                                                        Form1().TextBox2.Text = fields(1)
                                                                                                        Form1().TextBox3.Text = fields(2)
                                                                                                        Form1().ComboBox1.Text = fields(3)
                                                                                                        Pocket_Salah_Root.Module1.Prayer_Time_Calculation()
                                                                                                        ' The six times come back as one space-joined
                                                                                                        ' string, in the order Fajr, sunrise, Zuhr, Asr,
                                                                                                        ' Maghrib, Isha, as the asserts below show.
                                                                                                        Return App.Times()
                                                                                                    End Function).ToArray()
                             End Function)
        ' Sydney in June: a short day, sunrise near 7:00 and sunset near 16:55.
        Assert.Equal("05:46 AM 06:59 AM 11:57 AM 02:36 PM 04:55 PM 06:08 PM", times(0))
        ' At 60° N the Sun never sinks 15° below the horizon: Fajr and Isha have no time, and the
        ' others are still worked out, with an empty altitude taken as 0.
        Assert.Equal("NaN:00 02:53 AM 12:20 PM 05:01 PM 09:46 PM NaN:00", times(1))
    End Sub

    <Fact>
    Public Sub AM_PM_correction_pads_hours_and_turns_24_hours_into_12()
        ' Only the AM/PM step runs here, on labels filled directly, so no location or date is
        ' needed.
        App.Start()
        Dim corrected = App.Read(Function()
                                     ' The inputs are unpadded 24-hour times. Hour 0 stays "00"
                                     ' with AM rather than becoming 12, while 12:30 gets PM
                                     ' without changing its hour.
                                     Form1().Label8.Text = "0:07"
                                     Form1().Label9.Text = "9:15"
                                     Form1().Label10.Text = "12:30"
                                     Form1().Label11.Text = "13:05"
                                     Form1().Label12.Text = "21:59"
                                     Form1().Label13.Text = "22:10"
                                     Pocket_Salah_Root.Module1.Time_Correction_AM_PM()
                                     Return App.Times()
                                 End Function)
        Assert.Equal("00:07 AM 09:15 AM 12:30 PM 01:05 PM 09:59 PM 10:10 PM", corrected)
    End Sub

    <Fact>
    Public Sub Month_lengths_follow_the_month_and_leap_years()
        App.Champaign_On(New Date(2026, 6, 21))
        ' These cover a 31-day month, a common February, a leap February, 2000 (a century year
        ' divisible by 400, so leap), a 30-day month and a December far ahead.
        Dim days = App.Read(Function() {"1 2023", "2 2023", "2 2024", "2 2000", "4 2023", "12 2060"}.Select(Function(m)
                                                                                                             Form1().ComboBox4.Text = m.Split(" "c)(0)
                                                                                                             Form1().ComboBox5.Text = m.Split(" "c)(1)
                                                                                                             Form1().ListBox1.Items.Clear()
                                                                                                             Pocket_Salah_Root.Module1.Add_Monthly_Information()
                                                                                                             ' Each day adds three list entries, so the item
                                                                                                             ' count divided by 3 gives the number of days.
                                                                                                             Return Form1().ListBox1.Items.Count \ 3
                                                                                                         End Function).ToArray())
        Assert.Equal({31, 28, 29, 29, 30, 31}, days)
    End Sub

    <Fact>
    Public Sub Reminder_shows_30_minutes_before_Maghrib_and_15_before_the_others()
        App.Start()
        App.Expect("OK")
        App.Run(Sub()
                    ' Only the first and last pairs should raise a message. "0:15" before Maghrib
                    ' is not its 30-minute mark, "0 15" has a space instead of a colon so it
                    ' matches nothing, and "0:30" before Asr is not Asr's 15-minute mark.
                    For Each pair In {"to Maghrib|0:30", "to Maghrib|0:15", "to Asr|0 15", "to Asr|0:30"}
                        Form1().Label22.Text = pair.Split("|"c)(0)
                        Form1().Label23.Text = pair.Split("|"c)(1)
                        ' Each pair gets one tick of the reminder timer, so any message has to
                        ' come from that single tick.
                        App.Tick(Form1().Timer2)
                    Next
                End Sub)
        ' The messages must appear in tick order, and no others may be shown.
        Assert.Equal({"30 minutes to Maghrib prayer", "15 minutes to Asr prayer"}, App.Shown)
    End Sub

    <Fact>
    Public Sub Saved_places_are_read_back_from_the_location_file()
        App.Champaign_On(New Date(2026, 6, 21))
        Dim place = App.Read(Function()
                                 ' -338678.5 rounds to the even -338678.
                                 Form1().TextBox1.Text = "-33.86785"
                                 Form1().TextBox2.Text = "151.20732"
                                 Form1().TextBox3.Text = "58"
                                 Form1().TextBox4.Text = "Sydney"
                                 Form1().ComboBox1.Text = "GMT +10"
                                 Pocket_Salah_Root.Module1.Save_New_Location()
                                 Form1().ComboBox3.Text = "Sydney"
                                 ' The latitude and zone are overwritten before reading the file
                                 ' back. This way the expected values can only come from the saved
                                 ' entry selected by name.
                                 Form1().TextBox1.Text = ""
                                 Form1().ComboBox1.Text = "GMT"
                                 Pocket_Salah_Root.Module1.get_location_info_from_file()
                                 Return {Form1().TextBox1.Text, Form1().TextBox2.Text, Form1().TextBox3.Text, Form1().ComboBox1.Text, Form1().Label27.Text, Form1().Label33.Text}
                             End Function)
        ' Coordinates are stored to four decimal places. The sign is turned into a hemisphere
        ' letter in the labels but kept in the text box, so -33.8678 shows as 33.8678° S and
        ' 151.20732 becomes 151.2073° E.
        Assert.Equal({"-33.8678", "151.2073", "58", "GMT +10", "Latitude: 33.8678° S", "Longitude: 151.2073° E"}, place)
    End Sub

    <Fact>
    Public Sub Settings_file_is_read_back_and_an_old_one_is_dropped()
        App.Champaign_On(New Date(2026, 6, 21))
        Dim settings = Path.Combine(App.Folder, "Pocket_Salah_Prop.brth")
        Dim restored = App.Read(Function()
                                    Form1().RadioButton5.Checked = True
                                    Form1().DateTimePicker3.Value = New Date(2026, 10, 25)
                                    Pocket_Salah_Root.Module1.Save_Properties()
                                    ' Both saved choices are changed after saving, so the check
                                    ' below passes only if loading restores them.
                                    Form1().RadioButton6.Checked = True
                                    Form1().DateTimePicker3.Value = New Date(2026, 11, 1)
                                    Pocket_Salah_Root.Module1.Load_Properties()
                                    Return Form1().RadioButton5.Checked AndAlso Form1().DateTimePicker3.Value = New Date(2026, 10, 25)
                                End Function)
        Assert.True(restored)
        ' A file holding just these two lines is treated as one to discard. Loading it must delete
        ' the file instead of applying the place it names.
        File.WriteAllLines(settings, {"V2.8", "Amman, Jordan"})
        App.Run(Sub() Pocket_Salah_Root.Module1.Load_Properties())
        Assert.False(File.Exists(settings))
        ' The place button still shows the location the test started with, so nothing from the
        ' discarded file was applied.
        Assert.Equal("Champaign, IL, USA", App.Read(Function() Form1().Button8.Text))
    End Sub
End Class
