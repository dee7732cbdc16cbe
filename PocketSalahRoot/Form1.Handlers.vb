' Event handlers for the main form cover timer ticks, calculation settings, saving and deleting
' locations, the annual exports, colour themes and the Qibla compass needle. Every handler wraps
' its work in Try/Catch, and most catches are empty, so a failing step ends that handler quietly;
' only the export, settings-save and new-location handlers report errors. Changes to calculation
' inputs (the radio buttons and the two date pickers) all lead into Prayer_Time_Calculation.
' Actions that change or add a location are refused while Label46 is visible, which the messages
' treat as GPS being on. Other forms are reached through their default instances, and switching
' screens shows the other form before hiding this one.
Imports System.IO
Imports System.Drawing.Drawing2D
Imports System.Math
Partial Public Class Form1
    Inherits System.Windows.Forms.Form
#Region "Timers"
    'Timer to calculate the current time and date
    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        ' Label22 holds the caption of the coming prayer and Label23 its remaining time. A
        ' reminder box appears on each tick where the time text matches exactly, and both the
        ' colon and the space form of the text are accepted. Resetting the picker to today on each
        ' tick keeps the shown date current after midnight.
        Try
            Dim PrayerName As String = Label22.Text
            ' "to Maghrib" gets a 30-minute warning, and every other caption gets one at 15
            ' minutes. For example, Label22 "to Asr" with Label23 "0 15" shows "15 minutes to Asr
            ' prayer".
            Select Case PrayerName
                Case "to Maghrib"
                    If Label23.Text = "0:30" Or Label23.Text = "0 30" Then
                        MessageBox.Show("30 minutes " + PrayerName + " prayer", "Note", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                    End If
                Case Else
                    If Label23.Text = "0:15" Or Label23.Text = "0 15" Then
                        MessageBox.Show("15 minutes " + PrayerName + " prayer", "Note", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                    End If
            End Select

            'Setting the Date
            DateTimePicker1.Value = Today.Date
            ' Updating the Progress Bars values
            Progress_Par()
        Catch ex As Exception

        End Try
    End Sub
    ' Updates the location and compass reader
    Private Sub Timer3_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer3.Tick
        Try
            ' Exceptions from the refresh are discarded, so the timer keeps running and simply
            ' tries again on its next tick.
            Location_Indecator()
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "When changing settings"
    ''' <summary>
    ''' CheckedChanged fires both for the button that becomes checked and for the one that becomes
    ''' unchecked. One click inside a group can therefore run the calculation twice, and each run
    ''' reads the current radio states.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged
        Try
            'This procedure updates radiobuttons to calculations times.While it get the radio buttons values.
            Prayer_Time_Calculation()
        Catch ex As Exception
        End Try
    End Sub
    Private Sub RadioButton2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton2.CheckedChanged
        Try
            Prayer_Time_Calculation()
        Catch ex As Exception
        End Try
    End Sub
    Private Sub RadioButton3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton3.CheckedChanged
        Try
            Prayer_Time_Calculation()
        Catch ex As Exception
        End Try

    End Sub
    Private Sub RadioButton4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton4.CheckedChanged
        Try
            Prayer_Time_Calculation()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Only this option also refreshes the progress bars, and it does so after the times have been
    ''' recalculated so the bars use the new values.
    ''' </summary>
    Private Sub RadioButton5_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton5.CheckedChanged
        Try
            Prayer_Time_Calculation()
            Progress_Par()
        Catch ex As Exception
        End Try
    End Sub
    Private Sub RadioButton6_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton6.CheckedChanged
        Try
            Prayer_Time_Calculation()
        Catch ex As Exception
        End Try
    End Sub
#End Region
#Region "Set manually location"
    'To locate a place
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Try
            MessageBox.Show("Latitude value should be +ve for N, and –ve for S    Longitude value should be +ve for E, and –ve for W", "Note", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Dim result As DialogResult = MessageBox.Show("Are you sure?", "Question", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
            If result = Windows.Forms.DialogResult.Yes Then
                Delete_Location()
            End If
        Catch ex As Exception
        End Try
    End Sub
#End Region


#Region "Annual file creation"
    'The this button event let the user to save different fajr times, it save a file with all prayer times from the 1st of Jan till the end of Dec
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Try
            ' ListBox1 receives the rows of the run, so clearing it first makes each run start
            ' from an empty list instead of adding to the previous one.
            Cursor.Current = Cursors.WaitCursor
            'Showing a bussy cursor 
            ListBox1.Items.Clear()
            'Emptying the output file
            Add_Monthly_Information()
            Cursor.Current = Cursors.Default
            'Finishing the execution, then setting the mouse cursor to the default shape
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "Creating Annual file to be used with other application"
    'This function will create a file for the annual prayer times to be used with, by Android application
    'This function allows you to export full year of prayer times for specific location, it will be written in a file called Pocket_Salah_Annual.txt
    'The file will be written in the same directory of Pocket_Salah executable file.
    Private Sub Button5_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Try
            ' Holds "Yes" or "No" depending on whether RadioButton3 was checked before the export,
            ' so that choice can be put back once the export is done.
            Dim Location_Flag As String
            ' The folder comes from the assembly's Location and is shown to the user before the
            ' export starts.
            Dim targetdir As String = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location)
            MessageBox.Show("Pocket_Salah_Annual.txt file going to be created for (" & Button8.Text & ") location, the file will be located at (" & targetdir & ")", "Note", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Cursor.Current = Cursors.WaitCursor
            'Showing a bussy cursor 
            If RadioButton3.Checked Then
                'Remember the daylight saving choice, the export changes it day by day
                Location_Flag = "Yes"
            Else
                Location_Flag = "No"
            End If
            Creat_update_annual_file()
            ' Setting Checked raises CheckedChanged, and those handlers rerun
            ' Prayer_Time_Calculation. The screen therefore shows times for the restored choice
            ' rather than for the last day the export handled.
            If Location_Flag = "Yes" Then
                RadioButton3.Checked = True
                RadioButton4.Checked = False
            Else
                RadioButton3.Checked = False
                RadioButton4.Checked = True
            End If
            'Finishing the execution, then setting the mouse cursor to the default shape
            Cursor.Current = Cursors.Default
            MessageBox.Show("Pocket_Salah_Annual.txt file has been created", "Note", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        Catch ex As Exception
            Cursor.Current = Cursors.Default
            ' The cursor is reset before the message so the user is not left with the busy cursor,
            ' and the exception text is shown as it is.
            MessageBox.Show(ex.Message.ToString, "Error")
        End Try

    End Sub
#End Region

    Private Sub DateTimePicker2_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateTimePicker2.ValueChanged
        Try
            ' Both date pickers feed the calculation, so any change to either one recalculates the
            ' displayed times.
            Prayer_Time_Calculation()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub DateTimePicker3_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateTimePicker3.ValueChanged
        Try
            Prayer_Time_Calculation()
        Catch ex As Exception
        End Try
    End Sub
#Region "Save settings"
    'This Sub is used to save applications settings

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click

        Try
            ' The confirmation appears only if Save_Properties returns without throwing; otherwise
            ' the exception text is shown instead.
            Save_Properties()
            MessageBox.Show("Saved", "Note", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error")
        End Try
    End Sub
#End Region
    'This function will close the application
    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        Try
            'POCKET SALAH cloase the GPS port if it is open also before the exit
            '**************************************************************************************
            'This part here close the port and the data stream from the port, just to terminate any 
            ' process that may be on the way, to prevent any type of memory leak.
            '**************************************************************************************
            If Form3.SerialPort1.IsOpen() = True Then
                ' Buffered input and output are dropped before closing, so no pending GPS data is
                ' handled during shutdown. The underlying stream is closed before the port object
                ' itself.
                Form3.SerialPort1.DiscardInBuffer()
                Form3.SerialPort1.DiscardOutBuffer()
                MessageBox.Show("GPS Port is still open, Pocket Salah is going to close it now", "Note", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                Form3.SerialPort1.BaseStream.Close()
                Form3.SerialPort1.Close()
            End If
            ' Exit runs whether or not the port was open. If any of the port calls above throws,
            ' the catch is reached first and Exit is skipped.
            Application.Exit()
            'Closing the Application
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            'show Google Map screen
            Form2.Show()
            Me.Hide()
            GoogleMap()
        Catch ex As Exception
        End Try
    End Sub


    Private Sub MenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem4.Click
        'show Copy right message
        Try

            MessageBox.Show("All rights reserved for Eng. Jordan Example. You can use and distribute this software for free, but you have no right to sell the software, or any of its parts in anyway", "Copyright", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        Catch ex As Exception
        End Try
    End Sub
    Private Sub Button9_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Try
            Form2.Show()
            Me.Hide()
            How_To_Pray()

        Catch ex As Exception
        End Try
    End Sub

    Private Sub Button10_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Form2.Show()
            Me.Hide()
            Pocket_Salah_Website()


        Catch ex As Exception

        End Try
    End Sub
    Private Sub Button12_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        Try
            Yellow_Theme()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Button15_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button15.Click
        Try
            Khaki_Theme()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Button13_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click
        Try
            Gray_Theme()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Button16_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button16.Click
        Try
            Blue_Theme()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' WithEvents lets the Handles clauses in this class attach to these controls. Timer2,
    ''' RadioButton3/4, TextBox1/2/4, Label14, Panel1, ComboBox3 and ListBox1 are all used by the
    ''' handlers here.
    ''' </summary>
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton4 As System.Windows.Forms.RadioButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents ComboBox3 As System.Windows.Forms.ComboBox
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        Try
            ' The location picker Form4 opens only when Label46 is hidden. While it is visible the
            ' user is asked to turn GPS off, and nothing changes.
            If Label46.Visible = False Then
                Form4.Show()
                Me.Hide()

            Else
                MessageBox.Show("Please turn GPS off to be able to change location", "Note", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub PictureBox14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox14.Click
        Try
            ComboBox3.SelectedIndex = 2
        Catch ex As Exception
        End Try
    End Sub

    Private Sub PictureBox12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox12.Click
        Try


            ' The text is set and then item 1 is selected, after which both of Form3's timers are
            ' started. PictureBox13 sets the same selection without starting them.
            ComboBox3.Text = "Champaign, IL, USA"
            ComboBox3.SelectedIndex = 1
            Form3.Timer1.Enabled = True
            Form3.Timer2.Enabled = True

        Catch ex As Exception
        End Try
    End Sub

    Private Sub PictureBox13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox13.Click
        Try


            ComboBox3.Text = "Champaign, IL, USA"
            ComboBox3.SelectedIndex = 1

        Catch ex As Exception
        End Try
    End Sub

    Private Sub PictureBox15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox15.Click
        Try
            If Label46.Visible = False Then
                ' Outside GPS mode this selects entry 0 and swaps the icons, so PictureBox15 is
                ' hidden and PictureBox14 takes its place.
                ComboBox3.SelectedIndex = 0
                PictureBox15.Hide()
                PictureBox14.Show()
            Else
                MessageBox.Show("Please turn GPS off to be able to add new location", "Note", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub PictureBox16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox16.Click
        Try
            ' This uses the same GPS-mode guard as Button8 before opening Form4.
            If Label46.Visible = False Then
                Form4.Show()
                Me.Hide()

            Else
                MessageBox.Show("Please turn GPS off to be able to change location", "Note", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub PictureBox17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox17.Click
        Try
            ' Unlike PictureBox21, this calls its routine directly without showing Form2 or hiding
            ' this form.
            How_To_Pray()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub PictureBox19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox19.Click
        Try
            Pocket_Salah_Website()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub PictureBox20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox20.Click
        Try
            ' Any answer other than Yes leaves the location untouched.
            Dim result As DialogResult = MessageBox.Show("Are you sure?", "Question", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
            If result = Windows.Forms.DialogResult.Yes Then
                Delete_Location()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub PictureBox21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox21.Click
        Try
            ' Form2 is shown before this form is hidden, and the map routine runs only after the
            ' switch.
            Form2.Show()
            Me.Hide()
            GoogleMap()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub PictureBox22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox22.Click
        Try
            ' The name "GPS" is reserved, so a location with that name is rejected before anything
            ' is saved.
            If TextBox4.Text = "GPS" Then
                MessageBox.Show("You can't use GPS as a location name, please chose different name", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
            ' Val reads only the leading number, so text that is not a number becomes 0 and passes
            ' this check. Beyond 48.5 degrees in either direction the user is only warned, and
            ' saving goes on.
            If Val(TextBox1.Text) > 48.5 Or Val(TextBox1.Text) < -48.5 Then
                MessageBox.Show("This is high latitude location, it is strongly recommended to follow the IMAM in you area to get an accurate prayer times.", "Note", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            End If
            Save_New_Location()
            ' When Label14 reads "Lat." the handler only relabels it after saving. The panel,
            ' labels, map, times and Qibla are updated only on the other path.
            If Label14.Text = "Lat." Then
                Label14.Text = "Latitude"
            Else
                Panel1.Visible = False
                PictureBox9.Visible = True
                Label34.Visible = True
                Panel6.Visible = True

                ' Zero and negative values both take the S branch, and Abs drops the sign because
                ' the letter carries it. For example, -33.9 gives "Latitude: 33.9 degrees S".
                If Val(TextBox1.Text) > 0 Then
                    Label27.Text = "Latitude: " & Abs(Val(TextBox1.Text)) & " degrees N"
                Else
                    Label27.Text = "Latitude: " & Abs(Val(TextBox1.Text)) & " degrees S"
                End If

                ' The same rule gives W for a zero or negative longitude. For example, 151.2 gives
                ' "Longitude: 151.2 degrees E", and -0.1 gives "0.1 degrees W".
                If Val(TextBox2.Text) > 0 Then
                    Label33.Text = "Longitude: " & Abs(Val(TextBox2.Text)) & " degrees E"
                Else
                    Label33.Text = "Longitude: " & Abs(Val(TextBox2.Text)) & " degrees W"
                End If

                ' The map, prayer times and Qibla are refreshed in that order from the new
                ' coordinates. Afterwards the new name is shown in both ComboBox3 and Button8.
                Locate_Place_On_Map()

                Prayer_Time_Calculation()
                Calculate_Qibla_Direction()

                ComboBox3.Text = TextBox4.Text
                Button8.Text = TextBox4.Text
            End If
        Catch ex As Exception
            ' Any exception above lands here, including one from Save_New_Location or the
            ' calculations. The saved locations in Pocket_Salah.brth are kept, and only the
            ' temp file bkb1.bslh of an unfinished save is deleted.
            MessageBox.Show("Please make sure that you have entered all needed information correctly, latitude, longitude, altitude, location name, and GMT time difference.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

            File.Delete(System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location) & "\bkb1.bslh")

        End Try
    End Sub


    Private Sub PictureBox23_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox23.Paint
        Try

            ' These values are declared as String and are converted implicitly wherever the
            ' arithmetic and CInt below use them.
            Dim X1 As String
            Dim Y1 As String
            Dim X2 As String
            Dim Y2 As String


            Dim Angle As String
            Dim AngleInRadians As String
            Dim Ray As String

            ' Label50 holds the Qibla bearing in degrees. Val gives 0 for text it cannot read, and
            ' 0 draws the needle straight up.
            Angle = Val(Label50.Text)
            ' At 90 degrees this gives pi/2 radians, X1 35 and Y1 0, so the needle ends at (75, 40)
            ' and points right.
            AngleInRadians = Angle * (PI / 180)
            Ray = 35

            ' Sine gives the horizontal offset and cosine the vertical one, so 0 degrees points up
            ' and angles grow clockwise. Y1 is subtracted below because screen y grows downward.
            ' At 180 degrees, for example, Y1 is -35 and the end point is (40, 75).
            X1 = Sin(AngleInRadians) * Ray
            Y1 = Cos(AngleInRadians) * Ray

            X2 = 40 + X1
            Y2 = 40 - Y1

            Dim canvas As Graphics = e.Graphics

            Dim p As New Pen(Color.Red, 4)

            p.DashStyle = Drawing2D.DashStyle.Solid
            'draw compass for small screen
            If Me.Size.Height = 348 Or Me.Size.Height = 268 Then
                ' Form heights of 348 and 268 use the small layout, with the centre at (40, 40)
                ' and a length of 35. Any other height doubles both the centre and the end point,
                ' giving a needle from (80, 80) that is 70 long at the same angle.
                canvas.DrawLine(p, 40, 40, CInt(X2), CInt(Y2))
            Else
                ' draw compass for large size screen
                canvas.DrawLine(p, 80, 80, CInt(X2 * 2), CInt(Y2 * 2))

            End If
            ' The pen is released once the line has been drawn.
            p.Dispose()

        Catch ex As Exception
        End Try
    End Sub

    Private Sub PictureBox23_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox23.Click
        Try
            ' The message reads the bearing straight from Label50, the same text the needle is
            ' drawn from, so the two always agree.
            MessageBox.Show("The Qibla is " & Label50.Text & "° E from true north", "Qibla", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

        Catch ex As Exception
        End Try
    End Sub


    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try
            White_Theme()
        Catch ex As Exception
        End Try
    End Sub


    Private Sub Button3_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Try
            Dim opera As String
            Dim iexplore As String
            ' The first browser found at its fixed path is started with the site as its argument.
            ' If neither file exists, the user is told no browser is available.
            opera = "\Windows\OperaL.exe"
            iexplore = "\Windows\iexplore.exe"

            If File.Exists(opera) = True Then
                Dim browser As New Process
                browser.StartInfo.FileName = "\Windows\OperaL.exe"
                browser.StartInfo.Arguments = "http://www.pocketsalah.example/"
                browser.Start()

            Else
                If File.Exists(iexplore) = True Then
                    Dim browser As New Process
                    browser.StartInfo.FileName = "\Windows\iexplore.exe"
                    browser.StartInfo.Arguments = "http://www.pocketsalah.example/"
                    browser.Start()
                Else
                    MessageBox.Show("There are no internet browsers available!", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                End If
            End If

        Catch ex As Exception
        End Try
    End Sub

    Private Sub PictureBox19_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox19.MouseDown
        Try
            ' The tab turns black while PictureBox19 is pressed and goes back to white on release,
            ' as feedback for the press.
            TabPage9.BackColor = Color.Black
        Catch ex As Exception

        End Try
    End Sub

    Private Sub PictureBox19_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox19.MouseUp
        Try
            TabPage9.BackColor = Color.White
        Catch ex As Exception

        End Try
    End Sub

    Private Sub PictureBox17_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox17.MouseDown
        Try
            ' PictureBox17 gives the same black-while-pressed feedback on the same tab.
            TabPage9.BackColor = Color.Black
        Catch ex As Exception
        End Try
    End Sub

    Private Sub PictureBox17_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox17.MouseUp
        Try
            ' On release the tab goes back to white, matching the PictureBox19 pair.
            TabPage9.BackColor = Color.White
        Catch ex As Exception
        End Try
    End Sub
End Class
