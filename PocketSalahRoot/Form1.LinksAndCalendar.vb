' Opens web pages in whichever of two fixed browser executables is present, and starts the
' calendar only after its annual text file exists and the user confirms. The first browser path is
' always checked before the second, and a message is shown when neither path exists. Pressing and
' releasing the donation picture switch the tab page background between black and white as touch
' feedback. Every handler swallows exceptions, so a failed file check or process start does
' nothing visible.
Imports System.IO

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage

    ''' <summary>
    ''' The donation note is shown just before either browser starts, so the user sees it whichever
    ''' browser opens; when neither browser exists, the note is skipped.
    ''' </summary>
    Private Sub PictureBox11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox11.Click
        Try

            Dim MyOperaC As String = "\Windows\OperaL.exe"
            Dim MyIEC As String = "\Windows\iexplore.exe"
            Dim pr As Process

            ' The second path is checked only when the first is missing, so the first browser is
            ' used whenever both are installed.
            If IO.File.Exists(MyOperaC) = False Then
                If IO.File.Exists(MyIEC) = False Then
                    MessageBox.Show("There are no internet browsers available!", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                    Return
                End If
                'IE
                MessageBox.Show("You can direct your donation to    donations@mail.example    Thank you.", "Note", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

                pr = New Process
                pr.StartInfo.FileName = "\Windows\iexplore.exe"
                pr.StartInfo.Arguments = "http://mobile.paypal.com"
                pr.Start()
                Return
            End If
            'Opera
            MessageBox.Show("You can direct your donation to    donations@mail.example    Thank you.", "Note", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Dim pr2 As Process = New Process
            pr2.StartInfo.FileName = "\Windows\OperaL.exe"
            pr2.StartInfo.Arguments = "http://mobile.paypal.com"
            pr2.Start()

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Together with MouseUp this gives a pressed look; if the release never reaches this picture,
    ''' the page stays black until the next MouseUp.
    ''' </summary>
    Private Sub PictureBox11_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox11.MouseDown
        Try
            TabPage5.BackColor = Color.Black
        Catch ex As Exception
        End Try
    End Sub
    Private Sub PictureBox11_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox11.MouseUp
        Try
            TabPage5.BackColor = Color.White
        Catch ex As Exception
        End Try
    End Sub

    Private Sub MenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem5.Click
        Try
            ' The annual file is looked for in the running assembly's own folder, not the current
            ' working directory, so it must sit next to the program.
            Dim CurrentDirectory = Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location)
            If (File.Exists(CurrentDirectory + "\Pocket_Salah_Annual.txt") = False) Then
                MessageBox.Show("You need to create the annual txt file for the desired location, before using (Pocket Salah Calendar), please select the desired location then go to ANNUAL TAB to create Pocket_Salah_Annual.txt file", "Note", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                Return
            End If
            ' Answering No returns before the launch; the default button is Yes.
            Dim MyDOC As DialogResult = MessageBox.Show("Pocket Salah Calendar will now start, this is going to force Pocket Salah to exit, do you want to continue?", "Question", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
            If MyDOC = Windows.Forms.DialogResult.No Then Return
            Start_External_Program()

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Chooses the browser the same way as the donation picture, but shows no note and opens the
    ''' program's website.
    ''' </summary>
    Private Sub Button7_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        Try

            Dim MyOperaC As String = "\Windows\OperaL.exe"
            Dim MyIEC As String = "\Windows\iexplore.exe"
            Dim pr As Process

            If IO.File.Exists(MyOperaC) = False Then
                If IO.File.Exists(MyIEC) = False Then
                    MessageBox.Show("There are no internet browsers available!", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                    Return
                End If

                pr = New Process
                pr.StartInfo.FileName = "\Windows\iexplore.exe"
                pr.StartInfo.Arguments = "http://pocketsalah.example/"
                pr.Start()
                Return
            End If

            Dim pr2 As Process = New Process
            pr2.StartInfo.FileName = "\Windows\OperaL.exe"
            pr2.StartInfo.Arguments = "http://pocketsalah.example/"
            pr2.Start()

        Catch ex As Exception
        End Try
    End Sub
End Class
