''' <summary>
''' Reads NMEA text from a serial GPS receiver, shows time, position, fix, satellites, elevation and
''' speed, and turns the position into a rotating compass with an arrow toward a fixed reference
''' point. Button1 opens the port and starts both timers. Each DataReceived event is passed to the
''' UI thread, where DoUpdate parses $GPGGA and $GPRMC fields into labels. Those labels are the
''' shared state: Timer1 reads Label7, Label8 and Label3 to compute a heading and redraw the
''' compass, keeping the previous fix in Label1 and Label2, while Timer2 reads Label7 and Label8 to
''' drive routines on Form1. A label turns red when its field carried data and black when it did
''' not, and "******" marks a missing value that the timers and Button2 test for.
''' </summary>
Public Class Form3

    ''' <summary>
    ''' The ports are added as COM1 to COM9 in that order, so an item's index plus one is its port
    ''' number, which Button1_Click relies on. All value labels start black, the colour used
    ''' throughout for fields without data. The picture that Timer1 shows while longitude is missing
    ''' starts hidden.
    ''' </summary>
    Private Sub Form3_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ComboBox6.Items.Add("COM1")
            ComboBox6.Items.Add("COM2")
            ComboBox6.Items.Add("COM3")
            ComboBox6.Items.Add("COM4")
            ComboBox6.Items.Add("COM5")
            ComboBox6.Items.Add("COM6")
            ComboBox6.Items.Add("COM7")
            ComboBox6.Items.Add("COM8")
            ComboBox6.Items.Add("COM9")
            Load_Properties_From3()
            ' The fallback port text applies only when Load_Properties_From3 left the box empty,
            ' so a loaded value is kept.
            If ComboBox6.Text = "" Then ComboBox6.Text = "Com3"
            Button1.Text = "Start GPS"
            Label7.ForeColor = Color.Black
            Label8.ForeColor = Color.Black
            Label9.ForeColor = Color.Black
            Label11.ForeColor = Color.Black
            Label13.ForeColor = Color.Black
            Label15.ForeColor = Color.Black
            Label5.ForeColor = Color.Black
            Label6.ForeColor = Color.Black
            Label10.ForeColor = Color.Black
            Label12.ForeColor = Color.Black
            Label14.ForeColor = Color.Black
            Label16.ForeColor = Color.Black
            Label3.ForeColor = Color.Black
            Button3.ForeColor = Color.Black
            Label25.BackColor = Color.LemonChiffon
            Label26.BackColor = Color.LemonChiffon
            Label3.BackColor = Color.Lavender
            Button3.BackColor = Color.Lavender
            PictureBox2.Visible = False
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The button caption is the state: "Start GPS" means the port is closed. Both branches end by
    ''' showing the compass picture and letters, which Timer1 may hide again while the speed is low.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try
            If Button1.Text = "Start GPS" Then
                SerialPort1.Encoding = System.Text.Encoding.Default
                ' The port name comes from the list position, not the text: index 2 gives COM3.
                ' With no item selected, SelectedIndex is -1, giving the name COM0.
                Dim com_port As Integer = ComboBox6.SelectedIndex + 1
                Try
                    SerialPort1.PortName = "COM" & com_port
                    ' The timers and Form1 controls change only after Open succeeds. If Open
                    ' throws, the catch shows the error titled with the port name, restores the
                    ' idle caption and colour, and re-enables Form1.Button4.
                    SerialPort1.Open()
                    Button1.Text = "Stop GPS"
                    Button1.ForeColor = Color.Red
                    Timer1.Enabled = True
                    Timer2.Enabled = True
                    Form1.Button4.Enabled = False
                    Form1.Label46.Visible = True
                    Form1.PictureBox13.Hide()
                Catch ex As Exception
                    MessageBox.Show(ex.Message, "COM" & com_port)
                    Button1.Text = "Start GPS"
                    Form1.Button4.Enabled = True
                    Button1.ForeColor = Color.Black
                End Try
            Else
                ' Stopping undoes what a successful start changed on Form1: the picture is shown
                ' again and Button4 is re-enabled around the call to Stop_GPS.
                Form1.PictureBox13.Show()
                Stop_GPS()
                Form1.Button4.Enabled = True
            End If
            PictureBox8.Visible = True
            Label17.Visible = True
            Label22.Visible = True
            Label21.Visible = True
            Label18.Visible = True
            Label24.Visible = True
            Label20.Visible = True
            Label23.Visible = True
            Label19.Visible = True
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' This event runs on a worker thread, so the read and all label updates go to DoUpdate on the
    ''' UI thread through Invoke, which waits for it to finish. DoUpdate catches its own errors, so
    ''' this catch only sees a failure of Invoke itself. It then discards both buffers, closes the
    ''' stream and the port, stops the timers and ends the application.
    ''' </summary>
    Private Sub SerialPort1_DataReceived(ByVal sender As Object, ByVal e As System.IO.Ports.SerialDataReceivedEventArgs) Handles SerialPort1.DataReceived
        Try
            Me.Invoke((New EventHandler(AddressOf DoUpdate)))
        Catch ex As Exception
            SerialPort1.DiscardInBuffer()
            SerialPort1.DiscardOutBuffer()
            SerialPort1.BaseStream.Close()
            SerialPort1.Close()
            Timer1.Enabled = False
            Timer2.Enabled = False
            MessageBox.Show("The data format is not supported; Pocket Salah was designed to read GPS data through GpsGate program. Pocket Salah will now close", "Note", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Application.Exit()
        End Try
    End Sub

    ''' <summary>
    ''' Parses whatever text is waiting in the port. A $GPGGA sentence is cut at commas in the order
    ''' ID, time, latitude, N/S, longitude, E/W, fix quality, satellites, HDOP and elevation, and
    ''' then the speed field of a $GPRMC sentence is read. A missing comma makes IndexOf return -1
    ''' and Substring throw, and the outer catch silently drops the rest of the update, so the
    ''' labels keep their earlier values.
    ''' </summary>
    Private Sub DoUpdate(ByVal s As Object, ByVal e As EventArgs)
        Try
            ' The raw chunk is echoed to TextBox1 before any parsing, so it shows even when
            ' parsing fails.
            TextBox1.Text = ""
            Dim SerialIn As String = SerialPort1.ReadExisting
            TextBox1.Text = SerialIn
            Dim fsp As Integer
            ' Text before the first $GPGGA is dropped. Without one, the chunk is left whole and
            ' the six-character test below decides. A chunk shorter than six characters throws
            ' there and also skips the speed update.
            Dim cds As Integer = SerialIn.IndexOf("$GPGGA")
            If cds <> -1 Then SerialIn = SerialIn.Substring(cds)
            If SerialIn.Substring(0, 6) = "$GPGGA" Then
                fsp = SerialIn.IndexOf(",")           '======= Find the position of first blank space (,) in the SerialIn string
                Dim DataID As String = SerialIn.Substring(0, fsp)  '======= Take data from first character to the character before the , in the SerialIn string 
                SerialIn = SerialIn.Substring(fsp + 1)
                Dim secp As Integer = SerialIn.IndexOf(",")   '======= Repeat the procedures above to store number in string next to the first blank space
                Dim DataTime As String = SerialIn.Substring(0, secp)   '======= for Time
                SerialIn = SerialIn.Substring(secp + 1)
                Dim thi As Integer = SerialIn.IndexOf(",")
                Dim DataLatitude As String = SerialIn.Substring(0, thi)   '======= for Latitude
                SerialIn = SerialIn.Substring(thi + 1)
                Dim fou As Integer = SerialIn.IndexOf(",")
                Dim DataHorizon As String = SerialIn.Substring(0, fou)    '======= for N/S
                SerialIn = SerialIn.Substring(fou + 1)
                Dim fif As Integer = SerialIn.IndexOf(",")
                Dim DataLongitude As String = SerialIn.Substring(0, fif)   '======= for Longitude
                SerialIn = SerialIn.Substring(fif + 1)
                Dim six As Integer = SerialIn.IndexOf(",")
                Dim DataVertical As String = SerialIn.Substring(0, six)   '======= for E/W 
                SerialIn = SerialIn.Substring(six + 1)
                Dim seven As Integer = SerialIn.IndexOf(",")
                Dim DataFixQuality As String = SerialIn.Substring(0, seven)   '======= for Fix Quality 
                SerialIn = SerialIn.Substring(seven + 1)
                Dim eight As Integer = SerialIn.IndexOf(",")
                Dim DataSatellite As String = SerialIn.Substring(0, eight)   '======= for No. of Satellite 
                SerialIn = SerialIn.Substring(eight + 1)
                Dim nine As Integer = SerialIn.IndexOf(",")
                Dim DataHDOP As String = SerialIn.Substring(0, nine)   '======= for HDOP 
                SerialIn = SerialIn.Substring(nine + 1)
                Dim ten As Integer = SerialIn.IndexOf(",")
                Dim DataElevation As String = SerialIn.Substring(0, ten)   '======= for Elevation 
                SerialIn = SerialIn.Substring(ten + 1)
                ' The fix field is still a string, so each test converts it to a number. An empty
                ' field cannot convert, which throws and leaves every later label unchanged for
                ' this chunk. Values other than 0, 1 and 2 leave Label13 as it was.
                If DataFixQuality = 0 Then               '======= for Fix Quality 
                    Label13.Text = "Invalid"
                    Label13.ForeColor = Color.Black
                    Label14.ForeColor = Color.Black
                End If
                If DataFixQuality = 1 Then
                    Label13.Text = "GPS fix"
                    Label13.ForeColor = Color.Red
                    Label14.ForeColor = Color.Red
                End If
                If DataFixQuality = 2 Then
                    Label13.Text = "DGPS fix"
                    Label13.ForeColor = Color.Red
                    Label14.ForeColor = Color.Red
                End If
                ' An empty satellite count shows "0" rather than a placeholder, but it is still
                ' coloured black like other missing fields.
                If DataSatellite = "" Then                     '======= for No. of Satellite 
                    Label15.Text = "0"
                    Label15.ForeColor = Color.Black
                    Label16.ForeColor = Color.Black
                Else
                    Label15.Text = DataSatellite
                    Label15.ForeColor = Color.Red
                    Label16.ForeColor = Color.Red
                End If
                ' Time arrives as hhmmss, so only hours and minutes are shown: "123519" becomes
                ' "12:35". A field shorter than four characters cannot hold both.
                Dim tim As Integer = DataTime.Length
                If tim < 4 Then                '======= for Time 
                    Label9.Text = "**:**"
                    Label9.ForeColor = Color.Black
                    Label10.ForeColor = Color.Black
                Else
                    Label9.Text = DataTime.Substring(0, 2) & ":" & DataTime.Substring(2, 2)
                    Label9.ForeColor = Color.Red
                    Label10.ForeColor = Color.Red
                End If
                ' The hemisphere letter is appended after a space, as in "4807.038 N" and
                ' "01131.000 E". Timer1 and Timer2 depend on this exact shape: leading degree
                ' digits, then minutes, a space and the letter last.
                If DataLatitude = "" Then                       '======= for Latitude 
                    Label7.Text = "******"
                    Label7.ForeColor = Color.Black
                    Label6.ForeColor = Color.Black
                Else
                    Label7.Text = DataLatitude & " " & DataHorizon
                    Label7.ForeColor = Color.Red
                    Label6.ForeColor = Color.Red
                End If
                If DataLongitude = "" Then                     '======= for Longitude
                    Label8.Text = "******"
                    Label8.ForeColor = Color.Black
                    Label5.ForeColor = Color.Black
                Else
                    Label8.Text = DataLongitude & " " & DataVertical
                    Label8.ForeColor = Color.Red
                    Label5.ForeColor = Color.Red
                End If
                If DataElevation = "" Then                       '======= for Elevation
                    Label11.Text = "******"
                    Label11.ForeColor = Color.Black
                    Label12.ForeColor = Color.Black
                Else
                    Label11.Text = DataElevation
                    Label11.ForeColor = Color.Red
                    Label12.ForeColor = Color.Red
                End If
            End If
            ' The search runs on what remains after the GGA fields were cut off, or on the whole
            ' chunk when no GGA was parsed. An RMC sentence placed earlier in the chunk than the
            ' GGA is therefore not found.
            Dim cdm As Integer = SerialIn.IndexOf("$GPRMC")
            If cdm = -1 Then Exit Sub
            ' Skipping seven characters passes "$GPRMC,". The six cuts below then pass time,
            ' status, latitude, N/S, longitude and E/W, leaving speed over ground in knots as the
            ' next field.
            SerialIn = SerialIn.Substring(cdm + 7)
            Dim cde As Integer = SerialIn.IndexOf(",")
            SerialIn = SerialIn.Substring(cde + 1)
            cde = SerialIn.IndexOf(",")
            SerialIn = SerialIn.Substring(cde + 1)
            cde = SerialIn.IndexOf(",")
            SerialIn = SerialIn.Substring(cde + 1)
            cde = SerialIn.IndexOf(",")
            SerialIn = SerialIn.Substring(cde + 1)
            cde = SerialIn.IndexOf(",")
            SerialIn = SerialIn.Substring(cde + 1)
            cde = SerialIn.IndexOf(",")
            SerialIn = SerialIn.Substring(cde + 1)
            cde = SerialIn.IndexOf(",")
            Dim DataKnots As String = SerialIn.Substring(0, cde)
            SerialIn = SerialIn.Substring(cde + 1)
            If DataKnots = "" Then
                Label3.Text = "******"
                Label3.ForeColor = Color.Black
                Button3.ForeColor = Color.Black
            Else
                ' Knots times 1.852 gives km/h and times 1.15077945 gives mph. Multiplying by 100,
                ' converting with CLng and dividing back keeps two decimals: 5.2 knots gives
                ' 963.04, then 963, shown as 9.63 km/h.
                If Button3.Text = "km/h" Then
                    Label3.Text = CLng(DataKnots * 1.852 * 100) / 100
                Else
                    Label3.Text = CLng(DataKnots * 1.15077945 * 100) / 100
                End If
                Label3.ForeColor = Color.Red
                Button3.ForeColor = Color.Red
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The fix is handed to Form1 only when latitude and speed were parsed and the fix is not
    ''' "Invalid". Both timers are stopped first, then Form1's location fields are reset to zero and
    ''' GMT with source "GPS", and only then is Get_GPS_DADA called.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Try
            If Label7.Text = "******" Or Label3.Text = "******" Or Label13.Text = "Invalid" Then
                MessageBox.Show("No GPS fix!", "Note", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Else
                Timer1.Enabled = False
                Timer2.Enabled = False
                Form1.Panel1.Visible = True
                Form1.PictureBox9.Visible = False
                Form1.Label34.Visible = False
                Form1.Panel6.Visible = False
                Form1.TextBox4.Text = "GPS"
                Form1.ComboBox1.Text = "GMT"
                Form1.Label27.Text = "Latitude: " & "0.00" & " ° N"
                Form1.Label33.Text = "Longitude: " & "0.00" & " ° E"
                Form1.TextBox1.Text = "0.00"
                Form1.TextBox2.Text = "0.00"
                Form1.TextBox3.Text = "0.00"
                Get_GPS_DADA()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Hiding rather than closing keeps this form, its open port and its running timers alive for a
    ''' later return.
    ''' </summary>
    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        Try
            Form1.Show()
            Me.Hide()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            If Button3.Text = "km/h" Then
                Button3.Text = "mph"
            Else
                Button3.Text = "km/h"
            End If
        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' Turns movement between two fixes into a heading and redraws the compass. Label1 and Label2
    ''' hold the previous longitude and latitude text, and Label7 and Label8 hold the current text
    ''' from DoUpdate. A tick only seeds the previous values while either of them evaluates to 0, as
    ''' Val does for "******" or an empty text.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Try
            If Label8.Text = "******" Then
                PictureBox2.Visible = True
            Else
                PictureBox2.Visible = False
            End If
            If Val(Label1.Text) = 0 Or Val(Label2.Text) = 0 Then
                Label2.Text = Label7.Text
                Label1.Text = Label8.Text
                Exit Sub
            End If
            ' At or below 1.5 mph, or 2.4 km/h below, the compass picture and letters are hidden
            ' and the heading is not recomputed. Label1 and Label2 then keep the last fix taken
            ' while moving.
            If Val(Label3.Text) <= 1.5 And Button3.Text = "mph" Then
                PictureBox8.Visible = False
                Label17.Visible = False
                Label22.Visible = False
                Label21.Visible = False
                Label18.Visible = False
                Label24.Visible = False
                Label20.Visible = False
                Label23.Visible = False
                Label19.Visible = False
                Exit Sub
            Else
                PictureBox8.Visible = True
                Label17.Visible = True
                Label22.Visible = True
                Label21.Visible = True
                Label18.Visible = True
                Label24.Visible = True
                Label20.Visible = True
                Label23.Visible = True
                Label19.Visible = True
            End If
            ' The mph test has already made the elements visible for any km/h reading, so this
            ' second test alone decides visibility when the unit is km/h.
            If Val(Label3.Text) <= 2.4 And Button3.Text = "km/h" Then
                PictureBox8.Visible = False
                Label17.Visible = False
                Label22.Visible = False
                Label21.Visible = False
                Label18.Visible = False
                Label24.Visible = False
                Label20.Visible = False
                Label23.Visible = False
                Label19.Visible = False
                Exit Sub
            Else
                PictureBox8.Visible = True
                Label17.Visible = True
                Label22.Visible = True
                Label21.Visible = True
                Label18.Visible = True
                Label24.Visible = True
                Label20.Visible = True
                Label23.Visible = True
                Label19.Visible = True
            End If
            ' Speeds up to 16 km/h or 10 mph poll every 3 s and faster ones every second, so at
            ' low speed the two compared fixes lie further apart.
            If Val(Label3.Text) <= 16 And Button3.Text = "km/h" Then
                Timer1.Interval = 3000
            ElseIf Val(Label3.Text) <= 10 And Button3.Text = "mph" Then
                Timer1.Interval = 3000
            Else
                Timer1.Interval = 1000
            End If
            ' An unchanged position gives no direction, so the previous heading and compass layout
            ' stay as they are.
            If Label1.Text = Label8.Text And Label2.Text = Label7.Text Then
                Exit Sub
            End If
            '-----first lat/lon----
            Dim ptr As String = Label2.Text
            ' "4807.038 N" has length 10, so the minutes are the 6 characters "07.038" and the
            ' value is 48 + 7.038/60 = 48.1173, negated for S. The As String variables hold
            ' numbers as text, and VB converts them back at each arithmetic step.
            Dim strPtrLength As Integer = ptr.Length
            Dim strPtrDegrees As String = ptr.Substring(0, 2)
            Dim strPtrMinutes As String = ptr.Substring(2, strPtrLength - 4)
            Dim lat1 As String = Val(strPtrDegrees) + (Val(strPtrMinutes) / 60)
            Dim sign As String = ptr.Substring(strPtrLength - 1)
            If sign = "N" Then
                lat1 = lat1
            Else
                lat1 = lat1 * -1
            End If
            Dim ptr2 As String = Label7.Text
            Dim strPtrLength2 As Integer = ptr2.Length
            Dim strPtrDegrees2 As String = ptr2.Substring(0, 2)
            Dim strPtrMinutes2 As String = ptr2.Substring(2, strPtrLength2 - 4)
            Dim lat2 As String = Val(strPtrDegrees2) + (Val(strPtrMinutes2) / 60)
            Dim sign2 As String = ptr2.Substring(strPtrLength2 - 1)
            If sign2 = "N" Then
                lat2 = lat2
            Else
                lat2 = lat2 * -1
            End If
            ' Longitude drops the trailing space and letter, then takes three degree digits:
            ' "01131.000 E" gives 11 + 31/60 = 11.5167, negated unless the letter is E.
            Dim pText As String = Label1.Text
            Dim pText_Length As Integer = pText.Length
            Dim pText2 As String = pText.Substring(pText_Length - 1)
            pText = pText.Substring(0, pText_Length - 2)
            Dim strPDegrees As String = pText.Substring(0, 3)
            Dim strPMinutes As String = pText.Substring(3)
            Dim lon1 As String = Val(strPDegrees) + (Val(strPMinutes) / 60)
            If pText2 = "E" Then
                lon1 = lon1
            Else
                lon1 = lon1 * -1
            End If
            Dim pText3 As String = Label8.Text
            Dim pText_Length2 As Integer = pText3.Length
            Dim pText4 As String = pText3.Substring(pText_Length2 - 1)
            pText3 = pText3.Substring(0, pText_Length2 - 2)
            Dim strPDegrees2 As String = pText3.Substring(0, 3)
            Dim strPMinutes2 As String = pText3.Substring(3)
            Dim lon2 As String = Val(strPDegrees2) + (Val(strPMinutes2) / 60)
            If pText4 = "E" Then
                lon2 = lon2
            Else
                lon2 = lon2 * -1
            End If
            ' 22/7 is used as the value of pi here and in every later conversion between degrees
            ' and radians.
            lat1 = lat1 * (22 / 7 / 180)
            lat2 = lat2 * (22 / 7 / 180)
            lon1 = lon1 * (22 / 7 / 180)
            lon2 = lon2 * (22 / 7 / 180)
            ' YY and XX are the two parts of the initial-bearing formula from the previous fix to
            ' the current one. The quadrant checks below take the arctangent of XX/YY and place it
            ' in -180 to 180 degrees, with 0 at north and positive values clockwise, as a
            ' two-argument arctangent would. Moving due east gives XX > 0 and YY near 0, hence
            ' about 90.
            Dim YY As String = Math.Cos(lat1) * Math.Sin(lat2) - Math.Sin(lat1) * Math.Cos(lat2) * Math.Cos(lon2 - lon1)
            Dim XX As String = Math.Sin(lon2 - lon1) * Math.Cos(lat2)
            Dim brng As String = 0
            If XX > 0 Then
                If YY > 0 Then brng = Math.Atan(XX / YY) * (180 / (22 / 7)) 'degs
                If YY < 0 Then brng = 180 - Math.Atan(-XX / YY) * (180 / (22 / 7)) 'degs
                If YY = 0 Then brng = 90
            End If
            If XX < 0 Then
                If YY > 0 Then brng = Math.Atan(-XX / YY) * (180 / (22 / 7)) * -1
                If YY < 0 Then brng = Math.Atan(XX / YY) * (180 / (22 / 7)) - 180
                If YY = 0 Then brng = 270
            End If
            If XX = 0 Then
                If YY > 0 Then brng = 0
                If YY < 0 Then brng = 180
                If YY = 0 Then brng = 0
            End If
            Dim new_arrow_angle As String = 0
            ' The heading is snapped to a multiple of 45. Negative bearings map to 315, 270 and
            ' 225. Each bin runs up to the next one's start, so a bearing such as 67.6 finds one.
            If brng >= 0 And brng < 23 Then
                new_arrow_angle = 0
            End If
            If brng < 0 And brng > -23 Then
                new_arrow_angle = 0
            End If
            If brng >= 23 And brng < 68 Then
                new_arrow_angle = 45
            End If
            If brng >= 68 And brng < 113 Then
                new_arrow_angle = 90
            End If
            If brng >= 113 And brng < 158 Then
                new_arrow_angle = 135
            End If
            If brng >= 158 And brng <= 180 Then
                new_arrow_angle = 180
            End If
            If brng <= -158 And brng >= -180 Then
                new_arrow_angle = 180
            End If
            If brng <= -23 And brng > -68 Then
                new_arrow_angle = 315
            End If
            If brng <= -68 And brng > -113 Then
                new_arrow_angle = 270
            End If
            If brng <= -113 And brng > -158 Then
                new_arrow_angle = 225
            End If
            ' The snapped heading is shown, and the current fix becomes the previous one only
            ' here, after a heading was computed.
            Label4.Text = CLng(new_arrow_angle)
            Label1.Text = Label8.Text
            Label2.Text = Label7.Text
            '-----Setting N-----
            Dim derajat As String = (360 - new_arrow_angle) * (22 / 7 / 180)
            ' Each compass letter sits on a circle of radius 75 around (113, 116), turned by minus
            ' the heading, with a per-letter offset, and the point is doubled. With heading 0, N
            ' lands at (206, 62); with heading 90 its angle is 270 degrees, so it moves to (56,
            ' 212).
            Dim radius As String = 75
            Dim hasil As String = Math.Cos(derajat) * radius
            Dim hasil2 As String = Math.Sin(derajat) * radius
            Dim bb As String = 113 + hasil2 - 10
            Dim ba As String = 116 - hasil - 10
            Label17.Location = New Point(bb * 2, ba * 2)
            '-----Setting E-----
            Dim derajat2 As String = (360 - new_arrow_angle - 270) * (22 / 7 / 180)
            ' E is placed 90 degrees clockwise of N, since 360 - heading - 270 equals 90 -
            ' heading. The sections below do the same for S at 180, W at 270, NE at 45, SE at 135,
            ' SW at 225 and NW at 315 degrees clockwise of N.
            Dim radius2 As String = 75
            Dim hasil3 As String = Math.Cos(derajat2) * radius2
            Dim hasil4 As String = Math.Sin(derajat2) * radius2
            Dim bb2 As String = 113 + hasil4 - 10
            Dim ba2 As String = 116 - hasil3 - 10
            Label19.Location = New Point(bb2 * 2, ba2 * 2)
            '-----Setting S-----
            Dim derajat3 As String = (360 - new_arrow_angle - 180) * (22 / 7 / 180)
            Dim radius3 As String = 75
            Dim hasil5 As String = Math.Cos(derajat3) * radius3
            Dim hasil6 As String = Math.Sin(derajat3) * radius3
            Dim bb3 As String = 113 + hasil6 - 10
            Dim ba3 As String = 116 - hasil5 - 10
            Label18.Location = New Point(bb3 * 2, ba3 * 2)
            '-----Setting W-----
            Dim derajat4 As String = (360 - new_arrow_angle - 90) * (22 / 7 / 180)
            Dim radius4 As String = 75
            Dim hasil7 As String = Math.Cos(derajat4) * radius4
            Dim hasil8 As String = Math.Sin(derajat4) * radius4
            Dim bb4 As String = 113 + hasil8 - 15
            Dim ba4 As String = 116 - hasil7 - 10
            Label20.Location = New Point(bb4 * 2, ba4 * 2)
            '-----Setting NE-----
            Dim derajat5 As String = (360 - new_arrow_angle - 315) * (22 / 7 / 180)
            Dim radius5 As String = 75
            Dim hasil9 As String = Math.Cos(derajat5) * radius5
            Dim hasil10 As String = Math.Sin(derajat5) * radius5
            Dim bb5 As String = 113 + hasil10 - 12.5
            Dim ba5 As String = 116 - hasil9 - 7.5
            Label22.Location = New Point(bb5 * 2, ba5 * 2)
            '-----Setting SE-----
            Dim derajat6 As String = (360 - new_arrow_angle - 225) * (22 / 7 / 180)
            Dim radius6 As String = 75
            Dim hasil11 As String = Math.Cos(derajat6) * radius6
            Dim hasil12 As String = Math.Sin(derajat6) * radius6
            Dim bb6 As String = 113 + hasil12 - 12.5
            Dim ba6 As String = 116 - hasil11 - 7.5
            Label21.Location = New Point(bb6 * 2, ba6 * 2)
            '-----Setting SW-----
            Dim derajat7 As String = (360 - new_arrow_angle - 135) * (22 / 7 / 180)
            Dim radius7 As String = 75
            Dim hasil13 As String = Math.Cos(derajat7) * radius7
            Dim hasil14 As String = Math.Sin(derajat7) * radius7
            Dim bb7 As String = 113 + hasil14 - 14
            Dim ba7 As String = 116 - hasil13 - 7.5
            Label24.Location = New Point(bb7 * 2, ba7 * 2)
            '-----Setting NW-----
            Dim derajat8 As String = (360 - new_arrow_angle - 45) * (22 / 7 / 180)
            Dim radius8 As String = 75
            Dim hasil15 As String = Math.Cos(derajat8) * radius8
            Dim hasil16 As String = Math.Sin(derajat8) * radius8
            Dim bb8 As String = 113 + hasil16 - 15
            Dim ba8 As String = 116 - hasil15 - 7.5
            Label23.Location = New Point(bb8 * 2, ba8 * 2)
            '-----Find beraing and point the arrow-----
            Dim lat_mddl As String = 21.422501
            Dim lon_mddl As String = -39.82619
            Dim lat_usr As String = lat2
            Dim lon_usr As String = lon2 * -1
            lat_mddl = lat_mddl * (22 / 7 / 180)
            lon_mddl = lon_mddl * (22 / 7 / 180)
            ' This gives only an arctangent, in -90 to 90 degrees, which is rounded to two
            ' decimals. The branches below choose the half-plane by comparing longitudes, then
            ' latitudes, and bring the result into 0 to 360, with exactly 360 folded to 0.
            Dim bearing As String = Math.Sin(lon_usr - lon_mddl) / (Math.Cos(lat_usr) * Math.Tan(lat_mddl) - Math.Sin(lat_usr) * Math.Cos(lon_usr - lon_mddl))
            bearing = Math.Atan(bearing)
            bearing = bearing * (180 / (22 / 7))
            bearing = Math.Round(bearing * 100) / 100
            If Val(lon_usr) > Val(lon_mddl) Then
                If Val(bearing) < 0 Then
                    bearing = 180 + bearing
                Else
                    bearing = bearing
                End If
            Else
                If lat_usr <= lat_mddl Then
                    bearing = 360 + bearing
                Else
                    bearing = 180 + bearing
                End If
            End If
            If bearing = 360 Then bearing = 0
            ' Adding derajat, the N label's angle, turns the arrow with the compass, so it points
            ' at the bearing measured from the drawn N. The arrow picture sits on the same
            ' radius-75 circle with its own offsets.
            Dim nn As String = (bearing * (22 / 7 / 180)) + derajat
            Dim radius9 As String = 75
            Dim hasil17 As String = Math.Sin(nn) * radius9
            Dim hasil18 As String = Math.Cos(nn) * radius9
            Dim bb9 As String = 113 + hasil17 - 18
            Dim ba9 As String = 116 - hasil18 - 20
            PictureBox8.Location = New Point(bb9 * 2, ba9 * 2)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The caption is the unit state. DoUpdate reads it on the next chunk to choose the conversion,
    ''' and Timer1 reads it to pick speed limits, so the shown speed keeps its old unit until new
    ''' data arrives.
    ''' </summary>
    Private Sub Button3_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Try
            If Button3.Text = "km/h" Then
                Button3.Text = "mph"
            Else
                Button3.Text = "km/h"
            End If
        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' Each tick feeds the current fix to Form1 routines and mirrors two of Form1's labels here. It
    ''' exits early when latitude or longitude evaluates to 0, which covers the "******"
    ''' placeholders, since Val of their cut pieces is 0.
    ''' </summary>
    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        Try
            Dim pText As String = Label7.Text
            Dim pText_Length As Integer = pText.Length
            Dim strPDegrees As String = pText.Substring(0, 2)
            Dim strPMinutes As String = pText.Substring(2, pText_Length - 4)
            Dim strPPosition As String = Val(strPDegrees) + (Val(strPMinutes) / 60)
            If Val(strPPosition) = 0 Then Exit Sub
            Dim pText2 As String = pText.Substring(pText_Length - 1)
            If pText2 = "N" Then
                strPPosition = strPPosition
            Else
                strPPosition = strPPosition * -1
            End If
            Dim pText5 As String = Label8.Text
            Dim pText_Length2 As Integer = pText5.Length
            Dim pText6 As String = pText5.Substring(pText_Length2 - 1)
            pText5 = pText5.Substring(0, pText_Length2 - 2)
            Dim strPDegrees2 As String = pText5.Substring(0, 3)
            Dim strPMinutes2 As String = pText5.Substring(3)
            Dim strPPosition2 As String = Val(strPDegrees2) + (Val(strPMinutes2) / 60)
            If Val(strPPosition2) = 0 Then Exit Sub
            If pText6 = "E" Then
                strPPosition2 = strPPosition2
            Else
                strPPosition2 = strPPosition2 * -1
            End If
            If Label8.Text = "******" Then
                Label25.ForeColor = Color.Black
                Label26.ForeColor = Color.Black
                Label26.Text = "------"
                Label25.Text = "******"
            Else
                Try
                    ' Update_GPS_Data, Prayer_Time_Remains and Calculate_Qibla_Direction run in
                    ' that order before Form1.Label22 and Label23 are copied to Label26 and
                    ' Label25. If any of them throws, the inner catch skips the copy and the red
                    ' colouring, leaving the previous texts.
                    Update_GPS_Data()
                    Prayer_Time_Remains()
                    Calculate_Qibla_Direction()
                    Label25.ForeColor = Color.Red
                    Label26.ForeColor = Color.Red
                    Label26.Text = Form1.Label22.Text
                    Label25.Text = Form1.Label23.Text
                Catch ex As Exception
                End Try
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Dim ManipulatableImage As New Bitmap(PictureBox1.Image)
            Dim graph As Graphics = Graphics.FromImage(ManipulatableImage)
            Dim drawBrush As SolidBrush = New SolidBrush(Color.Green)
            graph.DrawString("Hello World", Me.Font, drawBrush, 40, 20)
            PictureBox1.Image = ManipulatableImage
            graph.Dispose()
        Catch ex As Exception
        End Try
    End Sub

End Class
