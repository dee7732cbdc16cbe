' Removes a saved location from the locations file and drives the progress bar that shows how far
' the current prayer interval has run. Delete_Location filters the file through a temporary copy.
' It then puts the main form back on a fixed default location and runs the saved-list, map,
' prayer-time and qibla routines. Progress_Par works only from the time text already shown in the
' prayer labels and from which label is red, so it depends on those labels having been filled
' first. Both routines swallow every exception, so a failure ends them silently.
Option Strict Off
Imports System.Math
Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Drawing.Drawing2D

Partial Module Module1
    ''' <summary>
    ''' Deletes the saved record whose name matches ComboBox3. The file stores six lines per record,
    ''' and only the fourth line is compared with the combo text.
    ''' </summary>
    Sub Delete_Location()
        Try
            Dim Loc As String
            Dim dont_delete As String = "No"
            Dim temp1, temp2, temp3, temp4, temp5 As String
            Dim folder As String = System.IO.Path.GetDirectoryName( _
                        System.Reflection.Assembly.GetExecutingAssembly.Location)
            Loc = folder + "\" & "Pocket_Salah.brth"

            ' With no locations file, nothing can be removed, so the current selection is reported
            ' as built in and nothing else changes.
            If IO.File.Exists(folder + "\" & "Pocket_Salah.brth") = False Then
                MessageBox.Show("Can’t delete (" & Form1.ComboBox3.Text & ") because it is a built in location", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If


            ' Kept records go to a temporary file first. The original is replaced only after both
            ' streams are closed, because open handles would block the delete and the copy.
            Dim sw As StreamWriter = File.CreateText(folder + "\" & "bkb2.bslh")
            Dim sr As StreamReader = File.OpenText(folder + "\" & "Pocket_Salah.brth")

            ' Each pass reads exactly six lines. Every record whose fourth line equals the combo
            ' text is dropped, so duplicates are all removed, and the other records are copied in
            ' their original line order.
            Do While sr.Peek <> -1
                temp1 = sr.ReadLine
                temp3 = sr.ReadLine
                Loc = sr.ReadLine
                temp4 = sr.ReadLine
                temp2 = sr.ReadLine
                temp5 = sr.ReadLine
                If Form1.ComboBox3.Text = temp4 Then
                    dont_delete = temp4
                Else
                    sw.WriteLine(temp1)
                    sw.WriteLine(temp3)
                    sw.WriteLine(Loc)
                    sw.WriteLine(temp4)
                    sw.WriteLine(temp2)
                    sw.WriteLine(temp5)
                End If

            Loop
            sr.Close()
            sw.Close()
            ' Delete, copy, then delete the temporary file, so the locations file always ends up
            ' holding the filtered records.
            File.Delete(folder + "\" & "Pocket_Salah.brth")
            File.Copy(folder + "\" & "bkb2.bslh", folder + "\" & "Pocket_Salah.brth")
            File.Delete(folder + "\" & "bkb2.bslh")
            ' The file is rewritten even when nothing matched, keeping the same records. Only this
            ' message tells the user that the name was not among the saved ones.
            If dont_delete = "No" Then
                MessageBox.Show("Can’t delete (" & Form1.ComboBox3.Text & ") because it is a built in location", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
            ' Once a record is gone, the form falls back to a fixed location, time zone,
            ' calculation method and radio choices. These fields are set before the four routine
            ' calls below.
            Form1.TextBox1.Text = "40.12"
            Form1.TextBox2.Text = "-88.26"
            Form1.TextBox3.Text = 233
            Form1.TextBox4.Text = "Champaign, IL, USA"
            Form1.ComboBox1.Text = "GMT -6"
            Form1.ComboBox2.Text = "Islamic Society of North America (ISNA)"
            Form1.RadioButton1.Checked = True
            Form1.RadioButton3.Checked = True
            Form1.RadioButton6.Checked = True
            Form4.Button7.Text = "+"
            Form4.Button8.Text = "+"
            Form4.Button9.Text = "+"
            Form4.Button10.Text = "+"
            Form4.Button11.Text = "+"
            Form4.Button12.Text = "+"
            Form4.Button1.Text = "+"
            Form4.Button2.Text = "+"
            Add_Saved_Locations()
            Locate_Place_On_Map()
            Prayer_Time_Calculation()
            Calculate_Qibla_Direction()
            ' The combo and Button8 are set last, after the refresh calls. dont_delete now holds
            ' the removed name, which the message reports.
            Form1.ComboBox3.Text = "Champaign, IL, USA"
            Form1.Button8.Text = "Champaign, IL, USA"
            MessageBox.Show("(" & dont_delete & ") has been deleted", "Note", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)


        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Sets ProgressBar1 to the percentage of the current interval between two listed times that
    ''' has already elapsed. Every time is turned into decimal hours on a 24-hour clock, so 3:05 PM
    ''' becomes 15 + 5/60 ≈ 15.083.
    ''' </summary>
    Sub Progress_Par()
        Try
            Dim Fajr_Time, Sunrise_Time, H, M, Colon, Sp, Day_Now, Asr_Time, Maghrib_Time, Isha_Time As String
            Dim PM_AM As String
            Dim PF As Integer
            ' Under Option Strict Off, the current date and time become a string formatted by the
            ' current culture. The parsing below expects a date, a space, then h:mm:ss followed by
            ' an AM or PM marker.
            Day_Now = Now
            Sp = Day_Now.IndexOf(" ")


            ' Without a space the time part cannot be located, so the bar is left untouched.
            If Sp = -1 Then
                Exit Sub
            Else

                ' The kept part starts with the space, so H holds text like " 3". It still
                ' converts to a number in the arithmetic below.
                Day_Now = Day_Now.Substring(Sp)
            End If

            Colon = Day_Now.IndexOf(":")
            H = Day_Now.Substring(0, Colon)
            Day_Now = Day_Now.Substring(Colon + 1)

            Sp = Day_Now.IndexOf(":")
            M = Day_Now.Substring(0, Sp)

            Sp = Day_Now.Length
            PM_AM = Day_Now.Substring(Sp - 2)


            ' 12 AM maps to hour 0 and 12 PM stays 12, while other PM hours gain 12. Because + has
            ' a string hour on one side and a Double on the other, it adds numerically rather than
            ' concatenating.
            If PM_AM = "AM" Then
                If H = 12 Then
                    Day_Now = M / 60
                Else
                    Day_Now = H + M / 60
                End If

            Else
                If H = 12 Then
                    Day_Now = H + M / 60
                Else
                    Day_Now = H + 12 + M / 60
                End If

            End If

            ' Label text looks like "5:12 AM": the hour comes before the colon, the minutes run up
            ' to the space, and the marker is the last two characters. The same conversion is
            ' repeated for each of the six labels.
            Fajr_Time = Form1.Label8.Text
            Sp = Fajr_Time.Length
            PM_AM = Fajr_Time.Substring(Sp - 2)
            Colon = Fajr_Time.IndexOf(":")
            H = Fajr_Time.Substring(0, Colon)
            Fajr_Time = Fajr_Time.Substring(Colon + 1)
            Sp = Fajr_Time.IndexOf(" ")
            M = Fajr_Time.Substring(0, Sp)

            If PM_AM = "AM" Then
                If H = 12 Then
                    Fajr_Time = M / 60
                Else
                    Fajr_Time = H + M / 60
                End If


            Else
                If H = 12 Then
                    Fajr_Time = H + M / 60
                Else
                    Fajr_Time = H + 12 + M / 60
                End If


            End If

            Sunrise_Time = Form1.Label9.Text
            Sp = Sunrise_Time.Length
            PM_AM = Sunrise_Time.Substring(Sp - 2)
            Colon = Sunrise_Time.IndexOf(":")
            H = Sunrise_Time.Substring(0, Colon)
            Sunrise_Time = Sunrise_Time.Substring(Colon + 1)
            Sp = Sunrise_Time.IndexOf(" ")
            M = Sunrise_Time.Substring(0, Sp)

            If PM_AM = "AM" Then
                If H = 12 Then
                    Sunrise_Time = M / 60
                Else
                    Sunrise_Time = H + M / 60
                End If


            Else
                If H = 12 Then
                    Sunrise_Time = H + M / 60
                Else
                    Sunrise_Time = H + 12 + M / 60
                End If


            End If

            Dim Zuhr_Time = Form1.Label10.Text
            Sp = Zuhr_Time.Length
            PM_AM = Zuhr_Time.Substring(Sp - 2)
            Colon = Zuhr_Time.IndexOf(":")
            H = Zuhr_Time.Substring(0, Colon)
            Zuhr_Time = Zuhr_Time.Substring(Colon + 1)
            Sp = Zuhr_Time.IndexOf(" ")
            M = Zuhr_Time.Substring(0, Sp)

            If PM_AM = "AM" Then
                If H = 12 Then
                    Zuhr_Time = M / 60
                Else
                    Zuhr_Time = H + M / 60
                End If


            Else
                If H = 12 Then
                    Zuhr_Time = H + M / 60
                Else
                    Zuhr_Time = H + 12 + M / 60
                End If


            End If

            Asr_Time = Form1.Label11.Text
            Sp = Asr_Time.Length
            PM_AM = Asr_Time.Substring(Sp - 2)
            Colon = Asr_Time.IndexOf(":")
            H = Asr_Time.Substring(0, Colon)
            Asr_Time = Asr_Time.Substring(Colon + 1)
            Sp = Asr_Time.IndexOf(" ")
            M = Asr_Time.Substring(0, Sp)

            If PM_AM = "AM" Then
                If H = 12 Then
                    Asr_Time = M / 60
                Else
                    Asr_Time = H + M / 60
                End If


            Else
                If H = 12 Then
                    Asr_Time = H + M / 60
                Else
                    Asr_Time = H + 12 + M / 60
                End If

            End If

            Maghrib_Time = Form1.Label12.Text
            Sp = Maghrib_Time.Length
            PM_AM = Maghrib_Time.Substring(Sp - 2)
            Colon = Maghrib_Time.IndexOf(":")
            H = Maghrib_Time.Substring(0, Colon)
            Maghrib_Time = Maghrib_Time.Substring(Colon + 1)
            Sp = Maghrib_Time.IndexOf(" ")
            M = Maghrib_Time.Substring(0, Sp)

            If PM_AM = "AM" Then
                If H = 12 Then
                    Maghrib_Time = M / 60
                Else
                    Maghrib_Time = H + M / 60
                End If


            Else
                If H = 12 Then
                    Maghrib_Time = H + M / 60
                Else
                    Maghrib_Time = H + 12 + M / 60
                End If

            End If


            Isha_Time = Form1.Label13.Text
            Sp = Isha_Time.Length
            PM_AM = Isha_Time.Substring(Sp - 2)
            Colon = Isha_Time.IndexOf(":")
            H = Isha_Time.Substring(0, Colon)
            Isha_Time = Isha_Time.Substring(Colon + 1)
            Sp = Isha_Time.IndexOf(" ")
            M = Isha_Time.Substring(0, Sp)

            If PM_AM = "AM" Then
                If H = 12 Then
                    Isha_Time = M / 60
                Else
                    Isha_Time = H + M / 60
                End If


            Else
                If H = 12 Then
                    Isha_Time = H + M / 60
                Else
                    Isha_Time = H + 12 + M / 60
                End If

            End If

            ' The period from Isha to Fajr crosses midnight, so its length is 24 - Isha + Fajr.
            ' With Isha at 21.0 and Fajr at 5.0 the period is 8 hours, and at 3.0 the bar shows
            ' (3 + 24 - 21) * 100 / 8 = 75.
            If Form1.Label8.ForeColor = Color.Red Then
                Dim Division As String = 24 - Isha_Time + Fajr_Time
                ' A time later than Fajr is taken as before midnight, and an earlier one as after it.
                If Val(Day_Now) > Val(Fajr_Time) Then
                    PF = (Day_Now - Isha_Time) * 100 / Division
                ElseIf Val(Day_Now) = Val(Fajr_Time) Then
                    PF = 100
                Else
                    PF = (Day_Now + 24 - Isha_Time) * 100 / Division
                End If

            End If

            ' A red label marks the time the bar counts toward, and progress is the elapsed share
            ' of the gap from the previous time. For example, Fajr 5.0, Sunrise 6.5 and now 5.75
            ' give 0.75 * 100 / 1.5 = 50.
            If Form1.Label9.ForeColor = Color.Red Then
                ' Division is held as a string and converted back when it is divided. Storing the
                ' quotient in the Integer PF rounds it.
                Dim Division As String = Sunrise_Time - Fajr_Time
                PF = Val(Day_Now - Fajr_Time) * 100 / Division
            End If

            If Form1.Label10.ForeColor = Color.Red Then
                Dim Division As String = Zuhr_Time - Sunrise_Time
                PF = Val(Day_Now - Sunrise_Time) * 100 / Division
            End If

            If Form1.Label11.ForeColor = Color.Red Then
                Dim Division As String = Asr_Time - Zuhr_Time
                PF = Val(Day_Now - Zuhr_Time) * 100 / Division
            End If

            If Form1.Label12.ForeColor = Color.Red Then
                Dim Division As String = Maghrib_Time - Asr_Time
                PF = Val(Day_Now - Asr_Time) * 100 / Division
            End If

            If Form1.Label13.ForeColor = Color.Red Then
                Dim Division As String = Isha_Time - Maghrib_Time
                PF = Val(Day_Now - Maghrib_Time) * 100 / Division
            End If

            ' If more than one label were red, the last matching block would win, and with none
            ' red PF stays 0. Clamping then maps times before the interval to 0 and times past its
            ' end to 100.
            If PF >= 100 Then
                PF = 100
            End If

            If PF <= 0 Then
                PF = 0
            End If

            ' Any parse or conversion failure above jumps to the empty Catch, so the bar keeps its
            ' previous value.
            Form1.ProgressBar1.Value = PF
        Catch ex As Exception

        End Try
    End Sub
End Module
