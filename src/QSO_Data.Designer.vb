<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class QSO_Data
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(QSO_Data))
        Me.Label10 = New System.Windows.Forms.Label()
        Me.TxtMyRST = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TxtBand = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.LblQSO_id = New System.Windows.Forms.Label()
        Me.LblDatabase = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.OFD = New System.Windows.Forms.OpenFileDialog()
        Me.TimerUTC = New System.Windows.Forms.Timer(Me.components)
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog()
        Me.BtnTanggal = New System.Windows.Forms.Button()
        Me.LblUTC = New System.Windows.Forms.Label()
        Me.CboMode = New System.Windows.Forms.ComboBox()
        Me.TxtCallsign = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.DTP_Tanggal = New System.Windows.Forms.DateTimePicker()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TxtOperator = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TxtRST = New System.Windows.Forms.TextBox()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.LblPesan = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.LblMyCallsign = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.ChkAutoDate = New System.Windows.Forms.CheckBox()
        Me.TxtFreq = New System.Windows.Forms.TextBox()
        Me.ChkInternet = New System.Windows.Forms.CheckBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.LblInternet = New System.Windows.Forms.Label()
        Me.TxtStx = New System.Windows.Forms.TextBox()
        Me.TxtSrx = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.RtbAddress = New System.Windows.Forms.RichTextBox()
        Me.BtnAddress = New System.Windows.Forms.Button()
        Me.BtnPrint = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.TxtFont = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TxtAmplopAtas = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TxtAmplopKiri = New System.Windows.Forms.TextBox()
        Me.LblUnix = New System.Windows.Forms.Label()
        Me.BtnChkRadio = New System.Windows.Forms.Button()
        Me.LblRig = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(39, 288)
        Me.Label10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(89, 20)
        Me.Label10.TabIndex = 364
        Me.Label10.Text = "RST Rcvd"
        '
        'TxtMyRST
        '
        Me.TxtMyRST.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtMyRST.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TxtMyRST.Location = New System.Drawing.Point(220, 285)
        Me.TxtMyRST.Margin = New System.Windows.Forms.Padding(4)
        Me.TxtMyRST.MaxLength = 3
        Me.TxtMyRST.Name = "TxtMyRST"
        Me.TxtMyRST.Size = New System.Drawing.Size(49, 26)
        Me.TxtMyRST.TabIndex = 374
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(402, 195)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(45, 20)
        Me.Label3.TabIndex = 396
        Me.Label3.Text = "MHz"
        '
        'TxtBand
        '
        Me.TxtBand.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtBand.Enabled = False
        Me.TxtBand.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtBand.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TxtBand.Location = New System.Drawing.Point(541, 195)
        Me.TxtBand.Margin = New System.Windows.Forms.Padding(4)
        Me.TxtBand.MaxLength = 4
        Me.TxtBand.Name = "TxtBand"
        Me.TxtBand.Size = New System.Drawing.Size(108, 22)
        Me.TxtBand.TabIndex = 369
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(481, 198)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(44, 16)
        Me.Label1.TabIndex = 395
        Me.Label1.Text = "Band"
        '
        'LblQSO_id
        '
        Me.LblQSO_id.AutoSize = True
        Me.LblQSO_id.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblQSO_id.Location = New System.Drawing.Point(371, 12)
        Me.LblQSO_id.Name = "LblQSO_id"
        Me.LblQSO_id.Size = New System.Drawing.Size(71, 20)
        Me.LblQSO_id.TabIndex = 208
        Me.LblQSO_id.Text = "QSO ID"
        '
        'LblDatabase
        '
        Me.LblDatabase.AutoSize = True
        Me.LblDatabase.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblDatabase.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LblDatabase.Location = New System.Drawing.Point(203, 12)
        Me.LblDatabase.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblDatabase.Name = "LblDatabase"
        Me.LblDatabase.Size = New System.Drawing.Size(63, 20)
        Me.LblDatabase.TabIndex = 60
        Me.LblDatabase.Text = "Label8"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(4, 12)
        Me.Label12.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(90, 20)
        Me.Label12.TabIndex = 0
        Me.Label12.Text = "Your QSO"
        '
        'OFD
        '
        Me.OFD.FileName = "OpenFileDialog1"
        '
        'TimerUTC
        '
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Icon = CType(resources.GetObject("PrintPreviewDialog1.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.Visible = False
        '
        'BtnTanggal
        '
        Me.BtnTanggal.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.BtnTanggal.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnTanggal.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnTanggal.ForeColor = System.Drawing.Color.Red
        Me.BtnTanggal.Location = New System.Drawing.Point(420, 97)
        Me.BtnTanggal.Name = "BtnTanggal"
        Me.BtnTanggal.Size = New System.Drawing.Size(75, 23)
        Me.BtnTanggal.TabIndex = 388
        Me.BtnTanggal.Text = "<-- UTC"
        Me.BtnTanggal.UseVisualStyleBackColor = False
        '
        'LblUTC
        '
        Me.LblUTC.AutoSize = True
        Me.LblUTC.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblUTC.Location = New System.Drawing.Point(501, 101)
        Me.LblUTC.Name = "LblUTC"
        Me.LblUTC.Size = New System.Drawing.Size(39, 16)
        Me.LblUTC.TabIndex = 387
        Me.LblUTC.Text = "UTC"
        '
        'CboMode
        '
        Me.CboMode.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CboMode.Items.AddRange(New Object() {"SSB", "USB", "LSB", "CW", "RTTY", "FT8", "FT4", "DIGITALVOICE", "FM", "APRS", "PKT"})
        Me.CboMode.Location = New System.Drawing.Point(220, 221)
        Me.CboMode.MaxLength = 4
        Me.CboMode.Name = "CboMode"
        Me.CboMode.Size = New System.Drawing.Size(174, 28)
        Me.CboMode.TabIndex = 371
        '
        'TxtCallsign
        '
        Me.TxtCallsign.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtCallsign.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtCallsign.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TxtCallsign.Location = New System.Drawing.Point(220, 128)
        Me.TxtCallsign.Margin = New System.Windows.Forms.Padding(4)
        Me.TxtCallsign.MaxLength = 13
        Me.TxtCallsign.Name = "TxtCallsign"
        Me.TxtCallsign.Size = New System.Drawing.Size(174, 26)
        Me.TxtCallsign.TabIndex = 366
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label16.Location = New System.Drawing.Point(39, 226)
        Me.Label16.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(53, 20)
        Me.Label16.TabIndex = 385
        Me.Label16.Text = "Mode"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label15.Location = New System.Drawing.Point(39, 195)
        Me.Label15.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(93, 20)
        Me.Label15.TabIndex = 384
        Me.Label15.Text = "Frequency"
        '
        'DTP_Tanggal
        '
        Me.DTP_Tanggal.CustomFormat = "dd/MM/yyyy HH:mm:ss"
        Me.DTP_Tanggal.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DTP_Tanggal.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DTP_Tanggal.Location = New System.Drawing.Point(220, 97)
        Me.DTP_Tanggal.Name = "DTP_Tanggal"
        Me.DTP_Tanggal.Size = New System.Drawing.Size(194, 26)
        Me.DTP_Tanggal.TabIndex = 365
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(39, 133)
        Me.Label11.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(80, 20)
        Me.Label11.TabIndex = 383
        Me.Label11.Text = "Call Sign"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(39, 164)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(80, 20)
        Me.Label6.TabIndex = 380
        Me.Label6.Text = "Operator"
        '
        'TxtOperator
        '
        Me.TxtOperator.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtOperator.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TxtOperator.Location = New System.Drawing.Point(220, 159)
        Me.TxtOperator.Margin = New System.Windows.Forms.Padding(4)
        Me.TxtOperator.MaxLength = 30
        Me.TxtOperator.Name = "TxtOperator"
        Me.TxtOperator.Size = New System.Drawing.Size(292, 26)
        Me.TxtOperator.TabIndex = 368
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(39, 257)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(87, 20)
        Me.Label7.TabIndex = 381
        Me.Label7.Text = "RST Sent"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(39, 102)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(48, 20)
        Me.Label5.TabIndex = 379
        Me.Label5.Text = "Date"
        '
        'TxtRST
        '
        Me.TxtRST.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtRST.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TxtRST.Location = New System.Drawing.Point(220, 254)
        Me.TxtRST.Margin = New System.Windows.Forms.Padding(4)
        Me.TxtRST.MaxLength = 3
        Me.TxtRST.Name = "TxtRST"
        Me.TxtRST.Size = New System.Drawing.Size(49, 26)
        Me.TxtRST.TabIndex = 372
        '
        'btnClose
        '
        Me.btnClose.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnClose.Location = New System.Drawing.Point(327, 368)
        Me.btnClose.Margin = New System.Windows.Forms.Padding(4)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(100, 28)
        Me.btnClose.TabIndex = 383
        Me.btnClose.Text = "&Close"
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'btnSave
        '
        Me.btnSave.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSave.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSave.Location = New System.Drawing.Point(225, 366)
        Me.btnSave.Margin = New System.Windows.Forms.Padding(4)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(94, 30)
        Me.btnSave.TabIndex = 382
        Me.btnSave.Text = "&Save"
        Me.btnSave.UseVisualStyleBackColor = False
        '
        'LblPesan
        '
        Me.LblPesan.AutoSize = True
        Me.LblPesan.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.LblPesan.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblPesan.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LblPesan.Location = New System.Drawing.Point(39, 400)
        Me.LblPesan.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblPesan.Name = "LblPesan"
        Me.LblPesan.Size = New System.Drawing.Size(151, 20)
        Me.LblPesan.TabIndex = 377
        Me.LblPesan.Text = "Pesan dari sistem"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.DeepSkyBlue
        Me.Panel1.Controls.Add(Me.LblMyCallsign)
        Me.Panel1.Controls.Add(Me.LblQSO_id)
        Me.Panel1.Controls.Add(Me.LblDatabase)
        Me.Panel1.Controls.Add(Me.Label12)
        Me.Panel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Panel1.Location = New System.Drawing.Point(12, 26)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(652, 38)
        Me.Panel1.TabIndex = 375
        '
        'LblMyCallsign
        '
        Me.LblMyCallsign.AutoSize = True
        Me.LblMyCallsign.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblMyCallsign.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LblMyCallsign.Location = New System.Drawing.Point(542, 12)
        Me.LblMyCallsign.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblMyCallsign.Name = "LblMyCallsign"
        Me.LblMyCallsign.Size = New System.Drawing.Size(94, 20)
        Me.LblMyCallsign.TabIndex = 238
        Me.LblMyCallsign.Text = "MyCallsign"
        '
        'PictureBox1
        '
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Enabled = False
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(684, 587)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 401
        Me.PictureBox1.TabStop = False
        '
        'ChkAutoDate
        '
        Me.ChkAutoDate.AutoSize = True
        Me.ChkAutoDate.Location = New System.Drawing.Point(163, 101)
        Me.ChkAutoDate.Name = "ChkAutoDate"
        Me.ChkAutoDate.Size = New System.Drawing.Size(51, 17)
        Me.ChkAutoDate.TabIndex = 402
        Me.ChkAutoDate.Text = "Auto "
        Me.ChkAutoDate.UseVisualStyleBackColor = True
        '
        'TxtFreq
        '
        Me.TxtFreq.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtFreq.ForeColor = System.Drawing.Color.Black
        Me.TxtFreq.Location = New System.Drawing.Point(220, 190)
        Me.TxtFreq.Margin = New System.Windows.Forms.Padding(4)
        Me.TxtFreq.MaxLength = 10
        Me.TxtFreq.Name = "TxtFreq"
        Me.TxtFreq.Size = New System.Drawing.Size(174, 26)
        Me.TxtFreq.TabIndex = 370
        '
        'ChkInternet
        '
        Me.ChkInternet.AutoSize = True
        Me.ChkInternet.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkInternet.ForeColor = System.Drawing.Color.Red
        Me.ChkInternet.Location = New System.Drawing.Point(220, 67)
        Me.ChkInternet.Name = "ChkInternet"
        Me.ChkInternet.Size = New System.Drawing.Size(73, 24)
        Me.ChkInternet.TabIndex = 364
        Me.ChkInternet.Text = "Online"
        Me.ChkInternet.UseVisualStyleBackColor = True
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(182, 346)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(330, 16)
        Me.Label23.TabIndex = 427
        Me.Label23.Text = "Alt+S untuk merekam, Alt+C untuk keluar/membatalkan"
        '
        'LblInternet
        '
        Me.LblInternet.AutoSize = True
        Me.LblInternet.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblInternet.ForeColor = System.Drawing.Color.Red
        Me.LblInternet.Location = New System.Drawing.Point(39, 371)
        Me.LblInternet.Name = "LblInternet"
        Me.LblInternet.Size = New System.Drawing.Size(73, 20)
        Me.LblInternet.TabIndex = 424
        Me.LblInternet.Text = "Label23"
        '
        'TxtStx
        '
        Me.TxtStx.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtStx.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TxtStx.Location = New System.Drawing.Point(345, 254)
        Me.TxtStx.Margin = New System.Windows.Forms.Padding(4)
        Me.TxtStx.MaxLength = 3
        Me.TxtStx.Name = "TxtStx"
        Me.TxtStx.Size = New System.Drawing.Size(49, 26)
        Me.TxtStx.TabIndex = 373
        '
        'TxtSrx
        '
        Me.TxtSrx.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSrx.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TxtSrx.Location = New System.Drawing.Point(345, 285)
        Me.TxtSrx.Margin = New System.Windows.Forms.Padding(4)
        Me.TxtSrx.MaxLength = 3
        Me.TxtSrx.Name = "TxtSrx"
        Me.TxtSrx.Size = New System.Drawing.Size(49, 26)
        Me.TxtSrx.TabIndex = 375
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label24.Location = New System.Drawing.Point(289, 257)
        Me.Label24.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(43, 20)
        Me.Label24.TabIndex = 430
        Me.Label24.Text = "STX"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label25.Location = New System.Drawing.Point(286, 288)
        Me.Label25.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(46, 20)
        Me.Label25.TabIndex = 431
        Me.Label25.Text = "SRX"
        '
        'RtbAddress
        '
        Me.RtbAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RtbAddress.Location = New System.Drawing.Point(43, 466)
        Me.RtbAddress.Name = "RtbAddress"
        Me.RtbAddress.Size = New System.Drawing.Size(215, 107)
        Me.RtbAddress.TabIndex = 432
        Me.RtbAddress.Text = ""
        '
        'BtnAddress
        '
        Me.BtnAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnAddress.Location = New System.Drawing.Point(43, 435)
        Me.BtnAddress.Name = "BtnAddress"
        Me.BtnAddress.Size = New System.Drawing.Size(215, 25)
        Me.BtnAddress.TabIndex = 433
        Me.BtnAddress.Text = "Periksa Alamat di &QRZ"
        Me.BtnAddress.UseVisualStyleBackColor = True
        '
        'BtnPrint
        '
        Me.BtnPrint.BackColor = System.Drawing.Color.Tomato
        Me.BtnPrint.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnPrint.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BtnPrint.Location = New System.Drawing.Point(190, 38)
        Me.BtnPrint.Margin = New System.Windows.Forms.Padding(4)
        Me.BtnPrint.Name = "BtnPrint"
        Me.BtnPrint.Size = New System.Drawing.Size(80, 28)
        Me.BtnPrint.TabIndex = 436
        Me.BtnPrint.Text = "&Print"
        Me.BtnPrint.UseVisualStyleBackColor = False
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.DeepSkyBlue
        Me.Panel2.Controls.Add(Me.BtnPrint)
        Me.Panel2.Controls.Add(Me.Label14)
        Me.Panel2.Controls.Add(Me.ListBox1)
        Me.Panel2.Controls.Add(Me.Label13)
        Me.Panel2.Controls.Add(Me.TxtFont)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.TxtAmplopAtas)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.TxtAmplopKiri)
        Me.Panel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Panel2.Location = New System.Drawing.Point(280, 438)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(355, 138)
        Me.Panel2.TabIndex = 437
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.Color.DeepSkyBlue
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label14.Location = New System.Drawing.Point(6, 73)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(62, 20)
        Me.Label14.TabIndex = 133
        Me.Label14.Text = "Printer"
        '
        'ListBox1
        '
        Me.ListBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListBox1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.ItemHeight = 16
        Me.ListBox1.Location = New System.Drawing.Point(72, 69)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(232, 52)
        Me.ListBox1.TabIndex = 132
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.DeepSkyBlue
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Location = New System.Drawing.Point(11, 41)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(72, 16)
        Me.Label13.TabIndex = 131
        Me.Label13.Text = "Font Size"
        '
        'TxtFont
        '
        Me.TxtFont.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtFont.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TxtFont.Location = New System.Drawing.Point(118, 38)
        Me.TxtFont.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.TxtFont.Name = "TxtFont"
        Me.TxtFont.Size = New System.Drawing.Size(44, 22)
        Me.TxtFont.TabIndex = 130
        Me.TxtFont.Text = "10"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.DeepSkyBlue
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(11, 12)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(82, 16)
        Me.Label2.TabIndex = 125
        Me.Label2.Text = "Batas atas"
        '
        'TxtAmplopAtas
        '
        Me.TxtAmplopAtas.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtAmplopAtas.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TxtAmplopAtas.Location = New System.Drawing.Point(118, 10)
        Me.TxtAmplopAtas.Margin = New System.Windows.Forms.Padding(4)
        Me.TxtAmplopAtas.Name = "TxtAmplopAtas"
        Me.TxtAmplopAtas.Size = New System.Drawing.Size(40, 22)
        Me.TxtAmplopAtas.TabIndex = 126
        Me.TxtAmplopAtas.Text = "200"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.DeepSkyBlue
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(172, 12)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(73, 16)
        Me.Label4.TabIndex = 127
        Me.Label4.Text = "Batas kiri"
        '
        'TxtAmplopKiri
        '
        Me.TxtAmplopKiri.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtAmplopKiri.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TxtAmplopKiri.Location = New System.Drawing.Point(264, 10)
        Me.TxtAmplopKiri.Margin = New System.Windows.Forms.Padding(4)
        Me.TxtAmplopKiri.Name = "TxtAmplopKiri"
        Me.TxtAmplopKiri.Size = New System.Drawing.Size(40, 22)
        Me.TxtAmplopKiri.TabIndex = 128
        Me.TxtAmplopKiri.Text = "250"
        '
        'LblUnix
        '
        Me.LblUnix.AutoSize = True
        Me.LblUnix.Location = New System.Drawing.Point(420, 123)
        Me.LblUnix.Name = "LblUnix"
        Me.LblUnix.Size = New System.Drawing.Size(39, 13)
        Me.LblUnix.TabIndex = 438
        Me.LblUnix.Text = "Label8"
        Me.LblUnix.Visible = False
        '
        'BtnChkRadio
        '
        Me.BtnChkRadio.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnChkRadio.Location = New System.Drawing.Point(39, 315)
        Me.BtnChkRadio.Name = "BtnChkRadio"
        Me.BtnChkRadio.Size = New System.Drawing.Size(67, 31)
        Me.BtnChkRadio.TabIndex = 439
        Me.BtnChkRadio.Text = "Radio"
        Me.BtnChkRadio.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnChkRadio.UseVisualStyleBackColor = True
        '
        'LblRig
        '
        Me.LblRig.AutoSize = True
        Me.LblRig.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.LblRig.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblRig.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LblRig.Location = New System.Drawing.Point(220, 320)
        Me.LblRig.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblRig.Name = "LblRig"
        Me.LblRig.Size = New System.Drawing.Size(36, 20)
        Me.LblRig.TabIndex = 441
        Me.LblRig.Text = "Rig"
        '
        'QSO_Data
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.ClientSize = New System.Drawing.Size(684, 587)
        Me.Controls.Add(Me.LblRig)
        Me.Controls.Add(Me.BtnChkRadio)
        Me.Controls.Add(Me.LblUnix)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.BtnAddress)
        Me.Controls.Add(Me.RtbAddress)
        Me.Controls.Add(Me.Label25)
        Me.Controls.Add(Me.Label24)
        Me.Controls.Add(Me.TxtSrx)
        Me.Controls.Add(Me.TxtStx)
        Me.Controls.Add(Me.Label23)
        Me.Controls.Add(Me.ChkInternet)
        Me.Controls.Add(Me.LblInternet)
        Me.Controls.Add(Me.TxtFreq)
        Me.Controls.Add(Me.ChkAutoDate)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.TxtMyRST)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.TxtBand)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.BtnTanggal)
        Me.Controls.Add(Me.LblUTC)
        Me.Controls.Add(Me.CboMode)
        Me.Controls.Add(Me.TxtCallsign)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.DTP_Tanggal)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.TxtOperator)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.TxtRST)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.LblPesan)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "QSO_Data"
        Me.Text = "Data Entry or Edit"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label10 As Label
    Friend WithEvents TxtMyRST As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents TxtBand As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents LblQSO_id As Label
    Friend WithEvents LblDatabase As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents OFD As OpenFileDialog
    Friend WithEvents TimerUTC As Timer
    Friend WithEvents PrintPreviewDialog1 As PrintPreviewDialog
    Friend WithEvents BtnTanggal As Button
    Friend WithEvents LblUTC As Label
    Friend WithEvents CboMode As ComboBox
    Friend WithEvents TxtCallsign As TextBox
    Friend WithEvents Label16 As Label
    Friend WithEvents Label15 As Label
    Friend WithEvents DTP_Tanggal As DateTimePicker
    Friend WithEvents Label11 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents TxtOperator As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents TxtRST As TextBox
    Friend WithEvents btnClose As Button
    Friend WithEvents btnSave As Button
    Friend WithEvents LblPesan As Label
    Friend WithEvents Panel1 As Panel
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents LblMyCallsign As Label
    Friend WithEvents ChkAutoDate As CheckBox
    Friend WithEvents TxtFreq As TextBox
    Friend WithEvents ChkInternet As CheckBox
    Friend WithEvents Label23 As Label
    Friend WithEvents LblInternet As Label
    Friend WithEvents TxtStx As TextBox
    Friend WithEvents TxtSrx As TextBox
    Friend WithEvents Label24 As Label
    Friend WithEvents Label25 As Label
    Friend WithEvents RtbAddress As RichTextBox
    Friend WithEvents BtnAddress As Button
    Friend WithEvents BtnPrint As Button
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Label14 As Label
    Friend WithEvents ListBox1 As ListBox
    Friend WithEvents Label13 As Label
    Friend WithEvents TxtFont As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents TxtAmplopAtas As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents TxtAmplopKiri As TextBox
    Friend WithEvents LblUnix As Label
    Friend WithEvents BtnChkRadio As Button
    Friend WithEvents LblRig As Label
End Class
