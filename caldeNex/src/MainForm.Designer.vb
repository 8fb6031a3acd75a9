Partial Public Class MainForm
    Inherits DevExpress.XtraEditors.XtraForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        Dim btnOtvoriPoruku = New DevExpress.XtraBars.Alerter.AlertButton()
        Dim btnOdgovori = New DevExpress.XtraBars.Alerter.AlertButton()
        Dim btnPrivitak = New DevExpress.XtraBars.Alerter.AlertButton()
        Dim btnOdobriZahtjev = New DevExpress.XtraBars.Alerter.AlertButton()
        Dim btnOdbijZahtjev = New DevExpress.XtraBars.Alerter.AlertButton()
        Me.GCLogirani = New DevExpress.XtraEditors.GroupControl()
        Me.chkAutoLogon = New DevExpress.XtraEditors.CheckEdit()
        Me.btnOtkazi = New DevExpress.XtraEditors.SimpleButton()
        Me.cbZapamtiMe = New DevExpress.XtraEditors.CheckEdit()
        Me.lblZaboraviliLozinku = New DevExpress.XtraEditors.LabelControl()
        Me.btnLogin = New DevExpress.XtraEditors.SimpleButton()
        Me.txtPassword = New DevExpress.XtraEditors.TextEdit()
        Me.lblPassword = New DevExpress.XtraEditors.LabelControl()
        Me.txtuserName = New DevExpress.XtraEditors.TextEdit()
        Me.lbluserName = New DevExpress.XtraEditors.LabelControl()
        Me.lblJezik = New DevExpress.XtraEditors.LabelControl()
        Me.lblPostavke = New DevExpress.XtraEditors.LabelControl()
        Me.lblPrijava = New DevExpress.XtraEditors.LabelControl()
        Me.lblPrijavljeniKorisnik = New DevExpress.XtraEditors.LabelControl()
        Me.GCAplikacije = New DevExpress.XtraGrid.GridControl()
        Me.cm_Aplikacija = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ProvjeriNoveVerzijeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AdvBand = New DevExpress.XtraGrid.Views.BandedGrid.AdvBandedGridView()
        Me.GridBand2 = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.colSlika = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.RepositoryItemPictureEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemPictureEdit()
        Me.GridBand1 = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.colOpis = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.colNiceName = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.colAplikacija = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.colStatus = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.colSlikaNaziv = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.RepositoryItemProgressBar1 = New DevExpress.XtraEditors.Repository.RepositoryItemProgressBar()
        Me.colRegistry = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.RepositoryItemPopupContainerEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemPopupContainerEdit()
        Me.RepSpinEditor = New DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripErrorLabla = New System.Windows.Forms.ToolStripStatusLabel()
        Me.StatusBarDoleLijevoMaloSamoDuze = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblSat = New DevExpress.XtraEditors.LabelControl()
        Me.chWorkOffline = New DevExpress.XtraEditors.CheckEdit()
        Me.TABControl = New DevExpress.XtraTab.XtraTabControl()
        Me.TPageVijesti = New DevExpress.XtraTab.XtraTabPage()
        Me.RSSVijestiBrowser = New System.Windows.Forms.WebBrowser()
        Me.TPageProgrami = New DevExpress.XtraTab.XtraTabPage()
        Me.picTeamViewer = New DevExpress.XtraEditors.PictureEdit()
        Me.GCFirmeKorisnik = New DevExpress.XtraGrid.GridControl()
        Me.GVFirmeKorisnik = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colFirmaID = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colFIRMAIME = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colURI = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colPartnerNaziv = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.btnGO = New DevExpress.XtraEditors.SimpleButton()
        Me.TPageNovosti = New DevExpress.XtraTab.XtraTabPage()
        Me.RSSBrowser = New System.Windows.Forms.WebBrowser()
        Me.TPageOglasi = New DevExpress.XtraTab.XtraTabPage()
        Me.OglasiBrowser = New System.Windows.Forms.WebBrowser()
        Me.TPagePropisi = New DevExpress.XtraTab.XtraTabPage()
        Me.PropisiBrowser = New System.Windows.Forms.WebBrowser()
        Me.TPageKolaboracija = New DevExpress.XtraTab.XtraTabPage()
        Me.pnlIstorijaPorukica = New DevExpress.XtraEditors.PanelControl()
        Me.btnPosaljiPoruku = New DevExpress.XtraEditors.SimpleButton()
        Me.textPoruke = New System.Windows.Forms.TextBox()
        Me.rtbPoruke = New System.Windows.Forms.RichTextBox()
        Me.GCNoviZahtjev = New DevExpress.XtraEditors.GroupControl()
        Me.btnPosaljiZahtjev = New DevExpress.XtraEditors.SimpleButton()
        Me.btnOtkaziZahtjev = New DevExpress.XtraEditors.SimpleButton()
        Me.GCPretragaZahtjeva = New DevExpress.XtraGrid.GridControl()
        Me.gvPretragaZahtjeva = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colZahtjevUS_LOGIN = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colZathjevEmail = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colZahtjevImePrezime = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colZahtjevUSERID = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.btnTraziKorisnike = New DevExpress.XtraEditors.SimpleButton()
        Me.txtEmail = New DevExpress.XtraEditors.TextEdit()
        Me.lblEmail = New DevExpress.XtraEditors.LabelControl()
        Me.txtKorisnickoIme = New DevExpress.XtraEditors.TextEdit()
        Me.lblKorisnickoIme = New DevExpress.XtraEditors.LabelControl()
        Me.pnlkontakti = New System.Windows.Forms.Panel()
        Me.PictureEditChatSrv = New DevExpress.XtraEditors.PictureEdit()
        Me.GridNoviZahtjevi = New DevExpress.XtraGrid.GridControl()
        Me.GVNoviZahtjevi = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colREQ_ID = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colREQ_Zahtjev = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colREQ_posiljalacUsername = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colREQ_primalacUsername = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemPopupContainerEdit3 = New DevExpress.XtraEditors.Repository.RepositoryItemPopupContainerEdit()
        Me.RepositoryItemPictureEdit2 = New DevExpress.XtraEditors.Repository.RepositoryItemPictureEdit()
        Me.RepositoryItemPictureEdit3 = New DevExpress.XtraEditors.Repository.RepositoryItemPictureEdit()
        Me.RepositoryItemImageComboBox1 = New DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox()
        Me.SlikeOnLine = New DevExpress.Utils.ImageCollection(Me.components)
        Me.btnNoviPrijatelj = New System.Windows.Forms.PictureBox()
        Me.cmPrijatelji = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cm_NovaPoruka = New System.Windows.Forms.ToolStripMenuItem()
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.PrikaziMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrijavaMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.JezikMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.PostavkeMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.IzlazMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.lblUkupnoOnline = New DevExpress.XtraEditors.LabelControl()
        Me.lblMaintenance = New DevExpress.XtraEditors.LabelControl()
        Me.AlertCtrlPoruke = New DevExpress.XtraBars.Alerter.AlertControl(Me.components)
        Me.SlikePorukica = New DevExpress.Utils.ImageCollection(Me.components)
        Me.ToolTipController1 = New DevExpress.Utils.ToolTipController(Me.components)
        Me.tmrPorukaPrimljena = New System.Windows.Forms.Timer(Me.components)
        Me.tmrContactUpdate = New System.Windows.Forms.Timer(Me.components)
        Me.lblUpdateServer = New DevExpress.XtraEditors.LabelControl()
        Me.chkx64 = New DevExpress.XtraEditors.CheckEdit()
        Me.cboVerzija = New DevExpress.XtraEditors.ComboBoxEdit()
        CType(Me.GCLogirani, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GCLogirani.SuspendLayout()
        CType(Me.chkAutoLogon.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbZapamtiMe.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPassword.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtuserName.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GCAplikacije, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cm_Aplikacija.SuspendLayout()
        CType(Me.AdvBand, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemPictureEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemProgressBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemPopupContainerEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepSpinEditor, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusStrip1.SuspendLayout()
        CType(Me.chWorkOffline.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TABControl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TABControl.SuspendLayout()
        Me.TPageVijesti.SuspendLayout()
        Me.TPageProgrami.SuspendLayout()
        CType(Me.picTeamViewer.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GCFirmeKorisnik, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GVFirmeKorisnik, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TPageNovosti.SuspendLayout()
        Me.TPageOglasi.SuspendLayout()
        Me.TPagePropisi.SuspendLayout()
        Me.TPageKolaboracija.SuspendLayout()
        CType(Me.pnlIstorijaPorukica, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlIstorijaPorukica.SuspendLayout()
        CType(Me.GCNoviZahtjev, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GCNoviZahtjev.SuspendLayout()
        CType(Me.GCPretragaZahtjeva, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvPretragaZahtjeva, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEmail.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtKorisnickoIme.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureEditChatSrv.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridNoviZahtjevi, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GVNoviZahtjevi, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemPopupContainerEdit3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemPictureEdit2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemPictureEdit3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemImageComboBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SlikeOnLine, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnNoviPrijatelj, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmPrijatelji.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        CType(Me.SlikePorukica, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkx64.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboVerzija.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GCLogirani
        '
        Me.GCLogirani.Appearance.BackColor = System.Drawing.Color.DodgerBlue
        Me.GCLogirani.Appearance.Options.UseBackColor = True
        Me.GCLogirani.Controls.Add(Me.chkAutoLogon)
        Me.GCLogirani.Controls.Add(Me.btnOtkazi)
        Me.GCLogirani.Controls.Add(Me.cbZapamtiMe)
        Me.GCLogirani.Controls.Add(Me.lblZaboraviliLozinku)
        Me.GCLogirani.Controls.Add(Me.btnLogin)
        Me.GCLogirani.Controls.Add(Me.txtPassword)
        Me.GCLogirani.Controls.Add(Me.lblPassword)
        Me.GCLogirani.Controls.Add(Me.txtuserName)
        Me.GCLogirani.Controls.Add(Me.lbluserName)
        Me.GCLogirani.Location = New System.Drawing.Point(600, 65)
        Me.GCLogirani.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.Office2003
        Me.GCLogirani.LookAndFeel.UseDefaultLookAndFeel = False
        Me.GCLogirani.Name = "GCLogirani"
        Me.GCLogirani.Size = New System.Drawing.Size(284, 284)
        Me.GCLogirani.TabIndex = 0
        Me.GCLogirani.Text = "lorneTraCloud-Login"
        Me.GCLogirani.Visible = False
        '
        'chkAutoLogon
        '
        Me.chkAutoLogon.Location = New System.Drawing.Point(79, 167)
        Me.chkAutoLogon.Name = "chkAutoLogon"
        Me.chkAutoLogon.Properties.Appearance.ForeColor = System.Drawing.Color.White
        Me.chkAutoLogon.Properties.Appearance.Options.UseForeColor = True
        Me.chkAutoLogon.Properties.Caption = "Automatska prijava"
        Me.chkAutoLogon.Size = New System.Drawing.Size(130, 17)
        Me.chkAutoLogon.TabIndex = 5
        '
        'btnOtkazi
        '
        Me.btnOtkazi.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOtkazi.Location = New System.Drawing.Point(5, 252)
        Me.btnOtkazi.Name = "btnOtkazi"
        Me.btnOtkazi.Size = New System.Drawing.Size(82, 27)
        Me.btnOtkazi.TabIndex = 8
        Me.btnOtkazi.Text = "Otkaži"
        '
        'cbZapamtiMe
        '
        Me.cbZapamtiMe.Location = New System.Drawing.Point(79, 190)
        Me.cbZapamtiMe.Name = "cbZapamtiMe"
        Me.cbZapamtiMe.Properties.Appearance.ForeColor = System.Drawing.Color.Moccasin
        Me.cbZapamtiMe.Properties.Appearance.Options.UseForeColor = True
        Me.cbZapamtiMe.Properties.Caption = "Zapamti me"
        Me.cbZapamtiMe.Size = New System.Drawing.Size(130, 17)
        Me.cbZapamtiMe.TabIndex = 6
        '
        'lblZaboraviliLozinku
        '
        Me.lblZaboraviliLozinku.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblZaboraviliLozinku.Appearance.ForeColor = System.Drawing.Color.Aquamarine
        Me.lblZaboraviliLozinku.Appearance.Options.UseFont = True
        Me.lblZaboraviliLozinku.Appearance.Options.UseForeColor = True
        Me.lblZaboraviliLozinku.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblZaboraviliLozinku.Location = New System.Drawing.Point(81, 215)
        Me.lblZaboraviliLozinku.Name = "lblZaboraviliLozinku"
        Me.lblZaboraviliLozinku.Size = New System.Drawing.Size(92, 13)
        Me.lblZaboraviliLozinku.TabIndex = 7
        Me.lblZaboraviliLozinku.Text = "Promjena lozinke..."
        '
        'btnLogin
        '
        Me.btnLogin.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnLogin.Location = New System.Drawing.Point(197, 252)
        Me.btnLogin.Name = "btnLogin"
        Me.btnLogin.Size = New System.Drawing.Size(82, 27)
        Me.btnLogin.TabIndex = 4
        Me.btnLogin.Text = "Prijava..."
        '
        'txtPassword
        '
        Me.txtPassword.EnterMoveNextControl = True
        Me.txtPassword.Location = New System.Drawing.Point(127, 96)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.Properties.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.Size = New System.Drawing.Size(109, 20)
        Me.txtPassword.TabIndex = 3
        '
        'lblPassword
        '
        Me.lblPassword.Appearance.ForeColor = System.Drawing.Color.White
        Me.lblPassword.Appearance.Options.UseForeColor = True
        Me.lblPassword.Location = New System.Drawing.Point(34, 99)
        Me.lblPassword.Name = "lblPassword"
        Me.lblPassword.Size = New System.Drawing.Size(39, 13)
        Me.lblPassword.TabIndex = 2
        Me.lblPassword.Text = "Lozinka:"
        '
        'txtuserName
        '
        Me.txtuserName.EnterMoveNextControl = True
        Me.txtuserName.Location = New System.Drawing.Point(126, 70)
        Me.txtuserName.Name = "txtuserName"
        Me.txtuserName.Size = New System.Drawing.Size(110, 20)
        Me.txtuserName.TabIndex = 1
        '
        'lbluserName
        '
        Me.lbluserName.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lbluserName.Appearance.ForeColor = System.Drawing.Color.White
        Me.lbluserName.Appearance.Options.UseFont = True
        Me.lbluserName.Appearance.Options.UseForeColor = True
        Me.lbluserName.Appearance.Options.UseTextOptions = True
        Me.lbluserName.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.lbluserName.Location = New System.Drawing.Point(34, 73)
        Me.lbluserName.Name = "lbluserName"
        Me.lbluserName.Size = New System.Drawing.Size(70, 13)
        Me.lbluserName.TabIndex = 0
        Me.lbluserName.Text = "Korisničko ime:"
        '
        'lblJezik
        '
        Me.lblJezik.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblJezik.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblJezik.Appearance.Options.UseFont = True
        Me.lblJezik.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblJezik.Location = New System.Drawing.Point(825, 10)
        Me.lblJezik.Name = "lblJezik"
        Me.lblJezik.Size = New System.Drawing.Size(33, 13)
        Me.lblJezik.TabIndex = 1
        Me.lblJezik.Text = "English"
        '
        'lblPostavke
        '
        Me.lblPostavke.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPostavke.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPostavke.Appearance.Options.UseFont = True
        Me.lblPostavke.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblPostavke.Location = New System.Drawing.Point(870, 10)
        Me.lblPostavke.Name = "lblPostavke"
        Me.lblPostavke.Size = New System.Drawing.Size(80, 13)
        Me.lblPostavke.TabIndex = 4
        Me.lblPostavke.Text = "Promjena lozinke"
        '
        'lblPrijava
        '
        Me.lblPrijava.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPrijava.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPrijava.Appearance.Options.UseFont = True
        Me.lblPrijava.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblPrijava.Enabled = False
        Me.lblPrijava.Location = New System.Drawing.Point(780, 10)
        Me.lblPrijava.Name = "lblPrijava"
        Me.lblPrijava.Size = New System.Drawing.Size(33, 13)
        Me.lblPrijava.TabIndex = 5
        Me.lblPrijava.Text = "Prijava"
        '
        'lblPrijavljeniKorisnik
        '
        Me.lblPrijavljeniKorisnik.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPrijavljeniKorisnik.Appearance.Options.UseFont = True
        Me.lblPrijavljeniKorisnik.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblPrijavljeniKorisnik.Location = New System.Drawing.Point(12, 10)
        Me.lblPrijavljeniKorisnik.Name = "lblPrijavljeniKorisnik"
        Me.lblPrijavljeniKorisnik.Size = New System.Drawing.Size(46, 13)
        Me.lblPrijavljeniKorisnik.TabIndex = 6
        Me.lblPrijavljeniKorisnik.Text = "prijavljeni"
        Me.lblPrijavljeniKorisnik.Visible = False
        '
        'GCAplikacije
        '
        Me.GCAplikacije.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GCAplikacije.ContextMenuStrip = Me.cm_Aplikacija
        Me.GCAplikacije.Location = New System.Drawing.Point(12, 61)
        Me.GCAplikacije.MainView = Me.AdvBand
        Me.GCAplikacije.Name = "GCAplikacije"
        Me.GCAplikacije.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemPopupContainerEdit1, Me.RepositoryItemProgressBar1, Me.RepositoryItemPictureEdit1, Me.RepSpinEditor})
        Me.GCAplikacije.Size = New System.Drawing.Size(254, 565)
        Me.GCAplikacije.TabIndex = 7
        Me.GCAplikacije.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.AdvBand})
        '
        'cm_Aplikacija
        '
        Me.cm_Aplikacija.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ProvjeriNoveVerzijeToolStripMenuItem})
        Me.cm_Aplikacija.Name = "cm_Aplikacija"
        Me.cm_Aplikacija.Size = New System.Drawing.Size(180, 26)
        '
        'ProvjeriNoveVerzijeToolStripMenuItem
        '
        Me.ProvjeriNoveVerzijeToolStripMenuItem.Image = CType(resources.GetObject("ProvjeriNoveVerzijeToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ProvjeriNoveVerzijeToolStripMenuItem.Name = "ProvjeriNoveVerzijeToolStripMenuItem"
        Me.ProvjeriNoveVerzijeToolStripMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.ProvjeriNoveVerzijeToolStripMenuItem.Text = "Provjeri nove verzije"
        '
        'AdvBand
        '
        Me.AdvBand.ActiveFilterEnabled = False
        Me.AdvBand.Bands.AddRange(New DevExpress.XtraGrid.Views.BandedGrid.GridBand() {Me.GridBand2, Me.GridBand1})
        Me.AdvBand.Columns.AddRange(New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn() {Me.colAplikacija, Me.colOpis, Me.colStatus, Me.colSlikaNaziv, Me.colRegistry, Me.colSlika, Me.colNiceName})
        Me.AdvBand.GridControl = Me.GCAplikacije
        Me.AdvBand.Name = "AdvBand"
        Me.AdvBand.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.AdvBand.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.AdvBand.OptionsBehavior.Editable = False
        Me.AdvBand.OptionsCustomization.AllowFilter = False
        Me.AdvBand.OptionsCustomization.AllowSort = False
        Me.AdvBand.OptionsFilter.AllowColumnMRUFilterList = False
        Me.AdvBand.OptionsFilter.AllowFilterEditor = False
        Me.AdvBand.OptionsView.ShowBands = False
        Me.AdvBand.OptionsView.ShowColumnHeaders = False
        Me.AdvBand.OptionsView.ShowDetailButtons = False
        Me.AdvBand.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never
        Me.AdvBand.OptionsView.ShowGroupExpandCollapseButtons = False
        Me.AdvBand.OptionsView.ShowGroupPanel = False
        Me.AdvBand.OptionsView.ShowHorizontalLines = DevExpress.Utils.DefaultBoolean.[False]
        Me.AdvBand.OptionsView.ShowIndicator = False
        Me.AdvBand.OptionsView.ShowPreviewRowLines = DevExpress.Utils.DefaultBoolean.[False]
        Me.AdvBand.OptionsView.ShowVerticalLines = DevExpress.Utils.DefaultBoolean.[False]
        '
        'GridBand2
        '
        Me.GridBand2.Columns.Add(Me.colSlika)
        Me.GridBand2.MinWidth = 67
        Me.GridBand2.Name = "GridBand2"
        Me.GridBand2.OptionsBand.FixedWidth = True
        Me.GridBand2.OptionsBand.ShowCaption = False
        Me.GridBand2.VisibleIndex = 0
        Me.GridBand2.Width = 68
        '
        'colSlika
        '
        Me.colSlika.Caption = " "
        Me.colSlika.ColumnEdit = Me.RepositoryItemPictureEdit1
        Me.colSlika.FieldName = "slika"
        Me.colSlika.Name = "colSlika"
        Me.colSlika.OptionsColumn.AllowEdit = False
        Me.colSlika.OptionsColumn.AllowFocus = False
        Me.colSlika.OptionsColumn.AllowSize = False
        Me.colSlika.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.colSlika.OptionsColumn.ShowInCustomizationForm = False
        Me.colSlika.OptionsColumn.TabStop = False
        Me.colSlika.OptionsFilter.AllowAutoFilter = False
        Me.colSlika.OptionsFilter.AllowFilter = False
        Me.colSlika.RowCount = 3
        Me.colSlika.UnboundType = DevExpress.Data.UnboundColumnType.[Object]
        Me.colSlika.Visible = True
        Me.colSlika.Width = 68
        '
        'RepositoryItemPictureEdit1
        '
        Me.RepositoryItemPictureEdit1.Name = "RepositoryItemPictureEdit1"
        '
        'GridBand1
        '
        Me.GridBand1.Columns.Add(Me.colOpis)
        Me.GridBand1.Columns.Add(Me.colNiceName)
        Me.GridBand1.Columns.Add(Me.colAplikacija)
        Me.GridBand1.Columns.Add(Me.colStatus)
        Me.GridBand1.Columns.Add(Me.colSlikaNaziv)
        Me.GridBand1.Columns.Add(Me.colRegistry)
        Me.GridBand1.MinWidth = 180
        Me.GridBand1.Name = "GridBand1"
        Me.GridBand1.OptionsBand.ShowCaption = False
        Me.GridBand1.VisibleIndex = 1
        Me.GridBand1.Width = 184
        '
        'colOpis
        '
        Me.colOpis.Caption = "opis"
        Me.colOpis.FieldName = "dodatniopis"
        Me.colOpis.Name = "colOpis"
        Me.colOpis.OptionsColumn.AllowEdit = False
        Me.colOpis.OptionsColumn.AllowFocus = False
        Me.colOpis.OptionsColumn.AllowSize = False
        Me.colOpis.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.colOpis.OptionsColumn.ShowInCustomizationForm = False
        Me.colOpis.OptionsColumn.TabStop = False
        Me.colOpis.OptionsFilter.AllowAutoFilter = False
        Me.colOpis.OptionsFilter.AllowFilter = False
        Me.colOpis.Visible = True
        Me.colOpis.Width = 184
        '
        'colNiceName
        '
        Me.colNiceName.Caption = "lorneTra EDI"
        Me.colNiceName.FieldName = "nicename"
        Me.colNiceName.Name = "colNiceName"
        Me.colNiceName.OptionsColumn.AllowEdit = False
        Me.colNiceName.OptionsColumn.AllowFocus = False
        Me.colNiceName.OptionsColumn.AllowSize = False
        Me.colNiceName.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.colNiceName.OptionsColumn.ShowInCustomizationForm = False
        Me.colNiceName.OptionsColumn.TabStop = False
        Me.colNiceName.RowIndex = 1
        Me.colNiceName.Visible = True
        Me.colNiceName.Width = 60
        '
        'colAplikacija
        '
        Me.colAplikacija.Caption = "apl"
        Me.colAplikacija.FieldName = "program"
        Me.colAplikacija.Name = "colAplikacija"
        Me.colAplikacija.OptionsColumn.AllowEdit = False
        Me.colAplikacija.OptionsColumn.AllowFocus = False
        Me.colAplikacija.OptionsColumn.AllowSize = False
        Me.colAplikacija.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.colAplikacija.OptionsColumn.ShowInCustomizationForm = False
        Me.colAplikacija.OptionsColumn.TabStop = False
        Me.colAplikacija.OptionsFilter.AllowAutoFilter = False
        Me.colAplikacija.OptionsFilter.AllowFilter = False
        Me.colAplikacija.RowIndex = 1
        '
        'colStatus
        '
        Me.colStatus.Caption = "folder"
        Me.colStatus.FieldName = "foldername"
        Me.colStatus.Name = "colStatus"
        Me.colStatus.OptionsColumn.AllowEdit = False
        Me.colStatus.OptionsColumn.AllowFocus = False
        Me.colStatus.OptionsColumn.AllowSize = False
        Me.colStatus.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.colStatus.OptionsColumn.ShowInCustomizationForm = False
        Me.colStatus.OptionsColumn.TabStop = False
        Me.colStatus.OptionsFilter.AllowAutoFilter = False
        Me.colStatus.OptionsFilter.AllowFilter = False
        Me.colStatus.RowIndex = 1
        Me.colStatus.Visible = True
        Me.colStatus.Width = 124
        '
        'colSlikaNaziv
        '
        Me.colSlikaNaziv.Caption = "naziv iko"
        Me.colSlikaNaziv.ColumnEdit = Me.RepositoryItemProgressBar1
        Me.colSlikaNaziv.FieldName = "puninazivikonice"
        Me.colSlikaNaziv.Name = "colSlikaNaziv"
        Me.colSlikaNaziv.OptionsColumn.AllowEdit = False
        Me.colSlikaNaziv.OptionsColumn.AllowFocus = False
        Me.colSlikaNaziv.OptionsColumn.AllowSize = False
        Me.colSlikaNaziv.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.colSlikaNaziv.OptionsColumn.ShowInCustomizationForm = False
        Me.colSlikaNaziv.OptionsColumn.TabStop = False
        Me.colSlikaNaziv.OptionsFilter.AllowAutoFilter = False
        Me.colSlikaNaziv.OptionsFilter.AllowFilter = False
        Me.colSlikaNaziv.RowIndex = 2
        Me.colSlikaNaziv.UnboundType = DevExpress.Data.UnboundColumnType.[Integer]
        Me.colSlikaNaziv.Visible = True
        Me.colSlikaNaziv.Width = 184
        '
        'RepositoryItemProgressBar1
        '
        Me.RepositoryItemProgressBar1.Maximum = 350
        Me.RepositoryItemProgressBar1.Name = "RepositoryItemProgressBar1"
        Me.RepositoryItemProgressBar1.ProgressViewStyle = DevExpress.XtraEditors.Controls.ProgressViewStyle.Solid
        Me.RepositoryItemProgressBar1.ShowTitle = True
        Me.RepositoryItemProgressBar1.Step = 1
        Me.RepositoryItemProgressBar1.Tag = 0
        '
        'colRegistry
        '
        Me.colRegistry.Caption = "reg"
        Me.colRegistry.FieldName = "registriput"
        Me.colRegistry.Name = "colRegistry"
        Me.colRegistry.OptionsColumn.AllowEdit = False
        Me.colRegistry.OptionsColumn.AllowFocus = False
        Me.colRegistry.OptionsColumn.AllowSize = False
        Me.colRegistry.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.colRegistry.OptionsColumn.ShowInCustomizationForm = False
        Me.colRegistry.OptionsColumn.TabStop = False
        Me.colRegistry.OptionsFilter.AllowAutoFilter = False
        Me.colRegistry.OptionsFilter.AllowFilter = False
        Me.colRegistry.RowIndex = 3
        '
        'RepositoryItemPopupContainerEdit1
        '
        Me.RepositoryItemPopupContainerEdit1.AutoHeight = False
        Me.RepositoryItemPopupContainerEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemPopupContainerEdit1.Name = "RepositoryItemPopupContainerEdit1"
        '
        'RepSpinEditor
        '
        Me.RepSpinEditor.AutoHeight = False
        Me.RepSpinEditor.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.RepSpinEditor.Name = "RepSpinEditor"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.ToolStripErrorLabla, Me.StatusBarDoleLijevoMaloSamoDuze})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 634)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(964, 22)
        Me.StatusStrip1.TabIndex = 8
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(28, 17)
        Me.ToolStripStatusLabel1.Text = "bbb"
        '
        'ToolStripErrorLabla
        '
        Me.ToolStripErrorLabla.Name = "ToolStripErrorLabla"
        Me.ToolStripErrorLabla.Size = New System.Drawing.Size(25, 17)
        Me.ToolStripErrorLabla.Text = "ccc"
        '
        'StatusBarDoleLijevoMaloSamoDuze
        '
        Me.StatusBarDoleLijevoMaloSamoDuze.Name = "StatusBarDoleLijevoMaloSamoDuze"
        Me.StatusBarDoleLijevoMaloSamoDuze.Size = New System.Drawing.Size(396, 17)
        Me.StatusBarDoleLijevoMaloSamoDuze.Text = "StatusBarDoleLijevoMaloSamoDuze i jos ponesto pa da znamo koliko je to"
        '
        'lblSat
        '
        Me.lblSat.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSat.Appearance.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblSat.Appearance.Options.UseFont = True
        Me.lblSat.Location = New System.Drawing.Point(138, 3)
        Me.lblSat.Name = "lblSat"
        Me.lblSat.Size = New System.Drawing.Size(187, 16)
        Me.lblSat.TabIndex = 9
        Me.lblSat.Text = "00:00:00 - trenutno ne koristimo"
        Me.lblSat.Visible = False
        '
        'chWorkOffline
        '
        Me.chWorkOffline.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chWorkOffline.Enabled = False
        Me.chWorkOffline.Location = New System.Drawing.Point(853, 31)
        Me.chWorkOffline.Name = "chWorkOffline"
        Me.chWorkOffline.Properties.Caption = "OffLine Rad"
        Me.chWorkOffline.Size = New System.Drawing.Size(98, 19)
        Me.chWorkOffline.TabIndex = 10
        '
        'TABControl
        '
        Me.TABControl.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TABControl.Location = New System.Drawing.Point(272, 61)
        Me.TABControl.Name = "TABControl"
        Me.TABControl.SelectedTabPage = Me.TPageVijesti
        Me.TABControl.Size = New System.Drawing.Size(692, 570)
        Me.TABControl.TabIndex = 11
        Me.TABControl.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.TPageProgrami, Me.TPageVijesti, Me.TPageNovosti, Me.TPageOglasi, Me.TPagePropisi, Me.TPageKolaboracija})
        '
        'TPageVijesti
        '
        Me.TPageVijesti.Controls.Add(Me.RSSVijestiBrowser)
        Me.TPageVijesti.Name = "TPageVijesti"
        Me.TPageVijesti.Size = New System.Drawing.Size(690, 545)
        Me.TPageVijesti.Text = "Vijesti"
        '
        'RSSVijestiBrowser
        '
        Me.RSSVijestiBrowser.AllowWebBrowserDrop = False
        Me.RSSVijestiBrowser.CausesValidation = False
        Me.RSSVijestiBrowser.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RSSVijestiBrowser.IsWebBrowserContextMenuEnabled = False
        Me.RSSVijestiBrowser.Location = New System.Drawing.Point(0, 0)
        Me.RSSVijestiBrowser.MinimumSize = New System.Drawing.Size(20, 20)
        Me.RSSVijestiBrowser.Name = "RSSVijestiBrowser"
        Me.RSSVijestiBrowser.ScriptErrorsSuppressed = True
        Me.RSSVijestiBrowser.Size = New System.Drawing.Size(690, 545)
        Me.RSSVijestiBrowser.TabIndex = 0
        Me.RSSVijestiBrowser.WebBrowserShortcutsEnabled = False
        '
        'TPageProgrami
        '
        Me.TPageProgrami.Controls.Add(Me.picTeamViewer)
        Me.TPageProgrami.Controls.Add(Me.GCFirmeKorisnik)
        Me.TPageProgrami.Controls.Add(Me.btnGO)
        Me.TPageProgrami.Name = "TPageProgrami"
        Me.TPageProgrami.Size = New System.Drawing.Size(690, 545)
        Me.TPageProgrami.Text = "Firme"
        '
        'picTeamViewer
        '
        Me.picTeamViewer.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picTeamViewer.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picTeamViewer.EditValue = resources.GetObject("picTeamViewer.EditValue")
        Me.picTeamViewer.Location = New System.Drawing.Point(521, 1)
        Me.picTeamViewer.Name = "picTeamViewer"
        Me.picTeamViewer.Properties.ReadOnly = True
        Me.picTeamViewer.Properties.ShowMenu = False
        Me.picTeamViewer.Properties.SizeMode = DevExpress.XtraEditors.Controls.PictureSizeMode.Zoom
        Me.picTeamViewer.Size = New System.Drawing.Size(157, 61)
        Me.picTeamViewer.TabIndex = 18
        '
        'GCFirmeKorisnik
        '
        Me.GCFirmeKorisnik.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GCFirmeKorisnik.Location = New System.Drawing.Point(12, 63)
        Me.GCFirmeKorisnik.MainView = Me.GVFirmeKorisnik
        Me.GCFirmeKorisnik.Name = "GCFirmeKorisnik"
        Me.GCFirmeKorisnik.Size = New System.Drawing.Size(666, 471)
        Me.GCFirmeKorisnik.TabIndex = 1
        Me.GCFirmeKorisnik.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GVFirmeKorisnik})
        '
        'GVFirmeKorisnik
        '
        Me.GVFirmeKorisnik.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colFirmaID, Me.colFIRMAIME, Me.colURI, Me.colPartnerNaziv})
        Me.GVFirmeKorisnik.GridControl = Me.GCFirmeKorisnik
        Me.GVFirmeKorisnik.Name = "GVFirmeKorisnik"
        Me.GVFirmeKorisnik.OptionsFilter.AllowAutoFilterConditionChange = DevExpress.Utils.DefaultBoolean.[False]
        Me.GVFirmeKorisnik.OptionsView.ShowAutoFilterRow = True
        Me.GVFirmeKorisnik.OptionsView.ShowGroupPanel = False
        Me.GVFirmeKorisnik.OptionsView.ShowIndicator = False
        '
        'colFirmaID
        '
        Me.colFirmaID.Caption = "GridColumn1"
        Me.colFirmaID.FieldName = "FirmaID"
        Me.colFirmaID.Name = "colFirmaID"
        Me.colFirmaID.OptionsColumn.AllowEdit = False
        Me.colFirmaID.OptionsColumn.AllowFocus = False
        Me.colFirmaID.OptionsColumn.ShowInCustomizationForm = False
        '
        'colFIRMAIME
        '
        Me.colFIRMAIME.Caption = "Firma"
        Me.colFIRMAIME.FieldName = "F_FIRMAIME"
        Me.colFIRMAIME.Name = "colFIRMAIME"
        Me.colFIRMAIME.OptionsColumn.AllowEdit = False
        Me.colFIRMAIME.OptionsColumn.AllowFocus = False
        Me.colFIRMAIME.OptionsColumn.ReadOnly = True
        Me.colFIRMAIME.OptionsColumn.ShowInCustomizationForm = False
        Me.colFIRMAIME.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
        Me.colFIRMAIME.Visible = True
        Me.colFIRMAIME.VisibleIndex = 0
        '
        'colURI
        '
        Me.colURI.Caption = "uri"
        Me.colURI.FieldName = "F_URI"
        Me.colURI.Name = "colURI"
        '
        'colPartnerNaziv
        '
        Me.colPartnerNaziv.Caption = "Vlasnik baze"
        Me.colPartnerNaziv.FieldName = "P_NAZIV"
        Me.colPartnerNaziv.Name = "colPartnerNaziv"
        Me.colPartnerNaziv.OptionsColumn.AllowEdit = False
        Me.colPartnerNaziv.OptionsColumn.AllowFocus = False
        Me.colPartnerNaziv.OptionsColumn.ReadOnly = True
        Me.colPartnerNaziv.OptionsColumn.ShowInCustomizationForm = False
        Me.colPartnerNaziv.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
        Me.colPartnerNaziv.Visible = True
        Me.colPartnerNaziv.VisibleIndex = 1
        '
        'btnGO
        '
        Me.btnGO.Location = New System.Drawing.Point(12, 10)
        Me.btnGO.Name = "btnGO"
        Me.btnGO.Size = New System.Drawing.Size(111, 47)
        Me.btnGO.TabIndex = 0
        Me.btnGO.Text = "GO"
        '
        'TPageNovosti
        '
        Me.TPageNovosti.Controls.Add(Me.RSSBrowser)
        Me.TPageNovosti.Name = "TPageNovosti"
        Me.TPageNovosti.Size = New System.Drawing.Size(690, 545)
        Me.TPageNovosti.Text = "Novosti"
        '
        'RSSBrowser
        '
        Me.RSSBrowser.AllowWebBrowserDrop = False
        Me.RSSBrowser.CausesValidation = False
        Me.RSSBrowser.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RSSBrowser.IsWebBrowserContextMenuEnabled = False
        Me.RSSBrowser.Location = New System.Drawing.Point(0, 0)
        Me.RSSBrowser.MinimumSize = New System.Drawing.Size(20, 20)
        Me.RSSBrowser.Name = "RSSBrowser"
        Me.RSSBrowser.ScriptErrorsSuppressed = True
        Me.RSSBrowser.Size = New System.Drawing.Size(690, 545)
        Me.RSSBrowser.TabIndex = 0
        Me.RSSBrowser.WebBrowserShortcutsEnabled = False
        '
        'TPageOglasi
        '
        Me.TPageOglasi.Controls.Add(Me.OglasiBrowser)
        Me.TPageOglasi.Name = "TPageOglasi"
        Me.TPageOglasi.Size = New System.Drawing.Size(690, 545)
        Me.TPageOglasi.Text = "Oglasi"
        '
        'OglasiBrowser
        '
        Me.OglasiBrowser.AllowWebBrowserDrop = False
        Me.OglasiBrowser.CausesValidation = False
        Me.OglasiBrowser.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OglasiBrowser.IsWebBrowserContextMenuEnabled = False
        Me.OglasiBrowser.Location = New System.Drawing.Point(0, 0)
        Me.OglasiBrowser.MinimumSize = New System.Drawing.Size(20, 20)
        Me.OglasiBrowser.Name = "OglasiBrowser"
        Me.OglasiBrowser.ScriptErrorsSuppressed = True
        Me.OglasiBrowser.Size = New System.Drawing.Size(690, 545)
        Me.OglasiBrowser.TabIndex = 0
        Me.OglasiBrowser.WebBrowserShortcutsEnabled = False
        '
        'TPagePropisi
        '
        Me.TPagePropisi.Controls.Add(Me.PropisiBrowser)
        Me.TPagePropisi.Name = "TPagePropisi"
        Me.TPagePropisi.PageEnabled = False
        Me.TPagePropisi.PageVisible = False
        Me.TPagePropisi.Size = New System.Drawing.Size(690, 545)
        Me.TPagePropisi.Text = "Propisi"
        '
        'PropisiBrowser
        '
        Me.PropisiBrowser.AllowWebBrowserDrop = False
        Me.PropisiBrowser.CausesValidation = False
        Me.PropisiBrowser.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PropisiBrowser.IsWebBrowserContextMenuEnabled = False
        Me.PropisiBrowser.Location = New System.Drawing.Point(0, 0)
        Me.PropisiBrowser.MinimumSize = New System.Drawing.Size(20, 20)
        Me.PropisiBrowser.Name = "PropisiBrowser"
        Me.PropisiBrowser.ScriptErrorsSuppressed = True
        Me.PropisiBrowser.Size = New System.Drawing.Size(690, 545)
        Me.PropisiBrowser.TabIndex = 1
        Me.PropisiBrowser.WebBrowserShortcutsEnabled = False
        '
        'TPageKolaboracija
        '
        Me.TPageKolaboracija.Controls.Add(Me.pnlIstorijaPorukica)
        Me.TPageKolaboracija.Controls.Add(Me.GCNoviZahtjev)
        Me.TPageKolaboracija.Controls.Add(Me.pnlkontakti)
        Me.TPageKolaboracija.Controls.Add(Me.PictureEditChatSrv)
        Me.TPageKolaboracija.Controls.Add(Me.GridNoviZahtjevi)
        Me.TPageKolaboracija.Controls.Add(Me.btnNoviPrijatelj)
        Me.TPageKolaboracija.Name = "TPageKolaboracija"
        Me.TPageKolaboracija.Size = New System.Drawing.Size(690, 545)
        Me.TPageKolaboracija.Text = "Poruke"
        '
        'pnlIstorijaPorukica
        '
        Me.pnlIstorijaPorukica.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlIstorijaPorukica.Controls.Add(Me.btnPosaljiPoruku)
        Me.pnlIstorijaPorukica.Controls.Add(Me.textPoruke)
        Me.pnlIstorijaPorukica.Controls.Add(Me.rtbPoruke)
        Me.pnlIstorijaPorukica.Location = New System.Drawing.Point(304, 66)
        Me.pnlIstorijaPorukica.Name = "pnlIstorijaPorukica"
        Me.pnlIstorijaPorukica.Size = New System.Drawing.Size(374, 475)
        Me.pnlIstorijaPorukica.TabIndex = 7
        Me.pnlIstorijaPorukica.Visible = False
        '
        'btnPosaljiPoruku
        '
        Me.btnPosaljiPoruku.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPosaljiPoruku.ImageOptions.Image = CType(resources.GetObject("btnPosaljiPoruku.ImageOptions.Image"), System.Drawing.Image)
        Me.btnPosaljiPoruku.Location = New System.Drawing.Point(329, 444)
        Me.btnPosaljiPoruku.Name = "btnPosaljiPoruku"
        Me.btnPosaljiPoruku.Size = New System.Drawing.Size(40, 26)
        Me.btnPosaljiPoruku.TabIndex = 8
        '
        'textPoruke
        '
        Me.textPoruke.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.textPoruke.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.textPoruke.Location = New System.Drawing.Point(5, 443)
        Me.textPoruke.Name = "textPoruke"
        Me.textPoruke.Size = New System.Drawing.Size(318, 27)
        Me.textPoruke.TabIndex = 7
        '
        'rtbPoruke
        '
        Me.rtbPoruke.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rtbPoruke.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.rtbPoruke.Location = New System.Drawing.Point(0, 0)
        Me.rtbPoruke.Name = "rtbPoruke"
        Me.rtbPoruke.Size = New System.Drawing.Size(374, 437)
        Me.rtbPoruke.TabIndex = 6
        Me.rtbPoruke.Text = ""
        '
        'GCNoviZahtjev
        '
        Me.GCNoviZahtjev.Controls.Add(Me.btnPosaljiZahtjev)
        Me.GCNoviZahtjev.Controls.Add(Me.btnOtkaziZahtjev)
        Me.GCNoviZahtjev.Controls.Add(Me.GCPretragaZahtjeva)
        Me.GCNoviZahtjev.Controls.Add(Me.btnTraziKorisnike)
        Me.GCNoviZahtjev.Controls.Add(Me.txtEmail)
        Me.GCNoviZahtjev.Controls.Add(Me.lblEmail)
        Me.GCNoviZahtjev.Controls.Add(Me.txtKorisnickoIme)
        Me.GCNoviZahtjev.Controls.Add(Me.lblKorisnickoIme)
        Me.GCNoviZahtjev.Location = New System.Drawing.Point(304, 25)
        Me.GCNoviZahtjev.Name = "GCNoviZahtjev"
        Me.GCNoviZahtjev.Size = New System.Drawing.Size(363, 245)
        Me.GCNoviZahtjev.TabIndex = 4
        Me.GCNoviZahtjev.Text = "Novi zahtjev"
        Me.GCNoviZahtjev.Visible = False
        '
        'btnPosaljiZahtjev
        '
        Me.btnPosaljiZahtjev.Location = New System.Drawing.Point(274, 217)
        Me.btnPosaljiZahtjev.Name = "btnPosaljiZahtjev"
        Me.btnPosaljiZahtjev.Size = New System.Drawing.Size(84, 23)
        Me.btnPosaljiZahtjev.TabIndex = 7
        Me.btnPosaljiZahtjev.Text = "Pošalji zahtjev"
        '
        'btnOtkaziZahtjev
        '
        Me.btnOtkaziZahtjev.Location = New System.Drawing.Point(5, 217)
        Me.btnOtkaziZahtjev.Name = "btnOtkaziZahtjev"
        Me.btnOtkaziZahtjev.Size = New System.Drawing.Size(75, 23)
        Me.btnOtkaziZahtjev.TabIndex = 6
        Me.btnOtkaziZahtjev.Text = "Otkaži"
        '
        'GCPretragaZahtjeva
        '
        Me.GCPretragaZahtjeva.Location = New System.Drawing.Point(5, 81)
        Me.GCPretragaZahtjeva.MainView = Me.gvPretragaZahtjeva
        Me.GCPretragaZahtjeva.Name = "GCPretragaZahtjeva"
        Me.GCPretragaZahtjeva.Size = New System.Drawing.Size(353, 130)
        Me.GCPretragaZahtjeva.TabIndex = 5
        Me.GCPretragaZahtjeva.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvPretragaZahtjeva})
        '
        'gvPretragaZahtjeva
        '
        Me.gvPretragaZahtjeva.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colZahtjevUS_LOGIN, Me.colZathjevEmail, Me.colZahtjevImePrezime, Me.colZahtjevUSERID})
        Me.gvPretragaZahtjeva.GridControl = Me.GCPretragaZahtjeva
        Me.gvPretragaZahtjeva.Name = "gvPretragaZahtjeva"
        Me.gvPretragaZahtjeva.OptionsView.ShowGroupPanel = False
        Me.gvPretragaZahtjeva.OptionsView.ShowIndicator = False
        '
        'colZahtjevUS_LOGIN
        '
        Me.colZahtjevUS_LOGIN.Caption = "Login"
        Me.colZahtjevUS_LOGIN.FieldName = "US_LOGIN"
        Me.colZahtjevUS_LOGIN.Name = "colZahtjevUS_LOGIN"
        Me.colZahtjevUS_LOGIN.OptionsColumn.AllowEdit = False
        Me.colZahtjevUS_LOGIN.OptionsColumn.AllowFocus = False
        Me.colZahtjevUS_LOGIN.Visible = True
        Me.colZahtjevUS_LOGIN.VisibleIndex = 0
        '
        'colZathjevEmail
        '
        Me.colZathjevEmail.Caption = "E-mail"
        Me.colZathjevEmail.FieldName = "Email"
        Me.colZathjevEmail.Name = "colZathjevEmail"
        Me.colZathjevEmail.OptionsColumn.AllowEdit = False
        Me.colZathjevEmail.OptionsColumn.AllowFocus = False
        Me.colZathjevEmail.Visible = True
        Me.colZathjevEmail.VisibleIndex = 1
        '
        'colZahtjevImePrezime
        '
        Me.colZahtjevImePrezime.FieldName = "ImePrezime"
        Me.colZahtjevImePrezime.Name = "colZahtjevImePrezime"
        Me.colZahtjevImePrezime.OptionsColumn.AllowEdit = False
        Me.colZahtjevImePrezime.OptionsColumn.AllowFocus = False
        Me.colZahtjevImePrezime.Visible = True
        Me.colZahtjevImePrezime.VisibleIndex = 2
        '
        'colZahtjevUSERID
        '
        Me.colZahtjevUSERID.FieldName = "USERID"
        Me.colZahtjevUSERID.Name = "colZahtjevUSERID"
        Me.colZahtjevUSERID.OptionsColumn.AllowEdit = False
        Me.colZahtjevUSERID.OptionsColumn.AllowFocus = False
        Me.colZahtjevUSERID.OptionsColumn.ShowInCustomizationForm = False
        '
        'btnTraziKorisnike
        '
        Me.btnTraziKorisnike.Location = New System.Drawing.Point(283, 50)
        Me.btnTraziKorisnike.Name = "btnTraziKorisnike"
        Me.btnTraziKorisnike.Size = New System.Drawing.Size(75, 20)
        Me.btnTraziKorisnike.TabIndex = 4
        Me.btnTraziKorisnike.Text = "Traži..."
        '
        'txtEmail
        '
        Me.txtEmail.Location = New System.Drawing.Point(92, 50)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(185, 20)
        Me.txtEmail.TabIndex = 3
        '
        'lblEmail
        '
        Me.lblEmail.Location = New System.Drawing.Point(16, 53)
        Me.lblEmail.Name = "lblEmail"
        Me.lblEmail.Size = New System.Drawing.Size(28, 13)
        Me.lblEmail.TabIndex = 2
        Me.lblEmail.Text = "Email:"
        '
        'txtKorisnickoIme
        '
        Me.txtKorisnickoIme.Location = New System.Drawing.Point(92, 24)
        Me.txtKorisnickoIme.Name = "txtKorisnickoIme"
        Me.txtKorisnickoIme.Size = New System.Drawing.Size(185, 20)
        Me.txtKorisnickoIme.TabIndex = 1
        '
        'lblKorisnickoIme
        '
        Me.lblKorisnickoIme.Location = New System.Drawing.Point(16, 27)
        Me.lblKorisnickoIme.Name = "lblKorisnickoIme"
        Me.lblKorisnickoIme.Size = New System.Drawing.Size(70, 13)
        Me.lblKorisnickoIme.TabIndex = 0
        Me.lblKorisnickoIme.Text = "Korisničko ime:"
        '
        'pnlkontakti
        '
        Me.pnlkontakti.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pnlkontakti.BackColor = System.Drawing.Color.White
        Me.pnlkontakti.Location = New System.Drawing.Point(3, 66)
        Me.pnlkontakti.Name = "pnlkontakti"
        Me.pnlkontakti.Size = New System.Drawing.Size(295, 478)
        Me.pnlkontakti.TabIndex = 9
        '
        'PictureEditChatSrv
        '
        Me.PictureEditChatSrv.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureEditChatSrv.Location = New System.Drawing.Point(640, 2)
        Me.PictureEditChatSrv.Name = "PictureEditChatSrv"
        Me.PictureEditChatSrv.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.PictureEditChatSrv.Properties.Appearance.Options.UseBackColor = True
        Me.PictureEditChatSrv.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.PictureEditChatSrv.Properties.ReadOnly = True
        Me.PictureEditChatSrv.Properties.ShowMenu = False
        Me.PictureEditChatSrv.Properties.ShowZoomSubMenu = DevExpress.Utils.DefaultBoolean.[False]
        Me.PictureEditChatSrv.Size = New System.Drawing.Size(40, 40)
        Me.PictureEditChatSrv.TabIndex = 8
        Me.PictureEditChatSrv.Visible = False
        '
        'GridNoviZahtjevi
        '
        Me.GridNoviZahtjevi.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridNoviZahtjevi.Location = New System.Drawing.Point(562, 249)
        Me.GridNoviZahtjevi.MainView = Me.GVNoviZahtjevi
        Me.GridNoviZahtjevi.Name = "GridNoviZahtjevi"
        Me.GridNoviZahtjevi.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemPopupContainerEdit3, Me.RepositoryItemPictureEdit2, Me.RepositoryItemPictureEdit3, Me.RepositoryItemImageComboBox1})
        Me.GridNoviZahtjevi.Size = New System.Drawing.Size(358, 223)
        Me.GridNoviZahtjevi.TabIndex = 5
        Me.GridNoviZahtjevi.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GVNoviZahtjevi})
        Me.GridNoviZahtjevi.Visible = False
        '
        'GVNoviZahtjevi
        '
        Me.GVNoviZahtjevi.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colREQ_ID, Me.colREQ_Zahtjev, Me.colREQ_posiljalacUsername, Me.colREQ_primalacUsername})
        Me.GVNoviZahtjevi.GridControl = Me.GridNoviZahtjevi
        Me.GVNoviZahtjevi.Name = "GVNoviZahtjevi"
        Me.GVNoviZahtjevi.OptionsView.RowAutoHeight = True
        Me.GVNoviZahtjevi.OptionsView.ShowColumnHeaders = False
        Me.GVNoviZahtjevi.OptionsView.ShowGroupPanel = False
        Me.GVNoviZahtjevi.OptionsView.ShowIndicator = False
        Me.GVNoviZahtjevi.OptionsView.ShowViewCaption = True
        Me.GVNoviZahtjevi.ViewCaption = "Novi zahtjevi (dupli klik da prihvatite ili odbijete zahtjev)"
        '
        'colREQ_ID
        '
        Me.colREQ_ID.FieldName = "REQ_ID"
        Me.colREQ_ID.Name = "colREQ_ID"
        Me.colREQ_ID.OptionsColumn.AllowEdit = False
        Me.colREQ_ID.OptionsColumn.AllowFocus = False
        Me.colREQ_ID.OptionsColumn.ShowInCustomizationForm = False
        '
        'colREQ_Zahtjev
        '
        Me.colREQ_Zahtjev.Caption = "Zahtjev"
        Me.colREQ_Zahtjev.FieldName = "REQ_Zahtjev"
        Me.colREQ_Zahtjev.Name = "colREQ_Zahtjev"
        Me.colREQ_Zahtjev.OptionsColumn.AllowEdit = False
        Me.colREQ_Zahtjev.OptionsColumn.AllowFocus = False
        Me.colREQ_Zahtjev.OptionsColumn.ShowInCustomizationForm = False
        Me.colREQ_Zahtjev.Visible = True
        Me.colREQ_Zahtjev.VisibleIndex = 0
        Me.colREQ_Zahtjev.Width = 150
        '
        'colREQ_posiljalacUsername
        '
        Me.colREQ_posiljalacUsername.FieldName = "posiljalacUsername"
        Me.colREQ_posiljalacUsername.Name = "colREQ_posiljalacUsername"
        Me.colREQ_posiljalacUsername.OptionsColumn.AllowEdit = False
        Me.colREQ_posiljalacUsername.OptionsColumn.AllowFocus = False
        Me.colREQ_posiljalacUsername.OptionsColumn.ShowInCustomizationForm = False
        '
        'colREQ_primalacUsername
        '
        Me.colREQ_primalacUsername.FieldName = "primalacUsername"
        Me.colREQ_primalacUsername.Name = "colREQ_primalacUsername"
        Me.colREQ_primalacUsername.OptionsColumn.AllowEdit = False
        Me.colREQ_primalacUsername.OptionsColumn.AllowFocus = False
        Me.colREQ_primalacUsername.OptionsColumn.ShowInCustomizationForm = False
        '
        'RepositoryItemPopupContainerEdit3
        '
        Me.RepositoryItemPopupContainerEdit3.AutoHeight = False
        Me.RepositoryItemPopupContainerEdit3.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemPopupContainerEdit3.Name = "RepositoryItemPopupContainerEdit3"
        '
        'RepositoryItemPictureEdit2
        '
        Me.RepositoryItemPictureEdit2.Name = "RepositoryItemPictureEdit2"
        Me.RepositoryItemPictureEdit2.PictureInterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
        Me.RepositoryItemPictureEdit2.SizeMode = DevExpress.XtraEditors.Controls.PictureSizeMode.Zoom
        '
        'RepositoryItemPictureEdit3
        '
        Me.RepositoryItemPictureEdit3.Name = "RepositoryItemPictureEdit3"
        '
        'RepositoryItemImageComboBox1
        '
        Me.RepositoryItemImageComboBox1.AutoHeight = False
        Me.RepositoryItemImageComboBox1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemImageComboBox1.Items.AddRange(New DevExpress.XtraEditors.Controls.ImageComboBoxItem() {New DevExpress.XtraEditors.Controls.ImageComboBoxItem("offline", CType(0, Short), 0), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("OnLine", CType(1, Short), 1)})
        Me.RepositoryItemImageComboBox1.Name = "RepositoryItemImageComboBox1"
        Me.RepositoryItemImageComboBox1.SmallImages = Me.SlikeOnLine
        '
        'SlikeOnLine
        '
        Me.SlikeOnLine.ImageStream = CType(resources.GetObject("SlikeOnLine.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.SlikeOnLine.InsertGalleryImage("cancel_16x16.png", "images/actions/cancel_16x16.png", DevExpress.Images.ImageResourceCache.Default.GetImage("images/actions/cancel_16x16.png"), 0)
        Me.SlikeOnLine.Images.SetKeyName(0, "cancel_16x16.png")
        Me.SlikeOnLine.InsertGalleryImage("apply_16x16.png", "images/actions/apply_16x16.png", DevExpress.Images.ImageResourceCache.Default.GetImage("images/actions/apply_16x16.png"), 1)
        Me.SlikeOnLine.Images.SetKeyName(1, "apply_16x16.png")
        '
        'btnNoviPrijatelj
        '
        Me.btnNoviPrijatelj.Enabled = False
        Me.btnNoviPrijatelj.Image = My.Resources.Resources.Prijatelji_Disable_80
        Me.btnNoviPrijatelj.Location = New System.Drawing.Point(3, 2)
        Me.btnNoviPrijatelj.Name = "btnNoviPrijatelj"
        Me.btnNoviPrijatelj.Size = New System.Drawing.Size(64, 64)
        Me.btnNoviPrijatelj.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.btnNoviPrijatelj.TabIndex = 3
        Me.btnNoviPrijatelj.TabStop = False
        Me.ToolTipController1.SetToolTip(Me.btnNoviPrijatelj, "Kliknite ovdje da kreirate novi zahtjev za prijatelja")
        '
        'cmPrijatelji
        '
        Me.cmPrijatelji.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cm_NovaPoruka})
        Me.cmPrijatelji.Name = "cmPrijatelji"
        Me.cmPrijatelji.Size = New System.Drawing.Size(162, 26)
        '
        'cm_NovaPoruka
        '
        Me.cm_NovaPoruka.Image = CType(resources.GetObject("cm_NovaPoruka.Image"), System.Drawing.Image)
        Me.cm_NovaPoruka.Name = "cm_NovaPoruka"
        Me.cm_NovaPoruka.Size = New System.Drawing.Size(161, 22)
        Me.cm_NovaPoruka.Text = "cm_NovaPoruka"
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.BalloonTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.NotifyIcon1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.NotifyIcon1.Icon = CType(resources.GetObject("NotifyIcon1.Icon"), System.Drawing.Icon)
        Me.NotifyIcon1.Text = "lorneTra EKI"
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PrikaziMenu, Me.PrijavaMenu, Me.JezikMenu, Me.PostavkeMenu, Me.ToolStripSeparator1, Me.IzlazMenu})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(166, 120)
        '
        'PrikaziMenu
        '
        Me.PrikaziMenu.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.PrikaziMenu.Image = CType(resources.GetObject("PrikaziMenu.Image"), System.Drawing.Image)
        Me.PrikaziMenu.Name = "PrikaziMenu"
        Me.PrikaziMenu.Size = New System.Drawing.Size(165, 22)
        Me.PrikaziMenu.Text = "Prikaži lorneTra EKI"
        '
        'PrijavaMenu
        '
        Me.PrijavaMenu.Name = "PrijavaMenu"
        Me.PrijavaMenu.Size = New System.Drawing.Size(165, 22)
        Me.PrijavaMenu.Text = "Prijava"
        '
        'JezikMenu
        '
        Me.JezikMenu.Name = "JezikMenu"
        Me.JezikMenu.Size = New System.Drawing.Size(165, 22)
        Me.JezikMenu.Text = "English"
        '
        'PostavkeMenu
        '
        Me.PostavkeMenu.Name = "PostavkeMenu"
        Me.PostavkeMenu.Size = New System.Drawing.Size(165, 22)
        Me.PostavkeMenu.Text = "Postavke"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(162, 6)
        '
        'IzlazMenu
        '
        Me.IzlazMenu.Name = "IzlazMenu"
        Me.IzlazMenu.Size = New System.Drawing.Size(165, 22)
        Me.IzlazMenu.Text = "Izlaz"
        '
        'lblUkupnoOnline
        '
        Me.lblUkupnoOnline.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblUkupnoOnline.Appearance.Options.UseFont = True
        Me.lblUkupnoOnline.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUkupnoOnline.Location = New System.Drawing.Point(12, 33)
        Me.lblUkupnoOnline.Name = "lblUkupnoOnline"
        Me.lblUkupnoOnline.Size = New System.Drawing.Size(76, 13)
        Me.lblUkupnoOnline.TabIndex = 14
        Me.lblUkupnoOnline.Text = "lblUkupnoOnline"
        '
        'lblMaintenance
        '
        Me.lblMaintenance.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblMaintenance.Appearance.BackColor = System.Drawing.Color.Blue
        Me.lblMaintenance.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblMaintenance.Appearance.ForeColor = System.Drawing.Color.White
        Me.lblMaintenance.Appearance.Options.UseBackColor = True
        Me.lblMaintenance.Appearance.Options.UseFont = True
        Me.lblMaintenance.Appearance.Options.UseForeColor = True
        Me.lblMaintenance.Appearance.Options.UseTextOptions = True
        Me.lblMaintenance.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top
        Me.lblMaintenance.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.lblMaintenance.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.lblMaintenance.Location = New System.Drawing.Point(138, 25)
        Me.lblMaintenance.Name = "lblMaintenance"
        Me.lblMaintenance.Padding = New System.Windows.Forms.Padding(8, 4, 4, 0)
        Me.lblMaintenance.Size = New System.Drawing.Size(658, 35)
        Me.lblMaintenance.TabIndex = 15
        Me.lblMaintenance.Text = "lblMaintenance"
        Me.lblMaintenance.Visible = False
        '
        'AlertCtrlPoruke
        '
        Me.AlertCtrlPoruke.AllowHotTrack = False
        Me.AlertCtrlPoruke.AutoHeight = True
        btnOtvoriPoruku.Hint = "Pregledaj poruku"
        btnOtvoriPoruku.ImageOptions.ImageIndex = 0
        btnOtvoriPoruku.Name = "btnOtvoriPoruku"
        btnOdgovori.Hint = "Odgovori"
        btnOdgovori.ImageOptions.ImageIndex = 5
        btnOdgovori.Name = "btnOdgovori"
        btnPrivitak.Hint = "Poruka ima privitak"
        btnPrivitak.ImageOptions.ImageIndex = 1
        btnPrivitak.Name = "btnPrivitak"
        btnOdobriZahtjev.Hint = "Odobri korisnika kao prijatelja"
        btnOdobriZahtjev.ImageOptions.ImageIndex = 3
        btnOdobriZahtjev.Name = "btnOdobriZahtjev"
        btnOdbijZahtjev.Hint = "Odbij zahtjev"
        btnOdbijZahtjev.ImageOptions.ImageIndex = 4
        btnOdbijZahtjev.Name = "btnOdbijZahtjev"
        Me.AlertCtrlPoruke.Buttons.Add(btnOtvoriPoruku)
        Me.AlertCtrlPoruke.Buttons.Add(btnOdgovori)
        Me.AlertCtrlPoruke.Buttons.Add(btnPrivitak)
        Me.AlertCtrlPoruke.Buttons.Add(btnOdobriZahtjev)
        Me.AlertCtrlPoruke.Buttons.Add(btnOdbijZahtjev)
        Me.AlertCtrlPoruke.FormDisplaySpeed = DevExpress.XtraBars.Alerter.AlertFormDisplaySpeed.Fast
        Me.AlertCtrlPoruke.Images = Me.SlikePorukica
        '
        'SlikePorukica
        '
        Me.SlikePorukica.ImageStream = CType(resources.GetObject("SlikePorukica.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.SlikePorukica.InsertGalleryImage("newmail_16x16.png", "images/mail/newmail_16x16.png", DevExpress.Images.ImageResourceCache.Default.GetImage("images/mail/newmail_16x16.png"), 0)
        Me.SlikePorukica.Images.SetKeyName(0, "newmail_16x16.png")
        Me.SlikePorukica.InsertGalleryImage("attachment_16x16.png", "images/mail/attachment_16x16.png", DevExpress.Images.ImageResourceCache.Default.GetImage("images/mail/attachment_16x16.png"), 1)
        Me.SlikePorukica.Images.SetKeyName(1, "attachment_16x16.png")
        Me.SlikePorukica.InsertGalleryImage("send_16x16.png", "images/mail/send_16x16.png", DevExpress.Images.ImageResourceCache.Default.GetImage("images/mail/send_16x16.png"), 2)
        Me.SlikePorukica.Images.SetKeyName(2, "send_16x16.png")
        Me.SlikePorukica.InsertGalleryImage("assignto_16x16.png", "images/people/assignto_16x16.png", DevExpress.Images.ImageResourceCache.Default.GetImage("images/people/assignto_16x16.png"), 3)
        Me.SlikePorukica.Images.SetKeyName(3, "assignto_16x16.png")
        Me.SlikePorukica.InsertGalleryImage("assigntome_16x16.png", "images/people/assigntome_16x16.png", DevExpress.Images.ImageResourceCache.Default.GetImage("images/people/assigntome_16x16.png"), 4)
        Me.SlikePorukica.Images.SetKeyName(4, "assigntome_16x16.png")
        Me.SlikePorukica.InsertGalleryImage("undo_16x16.png", "images/history/undo_16x16.png", DevExpress.Images.ImageResourceCache.Default.GetImage("images/history/undo_16x16.png"), 5)
        Me.SlikePorukica.Images.SetKeyName(5, "undo_16x16.png")
        '
        'tmrPorukaPrimljena
        '
        Me.tmrPorukaPrimljena.Interval = 3000
        '
        'tmrContactUpdate
        '
        Me.tmrContactUpdate.Interval = 11000
        '
        'lblUpdateServer
        '
        Me.lblUpdateServer.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblUpdateServer.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblUpdateServer.Appearance.Options.UseFont = True
        Me.lblUpdateServer.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUpdateServer.Location = New System.Drawing.Point(855, 50)
        Me.lblUpdateServer.Name = "lblUpdateServer"
        Me.lblUpdateServer.Size = New System.Drawing.Size(77, 13)
        Me.lblUpdateServer.TabIndex = 16
        Me.lblUpdateServer.Text = "lblUpdateServer"
        '
        'chkx64
        '
        Me.chkx64.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkx64.Location = New System.Drawing.Point(802, 31)
        Me.chkx64.Name = "chkx64"
        Me.chkx64.Properties.Caption = "x64"
        Me.chkx64.Size = New System.Drawing.Size(45, 19)
        Me.chkx64.TabIndex = 17
        '
        'cboVerzija
        '
        Me.cboVerzija.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboVerzija.Location = New System.Drawing.Point(603, 4)
        Me.cboVerzija.Name = "cboVerzija"
        Me.cboVerzija.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cboVerzija.Size = New System.Drawing.Size(108, 20)
        Me.cboVerzija.TabIndex = 18
        Me.cboVerzija.Visible = False
        '
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(964, 656)
        Me.Controls.Add(Me.cboVerzija)
        Me.Controls.Add(Me.GCLogirani)
        Me.Controls.Add(Me.chkx64)
        Me.Controls.Add(Me.lblUpdateServer)
        Me.Controls.Add(Me.lblMaintenance)
        Me.Controls.Add(Me.lblUkupnoOnline)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.lblPrijavljeniKorisnik)
        Me.Controls.Add(Me.chWorkOffline)
        Me.Controls.Add(Me.lblSat)
        Me.Controls.Add(Me.lblPostavke)
        Me.Controls.Add(Me.TABControl)
        Me.Controls.Add(Me.lblPrijava)
        Me.Controls.Add(Me.GCAplikacije)
        Me.Controls.Add(Me.lblJezik)
        Me.IconOptions.Icon = CType(resources.GetObject("MainForm.IconOptions.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.LookAndFeel.SkinName = "Office 2013 Light Gray"
        Me.LookAndFeel.UseDefaultLookAndFeel = False
        Me.MinimumSize = New System.Drawing.Size(870, 603)
        Me.Name = "MainForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "e-Line EKI"
        CType(Me.GCLogirani, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GCLogirani.ResumeLayout(False)
        Me.GCLogirani.PerformLayout()
        CType(Me.chkAutoLogon.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbZapamtiMe.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPassword.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtuserName.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GCAplikacije, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cm_Aplikacija.ResumeLayout(False)
        CType(Me.AdvBand, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemPictureEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemProgressBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemPopupContainerEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepSpinEditor, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        CType(Me.chWorkOffline.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TABControl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TABControl.ResumeLayout(False)
        Me.TPageVijesti.ResumeLayout(False)
        Me.TPageProgrami.ResumeLayout(False)
        CType(Me.picTeamViewer.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GCFirmeKorisnik, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GVFirmeKorisnik, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TPageNovosti.ResumeLayout(False)
        Me.TPageOglasi.ResumeLayout(False)
        Me.TPagePropisi.ResumeLayout(False)
        Me.TPageKolaboracija.ResumeLayout(False)
        CType(Me.pnlIstorijaPorukica, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlIstorijaPorukica.ResumeLayout(False)
        Me.pnlIstorijaPorukica.PerformLayout()
        CType(Me.GCNoviZahtjev, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GCNoviZahtjev.ResumeLayout(False)
        Me.GCNoviZahtjev.PerformLayout()
        CType(Me.GCPretragaZahtjeva, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvPretragaZahtjeva, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEmail.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtKorisnickoIme.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureEditChatSrv.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridNoviZahtjevi, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GVNoviZahtjevi, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemPopupContainerEdit3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemPictureEdit2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemPictureEdit3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemImageComboBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SlikeOnLine, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnNoviPrijatelj, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmPrijatelji.ResumeLayout(False)
        Me.ContextMenuStrip1.ResumeLayout(False)
        CType(Me.SlikePorukica, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkx64.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboVerzija.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
