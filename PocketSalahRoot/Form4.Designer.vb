<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form4
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Private mainMenu1 As System.Windows.Forms.MainMenu

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.mainMenu1 = New System.Windows.Forms.MainMenu
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.Button3 = New System.Windows.Forms.Button
        Me.Button4 = New System.Windows.Forms.Button
        Me.Button5 = New System.Windows.Forms.Button
        Me.Button6 = New System.Windows.Forms.Button
        Me.Button7 = New System.Windows.Forms.Button
        Me.Button8 = New System.Windows.Forms.Button
        Me.Button9 = New System.Windows.Forms.Button
        Me.Button10 = New System.Windows.Forms.Button
        Me.Button11 = New System.Windows.Forms.Button
        Me.Button12 = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.SuspendLayout()
        'mainMenu1
        Me.mainMenu1.MenuItems.Add(Me.MenuItem1)
        'MenuItem1
        Me.MenuItem1.Text = "Return"
        'Button3
        Me.Button3.Location = New System.Drawing.Point(4, 4)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(232, 24)
        Me.Button3.Text = "Champaign, IL, USA"
        'Button4
        Me.Button4.Location = New System.Drawing.Point(4, 32)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(232, 24)
        Me.Button4.Text = "Jerusalem, Palestine"
        'Button5
        Me.Button5.Location = New System.Drawing.Point(4, 60)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(232, 24)
        Me.Button5.Text = "Amman, Jordan"
        'Button6
        Me.Button6.Location = New System.Drawing.Point(4, 88)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(232, 24)
        Me.Button6.Text = "Mecca, Saudi Arabia"
        'Button7
        Me.Button7.Location = New System.Drawing.Point(4, 120)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(114, 24)
        Me.Button7.Text = "+"
        'Button8
        Me.Button8.Location = New System.Drawing.Point(122, 120)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(114, 24)
        Me.Button8.Text = "+"
        'Button9
        Me.Button9.Location = New System.Drawing.Point(4, 148)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(114, 24)
        Me.Button9.Text = "+"
        'Button10
        Me.Button10.Location = New System.Drawing.Point(122, 148)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(114, 24)
        Me.Button10.Text = "+"
        'Button11
        Me.Button11.Location = New System.Drawing.Point(4, 176)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(114, 24)
        Me.Button11.Text = "+"
        'Button12
        Me.Button12.Location = New System.Drawing.Point(122, 176)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(114, 24)
        Me.Button12.Text = "+"
        'Button1
        Me.Button1.Location = New System.Drawing.Point(4, 204)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(114, 24)
        Me.Button1.Text = "+"
        'Button2
        Me.Button2.Location = New System.Drawing.Point(122, 204)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(114, 24)
        Me.Button2.Text = "+"
        'Form4
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(240, 268)
        Me.ControlBox = False
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.Button6)
        Me.Controls.Add(Me.Button7)
        Me.Controls.Add(Me.Button8)
        Me.Controls.Add(Me.Button9)
        Me.Controls.Add(Me.Button10)
        Me.Controls.Add(Me.Button11)
        Me.Controls.Add(Me.Button12)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Button2)
        Me.Menu = Me.mainMenu1
        Me.MinimizeBox = False
        Me.Name = "Form4"
        Me.Text = " Pocket Salah"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents Button12 As System.Windows.Forms.Button
End Class
