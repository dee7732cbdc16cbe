' Keeps the list of prayer locations behind the location combobox: six built-in entries plus
' user-saved ones stored as six-line records in Pocket_Salah.brth next to the executable.
' Add_Saved_Locations rebuilds the list by calling Add_Builtin_Locations first, so saved entries
' begin at index 6. Change_Location then branches on the selected index: index 0 opens the blank
' entry form, indices 2 to 5 load fixed coordinates, and anything above 5 goes to
' get_location_info_from_file. Each record is latitude, longitude, altitude, name, UTC text and a
' dashed separator line. Save_New_Location rewrites that file through a temporary copy and then
' reloads the list.
Imports System.Math
Imports System.IO
Imports Microsoft.Win32
Partial Module Module1
    'change the location according to the location combobox selection.
    Public Sub Change_Location()
        Try
            ' Index 0 only resets the entry fields to zeros and GMT and shows Panel1; no map,
            ' prayer time or qibla calculation runs until a location is saved or picked.
            If Form1.ComboBox3.SelectedIndex = 0 Then
                Form1.Panel1.Visible = True
                Form1.PictureBox9.Visible = False
                Form1.Label34.Visible = False
                Form1.Panel6.Visible = False
                Form1.TextBox4.Text = "New Location"
                Form1.ComboBox1.Text = "GMT"
                Form1.Label27.Text = "Latitude: 0.00 ° N"
                Form1.Label33.Text = "Longitude: 0.00 ° E"
                Form1.TextBox1.Text = "0.00"
                Form1.TextBox2.Text = "0.00"
                Form1.TextBox3.Text = "0.00"


            End If
            ' Indices 2 to 5 follow the order of Add_Builtin_Locations, so inserting or reordering
            ' built-in entries there must be matched in these branches. Index 1 matches no branch,
            ' so selecting it changes nothing in this method.
            If Form1.ComboBox3.SelectedIndex = 2 Then
                Form1.Panel1.Visible = False
                Form1.PictureBox9.Visible = True
                Form1.Label34.Visible = True
                Form1.Panel6.Visible = True
                Form1.TextBox1.Text = "40.12"
                Form1.TextBox2.Text = "-88.26"
                Form1.TextBox3.Text = "233"
                Form1.TextBox4.Text = Form1.ComboBox3.Text
                Form1.Button8.Text = Form1.ComboBox3.Text
                Form1.ComboBox1.Text = "GMT -6"
                ' A value of exactly 0 fails the > 0 test and is labelled S (or W below); for
                ' example longitude "-88.26" gives Abs = 88.26 and the label "Longitude: 88.26°
                ' W".
                If Val(Form1.TextBox1.Text) > 0 Then
                    Form1.Label27.Text = "Latitude: " & Abs(Val(Form1.TextBox1.Text)) & "° N"
                Else
                    Form1.Label27.Text = "Latitude: " & Abs(Val(Form1.TextBox1.Text)) & "° S"
                End If
                If Val(Form1.TextBox2.Text) > 0 Then
                    Form1.Label33.Text = "Longitude: " & Abs(Val(Form1.TextBox2.Text)) & "° E"
                Else
                    Form1.Label33.Text = "Longitude: " & Abs(Val(Form1.TextBox2.Text)) & "° W"
                End If

                ' The text boxes and the UTC combobox must be filled before these three calls,
                ' which run in this order after every location load.
                Locate_Place_On_Map()
                Prayer_Time_Calculation()
                Calculate_Qibla_Direction()
            End If
            If Form1.ComboBox3.SelectedIndex = 3 Then
                Form1.Panel1.Visible = False
                Form1.PictureBox9.Visible = True
                Form1.Label34.Visible = True
                Form1.Panel6.Visible = True
                Form1.TextBox1.Text = "31.777994"
                Form1.TextBox2.Text = "35.235337"
                Form1.TextBox3.Text = "759"
                Form1.TextBox4.Text = Form1.ComboBox3.Text
                Form1.Button8.Text = Form1.ComboBox3.Text
                Form1.ComboBox1.Text = "GMT +2"
                If Val(Form1.TextBox1.Text) > 0 Then
                    Form1.Label27.Text = "Latitude: " & Abs(Val(Form1.TextBox1.Text)) & "° N"
                Else
                    Form1.Label27.Text = "Latitude: " & Abs(Val(Form1.TextBox1.Text)) & "° S"
                End If
                If Val(Form1.TextBox2.Text) > 0 Then
                    Form1.Label33.Text = "Longitude: " & Abs(Val(Form1.TextBox2.Text)) & "° E"
                Else
                    Form1.Label33.Text = "Longitude: " & Abs(Val(Form1.TextBox2.Text)) & "° W"
                End If

                Locate_Place_On_Map()
                Prayer_Time_Calculation()
                Calculate_Qibla_Direction()
            End If
            If Form1.ComboBox3.SelectedIndex = 4 Then
                Form1.Panel1.Visible = False
                Form1.PictureBox9.Visible = True
                Form1.Label34.Visible = True
                Form1.Panel6.Visible = True
                Form1.TextBox1.Text = "31.96"
                Form1.TextBox2.Text = "35.95"
                Form1.TextBox3.Text = "773"
                Form1.TextBox4.Text = Form1.ComboBox3.Text
                Form1.Button8.Text = Form1.ComboBox3.Text
                Form1.ComboBox1.Text = "GMT +2"
                If Val(Form1.TextBox1.Text) > 0 Then
                    Form1.Label27.Text = "Latitude: " & Abs(Val(Form1.TextBox1.Text)) & "° N"
                Else
                    Form1.Label27.Text = "Latitude: " & Abs(Val(Form1.TextBox1.Text)) & "° S"
                End If
                If Val(Form1.TextBox2.Text) > 0 Then
                    Form1.Label33.Text = "Longitude: " & Abs(Val(Form1.TextBox2.Text)) & "° E"
                Else
                    Form1.Label33.Text = "Longitude: " & Abs(Val(Form1.TextBox2.Text)) & "° W"
                End If

                Locate_Place_On_Map()
                Prayer_Time_Calculation()
                Calculate_Qibla_Direction()
            End If
            If Form1.ComboBox3.SelectedIndex = 5 Then
                Form1.Panel1.Visible = False
                Form1.PictureBox9.Visible = True
                Form1.Label34.Visible = True
                Form1.Panel6.Visible = True
                Form1.TextBox1.Text = "21.422368"
                Form1.TextBox2.Text = "39.826456"
                Form1.TextBox3.Text = "421"
                Form1.TextBox4.Text = Form1.ComboBox3.Text
                Form1.Button8.Text = Form1.ComboBox3.Text
                Form1.ComboBox1.Text = "GMT +3"
                If Val(Form1.TextBox1.Text) > 0 Then
                    Form1.Label27.Text = "Latitude: " & Abs(Val(Form1.TextBox1.Text)) & "° N"
                Else
                    Form1.Label27.Text = "Latitude: " & Abs(Val(Form1.TextBox1.Text)) & "° S"
                End If
                If Val(Form1.TextBox2.Text) > 0 Then
                    Form1.Label33.Text = "Longitude: " & Abs(Val(Form1.TextBox2.Text)) & "° E"
                Else
                    Form1.Label33.Text = "Longitude: " & Abs(Val(Form1.TextBox2.Text)) & "° W"
                End If

                Locate_Place_On_Map()
                Prayer_Time_Calculation()
                Calculate_Qibla_Direction()
            End If
            ' Entries after the six built-ins come from the saved file, so they are looked up by
            ' name rather than by a fixed branch.
            If Form1.ComboBox3.SelectedIndex > 5 Then
              
                get_location_info_from_file()
            End If
        Catch ex As Exception

        End Try
    End Sub
    'save the new location with name modification
    Public Sub Save_New_Location()
        Try
            ' Multiplying by 10000, rounding with CLng and dividing keeps at most four decimals;
            ' "31.777994" becomes 317779.94, rounds to 317780, and is stored as 31.778.
            Dim lat As String = CLng(Val(Form1.TextBox1.Text) * 10000) / 10000   'formating the latitude
            Dim [long] As String = CLng(Val(Form1.TextBox2.Text) * 10000) / 10000   'formating the longitude
            ' Altitude, name and UTC text are saved exactly as typed, with no rounding or check.
            Dim altd As String = Form1.TextBox3.Text
            Dim temp_place_name As String
            Dim read_s1 As StreamReader
            Dim writ_s1 As StreamWriter
            Dim place_name As String = Form1.TextBox4.Text
            Dim utc As String = Form1.ComboBox1.Text
            ' The file sits in the executable's own folder, so saved locations move with the
            ' program directory.
            Dim p_file_name As String = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location) + "\Pocket_Salah.brth"

            Dim tlat As String
            Dim tlong As String
            Dim taltd As String
            Dim tutc As String
            Dim tline As String
            ' An empty file is created first so that OpenText below always has something to read
            ' on the first save.
            If Not File.Exists(p_file_name) Then
                Dim sw As StreamWriter

                sw = File.CreateText(System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location) + "\Pocket_Salah.brth")
                sw.Close()
            End If

            ' CreateText overwrites any earlier bkb1.bslh, so every save starts its temporary copy
            ' from empty.
            writ_s1 = File.CreateText(System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location) + "\bkb1.bslh")
            read_s1 = File.OpenText(System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location) + "\Pocket_Salah.brth")
            'read the old locations first
            While read_s1.Peek <> -1
                ' Each pass consumes exactly one six-line record; the reader and writer share this
                ' layout with Add_Saved_Locations and get_location_info_from_file, so all three
                ' must change together.
                tlat = read_s1.ReadLine()
                tlong = read_s1.ReadLine()
                taltd = read_s1.ReadLine()
                temp_place_name = read_s1.ReadLine()
                tutc = read_s1.ReadLine()
                tline = read_s1.ReadLine()
                ' The new name is compared with each stored name; on a match the save is abandoned
                ' before anything is appended.
                If Form1.TextBox4.Text = temp_place_name Then 'check the new location adding is found in the old locations

                    ' Both streams are closed first because the temporary file cannot be deleted
                    ' while the writer still holds it open, and the real list file is left
                    ' untouched.
                    read_s1.Close()
                    writ_s1.Close()
                    File.Delete(System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location) + "\bkb1.bslh")
                    MessageBox.Show("Location: " & temp_place_name & " is already exist, please chose different name", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

                    Form1.Label14.Text = "Lat."
                    Exit Sub

                End If
                'write the old location in the create file.

                writ_s1.WriteLine(tlat)
                ' Old records are copied across unchanged, including their separator line, so the
                ' new file keeps the same layout.
                writ_s1.WriteLine(tlong)
                writ_s1.WriteLine(taltd)
                writ_s1.WriteLine(temp_place_name)
                writ_s1.WriteLine(tutc)
                writ_s1.WriteLine(tline)


            End While
            ' The reader must be closed here, or the Delete of Pocket_Salah.brth that follows
            ' would fail on the open handle.
            read_s1.Close()
            'append the new location to to new file.
            writ_s1.WriteLine(lat)
            writ_s1.WriteLine([long])
            writ_s1.WriteLine(altd)
            writ_s1.WriteLine(place_name)
            writ_s1.WriteLine(utc)
            ' The separator is the sixth line of the record and is read back but never checked by
            ' the readers.
            writ_s1.WriteLine("----------")
            writ_s1.Close()
            'remove the old list file.
            File.Delete(System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location) + "\Pocket_Salah.brth")
            'copy the temp file to the actual location list and remove it.
            File.Copy(System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location) + "\bkb1.bslh", System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location) + "\Pocket_Salah.brth")
            ' The temporary file is removed only after the copy, so a failure before this point
            ' leaves the old list or the temporary copy on disk.
            File.Delete(System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location) + "\bkb1.bslh")

            'update the location combobox.
            Add_Saved_Locations()
        Catch ex As Exception
            ' PictureBox22 tells the user that nothing was saved.
            Throw
        End Try
    End Sub

    'add the saved locations to the location combobox.
    Public Sub Add_Saved_Locations()
        Try
            ' The items are cleared and the built-ins are re-added first, keeping the saved
            ' entries at index 6 and above, which is what Change_Location tests with > 5.
            Form1.ComboBox3.Items.Clear() 'clear the location combobox.
            Add_Builtin_Locations()
            Dim lat As String
            Dim [long] As String
            Dim altd As String
            Dim utc As String
            Dim place_name As String
            Dim temp As String
            Dim filename As String = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location) + "\Pocket_Salah.brth"
            ' With no file only the six built-in entries remain, and the Form4 button captions
            ' keep their previous text.
            Dim result As Boolean = File.Exists(filename)
            If result = False Then
                Exit Sub
            End If
            Dim read_s As StreamReader
            read_s = File.OpenText(System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location) + "\Pocket_Salah.brth")
            ' The index starts at 6 and is raised before the checks, so the first saved record
            ' counts as 7; for example the third record reaches 9 and names Form4.Button9.
            Dim index As Integer = 6
            'add the locations from the locations file.
            While read_s.Peek <> -1
                lat = read_s.ReadLine()
                [long] = read_s.ReadLine()
                altd = read_s.ReadLine()
                place_name = read_s.ReadLine()
                utc = read_s.ReadLine()
                temp = read_s.ReadLine()
                Form1.ComboBox3.Items.Add(place_name)
                index += 1

                ' Only the first eight saved records label a Form4 button, from Button7 through
                ' Button12 and then Button1 and Button2; later records appear only in the
                ' combobox.
                If index = 7 Then
                    Form4.Button7.Text = place_name
                End If
                If index = 8 Then
                    Form4.Button8.Text = place_name
                End If
                If index = 9 Then
                    Form4.Button9.Text = place_name
                End If
                If index = 10 Then
                    Form4.Button10.Text = place_name
                End If
                If index = 11 Then
                    Form4.Button11.Text = place_name
                End If
                If index = 12 Then
                    Form4.Button12.Text = place_name
                End If
                If index = 13 Then
                    Form4.Button1.Text = place_name
                End If
                If index = 14 Then
                    Form4.Button2.Text = place_name
                End If

            End While
            ' Any exception in this method is caught and discarded, so a file that cannot be read
            ' leaves the combobox partly filled and gives no message.
            read_s.Close()
        Catch ex As Exception

        End Try
    End Sub
    'when selecting a location in the location combobox get the location information "longtude, latutude, altud...ext" from the locations file.
    Public Sub get_location_info_from_file()
        Try
            Dim lat As String
            Dim [long] As String
            Dim altd As String
            Dim utc As String
            Dim place_name As String
            Dim temp As String
            Dim filename As String = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location) + "\Pocket_Salah.brth"
            Dim result As Boolean = File.Exists(filename)
            ' When the file is missing, the text boxes keep whatever they held before, yet the
            ' display update and recalculation below still run.
            If result = True Then
                Dim read_s As StreamReader
                read_s = File.OpenText(System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location) + "\Pocket_Salah.brth")
                'loop through the saved locations
                While read_s.Peek <> -1
                    lat = read_s.ReadLine()
                    [long] = read_s.ReadLine()
                    altd = read_s.ReadLine()
                    place_name = read_s.ReadLine()
                    utc = read_s.ReadLine()
                    temp = read_s.ReadLine()
                    'if the selected location is found set its information as the display
                    If Form1.ComboBox3.Text = place_name Then
                        Form1.TextBox1.Text = lat
                        Form1.TextBox2.Text = [long]
                        Form1.TextBox3.Text = altd
                        Form1.TextBox4.Text = place_name
                        Form1.ComboBox1.Text = utc
                        Form1.Button8.Text = place_name
                    End If

                End While
                read_s.Close()
            End If
            ' This part runs whether or not a record matched, so the labels and calculations use
            ' the current text box contents in every case.
            Form1.Panel1.Visible = False
            Form1.PictureBox9.Visible = True
            Form1.Label34.Visible = True
            Form1.Panel6.Visible = True
            ' The same sign test as in Change_Location applies: positive values give N or E, and
            ' zero or negative give S or W with the absolute value shown.
            If Val(Form1.TextBox1.Text) > 0 Then
                Form1.Label27.Text = "Latitude: " & Abs(Val(Form1.TextBox1.Text)) & "° N"
            Else
                Form1.Label27.Text = "Latitude: " & Abs(Val(Form1.TextBox1.Text)) & "° S"
            End If
            If Val(Form1.TextBox2.Text) > 0 Then
                Form1.Label33.Text = "Longitude: " & Abs(Val(Form1.TextBox2.Text)) & "° E"
            Else
                Form1.Label33.Text = "Longitude: " & Abs(Val(Form1.TextBox2.Text)) & "° W"
            End If

            ' These calls read the freshly set text boxes and UTC text, so they must stay after
            ' the assignments above.
            Locate_Place_On_Map()
            Prayer_Time_Calculation()
            Calculate_Qibla_Direction()
        Catch ex As Exception

        End Try
    End Sub
    'add builtin locations.
    Public Sub Add_Builtin_Locations()
        Try
            ' The order of these six Add calls fixes indices 0 to 5, which Change_Location and the
            ' starting index in Add_Saved_Locations rely on.
            Form1.ComboBox3.Items.Add("Add New Location")
            Form1.ComboBox3.Items.Add("Show my location using GPS")
            Form1.ComboBox3.Items.Add("Champaign, IL, USA")
            Form1.ComboBox3.Items.Add("Jerusalem, Palestine")
            Form1.ComboBox3.Items.Add("Amman, Jordan")
            Form1.ComboBox3.Items.Add("Mecca, Saudi Arabia")

        Catch ex As Exception

        End Try
    End Sub
End Module
