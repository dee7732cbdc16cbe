' Fills the month list, writes the yearly prayer-time text file, and saves and restores the
' settings file, all by driving controls on Form1 (and one on Form3) rather than computing times
' itself. The month list and the yearly file follow one pattern: set DateTimePicker1 to each date
' in turn, then read the six time labels Label8 to Label13 and copy their text out. Both end by
' putting DateTimePicker1 back on today. Save_Properties and Load_Properties share a fixed line
' layout in Pocket_Salah_Prop.brth beside the executable, headed by the marker V2.9, so the two
' must keep the same field order.
Partial Module Module1

    ''' <summary>
    ''' Lists every day of the month chosen in ComboBox4 for the year in ComboBox5, as three
    ''' ListBox1 items per day, and copies the place in Label1 to Label39. Rows are appended to
    ''' whatever ListBox1 already holds. Any exception, such as non-numeric combo text failing the
    ''' numeric comparisons below, ends the method silently and keeps the rows already added.
    ''' </summary>
    Public Sub Add_Monthly_Information()

        Dim day As Integer
        ' The If blocks below map the month number to its length; month text outside 1 to 12
        ' leaves day at 0, so the loop adds nothing and only the picker reset runs.
        Try
            '=================================================================================
            ''adding date and prayer time to the List Box for the whole month
            ' ==============================================================================
            Form1.Label39.Text = Form1.Label1.Text
            'january
            If Form1.ComboBox4.Text = 1 Then
                day = 31
            End If
            'FeBrewary
            If Form1.ComboBox4.Text = 2 Then
                ' February gets 29 days only when the year is one of the listed multiples of four
                ' from 2000 to 2060; every other year gets 28.
                If Form1.ComboBox5.Text = 2000 Or Form1.ComboBox5.Text = 2004 Or _
           Form1.ComboBox5.Text = 2008 Or Form1.ComboBox5.Text = 2012 Or _
           Form1.ComboBox5.Text = 2016 Or Form1.ComboBox5.Text = 2020 Or _
           Form1.ComboBox5.Text = 2024 Or Form1.ComboBox5.Text = 2028 Or _
           Form1.ComboBox5.Text = 2032 Or Form1.ComboBox5.Text = 2036 Or _
           Form1.ComboBox5.Text = 2040 Or Form1.ComboBox5.Text = 2044 Or _
           Form1.ComboBox5.Text = 2048 Or Form1.ComboBox5.Text = 2052 Or _
           Form1.ComboBox5.Text = 2056 Or Form1.ComboBox5.Text = 2060 Then
                    day = 29
                Else
                    day = 28
                End If
            End If
            'March
            If Form1.ComboBox4.Text = 3 Then
                day = 31
            End If
            'April
            If Form1.ComboBox4.Text = 4 Then
                day = 30
            End If
            'May
            If Form1.ComboBox4.Text = 5 Then
                day = 31
            End If
            'June
            If Form1.ComboBox4.Text = 6 Then
                day = 30
            End If
            'July
            If Form1.ComboBox4.Text = 7 Then
                day = 31
            End If
            'August
            If Form1.ComboBox4.Text = 8 Then
                day = 31
            End If
            'September
            If Form1.ComboBox4.Text = 9 Then
                day = 30
            End If
            'October
            If Form1.ComboBox4.Text = 10 Then
                day = 31
            End If
            'November
            If Form1.ComboBox4.Text = 11 Then
                day = 30
            End If
            'December
            If Form1.ComboBox4.Text = 12 Then
                day = 31
            End If

            '=================================================================================
            'adding prayer time for the WHOLE month to the ListBox:
            '=================================================================================

            For H As Integer = 1 To day
                ' Moving the picker to day H selects the date whose times are copied; each row
                ' shows whatever Label8 to Label13 hold once the picker is set. Example: month 2
                ' of 2024 runs H from 1 to 29, adding 87 items.
                Form1.DateTimePicker1.Value = New Date(CInt(Form1.ComboBox5.Text), CInt(Form1.ComboBox4.Text), H)

                ' The first item is the day number followed by the first three times in braces;
                ' the second carries the other three, indented to line up under them; the third is
                ' a separator between days.
                Form1.ListBox1.Items.Add(Form1.DateTimePicker1.Value.Day & _
                ")      {" & Form1.Label8.Text & "} {" & Form1.Label9.Text & "} {" & Form1.Label10.Text & "}")

                Form1.ListBox1.Items.Add( _
                "         {" & Form1.Label11.Text & "} {" & Form1.Label12.Text & "} {" & Form1.Label13.Text & "}")

                Form1.ListBox1.Items.Add("                     -----------------------------")

            Next H
            'also, it's better to go back to today date
            Form1.DateTimePicker1.Value = Date.Today

        Catch ex As Exception
        End Try
    End Sub


    '################################################################
    Public Sub Creat_update_annual_file()

        ' Rewrites Pocket_Salah_Annual.txt beside the executable with one row for every day of the
        ' current calendar year, taking the times from the labels the same way as the month list.
        ' Any exception is rethrown to the caller.
        Dim day As Integer
        Dim Ed_day As String
        Dim Ed_day1 As String
        Dim Ed_day2 As String
        Dim Ed_day3 As String


        Dim cur_year As Integer
        Try

            ' The year comes from the system clock, not from ComboBox5, so the file always covers
            ' the current year.
            cur_year = Year(Today)

            Dim objStreamWriter As System.IO.StreamWriter
            Dim fullpath As String
            fullpath = System.IO.Path.GetDirectoryName( _
              System.Reflection.Assembly.GetExecutingAssembly.Location) _
              & "\Pocket_Salah_Annual.txt"

            ' Any earlier copy is deleted before CreateText opens a new one, so the file holds
            ' only this run's output.
            If System.IO.File.Exists(fullpath) = False Then
            Else
                System.IO.File.Delete(System.IO.Path.GetDirectoryName( _
                 System.Reflection.Assembly.GetExecutingAssembly.Location) _
                    & "\Pocket_Salah_Annual.txt")

            End If


            objStreamWriter = System.IO.File.CreateText( _
            System.IO.Path.GetDirectoryName( _
            System.Reflection.Assembly.GetExecutingAssembly.Location) _
            & "\Pocket_Salah_Annual.txt")


            objStreamWriter.WriteLine()
            objStreamWriter.WriteLine()
            objStreamWriter.WriteLine("                                        Pocket Salah V2.9")
            objStreamWriter.WriteLine("                                 Written by Eng. Sam Writer")
            objStreamWriter.WriteLine()
            ' ComboBox3 supplies the place name and ComboBox2 the calculation method shown in the
            ' header.
            objStreamWriter.WriteLine("                            " & cur_year & " annual prayer time for " & Form1.ComboBox3.Text)
            objStreamWriter.WriteLine("                     Prayer calculation method: " & Form1.ComboBox2.Text)

            ' With the first calculation method, the Ramadhan option is switched off (RadioButton6
            ' on) before any day is computed, and the header says the 30-minute Isha adjustment is
            ' left out; other methods get two blank lines instead, so the header has the same
            ' number of lines either way.
            If Form1.ComboBox2.SelectedIndex = 0 Then
                Form1.RadioButton5.Checked = False
                Form1.RadioButton6.Checked = True
                objStreamWriter.WriteLine("Please note, Ramadhan Isha prayer adjustment is not included")
                objStreamWriter.WriteLine("in this calculation (adding 30 minutes to Isha prayer during Ramadhan month)")
            Else
                objStreamWriter.WriteLine()
                objStreamWriter.WriteLine()
            End If

            '=================================================================================
            'adding prayer time for the WHOLE year to the TXT file:
            '=================================================================================

            objStreamWriter.WriteLine()

            ' The column order here matches the order of Label8 to Label13 in each day row written
            ' below.
            objStreamWriter.WriteLine("Date          Fajr      Sunrise     Zuhr       Asr      Maghrib    Isha")
            objStreamWriter.WriteLine()
            ' The month loop uses the same month-length table as the month list, keyed on M and
            ' the current year instead of the combo boxes.
            For M As Integer = 1 To 12

                If M = 1 Then
                    day = 31
                End If
                'FeBrewary
                If M = 2 Then
                    If cur_year = 2000 Or cur_year = 2004 Or _
               cur_year = 2008 Or cur_year = 2012 Or _
               cur_year = 2016 Or cur_year = 2020 Or _
               cur_year = 2024 Or cur_year = 2028 Or _
               cur_year = 2032 Or cur_year = 2036 Or _
               cur_year = 2040 Or cur_year = 2044 Or _
               cur_year = 2048 Or cur_year = 2052 Or _
               cur_year = 2056 Or cur_year = 2060 Then
                        day = 29
                    Else
                        day = 28
                    End If
                End If
                'March
                If M = 3 Then
                    day = 31
                End If
                'April
                If M = 4 Then
                    day = 30
                End If
                'May
                If M = 5 Then
                    day = 31
                End If
                'June
                If M = 6 Then
                    day = 30
                End If
                'July
                If M = 7 Then
                    day = 31
                End If
                'August
                If M = 8 Then
                    day = 31
                End If
                'September
                If M = 9 Then
                    day = 30
                End If
                'October
                If M = 10 Then
                    day = 31
                End If
                'November
                If M = 11 Then
                    day = 30
                End If
                'December
                If M = 12 Then
                    day = 31
                End If

                For D As Integer = 1 To day

                    ' The picker is set first, then the daylight-saving pair, and only then are
                    ' the labels read, so each row reflects both the date and the daylight-saving
                    ' choice made for it.
                    Form1.DateTimePicker1.Value = New Date(cur_year, M, D)

                    Form1.RadioButton3.Checked = True
                    Form1.RadioButton4.Checked = False
                    ' Daylight saving (RadioButton3) is on for dates from DateTimePicker2 to
                    ' DateTimePicker3 inclusive and off outside them; a checked CheckBox1 forces
                    ' it off for every date. Nothing here restores the pair afterwards, so it
                    ' keeps the value chosen for the last date written.
                    If Form1.DateTimePicker1.Value < Form1.DateTimePicker2.Value Or _
                        Form1.DateTimePicker1.Value > Form1.DateTimePicker3.Value Then
                        Form1.RadioButton3.Checked = False
                        Form1.RadioButton4.Checked = True
                    End If

                    If Form1.CheckBox1.Checked = True Then
                        Form1.RadioButton3.Checked = False
                        Form1.RadioButton4.Checked = True
                    End If


                    ' Month and day are zero-padded to two digits and joined as month/day/year; M
                    ' = 3 and D = 7 give "03/07/" followed by the year.
                    If M >= 10 Then
                        Ed_day2 = M
                    Else
                        Ed_day2 = "0" & CStr(M)
                    End If

                    If D >= 10 Then
                        Ed_day1 = D
                    Else
                        Ed_day1 = "0" & CStr(D)
                    End If

                    Ed_day = Ed_day2 & "/" & Ed_day1 & "/" & cur_year

                    Ed_day3 = WeekdayName(Form1.DateTimePicker1.Value.DayOfWeek + 1)

                    ' Each day is one line of six times separated by three spaces, followed by a
                    ' blank line.
                    objStreamWriter.WriteLine(Ed_day & "   " & Form1.Label8.Text & "   " & Form1.Label9.Text & "   " & _
                                              Form1.Label10.Text & "   " & Form1.Label11.Text & "   " & _
                                              Form1.Label12.Text & "   " & Form1.Label13.Text)

                    objStreamWriter.WriteLine()

                Next D

            Next M


            ' Closing the writer flushes the buffered rows to disk before the picker is moved back
            ' to today.
            objStreamWriter.Close()
            '=================================================================================
            'also, it's better to go back to today date
            Form1.DateTimePicker1.Value = Date.Today

        Catch ex As Exception
            ' Button5 reports the failure instead of the confirmation.
            Throw
        End Try
    End Sub

    '================================================================
    Public Sub Save_Properties()

        ' Saves the current settings to Pocket_Salah_Prop.brth beside the executable, one value
        ' per line; Load_Properties reads the lines back in the same order, so any change to the
        ' list or its order must be made in both. Exceptions are rethrown to the caller.
        Dim Place As String
        Dim Method As String
        Dim Daylight_Saving As String
        Dim Ramadhan As String
        Dim Madhhab As String
        Dim Day1 As String
        Dim Month1 As String
        Dim Year1 As String
        Dim Day2 As String
        Dim Month2 As String
        Dim Year2 As String
        Dim Theme As String
        Dim Com_Port As String

        Try

            ' The place is taken from Label1, the method from ComboBox2 and the port from
            ' ComboBox6 on Form3.
            Place = Form1.Label1.Text
            Method = Form1.ComboBox2.Text
            Com_Port = Form3.ComboBox6.Text

            ' This is the daylight-saving state shown at the moment of saving.
            If Form1.RadioButton3.Checked = True Then
                Daylight_Saving = "Yes"
            Else
                Daylight_Saving = "No"
            End If

            ' Each radio pair is stored as one word: RadioButton5 gives Yes or No for Ramadhan,
            ' and RadioButton1 gives Shafi, anything else Hanafi.
            If Form1.RadioButton5.Checked = True Then
                Ramadhan = "Yes"
            Else
                Ramadhan = "No"
            End If

            If Form1.RadioButton1.Checked = True Then
                Madhhab = "Shafi"
            Else
                Madhhab = "Hanafi"
            End If

            ' The two daylight-saving bounds are stored as separate unpadded day, month and year
            ' numbers, so Load_Properties can rebuild them with New Date.
            Day1 = CStr(Form1.DateTimePicker2.Value.Day)
            Month1 = CStr(Form1.DateTimePicker2.Value.Month)
            Year1 = CStr(Form1.DateTimePicker2.Value.Year)

            Day2 = CStr(Form1.DateTimePicker3.Value.Day)
            Month2 = CStr(Form1.DateTimePicker3.Value.Month)
            Year2 = CStr(Form1.DateTimePicker3.Value.Year)

            ' The theme is recognised from TabPage1's background colour; a colour not in the list
            ' below is saved as Yellow_Theme.
            Theme = "Yellow_Theme"
            If Form1.TabPage1.BackColor = Color.Gainsboro Then
                Theme = "Gray_Theme"
            End If
            If Form1.TabPage1.BackColor = Color.Lavender Then
                Theme = "Blue_Theme"
            End If
            If Form1.TabPage1.BackColor = Color.LemonChiffon Then
                Theme = "Khaki_Theme"
            End If
            If Form1.TabPage1.BackColor = Color.White Then
                Theme = "White_Theme"
            End If


            Dim objStreamWriter As System.IO.StreamWriter
            Dim fullpath As String
            fullpath = System.IO.Path.GetDirectoryName( _
                System.Reflection.Assembly.GetExecutingAssembly.Location) _
                & "\Pocket_Salah_Prop.brth"

            ' An existing settings file is deleted first, so CreateText always starts from an
            ' empty file.
            If System.IO.File.Exists(fullpath) = False Then
            Else

                System.IO.File.Delete(System.IO.Path.GetDirectoryName( _
                  System.Reflection.Assembly.GetExecutingAssembly.Location) _
                  & "\Pocket_Salah_Prop.brth")

            End If


            objStreamWriter = System.IO.File.CreateText( _
            System.IO.Path.GetDirectoryName( _
            System.Reflection.Assembly.GetExecutingAssembly.Location) _
            & "\Pocket_Salah_Prop.brth")

            'Write properties values
            objStreamWriter.WriteLine("V2.9")
            ' The version marker comes first, then these thirteen values in fixed order, fourteen
            ' lines in all.
            objStreamWriter.WriteLine(Place)
            objStreamWriter.WriteLine(Method)
            objStreamWriter.WriteLine(Daylight_Saving)
            objStreamWriter.WriteLine(Ramadhan)
            objStreamWriter.WriteLine(Madhhab)
            objStreamWriter.WriteLine(Day1)
            objStreamWriter.WriteLine(Month1)
            objStreamWriter.WriteLine(Year1)
            objStreamWriter.WriteLine(Day2)
            objStreamWriter.WriteLine(Month2)
            objStreamWriter.WriteLine(Year2)
            objStreamWriter.WriteLine(Theme)
            objStreamWriter.WriteLine(Com_Port)

            objStreamWriter.Close()

        Catch ex As Exception
            ' Button6 reports the failure instead of "Saved".
            Throw
        End Try


    End Sub

    '================================================================
    Public Sub Load_Properties()

        ' Restores the settings written by Save_Properties. With no file it returns at once and
        ' leaves every control as it is; any exception, for example a non-numeric date line
        ' failing the Integer conversion, ends it silently.
        Dim Place As String
        Dim Method As String
        Dim Daylight_Saving As String
        Dim Ramadhan As String
        Dim Com_Port As String
        Dim Madhhab As String
        Dim Day1 As Integer
        Dim Month1 As Integer
        Dim Year1 As Integer
        Dim Day2 As Integer
        Dim Month2 As Integer
        Dim Year2 As Integer
        Dim Theme As String
        Dim Version As String

        Try

            Dim fullpath As String
            fullpath = System.IO.Path.GetDirectoryName( _
              System.Reflection.Assembly.GetExecutingAssembly.Location) _
              & "\Pocket_Salah_Prop.brth"

            If System.IO.File.Exists(fullpath) = False Then
                Exit Sub
            End If

            Dim objStreamReader As System.IO.StreamReader
            objStreamReader = System.IO.File.OpenText( _
              System.IO.Path.GetDirectoryName( _
              System.Reflection.Assembly.GetExecutingAssembly.Location) _
              & "\Pocket_Salah_Prop.brth")

            ' Only the V2.9 layout is read; a file with any other first line is closed and
            ' deleted, so the current controls stay and the next save writes the current layout.
            Version = objStreamReader.ReadLine()

            If Version = "V2.9" Then
                Place = objStreamReader.ReadLine()
                Method = objStreamReader.ReadLine()
                Daylight_Saving = objStreamReader.ReadLine()
                Ramadhan = objStreamReader.ReadLine()
                Madhhab = objStreamReader.ReadLine()
                ' These six values convert to Integer on assignment, so their lines must hold
                ' whole numbers.
                Day1 = objStreamReader.ReadLine()
                Month1 = objStreamReader.ReadLine()
                Year1 = objStreamReader.ReadLine()
                Day2 = objStreamReader.ReadLine()
                Month2 = objStreamReader.ReadLine()
                Year2 = objStreamReader.ReadLine()
                Theme = objStreamReader.ReadLine()
                Com_Port = objStreamReader.ReadLine()

                ' Only the four named themes call a theme routine; Yellow_Theme, or any unknown
                ' name, changes nothing and leaves the current look. The theme is applied before
                ' the other controls are set.
                If Theme = "Gray_Theme" Then
                    Call Gray_Theme()
                End If

                If Theme = "Blue_Theme" Then
                    Call Blue_Theme()
                End If

                If Theme = "Khaki_Theme" Then
                    Call Khaki_Theme()
                End If

                If Theme = "White_Theme" Then
                    Call White_Theme()
                End If


                ' The saved place fills both ComboBox3 and Button8's caption.
                Form1.ComboBox3.Text = Place
                Form1.Button8.Text = Place

                Form1.ComboBox2.Text = Method

                ' The day, month and year triples rebuild the daylight-saving start and end dates;
                ' an invalid triple such as day 31 of month 2 throws here and ends loading,
                ' leaving the radio pairs below unapplied.
                Form1.DateTimePicker2.Value = New Date(Year1, Month1, Day1)
                Form1.DateTimePicker3.Value = New Date(Year2, Month2, Day2)

                ' Each pair is set explicitly both ways so that one of its two buttons ends up
                ' checked; any saved value other than Yes, or other than Shafi for the madhhab,
                ' selects the second button.
                If Daylight_Saving = "Yes" Then
                    Form1.RadioButton3.Checked = True
                    Form1.RadioButton4.Checked = False
                Else
                    Form1.RadioButton4.Checked = True
                    Form1.RadioButton3.Checked = False
                End If

                If Ramadhan = "Yes" Then
                    Form1.RadioButton5.Checked = True
                    Form1.RadioButton6.Checked = False
                Else
                    Form1.RadioButton6.Checked = True
                    Form1.RadioButton5.Checked = False
                End If

                If Madhhab = "Shafi" Then
                    Form1.RadioButton1.Checked = True
                    Form1.RadioButton2.Checked = False
                Else
                    Form1.RadioButton2.Checked = True
                    Form1.RadioButton1.Checked = False
                End If

                objStreamReader.Close()
            Else
                objStreamReader.Close()

                System.IO.File.Delete(System.IO.Path.GetDirectoryName( _
                  System.Reflection.Assembly.GetExecutingAssembly.Location) _
                  & "\Pocket_Salah_Prop.brth")
            End If


        Catch ex As Exception
        End Try

    End Sub


    '================================================================




End Module
