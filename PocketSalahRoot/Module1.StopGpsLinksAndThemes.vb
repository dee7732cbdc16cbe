Imports System.IO

Partial Module Module1

    ''' <summary>
    ''' Shuts down the GPS serial link and returns Form3's GPS screen to its idle look: the toggle
    ''' button reads "Start GPS", the readouts show placeholder stars, both timers stop and the
    ''' indicator picture is hidden. Any exception is caught and ignored, so a failure at one step
    ''' silently skips every reset after it.
    ''' </summary>
    Sub Stop_GPS()

        Try

            ' Only an open port is flushed and closed. A closed port goes straight to the visual
            ' resets, so a second call just repeats them.
            If Form3.SerialPort1.IsOpen Then
                ' Unread input and unsent output are thrown away first, so no pending data is left
                ' queued when the port closes.
                Form3.SerialPort1.DiscardInBuffer()
                Form3.SerialPort1.DiscardOutBuffer()
                ' The message box is modal, so the port stays open until the user presses OK, and
                ' new data can arrive in its just-emptied buffer during that time.
                MessageBox.Show("GPS now will close", "Note", MessageBoxButtons.OK, MessageBoxIcon.Information)

                ' The underlying stream is closed before the port object itself.
                Form3.SerialPort1.BaseStream.Close()
                Form3.SerialPort1.Close()

                Form3.Button1.Text = "Start GPS"
                Form3.Button1.ForeColor = Color.Black

            Else

                ' Same reset as the open branch, so the button caption is correct whichever state
                ' the port was in.
                Form3.Button1.Text = "Start GPS"
                Form3.Button1.ForeColor = Color.Black

            End If

            ' Every readout label and Button3 goes back to black, and the value labels get the
            ' "******" placeholder below, so readings from the last session do not stay on screen.
            Form3.Label7.ForeColor = Color.Black
            Form3.Label8.ForeColor = Color.Black
            Form3.Label9.ForeColor = Color.Black
            Form3.Label11.ForeColor = Color.Black
            Form3.Label13.ForeColor = Color.Black
            Form3.Label15.ForeColor = Color.Black
            Form3.Label5.ForeColor = Color.Black
            Form3.Label6.ForeColor = Color.Black
            Form3.Label10.ForeColor = Color.Black
            Form3.Label12.ForeColor = Color.Black
            Form3.Label14.ForeColor = Color.Black
            Form3.Label16.ForeColor = Color.Black
            Form3.Label3.ForeColor = Color.Black
            Form3.Button3.ForeColor = Color.Black
            Form3.Label3.Text = "******"
            Form3.Label7.Text = "******"
            Form3.Label8.Text = "******"
            Form3.Label9.Text = "******"
            Form3.Label11.Text = "******"
            Form3.Label13.Text = "******"
            Form3.Label15.Text = "******"
            Form3.TextBox1.Text = ""

            ' Both Form3 timers are disabled here, so they do not keep firing after the port is
            ' gone.
            Form3.Timer1.Enabled = False
            Form3.Timer2.Enabled = False

            Form3.PictureBox2.Visible = False

            ' Form1's Label46 is hidden too, so the main form's indicator follows the GPS state.
            ' Label26 on Form3 gets a dash placeholder instead of stars.
            Form1.Label46.Visible = False
            Form3.Label25.ForeColor = Color.Black
            Form3.Label26.ForeColor = Color.Black
            Form3.Label26.Text = "------"
            Form3.Label25.Text = "******"

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Opens the program's website in an external browser. The first executable path is preferred,
    ''' and if that file is missing the second is tried. If both are missing the user is told and
    ''' nothing starts. Errors from starting the process are caught and ignored.
    ''' </summary>
    Sub Pocket_Salah_Website()

        Try

            Dim OP As String = "\Windows\OperaL.exe"
            Dim IE As String = "\Windows\iexplore.exe"

            If Not System.IO.File.Exists(OP) Then

                If Not System.IO.File.Exists(IE) Then

                    MessageBox.Show("There are no internet browsers available!", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return

                Else

                    ' Fallback launch. The Return after it keeps the first-path launch below from
                    ' also running.
                    Dim Thread1 As New System.Diagnostics.Process()
                    Thread1.StartInfo.FileName = "\Windows\iexplore.exe" ' file path and its name
                    Thread1.StartInfo.Arguments = "http://software-site.example/" ' arguments if you want to pass something into your program, otherwise leave blank
                    Thread1.Start()

                    Return

                End If

            End If

            ' Reached only when the first browser path exists; the address is passed as the
            ' command-line argument.
            Dim Thread As New System.Diagnostics.Process()
            Thread.StartInfo.FileName = "\Windows\OperaL.exe" ' file path and its name
            Thread.StartInfo.Arguments = "http://software-site.example/" ' arguments if you want to pass something into your program, otherwise leave blank
            Thread.Start()


        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same browser selection and fallback as Pocket_Salah_Website, but with a video address as the
    ''' argument. Launch errors are swallowed the same way.
    ''' </summary>
    Sub How_To_Pray()

        Try

            Dim OP As String = "\Windows\OperaL.exe"
            Dim IE As String = "\Windows\iexplore.exe"

            If Not System.IO.File.Exists(OP) Then

                If Not System.IO.File.Exists(IE) Then

                    MessageBox.Show("There are no internet browsers available!", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return

                Else

                    Dim Thread1 As New System.Diagnostics.Process()
                    Thread1.StartInfo.FileName = "\Windows\iexplore.exe" ' file path and its name
                    Thread1.StartInfo.Arguments = "http://www.youtube.com/watch?v=QsGEWn21mL8" ' arguments if you want to pass something into your program, otherwise leave blank
                    Thread1.Start()

                    Return

                End If

            End If

            Dim Thread As New System.Diagnostics.Process()
            Thread.StartInfo.FileName = "\Windows\OperaL.exe" ' file path and its name
            Thread.StartInfo.Arguments = "http://www.youtube.com/watch?v=QsGEWn21mL8" ' arguments if you want to pass something into your program, otherwise leave blank
            Thread.Start()

        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Unlike the two methods above, this loads the page inside Form2's WebBrowser control instead
    ''' of an external browser. It does not show Form2 itself.
    ''' </summary>
    Sub Quran_Explorer()
        Try

            Dim url As String = "http://www.quranexplorer.com/quran/"
            ' The Uri constructor throws on a malformed address. That error, or any navigation
            ' error, is shown to the user in a message box.
            Dim uri As New Uri(url)
            Form2.WebBrowser1.Navigate(uri)

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error")

        End Try
    End Sub


    ''' <summary>
    ''' Saves the theme choice to the settings file beside the executable instead of recoloring
    ''' controls now, so it takes effect on the next start. The file is expected to hold a version
    ''' line followed by 13 values. Its thirteenth line is replaced by the theme name and the rest
    ''' are copied unchanged. If the settings file is missing, only the closing message is shown.
    ''' </summary>
    Sub Yellow_Theme()
        Try


            Dim Theme_Name As String

            Theme_Name = "Yellow_Theme"

            Dim VALUE_2 As String
            Dim VALUE_3 As String
            Dim VALUE_4 As String
            Dim VALUE_5 As String
            Dim VALUE_6 As String
            Dim VALUE_7 As String
            Dim VALUE_8 As String
            Dim VALUE_9 As String
            Dim VALUE_10 As String
            Dim VALUE_11 As String
            Dim VALUE_12 As String
            Dim VALUE_13 As String
            Dim VALUE_14 As String

            Dim VALUE_1 As String

            Dim file As System.IO.StreamReader

            Dim newFile As StreamWriter

            ' Both files live in the folder of the running assembly, so the settings follow the
            ' program's location and not the current directory.
            Dim idPath As String = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location) + "\Pocket_Salah_Prop.brth"

            If System.IO.File.Exists(idPath) Then

                ' Creating the temp file truncates any leftover copy from an earlier run.
                newFile = System.IO.File.CreateText(System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location) + "\bkb2.bslh")


                file = System.IO.File.OpenText(System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location) + "\Pocket_Salah_Prop.brth")


                VALUE_1 = file.ReadLine()


                ' Only the "V2.9" layout is rewritten. An empty file reads as Nothing here, which
                ' does not match.
                If VALUE_1 = "V2.9" Then
                    VALUE_2 = file.ReadLine()
                    VALUE_3 = file.ReadLine()
                    VALUE_4 = file.ReadLine()
                    VALUE_5 = file.ReadLine()
                    VALUE_6 = file.ReadLine()
                    VALUE_7 = file.ReadLine()
                    VALUE_8 = file.ReadLine()
                    VALUE_9 = file.ReadLine()
                    VALUE_10 = file.ReadLine()
                    VALUE_11 = file.ReadLine()
                    VALUE_12 = file.ReadLine()
                    VALUE_13 = file.ReadLine()
                    VALUE_14 = file.ReadLine()


                    newFile.WriteLine(VALUE_1)

                    newFile.WriteLine(VALUE_2)
                    newFile.WriteLine(VALUE_3)
                    newFile.WriteLine(VALUE_4)
                    newFile.WriteLine(VALUE_5)
                    newFile.WriteLine(VALUE_6)
                    newFile.WriteLine(VALUE_7)
                    newFile.WriteLine(VALUE_8)
                    newFile.WriteLine(VALUE_9)
                    newFile.WriteLine(VALUE_10)
                    newFile.WriteLine(VALUE_11)
                    newFile.WriteLine(VALUE_12)
                    ' The old value read into VALUE_13 is discarded and the new theme name takes
                    ' its place.
                    newFile.WriteLine(Theme_Name)

                    newFile.WriteLine(VALUE_14)

                End If

                file.Close()
                newFile.Close()

                ' The new settings are written to the temporary file first and only then moved
                ' over the original, so the original is never opened for reading and writing at
                ' once. A file of another version gets nothing in the temp file and is kept.
                If VALUE_1 = "V2.9" Then
                    System.IO.File.Delete(System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location) + "\Pocket_Salah_Prop.brth")

                    System.IO.File.Copy(System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location) + "\bkb2.bslh", System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location) + "\Pocket_Salah_Prop.brth")
                End If

                ' The temp file is removed in both cases, so after a run only the settings file
                ' remains.
                System.IO.File.Delete(System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location) + "\bkb2.bslh")

            End If

            ' Shown even when no settings file exists or its version did not match, in which case
            ' nothing was saved.
            MessageBox.Show("Default theme color will show after you restart Pocket Salah", "Note", MessageBoxButtons.OK, MessageBoxIcon.Information)


        Catch ex As Exception
            ' Errors here, such as a locked or read-only settings file, are reported to the user
            ' rather than swallowed.
            MessageBox.Show(ex.Message.ToString, "Error")
        End Try

    End Sub

    ''' <summary>
    ''' Recolors Form1 and Form4 controls immediately instead of saving a choice to the settings
    ''' file, so the gray look applies only to the current form instances. Any exception stops the
    ''' recoloring partway and is ignored.
    ''' </summary>
    Sub Gray_Theme()
        Try
            ' TabPage1 and the controls on it share Gainsboro, so its labels and panel blend into
            ' the page background.
            Form1.TabPage1.BackColor = Color.Gainsboro
            Form1.Label23.BackColor = Color.Gainsboro
            Form1.Label25.BackColor = Color.Gainsboro
            Form1.Label22.BackColor = Color.Gainsboro
            Form1.Label26.BackColor = Color.Gainsboro
            Form1.Label1.BackColor = Color.Gainsboro
            Form1.Panel5.BackColor = Color.Gainsboro
            Form1.Button8.BackColor = Color.Gainsboro

            ' TabPage7, TabPage3 and TabPage8 use the darker Silver, with their labels matched to
            ' it. Most buttons, radio buttons, panels and the list box use the lighter Gainsboro.
            ' On TabPage7, the button and both combo boxes are Silver as well.
            Form1.TabPage7.BackColor = Color.Silver
            Form1.Button4.BackColor = Color.Silver
            Form1.ComboBox4.BackColor = Color.Silver
            Form1.ComboBox5.BackColor = Color.Silver
            Form1.Label41.BackColor = Color.Silver
            Form1.Label39.BackColor = Color.Silver
            Form1.Label38.BackColor = Color.Silver
            Form1.Label36.BackColor = Color.Silver
            Form1.ListBox1.BackColor = Color.Gainsboro

            Form1.TabPage3.BackColor = Color.Silver
            Form1.Label20.BackColor = Color.Silver
            Form1.Label44.BackColor = Color.Silver
            Form1.Button6.BackColor = Color.Gainsboro
            Form1.RadioButton1.BackColor = Color.Gainsboro
            Form1.RadioButton2.BackColor = Color.Gainsboro
            Form1.RadioButton3.BackColor = Color.Gainsboro
            Form1.RadioButton4.BackColor = Color.Gainsboro
            Form1.RadioButton5.BackColor = Color.Gainsboro
            Form1.RadioButton6.BackColor = Color.Gainsboro
            Form1.Panel2.BackColor = Color.Gainsboro
            Form1.Panel3.BackColor = Color.Gainsboro
            Form1.Panel4.BackColor = Color.Gainsboro
            Form1.Label19.BackColor = Color.Gainsboro
            Form1.Label21.BackColor = Color.Gainsboro
            Form1.Label29.BackColor = Color.Gainsboro
            Form1.RadioButton6.BackColor = Color.Gainsboro
            Form1.Panel1.BackColor = Color.Gainsboro
            Form1.Label14.BackColor = Color.Gainsboro
            Form1.Label15.BackColor = Color.Gainsboro
            Form1.Label16.BackColor = Color.Gainsboro
            Form1.Label30.BackColor = Color.Gainsboro
            Form1.Label31.BackColor = Color.Gainsboro
            Form1.Label32.BackColor = Color.Gainsboro
            Form1.Label18.BackColor = Color.Gainsboro
            Form1.Label17.BackColor = Color.Gainsboro
            Form1.Button2.BackColor = Color.Gainsboro

            Form1.TabPage8.BackColor = Color.Silver
            Form1.Label40.BackColor = Color.Silver
            Form1.Label42.BackColor = Color.Silver
            Form1.Label43.BackColor = Color.Silver
            Form1.Label51.BackColor = Color.Silver
            Form1.Button5.BackColor = Color.Gainsboro

            ' Form4
            Form4.BackColor = Color.Gainsboro
            ' Form4 is the reverse: a Gainsboro background with all twelve buttons in Silver.
            Form4.Button1.BackColor = Color.Silver
            Form4.Button2.BackColor = Color.Silver
            Form4.Button3.BackColor = Color.Silver
            Form4.Button4.BackColor = Color.Silver
            Form4.Button5.BackColor = Color.Silver
            Form4.Button6.BackColor = Color.Silver
            Form4.Button7.BackColor = Color.Silver
            Form4.Button8.BackColor = Color.Silver
            Form4.Button9.BackColor = Color.Silver
            Form4.Button10.BackColor = Color.Silver
            Form4.Button11.BackColor = Color.Silver
            Form4.Button12.BackColor = Color.Silver

        Catch ex As Exception

        End Try
    End Sub

End Module
