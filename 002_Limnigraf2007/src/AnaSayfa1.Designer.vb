Partial Class AnaSayfa1
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AnaSayfa1))
        Me.TabMenu = New System.Windows.Forms.TabControl
        Me.Limnigraf = New System.Windows.Forms.TabPage
        Me.ModemZaman = New System.Windows.Forms.Label
        Me.Label47 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Cikis = New System.Windows.Forms.Button
        Me.Label36 = New System.Windows.Forms.Label
        Me.ResButon = New System.Windows.Forms.Button
        Me.Panel12 = New System.Windows.Forms.Panel
        Me.HafizaDurum = New System.Windows.Forms.ProgressBar
        Me.Label34 = New System.Windows.Forms.Label
        Me.YenisifLbl = New System.Windows.Forms.Label
        Me.YeniSif = New System.Windows.Forms.TextBox
        Me.ResLabel = New System.Windows.Forms.Label
        Me.ResSifre = New System.Windows.Forms.TextBox
        Me.Yukle = New System.Windows.Forms.Button
        Me.Label41 = New System.Windows.Forms.Label
        Me.HDeger = New System.Windows.Forms.Label
        Me.Sifrelbl = New System.Windows.Forms.Label
        Me.Sifre = New System.Windows.Forms.TextBox
        Me.Panel14 = New System.Windows.Forms.Panel
        Me.AktarDurdur = New System.Windows.Forms.Button
        Me.Blok = New System.Windows.Forms.Label
        Me.EksiSeviye = New System.Windows.Forms.CheckBox
        Me.Mesaj = New System.Windows.Forms.Label
        Me.TxtDosyaAdi = New System.Windows.Forms.Label
        Me.HamDosyaAdi = New System.Windows.Forms.Label
        Me.Panel13 = New System.Windows.Forms.Panel
        Me.Veribar = New System.Windows.Forms.ProgressBar
        Me.VeriOku = New System.Windows.Forms.Button
        Me.Label32 = New System.Windows.Forms.Label
        Me.Panel8 = New System.Windows.Forms.Panel
        Me.Minumum = New System.Windows.Forms.Label
        Me.Maksimum = New System.Windows.Forms.Label
        Me.Label42 = New System.Windows.Forms.Label
        Me.Label40 = New System.Windows.Forms.Label
        Me.SonTarih = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Panel10 = New System.Windows.Forms.Panel
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.Label29 = New System.Windows.Forms.Label
        Me.Label30 = New System.Windows.Forms.Label
        Me.Label31 = New System.Windows.Forms.Label
        Me.Panel7 = New System.Windows.Forms.Panel
        Me.Ring5 = New System.Windows.Forms.Label
        Me.Ring4 = New System.Windows.Forms.Label
        Me.Ring3 = New System.Windows.Forms.Label
        Me.Ring2 = New System.Windows.Forms.Label
        Me.Ring1 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.KurTar = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.LimTar = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Panel6 = New System.Windows.Forms.Panel
        Me.VerTar2 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.VerTar1 = New System.Windows.Forms.Label
        Me.VerTar3 = New System.Windows.Forms.Label
        Me.VerTar4 = New System.Windows.Forms.Label
        Me.VerTar5 = New System.Windows.Forms.Label
        Me.Label35 = New System.Windows.Forms.Label
        Me.SeriNoTipi = New System.Windows.Forms.Label
        Me.AnlikSev = New System.Windows.Forms.Label
        Me.Panel9 = New System.Windows.Forms.Panel
        Me.Bolen = New System.Windows.Forms.TextBox
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel
        Me.Label26 = New System.Windows.Forms.Label
        Me.RS485 = New System.Windows.Forms.ComboBox
        Me.Birim = New System.Windows.Forms.ComboBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Panel11 = New System.Windows.Forms.Panel
        Me.PilDurumu = New System.Windows.Forms.ProgressBar
        Me.Label16 = New System.Windows.Forms.Label
        Me.LimnigrafOku = New System.Windows.Forms.Button
        Me.Label17 = New System.Windows.Forms.Label
        Me.BilgiOku = New System.Windows.Forms.Button
        Me.Label19 = New System.Windows.Forms.Label
        Me.PortNo = New System.Windows.Forms.ComboBox
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.AlarmText = New System.Windows.Forms.Label
        Me.AlarmReset = New System.Windows.Forms.Button
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Label39 = New System.Windows.Forms.Label
        Me.Label38 = New System.Windows.Forms.Label
        Me.Label37 = New System.Windows.Forms.Label
        Me.HizliAlarmCheck = New System.Windows.Forms.CheckBox
        Me.AltAlarmCheck = New System.Windows.Forms.CheckBox
        Me.HizAlarm = New System.Windows.Forms.TextBox
        Me.UstAlarmcheck = New System.Windows.Forms.CheckBox
        Me.AltAlarm = New System.Windows.Forms.TextBox
        Me.UstAlarm = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Esel = New System.Windows.Forms.TextBox
        Me.Aralik = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.OrtUrt = New System.Windows.Forms.TextBox
        Me.Istasyom = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Havza = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Bolge = New System.Windows.Forms.TextBox
        Me.SifreButon = New System.Windows.Forms.Button
        Me.Modem = New System.Windows.Forms.TabPage
        Me.GelenBilgi = New System.Windows.Forms.TextBox
        Me.GsmDurum = New System.Windows.Forms.TextBox
        Me.BaglanBar = New System.Windows.Forms.ProgressBar
        Me.Label33 = New System.Windows.Forms.Label
        Me.PinKod = New System.Windows.Forms.TextBox
        Me.PinButon = New System.Windows.Forms.Button
        Me.Panel15 = New System.Windows.Forms.Panel
        Me.btnPrintPreview = New System.Windows.Forms.Button
        Me.btnPrint = New System.Windows.Forms.Button
        Me.listesil = New System.Windows.Forms.Button
        Me.GSMListe = New System.Windows.Forms.DataGridView
        Me.C1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.C2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.C3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.C4 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.C5 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.C6 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.C7 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.C8 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.C9 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.C10 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Panel16 = New System.Windows.Forms.Panel
        Me.IletisimSon = New System.Windows.Forms.Button
        Me.IstasyonBaglan = New System.Windows.Forms.Button
        Me.Label43 = New System.Windows.Forms.Label
        Me.Label45 = New System.Windows.Forms.Label
        Me.GSMistadi = New System.Windows.Forms.TextBox
        Me.TelNo = New System.Windows.Forms.TextBox
        Me.ModemBag = New System.Windows.Forms.Button
        Me.Label46 = New System.Windows.Forms.Label
        Me.ModemPort = New System.Windows.Forms.ComboBox
        Me.Panel17 = New System.Windows.Forms.Panel
        Me.HataMesaj = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.GelenAlrm = New System.Windows.Forms.Timer(Me.components)
        Me.FlashZaman = New System.Windows.Forms.Timer(Me.components)
        Me.Timeout = New System.Windows.Forms.Timer(Me.components)
        Me.DataTime = New System.Windows.Forms.Timer(Me.components)
        Me.ReadTime = New System.Windows.Forms.Timer(Me.components)
        Me.Modemtime = New System.Windows.Forms.Timer(Me.components)
        Me.Modemtimeout = New System.Windows.Forms.Timer(Me.components)
        Me.Modembekle = New System.Windows.Forms.Timer(Me.components)
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog
        Me.MyPrintDocument = New System.Drawing.Printing.PrintDocument
        Me.SerialPort = New System.IO.Ports.SerialPort(Me.components)
        Me.TabMenu.SuspendLayout()
        Me.Limnigraf.SuspendLayout()
        Me.Panel12.SuspendLayout()
        Me.Panel14.SuspendLayout()
        Me.Panel13.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.Panel10.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.Panel11.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Modem.SuspendLayout()
        Me.Panel15.SuspendLayout()
        CType(Me.GSMListe, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel16.SuspendLayout()
        CType(Me.HataMesaj, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabMenu
        '
        Me.TabMenu.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TabMenu.Controls.Add(Me.Limnigraf)
        Me.TabMenu.Controls.Add(Me.Modem)
        Me.TabMenu.Location = New System.Drawing.Point(1, -1)
        Me.TabMenu.Name = "TabMenu"
        Me.TabMenu.SelectedIndex = 0
        Me.TabMenu.Size = New System.Drawing.Size(783, 582)
        Me.TabMenu.TabIndex = 0
        '
        'Limnigraf
        '
        Me.Limnigraf.BackColor = System.Drawing.Color.Transparent
        Me.Limnigraf.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Limnigraf.Controls.Add(Me.ModemZaman)
        Me.Limnigraf.Controls.Add(Me.Label47)
        Me.Limnigraf.Controls.Add(Me.Label18)
        Me.Limnigraf.Controls.Add(Me.Cikis)
        Me.Limnigraf.Controls.Add(Me.Label36)
        Me.Limnigraf.Controls.Add(Me.ResButon)
        Me.Limnigraf.Controls.Add(Me.Panel12)
        Me.Limnigraf.Controls.Add(Me.Label34)
        Me.Limnigraf.Controls.Add(Me.YenisifLbl)
        Me.Limnigraf.Controls.Add(Me.YeniSif)
        Me.Limnigraf.Controls.Add(Me.ResLabel)
        Me.Limnigraf.Controls.Add(Me.ResSifre)
        Me.Limnigraf.Controls.Add(Me.Yukle)
        Me.Limnigraf.Controls.Add(Me.Label41)
        Me.Limnigraf.Controls.Add(Me.HDeger)
        Me.Limnigraf.Controls.Add(Me.Sifrelbl)
        Me.Limnigraf.Controls.Add(Me.Sifre)
        Me.Limnigraf.Controls.Add(Me.Panel14)
        Me.Limnigraf.Controls.Add(Me.Label32)
        Me.Limnigraf.Controls.Add(Me.Panel8)
        Me.Limnigraf.Controls.Add(Me.Label35)
        Me.Limnigraf.Controls.Add(Me.SeriNoTipi)
        Me.Limnigraf.Controls.Add(Me.AnlikSev)
        Me.Limnigraf.Controls.Add(Me.Panel9)
        Me.Limnigraf.Controls.Add(Me.Panel11)
        Me.Limnigraf.Controls.Add(Me.Label16)
        Me.Limnigraf.Controls.Add(Me.LimnigrafOku)
        Me.Limnigraf.Controls.Add(Me.Label17)
        Me.Limnigraf.Controls.Add(Me.BilgiOku)
        Me.Limnigraf.Controls.Add(Me.Label19)
        Me.Limnigraf.Controls.Add(Me.PortNo)
        Me.Limnigraf.Controls.Add(Me.Panel3)
        Me.Limnigraf.Controls.Add(Me.SifreButon)
        Me.Limnigraf.Location = New System.Drawing.Point(4, 22)
        Me.Limnigraf.Name = "Limnigraf"
        Me.Limnigraf.Padding = New System.Windows.Forms.Padding(3)
        Me.Limnigraf.Size = New System.Drawing.Size(775, 556)
        Me.Limnigraf.TabIndex = 0
        Me.Limnigraf.Text = "Limnigraf"
        Me.Limnigraf.UseVisualStyleBackColor = True
        '
        'ModemZaman
        '
        Me.ModemZaman.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ModemZaman.AutoSize = True
        Me.ModemZaman.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.ModemZaman.ForeColor = System.Drawing.Color.Red
        Me.ModemZaman.Location = New System.Drawing.Point(129, 511)
        Me.ModemZaman.Name = "ModemZaman"
        Me.ModemZaman.Size = New System.Drawing.Size(31, 15)
        Me.ModemZaman.TabIndex = 137
        Me.ModemZaman.Text = "120"
        '
        'Label47
        '
        Me.Label47.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label47.AutoSize = True
        Me.Label47.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Label47.ForeColor = System.Drawing.Color.Navy
        Me.Label47.Location = New System.Drawing.Point(21, 511)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(111, 15)
        Me.Label47.TabIndex = 136
        Me.Label47.Text = "Modem Zamanı:"
        '
        'Label18
        '
        Me.Label18.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.Navy
        Me.Label18.Location = New System.Drawing.Point(387, 511)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(78, 15)
        Me.Label18.TabIndex = 123
        Me.Label18.Text = "Kalan Gün:"
        '
        'Cikis
        '
        Me.Cikis.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cikis.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Cikis.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Cikis.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Cikis.Location = New System.Drawing.Point(681, 477)
        Me.Cikis.Name = "Cikis"
        Me.Cikis.Size = New System.Drawing.Size(86, 40)
        Me.Cikis.TabIndex = 122
        Me.Cikis.Text = "Çıkış"
        Me.Cikis.UseVisualStyleBackColor = True
        '
        'Label36
        '
        Me.Label36.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.Label36.AutoSize = True
        Me.Label36.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Label36.ForeColor = System.Drawing.Color.Navy
        Me.Label36.Location = New System.Drawing.Point(227, 511)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(52, 15)
        Me.Label36.TabIndex = 121
        Me.Label36.Text = "Hafıza:"
        '
        'ResButon
        '
        Me.ResButon.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ResButon.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ResButon.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.ResButon.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ResButon.Location = New System.Drawing.Point(519, 477)
        Me.ResButon.Name = "ResButon"
        Me.ResButon.Size = New System.Drawing.Size(75, 40)
        Me.ResButon.TabIndex = 124
        Me.ResButon.Text = "Reset"
        Me.ResButon.UseVisualStyleBackColor = True
        '
        'Panel12
        '
        Me.Panel12.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.Panel12.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel12.Controls.Add(Me.HafizaDurum)
        Me.Panel12.Location = New System.Drawing.Point(230, 478)
        Me.Panel12.Name = "Panel12"
        Me.Panel12.Size = New System.Drawing.Size(279, 29)
        Me.Panel12.TabIndex = 120
        '
        'HafizaDurum
        '
        Me.HafizaDurum.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.HafizaDurum.BackColor = System.Drawing.Color.Green
        Me.HafizaDurum.ForeColor = System.Drawing.Color.Blue
        Me.HafizaDurum.Location = New System.Drawing.Point(7, 7)
        Me.HafizaDurum.MarqueeAnimationSpeed = 10
        Me.HafizaDurum.Maximum = 262150
        Me.HafizaDurum.Name = "HafizaDurum"
        Me.HafizaDurum.Size = New System.Drawing.Size(265, 10)
        Me.HafizaDurum.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.HafizaDurum.TabIndex = 79
        '
        'Label34
        '
        Me.Label34.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.Label34.AutoSize = True
        Me.Label34.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Label34.ForeColor = System.Drawing.Color.Navy
        Me.Label34.Location = New System.Drawing.Point(401, 452)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(78, 15)
        Me.Label34.TabIndex = 119
        Me.Label34.Text = "Mükemmel"
        '
        'YenisifLbl
        '
        Me.YenisifLbl.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.YenisifLbl.AutoSize = True
        Me.YenisifLbl.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.YenisifLbl.ForeColor = System.Drawing.Color.Red
        Me.YenisifLbl.Location = New System.Drawing.Point(638, 424)
        Me.YenisifLbl.Name = "YenisifLbl"
        Me.YenisifLbl.Size = New System.Drawing.Size(115, 15)
        Me.YenisifLbl.TabIndex = 134
        Me.YenisifLbl.Text = "Yeni Şifre Giriniz"
        '
        'YeniSif
        '
        Me.YeniSif.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.YeniSif.BackColor = System.Drawing.Color.White
        Me.YeniSif.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.YeniSif.ForeColor = System.Drawing.Color.Navy
        Me.YeniSif.Location = New System.Drawing.Point(660, 446)
        Me.YeniSif.MaxLength = 4
        Me.YeniSif.Name = "YeniSif"
        Me.YeniSif.Size = New System.Drawing.Size(71, 22)
        Me.YeniSif.TabIndex = 133
        '
        'ResLabel
        '
        Me.ResLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ResLabel.AutoSize = True
        Me.ResLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.ResLabel.ForeColor = System.Drawing.Color.Red
        Me.ResLabel.Location = New System.Drawing.Point(525, 424)
        Me.ResLabel.Name = "ResLabel"
        Me.ResLabel.Size = New System.Drawing.Size(93, 15)
        Me.ResLabel.TabIndex = 132
        Me.ResLabel.Text = "Şifreyi Giriniz"
        '
        'ResSifre
        '
        Me.ResSifre.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ResSifre.BackColor = System.Drawing.Color.White
        Me.ResSifre.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.ResSifre.ForeColor = System.Drawing.Color.Navy
        Me.ResSifre.Location = New System.Drawing.Point(537, 446)
        Me.ResSifre.MaxLength = 4
        Me.ResSifre.Name = "ResSifre"
        Me.ResSifre.PasswordChar = Global.Microsoft.VisualBasic.ChrW(88)
        Me.ResSifre.Size = New System.Drawing.Size(71, 22)
        Me.ResSifre.TabIndex = 131
        '
        'Yukle
        '
        Me.Yukle.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Yukle.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Yukle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Yukle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Yukle.Location = New System.Drawing.Point(656, 167)
        Me.Yukle.Name = "Yukle"
        Me.Yukle.Size = New System.Drawing.Size(97, 30)
        Me.Yukle.TabIndex = 130
        Me.Yukle.Text = "Yükle"
        Me.Yukle.UseVisualStyleBackColor = True
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Label41.ForeColor = System.Drawing.Color.Navy
        Me.Label41.Location = New System.Drawing.Point(330, 501)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(0, 15)
        Me.Label41.TabIndex = 129
        '
        'HDeger
        '
        Me.HDeger.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.HDeger.AutoSize = True
        Me.HDeger.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.HDeger.ForeColor = System.Drawing.Color.Navy
        Me.HDeger.Location = New System.Drawing.Point(274, 511)
        Me.HDeger.Name = "HDeger"
        Me.HDeger.Size = New System.Drawing.Size(46, 15)
        Me.HDeger.TabIndex = 128
        Me.HDeger.Text = "0 Byte"
        '
        'Sifrelbl
        '
        Me.Sifrelbl.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Sifrelbl.AutoSize = True
        Me.Sifrelbl.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Sifrelbl.ForeColor = System.Drawing.Color.Red
        Me.Sifrelbl.Location = New System.Drawing.Point(657, 123)
        Me.Sifrelbl.Name = "Sifrelbl"
        Me.Sifrelbl.Size = New System.Drawing.Size(93, 15)
        Me.Sifrelbl.TabIndex = 127
        Me.Sifrelbl.Text = "Şifreyi Giriniz"
        '
        'Sifre
        '
        Me.Sifre.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Sifre.BackColor = System.Drawing.Color.White
        Me.Sifre.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Sifre.ForeColor = System.Drawing.Color.Navy
        Me.Sifre.Location = New System.Drawing.Point(665, 140)
        Me.Sifre.MaxLength = 4
        Me.Sifre.Name = "Sifre"
        Me.Sifre.PasswordChar = Global.Microsoft.VisualBasic.ChrW(88)
        Me.Sifre.Size = New System.Drawing.Size(81, 22)
        Me.Sifre.TabIndex = 126
        '
        'Panel14
        '
        Me.Panel14.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel14.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel14.Controls.Add(Me.AktarDurdur)
        Me.Panel14.Controls.Add(Me.Blok)
        Me.Panel14.Controls.Add(Me.EksiSeviye)
        Me.Panel14.Controls.Add(Me.Mesaj)
        Me.Panel14.Controls.Add(Me.TxtDosyaAdi)
        Me.Panel14.Controls.Add(Me.HamDosyaAdi)
        Me.Panel14.Controls.Add(Me.Panel13)
        Me.Panel14.Controls.Add(Me.VeriOku)
        Me.Panel14.Location = New System.Drawing.Point(517, 248)
        Me.Panel14.Name = "Panel14"
        Me.Panel14.Size = New System.Drawing.Size(250, 171)
        Me.Panel14.TabIndex = 125
        '
        'AktarDurdur
        '
        Me.AktarDurdur.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AktarDurdur.Cursor = System.Windows.Forms.Cursors.Hand
        Me.AktarDurdur.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.AktarDurdur.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.AktarDurdur.Location = New System.Drawing.Point(142, 78)
        Me.AktarDurdur.Name = "AktarDurdur"
        Me.AktarDurdur.Size = New System.Drawing.Size(97, 40)
        Me.AktarDurdur.TabIndex = 99
        Me.AktarDurdur.Text = "Aktarmayı Durdur"
        Me.AktarDurdur.UseVisualStyleBackColor = True
        '
        'Blok
        '
        Me.Blok.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.Blok.AutoSize = True
        Me.Blok.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Blok.ForeColor = System.Drawing.Color.Red
        Me.Blok.Location = New System.Drawing.Point(3, 118)
        Me.Blok.Name = "Blok"
        Me.Blok.Size = New System.Drawing.Size(61, 18)
        Me.Blok.TabIndex = 99
        Me.Blok.Text = "0. Blok"
        '
        'EksiSeviye
        '
        Me.EksiSeviye.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.EksiSeviye.AutoSize = True
        Me.EksiSeviye.Checked = True
        Me.EksiSeviye.CheckState = System.Windows.Forms.CheckState.Indeterminate
        Me.EksiSeviye.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.EksiSeviye.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.EksiSeviye.Location = New System.Drawing.Point(7, 139)
        Me.EksiSeviye.Name = "EksiSeviye"
        Me.EksiSeviye.Size = New System.Drawing.Size(130, 22)
        Me.EksiSeviye.TabIndex = 96
        Me.EksiSeviye.Text = "(-) Seviye İçin"
        Me.EksiSeviye.UseVisualStyleBackColor = True
        '
        'Mesaj
        '
        Me.Mesaj.AutoSize = True
        Me.Mesaj.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Mesaj.ForeColor = System.Drawing.Color.Green
        Me.Mesaj.Location = New System.Drawing.Point(3, 94)
        Me.Mesaj.Name = "Mesaj"
        Me.Mesaj.Size = New System.Drawing.Size(227, 15)
        Me.Mesaj.TabIndex = 92
        Me.Mesaj.Text = "Ham ve .Txt Dosyası  Diske Yazıldı"
        '
        'TxtDosyaAdi
        '
        Me.TxtDosyaAdi.AutoSize = True
        Me.TxtDosyaAdi.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.TxtDosyaAdi.ForeColor = System.Drawing.Color.Green
        Me.TxtDosyaAdi.Location = New System.Drawing.Point(3, 73)
        Me.TxtDosyaAdi.Name = "TxtDosyaAdi"
        Me.TxtDosyaAdi.Size = New System.Drawing.Size(213, 15)
        Me.TxtDosyaAdi.TabIndex = 91
        Me.TxtDosyaAdi.Text = "C:/Limdat/032-02330-070334.txt"
        '
        'HamDosyaAdi
        '
        Me.HamDosyaAdi.AutoSize = True
        Me.HamDosyaAdi.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.HamDosyaAdi.ForeColor = System.Drawing.Color.Green
        Me.HamDosyaAdi.Location = New System.Drawing.Point(3, 53)
        Me.HamDosyaAdi.Name = "HamDosyaAdi"
        Me.HamDosyaAdi.Size = New System.Drawing.Size(192, 15)
        Me.HamDosyaAdi.TabIndex = 90
        Me.HamDosyaAdi.Text = "C:/Limdat/02300123345.07M"
        '
        'Panel13
        '
        Me.Panel13.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel13.Controls.Add(Me.Veribar)
        Me.Panel13.Location = New System.Drawing.Point(4, 7)
        Me.Panel13.Name = "Panel13"
        Me.Panel13.Size = New System.Drawing.Size(235, 38)
        Me.Panel13.TabIndex = 88
        '
        'Veribar
        '
        Me.Veribar.BackColor = System.Drawing.SystemColors.Control
        Me.Veribar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Veribar.Location = New System.Drawing.Point(7, 8)
        Me.Veribar.MarqueeAnimationSpeed = 1
        Me.Veribar.Maximum = 20866
        Me.Veribar.Name = "Veribar"
        Me.Veribar.Size = New System.Drawing.Size(217, 19)
        Me.Veribar.Step = 1
        Me.Veribar.TabIndex = 79
        '
        'VeriOku
        '
        Me.VeriOku.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.VeriOku.Cursor = System.Windows.Forms.Cursors.Hand
        Me.VeriOku.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.VeriOku.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.VeriOku.Location = New System.Drawing.Point(142, 121)
        Me.VeriOku.Name = "VeriOku"
        Me.VeriOku.Size = New System.Drawing.Size(97, 40)
        Me.VeriOku.TabIndex = 37
        Me.VeriOku.Text = "Veri Aktar"
        Me.VeriOku.UseVisualStyleBackColor = True
        '
        'Label32
        '
        Me.Label32.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.Label32.AutoSize = True
        Me.Label32.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label32.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label32.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Label32.ForeColor = System.Drawing.Color.Navy
        Me.Label32.Location = New System.Drawing.Point(234, 360)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(103, 18)
        Me.Label32.TabIndex = 113
        Me.Label32.Text = "Anlık Seviye:"
        '
        'Panel8
        '
        Me.Panel8.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Panel8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel8.Controls.Add(Me.Minumum)
        Me.Panel8.Controls.Add(Me.Maksimum)
        Me.Panel8.Controls.Add(Me.Label42)
        Me.Panel8.Controls.Add(Me.Label40)
        Me.Panel8.Controls.Add(Me.SonTarih)
        Me.Panel8.Controls.Add(Me.Label15)
        Me.Panel8.Controls.Add(Me.Panel10)
        Me.Panel8.Controls.Add(Me.Label31)
        Me.Panel8.Controls.Add(Me.Panel7)
        Me.Panel8.Controls.Add(Me.Panel5)
        Me.Panel8.Controls.Add(Me.Panel4)
        Me.Panel8.Controls.Add(Me.Panel6)
        Me.Panel8.Location = New System.Drawing.Point(237, 8)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(272, 339)
        Me.Panel8.TabIndex = 111
        '
        'Minumum
        '
        Me.Minumum.AutoSize = True
        Me.Minumum.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Minumum.ForeColor = System.Drawing.Color.Red
        Me.Minumum.Location = New System.Drawing.Point(46, 311)
        Me.Minumum.Name = "Minumum"
        Me.Minumum.Size = New System.Drawing.Size(0, 15)
        Me.Minumum.TabIndex = 100
        '
        'Maksimum
        '
        Me.Maksimum.AutoSize = True
        Me.Maksimum.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Maksimum.ForeColor = System.Drawing.Color.Red
        Me.Maksimum.Location = New System.Drawing.Point(46, 297)
        Me.Maksimum.Name = "Maksimum"
        Me.Maksimum.Size = New System.Drawing.Size(0, 15)
        Me.Maksimum.TabIndex = 99
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label42.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Label42.ForeColor = System.Drawing.Color.Navy
        Me.Label42.Location = New System.Drawing.Point(3, 311)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(43, 15)
        Me.Label42.TabIndex = 99
        Me.Label42.Text = "Min  :"
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label40.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Label40.ForeColor = System.Drawing.Color.Navy
        Me.Label40.Location = New System.Drawing.Point(3, 297)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(45, 15)
        Me.Label40.TabIndex = 99
        Me.Label40.Text = "Maks:"
        '
        'SonTarih
        '
        Me.SonTarih.AutoSize = True
        Me.SonTarih.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.SonTarih.ForeColor = System.Drawing.Color.Red
        Me.SonTarih.Location = New System.Drawing.Point(152, 311)
        Me.SonTarih.Name = "SonTarih"
        Me.SonTarih.Size = New System.Drawing.Size(0, 15)
        Me.SonTarih.TabIndex = 77
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.Navy
        Me.Label15.Location = New System.Drawing.Point(152, 295)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(116, 15)
        Me.Label15.TabIndex = 77
        Me.Label15.Text = "Son Yazılan Veri "
        '
        'Panel10
        '
        Me.Panel10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel10.Controls.Add(Me.Label22)
        Me.Panel10.Controls.Add(Me.Label23)
        Me.Panel10.Controls.Add(Me.Label27)
        Me.Panel10.Controls.Add(Me.Label28)
        Me.Panel10.Controls.Add(Me.Label29)
        Me.Panel10.Controls.Add(Me.Label30)
        Me.Panel10.Location = New System.Drawing.Point(10, 194)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(251, 98)
        Me.Panel10.TabIndex = 72
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Label22.ForeColor = System.Drawing.Color.Red
        Me.Label22.Location = New System.Drawing.Point(4, 33)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(0, 15)
        Me.Label22.TabIndex = 59
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Label23.ForeColor = System.Drawing.Color.Navy
        Me.Label23.Location = New System.Drawing.Point(103, 4)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(44, 15)
        Me.Label23.TabIndex = 56
        Me.Label23.Text = "Alarm"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Label27.ForeColor = System.Drawing.Color.Red
        Me.Label27.Location = New System.Drawing.Point(4, 18)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(0, 15)
        Me.Label27.TabIndex = 58
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Label28.ForeColor = System.Drawing.Color.Red
        Me.Label28.Location = New System.Drawing.Point(4, 48)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(0, 15)
        Me.Label28.TabIndex = 60
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Label29.ForeColor = System.Drawing.Color.Red
        Me.Label29.Location = New System.Drawing.Point(4, 62)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(0, 15)
        Me.Label29.TabIndex = 61
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Label30.ForeColor = System.Drawing.Color.Red
        Me.Label30.Location = New System.Drawing.Point(4, 76)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(0, 15)
        Me.Label30.TabIndex = 62
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label31.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Label31.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label31.Location = New System.Drawing.Point(88, 4)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(67, 20)
        Me.Label31.TabIndex = 71
        Me.Label31.Text = "Tarihler"
        '
        'Panel7
        '
        Me.Panel7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel7.Controls.Add(Me.Ring5)
        Me.Panel7.Controls.Add(Me.Ring4)
        Me.Panel7.Controls.Add(Me.Ring3)
        Me.Panel7.Controls.Add(Me.Ring2)
        Me.Panel7.Controls.Add(Me.Ring1)
        Me.Panel7.Controls.Add(Me.Label25)
        Me.Panel7.Location = New System.Drawing.Point(140, 89)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(121, 98)
        Me.Panel7.TabIndex = 69
        '
        'Ring5
        '
        Me.Ring5.AutoSize = True
        Me.Ring5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Ring5.ForeColor = System.Drawing.Color.Red
        Me.Ring5.Location = New System.Drawing.Point(3, 76)
        Me.Ring5.Name = "Ring5"
        Me.Ring5.Size = New System.Drawing.Size(0, 15)
        Me.Ring5.TabIndex = 67
        '
        'Ring4
        '
        Me.Ring4.AutoSize = True
        Me.Ring4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Ring4.ForeColor = System.Drawing.Color.Red
        Me.Ring4.Location = New System.Drawing.Point(3, 62)
        Me.Ring4.Name = "Ring4"
        Me.Ring4.Size = New System.Drawing.Size(0, 15)
        Me.Ring4.TabIndex = 66
        '
        'Ring3
        '
        Me.Ring3.AutoSize = True
        Me.Ring3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Ring3.ForeColor = System.Drawing.Color.Red
        Me.Ring3.Location = New System.Drawing.Point(3, 48)
        Me.Ring3.Name = "Ring3"
        Me.Ring3.Size = New System.Drawing.Size(0, 15)
        Me.Ring3.TabIndex = 65
        '
        'Ring2
        '
        Me.Ring2.AutoSize = True
        Me.Ring2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Ring2.ForeColor = System.Drawing.Color.Red
        Me.Ring2.Location = New System.Drawing.Point(3, 33)
        Me.Ring2.Name = "Ring2"
        Me.Ring2.Size = New System.Drawing.Size(0, 15)
        Me.Ring2.TabIndex = 64
        '
        'Ring1
        '
        Me.Ring1.AutoSize = True
        Me.Ring1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Ring1.ForeColor = System.Drawing.Color.Red
        Me.Ring1.Location = New System.Drawing.Point(3, 18)
        Me.Ring1.Name = "Ring1"
        Me.Ring1.Size = New System.Drawing.Size(0, 15)
        Me.Ring1.TabIndex = 63
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Label25.ForeColor = System.Drawing.Color.Navy
        Me.Label25.Location = New System.Drawing.Point(38, 0)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(37, 15)
        Me.Label25.TabIndex = 57
        Me.Label25.Text = "Ring"
        '
        'Panel5
        '
        Me.Panel5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel5.Controls.Add(Me.KurTar)
        Me.Panel5.Controls.Add(Me.Label13)
        Me.Panel5.Location = New System.Drawing.Point(140, 32)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(121, 52)
        Me.Panel5.TabIndex = 55
        '
        'KurTar
        '
        Me.KurTar.AutoSize = True
        Me.KurTar.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.KurTar.ForeColor = System.Drawing.Color.Red
        Me.KurTar.Location = New System.Drawing.Point(3, 24)
        Me.KurTar.Name = "KurTar"
        Me.KurTar.Size = New System.Drawing.Size(0, 15)
        Me.KurTar.TabIndex = 51
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.Navy
        Me.Label13.Location = New System.Drawing.Point(20, 4)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(61, 15)
        Me.Label13.TabIndex = 16
        Me.Label13.Text = "Kurulum"
        '
        'Panel4
        '
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel4.Controls.Add(Me.LimTar)
        Me.Panel4.Controls.Add(Me.Label14)
        Me.Panel4.Location = New System.Drawing.Point(10, 32)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(123, 52)
        Me.Panel4.TabIndex = 54
        '
        'LimTar
        '
        Me.LimTar.AutoSize = True
        Me.LimTar.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.LimTar.ForeColor = System.Drawing.Color.Red
        Me.LimTar.Location = New System.Drawing.Point(4, 24)
        Me.LimTar.Name = "LimTar"
        Me.LimTar.Size = New System.Drawing.Size(0, 15)
        Me.LimTar.TabIndex = 50
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.Navy
        Me.Label14.Location = New System.Drawing.Point(15, 4)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(68, 15)
        Me.Label14.TabIndex = 17
        Me.Label14.Text = "Limnigraf"
        '
        'Panel6
        '
        Me.Panel6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel6.Controls.Add(Me.VerTar2)
        Me.Panel6.Controls.Add(Me.Label24)
        Me.Panel6.Controls.Add(Me.VerTar1)
        Me.Panel6.Controls.Add(Me.VerTar3)
        Me.Panel6.Controls.Add(Me.VerTar4)
        Me.Panel6.Controls.Add(Me.VerTar5)
        Me.Panel6.Location = New System.Drawing.Point(10, 90)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(123, 98)
        Me.Panel6.TabIndex = 68
        '
        'VerTar2
        '
        Me.VerTar2.AutoSize = True
        Me.VerTar2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.VerTar2.ForeColor = System.Drawing.Color.Red
        Me.VerTar2.Location = New System.Drawing.Point(4, 33)
        Me.VerTar2.Name = "VerTar2"
        Me.VerTar2.Size = New System.Drawing.Size(0, 15)
        Me.VerTar2.TabIndex = 59
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Label24.ForeColor = System.Drawing.Color.Navy
        Me.Label24.Location = New System.Drawing.Point(15, 0)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(84, 15)
        Me.Label24.TabIndex = 56
        Me.Label24.Text = "Veri Aktarım"
        '
        'VerTar1
        '
        Me.VerTar1.AutoSize = True
        Me.VerTar1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.VerTar1.ForeColor = System.Drawing.Color.Red
        Me.VerTar1.Location = New System.Drawing.Point(4, 18)
        Me.VerTar1.Name = "VerTar1"
        Me.VerTar1.Size = New System.Drawing.Size(0, 15)
        Me.VerTar1.TabIndex = 58
        '
        'VerTar3
        '
        Me.VerTar3.AutoSize = True
        Me.VerTar3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.VerTar3.ForeColor = System.Drawing.Color.Red
        Me.VerTar3.Location = New System.Drawing.Point(4, 48)
        Me.VerTar3.Name = "VerTar3"
        Me.VerTar3.Size = New System.Drawing.Size(0, 15)
        Me.VerTar3.TabIndex = 60
        '
        'VerTar4
        '
        Me.VerTar4.AutoSize = True
        Me.VerTar4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.VerTar4.ForeColor = System.Drawing.Color.Red
        Me.VerTar4.Location = New System.Drawing.Point(4, 62)
        Me.VerTar4.Name = "VerTar4"
        Me.VerTar4.Size = New System.Drawing.Size(0, 15)
        Me.VerTar4.TabIndex = 61
        '
        'VerTar5
        '
        Me.VerTar5.AutoSize = True
        Me.VerTar5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.VerTar5.ForeColor = System.Drawing.Color.Red
        Me.VerTar5.Location = New System.Drawing.Point(4, 76)
        Me.VerTar5.Name = "VerTar5"
        Me.VerTar5.Size = New System.Drawing.Size(0, 15)
        Me.VerTar5.TabIndex = 62
        '
        'Label35
        '
        Me.Label35.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.Label35.AutoSize = True
        Me.Label35.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label35.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Label35.ForeColor = System.Drawing.Color.Navy
        Me.Label35.Location = New System.Drawing.Point(310, 382)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(101, 15)
        Me.Label35.TabIndex = 116
        Me.Label35.Text = "Seri No ve Tipi"
        '
        'SeriNoTipi
        '
        Me.SeriNoTipi.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.SeriNoTipi.AutoSize = True
        Me.SeriNoTipi.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.SeriNoTipi.ForeColor = System.Drawing.Color.Red
        Me.SeriNoTipi.Location = New System.Drawing.Point(246, 400)
        Me.SeriNoTipi.Name = "SeriNoTipi"
        Me.SeriNoTipi.Size = New System.Drawing.Size(0, 15)
        Me.SeriNoTipi.TabIndex = 115
        '
        'AnlikSev
        '
        Me.AnlikSev.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.AnlikSev.AutoSize = True
        Me.AnlikSev.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.AnlikSev.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.AnlikSev.ForeColor = System.Drawing.Color.Red
        Me.AnlikSev.Location = New System.Drawing.Point(342, 360)
        Me.AnlikSev.Name = "AnlikSev"
        Me.AnlikSev.Size = New System.Drawing.Size(53, 18)
        Me.AnlikSev.TabIndex = 114
        Me.AnlikSev.Text = "?????"
        '
        'Panel9
        '
        Me.Panel9.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel9.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel9.Controls.Add(Me.Bolen)
        Me.Panel9.Controls.Add(Me.FlowLayoutPanel2)
        Me.Panel9.Controls.Add(Me.FlowLayoutPanel1)
        Me.Panel9.Controls.Add(Me.Label26)
        Me.Panel9.Controls.Add(Me.RS485)
        Me.Panel9.Controls.Add(Me.Birim)
        Me.Panel9.Controls.Add(Me.Label12)
        Me.Panel9.Controls.Add(Me.Label8)
        Me.Panel9.Controls.Add(Me.Label7)
        Me.Panel9.Location = New System.Drawing.Point(517, 8)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(129, 224)
        Me.Panel9.TabIndex = 112
        '
        'Bolen
        '
        Me.Bolen.BackColor = System.Drawing.Color.White
        Me.Bolen.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Bolen.ForeColor = System.Drawing.Color.Navy
        Me.Bolen.Location = New System.Drawing.Point(37, 188)
        Me.Bolen.MaxLength = 2
        Me.Bolen.Name = "Bolen"
        Me.Bolen.Size = New System.Drawing.Size(56, 22)
        Me.Bolen.TabIndex = 78
        '
        'FlowLayoutPanel2
        '
        Me.FlowLayoutPanel2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.FlowLayoutPanel2.Location = New System.Drawing.Point(0, 131)
        Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
        Me.FlowLayoutPanel2.Size = New System.Drawing.Size(146, 10)
        Me.FlowLayoutPanel2.TabIndex = 75
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(0, 61)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(146, 10)
        Me.FlowLayoutPanel1.TabIndex = 74
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Label26.ForeColor = System.Drawing.Color.Navy
        Me.Label26.Location = New System.Drawing.Point(17, 146)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(81, 15)
        Me.Label26.TabIndex = 72
        Me.Label26.Text = "Displey İçin"
        '
        'RS485
        '
        Me.RS485.BackColor = System.Drawing.Color.White
        Me.RS485.Cursor = System.Windows.Forms.Cursors.Hand
        Me.RS485.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.RS485.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.RS485.ForeColor = System.Drawing.Color.Navy
        Me.RS485.FormattingEnabled = True
        Me.RS485.Items.AddRange(New Object() {"Açık", "Kapalı"})
        Me.RS485.Location = New System.Drawing.Point(13, 101)
        Me.RS485.Name = "RS485"
        Me.RS485.Size = New System.Drawing.Size(102, 23)
        Me.RS485.TabIndex = 42
        '
        'Birim
        '
        Me.Birim.BackColor = System.Drawing.Color.White
        Me.Birim.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Birim.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Birim.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Birim.ForeColor = System.Drawing.Color.Navy
        Me.Birim.FormattingEnabled = True
        Me.Birim.Items.AddRange(New Object() {"cm", "2mm", "mm"})
        Me.Birim.Location = New System.Drawing.Point(32, 28)
        Me.Birim.Name = "Birim"
        Me.Birim.Size = New System.Drawing.Size(71, 26)
        Me.Birim.TabIndex = 41
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.Navy
        Me.Label12.Location = New System.Drawing.Point(14, 164)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(93, 15)
        Me.Label12.TabIndex = 15
        Me.Label12.Text = "Seviye Böleni"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Navy
        Me.Label8.Location = New System.Drawing.Point(14, 8)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(94, 15)
        Me.Label8.TabIndex = 11
        Me.Label8.Text = "Okuma Birimi"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Navy
        Me.Label7.Location = New System.Drawing.Point(12, 74)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(96, 15)
        Me.Label7.TabIndex = 10
        Me.Label7.Text = "Büyük Displey"
        '
        'Panel11
        '
        Me.Panel11.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.Panel11.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel11.Controls.Add(Me.PilDurumu)
        Me.Panel11.Location = New System.Drawing.Point(230, 420)
        Me.Panel11.Name = "Panel11"
        Me.Panel11.Size = New System.Drawing.Size(279, 29)
        Me.Panel11.TabIndex = 117
        '
        'PilDurumu
        '
        Me.PilDurumu.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.PilDurumu.BackColor = System.Drawing.Color.Red
        Me.PilDurumu.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.PilDurumu.Location = New System.Drawing.Point(7, 7)
        Me.PilDurumu.MarqueeAnimationSpeed = 10
        Me.PilDurumu.Maximum = 370
        Me.PilDurumu.Name = "PilDurumu"
        Me.PilDurumu.Size = New System.Drawing.Size(265, 10)
        Me.PilDurumu.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.PilDurumu.TabIndex = 79
        '
        'Label16
        '
        Me.Label16.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.Navy
        Me.Label16.Location = New System.Drawing.Point(319, 451)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(39, 15)
        Me.Label16.TabIndex = 118
        Me.Label16.Text = "  Volt"
        '
        'LimnigrafOku
        '
        Me.LimnigrafOku.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LimnigrafOku.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LimnigrafOku.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.LimnigrafOku.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.LimnigrafOku.Location = New System.Drawing.Point(656, 63)
        Me.LimnigrafOku.Name = "LimnigrafOku"
        Me.LimnigrafOku.Size = New System.Drawing.Size(97, 41)
        Me.LimnigrafOku.TabIndex = 106
        Me.LimnigrafOku.Text = "Limnigraf Oku"
        Me.LimnigrafOku.UseVisualStyleBackColor = True
        '
        'Label17
        '
        Me.Label17.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.Navy
        Me.Label17.Location = New System.Drawing.Point(227, 451)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(81, 15)
        Me.Label17.TabIndex = 105
        Me.Label17.Text = "Pil durumu:"
        '
        'BilgiOku
        '
        Me.BilgiOku.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BilgiOku.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BilgiOku.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.BilgiOku.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.BilgiOku.Location = New System.Drawing.Point(656, 202)
        Me.BilgiOku.Name = "BilgiOku"
        Me.BilgiOku.Size = New System.Drawing.Size(97, 30)
        Me.BilgiOku.TabIndex = 107
        Me.BilgiOku.Text = "Bilgi Yükle"
        Me.BilgiOku.UseVisualStyleBackColor = True
        '
        'Label19
        '
        Me.Label19.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.Navy
        Me.Label19.Location = New System.Drawing.Point(668, 6)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(72, 18)
        Me.Label19.TabIndex = 109
        Me.Label19.Text = "Port No:"
        '
        'PortNo
        '
        Me.PortNo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PortNo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PortNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.PortNo.ForeColor = System.Drawing.Color.Red
        Me.PortNo.FormattingEnabled = True
        Me.PortNo.Location = New System.Drawing.Point(665, 27)
        Me.PortNo.Name = "PortNo"
        Me.PortNo.Size = New System.Drawing.Size(74, 23)
        Me.PortNo.TabIndex = 108
        '
        'Panel3
        '
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel3.Controls.Add(Me.AlarmText)
        Me.Panel3.Controls.Add(Me.AlarmReset)
        Me.Panel3.Controls.Add(Me.Panel2)
        Me.Panel3.Controls.Add(Me.Label21)
        Me.Panel3.Controls.Add(Me.Label20)
        Me.Panel3.Controls.Add(Me.Panel1)
        Me.Panel3.Location = New System.Drawing.Point(4, 8)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(224, 490)
        Me.Panel3.TabIndex = 110
        '
        'AlarmText
        '
        Me.AlarmText.AutoSize = True
        Me.AlarmText.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.AlarmText.ForeColor = System.Drawing.Color.Red
        Me.AlarmText.Location = New System.Drawing.Point(17, 401)
        Me.AlarmText.Name = "AlarmText"
        Me.AlarmText.Size = New System.Drawing.Size(0, 20)
        Me.AlarmText.TabIndex = 101
        '
        'AlarmReset
        '
        Me.AlarmReset.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AlarmReset.Cursor = System.Windows.Forms.Cursors.Hand
        Me.AlarmReset.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.AlarmReset.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.AlarmReset.Location = New System.Drawing.Point(11, 432)
        Me.AlarmReset.Name = "AlarmReset"
        Me.AlarmReset.Size = New System.Drawing.Size(200, 42)
        Me.AlarmReset.TabIndex = 100
        Me.AlarmReset.Text = "Alarm Resetle"
        Me.AlarmReset.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel2.Controls.Add(Me.Label39)
        Me.Panel2.Controls.Add(Me.Label38)
        Me.Panel2.Controls.Add(Me.Label37)
        Me.Panel2.Controls.Add(Me.HizliAlarmCheck)
        Me.Panel2.Controls.Add(Me.AltAlarmCheck)
        Me.Panel2.Controls.Add(Me.HizAlarm)
        Me.Panel2.Controls.Add(Me.UstAlarmcheck)
        Me.Panel2.Controls.Add(Me.AltAlarm)
        Me.Panel2.Controls.Add(Me.UstAlarm)
        Me.Panel2.Controls.Add(Me.Label11)
        Me.Panel2.Controls.Add(Me.Label10)
        Me.Panel2.Controls.Add(Me.Label9)
        Me.Panel2.Location = New System.Drawing.Point(10, 240)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(201, 144)
        Me.Panel2.TabIndex = 46
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Label39.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label39.Location = New System.Drawing.Point(35, 113)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(144, 18)
        Me.Label39.TabIndex = 98
        Me.Label39.Text = "Hızlı Yükselim Alr."
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Label38.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label38.Location = New System.Drawing.Point(132, 91)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(57, 18)
        Me.Label38.TabIndex = 97
        Me.Label38.Text = "Alt Alr."
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Label37.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label37.Location = New System.Drawing.Point(35, 91)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(64, 18)
        Me.Label37.TabIndex = 96
        Me.Label37.Text = "Ust Alr."
        '
        'HizliAlarmCheck
        '
        Me.HizliAlarmCheck.AutoSize = True
        Me.HizliAlarmCheck.BackColor = System.Drawing.Color.White
        Me.HizliAlarmCheck.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.HizliAlarmCheck.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.HizliAlarmCheck.Location = New System.Drawing.Point(14, 116)
        Me.HizliAlarmCheck.Name = "HizliAlarmCheck"
        Me.HizliAlarmCheck.Size = New System.Drawing.Size(15, 14)
        Me.HizliAlarmCheck.TabIndex = 49
        Me.HizliAlarmCheck.UseVisualStyleBackColor = False
        '
        'AltAlarmCheck
        '
        Me.AltAlarmCheck.AutoSize = True
        Me.AltAlarmCheck.BackColor = System.Drawing.Color.White
        Me.AltAlarmCheck.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.AltAlarmCheck.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.AltAlarmCheck.Location = New System.Drawing.Point(108, 94)
        Me.AltAlarmCheck.Name = "AltAlarmCheck"
        Me.AltAlarmCheck.Size = New System.Drawing.Size(15, 14)
        Me.AltAlarmCheck.TabIndex = 48
        Me.AltAlarmCheck.UseVisualStyleBackColor = False
        '
        'HizAlarm
        '
        Me.HizAlarm.BackColor = System.Drawing.Color.White
        Me.HizAlarm.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.HizAlarm.ForeColor = System.Drawing.Color.Navy
        Me.HizAlarm.Location = New System.Drawing.Point(119, 60)
        Me.HizAlarm.MaxLength = 5
        Me.HizAlarm.Name = "HizAlarm"
        Me.HizAlarm.Size = New System.Drawing.Size(56, 22)
        Me.HizAlarm.TabIndex = 24
        '
        'UstAlarmcheck
        '
        Me.UstAlarmcheck.AutoSize = True
        Me.UstAlarmcheck.BackColor = System.Drawing.Color.White
        Me.UstAlarmcheck.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.UstAlarmcheck.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.UstAlarmcheck.Location = New System.Drawing.Point(14, 94)
        Me.UstAlarmcheck.Name = "UstAlarmcheck"
        Me.UstAlarmcheck.Size = New System.Drawing.Size(15, 14)
        Me.UstAlarmcheck.TabIndex = 47
        Me.UstAlarmcheck.UseVisualStyleBackColor = False
        '
        'AltAlarm
        '
        Me.AltAlarm.BackColor = System.Drawing.Color.White
        Me.AltAlarm.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.AltAlarm.ForeColor = System.Drawing.Color.Navy
        Me.AltAlarm.Location = New System.Drawing.Point(119, 35)
        Me.AltAlarm.MaxLength = 5
        Me.AltAlarm.Name = "AltAlarm"
        Me.AltAlarm.Size = New System.Drawing.Size(56, 22)
        Me.AltAlarm.TabIndex = 23
        '
        'UstAlarm
        '
        Me.UstAlarm.BackColor = System.Drawing.Color.White
        Me.UstAlarm.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.UstAlarm.ForeColor = System.Drawing.Color.Navy
        Me.UstAlarm.Location = New System.Drawing.Point(119, 9)
        Me.UstAlarm.MaxLength = 5
        Me.UstAlarm.Name = "UstAlarm"
        Me.UstAlarm.Size = New System.Drawing.Size(56, 22)
        Me.UstAlarm.TabIndex = 22
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Navy
        Me.Label11.Location = New System.Drawing.Point(8, 67)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(105, 16)
        Me.Label11.TabIndex = 14
        Me.Label11.Text = "Hızlı Yükselim"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Navy
        Me.Label10.Location = New System.Drawing.Point(8, 42)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(78, 16)
        Me.Label10.TabIndex = 13
        Me.Label10.Text = "Alt Seviye"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Navy
        Me.Label9.Location = New System.Drawing.Point(8, 16)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(83, 16)
        Me.Label9.TabIndex = 12
        Me.Label9.Text = "Üst Seviye"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Label21.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label21.Location = New System.Drawing.Point(38, 217)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(126, 20)
        Me.Label21.TabIndex = 45
        Me.Label21.Text = "Alarm Değerleri"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Label20.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label20.Location = New System.Drawing.Point(38, 7)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(107, 20)
        Me.Label20.TabIndex = 44
        Me.Label20.Text = "Paremetreler"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.Esel)
        Me.Panel1.Controls.Add(Me.Aralik)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.OrtUrt)
        Me.Panel1.Controls.Add(Me.Istasyom)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Havza)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.Bolge)
        Me.Panel1.Location = New System.Drawing.Point(10, 30)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(174, 170)
        Me.Panel1.TabIndex = 43
        '
        'Esel
        '
        Me.Esel.BackColor = System.Drawing.Color.White
        Me.Esel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Esel.ForeColor = System.Drawing.Color.Navy
        Me.Esel.Location = New System.Drawing.Point(94, 132)
        Me.Esel.MaxLength = 5
        Me.Esel.Name = "Esel"
        Me.Esel.Size = New System.Drawing.Size(56, 22)
        Me.Esel.TabIndex = 19
        '
        'Aralik
        '
        Me.Aralik.BackColor = System.Drawing.Color.White
        Me.Aralik.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Aralik.ForeColor = System.Drawing.Color.Navy
        Me.Aralik.Location = New System.Drawing.Point(94, 106)
        Me.Aralik.MaxLength = 4
        Me.Aralik.Name = "Aralik"
        Me.Aralik.Size = New System.Drawing.Size(56, 22)
        Me.Aralik.TabIndex = 18
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Navy
        Me.Label6.Location = New System.Drawing.Point(11, 139)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(39, 16)
        Me.Label6.TabIndex = 9
        Me.Label6.Text = "Eşel"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Navy
        Me.Label5.Location = New System.Drawing.Point(11, 114)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(48, 16)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Aralık"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Navy
        Me.Label4.Location = New System.Drawing.Point(11, 88)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(60, 16)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Ort. Ürt."
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Navy
        Me.Label3.Location = New System.Drawing.Point(11, 62)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(66, 16)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "İstasyon"
        '
        'OrtUrt
        '
        Me.OrtUrt.BackColor = System.Drawing.Color.White
        Me.OrtUrt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.OrtUrt.ForeColor = System.Drawing.Color.Navy
        Me.OrtUrt.Location = New System.Drawing.Point(94, 81)
        Me.OrtUrt.MaxLength = 4
        Me.OrtUrt.Name = "OrtUrt"
        Me.OrtUrt.Size = New System.Drawing.Size(56, 22)
        Me.OrtUrt.TabIndex = 5
        '
        'Istasyom
        '
        Me.Istasyom.BackColor = System.Drawing.Color.White
        Me.Istasyom.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Istasyom.ForeColor = System.Drawing.Color.Navy
        Me.Istasyom.Location = New System.Drawing.Point(94, 55)
        Me.Istasyom.MaxLength = 5
        Me.Istasyom.Name = "Istasyom"
        Me.Istasyom.Size = New System.Drawing.Size(56, 22)
        Me.Istasyom.TabIndex = 4
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Navy
        Me.Label2.Location = New System.Drawing.Point(11, 36)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(52, 16)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Havza"
        '
        'Havza
        '
        Me.Havza.BackColor = System.Drawing.Color.White
        Me.Havza.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Havza.ForeColor = System.Drawing.Color.Navy
        Me.Havza.Location = New System.Drawing.Point(94, 29)
        Me.Havza.MaxLength = 3
        Me.Havza.Name = "Havza"
        Me.Havza.Size = New System.Drawing.Size(56, 22)
        Me.Havza.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Navy
        Me.Label1.Location = New System.Drawing.Point(11, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(49, 16)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Bölge"
        '
        'Bolge
        '
        Me.Bolge.BackColor = System.Drawing.Color.White
        Me.Bolge.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Bolge.ForeColor = System.Drawing.Color.Navy
        Me.Bolge.Location = New System.Drawing.Point(94, 3)
        Me.Bolge.MaxLength = 3
        Me.Bolge.Name = "Bolge"
        Me.Bolge.Size = New System.Drawing.Size(56, 22)
        Me.Bolge.TabIndex = 0
        '
        'SifreButon
        '
        Me.SifreButon.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SifreButon.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SifreButon.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.SifreButon.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.SifreButon.Location = New System.Drawing.Point(600, 477)
        Me.SifreButon.Name = "SifreButon"
        Me.SifreButon.Size = New System.Drawing.Size(75, 40)
        Me.SifreButon.TabIndex = 135
        Me.SifreButon.Text = "Şifre Değiştir"
        Me.SifreButon.UseVisualStyleBackColor = True
        '
        'Modem
        '
        Me.Modem.BackColor = System.Drawing.Color.Transparent
        Me.Modem.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Modem.Controls.Add(Me.GelenBilgi)
        Me.Modem.Controls.Add(Me.GsmDurum)
        Me.Modem.Controls.Add(Me.BaglanBar)
        Me.Modem.Controls.Add(Me.Label33)
        Me.Modem.Controls.Add(Me.PinKod)
        Me.Modem.Controls.Add(Me.PinButon)
        Me.Modem.Controls.Add(Me.Panel15)
        Me.Modem.Controls.Add(Me.GSMListe)
        Me.Modem.Controls.Add(Me.Panel16)
        Me.Modem.Controls.Add(Me.ModemBag)
        Me.Modem.Controls.Add(Me.Label46)
        Me.Modem.Controls.Add(Me.ModemPort)
        Me.Modem.Controls.Add(Me.Panel17)
        Me.Modem.Location = New System.Drawing.Point(4, 22)
        Me.Modem.Name = "Modem"
        Me.Modem.Padding = New System.Windows.Forms.Padding(3)
        Me.Modem.Size = New System.Drawing.Size(775, 556)
        Me.Modem.TabIndex = 1
        Me.Modem.Text = "GSM Modem"
        Me.Modem.UseVisualStyleBackColor = True
        '
        'GelenBilgi
        '
        Me.GelenBilgi.Location = New System.Drawing.Point(172, 216)
        Me.GelenBilgi.Name = "GelenBilgi"
        Me.GelenBilgi.Size = New System.Drawing.Size(422, 20)
        Me.GelenBilgi.TabIndex = 0
        Me.GelenBilgi.Visible = False
        '
        'GsmDurum
        '
        Me.GsmDurum.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.GsmDurum.BackColor = System.Drawing.SystemColors.Control
        Me.GsmDurum.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.GsmDurum.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.GsmDurum.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.GsmDurum.Location = New System.Drawing.Point(6, 342)
        Me.GsmDurum.MaxLength = 35
        Me.GsmDurum.Name = "GsmDurum"
        Me.GsmDurum.ReadOnly = True
        Me.GsmDurum.Size = New System.Drawing.Size(759, 15)
        Me.GsmDurum.TabIndex = 130
        '
        'BaglanBar
        '
        Me.BaglanBar.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.BaglanBar.Location = New System.Drawing.Point(5, 318)
        Me.BaglanBar.Maximum = 380
        Me.BaglanBar.Name = "BaglanBar"
        Me.BaglanBar.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.BaglanBar.Size = New System.Drawing.Size(760, 18)
        Me.BaglanBar.TabIndex = 138
        '
        'Label33
        '
        Me.Label33.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label33.AutoSize = True
        Me.Label33.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Label33.ForeColor = System.Drawing.Color.Navy
        Me.Label33.Location = New System.Drawing.Point(169, 393)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(41, 18)
        Me.Label33.TabIndex = 135
        Me.Label33.Text = "Pin1"
        '
        'PinKod
        '
        Me.PinKod.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PinKod.BackColor = System.Drawing.Color.White
        Me.PinKod.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.PinKod.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.PinKod.Location = New System.Drawing.Point(172, 414)
        Me.PinKod.MaxLength = 4
        Me.PinKod.Name = "PinKod"
        Me.PinKod.Size = New System.Drawing.Size(69, 22)
        Me.PinKod.TabIndex = 134
        '
        'PinButon
        '
        Me.PinButon.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PinButon.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PinButon.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.PinButon.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.PinButon.Location = New System.Drawing.Point(149, 443)
        Me.PinButon.Name = "PinButon"
        Me.PinButon.Size = New System.Drawing.Size(113, 41)
        Me.PinButon.TabIndex = 136
        Me.PinButon.Text = "Modeme Pin Yukle"
        Me.PinButon.UseVisualStyleBackColor = True
        '
        'Panel15
        '
        Me.Panel15.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Panel15.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel15.Controls.Add(Me.btnPrintPreview)
        Me.Panel15.Controls.Add(Me.btnPrint)
        Me.Panel15.Controls.Add(Me.listesil)
        Me.Panel15.Location = New System.Drawing.Point(286, 374)
        Me.Panel15.Name = "Panel15"
        Me.Panel15.Size = New System.Drawing.Size(133, 168)
        Me.Panel15.TabIndex = 132
        '
        'btnPrintPreview
        '
        Me.btnPrintPreview.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnPrintPreview.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnPrintPreview.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.btnPrintPreview.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnPrintPreview.Location = New System.Drawing.Point(13, 104)
        Me.btnPrintPreview.Name = "btnPrintPreview"
        Me.btnPrintPreview.Size = New System.Drawing.Size(97, 56)
        Me.btnPrintPreview.TabIndex = 100
        Me.btnPrintPreview.Text = "Önizleme"
        Me.btnPrintPreview.UseVisualStyleBackColor = True
        '
        'btnPrint
        '
        Me.btnPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnPrint.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnPrint.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.btnPrint.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnPrint.Location = New System.Drawing.Point(13, 57)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(97, 41)
        Me.btnPrint.TabIndex = 99
        Me.btnPrint.Text = "Yazdir"
        Me.btnPrint.UseVisualStyleBackColor = True
        '
        'listesil
        '
        Me.listesil.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.listesil.Cursor = System.Windows.Forms.Cursors.Hand
        Me.listesil.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.listesil.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.listesil.Location = New System.Drawing.Point(13, 10)
        Me.listesil.Name = "listesil"
        Me.listesil.Size = New System.Drawing.Size(97, 41)
        Me.listesil.TabIndex = 98
        Me.listesil.Text = "İstasyon Sil"
        Me.listesil.UseVisualStyleBackColor = True
        '
        'GSMListe
        '
        Me.GSMListe.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.GSMListe.BackgroundColor = System.Drawing.SystemColors.Control
        Me.GSMListe.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.GSMListe.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.Sunken
        Me.GSMListe.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.Disable
        Me.GSMListe.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.Sunken
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.GSMListe.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.GSMListe.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GSMListe.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.C1, Me.C2, Me.C3, Me.C4, Me.C5, Me.C6, Me.C7, Me.C8, Me.C9, Me.C10})
        Me.GSMListe.GridColor = System.Drawing.Color.Silver
        Me.GSMListe.Location = New System.Drawing.Point(5, 6)
        Me.GSMListe.Name = "GSMListe"
        Me.GSMListe.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.Black
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.GSMListe.RowHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.GSMListe.RowHeadersVisible = False
        Me.GSMListe.RowHeadersWidth = 4
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle7.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Comic Sans MS", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.Color.Navy
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.GSMListe.RowsDefaultCellStyle = DataGridViewCellStyle7
        Me.GSMListe.RowTemplate.Height = 26
        Me.GSMListe.Size = New System.Drawing.Size(765, 306)
        Me.GSMListe.TabIndex = 126
        '
        'C1
        '
        Me.C1.Frozen = True
        Me.C1.HeaderText = "Sıra No"
        Me.C1.MinimumWidth = 7
        Me.C1.Name = "C1"
        Me.C1.ReadOnly = True
        Me.C1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.C1.Width = 34
        '
        'C2
        '
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.Red
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.White
        Me.C2.DefaultCellStyle = DataGridViewCellStyle2
        Me.C2.Frozen = True
        Me.C2.HeaderText = "İstasyon Adı"
        Me.C2.MaxInputLength = 30
        Me.C2.Name = "C2"
        Me.C2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.C2.Width = 180
        '
        'C3
        '
        Me.C3.Frozen = True
        Me.C3.HeaderText = "Seri No"
        Me.C3.MaxInputLength = 4
        Me.C3.Name = "C3"
        Me.C3.ReadOnly = True
        Me.C3.Width = 50
        '
        'C4
        '
        Me.C4.Frozen = True
        Me.C4.HeaderText = "Bölge"
        Me.C4.MaxInputLength = 3
        Me.C4.Name = "C4"
        Me.C4.ReadOnly = True
        Me.C4.Width = 40
        '
        'C5
        '
        Me.C5.Frozen = True
        Me.C5.HeaderText = "Havza"
        Me.C5.MaxInputLength = 3
        Me.C5.Name = "C5"
        Me.C5.ReadOnly = True
        Me.C5.Width = 44
        '
        'C6
        '
        Me.C6.Frozen = True
        Me.C6.HeaderText = "İst. No"
        Me.C6.MaxInputLength = 5
        Me.C6.Name = "C6"
        Me.C6.ReadOnly = True
        Me.C6.Width = 70
        '
        'C7
        '
        Me.C7.Frozen = True
        Me.C7.HeaderText = "Kurulum Tarihi"
        Me.C7.MaxInputLength = 18
        Me.C7.Name = "C7"
        Me.C7.ReadOnly = True
        Me.C7.Width = 115
        '
        'C8
        '
        Me.C8.HeaderText = "Telefon Numarası"
        Me.C8.MaxInputLength = 24
        Me.C8.Name = "C8"
        Me.C8.Width = 120
        '
        'C9
        '
        Me.C9.HeaderText = "Pin1 Kodu"
        Me.C9.MaxInputLength = 4
        Me.C9.Name = "C9"
        Me.C9.ReadOnly = True
        Me.C9.Width = 60
        '
        'C10
        '
        Me.C10.HeaderText = "Puk1 Kodu"
        Me.C10.MaxInputLength = 8
        Me.C10.Name = "C10"
        Me.C10.ReadOnly = True
        Me.C10.Width = 90
        '
        'Panel16
        '
        Me.Panel16.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel16.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel16.Controls.Add(Me.IletisimSon)
        Me.Panel16.Controls.Add(Me.IstasyonBaglan)
        Me.Panel16.Controls.Add(Me.Label43)
        Me.Panel16.Controls.Add(Me.Label45)
        Me.Panel16.Controls.Add(Me.GSMistadi)
        Me.Panel16.Controls.Add(Me.TelNo)
        Me.Panel16.Location = New System.Drawing.Point(444, 374)
        Me.Panel16.Name = "Panel16"
        Me.Panel16.Size = New System.Drawing.Size(311, 168)
        Me.Panel16.TabIndex = 133
        '
        'IletisimSon
        '
        Me.IletisimSon.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.IletisimSon.Cursor = System.Windows.Forms.Cursors.Hand
        Me.IletisimSon.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.IletisimSon.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.IletisimSon.Location = New System.Drawing.Point(126, 106)
        Me.IletisimSon.Name = "IletisimSon"
        Me.IletisimSon.Size = New System.Drawing.Size(97, 41)
        Me.IletisimSon.TabIndex = 105
        Me.IletisimSon.Text = "İletişimi Sonlandır"
        Me.IletisimSon.UseVisualStyleBackColor = True
        '
        'IstasyonBaglan
        '
        Me.IstasyonBaglan.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.IstasyonBaglan.Cursor = System.Windows.Forms.Cursors.Hand
        Me.IstasyonBaglan.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.IstasyonBaglan.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.IstasyonBaglan.Location = New System.Drawing.Point(14, 106)
        Me.IstasyonBaglan.Name = "IstasyonBaglan"
        Me.IstasyonBaglan.Size = New System.Drawing.Size(97, 41)
        Me.IstasyonBaglan.TabIndex = 104
        Me.IstasyonBaglan.Text = "İstasyona Bağlan"
        Me.IstasyonBaglan.UseVisualStyleBackColor = True
        '
        'Label43
        '
        Me.Label43.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label43.AutoSize = True
        Me.Label43.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Label43.ForeColor = System.Drawing.Color.Navy
        Me.Label43.Location = New System.Drawing.Point(11, 9)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(279, 18)
        Me.Label43.TabIndex = 103
        Me.Label43.Text = "Bağlanmak İstediğiniz Yerin Tel. No:"
        '
        'Label45
        '
        Me.Label45.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label45.AutoSize = True
        Me.Label45.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Label45.ForeColor = System.Drawing.Color.Navy
        Me.Label45.Location = New System.Drawing.Point(11, 56)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(99, 18)
        Me.Label45.TabIndex = 102
        Me.Label45.Text = "İstasyon Adı"
        '
        'GSMistadi
        '
        Me.GSMistadi.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GSMistadi.BackColor = System.Drawing.Color.White
        Me.GSMistadi.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.GSMistadi.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.GSMistadi.Location = New System.Drawing.Point(14, 77)
        Me.GSMistadi.MaxLength = 35
        Me.GSMistadi.Name = "GSMistadi"
        Me.GSMistadi.ReadOnly = True
        Me.GSMistadi.Size = New System.Drawing.Size(209, 22)
        Me.GSMistadi.TabIndex = 101
        '
        'TelNo
        '
        Me.TelNo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TelNo.BackColor = System.Drawing.Color.White
        Me.TelNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.TelNo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.TelNo.Location = New System.Drawing.Point(14, 30)
        Me.TelNo.MaxLength = 35
        Me.TelNo.Name = "TelNo"
        Me.TelNo.Size = New System.Drawing.Size(209, 22)
        Me.TelNo.TabIndex = 100
        '
        'ModemBag
        '
        Me.ModemBag.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ModemBag.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ModemBag.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.ModemBag.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ModemBag.Location = New System.Drawing.Point(12, 442)
        Me.ModemBag.Name = "ModemBag"
        Me.ModemBag.Size = New System.Drawing.Size(97, 41)
        Me.ModemBag.TabIndex = 129
        Me.ModemBag.Text = "Modeme Bağlan"
        Me.ModemBag.UseVisualStyleBackColor = True
        '
        'Label46
        '
        Me.Label46.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label46.AutoSize = True
        Me.Label46.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Label46.ForeColor = System.Drawing.Color.Navy
        Me.Label46.Location = New System.Drawing.Point(28, 393)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(72, 18)
        Me.Label46.TabIndex = 128
        Me.Label46.Text = "Port No:"
        '
        'ModemPort
        '
        Me.ModemPort.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ModemPort.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ModemPort.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.ModemPort.ForeColor = System.Drawing.Color.Red
        Me.ModemPort.FormattingEnabled = True
        Me.ModemPort.Location = New System.Drawing.Point(26, 414)
        Me.ModemPort.Name = "ModemPort"
        Me.ModemPort.Size = New System.Drawing.Size(74, 23)
        Me.ModemPort.TabIndex = 127
        '
        'Panel17
        '
        Me.Panel17.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel17.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel17.Location = New System.Drawing.Point(6, 364)
        Me.Panel17.Name = "Panel17"
        Me.Panel17.Size = New System.Drawing.Size(759, 184)
        Me.Panel17.TabIndex = 137
        '
        'HataMesaj
        '
        Me.HataMesaj.ContainerControl = Me
        '
        'GelenAlrm
        '
        Me.GelenAlrm.Enabled = True
        Me.GelenAlrm.Interval = 2100
        '
        'FlashZaman
        '
        Me.FlashZaman.Interval = 830
        '
        'DataTime
        '
        Me.DataTime.Interval = 725
        '
        'ReadTime
        '
        Me.ReadTime.Interval = 800
        '
        'Modemtimeout
        '
        Me.Modemtimeout.Interval = 1000
        '
        'Modembekle
        '
        Me.Modembekle.Interval = 10000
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
        'SerialPort
        '
        ' Mono's SerialPort has no ParityReplace (it throws NotImplementedException); with Parity None it
        ' never applies.
        'Me.SerialPort.ParityReplace = CType(100, Byte)
        '
        'AnaSayfa1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 582)
        Me.Controls.Add(Me.TabMenu)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "AnaSayfa1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Limnigraf"
        Me.TabMenu.ResumeLayout(False)
        Me.Limnigraf.ResumeLayout(False)
        Me.Limnigraf.PerformLayout()
        Me.Panel12.ResumeLayout(False)
        Me.Panel14.ResumeLayout(False)
        Me.Panel14.PerformLayout()
        Me.Panel13.ResumeLayout(False)
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        Me.Panel10.ResumeLayout(False)
        Me.Panel10.PerformLayout()
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.Panel9.ResumeLayout(False)
        Me.Panel9.PerformLayout()
        Me.Panel11.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Modem.ResumeLayout(False)
        Me.Modem.PerformLayout()
        Me.Panel15.ResumeLayout(False)
        CType(Me.GSMListe, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel16.ResumeLayout(False)
        Me.Panel16.PerformLayout()
        CType(Me.HataMesaj, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
