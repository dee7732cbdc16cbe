' Turns a GPS receiver's NMEA text from Form3.TextBox1 into latitude, longitude, altitude and a
' time-offset choice on Form1. It then refreshes the location display and calls the map and
' prayer-time routines. Other routines draw text onto a Form3 picture, start or stop a
' KeepAlive.exe helper beside the executable, and reload a saved COM port setting. The GPS routine
' reads a GGA sentence first, then an RMC sentence found after it in the same text, and picks the
' offset by comparing the receiver's clock with the local clock. Form1 and Form3 hold all shared
' state, and every routine swallows its own exceptions.
Partial Module Module1

    ''' <summary>
    ''' Parses one GGA sentence, and the RMC sentence after it, from the buffer. Form1's
    ''' coordinates, altitude and ComboBox1 are only overwritten when the parse succeeds.
    ''' </summary>
    Public Sub Update_GPS_Data()
        ' Any failed Substring, Integer conversion or CDate jumps to the empty Catch. Fields
        ' already written stay written, so a failure after TextBox1 and TextBox2 are set leaves
        ' them updated while ComboBox1 keeps its old index.
        Try
            Dim All_String As String
            All_String = Form3.TextBox1.Text
            Dim GPS_ID As Integer
            ' Drops any partial data that comes before the first GGA header. If there is no
            ' header, the text is left as it is, fails the check below, and only the display block
            ' at the end runs, using the text boxes' earlier values.
            GPS_ID = All_String.IndexOf("$GPGGA")
            If (GPS_ID <> -1) Then
                All_String = All_String.Substring(GPS_ID)
            End If

            Dim My_ID_Code As String
            ' Text shorter than six characters makes Substring throw, so nothing runs at all.
            My_ID_Code = All_String.Substring(0, 6)

            If (My_ID_Code = "$GPGGA") Then

                Dim E13 As Integer
                Dim E14 As Integer

                Dim C1 As String
                Dim C2 As String
                Dim C3 As String
                Dim C4 As String
                Dim C5 As String
                Dim C6 As String
                Dim C7 As String
                Dim C8 As String
                Dim C9 As String
                Dim C10 As String
                Dim C11 As String

                ' Each of these eleven steps cuts off one comma-separated GGA field: C2 is UTC
                ' time hhmmss, C3 and C4 are latitude and N/S, C5 and C6 are longitude and E/W,
                ' and C10 is altitude. A missing comma gives IndexOf -1, so Substring(0, -1)
                ' throws.
                Dim E1_COM As Integer = All_String.IndexOf(",")
                C1 = All_String.Substring(0, E1_COM)
                All_String = All_String.Substring(E1_COM + 1)

                Dim E2_COM As Integer = All_String.IndexOf(",")
                C2 = All_String.Substring(0, E2_COM)
                All_String = All_String.Substring(E2_COM + 1)

                Dim E3_COM As Integer = All_String.IndexOf(",")
                C3 = All_String.Substring(0, E3_COM)
                All_String = All_String.Substring(E3_COM + 1)

                Dim E4_COM As Integer = All_String.IndexOf(",")
                C4 = All_String.Substring(0, E4_COM)
                All_String = All_String.Substring(E4_COM + 1)

                Dim E5_COM As Integer = All_String.IndexOf(",")
                C5 = All_String.Substring(0, E5_COM)
                All_String = All_String.Substring(E5_COM + 1)


                Dim E6_COM As Integer = All_String.IndexOf(",")
                C6 = All_String.Substring(0, E6_COM)
                All_String = All_String.Substring(E6_COM + 1)


                Dim E7_COM As Integer = All_String.IndexOf(",")
                C7 = All_String.Substring(0, E7_COM)
                All_String = All_String.Substring(E7_COM + 1)

                Dim E8_COM As Integer = All_String.IndexOf(",")
                C8 = All_String.Substring(0, E8_COM)
                All_String = All_String.Substring(E8_COM + 1)

                Dim E9_COM As Integer = All_String.IndexOf(",")
                C9 = All_String.Substring(0, E9_COM)
                All_String = All_String.Substring(E9_COM + 1)


                Dim E10_COM As Integer = All_String.IndexOf(",")
                C10 = All_String.Substring(0, E10_COM)
                All_String = All_String.Substring(E10_COM + 1)

                Dim E11_COM As Integer = All_String.IndexOf(",")
                C11 = All_String.Substring(0, E11_COM)
                All_String = All_String.Substring(E11_COM + 1)

                ' Latitude and longitude are empty when the receiver has no fix, so their lengths
                ' serve as the fix test.
                E13 = C3.Length
                E14 = C5.Length



                ' Without a usable fix, Form1 is reset to zeros and index 13, the same index
                ' chosen below for a zero hour difference.
                If (E13 < 3 Or E14 < 3) Then
                    Form1.TextBox1.Text = "0.00"
                    Form1.TextBox2.Text = "0.00"
                    Form1.TextBox3.Text = "0.00"
                    Form1.ComboBox1.SelectedIndex = 13
                    Form3.Label26.Text = "------"
                    Form3.Label25.Text = "******"
                    Exit Sub
                End If


                ' Searches only the text after the GGA's eleventh field, so the RMC sentence must
                ' follow the GGA. The +7 skips the RMC header and its comma.
                Dim From_NMEA_Date As Integer = All_String.IndexOf("$GPRMC")
                All_String = All_String.Substring(From_NMEA_Date + 7)

                ' Steps over seven commas: time, status, latitude, N/S, longitude, E/W and speed.
                ' The text then begins at the course field.
                Dim From_NMEA_Date1 As Integer = All_String.IndexOf(",")
                All_String = All_String.Substring(From_NMEA_Date1 + 1)

                Dim From_NMEA_Date2 As Integer = All_String.IndexOf(",")
                All_String = All_String.Substring(From_NMEA_Date2 + 1)

                Dim From_NMEA_Date3 As Integer = All_String.IndexOf(",")
                All_String = All_String.Substring(From_NMEA_Date3 + 1)


                Dim From_NMEA_Date4 As Integer = All_String.IndexOf(",")
                All_String = All_String.Substring(From_NMEA_Date4 + 1)


                Dim From_NMEA_Date5 As Integer = All_String.IndexOf(",")
                All_String = All_String.Substring(From_NMEA_Date5 + 1)

                Dim From_NMEA_Date6 As Integer = All_String.IndexOf(",")
                All_String = All_String.Substring(From_NMEA_Date6 + 1)

                Dim From_NMEA_Date7 As Integer = All_String.IndexOf(",")
                All_String = All_String.Substring(From_NMEA_Date7 + 1)

                ' Finds the comma after the course field, so the ddmmyy date starts one character
                ' past it.
                Dim From_NMEA_Date8 As Integer = All_String.IndexOf(",")

                ' Conversion to Integer turns "05" into 5. The year is built as "20" followed by
                ' the two-digit year.
                Dim Date_Day As Integer = All_String.Substring(From_NMEA_Date8 + 1, 2)
                Dim Date_Month As Integer = All_String.Substring(From_NMEA_Date8 + 3, 2)
                Dim Date_Year As Integer = "20" + All_String.Substring(From_NMEA_Date8 + 5, 2)


                ' The local date is read separately from the clock time, so if midnight passes
                ' between the two reads they can disagree.
                Dim NOW_Day As Integer = Today.Day
                Dim NOW_Month As Integer = Today.Month
                Dim NOW_Year As Integer = Today.Year


                'Calculating Latitude From NMEA Data
                Dim LAT_A1 As String
                ' NMEA packs latitude as ddmm.mmmm. For example, "4807.038" splits into "48" and
                ' "07.038", giving 48 + 7.038 / 60 = 48.1173.
                Dim LAT_B1 As String
                LAT_A1 = C3.Substring(0, 2)
                LAT_B1 = C3.Substring(2, E13 - 2)

                'Calculating Longitude From NMEA Data
                Dim LNG_A2 As String
                Dim LNG_B2 As String
                ' Longitude has three degree digits: "01131.000" gives 11 + 31 / 60, about
                ' 11.5167.
                LNG_A2 = C5.Substring(0, 3)
                LNG_B2 = C5.Substring(3, E14 - 3)

                Dim Latitude_Value As String
                Dim Longitude_Value As String

                ' Any hemisphere letter other than N or E, including an empty one, gives a
                ' negative value.
                If (C4 = "N") Then
                    Latitude_Value = Val(LAT_A1) + Val(LAT_B1) / 60
                Else
                    Latitude_Value = (Val(LAT_A1) + Val(LAT_B1) / 60) * -1
                End If

                If (C6 = "E") Then
                    Longitude_Value = Val(LNG_A2) + Val(LNG_B2) / 60
                Else
                    Longitude_Value = (Val(LNG_A2) + Val(LNG_B2) / 60) * -1
                End If

                ' Multiplying by 10000, rounding and dividing keeps four decimal places, for
                ' example 48.11730 becomes 48.1173.
                Form1.TextBox1.Text = Math.Round(Latitude_Value * 10000) / 10000
                Form1.TextBox2.Text = Math.Round(Longitude_Value * 10000) / 10000

                ' An empty altitude field is shown as 0 rather than left blank.
                If (C10 = "") Then
                    Form1.TextBox3.Text = 0
                Else
                    Form1.TextBox3.Text = C10
                End If


                'Calculting Time From GPS
                Dim GPRMC_Hour As Integer = C2.Substring(0, 2)
                ' Hour and minute come from the GGA time field C2, not from the RMC sentence.
                ' Seconds are ignored.
                Dim GPRMC_Minutes As Integer = C2.Substring(2, 2)


                Dim the_Original_text As String

                'Adjust Now according GPS - New Method
                the_Original_text = Now()

                ' Depends on the culture's Now() text putting a space before the time and ending
                ' with AM or PM. The leading space is kept, but " 3" still converts to the integer
                ' 3.
                Dim IndexText11 As String
                IndexText11 = the_Original_text.IndexOf(" ")
                'Substring(StartIndex, Length)
                the_Original_text = the_Original_text.Substring(CInt(IndexText11))

                Dim IndexText1 As String
                IndexText1 = the_Original_text.IndexOf(":")
                Dim the_AM_h_current As String

                'Substring(StartIndex, Length)
                the_AM_h_current = the_Original_text.Substring(0, IndexText1)
                ' What remains is "mm:ss AM", so the next colon ends the minute and the last two
                ' characters are the AM/PM marker.
                the_Original_text = the_Original_text.Substring(IndexText1 + 1)

                Dim IndexText2 As String
                IndexText2 = the_Original_text.IndexOf(":")
                Dim the_Minute_current As Integer

                'Substring(StartIndex, Length)
                the_Minute_current = the_Original_text.Substring(0, IndexText2)

                IndexText11 = the_Original_text.Length
                Dim Check_AM_PM_Current As String
                'Substring(StartIndex, Length)
                Check_AM_PM_Current = the_Original_text.Substring(IndexText11 - 2)
                Dim My_Hour_Current_AMPM_Update As Integer

                ' Converts the 12-hour clock to 24 hours: 12 AM becomes 0, 12 PM stays 12, and 3
                ' PM becomes 15.
                If (Check_AM_PM_Current = "AM") Then
                    If (the_AM_h_current = 12) Then
                        My_Hour_Current_AMPM_Update = 0
                    Else
                        My_Hour_Current_AMPM_Update = the_AM_h_current
                    End If

                Else
                    If (the_AM_h_current = 12) Then
                        My_Hour_Current_AMPM_Update = the_AM_h_current

                    Else
                        My_Hour_Current_AMPM_Update = the_AM_h_current + 12
                    End If
                End If

                Dim My_GPS_Date_Time As String
                ' Both timestamps are built with zero seconds, so the difference counts whole
                ' minutes only.
                My_GPS_Date_Time = Date_Year & "-" & Date_Month & "-" & Date_Day & " " & GPRMC_Hour & ":" & GPRMC_Minutes & ":" & "00"
                Dim GPS_Date_Time As Date = CDate(My_GPS_Date_Time)

                Dim My_NOW_NEW_Date_Time As String
                My_NOW_NEW_Date_Time = NOW_Year & "-" & NOW_Month & "-" & NOW_Day & " " & My_Hour_Current_AMPM_Update & ":" & the_Minute_current & ":" & "00"
                Dim My_NOW_Date_Time As Date = CDate(My_NOW_NEW_Date_Time)

                Dim Diff_Minutes As Integer
                ' Computed as local minus GPS, so a local clock ahead of UTC gives a positive
                ' value. For example, GPS 12:00 and local 17:30 gives 330 minutes.
                Diff_Minutes = DateDiff(DateInterval.Minute, GPS_Date_Time, My_NOW_Date_Time)


                Dim Diff_Hours_SS As String
                ' When RadioButton3 is checked and DateTimePicker1 lies between DateTimePicker2
                ' and DateTimePicker3 inclusive, one hour is taken off. With that rule, 330
                ' minutes gives 4.5 instead of 5.5.
                If (Form1.RadioButton3.Checked = True) Then
                    If (Form1.DateTimePicker1.Value < Form1.DateTimePicker2.Value Or Form1.DateTimePicker1.Value > Form1.DateTimePicker3.Value) Then
                        Diff_Hours_SS = Diff_Minutes / 60
                    Else
                        Diff_Hours_SS = (Diff_Minutes / 60) - 1
                    End If

                Else
                    Diff_Hours_SS = Diff_Minutes / 60
                End If

                ' The string is compared as a number. Only these 33 listed offsets are accepted,
                ' so clocks that differ by a stray minute, for example 5.4833 hours, fall to the
                ' Else branch.
                If (Diff_Hours_SS = -12 Or Diff_Hours_SS = -11 Or Diff_Hours_SS = -10 Or Diff_Hours_SS = -9 Or
                    Diff_Hours_SS = -8 Or Diff_Hours_SS = -7 Or Diff_Hours_SS = -6 Or Diff_Hours_SS = -5 Or
                    Diff_Hours_SS = -4 Or Diff_Hours_SS = -3.5 Or Diff_Hours_SS = -3 Or Diff_Hours_SS = -2 Or
                    Diff_Hours_SS = -1 Or Diff_Hours_SS = 0 Or Diff_Hours_SS = 1 Or Diff_Hours_SS = 2 Or
                    Diff_Hours_SS = 3 Or Diff_Hours_SS = 3.5 Or Diff_Hours_SS = 4 Or Diff_Hours_SS = 4.5 Or
                    Diff_Hours_SS = 5 Or Diff_Hours_SS = 5.5 Or Diff_Hours_SS = 5.75 Or Diff_Hours_SS = 6 Or
                    Diff_Hours_SS = 6.5 Or Diff_Hours_SS = 7 Or Diff_Hours_SS = 8 Or Diff_Hours_SS = 9 Or
                    Diff_Hours_SS = 9.5 Or Diff_Hours_SS = 10 Or Diff_Hours_SS = 11 Or Diff_Hours_SS = 12 Or
                    Diff_Hours_SS = 13) Then

                    ' The accepted offsets, in ascending order, map to ComboBox1 indexes 0 to 32,
                    ' so ComboBox1 must list at least 33 entries in the same order.
                    If (Diff_Hours_SS = -12) Then
                        Form1.ComboBox1.SelectedIndex = 0
                    End If

                    If (Diff_Hours_SS = -11) Then
                        Form1.ComboBox1.SelectedIndex = 1
                    End If

                    If (Diff_Hours_SS = -10) Then
                        Form1.ComboBox1.SelectedIndex = 2
                    End If

                    If (Diff_Hours_SS = -9) Then
                        Form1.ComboBox1.SelectedIndex = 3
                    End If

                    If (Diff_Hours_SS = -8) Then
                        Form1.ComboBox1.SelectedIndex = 4
                    End If

                    If (Diff_Hours_SS = -7) Then
                        Form1.ComboBox1.SelectedIndex = 5
                    End If

                    If (Diff_Hours_SS = -6) Then
                        Form1.ComboBox1.SelectedIndex = 6
                    End If

                    If (Diff_Hours_SS = -5) Then
                        Form1.ComboBox1.SelectedIndex = 7
                    End If

                    If (Diff_Hours_SS = -4) Then
                        Form1.ComboBox1.SelectedIndex = 8
                    End If
                    If (Diff_Hours_SS = -3.5) Then
                        Form1.ComboBox1.SelectedIndex = 9
                    End If

                    If (Diff_Hours_SS = -3) Then
                        Form1.ComboBox1.SelectedIndex = 10
                    End If

                    If (Diff_Hours_SS = -2) Then
                        Form1.ComboBox1.SelectedIndex = 11
                    End If

                    If (Diff_Hours_SS = -1) Then
                        Form1.ComboBox1.SelectedIndex = 12
                    End If

                    If (Diff_Hours_SS = 0) Then
                        Form1.ComboBox1.SelectedIndex = 13
                    End If

                    If (Diff_Hours_SS = 1) Then
                        Form1.ComboBox1.SelectedIndex = 14
                    End If


                    If (Diff_Hours_SS = 2) Then
                        Form1.ComboBox1.SelectedIndex = 15
                    End If

                    If (Diff_Hours_SS = 3) Then
                        Form1.ComboBox1.SelectedIndex = 16
                    End If
                    If (Diff_Hours_SS = 3.5) Then
                        Form1.ComboBox1.SelectedIndex = 17
                    End If

                    If (Diff_Hours_SS = 4) Then
                        Form1.ComboBox1.SelectedIndex = 18
                    End If
                    If (Diff_Hours_SS = 4.5) Then
                        Form1.ComboBox1.SelectedIndex = 19
                    End If

                    If (Diff_Hours_SS = 5) Then
                        Form1.ComboBox1.SelectedIndex = 20
                    End If
                    If (Diff_Hours_SS = 5.5) Then
                        Form1.ComboBox1.SelectedIndex = 21
                    End If
                    If (Diff_Hours_SS = 5.75) Then
                        Form1.ComboBox1.SelectedIndex = 22
                    End If

                    If (Diff_Hours_SS = 6) Then
                        Form1.ComboBox1.SelectedIndex = 23
                    End If
                    If (Diff_Hours_SS = 6.5) Then
                        Form1.ComboBox1.SelectedIndex = 24
                    End If

                    If (Diff_Hours_SS = 7) Then
                        Form1.ComboBox1.SelectedIndex = 25
                    End If

                    If (Diff_Hours_SS = 8) Then
                        Form1.ComboBox1.SelectedIndex = 26
                    End If

                    If (Diff_Hours_SS = 9) Then
                        Form1.ComboBox1.SelectedIndex = 27
                    End If

                    If (Diff_Hours_SS = 9.5) Then
                        Form1.ComboBox1.SelectedIndex = 28
                    End If

                    If (Diff_Hours_SS = 10) Then
                        Form1.ComboBox1.SelectedIndex = 29
                    End If

                    If (Diff_Hours_SS = 11) Then
                        Form1.ComboBox1.SelectedIndex = 30
                    End If

                    If (Diff_Hours_SS = 12) Then
                        Form1.ComboBox1.SelectedIndex = 31
                    End If

                    If (Diff_Hours_SS = 13) Then
                        Form1.ComboBox1.SelectedIndex = 32
                    End If

                Else

                    ' An offset that is not in the list leaves ComboBox1 and the text boxes as
                    ' they were, except that the coordinates are already updated, and skips the
                    ' display refresh.
                    Form3.Label26.Text = "------"
                    Form3.Label25.Text = "******"
                    Exit Sub

                End If

            End If


            'Update GPS Display on Form1

            Form1.Panel1.Visible = False
            ' Runs after a successful parse and also when the buffer held no GGA sentence.
            Form1.PictureBox9.Visible = True
            Form1.Label34.Visible = True

            Form1.Panel6.Visible = True
            ' Zero is not greater than 0, so a zero coordinate is labeled S or W.
            If (Val(Form1.TextBox1.Text) > 0) Then
                Form1.Label27.Text = "Latitude: " & Math.Abs(Val(Form1.TextBox1.Text)) & " ° N"
            Else
                Form1.Label27.Text = "Latitude: " & Math.Abs(Val(Form1.TextBox1.Text)) & " ° S"
            End If

            If (Val(Form1.TextBox2.Text) > 0) Then
                Form1.Label33.Text = "Longitude: " & Math.Abs(Val(Form1.TextBox2.Text)) & " ° E"
            Else
                Form1.Label33.Text = "Longitude: " & Math.Abs(Val(Form1.TextBox2.Text)) & " ° W"
            End If

            ' Called only after TextBox1 to TextBox3 and ComboBox1 hold their final values for
            ' this pass.
            Locate_Place_On_Map()
            Prayer_Time_Calculation()
            Form1.Button8.Text = "GPS"


        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Copies Form3.PictureBox1's image into a new Bitmap, draws two fixed strings in white, and
    ''' puts the copy back. If there is no image, the Bitmap constructor throws and nothing changes.
    ''' </summary>
    Public Sub drow_in_Picture()


        Try

            ' Drawing on a copy means the Graphics object works on an editable bitmap, not on the
            ' image the control currently holds.
            Dim PrintP As New System.Drawing.Bitmap(Form3.PictureBox1.Image)
            'Graphics of the printout
            Dim PrintG As Graphics = Graphics.FromImage(PrintP)
            Dim Br As New SolidBrush(Color.White)
            Dim Test_Str As String
            Dim Test_Str1 As String
            Test_Str = "jane"
            Test_Str1 = "Doe"

            'Topic
            PrintG.DrawString(Test_Str, Form3.Font, Br, 110, 90)
            ' The first string uses Form3's font at (110, 90). The second uses 12-point Tahoma 20
            ' pixels lower, at (110, 110).
            PrintG.DrawString(Test_Str1, New Font("Tahoma", 12, FontStyle.Regular), Br, 110, 110)
            Form3.PictureBox1.Image = PrintP

            ' The Graphics object is disposed after the copy has been assigned, so the drawing is
            ' already complete in the bitmap.
            PrintG.Dispose()

        Catch ex As Exception

        End Try



    End Sub
    ''' <summary>
    ''' Starts the KeepAlive.exe helper from the folder that holds the running assembly, and only if
    ''' that file exists. Each call starts another process.
    ''' </summary>
    Public Sub keep_alive()


        Try
            Dim appPath As String
            appPath = System.IO.Path.GetDirectoryName( _
                                              System.Reflection. _
                                              Assembly.GetExecutingAssembly.Location)


            Dim _FileName As String
            _FileName = appPath + "\KeepAlive.exe"

            If System.IO.File.Exists(_FileName) = False Then
                Exit Sub
            Else
                Dim LogProcs As New Process()
                LogProcs.StartInfo.FileName = System.IO.Path.GetDirectoryName( _
                                              System.Reflection. _
                                              Assembly.GetExecutingAssembly.Location) + _
                                              "\KeepAlive.exe"
                ' Passes a single space as the argument string.
                LogProcs.StartInfo.Arguments = " "
                LogProcs.Start()
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Returns at once when KeepAlive.exe is not found in the application's directory; otherwise
    ''' ends the running KeepAlive processes. Errors are swallowed.
    ''' </summary>
    Public Sub keep_alive_ends()


        Try
            Dim appPath As String
            appPath = System.IO.Path.GetDirectoryName( _
                                              System.Reflection. _
                                              Assembly.GetExecutingAssembly.Location)


            Dim _FileName As String
            _FileName = appPath + "\KeepAlive.exe"

            If System.IO.File.Exists(_FileName) = False Then
                Exit Sub
            Else
                ' Matches by process name only, so any process called KeepAlive is killed wherever
                ' its file is. If one Kill throws, the loop ends early and the rest are left
                ' running.
                For Each LogProcs As Process In Process.GetProcessesByName("KeepAlive")
                    LogProcs.Kill()
                Next
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Reads the saved properties file beside the executable, but only its COM port line reaches
    ''' the UI.
    ''' </summary>
    Public Sub Load_Properties_From3()
        Try

            Dim appPath As String
            appPath = System.IO.Path.GetDirectoryName( _
                                              System.Reflection. _
                                              Assembly.GetExecutingAssembly.Location)
            Dim _FileName As String
            ' A missing file is not an error. Form3.ComboBox6 simply keeps its current text.
            _FileName = appPath + "\Pocket_Salah_Prop.brth"
            If System.IO.File.Exists(_FileName) = False Then
                Exit Sub
            End If

            Dim SR As System.IO.StreamReader
            Dim S As String
            SR = System.IO.File.OpenText(System.IO.Path.GetDirectoryName( _
                                              System.Reflection. _
                                              Assembly.GetExecutingAssembly.Location) + "\Pocket_Salah_Prop.brth")
            S = SR.ReadLine()

            ' The first line is a version tag. Any other value makes the file be closed and
            ' deleted, so an unknown format is discarded rather than read.
            If (S = "V2.9") Then
                Dim Place As String = SR.ReadLine()
                Dim Method As String = SR.ReadLine()
                Dim Daylight_Saving As String = SR.ReadLine()
                Dim Ramadhan As String = SR.ReadLine()
                Dim Madhhab As String = SR.ReadLine()

                ' The lines are read in a fixed order, so the COM port has to be the fourteenth
                ' line. A non-numeric date line makes the Integer conversion throw before the port
                ' is read.
                Dim Day1 As Integer = SR.ReadLine()
                Dim Month1 As Integer = SR.ReadLine()
                Dim Year1 As Integer = SR.ReadLine()
                Dim Day2 As Integer = SR.ReadLine()

                Dim Month2 As Integer = SR.ReadLine()
                Dim Year2 As Integer = SR.ReadLine()

                Dim Theme As String = SR.ReadLine()

                ' Of all the lines read, only this one is used: it becomes the text of
                ' Form3.ComboBox6.
                Dim Com_Port As String = SR.ReadLine()
                Form3.ComboBox6.Text = Com_Port


                SR.Close()
            Else
                ' The reader is closed before deleting, because File.Delete cannot remove a file
                ' this process still holds open.
                SR.Close()
                System.IO.File.Delete(System.IO.Path.GetDirectoryName( _
                                              System.Reflection. _
                                              Assembly.GetExecutingAssembly.Location) + "\Pocket_Salah_Prop.brth")
            End If
        Catch ex As Exception
        End Try



    End Sub

End Module
