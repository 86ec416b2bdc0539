<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class QSO_Premium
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
        Me.LblMember = New System.Windows.Forms.Label()
        Me.LblInfo = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TxtPicture = New System.Windows.Forms.TextBox()
        Me.BtnBrowse = New System.Windows.Forms.Button()
        Me.RbHorizontal = New System.Windows.Forms.RadioButton()
        Me.RbVertical = New System.Windows.Forms.RadioButton()
        Me.BtnAdd = New System.Windows.Forms.Button()
        Me.BtnClose = New System.Windows.Forms.Button()
        Me.OFD = New System.Windows.Forms.OpenFileDialog()
        Me.SuspendLayout()
        '
        'LblMember
        '
        Me.LblMember.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblMember.Location = New System.Drawing.Point(14, 12)
        Me.LblMember.Name = "LblMember"
        Me.LblMember.AutoSize = True
        Me.LblMember.TabIndex = 0
        Me.LblMember.Text = "Basic Member"
        '
        'LblInfo
        '
        Me.LblInfo.Location = New System.Drawing.Point(14, 42)
        Me.LblInfo.Name = "LblInfo"
        Me.LblInfo.Size = New System.Drawing.Size(420, 30)
        Me.LblInfo.TabIndex = 1
        Me.LblInfo.Text = ""
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(14, 80)
        Me.Label1.Name = "Label1"
        Me.Label1.AutoSize = True
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Gambar QSL (JPG)"
        '
        'TxtPicture
        '
        Me.TxtPicture.Location = New System.Drawing.Point(130, 77)
        Me.TxtPicture.Name = "TxtPicture"
        Me.TxtPicture.ReadOnly = True
        Me.TxtPicture.Size = New System.Drawing.Size(220, 20)
        Me.TxtPicture.TabIndex = 3
        '
        'BtnBrowse
        '
        Me.BtnBrowse.Location = New System.Drawing.Point(359, 75)
        Me.BtnBrowse.Name = "BtnBrowse"
        Me.BtnBrowse.Size = New System.Drawing.Size(75, 23)
        Me.BtnBrowse.TabIndex = 4
        Me.BtnBrowse.Text = "Browse"
        Me.BtnBrowse.UseVisualStyleBackColor = True
        '
        'RbHorizontal
        '
        Me.RbHorizontal.Location = New System.Drawing.Point(130, 105)
        Me.RbHorizontal.Name = "RbHorizontal"
        Me.RbHorizontal.AutoSize = True
        Me.RbHorizontal.Checked = True
        Me.RbHorizontal.TabIndex = 5
        Me.RbHorizontal.Text = "Horizontal (h_)"
        Me.RbHorizontal.UseVisualStyleBackColor = True
        '
        'RbVertical
        '
        Me.RbVertical.Location = New System.Drawing.Point(250, 105)
        Me.RbVertical.Name = "RbVertical"
        Me.RbVertical.AutoSize = True
        Me.RbVertical.TabIndex = 6
        Me.RbVertical.Text = "Vertical (v_)"
        Me.RbVertical.UseVisualStyleBackColor = True
        '
        'BtnAdd
        '
        Me.BtnAdd.Location = New System.Drawing.Point(14, 135)
        Me.BtnAdd.Name = "BtnAdd"
        Me.BtnAdd.Size = New System.Drawing.Size(110, 23)
        Me.BtnAdd.TabIndex = 7
        Me.BtnAdd.Text = "Tambah Gambar"
        Me.BtnAdd.UseVisualStyleBackColor = True
        '
        'BtnClose
        '
        Me.BtnClose.Location = New System.Drawing.Point(359, 135)
        Me.BtnClose.Name = "BtnClose"
        Me.BtnClose.Size = New System.Drawing.Size(75, 23)
        Me.BtnClose.TabIndex = 8
        Me.BtnClose.Text = "Close"
        Me.BtnClose.UseVisualStyleBackColor = True
        '
        'QSO_Premium
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(450, 170)
        Me.Controls.Add(Me.BtnClose)
        Me.Controls.Add(Me.BtnAdd)
        Me.Controls.Add(Me.RbVertical)
        Me.Controls.Add(Me.RbHorizontal)
        Me.Controls.Add(Me.BtnBrowse)
        Me.Controls.Add(Me.TxtPicture)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.LblInfo)
        Me.Controls.Add(Me.LblMember)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.Name = "QSO_Premium"
        Me.Text = "Premium"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LblMember As System.Windows.Forms.Label
    Friend WithEvents LblInfo As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TxtPicture As System.Windows.Forms.TextBox
    Friend WithEvents BtnBrowse As System.Windows.Forms.Button
    Friend WithEvents RbHorizontal As System.Windows.Forms.RadioButton
    Friend WithEvents RbVertical As System.Windows.Forms.RadioButton
    Friend WithEvents BtnAdd As System.Windows.Forms.Button
    Friend WithEvents BtnClose As System.Windows.Forms.Button
    Friend WithEvents OFD As System.Windows.Forms.OpenFileDialog
End Class
