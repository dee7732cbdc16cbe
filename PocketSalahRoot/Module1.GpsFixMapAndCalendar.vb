' Turns GPS text pasted into Form3 into a location on Form1, shows that location on a map, and
' hands off to a separate calendar program. Get_GPS_DADA reads the comma-separated fields of an
' NMEA $GPGGA sentence and the date from the $GPRMC sentence after it. It converts degree-minute
' coordinates to signed decimal degrees and derives a time-zone offset by comparing the GPS fix
' time with the local clock. Those values are written into Form1's text boxes and time-zone combo
' box before the prayer-time and Qibla routines are called. GoogleMap builds a map query from the
' same two coordinate boxes, and Start_External_Program releases the serial port before launching
' the other executable.
Partial Module Module1

#Region "Get_GPS_DADA"
    ''' <summary>
    ''' Reads the GPS text in Form3.TextBox1, fills latitude, longitude, altitude and the time-zone
    ''' entry on Form1, then computes prayer times and Qibla. Any exception, such as a sentence cut
    ''' short or a missing comma, ends the routine with its message shown.
    ''' </summary>
    Public Sub Get_GPS_DADA()
        Try
            Dim raw_str As String
            raw_str = Form3.TextBox1.Text
            Dim pos0 As Integer
            ' Skips any partial sentence or noise before the first $GPGGA; if none is found the
            ' text is left whole and the prefix check below decides.
            pos0 = raw_str.IndexOf("$GPGGA")
            If pos0 <> -1 Then
                raw_str = raw_str.Substring(pos0)
            End If
            ' When the text does not start with $GPGGA, all parsing is skipped and control drops
            ' to the save prompt with Form1's fields unchanged; text shorter than six characters
            ' throws here instead.
            If raw_str.Substring(0, 6) = "$GPGGA" Then
                ' Each pair of lines peels off one comma-separated field: Cha0 is the tag, Cha1
                ' the hhmmss time, Cha2 and Cha3 latitude and hemisphere, Cha4 and Cha5 longitude
                ' and hemisphere, Cha9 altitude. A missing comma makes IndexOf return -1, and
                ' Substring(0, -1) throws into the Catch.
                Dim pos = raw_str.IndexOf(",")
                Dim Cha0 As String = raw_str.Substring(0, pos)
                raw_str = raw_str.Substring(pos + 1)
                Dim pos1 = raw_str.IndexOf(",")
                Dim Cha1 As String = raw_str.Substring(0, pos1)
                raw_str = raw_str.Substring(pos1 + 1)
                Dim pos2 = raw_str.IndexOf(",")
                Dim Cha2 As String = raw_str.Substring(0, pos2)
                raw_str = raw_str.Substring(pos2 + 1)
                Dim pos3 = raw_str.IndexOf(",")
                Dim Cha3 As String = raw_str.Substring(0, pos3)
                raw_str = raw_str.Substring(pos3 + 1)
                Dim pos4 = raw_str.IndexOf(",")
                Dim Cha4 As String = raw_str.Substring(0, pos4)
                raw_str = raw_str.Substring(pos4 + 1)
                Dim pos5 = raw_str.IndexOf(",")
                Dim Cha5 As String = raw_str.Substring(0, pos5)
                raw_str = raw_str.Substring(pos5 + 1)
                Dim pos6 = raw_str.IndexOf(",")
                Dim Cha6 As String = raw_str.Substring(0, pos6)
                raw_str = raw_str.Substring(pos6 + 1)
                Dim pos7 = raw_str.IndexOf(",")
                Dim Cha7 As String = raw_str.Substring(0, pos7)
                raw_str = raw_str.Substring(pos7 + 1)
                Dim pos8 = raw_str.IndexOf(",")
                Dim Cha8 As String = raw_str.Substring(0, pos8)
                raw_str = raw_str.Substring(pos8 + 1)
                Dim pos9 = raw_str.IndexOf(",")
                Dim Cha9 As String = raw_str.Substring(0, pos9)
                raw_str = raw_str.Substring(pos9 + 1)
                Dim pos10 = raw_str.IndexOf(",")
                Dim Cha10 As String = raw_str.Substring(0, pos10)
                raw_str = raw_str.Substring(pos10 + 1)
                Dim Lat_Len As Integer = Cha2.Length
                Dim Lon_Len As Integer = Cha4.Length
                ' Empty or very short coordinate fields mean the receiver has no fix, so the form
                ' is reset to zero coordinates and index 13, the entry the mapping below uses for
                ' an offset of 0.
                If Lat_Len < 3 Or Lon_Len < 3 Then
                    Form1.TextBox1.Text = "0.00"
                    Form1.TextBox2.Text = "0.00"
                    Form1.TextBox3.Text = "0.00"
                    Form1.ComboBox1.SelectedIndex = 13
                    MessageBox.Show("No GPS fix!", "Note", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Dim pos11 As Integer
                ' Moves to the date field of $GPRMC: pos11 + 7 skips the six-character tag and its
                ' comma, the seven comma steps below pass the time through speed fields, and the
                ' next comma precedes the ddmmyy date.
                pos11 = raw_str.IndexOf("$GPRMC")
                raw_str = raw_str.Substring(pos11 + 7)
                pos11 = raw_str.IndexOf(",")
                raw_str = raw_str.Substring(pos11 + 1)
                pos11 = raw_str.IndexOf(",")
                raw_str = raw_str.Substring(pos11 + 1)
                pos11 = raw_str.IndexOf(",")
                raw_str = raw_str.Substring(pos11 + 1)
                pos11 = raw_str.IndexOf(",")
                raw_str = raw_str.Substring(pos11 + 1)
                pos11 = raw_str.IndexOf(",")
                raw_str = raw_str.Substring(pos11 + 1)
                pos11 = raw_str.IndexOf(",")
                raw_str = raw_str.Substring(pos11 + 1)
                pos11 = raw_str.IndexOf(",")
                raw_str = raw_str.Substring(pos11 + 1)
                pos11 = raw_str.IndexOf(",")
                Dim D = New Integer
                Dim M = New Integer
                Dim Y = New Integer
                ' The ddmmyy date is split by position, and the century is supplied by prefixing
                ' 20 to the two-digit year.
                D = CInt(raw_str.Substring(pos11 + 1, 2))
                M = CInt(raw_str.Substring(pos11 + 3, 2))
                Y = CInt("20" + raw_str.Substring(pos11 + 5, 2))
                Dim Com_Day1 = New Integer
                Dim Com_Month2 = New Integer
                Dim Com_Year3 = New Integer
                Com_Day1 = Today.Day
                Com_Month2 = Today.Month
                Com_Year3 = Today.Year
                Dim New_Gps_Coordinate_Lat As String
                Dim New_Gps_Coordinate_Lon As String

                ' Latitude arrives as ddmm.mmmm with two degree digits and longitude as dddmm.mmmm
                ' with three, so the split points differ. Example: 4807.038 becomes 48 + 7.038 /
                ' 60 = 48.1173 after rounding.
                Dim Cha2a As String = Cha2.Substring(0, 2)
                Dim Cha2b As String = Cha2.Substring(2, Lat_Len - 2)
                Dim Cha4a As String = Cha4.Substring(0, 3)
                Dim Cha4b As String = Cha4.Substring(3, Lon_Len - 3)

                ' Any hemisphere letter other than N here, or E below, is treated as south or west
                ' and gives a negative value.
                If Cha3 = "N" Then
                    New_Gps_Coordinate_Lat = Val(Cha2a) + (Val(Cha2b) / 60)
                Else
                    New_Gps_Coordinate_Lat = (Val(Cha2a) + (Val(Cha2b) / 60)) * (-1)
                End If

                If Cha5 = "E" Then
                    New_Gps_Coordinate_Lon = Val(Cha4a) + (Val(Cha4b) / 60)
                Else
                    New_Gps_Coordinate_Lon = (Val(Cha4a) + (Val(Cha4b) / 60)) * (-1)
                End If

                ' Rounds to four decimal places before storing as text, which later routines read
                ' back from these boxes.
                Form1.TextBox1.Text = Math.Round(New_Gps_Coordinate_Lat * 10000) / 10000
                Form1.TextBox2.Text = Math.Round(New_Gps_Coordinate_Lon * 10000) / 10000
                ' An empty altitude field is stored as 0 so later numeric reading of the box has a
                ' value.
                If Cha9 = "" Then
                    Form1.TextBox3.Text = 0
                Else
                    Form1.TextBox3.Text = Cha9
                End If

                Dim Gps_C_Hrs_Local As Integer
                Dim Gps_C_Mins_Local As Integer
                ' Only hours and minutes of the hhmmss fix time are used; seconds are dropped
                ' before the offset is computed.
                Gps_C_Hrs_Local = CInt(Cha1.Substring(0, 2))
                Gps_C_Mins_Local = CInt(Cha1.Substring(2, 2))
                ' The local hour and minute are taken from the text form of Now: after the first
                ' space up to the first colon is the hour, then the minutes, and the last two
                ' characters are read as AM or PM. This relies on the culture formatting Now with
                ' a space between date and time and a 12-hour clock with an AM/PM suffix.
                Dim Gps_Current_Time As String = CStr(Now)
                Dim Gps_Index As String
                Dim Gps_Index1 As String
                Dim Gps_Index2 As String

                Gps_Index = Gps_Current_Time.IndexOf(" ")
                Gps_Current_Time = Gps_Current_Time.Substring(Gps_Index)
                Gps_Index1 = Gps_Current_Time.IndexOf(":")
                Dim Gps_AM_PM As String
                Dim Gps_Hours As String
                Dim Gps_Mins As Integer
                Gps_Hours = Gps_Current_Time.Substring(0, Gps_Index1)
                Gps_Current_Time = Gps_Current_Time.Substring(Gps_Index1 + 1)
                Gps_Index2 = Gps_Current_Time.IndexOf(":")
                Gps_Mins = Gps_Current_Time.Substring(0, Gps_Index2)
                Gps_Index = Gps_Current_Time.Length
                Gps_AM_PM = Gps_Current_Time.Substring(Gps_Index - 2)
                Dim Gps_Hours_IS As Integer
                ' Converts the 12-hour reading to 0 to 23: 12 AM becomes 0, 12 PM stays 12, and
                ' other PM hours add 12.
                If Gps_AM_PM = "AM" Then
                    If Gps_Hours = 12 Then
                        Gps_Hours_IS = 0
                    Else
                        Gps_Hours_IS = Gps_Hours
                    End If
                Else
                    If Gps_Hours = 12 Then
                        Gps_Hours_IS = Gps_Hours
                    Else
                        Gps_Hours_IS = Gps_Hours + 12
                    End If
                End If
                Dim START As Date
                Dim FINISH As Date
                ' START is the GPS date and fix time and FINISH the local date and time, both
                ' built as y-m-d h:m:00 text and converted to Date. Their minute difference is the
                ' offset, and using full dates keeps it right when the two fall on different days.
                ' Example: GPS 22:30 and local 02:00 the next day gives 210 minutes, or 3.5 hours.
                START = Y & "-" & M & "-" & D & " " & Gps_C_Hrs_Local & ":" & Gps_C_Mins_Local & ":00"
                FINISH = Com_Year3 & "-" & Com_Month2 & "-" & Com_Day1 & " " & Gps_Hours_IS & ":" & Gps_Mins & ":00"
                Dim NUMOFMINS As Integer
                NUMOFMINS = DateDiff(DateInterval.Minute, START, FINISH)
                ' GMT holds the offset as text; the comparisons below convert it back to a number.
                Dim GMT As String
                ' With RadioButton3 checked, a date from DateTimePicker2 through DateTimePicker3
                ' has one hour removed, so the offset stored is the one without daylight saving.
                If Form1.RadioButton3.Checked Then
                    If Form1.DateTimePicker1.Value < Form1.DateTimePicker2.Value Or Form1.DateTimePicker1.Value > Form1.DateTimePicker3.Value Then
                        GMT = NUMOFMINS / 60
                    Else
                        GMT = NUMOFMINS / 60 - 1
                    End If
                Else
                    GMT = NUMOFMINS / 60
                End If

                ' Only offsets with an entry in ComboBox1 are accepted, each mapped to its list
                ' position from -12 at index 0 to 13 at index 32. Any other result, such as a
                ' fractional hour from a clock a few minutes off, asks the user to pick the zone
                ' by hand and exits before prayer times are computed.
                If GMT = -12 Or GMT = -11 Or GMT = -10 Or GMT = -9 Or GMT = -8 Or GMT = -7 Or GMT = -6 Or GMT = -5 Or GMT = -4 Or GMT = -3.5 Or GMT = -3 Or GMT = -2 Or GMT = -1 Or GMT = 0 Or GMT = 1 Or GMT = 2 Or GMT = 3 Or GMT = 3.5 Or GMT = 4 Or GMT = 4.5 Or GMT = 5 Or GMT = 5.5 Or GMT = 5.75 Or GMT = 6 Or GMT = 6.5 Or GMT = 7 Or GMT = 8 Or GMT = 9 Or GMT = 9.5 Or GMT = 10 Or GMT = 11 Or GMT = 12 Or GMT = 13 Then
                    If GMT = -12 Then : Form1.ComboBox1.SelectedIndex = 0 : End If
                    If GMT = -11 Then : Form1.ComboBox1.SelectedIndex = 1 : End If
                    If GMT = -10 Then : Form1.ComboBox1.SelectedIndex = 2 : End If
                    If GMT = -9 Then : Form1.ComboBox1.SelectedIndex = 3 : End If
                    If GMT = -8 Then : Form1.ComboBox1.SelectedIndex = 4 : End If
                    If GMT = -7 Then : Form1.ComboBox1.SelectedIndex = 5 : End If
                    If GMT = -6 Then : Form1.ComboBox1.SelectedIndex = 6 : End If
                    If GMT = -5 Then : Form1.ComboBox1.SelectedIndex = 7 : End If
                    If GMT = -4 Then : Form1.ComboBox1.SelectedIndex = 8 : End If
                    If GMT = -3.5 Then : Form1.ComboBox1.SelectedIndex = 9 : End If
                    If GMT = -3 Then : Form1.ComboBox1.SelectedIndex = 10 : End If
                    If GMT = -2 Then : Form1.ComboBox1.SelectedIndex = 11 : End If
                    If GMT = -1 Then : Form1.ComboBox1.SelectedIndex = 12 : End If
                    If GMT = 0 Then : Form1.ComboBox1.SelectedIndex = 13 : End If
                    If GMT = 1 Then : Form1.ComboBox1.SelectedIndex = 14 : End If
                    If GMT = 2 Then : Form1.ComboBox1.SelectedIndex = 15 : End If
                    If GMT = 3 Then : Form1.ComboBox1.SelectedIndex = 16 : End If
                    If GMT = 3.5 Then : Form1.ComboBox1.SelectedIndex = 17 : End If
                    If GMT = 4 Then : Form1.ComboBox1.SelectedIndex = 18 : End If
                    If GMT = 4.5 Then : Form1.ComboBox1.SelectedIndex = 19 : End If
                    If GMT = 5 Then : Form1.ComboBox1.SelectedIndex = 20 : End If
                    If GMT = 5.5 Then : Form1.ComboBox1.SelectedIndex = 21 : End If
                    If GMT = 5.75 Then : Form1.ComboBox1.SelectedIndex = 22 : End If
                    If GMT = 6 Then : Form1.ComboBox1.SelectedIndex = 23 : End If
                    If GMT = 6.5 Then : Form1.ComboBox1.SelectedIndex = 24 : End If
                    If GMT = 7 Then : Form1.ComboBox1.SelectedIndex = 25 : End If
                    If GMT = 8 Then : Form1.ComboBox1.SelectedIndex = 26 : End If
                    If GMT = 9 Then : Form1.ComboBox1.SelectedIndex = 27 : End If
                    If GMT = 9.5 Then : Form1.ComboBox1.SelectedIndex = 28 : End If
                    If GMT = 10 Then : Form1.ComboBox1.SelectedIndex = 29 : End If
                    If GMT = 11 Then : Form1.ComboBox1.SelectedIndex = 30 : End If
                    If GMT = 12 Then : Form1.ComboBox1.SelectedIndex = 31 : End If
                    If GMT = 13 Then : Form1.ComboBox1.SelectedIndex = 32 : End If
                Else
                    MessageBox.Show("Please choose the right GMT time difference (ignore daytime saving) in the Location tab, then click Save Location to save/get the prayer time", "Note", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If
            Dim response As New DialogResult
            ' Answering No shows the location panels, coordinate labels and map before
            ' recomputing; any other answer only recomputes prayer times and Qibla and switches
            ' back to Form1.
            response = MessageBox.Show("Do you want to save this location?", "Question", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If response = System.Windows.Forms.DialogResult.No Then
                Form1.Panel1.Visible = False
                Form1.PictureBox9.Visible = True
                Form1.Label34.Visible = True
                Form1.Panel6.Visible = True
                ' Zero or negative values are labelled S or W, so a reading exactly on the equator
                ' or meridian shows as S or W.
                If Val(Form1.TextBox1.Text) > 0 Then
                    Form1.Label27.Text = "Latitude: " & Math.Abs(Val(Form1.TextBox1.Text)) & " ° N"
                Else
                    Form1.Label27.Text = "Latitude: " & Math.Abs(Val(Form1.TextBox1.Text)) & " ° S"
                End If
                If Val(Form1.TextBox2.Text) > 0 Then
                    Form1.Label33.Text = "Longitude: " & Math.Abs(Val(Form1.TextBox2.Text)) & " ° E"
                Else
                    Form1.Label33.Text = "Longitude: " & Math.Abs(Val(Form1.TextBox2.Text)) & " ° W"
                End If
                Locate_Place_On_Map()
                Prayer_Time_Calculation()
                Calculate_Qibla_Direction()
                Form1.Show()
                Form3.Hide()
                Form1.Button8.Text = "GPS"
                MessageBox.Show("Done", "Note", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                Prayer_Time_Calculation()
                Calculate_Qibla_Direction()
                Form1.Show()
                Form3.Hide()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error")
        End Try
    End Sub
#End Region

#Region "Google Map"
    ''' <summary>
    ''' Builds a maps query of the form latitude%2Clongitude, where %2C is an encoded comma, from
    ''' Form1's coordinate boxes and loads it into Form2's browser. Text that does not form a valid
    ''' Uri throws and is reported in a message box.
    ''' </summary>
    Public Sub GoogleMap()
        Try
            Dim sBuilder As String = String.Empty
            Dim sBuilder2 As String = String.Empty
            Dim mURL As String = "http://maps.google.com/maps?q="
            sBuilder = Form1.TextBox1.Text
            mURL = mURL & sBuilder & "%2C"
            sBuilder2 = Form1.TextBox2.Text
            mURL += sBuilder2
            Dim mnewURL As New Uri(mURL)
            Form2.WebBrowser1.Navigate(mnewURL)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error")
        End Try
    End Sub
#End Region

#Region "Start_External_Program"
    ''' <summary>
    ''' Closes the GPS port if it is open, then exits and starts Pocket_Salah_Calendar.exe from the
    ''' directory of the executing assembly's Location.
    ''' </summary>
    Public Sub Start_External_Program()
        ' Any failure here, including a missing executable, is caught without a message.
        Try
            ' Pending serial data is discarded and both the underlying stream and the port are
            ' closed before the process exits.
            If Form3.SerialPort1.IsOpen = True Then
                Form3.SerialPort1.DiscardInBuffer()
                Form3.SerialPort1.DiscardOutBuffer()
                MessageBox.Show("GPS Port is still open, Pocket Salah is going to close it now", "Note", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Form3.SerialPort1.BaseStream.Close()
                Form3.SerialPort1.Close()
            End If
            ' Application.Exit returns after asking the message loops to close, so the lines below
            ' still run and start the other executable.
            Application.Exit()
            Dim start_a_program_with_args = New Process()
            start_a_program_with_args.StartInfo.FileName = IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location) & "\Pocket_Salah_Calendar.exe"
            start_a_program_with_args.StartInfo.Arguments = " "
            start_a_program_with_args.Start()
        Catch ex As Exception
        End Try
    End Sub
#End Region

End Module
