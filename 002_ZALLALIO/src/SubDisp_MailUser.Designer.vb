<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SubDisp_MailUser
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.LblHost = New System.Windows.Forms.Label()
        Me.TxtHost = New System.Windows.Forms.TextBox()
        Me.LblFrom = New System.Windows.Forms.Label()
        Me.TxtFrom = New System.Windows.Forms.TextBox()
        Me.LblTo = New System.Windows.Forms.Label()
        Me.TxtTo = New System.Windows.Forms.TextBox()
        Me.LblSubject = New System.Windows.Forms.Label()
        Me.TxtSubject = New System.Windows.Forms.TextBox()
        Me.LblText = New System.Windows.Forms.Label()
        Me.TxtText = New System.Windows.Forms.TextBox()
        Me.LblLogin = New System.Windows.Forms.Label()
        Me.TxtLogin = New System.Windows.Forms.TextBox()
        Me.LblPass = New System.Windows.Forms.Label()
        Me.TxtPass = New System.Windows.Forms.TextBox()
        Me.BtnOK = New System.Windows.Forms.Button()
        Me.BtnCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'LblHost
        '
        Me.LblHost.Location = New System.Drawing.Point(12, 15)
        Me.LblHost.Name = "LblHost"
        Me.LblHost.Size = New System.Drawing.Size(90, 20)
        Me.LblHost.TabIndex = 0
        Me.LblHost.Text = "SMTP server"
        '
        'TxtHost
        '
        Me.TxtHost.Location = New System.Drawing.Point(105, 12)
        Me.TxtHost.Name = "TxtHost"
        Me.TxtHost.Size = New System.Drawing.Size(280, 20)
        Me.TxtHost.TabIndex = 1
        '
        'LblFrom
        '
        Me.LblFrom.Location = New System.Drawing.Point(12, 43)
        Me.LblFrom.Name = "LblFrom"
        Me.LblFrom.Size = New System.Drawing.Size(90, 20)
        Me.LblFrom.TabIndex = 2
        Me.LblFrom.Text = "From"
        '
        'TxtFrom
        '
        Me.TxtFrom.Location = New System.Drawing.Point(105, 40)
        Me.TxtFrom.Name = "TxtFrom"
        Me.TxtFrom.Size = New System.Drawing.Size(280, 20)
        Me.TxtFrom.TabIndex = 3
        '
        'LblTo
        '
        Me.LblTo.Location = New System.Drawing.Point(12, 71)
        Me.LblTo.Name = "LblTo"
        Me.LblTo.Size = New System.Drawing.Size(90, 20)
        Me.LblTo.TabIndex = 4
        Me.LblTo.Text = "To"
        '
        'TxtTo
        '
        Me.TxtTo.Location = New System.Drawing.Point(105, 68)
        Me.TxtTo.Name = "TxtTo"
        Me.TxtTo.Size = New System.Drawing.Size(280, 20)
        Me.TxtTo.TabIndex = 5
        '
        'LblSubject
        '
        Me.LblSubject.Location = New System.Drawing.Point(12, 99)
        Me.LblSubject.Name = "LblSubject"
        Me.LblSubject.Size = New System.Drawing.Size(90, 20)
        Me.LblSubject.TabIndex = 6
        Me.LblSubject.Text = "Subject"
        '
        'TxtSubject
        '
        Me.TxtSubject.Location = New System.Drawing.Point(105, 96)
        Me.TxtSubject.Name = "TxtSubject"
        Me.TxtSubject.Size = New System.Drawing.Size(280, 20)
        Me.TxtSubject.TabIndex = 7
        '
        'LblText
        '
        Me.LblText.Location = New System.Drawing.Point(12, 127)
        Me.LblText.Name = "LblText"
        Me.LblText.Size = New System.Drawing.Size(90, 20)
        Me.LblText.TabIndex = 8
        Me.LblText.Text = "Text added"
        '
        'TxtText
        '
        Me.TxtText.Location = New System.Drawing.Point(105, 124)
        Me.TxtText.Name = "TxtText"
        Me.TxtText.Size = New System.Drawing.Size(280, 20)
        Me.TxtText.TabIndex = 9
        '
        'LblLogin
        '
        Me.LblLogin.Location = New System.Drawing.Point(12, 155)
        Me.LblLogin.Name = "LblLogin"
        Me.LblLogin.Size = New System.Drawing.Size(90, 20)
        Me.LblLogin.TabIndex = 10
        Me.LblLogin.Text = "Login"
        '
        'TxtLogin
        '
        Me.TxtLogin.Location = New System.Drawing.Point(105, 152)
        Me.TxtLogin.Name = "TxtLogin"
        Me.TxtLogin.Size = New System.Drawing.Size(280, 20)
        Me.TxtLogin.TabIndex = 11
        '
        'LblPass
        '
        Me.LblPass.Location = New System.Drawing.Point(12, 183)
        Me.LblPass.Name = "LblPass"
        Me.LblPass.Size = New System.Drawing.Size(90, 20)
        Me.LblPass.TabIndex = 12
        Me.LblPass.Text = "Password"
        '
        'TxtPass
        '
        Me.TxtPass.Location = New System.Drawing.Point(105, 180)
        Me.TxtPass.Name = "TxtPass"
        Me.TxtPass.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TxtPass.Size = New System.Drawing.Size(280, 20)
        Me.TxtPass.TabIndex = 13
        '
        'BtnOK
        '
        Me.BtnOK.Location = New System.Drawing.Point(210, 214)
        Me.BtnOK.Name = "BtnOK"
        Me.BtnOK.Size = New System.Drawing.Size(75, 25)
        Me.BtnOK.TabIndex = 14
        Me.BtnOK.Text = "OK"
        Me.BtnOK.UseVisualStyleBackColor = True
        '
        'BtnCancel
        '
        Me.BtnCancel.Location = New System.Drawing.Point(310, 214)
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.Size = New System.Drawing.Size(75, 25)
        Me.BtnCancel.TabIndex = 15
        Me.BtnCancel.Text = "Cancel"
        Me.BtnCancel.UseVisualStyleBackColor = True
        '
        'SubDisp_MailUser
        '
        Me.AcceptButton = Me.BtnOK
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.CancelButton = Me.BtnCancel
        Me.ClientSize = New System.Drawing.Size(397, 251)
        Me.Controls.Add(Me.LblHost)
        Me.Controls.Add(Me.TxtHost)
        Me.Controls.Add(Me.LblFrom)
        Me.Controls.Add(Me.TxtFrom)
        Me.Controls.Add(Me.LblTo)
        Me.Controls.Add(Me.TxtTo)
        Me.Controls.Add(Me.LblSubject)
        Me.Controls.Add(Me.TxtSubject)
        Me.Controls.Add(Me.LblText)
        Me.Controls.Add(Me.TxtText)
        Me.Controls.Add(Me.LblLogin)
        Me.Controls.Add(Me.TxtLogin)
        Me.Controls.Add(Me.LblPass)
        Me.Controls.Add(Me.TxtPass)
        Me.Controls.Add(Me.BtnOK)
        Me.Controls.Add(Me.BtnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SubDisp_MailUser"
        Me.Text = "Mail address"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LblHost As System.Windows.Forms.Label
    Friend WithEvents TxtHost As System.Windows.Forms.TextBox
    Friend WithEvents LblFrom As System.Windows.Forms.Label
    Friend WithEvents TxtFrom As System.Windows.Forms.TextBox
    Friend WithEvents LblTo As System.Windows.Forms.Label
    Friend WithEvents TxtTo As System.Windows.Forms.TextBox
    Friend WithEvents LblSubject As System.Windows.Forms.Label
    Friend WithEvents TxtSubject As System.Windows.Forms.TextBox
    Friend WithEvents LblText As System.Windows.Forms.Label
    Friend WithEvents TxtText As System.Windows.Forms.TextBox
    Friend WithEvents LblLogin As System.Windows.Forms.Label
    Friend WithEvents TxtLogin As System.Windows.Forms.TextBox
    Friend WithEvents LblPass As System.Windows.Forms.Label
    Friend WithEvents TxtPass As System.Windows.Forms.TextBox
    Friend WithEvents BtnOK As System.Windows.Forms.Button
    Friend WithEvents BtnCancel As System.Windows.Forms.Button
End Class
