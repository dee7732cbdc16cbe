' Turns the six prayer-time labels on Form1 from 24-hour "H:MM" text into 12-hour text with AM or
' PM. It also works out the Qibla bearing from the latitude and longitude typed into TextBox1 and
' TextBox2, and places a pointer and a map marker from those same inputs. Each routine reads Form1
' controls directly and writes its results back into them, so the module keeps no state of its
' own. Both placement routines use the form height to choose between the pixel coordinates as
' computed and doubled ones. Every routine swallows exceptions in an empty Catch, so bad input
' leaves controls partly or wholly unchanged.
Option Strict Off
Option Explicit On

Imports Microsoft.Win32
Imports System.Runtime.InteropServices
Partial Module Module1

    ''' <summary>
    ''' Each label must hold 24-hour text with a colon and no suffix. Because Option Strict is Off,
    ''' the hour string is compared as a number against 12, 10 and 22. A label with no colon makes
    ''' Substring throw, and the Catch ends the routine: labels already handled stay converted and
    ''' the rest stay untouched.
    ''' </summary>
    Sub Time_Correction_AM_PM()
        Dim AM_PM As String
        Dim AM_Hours, AM_Minutes As String
        Dim Index As Integer

        Try

            '************************************' FAJER TIME****************************************

            AM_PM = Form1.Label8.Text

            ' Only the first colon splits the text, so the minutes keep everything after it.
            Index = AM_PM.IndexOf(":")

            AM_Hours = AM_PM.Substring(0, Index)

            AM_Minutes = AM_PM.Substring(Index + 1)


            ' Trace: "8:15" has hour 8, which is below 10, so the label becomes "08:15 AM".
            If AM_Hours < 12 Then

                If AM_Hours < 10 Then '(08AM) AND(09AM)

                    Form1.Label8.Text = "0" + AM_Hours + ":" + AM_Minutes + " AM"

                    '*********************IN CASE OF 12:07AM input file label=00:07AM

                Else
                    Form1.Label8.Text = AM_Hours + ":" + AM_Minutes + " AM"

                End If

            ElseIf AM_Hours = 12 Then

                ' Hour 12 keeps its digits and only gains the PM suffix, for example "12:40 PM".
                Form1.Label8.Text = AM_Hours + ":" + AM_Minutes + " PM"

            ElseIf AM_Hours > 12 Then 'CONVERTING 24 HOURS TO 12

                ' Hours 13 to 21 leave a single digit after subtracting 12, so they get a leading
                ' zero: "13:05" becomes "01:05 PM". Hours 22 and 23 give 10 or 11, so "22:30"
                ' becomes "10:30 PM".
                If AM_Hours < 22 Then

                    Form1.Label8.Text = "0" + CStr(AM_Hours - 12) + ":" + AM_Minutes + " PM"

                Else

                    Form1.Label8.Text = CStr(AM_Hours - 12) + ":" + AM_Minutes + " PM"

                End If

            End If


            '**************************************' SUNRISE TIME ****************************************


            AM_PM = Form1.Label9.Text

            Index = AM_PM.IndexOf(":")

            AM_Hours = AM_PM.Substring(0, Index)

            AM_Minutes = AM_PM.Substring(Index + 1)


            If AM_Hours < 12 Then

                If AM_Hours < 10 Then

                    Form1.Label9.Text = "0" + AM_Hours + ":" + AM_Minutes + " AM"


                Else

                    Form1.Label9.Text = AM_Hours + ":" + AM_Minutes + " AM"


                End If

            ElseIf AM_Hours = 12 Then


                Form1.Label9.Text = AM_Hours + ":" + AM_Minutes + " PM"

            ElseIf AM_Hours > 12 Then 'CONVERTING 24 HOURS TO 12

                If AM_Hours < 22 Then

                    Form1.Label9.Text = "0" + CStr(AM_Hours - 12) + ":" + AM_Minutes + " PM"

                Else
                    Form1.Label9.Text = CStr(AM_Hours - 12) + ":" + AM_Minutes + " PM"

                End If


            End If

            '**************************************' DHUHRE TIME ****************************************

            AM_PM = Form1.Label10.Text

            Index = AM_PM.IndexOf(":")

            AM_Hours = AM_PM.Substring(0, Index)

            AM_Minutes = AM_PM.Substring(Index + 1)


            If AM_Hours < 12 Then

                If AM_Hours < 10 Then

                    Form1.Label10.Text = "0" + AM_Hours + ":" + AM_Minutes + " AM"

                Else
                    Form1.Label10.Text = AM_Hours + ":" + AM_Minutes + " AM"

                End If


            ElseIf AM_Hours = 12 Then


                Form1.Label10.Text = AM_Hours + ":" + AM_Minutes + " PM"

            ElseIf AM_Hours > 12 Then 'CONVERTING 24 HOURS TO 12


                If AM_Hours < 22 Then

                    Form1.Label10.Text = "0" + CStr(AM_Hours - 12) + ":" + AM_Minutes + " PM"

                Else

                    Form1.Label10.Text = CStr(AM_Hours - 12) + ":" + AM_Minutes + " PM"

                End If


            End If


            '**************************************' SUNSET TIME ****************************************

            AM_PM = Form1.Label11.Text

            Index = AM_PM.IndexOf(":")

            AM_Hours = AM_PM.Substring(0, Index)

            AM_Minutes = AM_PM.Substring(Index + 1)


            If AM_Hours < 12 Then

                If AM_Hours < 10 Then

                    Form1.Label11.Text = "0" + AM_Hours + ":" + AM_Minutes + " AM"

                Else
                    Form1.Label11.Text = AM_Hours + ":" + AM_Minutes + " AM"

                End If

            ElseIf AM_Hours = 12 Then


                Form1.Label11.Text = AM_Hours + ":" + AM_Minutes + " PM"

            ElseIf AM_Hours > 12 Then 'CONVERTING 24 HOURS TO 12

                If AM_Hours < 22 Then

                    Form1.Label11.Text = "0" + CStr(AM_Hours - 12) + ":" + AM_Minutes + " PM"

                Else
                    Form1.Label11.Text = CStr(AM_Hours - 12) + ":" + AM_Minutes + " PM"

                End If

            End If


            '**************************************' MAGRIB TIME ****************************************

            AM_PM = Form1.Label12.Text

            Index = AM_PM.IndexOf(":")

            AM_Hours = AM_PM.Substring(0, Index)

            AM_Minutes = AM_PM.Substring(Index + 1)


            If AM_Hours < 12 Then

                If AM_Hours < 10 Then

                    Form1.Label12.Text = "0" + AM_Hours + ":" + AM_Minutes + " AM"
                Else
                    Form1.Label12.Text = AM_Hours + ":" + AM_Minutes + " AM"

                End If

            ElseIf AM_Hours = 12 Then

                Form1.Label12.Text = AM_Hours + ":" + AM_Minutes + " PM"

            ElseIf AM_Hours > 12 Then 'CONVERTING 24 HOURS TO 12

                If AM_Hours < 22 Then

                    Form1.Label12.Text = "0" + CStr(AM_Hours - 12) + ":" + AM_Minutes + " PM"
                Else
                    Form1.Label12.Text = CStr(AM_Hours - 12) + ":" + AM_Minutes + " PM"

                End If


            End If

            '**************************************' ICHA TIME ****************************************

            AM_PM = Form1.Label13.Text

            Index = AM_PM.IndexOf(":")

            AM_Hours = AM_PM.Substring(0, Index)

            AM_Minutes = AM_PM.Substring(Index + 1)


            If AM_Hours < 12 Then

                If AM_Hours < 10 Then

                    Form1.Label13.Text = "0" + AM_Hours + ":" + AM_Minutes + " AM"

                Else
                    Form1.Label13.Text = AM_Hours + ":" + AM_Minutes + " AM"

                End If

            ElseIf AM_Hours = 12 Then


                Form1.Label13.Text = AM_Hours + ":" + AM_Minutes + " PM"


            ElseIf AM_Hours > 12 Then 'CONVERTING 24 HOURS TO 12

                If AM_Hours < 22 Then

                    Form1.Label13.Text = "0" + CStr(AM_Hours - 12) + ":" + AM_Minutes + " PM"
                Else

                    Form1.Label13.Text = CStr(AM_Hours - 12) + ":" + AM_Minutes + " PM"

                End If


            End If

            Exit Sub


        Catch ex As Exception

        End Try


    End Sub
    ''' <summary>
    ''' Angles use 22/7 in place of pi. Both longitudes are negated, Makkah's constant and
    ''' Val(TextBox2) * -1, so the two share one sign convention and their difference keeps it.
    ''' </summary>
    Sub Calculate_Qibla_Direction()

        ' These are declared as String. With Option Strict Off, each numeric result is stored as
        ' text and converted back to a number wherever it is used.
        Dim D_Lattitude, D_Longitude, M_Lattitude, M_Longitude, N As String
        Dim X, Y, Z, N_degree, x_axies, y_axis As String

        Try

            M_Lattitude = 21.422501 ' Makkah Latitude 
            M_Longitude = -39.82619 ' Makkah Longitude


            ' Unlike TextBox2, this is read without Val, so non-numeric text throws where it is
            ' used as a number, and the Catch then leaves the label and pointer unchanged.
            D_Lattitude = Form1.TextBox1.Text

            D_Longitude = Val(Form1.TextBox2.Text) * -1

            ' This factor turns degrees into radians; the factor that turns N back into degrees
            ' below is its reciprocal, so the two must be changed together.
            M_Lattitude = M_Lattitude * (22 / 7 / 180)

            D_Lattitude = D_Lattitude * (22 / 7 / 180)

            M_Longitude = M_Longitude * (22 / 7 / 180)

            D_Longitude = D_Longitude * (22 / 7 / 180)


            ' Sine of the longitude gap over cos(place latitude)·tan(Makkah latitude) − sin(place
            ' latitude)·cos(gap) gives the tangent of the bearing. Atan only returns −90 to 90
            ' degrees, so the branches below choose the quadrant.
            N = Math.Sin(D_Longitude - M_Longitude) / (Math.Cos(D_Lattitude) * Math.Tan(M_Lattitude) - Math.Sin(D_Lattitude) * Math.Cos(D_Longitude - M_Longitude))

            N = Math.Atan(N)

            N = N * (180 / (22 / 7))

            ' Rounds to two decimals, so 118.456 becomes 118.46.
            N = Math.Round(N * 100) / 100


            ' With negated longitudes, a larger value means the place lies west of Makkah. There a
            ' negative result is shifted by 180 and a positive one is kept. Otherwise the shift is
            ' 360 or 180, depending on whether the place is at or south of Makkah's latitude.
            If Val(D_Longitude) > Val(M_Longitude) Then

                If Val(N) < 0 Then

                    N = 180 + N

                Else

                    N = N

                End If


            Else

                If D_Lattitude <= M_Lattitude Then

                    N = 360 + N

                Else

                    N = 180 + N

                End If


            End If


            ' A bearing of exactly 360 is shown as 0.
            If N = 360 Then

                N = 0


            End If

            ' The label shows the rounded bearing. Label50 keeps the bare number.
            Form1.Label24.Text = "The Qiblah is " + N + "° E from true N"

            Form1.Label50.Text = N


            ' Turns the compass bearing, measured clockwise from north, into a standard angle
            ' measured counterclockwise from east, still in radians via 22/7.
            N_degree = (90 - N) * (22 / 7 / 180) ' STANDARD ANGLE 

            X = 100

            Y = Math.Sin(N_degree) * X
            Z = Math.Cos(N_degree) * X

            ' The pointer sits on a circle of radius 100 around (103, 90). Screen y grows
            ' downward, so Y is subtracted. Trace: bearing 90 gives angle 0, so Z = 100 and Y = 0,
            ' and the pointer goes to (203, 90).
            x_axies = 121 + Z - 18

            y_axis = 110 - Y - 20

            ' At heights 348 and 268 the coordinates are used as computed. Any other form height
            ' doubles both, and Locate_Place_On_Map applies the same test.
            If Form1.Size.Height = 348 Or Form1.Size.Height = 268 Then

                Form1.PictureBox8.Location = New Point(x_axies, y_axis)

            Else


                Form1.PictureBox8.Location = New Point(x_axies * 2, y_axis * 2)

            End If


        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Val turns non-numeric or empty text into 0, so blank boxes put the marker at latitude 0,
    ''' longitude 0. Latitude is remapped to run from 0 at 90° N to 180 at 90° S, and longitude from
    ''' 0 at 180° W to 360 at 180° E.
    ''' </summary>
    Sub Locate_Place_On_Map()

        Dim D_Lattitude, D_Longitude As String
        Dim X_axis, Y_axis As String

        Try

            D_Lattitude = Val(Form1.TextBox1.Text)

            D_Longitude = Val(Form1.TextBox2.Text)

            If D_Lattitude > 0 Then

                D_Lattitude = 90 - D_Lattitude

            Else

                D_Lattitude = 90 - D_Lattitude

            End If

            If D_Longitude > 0 Then

                D_Longitude = 180 + D_Longitude

            Else

                D_Longitude = 180 + D_Longitude

            End If

            'x_axis map
            X_axis = (7 + (D_Longitude * 0.6305555555555555) - 8.5) - 7

            ' 0.6305555… spreads 360 degrees over 227 pixels and 0.6888… spreads 180 degrees over
            ' 124 pixels. The X expression reduces to longitude × 0.6305555… − 8.5, and Y to 57 +
            ' latitude × 0.6888…. Trace for latitude 0, longitude 0: 180 × 0.6305555… − 8.5 = 105
            ' and 57 + 90 × 0.6888… = 119, so the marker goes to (105, 119).
            Y_axis = (60 + 6 + (D_Lattitude * 0.6888888888888889)) - 9


            If Form1.Size.Height = 348 Or Form1.Size.Height = 268 Then

                Form1.Label34.Location = New Point(X_axis, Y_axis)

            Else


                Form1.Label34.Location = New Point(X_axis * 2, Y_axis * 2)

            End If


        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Each call flips visibility, so two calls in a row restore the starting state. Label34 is the
    ''' marker placed by Locate_Place_On_Map and PictureBox8 is the pointer placed by
    ''' Calculate_Qibla_Direction.
    ''' </summary>
    Sub Location_Indecator()

        Try

            ' Label34 only flips while PictureBox9 is visible. PictureBox8, 12 and 14 flip on
            ' every call, so Label34 can fall out of step with them.
            If Form1.PictureBox9.Visible = True Then

                If Form1.Label34.Visible = True Then

                    Form1.Label34.Visible = False

                Else

                    Form1.Label34.Visible = True

                End If


            End If

            If Form1.PictureBox8.Visible = True Then

                Form1.PictureBox8.Visible = False

            Else

                Form1.PictureBox8.Visible = True

            End If


            If Form1.PictureBox12.Visible = True Then

                Form1.PictureBox12.Visible = False

            Else

                Form1.PictureBox12.Visible = True

            End If


            If Form1.PictureBox14.Visible = True Then

                Form1.PictureBox14.Visible = False

            Else

                Form1.PictureBox14.Visible = True

            End If

        Catch ex As Exception

        End Try

    End Sub

End Module
