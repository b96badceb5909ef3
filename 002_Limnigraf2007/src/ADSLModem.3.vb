Partial Public Class ADSLModem
    Inherits System.Windows.Forms.Form

#Region " Windows Form Tasarımcısı tarafından oluşturulan kod "

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ADSLModem))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.İstasyonList = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.DataCheck = New System.Windows.Forms.CheckBox()
        Me.Calistirma = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.KlasorAdi = New System.Windows.Forms.TextBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.OnlineIptal = New System.Windows.Forms.Button()
        Me.AlarmSus = New System.Windows.Forms.Button()
        Me.btnPrintPreview = New System.Windows.Forms.Button()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.AramaMesaj = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.SetZaman = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.LocalIP = New System.Windows.Forms.TextBox()
        Me.Online = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Kaydet = New System.Windows.Forms.Button()
        Me.IstasyonEkle = New System.Windows.Forms.Button()
        Me.Limnigraf = New System.Windows.Forms.Panel()
        Me.AlarmReset = New System.Windows.Forms.Button()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.IpNo = New System.Windows.Forms.TextBox()
        Me.IstAdi = New System.Windows.Forms.TextBox()
        Me.VeriKaydet = New System.Windows.Forms.Button()
        Me.Liste = New System.Windows.Forms.DataGridView()
        Me.C1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.C2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.C23 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.C4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.C5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.C6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.C7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.C8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.C9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.C18 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.C20 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.C10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.C14 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.C16 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.C17 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.C22 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.C21 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.C3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.C11 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.C12 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.C13 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.BaglantiSon = New System.Windows.Forms.Button()
        Me.SeriNoTipi = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Panel11 = New System.Windows.Forms.Panel()
        Me.Bolen = New System.Windows.Forms.TextBox()
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.RS485 = New System.Windows.Forms.ComboBox()
        Me.Birim = New System.Windows.Forms.ComboBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.Minumum = New System.Windows.Forms.Label()
        Me.Maksimum = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.SonTarih = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.Alarm2 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Alarm1 = New System.Windows.Forms.Label()
        Me.Alarm3 = New System.Windows.Forms.Label()
        Me.Alarm4 = New System.Windows.Forms.Label()
        Me.Alarm5 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.Ring5 = New System.Windows.Forms.Label()
        Me.Ring4 = New System.Windows.Forms.Label()
        Me.Ring3 = New System.Windows.Forms.Label()
        Me.Ring2 = New System.Windows.Forms.Label()
        Me.Ring1 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.KurTar = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.LimTar = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.VerTar2 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.VerTar1 = New System.Windows.Forms.Label()
        Me.VerTar3 = New System.Windows.Forms.Label()
        Me.VerTar4 = New System.Windows.Forms.Label()
        Me.VerTar5 = New System.Windows.Forms.Label()
        Me.ResButon = New System.Windows.Forms.Button()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.AlarmText = New System.Windows.Forms.Label()
        Me.AlarmReset1 = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.HizliAlarmCheck = New System.Windows.Forms.CheckBox()
        Me.AltAlarmCheck = New System.Windows.Forms.CheckBox()
        Me.HizAlarm = New System.Windows.Forms.TextBox()
        Me.UstAlarmcheck = New System.Windows.Forms.CheckBox()
        Me.AltAlarm = New System.Windows.Forms.TextBox()
        Me.UstAlarm = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Esel = New System.Windows.Forms.TextBox()
        Me.Aralik = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.OrtUrt = New System.Windows.Forms.TextBox()
        Me.Istasyom = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Havza = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Bolge = New System.Windows.Forms.TextBox()
        Me.Panel12 = New System.Windows.Forms.Panel()
        Me.HafizaDurum = New System.Windows.Forms.ProgressBar()
        Me.Panel14 = New System.Windows.Forms.Panel()
        Me.AktarDurdur = New System.Windows.Forms.Button()
        Me.Blok = New System.Windows.Forms.Label()
        Me.EksiSeviye = New System.Windows.Forms.CheckBox()
        Me.Mesaj = New System.Windows.Forms.Label()
        Me.TxtDosyaAdi = New System.Windows.Forms.Label()
        Me.HamDosyaAdi = New System.Windows.Forms.Label()
        Me.Panel13 = New System.Windows.Forms.Panel()
        Me.Veribar = New System.Windows.Forms.ProgressBar()
        Me.VeriOku = New System.Windows.Forms.Button()
        Me.PilDurum = New System.Windows.Forms.Label()
        Me.SifreButon = New System.Windows.Forms.Button()
        Me.YenisifLbl = New System.Windows.Forms.Label()
        Me.BilgiOku = New System.Windows.Forms.Button()
        Me.YeniSif = New System.Windows.Forms.TextBox()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.ResLabel = New System.Windows.Forms.Label()
        Me.LimnigrafOku = New System.Windows.Forms.Button()
        Me.ResSifre = New System.Windows.Forms.TextBox()
        Me.Pilvolt = New System.Windows.Forms.Label()
        Me.Yukle = New System.Windows.Forms.Button()
        Me.Panel15 = New System.Windows.Forms.Panel()
        Me.PilDurumu = New System.Windows.Forms.ProgressBar()
        Me.HafizaD = New System.Windows.Forms.Label()
        Me.AnlikSev = New System.Windows.Forms.Label()
        Me.Sifrelbl = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Sifre = New System.Windows.Forms.TextBox()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.ZamanAsimi = New System.Windows.Forms.Timer(Me.components)
        Me.Zaman = New System.Windows.Forms.Timer(Me.components)
        Me.GelenData = New System.Windows.Forms.Timer(Me.components)
        Me.ilkSetup = New System.Windows.Forms.Timer(Me.components)
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog()
        Me.MyPrintDocument = New System.Drawing.Printing.PrintDocument()
        Me.Time = New System.Windows.Forms.Timer(Me.components)
        Me.HataMesaj = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.BaglanTimer = New System.Windows.Forms.Timer(Me.components)
        Me.Read = New System.Windows.Forms.Timer(Me.components)
        Me.İstasyonList.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Limnigraf.SuspendLayout()
        CType(Me.Liste, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel11.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.Panel10.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel12.SuspendLayout()
        Me.Panel14.SuspendLayout()
        Me.Panel13.SuspendLayout()
        Me.Panel15.SuspendLayout()
        CType(Me.HataMesaj, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'İstasyonList
        '
        Me.İstasyonList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.İstasyonList.Appearance = System.Windows.Forms.TabAppearance.Buttons
        Me.İstasyonList.Controls.Add(Me.TabPage1)
        Me.İstasyonList.Controls.Add(Me.TabPage3)
        Me.İstasyonList.Location = New System.Drawing.Point(1, 1)
        Me.İstasyonList.Name = "İstasyonList"
        Me.İstasyonList.SelectedIndex = 0
        Me.İstasyonList.Size = New System.Drawing.Size(1028, 733)
        Me.İstasyonList.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.DataCheck)
        Me.TabPage1.Controls.Add(Me.Calistirma)
        Me.TabPage1.Controls.Add(Me.Label30)
        Me.TabPage1.Controls.Add(Me.KlasorAdi)
        Me.TabPage1.Controls.Add(Me.PictureBox2)
        Me.TabPage1.Controls.Add(Me.OnlineIptal)
        Me.TabPage1.Controls.Add(Me.AlarmSus)
        Me.TabPage1.Controls.Add(Me.btnPrintPreview)
        Me.TabPage1.Controls.Add(Me.btnPrint)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.AramaMesaj)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.SetZaman)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.LocalIP)
        Me.TabPage1.Controls.Add(Me.Online)
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Controls.Add(Me.Kaydet)
        Me.TabPage1.Controls.Add(Me.IstasyonEkle)
        Me.TabPage1.Controls.Add(Me.Limnigraf)
        Me.TabPage1.Controls.Add(Me.Liste)
        Me.TabPage1.Location = New System.Drawing.Point(4, 25)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(1020, 704)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "İstasyon Listesi"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'DataCheck
        '
        Me.DataCheck.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.DataCheck.AutoSize = True
        Me.DataCheck.Checked = True
        Me.DataCheck.CheckState = System.Windows.Forms.CheckState.Checked
        Me.DataCheck.Font = New System.Drawing.Font("Bookman Old Style", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.DataCheck.ForeColor = System.Drawing.Color.Blue
        Me.DataCheck.Location = New System.Drawing.Point(7, 515)
        Me.DataCheck.Name = "DataCheck"
        Me.DataCheck.Size = New System.Drawing.Size(169, 20)
        Me.DataCheck.TabIndex = 145
        Me.DataCheck.Text = "Online Data Aktarım"
        Me.DataCheck.UseVisualStyleBackColor = True
        '
        'Calistirma
        '
        Me.Calistirma.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Calistirma.AutoSize = True
        Me.Calistirma.Font = New System.Drawing.Font("Bookman Old Style", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Calistirma.ForeColor = System.Drawing.Color.Green
        Me.Calistirma.Location = New System.Drawing.Point(357, 545)
        Me.Calistirma.Name = "Calistirma"
        Me.Calistirma.Size = New System.Drawing.Size(265, 22)
        Me.Calistirma.TabIndex = 144
        Me.Calistirma.Text = "Online Sistem Durduruldu"
        '
        'Label30
        '
        Me.Label30.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("Bookman Old Style", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Label30.ForeColor = System.Drawing.Color.Blue
        Me.Label30.Location = New System.Drawing.Point(193, 496)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(229, 14)
        Me.Label30.TabIndex = 143
        Me.Label30.Text = "Kayıt Edilecek Datanın Klasör Adı"
        '
        'KlasorAdi
        '
        Me.KlasorAdi.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.KlasorAdi.BackColor = System.Drawing.Color.White
        Me.KlasorAdi.Font = New System.Drawing.Font("Bookman Old Style", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.KlasorAdi.ForeColor = System.Drawing.Color.Navy
        Me.KlasorAdi.Location = New System.Drawing.Point(196, 513)
        Me.KlasorAdi.MaxLength = 100
        Me.KlasorAdi.Name = "KlasorAdi"
        Me.KlasorAdi.Size = New System.Drawing.Size(226, 23)
        Me.KlasorAdi.TabIndex = 142
        Me.KlasorAdi.Text = "C:\DSIDATA"
        '
        'PictureBox2
        '
        Me.PictureBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PictureBox2.BackgroundImage = CType(resources.GetObject("PictureBox2.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox2.Location = New System.Drawing.Point(6, 548)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(236, 150)
        Me.PictureBox2.TabIndex = 140
        Me.PictureBox2.TabStop = False
        '
        'OnlineIptal
        '
        Me.OnlineIptal.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OnlineIptal.Cursor = System.Windows.Forms.Cursors.Hand
        Me.OnlineIptal.Font = New System.Drawing.Font("Bookman Old Style", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.OnlineIptal.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.OnlineIptal.Location = New System.Drawing.Point(526, 575)
        Me.OnlineIptal.Name = "OnlineIptal"
        Me.OnlineIptal.Size = New System.Drawing.Size(87, 51)
        Me.OnlineIptal.TabIndex = 138
        Me.OnlineIptal.Text = "Online İptal Et"
        Me.OnlineIptal.UseVisualStyleBackColor = True
        '
        'AlarmSus
        '
        Me.AlarmSus.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AlarmSus.Cursor = System.Windows.Forms.Cursors.Hand
        Me.AlarmSus.Font = New System.Drawing.Font("Bookman Old Style", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.AlarmSus.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.AlarmSus.Location = New System.Drawing.Point(354, 575)
        Me.AlarmSus.Name = "AlarmSus"
        Me.AlarmSus.Size = New System.Drawing.Size(76, 52)
        Me.AlarmSus.TabIndex = 137
        Me.AlarmSus.Text = "Alarm Sustur"
        Me.AlarmSus.UseVisualStyleBackColor = True
        '
        'btnPrintPreview
        '
        Me.btnPrintPreview.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPrintPreview.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnPrintPreview.Font = New System.Drawing.Font("Bookman Old Style", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.btnPrintPreview.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnPrintPreview.Location = New System.Drawing.Point(533, 655)
        Me.btnPrintPreview.Name = "btnPrintPreview"
        Me.btnPrintPreview.Size = New System.Drawing.Size(80, 39)
        Me.btnPrintPreview.TabIndex = 132
        Me.btnPrintPreview.Text = "Önizleme"
        Me.btnPrintPreview.UseVisualStyleBackColor = True
        '
        'btnPrint
        '
        Me.btnPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPrint.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnPrint.Font = New System.Drawing.Font("Bookman Old Style", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.btnPrint.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnPrint.Location = New System.Drawing.Point(436, 655)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(81, 39)
        Me.btnPrint.TabIndex = 131
        Me.btnPrint.Text = "Yazdır"
        Me.btnPrint.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Bookman Old Style", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Blue
        Me.Label6.Location = New System.Drawing.Point(454, 525)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(58, 14)
        Me.Label6.TabIndex = 129
        Me.Label6.Text = "(dakika)"
        Me.Label6.Visible = False
        '
        'AramaMesaj
        '
        Me.AramaMesaj.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.AramaMesaj.AutoSize = True
        Me.AramaMesaj.Font = New System.Drawing.Font("Bookman Old Style", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.AramaMesaj.ForeColor = System.Drawing.Color.Red
        Me.AramaMesaj.Location = New System.Drawing.Point(248, 519)
        Me.AramaMesaj.Name = "AramaMesaj"
        Me.AramaMesaj.Size = New System.Drawing.Size(82, 14)
        Me.AramaMesaj.TabIndex = 130
        Me.AramaMesaj.Text = "Bekliyor ...."
        Me.AramaMesaj.Visible = False
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Bookman Old Style", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Blue
        Me.Label5.Location = New System.Drawing.Point(440, 511)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(82, 14)
        Me.Label5.TabIndex = 128
        Me.Label5.Text = "Süre Ayarla"
        Me.Label5.Visible = False
        '
        'SetZaman
        '
        Me.SetZaman.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SetZaman.BackColor = System.Drawing.Color.White
        Me.SetZaman.Font = New System.Drawing.Font("Bookman Old Style", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.SetZaman.ForeColor = System.Drawing.Color.Navy
        Me.SetZaman.Location = New System.Drawing.Point(460, 546)
        Me.SetZaman.MaxLength = 3
        Me.SetZaman.Name = "SetZaman"
        Me.SetZaman.Size = New System.Drawing.Size(40, 23)
        Me.SetZaman.TabIndex = 126
        Me.SetZaman.Visible = False
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Bookman Old Style", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Blue
        Me.Label3.Location = New System.Drawing.Point(248, 545)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(59, 14)
        Me.Label3.TabIndex = 124
        Me.Label3.Text = "Local IP"
        Me.Label3.Visible = False
        '
        'LocalIP
        '
        Me.LocalIP.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LocalIP.BackColor = System.Drawing.Color.White
        Me.LocalIP.Font = New System.Drawing.Font("Bookman Old Style", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.LocalIP.ForeColor = System.Drawing.Color.Navy
        Me.LocalIP.Location = New System.Drawing.Point(313, 536)
        Me.LocalIP.MaxLength = 35
        Me.LocalIP.Name = "LocalIP"
        Me.LocalIP.ReadOnly = True
        Me.LocalIP.Size = New System.Drawing.Size(122, 23)
        Me.LocalIP.TabIndex = 123
        Me.LocalIP.Visible = False
        '
        'Online
        '
        Me.Online.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Online.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Online.Font = New System.Drawing.Font("Bookman Old Style", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Online.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Online.Location = New System.Drawing.Point(436, 575)
        Me.Online.Name = "Online"
        Me.Online.Size = New System.Drawing.Size(81, 52)
        Me.Online.TabIndex = 122
        Me.Online.Text = "Online Görüntü  Başlat"
        Me.Online.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Font = New System.Drawing.Font("Bookman Old Style", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GroupBox1.Location = New System.Drawing.Point(428, 633)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(191, 68)
        Me.GroupBox1.TabIndex = 133
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "İstasyon Listesi"
        '
        'Kaydet
        '
        Me.Kaydet.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Kaydet.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Kaydet.Font = New System.Drawing.Font("Bookman Old Style", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Kaydet.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Kaydet.Location = New System.Drawing.Point(251, 656)
        Me.Kaydet.Name = "Kaydet"
        Me.Kaydet.Size = New System.Drawing.Size(97, 39)
        Me.Kaydet.TabIndex = 120
        Me.Kaydet.Text = "İstasyon Sil"
        Me.Kaydet.UseVisualStyleBackColor = True
        '
        'IstasyonEkle
        '
        Me.IstasyonEkle.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.IstasyonEkle.Cursor = System.Windows.Forms.Cursors.Hand
        Me.IstasyonEkle.Font = New System.Drawing.Font("Bookman Old Style", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.IstasyonEkle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.IstasyonEkle.Location = New System.Drawing.Point(354, 655)
        Me.IstasyonEkle.Name = "IstasyonEkle"
        Me.IstasyonEkle.Size = New System.Drawing.Size(68, 39)
        Me.IstasyonEkle.TabIndex = 119
        Me.IstasyonEkle.Text = "Zaman Kaydet"
        Me.IstasyonEkle.UseVisualStyleBackColor = True
        '
        'Limnigraf
        '
        Me.Limnigraf.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Limnigraf.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Limnigraf.Controls.Add(Me.AlarmReset)
        Me.Limnigraf.Controls.Add(Me.Label13)
        Me.Limnigraf.Controls.Add(Me.Label12)
        Me.Limnigraf.Controls.Add(Me.Label2)
        Me.Limnigraf.Controls.Add(Me.Label1)
        Me.Limnigraf.Controls.Add(Me.IpNo)
        Me.Limnigraf.Controls.Add(Me.IstAdi)
        Me.Limnigraf.Controls.Add(Me.VeriKaydet)
        Me.Limnigraf.Location = New System.Drawing.Point(626, 499)
        Me.Limnigraf.Name = "Limnigraf"
        Me.Limnigraf.Size = New System.Drawing.Size(386, 197)
        Me.Limnigraf.TabIndex = 121
        '
        'AlarmReset
        '
        Me.AlarmReset.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AlarmReset.Cursor = System.Windows.Forms.Cursors.Hand
        Me.AlarmReset.Font = New System.Drawing.Font("Bookman Old Style", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.AlarmReset.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.AlarmReset.Location = New System.Drawing.Point(8, 10)
        Me.AlarmReset.Name = "AlarmReset"
        Me.AlarmReset.Size = New System.Drawing.Size(76, 41)
        Me.AlarmReset.TabIndex = 118
        Me.AlarmReset.Text = "Alarm Reset"
        Me.AlarmReset.UseVisualStyleBackColor = True
        Me.AlarmReset.Visible = False
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Bookman Old Style", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.Blue
        Me.Label13.Location = New System.Drawing.Point(105, 58)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(28, 14)
        Me.Label13.TabIndex = 119
        Me.Label13.Text = "Adı"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Bookman Old Style", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.Blue
        Me.Label12.Location = New System.Drawing.Point(102, 17)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(68, 14)
        Me.Label12.TabIndex = 119
        Me.Label12.Text = "Numarası"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Bookman Old Style", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Blue
        Me.Label2.Location = New System.Drawing.Point(105, 44)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(63, 14)
        Me.Label2.TabIndex = 96
        Me.Label2.Text = "İstasyon"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Bookman Old Style", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Blue
        Me.Label1.Location = New System.Drawing.Point(102, 4)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(20, 14)
        Me.Label1.TabIndex = 95
        Me.Label1.Text = "İp"
        '
        'IpNo
        '
        Me.IpNo.BackColor = System.Drawing.Color.White
        Me.IpNo.Font = New System.Drawing.Font("Bookman Old Style", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.IpNo.ForeColor = System.Drawing.Color.Navy
        Me.IpNo.Location = New System.Drawing.Point(171, 8)
        Me.IpNo.MaxLength = 35
        Me.IpNo.Name = "IpNo"
        Me.IpNo.ReadOnly = True
        Me.IpNo.Size = New System.Drawing.Size(192, 23)
        Me.IpNo.TabIndex = 96
        '
        'IstAdi
        '
        Me.IstAdi.BackColor = System.Drawing.Color.White
        Me.IstAdi.Font = New System.Drawing.Font("Bookman Old Style", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.IstAdi.ForeColor = System.Drawing.Color.Navy
        Me.IstAdi.Location = New System.Drawing.Point(171, 46)
        Me.IstAdi.MaxLength = 35
        Me.IstAdi.Name = "IstAdi"
        Me.IstAdi.ReadOnly = True
        Me.IstAdi.Size = New System.Drawing.Size(192, 23)
        Me.IstAdi.TabIndex = 95
        '
        'VeriKaydet
        '
        Me.VeriKaydet.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.VeriKaydet.Cursor = System.Windows.Forms.Cursors.Hand
        Me.VeriKaydet.Font = New System.Drawing.Font("Bookman Old Style", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.VeriKaydet.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.VeriKaydet.Location = New System.Drawing.Point(59, 123)
        Me.VeriKaydet.Name = "VeriKaydet"
        Me.VeriKaydet.Size = New System.Drawing.Size(293, 55)
        Me.VeriKaydet.TabIndex = 37
        Me.VeriKaydet.Text = "Limnigrafa Baglan"
        Me.VeriKaydet.UseVisualStyleBackColor = True
        '
        'Liste
        '
        Me.Liste.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Liste.BackgroundColor = System.Drawing.SystemColors.Control
        Me.Liste.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Liste.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.Sunken
        Me.Liste.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.Disable
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Liste.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.Liste.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Liste.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.C1, Me.C2, Me.C23, Me.C4, Me.C5, Me.C6, Me.C7, Me.C8, Me.C9, Me.C18, Me.C20, Me.C10, Me.C14, Me.C16, Me.C17, Me.C22, Me.C21, Me.C3, Me.C11, Me.C12, Me.C13})
        Me.Liste.GridColor = System.Drawing.Color.Silver
        Me.Liste.Location = New System.Drawing.Point(3, 3)
        Me.Liste.Name = "Liste"
        Me.Liste.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.Black
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Liste.RowHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.Liste.RowHeadersVisible = False
        Me.Liste.RowHeadersWidth = 4
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Comic Sans MS", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.Navy
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Liste.RowsDefaultCellStyle = DataGridViewCellStyle3
        Me.Liste.RowTemplate.Height = 26
        Me.Liste.Size = New System.Drawing.Size(1014, 490)
        Me.Liste.TabIndex = 118
        '
        'C1
        '
        Me.C1.Frozen = True
        Me.C1.HeaderText = "Sıra No"
        Me.C1.MinimumWidth = 7
        Me.C1.Name = "C1"
        Me.C1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.C1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.C1.Width = 40
        '
        'C2
        '
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.Red
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.Color.White
        Me.C2.DefaultCellStyle = DataGridViewCellStyle4
        Me.C2.Frozen = True
        Me.C2.HeaderText = "İstasyon Adı"
        Me.C2.MaxInputLength = 20
        Me.C2.Name = "C2"
        Me.C2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.C2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.C2.Width = 155
        '
        'C23
        '
        Me.C23.Frozen = True
        Me.C23.HeaderText = "Alarm"
        Me.C23.Name = "C23"
        Me.C23.ReadOnly = True
        Me.C23.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.C23.Width = 60
        '
        'C4
        '
        Me.C4.Frozen = True
        Me.C4.HeaderText = "Bölge"
        Me.C4.MaxInputLength = 3
        Me.C4.Name = "C4"
        Me.C4.ReadOnly = True
        Me.C4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.C4.Width = 40
        '
        'C5
        '
        Me.C5.Frozen = True
        Me.C5.HeaderText = "Havza"
        Me.C5.MaxInputLength = 3
        Me.C5.Name = "C5"
        Me.C5.ReadOnly = True
        Me.C5.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.C5.Width = 44
        '
        'C6
        '
        Me.C6.Frozen = True
        Me.C6.HeaderText = "İst. No"
        Me.C6.MaxInputLength = 5
        Me.C6.Name = "C6"
        Me.C6.ReadOnly = True
        Me.C6.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.C6.Width = 55
        '
        'C7
        '
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.C7.DefaultCellStyle = DataGridViewCellStyle5
        Me.C7.Frozen = True
        Me.C7.HeaderText = "Debi (m3/sn)"
        Me.C7.MaxInputLength = 5
        Me.C7.Name = "C7"
        Me.C7.ReadOnly = True
        Me.C7.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.C7.Width = 60
        '
        'C8
        '
        Me.C8.Frozen = True
        Me.C8.HeaderText = "Kurulum Tarihi"
        Me.C8.MaxInputLength = 18
        Me.C8.Name = "C8"
        Me.C8.ReadOnly = True
        Me.C8.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.C8.Width = 76
        '
        'C9
        '
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Comic Sans MS", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.Color.Green
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.Color.Green
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.C9.DefaultCellStyle = DataGridViewCellStyle6
        Me.C9.Frozen = True
        Me.C9.HeaderText = "Anlık Seviye (cm)"
        Me.C9.MaxInputLength = 5
        Me.C9.Name = "C9"
        Me.C9.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.C9.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.C9.Width = 64
        '
        'C18
        '
        Me.C18.Frozen = True
        Me.C18.HeaderText = "Maksi (cm)"
        Me.C18.Name = "C18"
        Me.C18.ReadOnly = True
        Me.C18.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.C18.Width = 92
        '
        'C20
        '
        Me.C20.Frozen = True
        Me.C20.HeaderText = "Min (cm)"
        Me.C20.Name = "C20"
        Me.C20.ReadOnly = True
        Me.C20.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.C20.Width = 92
        '
        'C10
        '
        Me.C10.HeaderText = "İp Numarası"
        Me.C10.MaxInputLength = 16
        Me.C10.Name = "C10"
        Me.C10.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.C10.Width = 120
        '
        'C14
        '
        Me.C14.HeaderText = "En Son Bağl. Tarih"
        Me.C14.MaxInputLength = 20
        Me.C14.Name = "C14"
        Me.C14.ReadOnly = True
        Me.C14.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'C16
        '
        Me.C16.HeaderText = "Durum"
        Me.C16.MaxInputLength = 12
        Me.C16.Name = "C16"
        Me.C16.ReadOnly = True
        Me.C16.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.C16.Width = 175
        '
        'C17
        '
        Me.C17.HeaderText = "Seç"
        Me.C17.Name = "C17"
        Me.C17.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.C17.Width = 32
        '
        'C22
        '
        Me.C22.HeaderText = "Arama Zamanı (dak.)"
        Me.C22.MaxInputLength = 4
        Me.C22.Name = "C22"
        Me.C22.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.C22.Width = 45
        '
        'C21
        '
        Me.C21.HeaderText = "Modem No"
        Me.C21.Name = "C21"
        Me.C21.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.C21.Width = 70
        '
        'C3
        '
        Me.C3.HeaderText = "Seri No"
        Me.C3.MaxInputLength = 4
        Me.C3.Name = "C3"
        Me.C3.ReadOnly = True
        Me.C3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.C3.Width = 40
        '
        'C11
        '
        Me.C11.HeaderText = "Telefon Numarası"
        Me.C11.MaxInputLength = 20
        Me.C11.Name = "C11"
        Me.C11.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.C11.Width = 120
        '
        'C12
        '
        Me.C12.HeaderText = "Pin1 Kodu"
        Me.C12.MaxInputLength = 4
        Me.C12.Name = "C12"
        Me.C12.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.C12.Width = 46
        '
        'C13
        '
        Me.C13.HeaderText = "Puk1 Kodu"
        Me.C13.MaxInputLength = 8
        Me.C13.Name = "C13"
        Me.C13.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.C13.Width = 78
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.Panel1)
        Me.TabPage3.Location = New System.Drawing.Point(4, 25)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(1020, 704)
        Me.TabPage3.TabIndex = 0
        Me.TabPage3.Text = "Limnigraf"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.PictureBox3)
        Me.Panel1.Controls.Add(Me.BaglantiSon)
        Me.Panel1.Controls.Add(Me.SeriNoTipi)
        Me.Panel1.Controls.Add(Me.Label43)
        Me.Panel1.Controls.Add(Me.Panel11)
        Me.Panel1.Controls.Add(Me.Label44)
        Me.Panel1.Controls.Add(Me.Panel8)
        Me.Panel1.Controls.Add(Me.ResButon)
        Me.Panel1.Controls.Add(Me.Panel3)
        Me.Panel1.Controls.Add(Me.Panel12)
        Me.Panel1.Controls.Add(Me.Panel14)
        Me.Panel1.Controls.Add(Me.PilDurum)
        Me.Panel1.Controls.Add(Me.SifreButon)
        Me.Panel1.Controls.Add(Me.YenisifLbl)
        Me.Panel1.Controls.Add(Me.BilgiOku)
        Me.Panel1.Controls.Add(Me.YeniSif)
        Me.Panel1.Controls.Add(Me.Label49)
        Me.Panel1.Controls.Add(Me.ResLabel)
        Me.Panel1.Controls.Add(Me.LimnigrafOku)
        Me.Panel1.Controls.Add(Me.ResSifre)
        Me.Panel1.Controls.Add(Me.Pilvolt)
        Me.Panel1.Controls.Add(Me.Yukle)
        Me.Panel1.Controls.Add(Me.Panel15)
        Me.Panel1.Controls.Add(Me.HafizaD)
        Me.Panel1.Controls.Add(Me.AnlikSev)
        Me.Panel1.Controls.Add(Me.Sifrelbl)
        Me.Panel1.Controls.Add(Me.Label47)
        Me.Panel1.Controls.Add(Me.Sifre)
        Me.Panel1.Controls.Add(Me.Label46)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1020, 704)
        Me.Panel1.TabIndex = 0
        '
        'PictureBox3
        '
        Me.PictureBox3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox3.BackgroundImage = CType(resources.GetObject("PictureBox3.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox3.Location = New System.Drawing.Point(740, 541)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(269, 156)
        Me.PictureBox3.TabIndex = 161
        Me.PictureBox3.TabStop = False
        '
        'BaglantiSon
        '
        Me.BaglantiSon.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.BaglantiSon.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BaglantiSon.Font = New System.Drawing.Font("Bookman Old Style", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.BaglantiSon.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.BaglantiSon.Location = New System.Drawing.Point(339, 656)
        Me.BaglantiSon.Name = "BaglantiSon"
        Me.BaglantiSon.Size = New System.Drawing.Size(279, 40)
        Me.BaglantiSon.TabIndex = 160
        Me.BaglantiSon.Text = "Bağlantıyı Sonlandır"
        Me.BaglantiSon.UseVisualStyleBackColor = True
        '
        'SeriNoTipi
        '
        Me.SeriNoTipi.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.SeriNoTipi.AutoSize = True
        Me.SeriNoTipi.Font = New System.Drawing.Font("Bookman Old Style", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.SeriNoTipi.ForeColor = System.Drawing.Color.Red
        Me.SeriNoTipi.Location = New System.Drawing.Point(384, 508)
        Me.SeriNoTipi.Name = "SeriNoTipi"
        Me.SeriNoTipi.Size = New System.Drawing.Size(0, 14)
        Me.SeriNoTipi.TabIndex = 159
        '
        'Label43
        '
        Me.Label43.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.Label43.AutoSize = True
        Me.Label43.Font = New System.Drawing.Font("Bookman Old Style", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Label43.ForeColor = System.Drawing.Color.Navy
        Me.Label43.Location = New System.Drawing.Point(496, 634)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(81, 14)
        Me.Label43.TabIndex = 147
        Me.Label43.Text = "Kalan Gün:"
        '
        'Panel11
        '
        Me.Panel11.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel11.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel11.Controls.Add(Me.Bolen)
        Me.Panel11.Controls.Add(Me.FlowLayoutPanel2)
        Me.Panel11.Controls.Add(Me.FlowLayoutPanel1)
        Me.Panel11.Controls.Add(Me.Label34)
        Me.Panel11.Controls.Add(Me.RS485)
        Me.Panel11.Controls.Add(Me.Birim)
        Me.Panel11.Controls.Add(Me.Label35)
        Me.Panel11.Controls.Add(Me.Label36)
        Me.Panel11.Controls.Add(Me.Label41)
        Me.Panel11.Location = New System.Drawing.Point(738, 15)
        Me.Panel11.Name = "Panel11"
        Me.Panel11.Size = New System.Drawing.Size(129, 224)
        Me.Panel11.TabIndex = 113
        '
        'Bolen
        '
        Me.Bolen.BackColor = System.Drawing.Color.White
        Me.Bolen.Font = New System.Drawing.Font("Bookman Old Style", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Bolen.ForeColor = System.Drawing.Color.Navy
        Me.Bolen.Location = New System.Drawing.Point(37, 188)
        Me.Bolen.MaxLength = 2
        Me.Bolen.Name = "Bolen"
        Me.Bolen.Size = New System.Drawing.Size(56, 23)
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
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Font = New System.Drawing.Font("Bookman Old Style", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Label34.ForeColor = System.Drawing.Color.Navy
        Me.Label34.Location = New System.Drawing.Point(17, 146)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(86, 14)
        Me.Label34.TabIndex = 72
        Me.Label34.Text = "Displey İçin"
        '
        'RS485
        '
        Me.RS485.BackColor = System.Drawing.Color.White
        Me.RS485.Cursor = System.Windows.Forms.Cursors.Hand
        Me.RS485.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.RS485.Font = New System.Drawing.Font("Bookman Old Style", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.RS485.ForeColor = System.Drawing.Color.Navy
        Me.RS485.FormattingEnabled = True
        Me.RS485.Items.AddRange(New Object() {"Açık", "Kapalı"})
        Me.RS485.Location = New System.Drawing.Point(13, 101)
        Me.RS485.Name = "RS485"
        Me.RS485.Size = New System.Drawing.Size(102, 22)
        Me.RS485.TabIndex = 42
        '
        'Birim
        '
        Me.Birim.BackColor = System.Drawing.Color.White
        Me.Birim.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Birim.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Birim.Font = New System.Drawing.Font("Bookman Old Style", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Birim.ForeColor = System.Drawing.Color.Navy
        Me.Birim.FormattingEnabled = True
        Me.Birim.Items.AddRange(New Object() {"cm", "2mm", "mm"})
        Me.Birim.Location = New System.Drawing.Point(32, 28)
        Me.Birim.Name = "Birim"
        Me.Birim.Size = New System.Drawing.Size(71, 26)
        Me.Birim.TabIndex = 41
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Font = New System.Drawing.Font("Bookman Old Style", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Label35.ForeColor = System.Drawing.Color.Navy
        Me.Label35.Location = New System.Drawing.Point(14, 164)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(96, 14)
        Me.Label35.TabIndex = 15
        Me.Label35.Text = "Seviye Böleni"
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Font = New System.Drawing.Font("Bookman Old Style", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Label36.ForeColor = System.Drawing.Color.Navy
        Me.Label36.Location = New System.Drawing.Point(14, 8)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(99, 14)
        Me.Label36.TabIndex = 11
        Me.Label36.Text = "Okuma Birimi"
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Font = New System.Drawing.Font("Bookman Old Style", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Label41.ForeColor = System.Drawing.Color.Navy
        Me.Label41.Location = New System.Drawing.Point(12, 74)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(102, 14)
        Me.Label41.TabIndex = 10
        Me.Label41.Text = "Büyük Displey"
        '
        'Label44
        '
        Me.Label44.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.Label44.AutoSize = True
        Me.Label44.Font = New System.Drawing.Font("Bookman Old Style", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Label44.ForeColor = System.Drawing.Color.Navy
        Me.Label44.Location = New System.Drawing.Point(336, 634)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(51, 14)
        Me.Label44.TabIndex = 146
        Me.Label44.Text = "Hafıza:"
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
        Me.Panel8.Controls.Add(Me.Label22)
        Me.Panel8.Controls.Add(Me.Panel10)
        Me.Panel8.Controls.Add(Me.Label31)
        Me.Panel8.Controls.Add(Me.Panel7)
        Me.Panel8.Controls.Add(Me.Panel5)
        Me.Panel8.Controls.Add(Me.Panel6)
        Me.Panel8.Controls.Add(Me.Panel9)
        Me.Panel8.Location = New System.Drawing.Point(355, 15)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(272, 339)
        Me.Panel8.TabIndex = 112
        '
        'Minumum
        '
        Me.Minumum.AutoSize = True
        Me.Minumum.Font = New System.Drawing.Font("Bookman Old Style", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Minumum.ForeColor = System.Drawing.Color.Red
        Me.Minumum.Location = New System.Drawing.Point(46, 311)
        Me.Minumum.Name = "Minumum"
        Me.Minumum.Size = New System.Drawing.Size(0, 14)
        Me.Minumum.TabIndex = 100
        '
        'Maksimum
        '
        Me.Maksimum.AutoSize = True
        Me.Maksimum.Font = New System.Drawing.Font("Bookman Old Style", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Maksimum.ForeColor = System.Drawing.Color.Red
        Me.Maksimum.Location = New System.Drawing.Point(46, 297)
        Me.Maksimum.Name = "Maksimum"
        Me.Maksimum.Size = New System.Drawing.Size(0, 14)
        Me.Maksimum.TabIndex = 99
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label42.Font = New System.Drawing.Font("Bookman Old Style", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Label42.ForeColor = System.Drawing.Color.Navy
        Me.Label42.Location = New System.Drawing.Point(3, 311)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(45, 14)
        Me.Label42.TabIndex = 99
        Me.Label42.Text = "Min  :"
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label40.Font = New System.Drawing.Font("Bookman Old Style", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Label40.ForeColor = System.Drawing.Color.Navy
        Me.Label40.Location = New System.Drawing.Point(3, 297)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(45, 14)
        Me.Label40.TabIndex = 99
        Me.Label40.Text = "Maks:"
        '
        'SonTarih
        '
        Me.SonTarih.AutoSize = True
        Me.SonTarih.Font = New System.Drawing.Font("Bookman Old Style", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.SonTarih.ForeColor = System.Drawing.Color.Red
        Me.SonTarih.Location = New System.Drawing.Point(152, 311)
        Me.SonTarih.Name = "SonTarih"
        Me.SonTarih.Size = New System.Drawing.Size(0, 14)
        Me.SonTarih.TabIndex = 77
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label22.Font = New System.Drawing.Font("Bookman Old Style", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Label22.ForeColor = System.Drawing.Color.Navy
        Me.Label22.Location = New System.Drawing.Point(152, 295)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(118, 14)
        Me.Label22.TabIndex = 77
        Me.Label22.Text = "Son Yazılan Veri "
        '
        'Panel10
        '
        Me.Panel10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel10.Controls.Add(Me.Alarm2)
        Me.Panel10.Controls.Add(Me.Label24)
        Me.Panel10.Controls.Add(Me.Alarm1)
        Me.Panel10.Controls.Add(Me.Alarm3)
        Me.Panel10.Controls.Add(Me.Alarm4)
        Me.Panel10.Controls.Add(Me.Alarm5)
        Me.Panel10.Location = New System.Drawing.Point(10, 194)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(251, 98)
        Me.Panel10.TabIndex = 72
        '
        'Alarm2
        '
        Me.Alarm2.AutoSize = True
        Me.Alarm2.Font = New System.Drawing.Font("Bookman Old Style", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Alarm2.ForeColor = System.Drawing.Color.Red
        Me.Alarm2.Location = New System.Drawing.Point(4, 33)
        Me.Alarm2.Name = "Alarm2"
        Me.Alarm2.Size = New System.Drawing.Size(0, 14)
        Me.Alarm2.TabIndex = 59
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label24.Font = New System.Drawing.Font("Bookman Old Style", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Label24.ForeColor = System.Drawing.Color.Navy
        Me.Label24.Location = New System.Drawing.Point(103, 4)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(46, 14)
        Me.Label24.TabIndex = 56
        Me.Label24.Text = "Alarm"
        '
        'Alarm1
        '
        Me.Alarm1.AutoSize = True
        Me.Alarm1.Font = New System.Drawing.Font("Bookman Old Style", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Alarm1.ForeColor = System.Drawing.Color.Red
        Me.Alarm1.Location = New System.Drawing.Point(4, 18)
        Me.Alarm1.Name = "Alarm1"
        Me.Alarm1.Size = New System.Drawing.Size(0, 14)
        Me.Alarm1.TabIndex = 58
        '
        'Alarm3
        '
        Me.Alarm3.AutoSize = True
        Me.Alarm3.Font = New System.Drawing.Font("Bookman Old Style", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Alarm3.ForeColor = System.Drawing.Color.Red
        Me.Alarm3.Location = New System.Drawing.Point(4, 48)
        Me.Alarm3.Name = "Alarm3"
        Me.Alarm3.Size = New System.Drawing.Size(0, 14)
        Me.Alarm3.TabIndex = 60
        '
        'Alarm4
        '
        Me.Alarm4.AutoSize = True
        Me.Alarm4.Font = New System.Drawing.Font("Bookman Old Style", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Alarm4.ForeColor = System.Drawing.Color.Red
        Me.Alarm4.Location = New System.Drawing.Point(4, 62)
        Me.Alarm4.Name = "Alarm4"
        Me.Alarm4.Size = New System.Drawing.Size(0, 14)
        Me.Alarm4.TabIndex = 61
        '
        'Alarm5
        '
        Me.Alarm5.AutoSize = True
        Me.Alarm5.Font = New System.Drawing.Font("Bookman Old Style", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Alarm5.ForeColor = System.Drawing.Color.Red
        Me.Alarm5.Location = New System.Drawing.Point(4, 76)
        Me.Alarm5.Name = "Alarm5"
        Me.Alarm5.Size = New System.Drawing.Size(0, 14)
        Me.Alarm5.TabIndex = 62
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label31.Font = New System.Drawing.Font("Bookman Old Style", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Label31.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label31.Location = New System.Drawing.Point(88, 4)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(73, 20)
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
        Me.Ring5.Font = New System.Drawing.Font("Bookman Old Style", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Ring5.ForeColor = System.Drawing.Color.Red
        Me.Ring5.Location = New System.Drawing.Point(3, 76)
        Me.Ring5.Name = "Ring5"
        Me.Ring5.Size = New System.Drawing.Size(0, 14)
        Me.Ring5.TabIndex = 67
        '
        'Ring4
        '
        Me.Ring4.AutoSize = True
        Me.Ring4.Font = New System.Drawing.Font("Bookman Old Style", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Ring4.ForeColor = System.Drawing.Color.Red
        Me.Ring4.Location = New System.Drawing.Point(3, 62)
        Me.Ring4.Name = "Ring4"
        Me.Ring4.Size = New System.Drawing.Size(0, 14)
        Me.Ring4.TabIndex = 66
        '
        'Ring3
        '
        Me.Ring3.AutoSize = True
        Me.Ring3.Font = New System.Drawing.Font("Bookman Old Style", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Ring3.ForeColor = System.Drawing.Color.Red
        Me.Ring3.Location = New System.Drawing.Point(3, 48)
        Me.Ring3.Name = "Ring3"
        Me.Ring3.Size = New System.Drawing.Size(0, 14)
        Me.Ring3.TabIndex = 65
        '
        'Ring2
        '
        Me.Ring2.AutoSize = True
        Me.Ring2.Font = New System.Drawing.Font("Bookman Old Style", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Ring2.ForeColor = System.Drawing.Color.Red
        Me.Ring2.Location = New System.Drawing.Point(3, 33)
        Me.Ring2.Name = "Ring2"
        Me.Ring2.Size = New System.Drawing.Size(0, 14)
        Me.Ring2.TabIndex = 64
        '
        'Ring1
        '
        Me.Ring1.AutoSize = True
        Me.Ring1.Font = New System.Drawing.Font("Bookman Old Style", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Ring1.ForeColor = System.Drawing.Color.Red
        Me.Ring1.Location = New System.Drawing.Point(3, 18)
        Me.Ring1.Name = "Ring1"
        Me.Ring1.Size = New System.Drawing.Size(0, 14)
        Me.Ring1.TabIndex = 63
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label25.Font = New System.Drawing.Font("Bookman Old Style", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Label25.ForeColor = System.Drawing.Color.Navy
        Me.Label25.Location = New System.Drawing.Point(38, 0)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(37, 14)
        Me.Label25.TabIndex = 57
        Me.Label25.Text = "Ring"
        '
        'Panel5
        '
        Me.Panel5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel5.Controls.Add(Me.KurTar)
        Me.Panel5.Controls.Add(Me.Label26)
        Me.Panel5.Location = New System.Drawing.Point(140, 32)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(121, 52)
        Me.Panel5.TabIndex = 55
        '
        'KurTar
        '
        Me.KurTar.AutoSize = True
        Me.KurTar.Font = New System.Drawing.Font("Bookman Old Style", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.KurTar.ForeColor = System.Drawing.Color.Red
        Me.KurTar.Location = New System.Drawing.Point(3, 24)
        Me.KurTar.Name = "KurTar"
        Me.KurTar.Size = New System.Drawing.Size(0, 14)
        Me.KurTar.TabIndex = 51
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Bookman Old Style", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Label26.ForeColor = System.Drawing.Color.Navy
        Me.Label26.Location = New System.Drawing.Point(20, 4)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(67, 14)
        Me.Label26.TabIndex = 16
        Me.Label26.Text = "Kurulum"
        '
        'Panel6
        '
        Me.Panel6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel6.Controls.Add(Me.LimTar)
        Me.Panel6.Controls.Add(Me.Label32)
        Me.Panel6.Location = New System.Drawing.Point(10, 32)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(123, 52)
        Me.Panel6.TabIndex = 54
        '
        'LimTar
        '
        Me.LimTar.AutoSize = True
        Me.LimTar.Font = New System.Drawing.Font("Bookman Old Style", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.LimTar.ForeColor = System.Drawing.Color.Red
        Me.LimTar.Location = New System.Drawing.Point(4, 24)
        Me.LimTar.Name = "LimTar"
        Me.LimTar.Size = New System.Drawing.Size(0, 14)
        Me.LimTar.TabIndex = 50
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label32.Font = New System.Drawing.Font("Bookman Old Style", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Label32.ForeColor = System.Drawing.Color.Navy
        Me.Label32.Location = New System.Drawing.Point(15, 4)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(71, 14)
        Me.Label32.TabIndex = 17
        Me.Label32.Text = "Limnigraf"
        '
        'Panel9
        '
        Me.Panel9.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel9.Controls.Add(Me.VerTar2)
        Me.Panel9.Controls.Add(Me.Label33)
        Me.Panel9.Controls.Add(Me.VerTar1)
        Me.Panel9.Controls.Add(Me.VerTar3)
        Me.Panel9.Controls.Add(Me.VerTar4)
        Me.Panel9.Controls.Add(Me.VerTar5)
        Me.Panel9.Location = New System.Drawing.Point(10, 90)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(123, 98)
        Me.Panel9.TabIndex = 68
        '
        'VerTar2
        '
        Me.VerTar2.AutoSize = True
        Me.VerTar2.Font = New System.Drawing.Font("Bookman Old Style", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.VerTar2.ForeColor = System.Drawing.Color.Red
        Me.VerTar2.Location = New System.Drawing.Point(4, 33)
        Me.VerTar2.Name = "VerTar2"
        Me.VerTar2.Size = New System.Drawing.Size(0, 14)
        Me.VerTar2.TabIndex = 59
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label33.Font = New System.Drawing.Font("Bookman Old Style", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Label33.ForeColor = System.Drawing.Color.Navy
        Me.Label33.Location = New System.Drawing.Point(15, 0)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(90, 14)
        Me.Label33.TabIndex = 56
        Me.Label33.Text = "Veri Aktarım"
        '
        'VerTar1
        '
        Me.VerTar1.AutoSize = True
        Me.VerTar1.Font = New System.Drawing.Font("Bookman Old Style", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.VerTar1.ForeColor = System.Drawing.Color.Red
        Me.VerTar1.Location = New System.Drawing.Point(4, 18)
        Me.VerTar1.Name = "VerTar1"
        Me.VerTar1.Size = New System.Drawing.Size(0, 14)
        Me.VerTar1.TabIndex = 58
        '
        'VerTar3
        '
        Me.VerTar3.AutoSize = True
        Me.VerTar3.Font = New System.Drawing.Font("Bookman Old Style", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.VerTar3.ForeColor = System.Drawing.Color.Red
        Me.VerTar3.Location = New System.Drawing.Point(4, 48)
        Me.VerTar3.Name = "VerTar3"
        Me.VerTar3.Size = New System.Drawing.Size(0, 14)
        Me.VerTar3.TabIndex = 60
        '
        'VerTar4
        '
        Me.VerTar4.AutoSize = True
        Me.VerTar4.Font = New System.Drawing.Font("Bookman Old Style", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.VerTar4.ForeColor = System.Drawing.Color.Red
        Me.VerTar4.Location = New System.Drawing.Point(4, 62)
        Me.VerTar4.Name = "VerTar4"
        Me.VerTar4.Size = New System.Drawing.Size(0, 14)
        Me.VerTar4.TabIndex = 61
        '
        'VerTar5
        '
        Me.VerTar5.AutoSize = True
        Me.VerTar5.Font = New System.Drawing.Font("Bookman Old Style", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.VerTar5.ForeColor = System.Drawing.Color.Red
        Me.VerTar5.Location = New System.Drawing.Point(4, 76)
        Me.VerTar5.Name = "VerTar5"
        Me.VerTar5.Size = New System.Drawing.Size(0, 14)
        Me.VerTar5.TabIndex = 62
        '
        'ResButon
        '
        Me.ResButon.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ResButon.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ResButon.Font = New System.Drawing.Font("Bookman Old Style", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.ResButon.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ResButon.Location = New System.Drawing.Point(13, 656)
        Me.ResButon.Name = "ResButon"
        Me.ResButon.Size = New System.Drawing.Size(75, 40)
        Me.ResButon.TabIndex = 148
        Me.ResButon.Text = "Reset"
        Me.ResButon.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel3.Controls.Add(Me.AlarmText)
        Me.Panel3.Controls.Add(Me.AlarmReset1)
        Me.Panel3.Controls.Add(Me.Panel2)
        Me.Panel3.Controls.Add(Me.Label21)
        Me.Panel3.Controls.Add(Me.Label20)
        Me.Panel3.Controls.Add(Me.Panel4)
        Me.Panel3.Location = New System.Drawing.Point(13, 15)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(224, 490)
        Me.Panel3.TabIndex = 111
        '
        'AlarmText
        '
        Me.AlarmText.AutoSize = True
        Me.AlarmText.Font = New System.Drawing.Font("Bookman Old Style", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.AlarmText.ForeColor = System.Drawing.Color.Red
        Me.AlarmText.Location = New System.Drawing.Point(17, 401)
        Me.AlarmText.Name = "AlarmText"
        Me.AlarmText.Size = New System.Drawing.Size(0, 20)
        Me.AlarmText.TabIndex = 101
        '
        'AlarmReset1
        '
        Me.AlarmReset1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AlarmReset1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.AlarmReset1.Font = New System.Drawing.Font("Bookman Old Style", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.AlarmReset1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.AlarmReset1.Location = New System.Drawing.Point(11, 432)
        Me.AlarmReset1.Name = "AlarmReset1"
        Me.AlarmReset1.Size = New System.Drawing.Size(200, 42)
        Me.AlarmReset1.TabIndex = 100
        Me.AlarmReset1.Text = "Alarm Resetle"
        Me.AlarmReset1.UseVisualStyleBackColor = True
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
        Me.Panel2.Controls.Add(Me.Label7)
        Me.Panel2.Location = New System.Drawing.Point(10, 240)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(201, 144)
        Me.Panel2.TabIndex = 46
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Font = New System.Drawing.Font("Bookman Old Style", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Label39.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label39.Location = New System.Drawing.Point(35, 113)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(154, 18)
        Me.Label39.TabIndex = 98
        Me.Label39.Text = "Hızlı Yükselim Alr."
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Font = New System.Drawing.Font("Bookman Old Style", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Label38.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label38.Location = New System.Drawing.Point(132, 91)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(64, 18)
        Me.Label38.TabIndex = 97
        Me.Label38.Text = "Alt Alr."
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Font = New System.Drawing.Font("Bookman Old Style", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Label37.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label37.Location = New System.Drawing.Point(35, 91)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(67, 18)
        Me.Label37.TabIndex = 96
        Me.Label37.Text = "Ust Alr."
        '
        'HizliAlarmCheck
        '
        Me.HizliAlarmCheck.AutoSize = True
        Me.HizliAlarmCheck.BackColor = System.Drawing.Color.White
        Me.HizliAlarmCheck.Font = New System.Drawing.Font("Bookman Old Style", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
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
        Me.AltAlarmCheck.Font = New System.Drawing.Font("Bookman Old Style", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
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
        Me.HizAlarm.Font = New System.Drawing.Font("Bookman Old Style", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.HizAlarm.ForeColor = System.Drawing.Color.Navy
        Me.HizAlarm.Location = New System.Drawing.Point(119, 60)
        Me.HizAlarm.MaxLength = 5
        Me.HizAlarm.Name = "HizAlarm"
        Me.HizAlarm.Size = New System.Drawing.Size(56, 23)
        Me.HizAlarm.TabIndex = 24
        '
        'UstAlarmcheck
        '
        Me.UstAlarmcheck.AutoSize = True
        Me.UstAlarmcheck.BackColor = System.Drawing.Color.White
        Me.UstAlarmcheck.Font = New System.Drawing.Font("Bookman Old Style", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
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
        Me.AltAlarm.Font = New System.Drawing.Font("Bookman Old Style", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.AltAlarm.ForeColor = System.Drawing.Color.Navy
        Me.AltAlarm.Location = New System.Drawing.Point(119, 35)
        Me.AltAlarm.MaxLength = 5
        Me.AltAlarm.Name = "AltAlarm"
        Me.AltAlarm.Size = New System.Drawing.Size(56, 23)
        Me.AltAlarm.TabIndex = 23
        '
        'UstAlarm
        '
        Me.UstAlarm.BackColor = System.Drawing.Color.White
        Me.UstAlarm.Font = New System.Drawing.Font("Bookman Old Style", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.UstAlarm.ForeColor = System.Drawing.Color.Navy
        Me.UstAlarm.Location = New System.Drawing.Point(119, 9)
        Me.UstAlarm.MaxLength = 5
        Me.UstAlarm.Name = "UstAlarm"
        Me.UstAlarm.Size = New System.Drawing.Size(56, 23)
        Me.UstAlarm.TabIndex = 22
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Bookman Old Style", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Navy
        Me.Label11.Location = New System.Drawing.Point(8, 67)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(109, 16)
        Me.Label11.TabIndex = 14
        Me.Label11.Text = "Hızlı Yükselim"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Bookman Old Style", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Navy
        Me.Label10.Location = New System.Drawing.Point(8, 42)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(78, 16)
        Me.Label10.TabIndex = 13
        Me.Label10.Text = "Alt Seviye"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Bookman Old Style", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Navy
        Me.Label7.Location = New System.Drawing.Point(8, 16)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(81, 16)
        Me.Label7.TabIndex = 12
        Me.Label7.Text = "Üst Seviye"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label21.Font = New System.Drawing.Font("Bookman Old Style", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Label21.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label21.Location = New System.Drawing.Point(38, 217)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(133, 20)
        Me.Label21.TabIndex = 45
        Me.Label21.Text = "Alarm Değerleri"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label20.Font = New System.Drawing.Font("Bookman Old Style", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Label20.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label20.Location = New System.Drawing.Point(38, 7)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(113, 20)
        Me.Label20.TabIndex = 44
        Me.Label20.Text = "Paremetreler"
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.SystemColors.Control
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel4.Controls.Add(Me.Esel)
        Me.Panel4.Controls.Add(Me.Aralik)
        Me.Panel4.Controls.Add(Me.Label14)
        Me.Panel4.Controls.Add(Me.Label15)
        Me.Panel4.Controls.Add(Me.Label16)
        Me.Panel4.Controls.Add(Me.Label17)
        Me.Panel4.Controls.Add(Me.OrtUrt)
        Me.Panel4.Controls.Add(Me.Istasyom)
        Me.Panel4.Controls.Add(Me.Label18)
        Me.Panel4.Controls.Add(Me.Havza)
        Me.Panel4.Controls.Add(Me.Label19)
        Me.Panel4.Controls.Add(Me.Bolge)
        Me.Panel4.Location = New System.Drawing.Point(10, 30)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(174, 170)
        Me.Panel4.TabIndex = 43
        '
        'Esel
        '
        Me.Esel.BackColor = System.Drawing.Color.White
        Me.Esel.Font = New System.Drawing.Font("Bookman Old Style", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Esel.ForeColor = System.Drawing.Color.Navy
        Me.Esel.Location = New System.Drawing.Point(94, 132)
        Me.Esel.MaxLength = 5
        Me.Esel.Name = "Esel"
        Me.Esel.Size = New System.Drawing.Size(56, 23)
        Me.Esel.TabIndex = 19
        '
        'Aralik
        '
        Me.Aralik.BackColor = System.Drawing.Color.White
        Me.Aralik.Font = New System.Drawing.Font("Bookman Old Style", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Aralik.ForeColor = System.Drawing.Color.Navy
        Me.Aralik.Location = New System.Drawing.Point(94, 106)
        Me.Aralik.MaxLength = 4
        Me.Aralik.Name = "Aralik"
        Me.Aralik.Size = New System.Drawing.Size(56, 23)
        Me.Aralik.TabIndex = 18
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label14.Font = New System.Drawing.Font("Bookman Old Style", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.Navy
        Me.Label14.Location = New System.Drawing.Point(11, 139)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(38, 16)
        Me.Label14.TabIndex = 9
        Me.Label14.Text = "Eşel"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label15.Font = New System.Drawing.Font("Bookman Old Style", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.Navy
        Me.Label15.Location = New System.Drawing.Point(11, 114)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(50, 16)
        Me.Label15.TabIndex = 8
        Me.Label15.Text = "Aralık"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label16.Font = New System.Drawing.Font("Bookman Old Style", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.Navy
        Me.Label16.Location = New System.Drawing.Point(11, 88)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(64, 16)
        Me.Label16.TabIndex = 7
        Me.Label16.Text = "Ort. Ürt."
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label17.Font = New System.Drawing.Font("Bookman Old Style", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.Navy
        Me.Label17.Location = New System.Drawing.Point(11, 62)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(66, 16)
        Me.Label17.TabIndex = 6
        Me.Label17.Text = "İstasyon"
        '
        'OrtUrt
        '
        Me.OrtUrt.BackColor = System.Drawing.Color.White
        Me.OrtUrt.Font = New System.Drawing.Font("Bookman Old Style", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.OrtUrt.ForeColor = System.Drawing.Color.Navy
        Me.OrtUrt.Location = New System.Drawing.Point(94, 81)
        Me.OrtUrt.MaxLength = 4
        Me.OrtUrt.Name = "OrtUrt"
        Me.OrtUrt.Size = New System.Drawing.Size(56, 23)
        Me.OrtUrt.TabIndex = 5
        '
        'Istasyom
        '
        Me.Istasyom.BackColor = System.Drawing.Color.White
        Me.Istasyom.Font = New System.Drawing.Font("Bookman Old Style", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Istasyom.ForeColor = System.Drawing.Color.Navy
        Me.Istasyom.Location = New System.Drawing.Point(94, 55)
        Me.Istasyom.MaxLength = 5
        Me.Istasyom.Name = "Istasyom"
        Me.Istasyom.Size = New System.Drawing.Size(56, 23)
        Me.Istasyom.TabIndex = 4
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label18.Font = New System.Drawing.Font("Bookman Old Style", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.Navy
        Me.Label18.Location = New System.Drawing.Point(11, 36)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(49, 16)
        Me.Label18.TabIndex = 3
        Me.Label18.Text = "Havza"
        '
        'Havza
        '
        Me.Havza.BackColor = System.Drawing.Color.White
        Me.Havza.Font = New System.Drawing.Font("Bookman Old Style", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Havza.ForeColor = System.Drawing.Color.Navy
        Me.Havza.Location = New System.Drawing.Point(94, 29)
        Me.Havza.MaxLength = 3
        Me.Havza.Name = "Havza"
        Me.Havza.Size = New System.Drawing.Size(56, 23)
        Me.Havza.TabIndex = 2
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label19.Font = New System.Drawing.Font("Bookman Old Style", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.Navy
        Me.Label19.Location = New System.Drawing.Point(11, 10)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(46, 16)
        Me.Label19.TabIndex = 1
        Me.Label19.Text = "Bölge"
        '
        'Bolge
        '
        Me.Bolge.BackColor = System.Drawing.Color.White
        Me.Bolge.Font = New System.Drawing.Font("Bookman Old Style", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Bolge.ForeColor = System.Drawing.Color.Navy
        Me.Bolge.Location = New System.Drawing.Point(94, 3)
        Me.Bolge.MaxLength = 3
        Me.Bolge.Name = "Bolge"
        Me.Bolge.Size = New System.Drawing.Size(56, 23)
        Me.Bolge.TabIndex = 0
        '
        'Panel12
        '
        Me.Panel12.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.Panel12.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel12.Controls.Add(Me.HafizaDurum)
        Me.Panel12.Location = New System.Drawing.Point(339, 597)
        Me.Panel12.Name = "Panel12"
        Me.Panel12.Size = New System.Drawing.Size(279, 29)
        Me.Panel12.TabIndex = 145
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
        Me.Panel14.Location = New System.Drawing.Point(740, 353)
        Me.Panel14.Name = "Panel14"
        Me.Panel14.Size = New System.Drawing.Size(250, 171)
        Me.Panel14.TabIndex = 149
        '
        'AktarDurdur
        '
        Me.AktarDurdur.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AktarDurdur.Cursor = System.Windows.Forms.Cursors.Hand
        Me.AktarDurdur.Font = New System.Drawing.Font("Bookman Old Style", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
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
        Me.Blok.Font = New System.Drawing.Font("Bookman Old Style", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Blok.ForeColor = System.Drawing.Color.Red
        Me.Blok.Location = New System.Drawing.Point(3, 118)
        Me.Blok.Name = "Blok"
        Me.Blok.Size = New System.Drawing.Size(63, 18)
        Me.Blok.TabIndex = 99
        Me.Blok.Text = "0. Blok"
        '
        'EksiSeviye
        '
        Me.EksiSeviye.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.EksiSeviye.AutoSize = True
        Me.EksiSeviye.Font = New System.Drawing.Font("Bookman Old Style", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.EksiSeviye.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.EksiSeviye.Location = New System.Drawing.Point(4, 139)
        Me.EksiSeviye.Name = "EksiSeviye"
        Me.EksiSeviye.Size = New System.Drawing.Size(133, 22)
        Me.EksiSeviye.TabIndex = 96
        Me.EksiSeviye.Text = "(-) Seviye İçin"
        Me.EksiSeviye.UseVisualStyleBackColor = True
        Me.EksiSeviye.Visible = False
        '
        'Mesaj
        '
        Me.Mesaj.AutoSize = True
        Me.Mesaj.Font = New System.Drawing.Font("Bookman Old Style", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Mesaj.ForeColor = System.Drawing.Color.Green
        Me.Mesaj.Location = New System.Drawing.Point(3, 94)
        Me.Mesaj.Name = "Mesaj"
        Me.Mesaj.Size = New System.Drawing.Size(231, 14)
        Me.Mesaj.TabIndex = 92
        Me.Mesaj.Text = "Ham ve .Txt Dosyası  Diske Yazıldı"
        '
        'TxtDosyaAdi
        '
        Me.TxtDosyaAdi.AutoSize = True
        Me.TxtDosyaAdi.Font = New System.Drawing.Font("Bookman Old Style", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.TxtDosyaAdi.ForeColor = System.Drawing.Color.Green
        Me.TxtDosyaAdi.Location = New System.Drawing.Point(3, 73)
        Me.TxtDosyaAdi.Name = "TxtDosyaAdi"
        Me.TxtDosyaAdi.Size = New System.Drawing.Size(224, 14)
        Me.TxtDosyaAdi.TabIndex = 91
        Me.TxtDosyaAdi.Text = "C:/Limdat/032-02330-070334.txt"
        '
        'HamDosyaAdi
        '
        Me.HamDosyaAdi.AutoSize = True
        Me.HamDosyaAdi.Font = New System.Drawing.Font("Bookman Old Style", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.HamDosyaAdi.ForeColor = System.Drawing.Color.Green
        Me.HamDosyaAdi.Location = New System.Drawing.Point(3, 53)
        Me.HamDosyaAdi.Name = "HamDosyaAdi"
        Me.HamDosyaAdi.Size = New System.Drawing.Size(200, 14)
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
        Me.VeriOku.Font = New System.Drawing.Font("Bookman Old Style", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.VeriOku.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.VeriOku.Location = New System.Drawing.Point(142, 121)
        Me.VeriOku.Name = "VeriOku"
        Me.VeriOku.Size = New System.Drawing.Size(97, 40)
        Me.VeriOku.TabIndex = 37
        Me.VeriOku.Text = "Veri Aktar"
        Me.VeriOku.UseVisualStyleBackColor = True
        '
        'PilDurum
        '
        Me.PilDurum.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.PilDurum.AutoSize = True
        Me.PilDurum.Font = New System.Drawing.Font("Bookman Old Style", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.PilDurum.ForeColor = System.Drawing.Color.Navy
        Me.PilDurum.Location = New System.Drawing.Point(510, 573)
        Me.PilDurum.Name = "PilDurum"
        Me.PilDurum.Size = New System.Drawing.Size(79, 14)
        Me.PilDurum.TabIndex = 144
        Me.PilDurum.Text = "Mükemmel"
        '
        'SifreButon
        '
        Me.SifreButon.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.SifreButon.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SifreButon.Font = New System.Drawing.Font("Bookman Old Style", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.SifreButon.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.SifreButon.Location = New System.Drawing.Point(135, 657)
        Me.SifreButon.Name = "SifreButon"
        Me.SifreButon.Size = New System.Drawing.Size(75, 40)
        Me.SifreButon.TabIndex = 158
        Me.SifreButon.Text = "Şifre Değiştir"
        Me.SifreButon.UseVisualStyleBackColor = True
        '
        'YenisifLbl
        '
        Me.YenisifLbl.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.YenisifLbl.AutoSize = True
        Me.YenisifLbl.Font = New System.Drawing.Font("Bookman Old Style", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.YenisifLbl.ForeColor = System.Drawing.Color.Red
        Me.YenisifLbl.Location = New System.Drawing.Point(132, 603)
        Me.YenisifLbl.Name = "YenisifLbl"
        Me.YenisifLbl.Size = New System.Drawing.Size(122, 14)
        Me.YenisifLbl.TabIndex = 157
        Me.YenisifLbl.Text = "Yeni Şifre Giriniz"
        '
        'BilgiOku
        '
        Me.BilgiOku.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BilgiOku.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BilgiOku.Font = New System.Drawing.Font("Bookman Old Style", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.BilgiOku.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.BilgiOku.Location = New System.Drawing.Point(893, 205)
        Me.BilgiOku.Name = "BilgiOku"
        Me.BilgiOku.Size = New System.Drawing.Size(97, 36)
        Me.BilgiOku.TabIndex = 138
        Me.BilgiOku.Text = "Bilgi Yükle"
        Me.BilgiOku.UseVisualStyleBackColor = True
        '
        'YeniSif
        '
        Me.YeniSif.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.YeniSif.BackColor = System.Drawing.Color.White
        Me.YeniSif.Font = New System.Drawing.Font("Bookman Old Style", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.YeniSif.ForeColor = System.Drawing.Color.Navy
        Me.YeniSif.Location = New System.Drawing.Point(154, 625)
        Me.YeniSif.MaxLength = 4
        Me.YeniSif.Name = "YeniSif"
        Me.YeniSif.Size = New System.Drawing.Size(71, 23)
        Me.YeniSif.TabIndex = 156
        '
        'Label49
        '
        Me.Label49.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.Label49.AutoSize = True
        Me.Label49.Font = New System.Drawing.Font("Bookman Old Style", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Label49.ForeColor = System.Drawing.Color.Navy
        Me.Label49.Location = New System.Drawing.Point(336, 572)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(86, 14)
        Me.Label49.TabIndex = 136
        Me.Label49.Text = "Pil durumu:"
        '
        'ResLabel
        '
        Me.ResLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ResLabel.AutoSize = True
        Me.ResLabel.Font = New System.Drawing.Font("Bookman Old Style", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.ResLabel.ForeColor = System.Drawing.Color.Red
        Me.ResLabel.Location = New System.Drawing.Point(19, 603)
        Me.ResLabel.Name = "ResLabel"
        Me.ResLabel.Size = New System.Drawing.Size(101, 14)
        Me.ResLabel.TabIndex = 155
        Me.ResLabel.Text = "Şifreyi Giriniz"
        '
        'LimnigrafOku
        '
        Me.LimnigrafOku.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LimnigrafOku.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LimnigrafOku.Font = New System.Drawing.Font("Bookman Old Style", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.LimnigrafOku.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.LimnigrafOku.Location = New System.Drawing.Point(893, 21)
        Me.LimnigrafOku.Name = "LimnigrafOku"
        Me.LimnigrafOku.Size = New System.Drawing.Size(97, 41)
        Me.LimnigrafOku.TabIndex = 137
        Me.LimnigrafOku.Text = "Limnigraf Oku"
        Me.LimnigrafOku.UseVisualStyleBackColor = True
        '
        'ResSifre
        '
        Me.ResSifre.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ResSifre.BackColor = System.Drawing.Color.White
        Me.ResSifre.Font = New System.Drawing.Font("Bookman Old Style", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.ResSifre.ForeColor = System.Drawing.Color.Navy
        Me.ResSifre.Location = New System.Drawing.Point(31, 625)
        Me.ResSifre.MaxLength = 4
        Me.ResSifre.Name = "ResSifre"
        Me.ResSifre.PasswordChar = Global.Microsoft.VisualBasic.ChrW(88)
        Me.ResSifre.Size = New System.Drawing.Size(71, 23)
        Me.ResSifre.TabIndex = 154
        '
        'Pilvolt
        '
        Me.Pilvolt.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.Pilvolt.AutoSize = True
        Me.Pilvolt.Font = New System.Drawing.Font("Bookman Old Style", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Pilvolt.ForeColor = System.Drawing.Color.Navy
        Me.Pilvolt.Location = New System.Drawing.Point(428, 572)
        Me.Pilvolt.Name = "Pilvolt"
        Me.Pilvolt.Size = New System.Drawing.Size(43, 14)
        Me.Pilvolt.TabIndex = 143
        Me.Pilvolt.Text = "  Volt"
        '
        'Yukle
        '
        Me.Yukle.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Yukle.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Yukle.Font = New System.Drawing.Font("Bookman Old Style", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Yukle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Yukle.Location = New System.Drawing.Point(892, 147)
        Me.Yukle.Name = "Yukle"
        Me.Yukle.Size = New System.Drawing.Size(97, 38)
        Me.Yukle.TabIndex = 153
        Me.Yukle.Text = "Yükle"
        Me.Yukle.UseVisualStyleBackColor = True
        '
        'Panel15
        '
        Me.Panel15.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.Panel15.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel15.Controls.Add(Me.PilDurumu)
        Me.Panel15.Location = New System.Drawing.Point(339, 541)
        Me.Panel15.Name = "Panel15"
        Me.Panel15.Size = New System.Drawing.Size(279, 29)
        Me.Panel15.TabIndex = 142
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
        'HafizaD
        '
        Me.HafizaD.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.HafizaD.AutoSize = True
        Me.HafizaD.Font = New System.Drawing.Font("Bookman Old Style", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.HafizaD.ForeColor = System.Drawing.Color.Navy
        Me.HafizaD.Location = New System.Drawing.Point(383, 634)
        Me.HafizaD.Name = "HafizaD"
        Me.HafizaD.Size = New System.Drawing.Size(48, 14)
        Me.HafizaD.TabIndex = 152
        Me.HafizaD.Text = "0 Byte"
        '
        'AnlikSev
        '
        Me.AnlikSev.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.AnlikSev.AutoSize = True
        Me.AnlikSev.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.AnlikSev.Font = New System.Drawing.Font("Bookman Old Style", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.AnlikSev.ForeColor = System.Drawing.Color.Red
        Me.AnlikSev.Location = New System.Drawing.Point(482, 465)
        Me.AnlikSev.Name = "AnlikSev"
        Me.AnlikSev.Size = New System.Drawing.Size(58, 18)
        Me.AnlikSev.TabIndex = 140
        Me.AnlikSev.Text = "?????"
        '
        'Sifrelbl
        '
        Me.Sifrelbl.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Sifrelbl.AutoSize = True
        Me.Sifrelbl.Font = New System.Drawing.Font("Bookman Old Style", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Sifrelbl.ForeColor = System.Drawing.Color.Red
        Me.Sifrelbl.Location = New System.Drawing.Point(890, 91)
        Me.Sifrelbl.Name = "Sifrelbl"
        Me.Sifrelbl.Size = New System.Drawing.Size(101, 14)
        Me.Sifrelbl.TabIndex = 151
        Me.Sifrelbl.Text = "Şifreyi Giriniz"
        '
        'Label47
        '
        Me.Label47.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.Label47.AutoSize = True
        Me.Label47.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label47.Font = New System.Drawing.Font("Bookman Old Style", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Label47.ForeColor = System.Drawing.Color.Navy
        Me.Label47.Location = New System.Drawing.Point(450, 489)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(103, 14)
        Me.Label47.TabIndex = 141
        Me.Label47.Text = "Seri No ve Tipi"
        '
        'Sifre
        '
        Me.Sifre.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Sifre.BackColor = System.Drawing.Color.White
        Me.Sifre.Font = New System.Drawing.Font("Bookman Old Style", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Sifre.ForeColor = System.Drawing.Color.Navy
        Me.Sifre.Location = New System.Drawing.Point(898, 108)
        Me.Sifre.MaxLength = 4
        Me.Sifre.Name = "Sifre"
        Me.Sifre.PasswordChar = Global.Microsoft.VisualBasic.ChrW(88)
        Me.Sifre.Size = New System.Drawing.Size(81, 23)
        Me.Sifre.TabIndex = 150
        '
        'Label46
        '
        Me.Label46.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.Label46.AutoSize = True
        Me.Label46.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label46.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label46.Font = New System.Drawing.Font("Bookman Old Style", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Label46.ForeColor = System.Drawing.Color.Navy
        Me.Label46.Location = New System.Drawing.Point(374, 465)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(110, 18)
        Me.Label46.TabIndex = 139
        Me.Label46.Text = "Anlık Seviye:"
        '
        'ZamanAsimi
        '
        Me.ZamanAsimi.Interval = 20000
        '
        'Zaman
        '
        Me.Zaman.Interval = 1000
        '
        'GelenData
        '
        Me.GelenData.Enabled = True
        Me.GelenData.Interval = 3000
        '
        'ilkSetup
        '
        Me.ilkSetup.Interval = 300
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
        'Time
        '
        Me.Time.Interval = 1000
        '
        'HataMesaj
        '
        Me.HataMesaj.ContainerControl = Me
        '
        'BaglanTimer
        '
        Me.BaglanTimer.Interval = 500
        '
        'Read
        '
        Me.Read.Enabled = True
        Me.Read.Interval = 300
        '
        'ADSLModem
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1028, 733)
        Me.Controls.Add(Me.İstasyonList)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "ADSLModem"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ADSLModem"
        Me.İstasyonList.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Limnigraf.ResumeLayout(False)
        Me.Limnigraf.PerformLayout()
        CType(Me.Liste, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel11.ResumeLayout(False)
        Me.Panel11.PerformLayout()
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        Me.Panel10.ResumeLayout(False)
        Me.Panel10.PerformLayout()
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.Panel9.ResumeLayout(False)
        Me.Panel9.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel12.ResumeLayout(False)
        Me.Panel14.ResumeLayout(False)
        Me.Panel14.PerformLayout()
        Me.Panel13.ResumeLayout(False)
        Me.Panel15.ResumeLayout(False)
        CType(Me.HataMesaj, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

#End Region
End Class
