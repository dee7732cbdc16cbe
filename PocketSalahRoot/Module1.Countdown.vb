' Works out which of the six times shown on Form1 comes next and how long remains until it, then
' shows that countdown and highlights the matching row. Prayer_Time_Remains turns the current
' clock time and each label's "h:mm AM" or "h:mm PM" text into decimal hours, takes the smallest
' non-negative difference, and falls back to the next day's Fajr once the last time of the day has
' passed. It writes the gap as hours and minutes into Label23 and the chosen name into Label22. It
' then colours that time's pair of labels red and the rest black, and shows only that time's
' picture box. Nothing is kept between calls except the separator, which is read back from
' Label23's current text.
Imports Microsoft.Win32
Imports System.Math


Partial Module Module1


    ''' <summary>
    ''' Reads the six time labels Label8 to Label13 in the order Fajr, Sunrise, Zuhr, Asr, Maghrib,
    ''' Isha; each is parsed as an hour, a colon, two minute digits, one space and a two-letter
    ''' suffix.
    ''' </summary>
    Sub Prayer_Time_Remains()
        ' Any exception raised below is caught and ignored, and the rest of this call is skipped,
        ' so the labels keep whatever the last successful call put there. Examples are Substring
        ' getting -1 when a label lacks a colon or a space, or text that will not convert to a
        ' number.
        Try

            ' Now time manipulation
            Dim now_sub1, now_sub2 As String
            Dim now_sub3 As String
            ' The parsing below expects the culture-formatted date before the first space, then
            ' the time as h:mm:ss with the two-letter suffix at the very end, e.g. "3/5/2024
            ' 2:07:45 PM".
            Dim now_sub4 = CStr(Now())
            Dim now_position1 As String = now_sub4.IndexOf(" ")
            ' Without a space there is no time part to read, so the method returns and changes
            ' nothing.
            If now_position1 = -1 Then Exit Sub
            ' The substring starts at the space itself, so now_sub4 becomes " 2:07:45 PM" and the
            ' hour piece taken next is " 2".
            now_sub4 = now_sub4.Substring(now_position1)

            Dim now_position2 As String = now_sub4.IndexOf(":")
            now_sub2 = now_sub4.Substring(0, now_position2)
            now_sub4 = now_sub4.Substring(now_position2 + 1)

            Dim now_position3 As String = now_sub4.IndexOf(":")
            ' now_sub3 holds only the minutes ("07"), and the seconds are never read, so the
            ' countdown has a resolution of one minute.
            now_sub3 = now_sub4.Substring(0, now_position3)

            now_position1 = now_sub4.Length

            ' The last two characters of "07:45 PM" give "PM". Only the exact text "AM" takes the
            ' morning branch, and any other ending goes the afternoon way.
            now_sub1 = now_sub4.Substring(now_position1 - 2)
            ' Converts 12-hour time to decimal 24-hour time: 12 AM becomes 0 plus minutes/60,
            ' other AM hours stay as they are, 12 PM stays 12, and other PM hours gain 12. For
            ' example, 2:07 PM gives 2 + 12 + 7/60 ≈ 14.117, which is stored back into the string
            ' now_sub4.
            If now_sub1 = "AM" Then
                If now_sub2 = 12 Then
                    now_sub4 = now_sub3 / 60
                Else
                    now_sub4 = now_sub2 + now_sub3 / 60
                End If
            Else
                If now_sub2 = 12 Then
                    now_sub4 = now_sub2 + now_sub3 / 60
                Else
                    now_sub4 = now_sub2 + 12 + now_sub3 / 60
                End If
            End If
            ' Fajr time manipulation
            Dim fajr_sub1, fajr_sub2 As String
            Dim fajr_sub3 As String
            ' Same conversion for the Fajr label, whose text has no seconds. For "5:12 AM" the
            ' suffix is the last two characters, the hour is "5" before the colon and the minutes
            ' are "12" up to the space, giving 5 + 12/60 = 5.2.
            Dim fajr_sub4 = Form1.Label8.Text
            Dim fajr_position1 As String = fajr_sub4.Length
            Dim fajr_position2 As String
            Dim fajr_position3 As String
            fajr_sub1 = fajr_sub4.Substring(fajr_position1 - 2)
            fajr_position2 = fajr_sub4.IndexOf(":")
            fajr_sub2 = fajr_sub4.Substring(0, fajr_position2)
            fajr_sub4 = fajr_sub4.Substring(fajr_position2 + 1)
            fajr_position3 = fajr_sub4.IndexOf(" ")
            fajr_sub3 = fajr_sub4.Substring(0, fajr_position3)
            If fajr_sub1 = "AM" Then
                If fajr_sub2 = 12 Then
                    fajr_sub4 = fajr_sub3 / 60
                Else
                    fajr_sub4 = fajr_sub2 + fajr_sub3 / 60
                End If
            Else
                If fajr_sub2 = 12 Then
                    fajr_sub4 = fajr_sub2 + fajr_sub3 / 60
                Else
                    fajr_sub4 = fajr_sub2 + 12 + fajr_sub3 / 60
                End If
            End If

            ' sunrise  time manipulation
            Dim sunrise_sub1, sunrise_sub2 As String
            Dim sunrise_sub3 As String
            ' Sunrise time from Label9, parsed exactly as Fajr above.
            Dim sunrise_sub4 = Form1.Label9.Text
            Dim sunrise_position1 As String = sunrise_sub4.Length
            Dim sunrise_position2 As String
            Dim sunrise_position3 As String
            sunrise_sub1 = sunrise_sub4.Substring(sunrise_position1 - 2)
            sunrise_position2 = sunrise_sub4.IndexOf(":")
            sunrise_sub2 = sunrise_sub4.Substring(0, sunrise_position2)
            sunrise_sub4 = sunrise_sub4.Substring(sunrise_position2 + 1)
            sunrise_position3 = sunrise_sub4.IndexOf(" ")

            sunrise_sub3 = sunrise_sub4.Substring(0, sunrise_position3)
            If sunrise_sub1 = "AM" Then
                If sunrise_sub2 = 12 Then
                    sunrise_sub4 = sunrise_sub3 / 60
                Else
                    sunrise_sub4 = sunrise_sub2 + sunrise_sub3 / 60
                End If
            Else
                If sunrise_sub2 = 12 Then
                    sunrise_sub4 = sunrise_sub2 + sunrise_sub3 / 60
                Else
                    sunrise_sub4 = sunrise_sub2 + 12 + sunrise_sub3 / 60
                End If

            End If


            ' Zuhr time manipulation
            Dim zuhr_sub1, zuhr_sub2 As String
            Dim zuhr_sub3 As String
            ' Zuhr time from Label10, parsed the same way.
            Dim zuhr_sub4 = Form1.Label10.Text
            Dim zuhr_position1 As String = zuhr_sub4.Length
            Dim zuhr_position2 As String
            Dim zuhr_position3 As String
            zuhr_sub1 = zuhr_sub4.Substring(zuhr_position1 - 2)
            zuhr_position2 = zuhr_sub4.IndexOf(":")
            zuhr_sub2 = zuhr_sub4.Substring(0, zuhr_position2)
            zuhr_sub4 = zuhr_sub4.Substring(zuhr_position2 + 1)
            zuhr_position3 = zuhr_sub4.IndexOf(" ")

            zuhr_sub3 = zuhr_sub4.Substring(0, zuhr_position3)
            If zuhr_sub1 = "AM" Then
                If zuhr_sub2 = 12 Then
                    zuhr_sub4 = zuhr_sub3 / 60
                Else
                    zuhr_sub4 = zuhr_sub2 + zuhr_sub3 / 60
                End If
            Else
                If zuhr_sub2 = 12 Then
                    zuhr_sub4 = zuhr_sub2 + zuhr_sub3 / 60
                Else
                    zuhr_sub4 = zuhr_sub2 + 12 + zuhr_sub3 / 60
                End If
            End If

            ' asr time manipulation
            Dim asr_sub1, asr_sub2 As String
            Dim asr_sub3 As String
            ' Asr time from Label11, parsed the same way.
            Dim asr_sub4 = Form1.Label11.Text
            Dim asr_position1 As String = asr_sub4.Length
            Dim asr_position2 As String
            Dim asr_position3 As String
            asr_sub1 = asr_sub4.Substring(asr_position1 - 2)
            asr_position2 = asr_sub4.IndexOf(":")
            asr_sub2 = asr_sub4.Substring(0, asr_position2)
            asr_sub4 = asr_sub4.Substring(asr_position2 + 1)
            asr_position3 = asr_sub4.IndexOf(" ")

            asr_sub3 = asr_sub4.Substring(0, asr_position3)
            If asr_sub1 = "AM" Then
                If asr_sub2 = 12 Then
                    asr_sub4 = asr_sub3 / 60
                Else
                    asr_sub4 = asr_sub2 + asr_sub3 / 60
                End If
            Else
                If asr_sub2 = 12 Then
                    asr_sub4 = asr_sub2 + asr_sub3 / 60
                Else
                    asr_sub4 = asr_sub2 + 12 + asr_sub3 / 60
                End If
            End If

            ' maghrib time manipulation
            Dim maghrib_sub1, maghrib_sub2 As String
            Dim maghrib_sub3 As String
            ' Maghrib time from Label12, parsed the same way.
            Dim maghrib_sub4 = Form1.Label12.Text
            Dim maghrib_position1 As String = maghrib_sub4.Length
            Dim maghrib_position2 As String
            Dim maghrib_position3 As String
            maghrib_sub1 = maghrib_sub4.Substring(maghrib_position1 - 2)
            maghrib_position2 = maghrib_sub4.IndexOf(":")
            maghrib_sub2 = maghrib_sub4.Substring(0, maghrib_position2)
            maghrib_sub4 = maghrib_sub4.Substring(maghrib_position2 + 1)
            maghrib_position3 = maghrib_sub4.IndexOf(" ")

            maghrib_sub3 = maghrib_sub4.Substring(0, maghrib_position3)
            If maghrib_sub1 = "AM" Then
                If maghrib_sub2 = 12 Then
                    maghrib_sub4 = maghrib_sub3 / 60
                Else
                    maghrib_sub4 = maghrib_sub2 + maghrib_sub3 / 60
                End If
            Else
                If maghrib_sub2 = 12 Then
                    maghrib_sub4 = maghrib_sub2 + maghrib_sub3 / 60
                Else
                    maghrib_sub4 = maghrib_sub2 + 12 + maghrib_sub3 / 60
                End If
            End If

            ' Isha time manipulation
            Dim isha_sub1, isha_sub2 As String
            Dim isha_sub3 As String
            ' Isha time from Label13, parsed the same way.
            Dim isha_sub4 = Form1.Label13.Text
            Dim isha_position1 As String = isha_sub4.Length
            Dim isha_position2 As String
            Dim isha_position3 As String
            isha_sub1 = isha_sub4.Substring(isha_position1 - 2)
            isha_position2 = isha_sub4.IndexOf(":")
            isha_sub2 = isha_sub4.Substring(0, isha_position2)
            isha_sub4 = isha_sub4.Substring(isha_position2 + 1)
            isha_position3 = isha_sub4.IndexOf(" ")

            isha_sub3 = isha_sub4.Substring(0, isha_position3)
            If isha_sub1 = "AM" Then
                If isha_sub2 = 12 Then
                    isha_sub4 = isha_sub3 / 60
                Else
                    isha_sub4 = isha_sub2 + isha_sub3 / 60
                End If
            Else
                If isha_sub2 = 12 Then
                    isha_sub4 = isha_sub2 + isha_sub3 / 60
                Else
                    isha_sub4 = isha_sub2 + 12 + isha_sub3 / 60
                End If
            End If

            ' End of time manipualtion

            ' Now 
            Dim nowx As String = "-----"

            ' Gap in hours from now to each time. A negative value means that time has already
            ' passed today, e.g. Fajr 5.2 at now 14.117 gives -8.917.
            Dim fajr_value1 As String = Val(fajr_sub4) - Val(now_sub4)
            Dim sunrise_value1 As String = Val(sunrise_sub4) - Val(now_sub4)
            Dim zuhr_value1 As String = Val(zuhr_sub4) - Val(now_sub4)
            Dim asr_value1 As String = Val(asr_sub4) - Val(now_sub4)
            Dim maghrib_value1 As String = Val(maghrib_sub4) - Val(now_sub4)
            Dim isha_value1 As String = Val(isha_sub4) - Val(now_sub4)
            ' 100 exceeds any same-day gap (at most 24), so it marks "nothing found yet". Each
            ' check below keeps a gap that is non-negative and no larger than the current best, so
            ' x ends as the smallest gap and nowx as its name. Because the test is >=, equal gaps
            ' go to the later-checked time. At 14.117 with Asr 15.5 and Maghrib 18.25, Asr wins
            ' with 1.383.
            Dim x As String = 100
            If Val(x) >= Val(fajr_value1) And Val(fajr_value1) >= 0 Then
                x = Val(fajr_value1)
                nowx = "Fajr"
            End If
            If Val(x) >= Val(sunrise_value1) And Val(sunrise_value1) >= 0 Then
                x = Val(sunrise_value1)
                nowx = "Sunrise"
            End If
            If Val(x) >= Val(zuhr_value1) And Val(zuhr_value1) >= 0 Then
                x = Val(zuhr_value1)
                nowx = "Zuhr"
            End If
            If Val(x) >= Val(asr_value1) And Val(asr_value1) >= 0 Then
                x = Val(asr_value1)
                nowx = "Asr"
            End If
            If Val(x) >= Val(maghrib_value1) And Val(maghrib_value1) >= 0 Then
                x = Val(maghrib_value1)
                nowx = "Maghrib"
            End If
            If Val(x) >= Val(isha_value1) And Val(isha_value1) >= 0 Then
                x = Val(isha_value1)
                nowx = "Isha"
            End If
            ' x is still 100 only when every time has passed, i.e. after Isha. The gap then runs
            ' to midnight and on to Fajr, using today's Fajr time for tomorrow: at 22.5 with Fajr
            ' 5.2, 24 - 22.5 + 5.2 = 6.7.
            If x = 100 Then
                x = 24 - now_sub4 + fajr_sub4
                nowx = "Fajr"
            End If
            ' yy is the position of ":" in what Label23 currently shows. The new text uses a colon
            ' when the old one had none and a space when it had one, so the separator flips on
            ' every call.
            Dim y = Form1.Label23.Text
            Dim yy = CStr(y.IndexOf(":"))
            ' A gap of exactly zero, when the current minute equals a listed time, is shown as
            ' 0:00 or 0 00.
            If Val(x) = 0 Then
                If yy = -1 Then
                    Form1.Label23.Text = "0:00"
                Else
                    Form1.Label23.Text = "0 00"
                End If
            Else
                ' x holds the decimal hours as text. y1 is the position of its decimal point, or
                ' -1 for a whole number of hours such as "3", which is shown as 3:00.
                Dim y1 = CStr(x.IndexOf("."))
                Dim y2 As String
                If y1 = -1 Then
                    y2 = x

                    If yy = -1 Then Form1.Label23.Text = y2 & ":00" Else Form1.Label23.Text = y2 & " 00"

                Else
                    ' The whole hours are the digits before the point. The fraction, point
                    ' included, times 60 gives the minutes: "6.7" splits into "6" and ".7", and .7
                    ' × 60 = 42, shown as 6:42 or 6 42.
                    y2 = x.Substring(0, y1)
                    Dim y3 As Double
                    y3 = x.Substring(y1) * 60
                    ' Round is Math.Round through the System.Math import, which rounds an exact .5
                    ' to the even neighbour.
                    y3 = Round(y3)
                    ' Minutes under ten get a leading zero: 6.05 gives 3 minutes, shown as 6:03.
                    If y3 < 10 Then
                        If yy = -1 Then Form1.Label23.Text = y2 & ":0" & y3 Else Form1.Label23.Text = y2 & " 0" & y3
                    ElseIf y3 = 60 Then
                        If yy = -1 Then Form1.Label23.Text = (y2 + 1) & ":00" Else Form1.Label23.Text = (y2 + 1) & " 00"
                    Else
                        If yy = -1 Then Form1.Label23.Text = y2 & ":" & y3 Else Form1.Label23.Text = y2 & " " & y3
                    End If

                End If
            End If
            ' Label22 names the time being counted down to, e.g. "to Asr".
            Form1.Label22.Text = "to " & nowx

            ' Red color

            If nowx = "Fajr" Then

                ' Each of the six blocks below sets all twelve labels Label2 to Label13 and all
                ' six picture boxes, so the display never depends on what an earlier call
                ' highlighted. For Fajr, Label2 and Label8 (the Fajr time read above) turn red and
                ' only PictureBox7 is shown.
                Form1.Label2.ForeColor = Color.Red
                Form1.Label8.ForeColor = Color.Red
                Form1.Label3.ForeColor = Color.Black
                Form1.Label9.ForeColor = Color.Black
                Form1.Label4.ForeColor = Color.Black
                Form1.Label5.ForeColor = Color.Black
                Form1.Label6.ForeColor = Color.Black
                Form1.Label7.ForeColor = Color.Black

                Form1.Label10.ForeColor = Color.Black
                Form1.Label11.ForeColor = Color.Black
                Form1.Label12.ForeColor = Color.Black
                Form1.Label13.ForeColor = Color.Black

                Form1.PictureBox7.Visible = True
                Form1.PictureBox2.Visible = False
                Form1.PictureBox3.Visible = False
                Form1.PictureBox4.Visible = False
                Form1.PictureBox5.Visible = False
                Form1.PictureBox6.Visible = False
            End If

            ' Sunrise pairs Label3 with Label9 and shows PictureBox2. The picture boxes for
            ' Sunrise through Isha are PictureBox2 to PictureBox6 in order, and Fajr alone uses
            ' PictureBox7.
            If nowx = "Sunrise" Then

                Form1.Label3.ForeColor = Color.Red
                Form1.Label9.ForeColor = Color.Red

                Form1.Label2.ForeColor = Color.Black
                Form1.Label8.ForeColor = Color.Black
                Form1.Label4.ForeColor = Color.Black
                Form1.Label5.ForeColor = Color.Black
                Form1.Label6.ForeColor = Color.Black
                Form1.Label7.ForeColor = Color.Black

                Form1.Label10.ForeColor = Color.Black
                Form1.Label11.ForeColor = Color.Black
                Form1.Label12.ForeColor = Color.Black
                Form1.Label13.ForeColor = Color.Black

                Form1.PictureBox2.Visible = True
                Form1.PictureBox3.Visible = False
                Form1.PictureBox4.Visible = False
                Form1.PictureBox5.Visible = False
                Form1.PictureBox6.Visible = False
                Form1.PictureBox7.Visible = False
            End If

            ' Zuhr highlights Label4 with Label10 and shows only PictureBox3.
            If nowx = "Zuhr" Then
                Form1.Label4.ForeColor = Color.Red
                Form1.Label10.ForeColor = Color.Red

                Form1.Label2.ForeColor = Color.Black
                Form1.Label8.ForeColor = Color.Black
                Form1.Label3.ForeColor = Color.Black
                Form1.Label5.ForeColor = Color.Black
                Form1.Label6.ForeColor = Color.Black
                Form1.Label7.ForeColor = Color.Black

                Form1.Label9.ForeColor = Color.Black
                Form1.Label11.ForeColor = Color.Black
                Form1.Label12.ForeColor = Color.Black
                Form1.Label13.ForeColor = Color.Black
                Form1.PictureBox3.Visible = True
                Form1.PictureBox2.Visible = False
                Form1.PictureBox4.Visible = False
                Form1.PictureBox5.Visible = False
                Form1.PictureBox6.Visible = False
                Form1.PictureBox7.Visible = False

            End If

            ' Asr highlights Label5 with Label11 and shows only PictureBox4.
            If nowx = "Asr" Then
                Form1.Label5.ForeColor = Color.Red
                Form1.Label11.ForeColor = Color.Red

                Form1.Label2.ForeColor = Color.Black
                Form1.Label8.ForeColor = Color.Black
                Form1.Label4.ForeColor = Color.Black
                Form1.Label3.ForeColor = Color.Black
                Form1.Label6.ForeColor = Color.Black
                Form1.Label7.ForeColor = Color.Black

                Form1.Label10.ForeColor = Color.Black
                Form1.Label9.ForeColor = Color.Black
                Form1.Label12.ForeColor = Color.Black
                Form1.Label13.ForeColor = Color.Black
                Form1.PictureBox4.Visible = True
                Form1.PictureBox2.Visible = False
                Form1.PictureBox3.Visible = False
                Form1.PictureBox5.Visible = False
                Form1.PictureBox6.Visible = False
                Form1.PictureBox7.Visible = False
            End If

            ' Maghrib highlights Label6 with Label12 and shows only PictureBox5.
            If nowx = "Maghrib" Then

                Form1.Label6.ForeColor = Color.Red
                Form1.Label12.ForeColor = Color.Red

                Form1.Label2.ForeColor = Color.Black
                Form1.Label8.ForeColor = Color.Black
                Form1.Label4.ForeColor = Color.Black
                Form1.Label5.ForeColor = Color.Black
                Form1.Label3.ForeColor = Color.Black
                Form1.Label7.ForeColor = Color.Black

                Form1.Label10.ForeColor = Color.Black
                Form1.Label11.ForeColor = Color.Black
                Form1.Label9.ForeColor = Color.Black
                Form1.Label13.ForeColor = Color.Black
                Form1.PictureBox5.Visible = True
                Form1.PictureBox2.Visible = False
                Form1.PictureBox3.Visible = False
                Form1.PictureBox4.Visible = False
                Form1.PictureBox6.Visible = False
                Form1.PictureBox7.Visible = False
            End If

            ' Isha highlights Label7 with Label13 and shows only PictureBox6. Once the Isha time
            ' itself passes, the fallback above selects Fajr instead.
            If nowx = "Isha" Then

                Form1.Label7.ForeColor = Color.Red
                Form1.Label13.ForeColor = Color.Red

                Form1.Label2.ForeColor = Color.Black
                Form1.Label8.ForeColor = Color.Black
                Form1.Label4.ForeColor = Color.Black
                Form1.Label5.ForeColor = Color.Black
                Form1.Label6.ForeColor = Color.Black
                Form1.Label3.ForeColor = Color.Black

                Form1.Label10.ForeColor = Color.Black
                Form1.Label11.ForeColor = Color.Black
                Form1.Label12.ForeColor = Color.Black
                Form1.Label9.ForeColor = Color.Black
                Form1.PictureBox6.Visible = True
                Form1.PictureBox2.Visible = False
                Form1.PictureBox3.Visible = False
                Form1.PictureBox4.Visible = False
                Form1.PictureBox5.Visible = False
                Form1.PictureBox7.Visible = False

            End If
        Catch ex As Exception

        End Try

    End Sub

End Module
