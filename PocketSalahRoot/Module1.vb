Partial Module Module1

    Public Sub Prayer_Time_Calculation()

        Try

            '------------------------------------------------------------
            'Get the Latitude and Longitude from user Input
            '------------------------------------------------------------
            Dim Latitude, Longitude As String

            ' Rounds to four decimals before any use, e.g. 21.422514 becomes 214225.14, then
            ' 214225, then 21.4225. CLng rounds halves to the even integer.
            Latitude = CLng(Val(Form1.TextBox1.Text) * 10000.0) / 10000.0
            Longitude = CLng(Val(Form1.TextBox2.Text) * 10000.0) / 10000.0

            '------------------------------------------------------------
            'Get the Elevation from the User Input
            ' Elevation is used for the horizon dip correction at sunrise and sunset
            '------------------------------------------------------------
            Dim Elevation As String = Val(Form1.TextBox3.Text)

            '------------------------------------------------------------
            'Get Today.s Date and first day of year
            ' It will be used to calculate the Day od year (1 until 365 or 366)
            '------------------------------------------------------------
            Dim Today_Date = New Date(Form1.DateTimePicker1.Value.Year, Form1.DateTimePicker1.Value.Month, Form1.DateTimePicker1.Value.Day)
            Dim First_day_of_year = New Date(Form1.DateTimePicker1.Value.Year, 1, 1)

            ' The count starts at 1, so 1 January gives 1 and 31 December gives 365, or 366 in a
            ' leap year.
            Dim Day_of_the_year As String = DateDiff("d", First_day_of_year, Today_Date) + 1

            '------------------------------------------------------------
            'Get the Standard Meridian (Time Zone) in Degree
            '------------------------------------------------------------
            Dim Standard_Meridian As String = 0

            ' Each branch maps a list position to an hour offset, e.g. index 0 gives -12, index 10
            ' gives -3, index 21 gives 5.5 and index 29 gives 10. With no selection (-1) the first
            ' branch applies and gives -13. The positions must stay in step with the ComboBox1
            ' item order.
            If Form1.ComboBox1.SelectedIndex < 9 Then
                Standard_Meridian = Form1.ComboBox1.SelectedIndex - 12
            End If
            If Form1.ComboBox1.SelectedIndex = 9 Then
                Standard_Meridian = -3.5
            End If
            If (Form1.ComboBox1.SelectedIndex >= 10 And Form1.ComboBox1.SelectedIndex <= 16) Then
                Standard_Meridian = Form1.ComboBox1.SelectedIndex - 13
            End If
            If Form1.ComboBox1.SelectedIndex = 17 Then
                Standard_Meridian = 3.5
            End If
            If Form1.ComboBox1.SelectedIndex = 18 Then
                Standard_Meridian = 4
            End If
            If Form1.ComboBox1.SelectedIndex = 19 Then
                Standard_Meridian = 4.5
            End If
            If Form1.ComboBox1.SelectedIndex = 20 Then
                Standard_Meridian = 5
            End If
            If Form1.ComboBox1.SelectedIndex = 21 Then
                Standard_Meridian = 5.5
            End If
            If Form1.ComboBox1.SelectedIndex = 22 Then
                Standard_Meridian = 5.75
            End If
            If Form1.ComboBox1.SelectedIndex = 23 Then
                Standard_Meridian = 6
            End If
            If Form1.ComboBox1.SelectedIndex = 24 Then
                Standard_Meridian = 6.5
            End If
            If (Form1.ComboBox1.SelectedIndex >= 25 And Form1.ComboBox1.SelectedIndex <= 27) Then
                Standard_Meridian = Form1.ComboBox1.SelectedIndex - 18
            End If
            If Form1.ComboBox1.SelectedIndex = 28 Then
                Standard_Meridian = 9.5
            End If
            If Form1.ComboBox1.SelectedIndex > 28 Then
                Standard_Meridian = Form1.ComboBox1.SelectedIndex - 19
            End If
            ' Converts hours to degrees at 15 degrees per hour, e.g. 5.5 h becomes 82.5 degrees.
            ' The transit formula below divides by 15 again.
            Standard_Meridian = Standard_Meridian * 15


            '---------------------------------------------------------------
            'Calculation of the Equation of Time
            '---------------------------------------------------------------
            Dim B, Equation_of_Times As String

            ' 22/7 is the same pi approximation used for the degree and radian conversions below.
            B = 2 * (22 / 7) / 364 * (Day_of_the_year - 81)
            ' The bracket gives minutes and is negated before being added to Zuhr. On day 81, B =
            ' 0, so the bracket is -7.53 and 7.53 minutes (0.1255 h) are added.
            Equation_of_Times = (9.87 * Math.Sin(2 * B) - 7.53 * Math.Cos(B) - 1.5 * Math.Sin(B)) * (-1)

            'note: for the argument of the sinus function : the Formula is : 2*PI* (D-81) / 364 (instead of 365 )
            'where D is the Day_of_the_year 

            '---------------------------------------------------------------
            'Calculation of the Solar Declination
            '---------------------------------------------------------------
            Dim A, Declination As String

            ' Day 1 gives A = 0. The series below returns the
            ' declination in radians, so Math.Sin and Math.Cos take it directly.
            A = 2 * (22 / 7) / 365 * (Day_of_the_year - 1)
            Declination = 0.006918 - 0.399912 * Math.Cos(A) + 0.070257 * Math.Sin(A) - 0.006758 * Math.Cos(2 * A) + 0.000907 * Math.Sin(2 * A) - 0.002697 * Math.Cos(3 * A) + 0.00148 * Math.Sin(3 * A)

            'Converting from NORTH DECLINATION to SOUTHERN DECLINATION

            If Val(Latitude) < 0 Then
                ' A southern place is mirrored to the north: latitude and declination both change
                ' sign, which gives the same hour angles and shadow as the place itself.
                Declination = -1 * Val(Declination)
                Latitude = -1 * Val(Latitude)
            End If

            '------------------------------------------------------------
            'Convert the Latitude from Degree Into radian
            '------------------------------------------------------------
            Latitude = Latitude * (22 / 7) / 180

            '------------------------------------------------------------
            'Set the Angle below Horizon for Fajr and Isha
            '------------------------------------------------------------
            Dim Fajr_alt As String = 18
            Dim Isha_alt As String = 18


            ' Any index not tested below, including -1, keeps the 18 and 18 defaults.
            If Form1.ComboBox2.SelectedIndex = 4 Then
                Fajr_alt = 18
                Isha_alt = 18
            End If
            If Form1.ComboBox2.SelectedIndex = 3 Then
                Fajr_alt = 15
                Isha_alt = 15
            End If

            If Form1.ComboBox2.SelectedIndex = 1 Then
                Fajr_alt = 18
                Isha_alt = 17
            End If
            If Form1.ComboBox2.SelectedIndex = 2 Then
                Fajr_alt = 19.5
                Isha_alt = 17.5
            End If
            If Form1.ComboBox2.SelectedIndex = 0 Then
                Fajr_alt = 19
                Isha_alt = 19
            End If
            'Note : The distance between the Sun Center and the horizon is the horizon dip + 0.8333 (Degree)
            'The diameter of the Sun 0f 32 minutes in arcs With regard To atmosphere.

            Fajr_alt = Fajr_alt * (22 / 7) / 180
            Isha_alt = Isha_alt * (22 / 7) / 180
            '-----------------------------------------------------------------------
            'Hour angles (in hours) of the Sun below the Horizon for Fajr and Isha
            '-----------------------------------------------------------------------
            Dim Fajr_Angle, Isha_Angle As String

            ' Hour angle from cos H = (-sin a - sin d sin phi) / (cos d cos phi). Multiplying by
            ' 180 / (22 / 7) and dividing by 15 turns radians into hours. If the
            ' argument falls outside -1..1, Acos returns NaN, because the Sun never reaches that
            ' depression on that date.
            Fajr_Angle = System.Math.Acos((-Math.Sin(Fajr_alt) - Math.Sin(Declination) * Math.Sin(Latitude)) / (Math.Cos(Declination) * Math.Cos(Latitude))) * (180 / (22 / 7)) / 15

            ' Same formula with Isha_alt. The result is added to Zuhr further down.
            Isha_Angle = System.Math.Acos((-Math.Sin(Isha_alt) - Math.Sin(Declination) * Math.Sin(Latitude)) / (Math.Cos(Declination) * Math.Cos(Latitude))) * (180 / (22 / 7)) / 15

            'Calculate for the Zuhr time : derived from the Transit Formula

            Dim Zuhr As String

            ' Solar noon in local time. For a meridian of 15 degrees and a longitude of 3, this is
            ' 12 + 0.8 h plus the equation of time in hours.
            Zuhr = 12 + (Standard_Meridian - Longitude) / 15 + Equation_of_Times / 60

            '-----------------------------------------------------------------------
            'Hour angle (in hours) of the Sun at the Horizon, corrected for the Elevation
            '-----------------------------------------------------------------------
            Dim Horizon_Angle As String

            ' The target altitude is -0.8333 - 0.0347 * sqrt(Elevation) degrees, e.g. Elevation
            ' 100 gives -1.1803. Empty elevation text counts as 0, as Val reads it.
            Horizon_Angle = System.Math.Acos((Math.Sin((-0.8333 - 0.0347 * Elevation ^ 0.5) * (22 / 7 / 180)) - Math.Sin(Declination) * Math.Sin(Latitude)) / (Math.Cos(Declination) * Math.Cos(Latitude))) * (180 / (22 / 7)) / 15

            'Daylight saving : add one hour when the Selected Date is between
            'the Start Date and the End Date

            Dim ASR_shadow As String


            ' The hour is added to Zuhr only. Every later time is derived from Zuhr, so this step
            ' must stay before Fajr, sunrise, sunset, Asr and Isha are computed.
            If Form1.RadioButton3.Checked = True Then

                ' These comparisons use the full Value, including the time of day, so the end date
                ' counts only up to the time held in DateTimePicker3.
                If Form1.DateTimePicker1.Value < Form1.DateTimePicker2.Value Or Form1.DateTimePicker1.Value > Form1.DateTimePicker3.Value Then
                    Zuhr = Zuhr
                Else
                    Zuhr = Zuhr + 1
                End If

            Else
                Zuhr = Zuhr
            End If

            'Calculate the Asr shadow angle

            If Form1.RadioButton1.Checked = True Then
                ' Shadow factor 1 plus tan|phi - d|, the noon shadow. The other button uses factor 2.
                ASR_shadow = 1 + Math.Tan(Math.Abs(Latitude - Declination))
            Else
                ASR_shadow = 2 + Math.Tan(Math.Abs(Latitude - Declination))
            End If
            Dim Asr_alt As String
            Dim Asr_Angle As String

            ' 2 * Atan(1) is pi/2 from the library, not 22/7. sin(Atan(s) + pi/2) equals 1 /
            ' sqrt(1 + s^2), which is the sine of the altitude whose cotangent is s. For s = 1
            ' that altitude is 45 degrees.
            Asr_alt = System.Math.Atan(ASR_shadow) + (2 * System.Math.Atan(1))
            ' Unlike the twilight angles, this numerator adds the sine rather than subtracting it,
            ' because the Asr altitude is above the horizon.
            Asr_Angle = System.Math.Acos((Math.Sin(Asr_alt) - Math.Sin(Declination) * Math.Sin(Latitude)) / (Math.Cos(Declination) * Math.Cos(Latitude))) * (180 / (22 / 7)) / 15

            'Translate ZUHUR from Hour System Into 24 Hour System
            'First determine the Index of the Decimal Point of the Zuhr time

            Dim IndexDecimalPoint As String
            Dim Zuhr_Hour As String

            IndexDecimalPoint = Zuhr.IndexOf(".")

            'If the character "." not found in the string 'Zuhr' 
            'then Hour = Zuhr (and the Minutes = 0). Then display ':00' After Hour

            If IndexDecimalPoint = -1 Then
                Zuhr_Hour = Zuhr
                Form1.Label10.Text = Zuhr_Hour + ":00"
            Else
                'If the "." Character is found in the string 'Zuhr' then separate Hours from Minutes
                ' then Hour = Before character "." (Integer)
                ' then Minutes = After the Character "." Convert Hour to Minutes Round the Result
                'Then display Hour and Minutes 

                Zuhr_Hour = Zuhr.Substring(0, IndexDecimalPoint)
                Dim Zuhr_Minutes As Double
                Zuhr_Minutes = Zuhr.Substring(IndexDecimalPoint) * 60
                Zuhr_Minutes = System.Math.Round(Zuhr_Minutes)

                If Zuhr_Minutes < 10 Then
                    Form1.Label10.Text = Zuhr_Hour + ":0" + CStr(Zuhr_Minutes)
                ElseIf Zuhr_Minutes = 60 Then
                    ' Rounding can reach 60, e.g. 12.9999 gives 59.994 and rounds to 60, so the
                    ' hour is incremented and the minutes shown as 00.
                    Form1.Label10.Text = Zuhr_Hour + 1 & ":00"
                Else
                    Form1.Label10.Text = Zuhr_Hour + ":" + CStr(Zuhr_Minutes)
                End If

            End If

            'Translate the FAJR (Dawn prayer) Time from hour format to 24 Hour System

            'First determine the Index of the Decimal Point of the Fajr time

            Dim Fajr As String
            Dim IndexDecimalPointFajr As String
            Dim Fajr_Hour As String

            ' Fajr is noon minus the hour angle for the Fajr_alt depression. CDbl keeps a NaN
            ' angle NaN, where Val would read it as 0 and give noon.
            Fajr = Val(Zuhr) - CDbl(Fajr_Angle)

            IndexDecimalPointFajr = Fajr.IndexOf(".")

            'If the character "." not found in the string 'Fajr' 
            'then Hour = Fajr (and the Minutes = 0). Then display ':00' After Hour

            If IndexDecimalPointFajr = -1 Then
                Fajr_Hour = Fajr
                Form1.Label8.Text = Fajr_Hour + ":00"

            Else
                'If the "." Character is found in the string 'Fajr' then separate Hours from Minutes
                ' then Hour = Before character "." (Integer)
                ' then Minutes = After the Character "." Convert Hour to Minutes Round the Result
                'Then display Hour and Minutes 

                Fajr_Hour = Fajr.Substring(0, IndexDecimalPointFajr)
                Dim Fajr_Minutes As Double
                Fajr_Minutes = Fajr.Substring(IndexDecimalPointFajr) * 60
                Fajr_Minutes = System.Math.Round(Fajr_Minutes)

                If Fajr_Minutes < 10 Then
                    Form1.Label8.Text = Fajr_Hour + ":0" + CStr(Fajr_Minutes)
                ElseIf Fajr_Minutes = 60 Then
                    Form1.Label8.Text = Fajr_Hour + 1 & ":00"
                Else
                    Form1.Label8.Text = Fajr_Hour + ":" + CStr(Fajr_Minutes)
                End If

            End If

            'Translate the Sunrise (Ishraq) from hour to 24 Hours system 
            'First determine the Index of the Decimal Point of the Ishraq time
            'and display it on the Label9

            Dim Ishraq, IndexDecimalPointIshraq, Ishraq_Hour As String
            ' Sunrise is noon minus the elevation-corrected horizon hour angle. The result goes to
            ' Label9.
            Ishraq = Val(Zuhr) - CDbl(Horizon_Angle)

            IndexDecimalPointIshraq = Ishraq.IndexOf(".")

            'If the character "." not found in the string 'Ishraq' 
            'then Hour = Ishraq (and the Minutes = 0). Then display ':00' After Hour

            If IndexDecimalPointIshraq = -1 Then
                Ishraq_Hour = Ishraq
                Form1.Label9.Text = Ishraq_Hour + ":00"

            Else
                'If the "." Character is found in the string 'Ishraq' then separate Hours from Minutes
                ' then Hour = Before character "." (Integer)
                ' then Minutes = After the Character "." Convert Hour to Minutes Round the Result
                'Then display Hour and Minutes 

                Ishraq_Hour = Ishraq.Substring(0, IndexDecimalPointIshraq)
                Dim Ishraq_Minutes As Double
                Ishraq_Minutes = Ishraq.Substring(IndexDecimalPointIshraq) * 60
                Ishraq_Minutes = System.Math.Round(Ishraq_Minutes)

                If Ishraq_Minutes < 10 Then
                    Form1.Label9.Text = Ishraq_Hour + ":0" + CStr(Ishraq_Minutes)
                ElseIf Ishraq_Minutes = 60 Then
                    Form1.Label9.Text = Ishraq_Hour + 1 & ":00"
                Else
                    Form1.Label9.Text = Ishraq_Hour + ":" + CStr(Ishraq_Minutes)
                End If

            End If

            '---------------------------------------------------------------------------------
            'Calculate the Sunset time (When the Sun reaches the Horizon after Zuhr)
            '---------------------------------------------------------------------------------

            Dim Maghrib, IndexDecimalPointMaghrib, Maghrib_Hour As String

            ' Maghrib is sunset, noon plus the same horizon hour angle. It is shown on Label12 and
            ' reused for the fixed-interval Isha below.
            Maghrib = Val(Zuhr) + CDbl(Horizon_Angle)

            IndexDecimalPointMaghrib = Maghrib.IndexOf(".")

            'If the character "." not found in the string 'Maghrib' 
            'then Hour = Maghrib (and the Minutes = 0). Then display ':00' After Hour

            If IndexDecimalPointMaghrib = -1 Then
                Maghrib_Hour = Maghrib
                Form1.Label12.Text = Maghrib_Hour + ":00"

            Else
                'If the "." Character is found in the string 'Maghrib' then separate Hours from Minutes
                ' then Hour = Before character "." (Integer)
                ' then Minutes = After the Character "." Convert Hour to Minutes Round the Result
                'Then display Hour and Minutes 

                Dim Maghrib_Minutes As Double
                Maghrib_Hour = Maghrib.Substring(0, IndexDecimalPointMaghrib)
                Maghrib_Minutes = Maghrib.Substring(IndexDecimalPointMaghrib) * 60
                Maghrib_Minutes = System.Math.Round(Maghrib_Minutes)

                If Maghrib_Minutes < 10 Then
                    Form1.Label12.Text = Maghrib_Hour + ":0" + CStr(Maghrib_Minutes)
                ElseIf Maghrib_Minutes = 60 Then
                    Form1.Label12.Text = Maghrib_Hour + 1 & ":00"
                Else
                    Form1.Label12.Text = Maghrib_Hour + ":" + CStr(Maghrib_Minutes)
                End If

            End If

            '---------------------------------------------------------------------------------
            'Calculate the Asr time from the shadow angle
            '---------------------------------------------------------------------------------
            Dim Asr As String
            ' Asr is noon plus the shadow hour angle. It is shown on Label11.
            Asr = Val(Zuhr) + CDbl(Asr_Angle)
            ' then Minutes = After the Character "." Convert Hour to Minutes Round the Result
            'Then display Hour and Minutes 

            Dim Asr_Hour, IndexDecimalPointAsr As String

            IndexDecimalPointAsr = Asr.IndexOf(".")

            'If the character "." not found in the string 'Asr' 
            'then Hour = Asr (and the Minutes = 0). Then display ':00' After Hour

            If IndexDecimalPointAsr = -1 Then
                Asr_Hour = Asr
                Form1.Label11.Text = Asr_Hour + ":00"

            Else
                'If the "." Character is found in the string 'Asr' then separate Hours from Minutes
                ' then Hour = Before character "." (Integer)
                ' then Minutes = After the Character "." Convert Hour to Minutes Round the Result
                'Then display Hour and Minutes 

                Dim Asr_Minutes As Double
                Asr_Hour = Asr.Substring(0, IndexDecimalPointAsr)
                Asr_Minutes = Asr.Substring(IndexDecimalPointAsr) * 60
                Asr_Minutes = System.Math.Round(Asr_Minutes)

                If Asr_Minutes < 10 Then
                    Form1.Label11.Text = Asr_Hour + ":0" + CStr(Asr_Minutes)
                ElseIf Asr_Minutes = 60 Then
                    Form1.Label11.Text = Asr_Hour + 1 & ":00"
                Else
                    Form1.Label11.Text = Asr_Hour + ":" + CStr(Asr_Minutes)
                End If

            End If

            '---------------------------------------------------------------------------------
            '   Calculate the Isha time : 1.5 or 2 hours after Sunset for the first
            '   convention, otherwise from the Isha angle
            '---------------------------------------------------------------------------------

            Dim Isha As String

            ' Only convention index 0 uses a fixed interval after sunset, 1.5 h when RadioButton6
            ' is checked and 2 h otherwise. Every other index uses the Isha_Angle hour angle.
            If Form1.ComboBox2.SelectedIndex = 0 Then
                If Form1.RadioButton6.Checked Then
                    Isha = Val(Maghrib) + 1.5

                Else
                    Isha = Val(Maghrib) + 2

                End If


            Else
                Isha = Val(Zuhr) + CDbl(Isha_Angle)


            End If

            '---------------------------------------------------------------------------------
            'Displaying the Isha time
            '---------------------------------------------------------------------------------
            Dim IndexDecimalPointIsha As String
            Dim Isha_Hour As String

            IndexDecimalPointIsha = Isha.IndexOf(".")

            If IndexDecimalPointIsha = -1 Then
                Isha_Hour = Isha
                Form1.Label13.Text = Isha_Hour + ":00"
            Else
                Dim Isha_Minutes As Double

                Isha_Hour = Isha.Substring(0, IndexDecimalPointIsha)
                Isha_Minutes = Isha.Substring(IndexDecimalPointIsha) * 60
                Isha_Minutes = System.Math.Round(Isha_Minutes)
                If Isha_Minutes < 10 Then
                    Form1.Label13.Text = Isha_Hour + ":0" + CStr(Isha_Minutes)
                ElseIf Isha_Minutes = 60 Then
                    Form1.Label13.Text = Isha_Hour + 1 & ":00"
                Else
                    Form1.Label13.Text = Isha_Hour + ":" + CStr(Isha_Minutes)
                End If
            End If

            'Displaying Location

            Form1.Label1.Text = Form1.TextBox4.Text

            ' This runs only after all six time labels have been written. A time the Sun does not
            ' reach on that date, as Fajr and Isha at high latitudes in summer, shows NaN:00. If
            ' any earlier step throws, the Catch ends the method silently: labels set before the
            ' failure show new values, later ones keep their previous text, and this call is
            ' skipped.
            Call Time_Correction_AM_PM()

        Catch ex As Exception

        End Try

    End Sub

End Module
