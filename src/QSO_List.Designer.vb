Partial Class QSO_List
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TxtCallsign = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.TxtOperator = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.DTP_Awal = New System.Windows.Forms.DateTimePicker()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.DTP_akhir = New System.Windows.Forms.DateTimePicker()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.CboMode = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.CboFrekuensi = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.CboSortOrder = New System.Windows.Forms.ComboBox()
        Me.CboSort1Asc = New System.Windows.Forms.ComboBox()
        Me.CboSort2Asc = New System.Windows.Forms.ComboBox()
        Me.btnSearch = New System.Windows.Forms.Button()
        Me.LblRecnum = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.BtnPrint = New System.Windows.Forms.Button()
        Me.BtnLabel = New System.Windows.Forms.Button()
        Me.BtnCreateADIF = New System.Windows.Forms.Button()
        Me.BtnCSV = New System.Windows.Forms.Button()
        Me.BtnImport = New System.Windows.Forms.Button()
        Me.BtnCall = New System.Windows.Forms.Button()
        Me.BtnAddress = New System.Windows.Forms.Button()
        Me.BtnSetting = New System.Windows.Forms.Button()
        Me.BtnSettings = New System.Windows.Forms.Button()
        Me.BtnEmail = New System.Windows.Forms.Button()
        Me.BtnFileMgmt = New System.Windows.Forms.Button()
        Me.BtnBrowse = New System.Windows.Forms.Button()
        Me.BtnConvert = New System.Windows.Forms.Button()
        Me.BtnProcess = New System.Windows.Forms.Button()
        Me.LblInstall = New System.Windows.Forms.Label()
        Me.LblRig = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.CboPicture = New System.Windows.Forms.ComboBox()
        Me.ChkRandom = New System.Windows.Forms.CheckBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.CboHead = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.CboData = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TxtFolderQSL = New System.Windows.Forms.TextBox()
        Me.ChkAlamat = New System.Windows.Forms.CheckBox()
        Me.ChkKirimEmail = New System.Windows.Forms.CheckBox()
        Me.BtnCreateQSL = New System.Windows.Forms.Button()
        Me.BtnPetunjukQSL = New System.Windows.Forms.Button()
        Me.PctQSL = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.ChkListening = New System.Windows.Forms.CheckBox()
        Me.LblIP = New System.Windows.Forms.Label()
        Me.LblReceive = New System.Windows.Forms.Label()
        Me.TxtResult = New System.Windows.Forms.TextBox()
        Me.LstPrinter = New System.Windows.Forms.ListBox()
        Me.ChkInternet = New System.Windows.Forms.CheckBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.LblUTC = New System.Windows.Forms.Label()
        Me.PictQSL = New System.Windows.Forms.PictureBox()
        Me.lvList = New System.Windows.Forms.ListView()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog()
        Me.SFD = New System.Windows.Forms.SaveFileDialog()
        Me.OFD = New System.Windows.Forms.OpenFileDialog()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PctQSL, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictQSL, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.TxtCallsign)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.TxtOperator)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.DTP_Awal)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.DTP_akhir)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.CboMode)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.CboFrekuensi)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.CboSortOrder)
        Me.GroupBox1.Controls.Add(Me.CboSort1Asc)
        Me.GroupBox1.Controls.Add(Me.CboSort2Asc)
        Me.GroupBox1.Controls.Add(Me.btnSearch)
        Me.GroupBox1.Controls.Add(Me.LblRecnum)
        Me.GroupBox1.Controls.Add(Me.PictureBox1)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 8)
        Me.GroupBox1.Size = New System.Drawing.Size(520, 150)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.Text = "Cari Data"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(10, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.AutoSize = True
        Me.Label1.Text = "Call Sign"
        '
        'TxtCallsign
        '
        Me.TxtCallsign.Location = New System.Drawing.Point(90, 19)
        Me.TxtCallsign.Size = New System.Drawing.Size(130, 20)
        Me.TxtCallsign.Name = "TxtCallsign"
        Me.TxtCallsign.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtCallsign.TabIndex = 1
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(240, 22)
        Me.Label13.Name = "Label13"
        Me.Label13.AutoSize = True
        Me.Label13.Text = "Operator"
        '
        'TxtOperator
        '
        Me.TxtOperator.Location = New System.Drawing.Point(320, 19)
        Me.TxtOperator.Size = New System.Drawing.Size(130, 20)
        Me.TxtOperator.Name = "TxtOperator"
        Me.TxtOperator.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtOperator.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(10, 50)
        Me.Label3.Name = "Label3"
        Me.Label3.AutoSize = True
        Me.Label3.Text = "Dari"
        '
        'DTP_Awal
        '
        Me.DTP_Awal.Location = New System.Drawing.Point(90, 47)
        Me.DTP_Awal.Size = New System.Drawing.Size(145, 20)
        Me.DTP_Awal.Name = "DTP_Awal"
        Me.DTP_Awal.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DTP_Awal.CustomFormat = "dd/MM/yyyy HH:mm:ss"
        Me.DTP_Awal.TabIndex = 3
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(240, 50)
        Me.Label4.Name = "Label4"
        Me.Label4.AutoSize = True
        Me.Label4.Text = "Sampai"
        '
        'DTP_akhir
        '
        Me.DTP_akhir.Location = New System.Drawing.Point(320, 47)
        Me.DTP_akhir.Size = New System.Drawing.Size(145, 20)
        Me.DTP_akhir.Name = "DTP_akhir"
        Me.DTP_akhir.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DTP_akhir.CustomFormat = "dd/MM/yyyy HH:mm:ss"
        Me.DTP_akhir.TabIndex = 4
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(10, 78)
        Me.Label6.Name = "Label6"
        Me.Label6.AutoSize = True
        Me.Label6.Text = "Mode"
        '
        'CboMode
        '
        Me.CboMode.Items.AddRange(New Object() {"SSB", "USB", "LSB", "CW", "RTTY", "FT8", "FT4", "DIGITALVOICE", "FM", "APRS", "PKT"})
        Me.CboMode.Location = New System.Drawing.Point(90, 75)
        Me.CboMode.Size = New System.Drawing.Size(130, 21)
        Me.CboMode.Name = "CboMode"
        Me.CboMode.TabIndex = 5
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(240, 78)
        Me.Label8.Name = "Label8"
        Me.Label8.AutoSize = True
        Me.Label8.Text = "Frekuensi"
        '
        'CboFrekuensi
        '
        Me.CboFrekuensi.Items.AddRange(New Object() {"1.8", "3.5", "7", "10", "14", "18", "21", "24", "28", "50", "144", "430"})
        Me.CboFrekuensi.Location = New System.Drawing.Point(320, 75)
        Me.CboFrekuensi.Size = New System.Drawing.Size(130, 21)
        Me.CboFrekuensi.Name = "CboFrekuensi"
        Me.CboFrekuensi.TabIndex = 6
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(10, 106)
        Me.Label5.Name = "Label5"
        Me.Label5.AutoSize = True
        Me.Label5.Text = "Urut"
        '
        'CboSortOrder
        '
        Me.CboSortOrder.Location = New System.Drawing.Point(90, 103)
        Me.CboSortOrder.Size = New System.Drawing.Size(130, 21)
        Me.CboSortOrder.Name = "CboSortOrder"
        Me.CboSortOrder.TabIndex = 7
        '
        'CboSort1Asc
        '
        Me.CboSort1Asc.Items.AddRange(New Object() {"ASC", "DESC"})
        Me.CboSort1Asc.Location = New System.Drawing.Point(226, 103)
        Me.CboSort1Asc.Size = New System.Drawing.Size(60, 21)
        Me.CboSort1Asc.Name = "CboSort1Asc"
        Me.CboSort1Asc.TabIndex = 8
        Me.CboSort1Asc.Text = "ASC"
        '
        'CboSort2Asc
        '
        Me.CboSort2Asc.Items.AddRange(New Object() {"ASC", "DESC"})
        Me.CboSort2Asc.Location = New System.Drawing.Point(292, 103)
        Me.CboSort2Asc.Size = New System.Drawing.Size(60, 21)
        Me.CboSort2Asc.Name = "CboSort2Asc"
        Me.CboSort2Asc.TabIndex = 9
        Me.CboSort2Asc.Text = "ASC"
        '
        'btnSearch
        '
        Me.btnSearch.Location = New System.Drawing.Point(370, 101)
        Me.btnSearch.Size = New System.Drawing.Size(80, 25)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.TabIndex = 10
        Me.btnSearch.Text = "Cari"
        Me.btnSearch.UseVisualStyleBackColor = True
        '
        'LblRecnum
        '
        Me.LblRecnum.Location = New System.Drawing.Point(10, 130)
        Me.LblRecnum.Name = "LblRecnum"
        Me.LblRecnum.AutoSize = True
        Me.LblRecnum.Text = "0 record(s)"
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(465, 95)
        Me.PictureBox1.Size = New System.Drawing.Size(45, 45)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabStop = False
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(12, 165)
        Me.btnAdd.Size = New System.Drawing.Size(83, 25)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.TabIndex = 11
        Me.btnAdd.Text = "Add QSO"
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'BtnPrint
        '
        Me.BtnPrint.Location = New System.Drawing.Point(99, 165)
        Me.BtnPrint.Size = New System.Drawing.Size(83, 25)
        Me.BtnPrint.Name = "BtnPrint"
        Me.BtnPrint.TabIndex = 12
        Me.BtnPrint.Text = "Print Log"
        Me.BtnPrint.UseVisualStyleBackColor = True
        '
        'BtnLabel
        '
        Me.BtnLabel.Location = New System.Drawing.Point(186, 165)
        Me.BtnLabel.Size = New System.Drawing.Size(83, 25)
        Me.BtnLabel.Name = "BtnLabel"
        Me.BtnLabel.TabIndex = 13
        Me.BtnLabel.Text = "Print Label"
        Me.BtnLabel.UseVisualStyleBackColor = True
        '
        'BtnCreateADIF
        '
        Me.BtnCreateADIF.Location = New System.Drawing.Point(273, 165)
        Me.BtnCreateADIF.Size = New System.Drawing.Size(83, 25)
        Me.BtnCreateADIF.Name = "BtnCreateADIF"
        Me.BtnCreateADIF.TabIndex = 14
        Me.BtnCreateADIF.Text = "Create ADIF"
        Me.BtnCreateADIF.UseVisualStyleBackColor = True
        '
        'BtnCSV
        '
        Me.BtnCSV.Location = New System.Drawing.Point(360, 165)
        Me.BtnCSV.Size = New System.Drawing.Size(83, 25)
        Me.BtnCSV.Name = "BtnCSV"
        Me.BtnCSV.TabIndex = 15
        Me.BtnCSV.Text = "Export CSV"
        Me.BtnCSV.UseVisualStyleBackColor = True
        '
        'BtnImport
        '
        Me.BtnImport.Location = New System.Drawing.Point(447, 165)
        Me.BtnImport.Size = New System.Drawing.Size(83, 25)
        Me.BtnImport.Name = "BtnImport"
        Me.BtnImport.TabIndex = 16
        Me.BtnImport.Text = "Import ADIF"
        Me.BtnImport.UseVisualStyleBackColor = True
        '
        'BtnCall
        '
        Me.BtnCall.Location = New System.Drawing.Point(12, 195)
        Me.BtnCall.Size = New System.Drawing.Size(83, 25)
        Me.BtnCall.Name = "BtnCall"
        Me.BtnCall.TabIndex = 17
        Me.BtnCall.Text = "Backup"
        Me.BtnCall.UseVisualStyleBackColor = True
        '
        'BtnAddress
        '
        Me.BtnAddress.Location = New System.Drawing.Point(99, 195)
        Me.BtnAddress.Size = New System.Drawing.Size(83, 25)
        Me.BtnAddress.Name = "BtnAddress"
        Me.BtnAddress.TabIndex = 18
        Me.BtnAddress.Text = "My Address"
        Me.BtnAddress.UseVisualStyleBackColor = True
        '
        'BtnSetting
        '
        Me.BtnSetting.Location = New System.Drawing.Point(186, 195)
        Me.BtnSetting.Size = New System.Drawing.Size(83, 25)
        Me.BtnSetting.Name = "BtnSetting"
        Me.BtnSetting.TabIndex = 19
        Me.BtnSetting.Text = "Setting"
        Me.BtnSetting.UseVisualStyleBackColor = True
        '
        'BtnSettings
        '
        Me.BtnSettings.Location = New System.Drawing.Point(273, 195)
        Me.BtnSettings.Size = New System.Drawing.Size(83, 25)
        Me.BtnSettings.Name = "BtnSettings"
        Me.BtnSettings.TabIndex = 20
        Me.BtnSettings.Text = "Premium"
        Me.BtnSettings.UseVisualStyleBackColor = True
        '
        'BtnEmail
        '
        Me.BtnEmail.Location = New System.Drawing.Point(360, 195)
        Me.BtnEmail.Size = New System.Drawing.Size(83, 25)
        Me.BtnEmail.Name = "BtnEmail"
        Me.BtnEmail.TabIndex = 21
        Me.BtnEmail.Text = "Email"
        Me.BtnEmail.UseVisualStyleBackColor = True
        '
        'BtnFileMgmt
        '
        Me.BtnFileMgmt.Location = New System.Drawing.Point(447, 195)
        Me.BtnFileMgmt.Size = New System.Drawing.Size(83, 25)
        Me.BtnFileMgmt.Name = "BtnFileMgmt"
        Me.BtnFileMgmt.TabIndex = 22
        Me.BtnFileMgmt.Text = "File QSL"
        Me.BtnFileMgmt.UseVisualStyleBackColor = True
        '
        'BtnBrowse
        '
        Me.BtnBrowse.Location = New System.Drawing.Point(12, 225)
        Me.BtnBrowse.Size = New System.Drawing.Size(83, 22)
        Me.BtnBrowse.Name = "BtnBrowse"
        Me.BtnBrowse.TabIndex = 23
        Me.BtnBrowse.Text = "Browse"
        Me.BtnBrowse.Visible = False
        Me.BtnBrowse.UseVisualStyleBackColor = True
        '
        'BtnConvert
        '
        Me.BtnConvert.Location = New System.Drawing.Point(99, 225)
        Me.BtnConvert.Size = New System.Drawing.Size(83, 22)
        Me.BtnConvert.Name = "BtnConvert"
        Me.BtnConvert.TabIndex = 24
        Me.BtnConvert.Text = "Convert"
        Me.BtnConvert.Visible = False
        Me.BtnConvert.UseVisualStyleBackColor = True
        '
        'BtnProcess
        '
        Me.BtnProcess.Location = New System.Drawing.Point(186, 225)
        Me.BtnProcess.Size = New System.Drawing.Size(83, 22)
        Me.BtnProcess.Name = "BtnProcess"
        Me.BtnProcess.TabIndex = 25
        Me.BtnProcess.Text = "Process"
        Me.BtnProcess.Visible = False
        Me.BtnProcess.UseVisualStyleBackColor = True
        '
        'LblInstall
        '
        Me.LblInstall.Location = New System.Drawing.Point(280, 230)
        Me.LblInstall.Name = "LblInstall"
        Me.LblInstall.AutoSize = True
        Me.LblInstall.Text = ""
        '
        'LblRig
        '
        Me.LblRig.Location = New System.Drawing.Point(400, 230)
        Me.LblRig.Name = "LblRig"
        Me.LblRig.AutoSize = True
        Me.LblRig.Text = ""
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.CboPicture)
        Me.GroupBox2.Controls.Add(Me.ChkRandom)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.CboHead)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.CboData)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.TxtFolderQSL)
        Me.GroupBox2.Controls.Add(Me.ChkAlamat)
        Me.GroupBox2.Controls.Add(Me.ChkKirimEmail)
        Me.GroupBox2.Controls.Add(Me.BtnCreateQSL)
        Me.GroupBox2.Controls.Add(Me.BtnPetunjukQSL)
        Me.GroupBox2.Controls.Add(Me.PctQSL)
        Me.GroupBox2.Controls.Add(Me.PictureBox2)
        Me.GroupBox2.Location = New System.Drawing.Point(540, 8)
        Me.GroupBox2.Size = New System.Drawing.Size(390, 180)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabIndex = 30
        Me.GroupBox2.Text = "QSL Card"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(10, 22)
        Me.Label7.Name = "Label7"
        Me.Label7.AutoSize = True
        Me.Label7.Text = "Gambar"
        '
        'CboPicture
        '
        Me.CboPicture.Location = New System.Drawing.Point(90, 19)
        Me.CboPicture.Size = New System.Drawing.Size(190, 21)
        Me.CboPicture.Name = "CboPicture"
        Me.CboPicture.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboPicture.TabIndex = 31
        '
        'ChkRandom
        '
        Me.ChkRandom.Location = New System.Drawing.Point(295, 21)
        Me.ChkRandom.Name = "ChkRandom"
        Me.ChkRandom.AutoSize = True
        Me.ChkRandom.TabIndex = 32
        Me.ChkRandom.Text = "Random"
        Me.ChkRandom.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(10, 50)
        Me.Label10.Name = "Label10"
        Me.Label10.AutoSize = True
        Me.Label10.Text = "Warna Judul"
        '
        'CboHead
        '
        Me.CboHead.Items.AddRange(New Object() {"Biru", "Merah", "Hitam", "Putih", "Kuning"})
        Me.CboHead.Location = New System.Drawing.Point(90, 47)
        Me.CboHead.Size = New System.Drawing.Size(80, 21)
        Me.CboHead.Name = "CboHead"
        Me.CboHead.TabIndex = 33
        Me.CboHead.Text = "Biru"
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(180, 50)
        Me.Label11.Name = "Label11"
        Me.Label11.AutoSize = True
        Me.Label11.Text = "Warna Data"
        '
        'CboData
        '
        Me.CboData.Items.AddRange(New Object() {"Biru", "Merah", "Hitam", "Putih", "Kuning"})
        Me.CboData.Location = New System.Drawing.Point(260, 47)
        Me.CboData.Size = New System.Drawing.Size(80, 21)
        Me.CboData.Name = "CboData"
        Me.CboData.TabIndex = 34
        Me.CboData.Text = "Kuning"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(10, 78)
        Me.Label2.Name = "Label2"
        Me.Label2.AutoSize = True
        Me.Label2.Text = "Folder"
        '
        'TxtFolderQSL
        '
        Me.TxtFolderQSL.Location = New System.Drawing.Point(90, 75)
        Me.TxtFolderQSL.Size = New System.Drawing.Size(110, 20)
        Me.TxtFolderQSL.Name = "TxtFolderQSL"
        Me.TxtFolderQSL.TabIndex = 35
        '
        'ChkAlamat
        '
        Me.ChkAlamat.Location = New System.Drawing.Point(210, 77)
        Me.ChkAlamat.Name = "ChkAlamat"
        Me.ChkAlamat.AutoSize = True
        Me.ChkAlamat.Checked = True
        Me.ChkAlamat.TabIndex = 36
        Me.ChkAlamat.Text = "Alamat"
        Me.ChkAlamat.UseVisualStyleBackColor = True
        '
        'ChkKirimEmail
        '
        Me.ChkKirimEmail.Location = New System.Drawing.Point(280, 77)
        Me.ChkKirimEmail.Name = "ChkKirimEmail"
        Me.ChkKirimEmail.AutoSize = True
        Me.ChkKirimEmail.TabIndex = 37
        Me.ChkKirimEmail.Text = "Kirim Email"
        Me.ChkKirimEmail.UseVisualStyleBackColor = True
        '
        'BtnCreateQSL
        '
        Me.BtnCreateQSL.Location = New System.Drawing.Point(10, 105)
        Me.BtnCreateQSL.Size = New System.Drawing.Size(100, 25)
        Me.BtnCreateQSL.Name = "BtnCreateQSL"
        Me.BtnCreateQSL.TabIndex = 38
        Me.BtnCreateQSL.Text = "Create QSL"
        Me.BtnCreateQSL.UseVisualStyleBackColor = True
        '
        'BtnPetunjukQSL
        '
        Me.BtnPetunjukQSL.Location = New System.Drawing.Point(116, 105)
        Me.BtnPetunjukQSL.Size = New System.Drawing.Size(100, 25)
        Me.BtnPetunjukQSL.Name = "BtnPetunjukQSL"
        Me.BtnPetunjukQSL.TabIndex = 39
        Me.BtnPetunjukQSL.Text = "Petunjuk QSL"
        Me.BtnPetunjukQSL.UseVisualStyleBackColor = True
        '
        'PctQSL
        '
        Me.PctQSL.Location = New System.Drawing.Point(230, 100)
        Me.PctQSL.Size = New System.Drawing.Size(90, 70)
        Me.PctQSL.Name = "PctQSL"
        Me.PctQSL.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PctQSL.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Location = New System.Drawing.Point(330, 120)
        Me.PictureBox2.Size = New System.Drawing.Size(45, 45)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox2.TabStop = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.ChkListening)
        Me.GroupBox3.Controls.Add(Me.LblIP)
        Me.GroupBox3.Controls.Add(Me.LblReceive)
        Me.GroupBox3.Controls.Add(Me.TxtResult)
        Me.GroupBox3.Location = New System.Drawing.Point(940, 8)
        Me.GroupBox3.Size = New System.Drawing.Size(230, 110)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.TabIndex = 40
        Me.GroupBox3.Text = "Listening"
        '
        'ChkListening
        '
        Me.ChkListening.Location = New System.Drawing.Point(10, 20)
        Me.ChkListening.Name = "ChkListening"
        Me.ChkListening.AutoSize = True
        Me.ChkListening.TabIndex = 41
        Me.ChkListening.Text = "UDP 12060"
        Me.ChkListening.UseVisualStyleBackColor = True
        '
        'LblIP
        '
        Me.LblIP.Location = New System.Drawing.Point(110, 21)
        Me.LblIP.Name = "LblIP"
        Me.LblIP.AutoSize = True
        Me.LblIP.Text = ""
        '
        'LblReceive
        '
        Me.LblReceive.Location = New System.Drawing.Point(10, 45)
        Me.LblReceive.Name = "LblReceive"
        Me.LblReceive.AutoSize = True
        Me.LblReceive.Text = ""
        '
        'TxtResult
        '
        Me.TxtResult.Location = New System.Drawing.Point(10, 70)
        Me.TxtResult.Size = New System.Drawing.Size(210, 20)
        Me.TxtResult.Name = "TxtResult"
        Me.TxtResult.TabIndex = 42
        '
        'LstPrinter
        '
        Me.LstPrinter.Location = New System.Drawing.Point(940, 125)
        Me.LstPrinter.Size = New System.Drawing.Size(230, 56)
        Me.LstPrinter.Name = "LstPrinter"
        Me.LstPrinter.TabIndex = 43
        '
        'ChkInternet
        '
        Me.ChkInternet.Location = New System.Drawing.Point(940, 190)
        Me.ChkInternet.Name = "ChkInternet"
        Me.ChkInternet.AutoSize = True
        Me.ChkInternet.TabIndex = 44
        Me.ChkInternet.Text = "Online"
        Me.ChkInternet.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(940, 215)
        Me.Label9.Name = "Label9"
        Me.Label9.AutoSize = True
        Me.Label9.Text = "UTC"
        '
        'LblUTC
        '
        Me.LblUTC.Location = New System.Drawing.Point(980, 215)
        Me.LblUTC.Name = "LblUTC"
        Me.LblUTC.AutoSize = True
        Me.LblUTC.Text = ""
        '
        'PictQSL
        '
        Me.PictQSL.Location = New System.Drawing.Point(1180, 8)
        Me.PictQSL.Size = New System.Drawing.Size(322, 210)
        Me.PictQSL.Name = "PictQSL"
        Me.PictQSL.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictQSL.TabStop = False
        '
        'lvList
        '
        Me.lvList.Location = New System.Drawing.Point(12, 250)
        Me.lvList.Size = New System.Drawing.Size(1490, 500)
        Me.lvList.Name = "lvList"
        Me.lvList.View = System.Windows.Forms.View.Details
        Me.lvList.FullRowSelect = True
        Me.lvList.GridLines = True
        Me.lvList.HideSelection = False
        Me.lvList.MultiSelect = False
        Me.lvList.TabIndex = 50
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.Visible = False
        '
        'OFD
        '
        Me.OFD.FileName = "OpenFileDialog1"
        '
        'QSO_List
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1514, 762)
        Me.Controls.Add(Me.lvList)
        Me.Controls.Add(Me.PictQSL)
        Me.Controls.Add(Me.LblUTC)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.ChkInternet)
        Me.Controls.Add(Me.LstPrinter)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.LblRig)
        Me.Controls.Add(Me.LblInstall)
        Me.Controls.Add(Me.BtnProcess)
        Me.Controls.Add(Me.BtnConvert)
        Me.Controls.Add(Me.BtnBrowse)
        Me.Controls.Add(Me.BtnFileMgmt)
        Me.Controls.Add(Me.BtnEmail)
        Me.Controls.Add(Me.BtnSettings)
        Me.Controls.Add(Me.BtnSetting)
        Me.Controls.Add(Me.BtnAddress)
        Me.Controls.Add(Me.BtnCall)
        Me.Controls.Add(Me.BtnImport)
        Me.Controls.Add(Me.BtnCSV)
        Me.Controls.Add(Me.BtnCreateADIF)
        Me.Controls.Add(Me.BtnLabel)
        Me.Controls.Add(Me.BtnPrint)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "QSO_List"
        Me.Text = "MyLog - QSO List"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PctQSL, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictQSL, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub


    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents BtnPrint As System.Windows.Forms.Button
    Friend WithEvents LblUTC As System.Windows.Forms.Label
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents CboFrekuensi As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents CboMode As System.Windows.Forms.ComboBox
    Friend WithEvents DTP_akhir As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents DTP_Awal As System.Windows.Forms.DateTimePicker
    Friend WithEvents TxtCallsign As System.Windows.Forms.TextBox
    Friend WithEvents SFD As System.Windows.Forms.SaveFileDialog
    Friend WithEvents BtnPetunjukQSL As System.Windows.Forms.Button
    Friend WithEvents lvList As System.Windows.Forms.ListView
    Friend WithEvents CboSortOrder As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents ChkRandom As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TxtFolderQSL As System.Windows.Forms.TextBox
    Friend WithEvents BtnCreateQSL As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents CboPicture As System.Windows.Forms.ComboBox
    Friend WithEvents LblRecnum As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents CboSort1Asc As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents PctQSL As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents BtnCreateADIF As System.Windows.Forms.Button
    Friend WithEvents PictQSL As System.Windows.Forms.PictureBox
    Friend WithEvents LstPrinter As System.Windows.Forms.ListBox
    Friend WithEvents CboHead As System.Windows.Forms.ComboBox
    Friend WithEvents CboData As System.Windows.Forms.ComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents BtnFileMgmt As System.Windows.Forms.Button
    Friend WithEvents BtnSettings As System.Windows.Forms.Button
    Friend WithEvents BtnCall As System.Windows.Forms.Button
    Friend WithEvents BtnAddress As System.Windows.Forms.Button
    Friend WithEvents ChkAlamat As System.Windows.Forms.CheckBox
    Friend WithEvents LblInstall As System.Windows.Forms.Label
    Friend WithEvents TxtOperator As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents ChkInternet As System.Windows.Forms.CheckBox
    Friend WithEvents BtnImport As System.Windows.Forms.Button
    Friend WithEvents BtnProcess As System.Windows.Forms.Button
    Friend WithEvents BtnConvert As System.Windows.Forms.Button
    Friend WithEvents BtnBrowse As System.Windows.Forms.Button
    Friend WithEvents OFD As System.Windows.Forms.OpenFileDialog
    Friend WithEvents BtnLabel As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents LblIP As System.Windows.Forms.Label
    Friend WithEvents LblReceive As System.Windows.Forms.Label
    Friend WithEvents TxtResult As System.Windows.Forms.TextBox
    Friend WithEvents ChkListening As System.Windows.Forms.CheckBox
    Friend WithEvents ChkKirimEmail As System.Windows.Forms.CheckBox
    Friend WithEvents BtnEmail As System.Windows.Forms.Button
    Friend WithEvents BtnCSV As System.Windows.Forms.Button
    Friend WithEvents CboSort2Asc As System.Windows.Forms.ComboBox
End Class
