''' <summary>
''' Location screen. Button3 to Button6 are the built-in cities and the other eight buttons the
''' saved places, "+" while a slot is empty. Hides rather than closes, like Form2 and Form3.
''' </summary>
Public Class Form4

    ''' <summary>
    ''' A named button selects its place in Form1.ComboBox3 by its text, whose own handler then
    ''' changes the location; a "+" slot starts a new location the way PictureBox15 does.
    ''' </summary>
    Private Sub Location_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click, Button2.Click, Button3.Click, Button4.Click, Button5.Click, Button6.Click, Button7.Click, Button8.Click, Button9.Click, Button10.Click, Button11.Click, Button12.Click
        Try
            If CType(sender, Button).Text = "+" Then
                Form1.ComboBox3.SelectedIndex = 0
            Else
                Form1.ComboBox3.Text = CType(sender, Button).Text
            End If
            Form1.Show()
            Me.Hide()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        Try
            Form1.Show()
            Me.Hide()
        Catch ex As Exception
        End Try
    End Sub
End Class
