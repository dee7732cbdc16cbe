Imports System.Reflection
Imports System.Threading
Imports Program = Pocket_Salah_Root.My.MyProject

''' <summary>
''' Runs Pocket Salah on one UI thread, started through its own My application as the program
''' starts itself, and answers each message box it shows with the button the test names.
''' </summary>
Public Module App
    Private ui As Thread
    Private main As Form
    ''' <summary>The button pressed on the next message boxes.</summary>
    Public Answer As String = "OK"
    ''' <summary>The text of every message box shown, in order.</summary>
    Public ReadOnly Shown As New List(Of String)

    Public ReadOnly Property Folder As String
        Get
            Return Path.GetDirectoryName(GetType(Pocket_Salah_Root.Form1).Assembly.Location)
        End Get
    End Property

    Public ReadOnly Property Running As Boolean
        Get
            Return ui IsNot Nothing AndAlso ui.IsAlive
        End Get
    End Property

    ''' <summary>Starts the program unless it runs, and waits for its main form.</summary>
    Public Sub Start()
        If Running AndAlso main IsNot Nothing Then Return
        main = Nothing
        ui = New Thread(AddressOf Run_Program)
        ui.SetApartmentState(ApartmentState.STA)
        ui.IsBackground = True
        ui.Start()
        Dim until As Date = Now.AddSeconds(30)
        While main Is Nothing AndAlso Now < until
            Thread.Sleep(50)
        End While
        If main Is Nothing Then Throw New TimeoutException("Pocket Salah did not start")
    End Sub

    Private Sub Run_Program()
        Dim watch As New Windows.Forms.Timer With {.Interval = 50}
        AddHandler watch.Tick, AddressOf Watch_Tick
        watch.Start()
        Pocket_Salah_Root.My.MyApplication.Main(New String() {})
    End Sub

    Private Sub Watch_Tick(ByVal sender As Object, ByVal e As EventArgs)
        For Each f As Form In New ArrayList(Application.OpenForms)
            If main Is Nothing AndAlso f.Name = "Form1" AndAlso f.Visible Then main = f
            If f.GetType().Name = "MessageBoxForm" AndAlso f.Visible Then
                SyncLock Shown
                    Shown.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                End SyncLock
                Dim pressed As Button = f.Controls.OfType(Of Button)().FirstOrDefault(Function(b) b.Text = Answer)
                If pressed Is Nothing Then pressed = f.Controls.OfType(Of Button)().First()
                pressed.PerformClick()
            End If
        Next
    End Sub

    ''' <summary>Runs the action on the program's UI thread, where its default instances live.</summary>
    Public Sub Run(ByVal action As Action)
        Start()
        main.Invoke(action)
    End Sub

    Public Function Read(Of T)(ByVal value As Func(Of T)) As T
        Start()
        Return CType(main.Invoke(value), T)
    End Function

    ''' <summary>Clicks a control as the user does: its Click event runs its handler.</summary>
    Public Sub Click(ByVal control As Control)
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(control, New Object() {EventArgs.Empty})
    End Sub

    ''' <summary>Clears the message boxes seen so far and sets the button for the next ones.</summary>
    Public Sub Expect(ByVal button As String)
        SyncLock Shown
            Shown.Clear()
        End SyncLock
        Answer = button
    End Sub

    ''' <summary>Waits until the UI thread has ended, as it does when the program exits.</summary>
    Public Function Ended() As Boolean
        Return ui.Join(10000)
    End Function

    ''' <summary>Raises a timer's Tick, as the running timer does.</summary>
    Public Sub Tick(ByVal timer As Windows.Forms.Timer)
        GetType(Windows.Forms.Timer).GetMethod("OnTick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(timer, New Object() {EventArgs.Empty})
    End Sub

    ''' <summary>Ends the running program through Application.Exit and starts it again.</summary>
    Public Sub Restart()
        If Running Then
            Run(Sub() Application.Exit())
            If Not Ended() Then Throw New TimeoutException("Pocket Salah did not end")
        End If
        Start()
    End Sub

    ''' <summary>The program's main form, its default instance; read it on the UI thread.</summary>
    Public Function Form1() As Pocket_Salah_Root.Form1
        Return Program.Forms.Form1
    End Function

    Public Function Form4() As Pocket_Salah_Root.Form4
        Return Program.Forms.Form4
    End Function

    ''' <summary>The six times on the first page, Fajr to Isha.</summary>
    Public Function Times() As String
        Return Read(Function() String.Join(" ", Form1().Label8.Text, Form1().Label9.Text, Form1().Label10.Text,
                                           Form1().Label11.Text, Form1().Label12.Text, Form1().Label13.Text))
    End Function

    ''' <summary>Champaign with the default method, Shafi, daylight saving from March to November, no
    ''' Ramadhan adjustment, on the given date; no saved files.</summary>
    Public Sub Champaign_On(ByVal day As Date)
        Remove_Files()
        Start()
        Run(Sub()
                Form1().ComboBox2.SelectedIndex = 3
                Form1().RadioButton1.Checked = True
                Form1().RadioButton3.Checked = True
                Form1().RadioButton6.Checked = True
                Form1().DateTimePicker2.Value = New Date(day.Year, 3, 1)
                Form1().DateTimePicker3.Value = New Date(day.Year, 11, 1)
                Pocket_Salah_Root.Module1.Add_Saved_Locations()
                Form1().ComboBox3.SelectedIndex = -1
                Form1().ComboBox3.SelectedIndex = 2
                Form1().DateTimePicker1.Value = day
            End Sub)
    End Sub

    ''' <summary>Removes the files the program writes beside itself.</summary>
    Public Sub Remove_Files()
        For Each name As String In New String() {"Pocket_Salah.brth", "Pocket_Salah_Prop.brth", "Pocket_Salah_Annual.txt"}
            File.Delete(Path.Combine(Folder, name))
        Next
    End Sub
End Module
