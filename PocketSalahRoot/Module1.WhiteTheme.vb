' Applies a light colour scheme by setting BackColor on many controls of Form1 and Form4. Most
' surfaces get White, and some tab pages, labels, combo boxes and buttons get WhiteSmoke. The
' method keeps no state of its own and writes directly into the forms' default instances.
Partial Module Module1


    ''' <summary>
    ''' Only BackColor changes. Foreground colours, fonts and other properties keep their current
    ''' values.
    ''' </summary>
    Public Sub White_Theme()

        ' Every assignment sits in one Try block. If any control access throws, the assignments
        ' after it are skipped, the ones before it stay applied, and the exception is discarded
        ' without a message.
        Try
            ' Inside a module, Form1 means the form's default instance, so a Form1 object created
            ' separately with New is not recoloured.
            Form1.TabPage1.BackColor = Color.White
            Form1.Label23.BackColor = Color.White
            Form1.Label25.BackColor = Color.White
            Form1.Label22.BackColor = Color.White
            Form1.Label26.BackColor = Color.White
            Form1.Label1.BackColor = Color.White
            Form1.Panel5.BackColor = Color.White
            Form1.Button8.BackColor = Color.White
            ' Tab page 7 and several controls after it get WhiteSmoke, a faint grey, instead of
            ' pure White, so they look a shade darker than tab page 1.
            Form1.TabPage7.BackColor = Color.WhiteSmoke
            Form1.Button4.BackColor = Color.WhiteSmoke
            Form1.ComboBox4.BackColor = Color.WhiteSmoke
            Form1.ComboBox5.BackColor = Color.WhiteSmoke
            Form1.Label41.BackColor = Color.WhiteSmoke
            Form1.Label39.BackColor = Color.WhiteSmoke
            Form1.Label38.BackColor = Color.WhiteSmoke
            Form1.Label36.BackColor = Color.WhiteSmoke
            Form1.ListBox1.BackColor = Color.White
            Form1.TabPage3.BackColor = Color.WhiteSmoke
            Form1.Label20.BackColor = Color.WhiteSmoke
            Form1.Label44.BackColor = Color.WhiteSmoke
            Form1.Button6.BackColor = Color.White
            Form1.RadioButton1.BackColor = Color.White
            Form1.RadioButton2.BackColor = Color.White
            Form1.RadioButton3.BackColor = Color.White
            Form1.RadioButton4.BackColor = Color.White
            Form1.RadioButton5.BackColor = Color.White
            Form1.RadioButton6.BackColor = Color.White
            Form1.Panel2.BackColor = Color.White
            Form1.Panel3.BackColor = Color.White
            Form1.Panel4.BackColor = Color.White
            Form1.Label19.BackColor = Color.White
            Form1.Label21.BackColor = Color.White
            Form1.Label29.BackColor = Color.White
            Form1.RadioButton6.BackColor = Color.White
            Form1.Panel1.BackColor = Color.White
            Form1.Label14.BackColor = Color.White
            Form1.Label15.BackColor = Color.White
            Form1.Label16.BackColor = Color.White
            Form1.Label30.BackColor = Color.White
            Form1.Label31.BackColor = Color.White
            Form1.Label32.BackColor = Color.White
            Form1.Label18.BackColor = Color.White
            Form1.Label17.BackColor = Color.White
            Form1.Button2.BackColor = Color.White
            Form1.TabPage8.BackColor = Color.WhiteSmoke
            Form1.Label40.BackColor = Color.WhiteSmoke
            Form1.Label42.BackColor = Color.WhiteSmoke
            Form1.Label43.BackColor = Color.WhiteSmoke
            Form1.Label51.BackColor = Color.WhiteSmoke
            Form1.Button5.BackColor = Color.White


            ' Form4 reverses the pairing. The form itself is White and its twelve buttons, Button1
            ' through Button12, are WhiteSmoke, so the buttons stand out slightly against the
            ' form.
            Form4.BackColor = Color.White
            Form4.Button1.BackColor = Color.WhiteSmoke
            Form4.Button2.BackColor = Color.WhiteSmoke
            Form4.Button3.BackColor = Color.WhiteSmoke
            Form4.Button4.BackColor = Color.WhiteSmoke
            Form4.Button5.BackColor = Color.WhiteSmoke
            Form4.Button6.BackColor = Color.WhiteSmoke
            Form4.Button7.BackColor = Color.WhiteSmoke
            Form4.Button8.BackColor = Color.WhiteSmoke
            Form4.Button9.BackColor = Color.WhiteSmoke
            Form4.Button10.BackColor = Color.WhiteSmoke
            Form4.Button11.BackColor = Color.WhiteSmoke
            Form4.Button12.BackColor = Color.WhiteSmoke

        Catch ex As Exception


        End Try


    End Sub


End Module
