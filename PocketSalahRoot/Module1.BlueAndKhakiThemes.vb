' Recolors the backgrounds of a fixed set of controls on Form1 and Form4 so the program can switch
' between a blue look and a khaki look. Both subs write the same controls, pairing one light shade
' with one darker shade, so calling either one overwrites every color the other set. The subs
' share no state beyond the forms themselves, and the most recent call decides the colors. Only
' BackColor changes, so fonts and foreground colors stay as they were.
Imports System.Drawing.Imaging
Imports Microsoft.Win32
Imports System.IO.IsolatedStorage


Partial Module Module1
    ''' <summary>
    ''' Applies the blue palette. Lavender goes to the main page and its labels, panels, radio
    ''' buttons and buttons. LightSteelBlue goes to TabPage7, TabPage3 and TabPage8 and the controls
    ''' listed after each of them. Every assignment sits in one Try with an empty Catch. If any
    ''' access throws, the controls before it keep their new color and the rest keep their old one,
    ''' and the caller gets no sign of it.
    ''' </summary>
    Public Sub Blue_Theme()
        'Background color
        Try
            ' Form1 is reached through its Visual Basic default instance. These lines therefore
            ' work before the form is shown, and touching it creates that instance if none exists
            ' yet.
            Form1.TabPage1.BackColor = Color.Lavender
            Form1.Label23.BackColor = Color.Lavender
            Form1.Label25.BackColor = Color.Lavender
            Form1.Label22.BackColor = Color.Lavender
            Form1.Label26.BackColor = Color.Lavender
            Form1.Label1.BackColor = Color.Lavender
            Form1.Panel5.BackColor = Color.Lavender
            Form1.Button8.BackColor = Color.Lavender
            ' The darker shade starts here with TabPage7. The combo boxes and labels that follow
            ' take the same shade so they match their page instead of showing as light patches.
            Form1.TabPage7.BackColor = Color.LightSteelBlue
            Form1.Button4.BackColor = Color.LightSteelBlue
            Form1.ComboBox4.BackColor = Color.LightSteelBlue
            Form1.ComboBox5.BackColor = Color.LightSteelBlue
            Form1.Label41.BackColor = Color.LightSteelBlue
            Form1.Label39.BackColor = Color.LightSteelBlue
            Form1.Label38.BackColor = Color.LightSteelBlue
            Form1.Label36.BackColor = Color.LightSteelBlue
            ' Each line sets an independent property, so the order of these assignments has no
            ' effect on the final look. ListBox1 can take the light shade in the middle of the
            ' LightSteelBlue run without disturbing it.
            Form1.ListBox1.BackColor = Color.Lavender
            Form1.TabPage3.BackColor = Color.LightSteelBlue
            Form1.Label20.BackColor = Color.LightSteelBlue
            Form1.Label44.BackColor = Color.LightSteelBlue
            Form1.Button6.BackColor = Color.Lavender
            Form1.RadioButton1.BackColor = Color.Lavender
            Form1.RadioButton2.BackColor = Color.Lavender
            Form1.RadioButton3.BackColor = Color.Lavender
            Form1.RadioButton4.BackColor = Color.Lavender
            Form1.RadioButton5.BackColor = Color.Lavender
            Form1.RadioButton6.BackColor = Color.Lavender
            Form1.Panel2.BackColor = Color.Lavender
            Form1.Panel3.BackColor = Color.Lavender
            Form1.Panel4.BackColor = Color.Lavender
            Form1.Label19.BackColor = Color.Lavender
            Form1.Label21.BackColor = Color.Lavender
            Form1.Label29.BackColor = Color.Lavender
            Form1.RadioButton6.BackColor = Color.Lavender
            Form1.Panel1.BackColor = Color.Lavender
            Form1.Label14.BackColor = Color.Lavender
            Form1.Label15.BackColor = Color.Lavender
            Form1.Label16.BackColor = Color.Lavender
            Form1.Label30.BackColor = Color.Lavender
            Form1.Label31.BackColor = Color.Lavender
            Form1.Label32.BackColor = Color.Lavender
            Form1.Label18.BackColor = Color.Lavender
            Form1.Label17.BackColor = Color.Lavender
            Form1.Button2.BackColor = Color.Lavender
            ' TabPage8 and its labels take the darker shade. Button5 below goes back to Lavender.
            Form1.TabPage8.BackColor = Color.LightSteelBlue
            Form1.Label40.BackColor = Color.LightSteelBlue
            Form1.Label42.BackColor = Color.LightSteelBlue
            Form1.Label43.BackColor = Color.LightSteelBlue
            Form1.Label51.BackColor = Color.LightSteelBlue
            Form1.Button5.BackColor = Color.Lavender
            ' Form4 is recolored as well. The form itself takes Lavender and its twelve buttons
            ' take LightSteelBlue, so it already carries the theme whenever it is displayed.
            Form4.BackColor = Color.Lavender
            Form4.Button1.BackColor = Color.LightSteelBlue
            Form4.Button2.BackColor = Color.LightSteelBlue
            Form4.Button3.BackColor = Color.LightSteelBlue
            Form4.Button4.BackColor = Color.LightSteelBlue
            Form4.Button5.BackColor = Color.LightSteelBlue
            Form4.Button6.BackColor = Color.LightSteelBlue
            Form4.Button7.BackColor = Color.LightSteelBlue
            Form4.Button8.BackColor = Color.LightSteelBlue
            Form4.Button9.BackColor = Color.LightSteelBlue
            Form4.Button10.BackColor = Color.LightSteelBlue
            Form4.Button11.BackColor = Color.LightSteelBlue
            Form4.Button12.BackColor = Color.LightSteelBlue


        Catch ex As Exception

        End Try

        End Sub
    ''' <summary>
    ''' Mirrors Blue_Theme line for line. Where the blue theme uses Lavender this sub uses
    ''' LemonChiffon, and where it uses LightSteelBlue this sub uses Khaki, with Form4 as the one
    ''' exception. A control added to either theme must be added to both. Otherwise, switching
    ''' themes leaves that control in the previous theme's color.
    ''' </summary>
    Public Sub Khaki_Theme()
        'Background color
        Try
            ' The same silent Catch applies here. A failing control stops the remaining
            ' assignments and leaves the forms partly in the old palette.
            Form1.TabPage1.BackColor = Color.LemonChiffon
            Form1.Label23.BackColor = Color.LemonChiffon
            Form1.Label25.BackColor = Color.LemonChiffon
            Form1.Label22.BackColor = Color.LemonChiffon
            Form1.Label26.BackColor = Color.LemonChiffon
            Form1.Label1.BackColor = Color.LemonChiffon
            Form1.Panel5.BackColor = Color.LemonChiffon
            Form1.Button8.BackColor = Color.LemonChiffon
            Form1.TabPage7.BackColor = Color.Khaki
            Form1.Button4.BackColor = Color.Khaki
            Form1.ComboBox4.BackColor = Color.Khaki
            Form1.ComboBox5.BackColor = Color.Khaki
            Form1.Label41.BackColor = Color.Khaki
            Form1.Label39.BackColor = Color.Khaki
            Form1.Label38.BackColor = Color.Khaki
            Form1.Label36.BackColor = Color.Khaki
            Form1.ListBox1.BackColor = Color.LemonChiffon
            Form1.TabPage3.BackColor = Color.Khaki
            Form1.Label20.BackColor = Color.Khaki
            Form1.Label44.BackColor = Color.Khaki
            Form1.Button6.BackColor = Color.LemonChiffon
            Form1.RadioButton1.BackColor = Color.LemonChiffon
            Form1.RadioButton2.BackColor = Color.LemonChiffon
            Form1.RadioButton3.BackColor = Color.LemonChiffon
            Form1.RadioButton4.BackColor = Color.LemonChiffon
            Form1.RadioButton5.BackColor = Color.LemonChiffon
            Form1.RadioButton6.BackColor = Color.LemonChiffon
            Form1.Panel2.BackColor = Color.LemonChiffon
            Form1.Panel3.BackColor = Color.LemonChiffon
            Form1.Panel4.BackColor = Color.LemonChiffon
            Form1.Label19.BackColor = Color.LemonChiffon
            Form1.Label21.BackColor = Color.LemonChiffon
            Form1.Label29.BackColor = Color.LemonChiffon
            Form1.RadioButton6.BackColor = Color.LemonChiffon
            Form1.Panel1.BackColor = Color.LemonChiffon
            Form1.Label14.BackColor = Color.LemonChiffon
            Form1.Label15.BackColor = Color.LemonChiffon
            Form1.Label16.BackColor = Color.LemonChiffon
            Form1.Label30.BackColor = Color.LemonChiffon
            Form1.Label31.BackColor = Color.LemonChiffon
            Form1.Label32.BackColor = Color.LemonChiffon
            Form1.Label18.BackColor = Color.LemonChiffon
            Form1.Label17.BackColor = Color.LemonChiffon
            Form1.Button2.BackColor = Color.LemonChiffon
            Form1.TabPage8.BackColor = Color.Khaki
            Form1.Label40.BackColor = Color.Khaki
            Form1.Label42.BackColor = Color.Khaki
            Form1.Label43.BackColor = Color.Khaki
            Form1.Label51.BackColor = Color.Khaki
            Form1.Button5.BackColor = Color.LemonChiffon
            ' Here the form takes the darker Khaki and its buttons take the lighter LemonChiffon.
            ' This is the reverse of how the blue theme shades Form4, where the form is light and
            ' the buttons are darker.
            Form4.BackColor = Color.Khaki
            Form4.Button1.BackColor = Color.LemonChiffon
            Form4.Button2.BackColor = Color.LemonChiffon
            Form4.Button3.BackColor = Color.LemonChiffon
            Form4.Button4.BackColor = Color.LemonChiffon
            Form4.Button5.BackColor = Color.LemonChiffon
            Form4.Button6.BackColor = Color.LemonChiffon
            Form4.Button7.BackColor = Color.LemonChiffon
            Form4.Button8.BackColor = Color.LemonChiffon
            Form4.Button9.BackColor = Color.LemonChiffon
            Form4.Button10.BackColor = Color.LemonChiffon
            Form4.Button11.BackColor = Color.LemonChiffon
            Form4.Button12.BackColor = Color.LemonChiffon


        Catch ex As Exception

        End Try

    End Sub

End Module
