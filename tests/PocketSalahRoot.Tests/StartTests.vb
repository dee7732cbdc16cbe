Imports Program = Pocket_Salah_Root.My.MyProject

<Collection("Pocket Salah")>
Public Class StartTests
    <Fact>
    Public Sub Start_shows_todays_times_for_Champaign()
        App.Start()
        Dim texts = App.Read(Function() New String() {Program.Forms.Form1.Label8.Text, Program.Forms.Form1.Label9.Text, Program.Forms.Form1.Label10.Text, Program.Forms.Form1.Label11.Text, Program.Forms.Form1.Label12.Text, Program.Forms.Form1.Label13.Text, Program.Forms.Form1.Label1.Text, Program.Forms.Form1.Label22.Text, Program.Forms.Form1.Label25.Text, Program.Forms.Form1.Label24.Text, Program.Forms.Form1.Button8.Text, CStr(Program.Forms.Form1.Size.Height), CStr(Program.Forms.Form1.ProgressBar1.Value)})
        Console.WriteLine(String.Join(" | ", texts))
    End Sub
End Class
