<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class QSO_Settings
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TxtCall = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TxtName = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TxtHomeCall = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TxtEmail = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TxtHrdlogCall = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TxtHrdlogCode = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TxtClublogEmail = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TxtClublogPass = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TxtClublogApi = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.TxtEqslUser = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.TxtEqslPass = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.TxtQrzApi = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.TxtTqslProgram = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.TxtTqslLocation = New System.Windows.Forms.TextBox()
        Me.BtnSave = New System.Windows.Forms.Button()
        Me.BtnClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(14, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.AutoSize = True
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Call Sign Stasiun"
        '
        'TxtCall
        '
        Me.TxtCall.Location = New System.Drawing.Point(184, 14)
        Me.TxtCall.Name = "TxtCall"
        Me.TxtCall.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtCall.Size = New System.Drawing.Size(250, 20)
        Me.TxtCall.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(14, 45)
        Me.Label2.Name = "Label2"
        Me.Label2.AutoSize = True
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Nama Operator"
        '
        'TxtName
        '
        Me.TxtName.Location = New System.Drawing.Point(184, 42)
        Me.TxtName.Name = "TxtName"
        Me.TxtName.Size = New System.Drawing.Size(250, 20)
        Me.TxtName.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(14, 73)
        Me.Label3.Name = "Label3"
        Me.Label3.AutoSize = True
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Home Call Operator"
        '
        'TxtHomeCall
        '
        Me.TxtHomeCall.Location = New System.Drawing.Point(184, 70)
        Me.TxtHomeCall.Name = "TxtHomeCall"
        Me.TxtHomeCall.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtHomeCall.Size = New System.Drawing.Size(250, 20)
        Me.TxtHomeCall.TabIndex = 5
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(14, 101)
        Me.Label4.Name = "Label4"
        Me.Label4.AutoSize = True
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Email Stasiun"
        '
        'TxtEmail
        '
        Me.TxtEmail.Location = New System.Drawing.Point(184, 98)
        Me.TxtEmail.Name = "TxtEmail"
        Me.TxtEmail.Size = New System.Drawing.Size(250, 20)
        Me.TxtEmail.TabIndex = 7
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(14, 129)
        Me.Label5.Name = "Label5"
        Me.Label5.AutoSize = True
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "HRDLog Call Sign"
        '
        'TxtHrdlogCall
        '
        Me.TxtHrdlogCall.Location = New System.Drawing.Point(184, 126)
        Me.TxtHrdlogCall.Name = "TxtHrdlogCall"
        Me.TxtHrdlogCall.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtHrdlogCall.Size = New System.Drawing.Size(250, 20)
        Me.TxtHrdlogCall.TabIndex = 9
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(14, 157)
        Me.Label6.Name = "Label6"
        Me.Label6.AutoSize = True
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "HRDLog Upload Code"
        '
        'TxtHrdlogCode
        '
        Me.TxtHrdlogCode.Location = New System.Drawing.Point(184, 154)
        Me.TxtHrdlogCode.Name = "TxtHrdlogCode"
        Me.TxtHrdlogCode.Size = New System.Drawing.Size(250, 20)
        Me.TxtHrdlogCode.TabIndex = 11
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(14, 185)
        Me.Label7.Name = "Label7"
        Me.Label7.AutoSize = True
        Me.Label7.TabIndex = 12
        Me.Label7.Text = "Club Log Email"
        '
        'TxtClublogEmail
        '
        Me.TxtClublogEmail.Location = New System.Drawing.Point(184, 182)
        Me.TxtClublogEmail.Name = "TxtClublogEmail"
        Me.TxtClublogEmail.Size = New System.Drawing.Size(250, 20)
        Me.TxtClublogEmail.TabIndex = 13
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(14, 213)
        Me.Label8.Name = "Label8"
        Me.Label8.AutoSize = True
        Me.Label8.TabIndex = 14
        Me.Label8.Text = "Club Log Password"
        '
        'TxtClublogPass
        '
        Me.TxtClublogPass.Location = New System.Drawing.Point(184, 210)
        Me.TxtClublogPass.Name = "TxtClublogPass"
        Me.TxtClublogPass.UseSystemPasswordChar = True
        Me.TxtClublogPass.Size = New System.Drawing.Size(250, 20)
        Me.TxtClublogPass.TabIndex = 15
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(14, 241)
        Me.Label9.Name = "Label9"
        Me.Label9.AutoSize = True
        Me.Label9.TabIndex = 16
        Me.Label9.Text = "Club Log API Key"
        '
        'TxtClublogApi
        '
        Me.TxtClublogApi.Location = New System.Drawing.Point(184, 238)
        Me.TxtClublogApi.Name = "TxtClublogApi"
        Me.TxtClublogApi.Size = New System.Drawing.Size(250, 20)
        Me.TxtClublogApi.TabIndex = 17
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(14, 269)
        Me.Label10.Name = "Label10"
        Me.Label10.AutoSize = True
        Me.Label10.TabIndex = 18
        Me.Label10.Text = "eQSL User"
        '
        'TxtEqslUser
        '
        Me.TxtEqslUser.Location = New System.Drawing.Point(184, 266)
        Me.TxtEqslUser.Name = "TxtEqslUser"
        Me.TxtEqslUser.Size = New System.Drawing.Size(250, 20)
        Me.TxtEqslUser.TabIndex = 19
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(14, 297)
        Me.Label11.Name = "Label11"
        Me.Label11.AutoSize = True
        Me.Label11.TabIndex = 20
        Me.Label11.Text = "eQSL Password"
        '
        'TxtEqslPass
        '
        Me.TxtEqslPass.Location = New System.Drawing.Point(184, 294)
        Me.TxtEqslPass.Name = "TxtEqslPass"
        Me.TxtEqslPass.UseSystemPasswordChar = True
        Me.TxtEqslPass.Size = New System.Drawing.Size(250, 20)
        Me.TxtEqslPass.TabIndex = 21
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(14, 325)
        Me.Label12.Name = "Label12"
        Me.Label12.AutoSize = True
        Me.Label12.TabIndex = 22
        Me.Label12.Text = "QRZ Logbook API Key"
        '
        'TxtQrzApi
        '
        Me.TxtQrzApi.Location = New System.Drawing.Point(184, 322)
        Me.TxtQrzApi.Name = "TxtQrzApi"
        Me.TxtQrzApi.Size = New System.Drawing.Size(250, 20)
        Me.TxtQrzApi.TabIndex = 23
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(14, 353)
        Me.Label13.Name = "Label13"
        Me.Label13.AutoSize = True
        Me.Label13.TabIndex = 24
        Me.Label13.Text = "Program TQSL (LoTW)"
        '
        'TxtTqslProgram
        '
        Me.TxtTqslProgram.Location = New System.Drawing.Point(184, 350)
        Me.TxtTqslProgram.Name = "TxtTqslProgram"
        Me.TxtTqslProgram.Size = New System.Drawing.Size(250, 20)
        Me.TxtTqslProgram.TabIndex = 25
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(14, 381)
        Me.Label14.Name = "Label14"
        Me.Label14.AutoSize = True
        Me.Label14.TabIndex = 26
        Me.Label14.Text = "Station Location TQSL"
        '
        'TxtTqslLocation
        '
        Me.TxtTqslLocation.Location = New System.Drawing.Point(184, 378)
        Me.TxtTqslLocation.Name = "TxtTqslLocation"
        Me.TxtTqslLocation.Size = New System.Drawing.Size(250, 20)
        Me.TxtTqslLocation.TabIndex = 27
        '
        'BtnSave
        '
        Me.BtnSave.Location = New System.Drawing.Point(14, 410)
        Me.BtnSave.Name = "BtnSave"
        Me.BtnSave.Size = New System.Drawing.Size(75, 23)
        Me.BtnSave.TabIndex = 28
        Me.BtnSave.Text = "Save"
        Me.BtnSave.UseVisualStyleBackColor = True
        '
        'BtnClose
        '
        Me.BtnClose.Location = New System.Drawing.Point(359, 410)
        Me.BtnClose.Name = "BtnClose"
        Me.BtnClose.Size = New System.Drawing.Size(75, 23)
        Me.BtnClose.TabIndex = 29
        Me.BtnClose.Text = "Close"
        Me.BtnClose.UseVisualStyleBackColor = True
        '
        'QSO_Settings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(450, 445)
        Me.Controls.Add(Me.BtnClose)
        Me.Controls.Add(Me.BtnSave)
        Me.Controls.Add(Me.TxtTqslLocation)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.TxtTqslProgram)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.TxtQrzApi)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.TxtEqslPass)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.TxtEqslUser)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.TxtClublogApi)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.TxtClublogPass)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.TxtClublogEmail)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.TxtHrdlogCode)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.TxtHrdlogCall)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.TxtEmail)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.TxtHomeCall)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.TxtName)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TxtCall)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.Name = "QSO_Settings"
        Me.Text = "Setting"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TxtCall As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TxtName As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TxtHomeCall As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TxtEmail As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TxtHrdlogCall As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TxtHrdlogCode As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TxtClublogEmail As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents TxtClublogPass As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents TxtClublogApi As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents TxtEqslUser As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents TxtEqslPass As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents TxtQrzApi As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents TxtTqslProgram As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents TxtTqslLocation As System.Windows.Forms.TextBox
    Friend WithEvents BtnSave As System.Windows.Forms.Button
    Friend WithEvents BtnClose As System.Windows.Forms.Button
End Class
