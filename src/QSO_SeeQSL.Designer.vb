<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class QSO_SeeQSL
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(QSO_SeeQSL))
        Me.PictQSL = New System.Windows.Forms.PictureBox()
        CType(Me.PictQSL, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictQSL
        '
        Me.PictQSL.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictQSL.Image = CType(resources.GetObject("PictQSL.Image"), System.Drawing.Image)
        Me.PictQSL.Location = New System.Drawing.Point(0, 0)
        Me.PictQSL.Name = "PictQSL"
        Me.PictQSL.Size = New System.Drawing.Size(800, 450)
        Me.PictQSL.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictQSL.TabIndex = 1
        Me.PictQSL.TabStop = False
        '
        'QSO_SeeQSL
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Controls.Add(Me.PictQSL)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "QSO_SeeQSL"
        Me.Text = "QSO_SeeQSL"
        CType(Me.PictQSL, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents PictQSL As System.Windows.Forms.PictureBox
End Class
