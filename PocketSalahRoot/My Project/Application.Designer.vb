Namespace My

    'The start of the program: the Windows Forms application framework shows Form1 as the main form.
    Partial Friend Class MyApplication

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()> _
        Public Sub New()
            MyBase.New(Global.Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows)
            Me.IsSingleInstance = False
            Me.EnableVisualStyles = True
            Me.SaveMySettingsOnExit = False
            Me.ShutDownStyle = Global.Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterMainFormCloses
        End Sub

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()> _
        Protected Overrides Sub OnCreateMainForm()
            ' The code reads numbers with a "." and the clock with AM/PM from text in the current
            ' culture, so the program runs in en-US whatever the system's regional settings are:
            ' this thread, and the serial port's, whose data comes in through Invoke.
            Global.System.Globalization.CultureInfo.DefaultThreadCurrentCulture = Global.System.Globalization.CultureInfo.GetCultureInfo("en-US")
            Global.System.Threading.Thread.CurrentThread.CurrentCulture = Global.System.Globalization.CultureInfo.DefaultThreadCurrentCulture
            Me.MainForm = Global.Pocket_Salah_Root.Form1
        End Sub
    End Class
End Namespace
