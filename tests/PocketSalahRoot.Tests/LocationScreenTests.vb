Imports Program = Pocket_Salah_Root.My.MyProject

''' <summary>
''' The location screen Form4, opened from Form1 as a user opens it.
''' </summary>
<Collection("Pocket Salah")>
Public Class LocationScreenTests

    <Fact>
    Public Sub A_built_in_city_changes_the_coordinates_and_times_and_returns()
        ' Champaign_On deletes the saved files and selects the built-in place at list index 2, so
        ' this test starts with no saved places on 21 June 2026.
        App.Champaign_On(New Date(2026, 6, 21))
        App.Run(Sub() App.Click(Form1().Button8))
        ' Button8 swaps the screens, showing Form4 and hiding Form1; Read runs the check on the UI
        ' thread, where the default instances live.
        Assert.True(App.Read(Function() Form4().Visible AndAlso Not Form1().Visible))
        App.Run(Sub() App.Click(Form4().Button4))
        Assert.True(App.Read(Function() Form1().Visible AndAlso Not Form4().Visible))
        ' Button4 loads its built-in place and returns to Form1, and the latitude is compared as
        ' text, so its six-decimal format is part of what is checked.
        Assert.Equal("31.777994", App.Read(Function() Form1().TextBox1.Text))
        Assert.Equal("Jerusalem, Palestine", App.Read(Function() Form1().Button8.Text))
        Assert.Equal("04:13 AM 05:29 AM 12:41 PM 04:20 PM 07:52 PM 09:08 PM", App.Times())
        ' With Form4 opened again through PictureBox16, MenuItem1 leaves without choosing a place
        ' and Form1 shows again.
        App.Run(Sub() App.Click(Form1().PictureBox16))
        App.Run(Sub() Form4().MenuItem1.PerformClick())
        Assert.True(App.Read(Function() Form1().Visible AndAlso Not Form4().Visible))
    End Sub

    <Fact>
    Public Sub Saved_places_fill_the_slots_in_order_and_a_slot_selects_its_place()
        App.Champaign_On(New Date(2026, 6, 21))
        ' Setting the first slot to "+" marks it empty, so the two added places fill Button7 and
        ' Button8 in order and Button9 still shows "+".
        App.Run(Sub() Form4().Button7.Text = "+")
        MainWindowTests.Add_Location("Home Town", "45")
        MainWindowTests.Add_Location("Second", "46")
        Assert.Equal({"Home Town", "Second", "+"}, App.Read(Function() {Form4().Button7.Text, Form4().Button8.Text, Form4().Button9.Text}))
        App.Run(Sub() App.Click(Form4().Button7))
        Assert.Equal("45", App.Read(Function() Form1().TextBox1.Text))
        Assert.Equal("Home Town", App.Read(Function() Form1().Button8.Text))
        ' Yes answers the delete confirmation, and the slots close up so that "Second" moves into
        ' the first slot.
        App.Expect("Yes")
        App.Run(Sub() App.Click(Form1().PictureBox20))
        Assert.Equal({"Second", "+"}, App.Read(Function() {Form4().Button7.Text, Form4().Button8.Text}))
    End Sub

    <Fact>
    Public Sub An_empty_slot_opens_the_new_location_fields()
        App.Champaign_On(New Date(2026, 6, 21))
        App.Run(Sub() App.Click(Form4().Button12))
        Assert.Equal(0, App.Read(Function() Form1().ComboBox3.SelectedIndex))
        Assert.Equal("New Location", App.Read(Function() Form1().TextBox4.Text))
        Assert.Equal("GMT", App.Read(Function() Form1().ComboBox1.Text))
        App.Run(Sub() Form1().TabControl1.SelectedIndex = 0)
        Assert.True(App.Read(Function() Form1().Panel1.Visible AndAlso Not Form1().Panel6.Visible))
    End Sub

    <Fact>
    Public Sub The_location_screen_and_adding_are_refused_while_GPS_is_on()
        App.Champaign_On(New Date(2026, 6, 21))
        App.Expect("OK")
        ' With Label46 shown, the program refuses all three clicks with message boxes answered OK.
        ' The label is hidden again in the same call so that later tests start with it off.
        App.Run(Sub()
                    Form1().TabControl1.SelectedIndex = 0
                    Form1().Label46.Visible = True
                    App.Click(Form1().Button8)
                    App.Click(Form1().PictureBox16)
                    App.Click(Form1().PictureBox15)
                    Form1().Label46.Visible = False
                End Sub)
        Assert.Equal({"Please turn GPS off to be able to change location", "Please turn GPS off to be able to change location",
                      "Please turn GPS off to be able to add new location"}, App.Shown)
        Assert.False(App.Read(Function() Form4().Visible))
    End Sub
End Class
