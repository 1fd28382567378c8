Partial Class FormView
    Inherits System.Windows.Forms.Form

#Region " Codice generato da Progettazione Windows Form "

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormView))
        Me.tabControl = New System.Windows.Forms.TabControl()
        Me.tabPage6Btn = New System.Windows.Forms.TabPage()
        Me.TBCartellinoF6 = New System.Windows.Forms.TextBox()
        Me.TBCartellinoE6 = New System.Windows.Forms.TextBox()
        Me.TBCartellinoD6 = New System.Windows.Forms.TextBox()
        Me.TBCartellinoC6 = New System.Windows.Forms.TextBox()
        Me.TBCartellinoB6 = New System.Windows.Forms.TextBox()
        Me.btnSaveInsert6 = New System.Windows.Forms.Button()
        Me.TBCartellinoA6 = New System.Windows.Forms.TextBox()
        Me.tabPage3Btn = New System.Windows.Forms.TabPage()
        Me.TBCartellinoC3 = New System.Windows.Forms.TextBox()
        Me.TBCartellinoB3 = New System.Windows.Forms.TextBox()
        Me.TBCartellinoA3 = New System.Windows.Forms.TextBox()
        Me.btnSaveInsert3 = New System.Windows.Forms.Button()
        Me.tabPage1Btn = New System.Windows.Forms.TabPage()
        Me.TBCartellinoA1 = New System.Windows.Forms.TextBox()
        Me.btnSaveInsert1 = New System.Windows.Forms.Button()
        Me.ImageListTreeBtn = New System.Windows.Forms.ImageList(Me.components)
        Me.tBFontDescr = New System.Windows.Forms.TextBox()
        Me.btnFont = New System.Windows.Forms.Button()
        Me.tBShowCurrRec = New System.Windows.Forms.TextBox()
        Me.btnLast = New System.Windows.Forms.Button()
        Me.btnNext = New System.Windows.Forms.Button()
        Me.btnPrev = New System.Windows.Forms.Button()
        Me.btnFirst = New System.Windows.Forms.Button()
        Me.fontDialog = New System.Windows.Forms.FontDialog()
        Me.btnPrintPreview = New System.Windows.Forms.Button()
        Me.dataViewCartellini = New System.Data.DataView()
        Me.openFileDialog = New System.Windows.Forms.OpenFileDialog()
        Me.saveFileDialog = New System.Windows.Forms.SaveFileDialog()
        Me.btnSaveFile = New System.Windows.Forms.Button()
        Me.btnOpen = New System.Windows.Forms.Button()
        Me.treeViewPulsantiere = New System.Windows.Forms.TreeView()
        Me.reportPulsantiere = New CrystalDecisions.CrystalReports.Engine.ReportDocument()
        Me.GBHorAlignement = New System.Windows.Forms.GroupBox()
        Me.RBtnRightAlign = New System.Windows.Forms.RadioButton()
        Me.RBtnCenterAlign = New System.Windows.Forms.RadioButton()
        Me.RBtnLeftAlign = New System.Windows.Forms.RadioButton()
        Me.BtnNewFile = New System.Windows.Forms.Button()
        Me.BtnNew = New System.Windows.Forms.Button()
        Me.GBTreeNav = New System.Windows.Forms.GroupBox()
        Me.BtnModify = New System.Windows.Forms.Button()
        Me.BtnClearCurrent = New System.Windows.Forms.Button()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.GBPrintPreview = New System.Windows.Forms.GroupBox()
        Me.cbModules = New System.Windows.Forms.ComboBox()
        Me.GBTipoCarta = New System.Windows.Forms.GroupBox()
        Me.RBCartaQuadra = New System.Windows.Forms.RadioButton()
        Me.RBDymo12_6Pulsanti = New System.Windows.Forms.RadioButton()
        Me.RBDymo12_3Pulsanti = New System.Windows.Forms.RadioButton()
        Me.RBDymo24_6Pulsanti = New System.Windows.Forms.RadioButton()
        Me.RBDymo24_3Pulsanti = New System.Windows.Forms.RadioButton()
        Me.RBCarta6Pulsanti = New System.Windows.Forms.RadioButton()
        Me.RBCartaLibera = New System.Windows.Forms.RadioButton()
        Me.RBCarta3Pulsanti = New System.Windows.Forms.RadioButton()
        Me.RBCartaModuloSingolo = New System.Windows.Forms.RadioButton()
        Me.CBAutoSizeText = New System.Windows.Forms.CheckBox()
        Me.CBAutoMinSizeText = New System.Windows.Forms.CheckBox()
        Me.MainMenu1 = New System.Windows.Forms.MainMenu(Me.components)
        Me.MenuItemLang = New System.Windows.Forms.MenuItem()
        Me.MenuItemLangAuto = New System.Windows.Forms.MenuItem()
        Me.MenuItemLangIT = New System.Windows.Forms.MenuItem()
        Me.MenuItemLangEN = New System.Windows.Forms.MenuItem()
        Me.MenuItemLangFR = New System.Windows.Forms.MenuItem()
        Me.MenuItemLangDE = New System.Windows.Forms.MenuItem()
        Me.MenuItemLangNL = New System.Windows.Forms.MenuItem()
        Me.MenuItemLangPT = New System.Windows.Forms.MenuItem()
        Me.MenuItemLangES = New System.Windows.Forms.MenuItem()
        Me.MenuItemInfo = New System.Windows.Forms.MenuItem()
        Me.MenuItemAbout = New System.Windows.Forms.MenuItem()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.TabQuadra = New System.Windows.Forms.TabControl()
        Me.tabQuadra1 = New System.Windows.Forms.TabPage()
        Me.btnSaveInsertQuadra1 = New System.Windows.Forms.Button()
        Me.TBQuadra1 = New System.Windows.Forms.TextBox()
        Me.tabQuadra2 = New System.Windows.Forms.TabPage()
        Me.TBQuadra2B = New System.Windows.Forms.TextBox()
        Me.btnSaveInsertQuadra2 = New System.Windows.Forms.Button()
        Me.TBQuadra2A = New System.Windows.Forms.TextBox()
        Me.tabQuadra4 = New System.Windows.Forms.TabPage()
        Me.TBQuadra4D = New System.Windows.Forms.TextBox()
        Me.TBQuadra4B = New System.Windows.Forms.TextBox()
        Me.TBQuadra4C = New System.Windows.Forms.TextBox()
        Me.btnSaveInsertQuadra4 = New System.Windows.Forms.Button()
        Me.TBQuadra4A = New System.Windows.Forms.TextBox()
        Me.tabControl.SuspendLayout()
        Me.tabPage6Btn.SuspendLayout()
        Me.tabPage3Btn.SuspendLayout()
        Me.tabPage1Btn.SuspendLayout()
        CType(Me.dataViewCartellini, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GBHorAlignement.SuspendLayout()
        Me.GBTreeNav.SuspendLayout()
        Me.GBPrintPreview.SuspendLayout()
        Me.GBTipoCarta.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabQuadra.SuspendLayout()
        Me.tabQuadra1.SuspendLayout()
        Me.tabQuadra2.SuspendLayout()
        Me.tabQuadra4.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabControl
        '
        Me.tabControl.Controls.Add(Me.tabPage6Btn)
        Me.tabControl.Controls.Add(Me.tabPage3Btn)
        Me.tabControl.Controls.Add(Me.tabPage1Btn)
        Me.tabControl.ImageList = Me.ImageListTreeBtn
        Me.tabControl.Location = New System.Drawing.Point(312, 80)
        Me.tabControl.Name = "tabControl"
        Me.tabControl.SelectedIndex = 0
        Me.tabControl.ShowToolTips = True
        Me.tabControl.Size = New System.Drawing.Size(328, 472)
        Me.tabControl.TabIndex = 9
        '
        'tabPage6Btn
        '
        Me.tabPage6Btn.Controls.Add(Me.TBCartellinoF6)
        Me.tabPage6Btn.Controls.Add(Me.TBCartellinoE6)
        Me.tabPage6Btn.Controls.Add(Me.TBCartellinoD6)
        Me.tabPage6Btn.Controls.Add(Me.TBCartellinoC6)
        Me.tabPage6Btn.Controls.Add(Me.TBCartellinoB6)
        Me.tabPage6Btn.Controls.Add(Me.btnSaveInsert6)
        Me.tabPage6Btn.Controls.Add(Me.TBCartellinoA6)
        Me.tabPage6Btn.ImageIndex = 0
        Me.tabPage6Btn.Location = New System.Drawing.Point(4, 24)
        Me.tabPage6Btn.Name = "tabPage6Btn"
        Me.tabPage6Btn.Size = New System.Drawing.Size(320, 444)
        Me.tabPage6Btn.TabIndex = 0
        Me.tabPage6Btn.Text = "Tab cartellini singoli"
        '
        'TBCartellinoF6
        '
        Me.TBCartellinoF6.AcceptsReturn = True
        Me.TBCartellinoF6.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TBCartellinoF6.Location = New System.Drawing.Point(160, 224)
        Me.TBCartellinoF6.Multiline = True
        Me.TBCartellinoF6.Name = "TBCartellinoF6"
        Me.TBCartellinoF6.Size = New System.Drawing.Size(141, 105)
        Me.TBCartellinoF6.TabIndex = 16
        Me.TBCartellinoF6.Text = "F"
        Me.TBCartellinoF6.WordWrap = False
        '
        'TBCartellinoE6
        '
        Me.TBCartellinoE6.AcceptsReturn = True
        Me.TBCartellinoE6.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TBCartellinoE6.Location = New System.Drawing.Point(16, 224)
        Me.TBCartellinoE6.Multiline = True
        Me.TBCartellinoE6.Name = "TBCartellinoE6"
        Me.TBCartellinoE6.Size = New System.Drawing.Size(141, 105)
        Me.TBCartellinoE6.TabIndex = 15
        Me.TBCartellinoE6.Text = "E"
        Me.TBCartellinoE6.WordWrap = False
        '
        'TBCartellinoD6
        '
        Me.TBCartellinoD6.AcceptsReturn = True
        Me.TBCartellinoD6.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TBCartellinoD6.Location = New System.Drawing.Point(160, 116)
        Me.TBCartellinoD6.Multiline = True
        Me.TBCartellinoD6.Name = "TBCartellinoD6"
        Me.TBCartellinoD6.Size = New System.Drawing.Size(141, 105)
        Me.TBCartellinoD6.TabIndex = 14
        Me.TBCartellinoD6.Text = "D"
        Me.TBCartellinoD6.WordWrap = False
        '
        'TBCartellinoC6
        '
        Me.TBCartellinoC6.AcceptsReturn = True
        Me.TBCartellinoC6.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TBCartellinoC6.Location = New System.Drawing.Point(16, 116)
        Me.TBCartellinoC6.Multiline = True
        Me.TBCartellinoC6.Name = "TBCartellinoC6"
        Me.TBCartellinoC6.Size = New System.Drawing.Size(141, 105)
        Me.TBCartellinoC6.TabIndex = 13
        Me.TBCartellinoC6.Text = "C"
        Me.TBCartellinoC6.WordWrap = False
        '
        'TBCartellinoB6
        '
        Me.TBCartellinoB6.AcceptsReturn = True
        Me.TBCartellinoB6.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TBCartellinoB6.Location = New System.Drawing.Point(160, 8)
        Me.TBCartellinoB6.Multiline = True
        Me.TBCartellinoB6.Name = "TBCartellinoB6"
        Me.TBCartellinoB6.Size = New System.Drawing.Size(141, 105)
        Me.TBCartellinoB6.TabIndex = 12
        Me.TBCartellinoB6.Text = "B"
        Me.TBCartellinoB6.WordWrap = False
        '
        'btnSaveInsert6
        '
        Me.btnSaveInsert6.Image = CType(resources.GetObject("btnSaveInsert6.Image"), System.Drawing.Image)
        Me.btnSaveInsert6.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnSaveInsert6.Location = New System.Drawing.Point(235, 376)
        Me.btnSaveInsert6.Name = "btnSaveInsert6"
        Me.btnSaveInsert6.Size = New System.Drawing.Size(64, 56)
        Me.btnSaveInsert6.TabIndex = 9
        '
        'TBCartellinoA6
        '
        Me.TBCartellinoA6.AcceptsReturn = True
        Me.TBCartellinoA6.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TBCartellinoA6.Location = New System.Drawing.Point(16, 8)
        Me.TBCartellinoA6.Multiline = True
        Me.TBCartellinoA6.Name = "TBCartellinoA6"
        Me.TBCartellinoA6.Size = New System.Drawing.Size(141, 105)
        Me.TBCartellinoA6.TabIndex = 11
        Me.TBCartellinoA6.Text = "A"
        Me.TBCartellinoA6.WordWrap = False
        '
        'tabPage3Btn
        '
        Me.tabPage3Btn.Controls.Add(Me.TBCartellinoC3)
        Me.tabPage3Btn.Controls.Add(Me.TBCartellinoB3)
        Me.tabPage3Btn.Controls.Add(Me.TBCartellinoA3)
        Me.tabPage3Btn.Controls.Add(Me.btnSaveInsert3)
        Me.tabPage3Btn.ImageIndex = 1
        Me.tabPage3Btn.Location = New System.Drawing.Point(4, 24)
        Me.tabPage3Btn.Name = "tabPage3Btn"
        Me.tabPage3Btn.Size = New System.Drawing.Size(320, 444)
        Me.tabPage3Btn.TabIndex = 1
        Me.tabPage3Btn.Text = "Tab cartellini doppi"
        '
        'TBCartellinoC3
        '
        Me.TBCartellinoC3.AcceptsReturn = True
        Me.TBCartellinoC3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TBCartellinoC3.Location = New System.Drawing.Point(16, 224)
        Me.TBCartellinoC3.Multiline = True
        Me.TBCartellinoC3.Name = "TBCartellinoC3"
        Me.TBCartellinoC3.Size = New System.Drawing.Size(283, 105)
        Me.TBCartellinoC3.TabIndex = 25
        Me.TBCartellinoC3.Text = "C"
        Me.TBCartellinoC3.WordWrap = False
        '
        'TBCartellinoB3
        '
        Me.TBCartellinoB3.AcceptsReturn = True
        Me.TBCartellinoB3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TBCartellinoB3.Location = New System.Drawing.Point(16, 116)
        Me.TBCartellinoB3.Multiline = True
        Me.TBCartellinoB3.Name = "TBCartellinoB3"
        Me.TBCartellinoB3.Size = New System.Drawing.Size(283, 105)
        Me.TBCartellinoB3.TabIndex = 24
        Me.TBCartellinoB3.Text = "B"
        Me.TBCartellinoB3.WordWrap = False
        '
        'TBCartellinoA3
        '
        Me.TBCartellinoA3.AcceptsReturn = True
        Me.TBCartellinoA3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TBCartellinoA3.Location = New System.Drawing.Point(16, 8)
        Me.TBCartellinoA3.Multiline = True
        Me.TBCartellinoA3.Name = "TBCartellinoA3"
        Me.TBCartellinoA3.Size = New System.Drawing.Size(283, 105)
        Me.TBCartellinoA3.TabIndex = 23
        Me.TBCartellinoA3.Text = "A"
        Me.TBCartellinoA3.WordWrap = False
        '
        'btnSaveInsert3
        '
        Me.btnSaveInsert3.Image = CType(resources.GetObject("btnSaveInsert3.Image"), System.Drawing.Image)
        Me.btnSaveInsert3.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnSaveInsert3.Location = New System.Drawing.Point(235, 376)
        Me.btnSaveInsert3.Name = "btnSaveInsert3"
        Me.btnSaveInsert3.Size = New System.Drawing.Size(64, 56)
        Me.btnSaveInsert3.TabIndex = 21
        '
        'tabPage1Btn
        '
        Me.tabPage1Btn.Controls.Add(Me.TBCartellinoA1)
        Me.tabPage1Btn.Controls.Add(Me.btnSaveInsert1)
        Me.tabPage1Btn.ImageIndex = 2
        Me.tabPage1Btn.Location = New System.Drawing.Point(4, 24)
        Me.tabPage1Btn.Name = "tabPage1Btn"
        Me.tabPage1Btn.Size = New System.Drawing.Size(320, 444)
        Me.tabPage1Btn.TabIndex = 2
        Me.tabPage1Btn.Text = "Tab Cartellino grande"
        '
        'TBCartellinoA1
        '
        Me.TBCartellinoA1.AcceptsReturn = True
        Me.TBCartellinoA1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TBCartellinoA1.Location = New System.Drawing.Point(16, 8)
        Me.TBCartellinoA1.Multiline = True
        Me.TBCartellinoA1.Name = "TBCartellinoA1"
        Me.TBCartellinoA1.Size = New System.Drawing.Size(283, 318)
        Me.TBCartellinoA1.TabIndex = 28
        Me.TBCartellinoA1.Text = "A"
        Me.TBCartellinoA1.WordWrap = False
        '
        'btnSaveInsert1
        '
        Me.btnSaveInsert1.Image = CType(resources.GetObject("btnSaveInsert1.Image"), System.Drawing.Image)
        Me.btnSaveInsert1.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnSaveInsert1.Location = New System.Drawing.Point(235, 376)
        Me.btnSaveInsert1.Name = "btnSaveInsert1"
        Me.btnSaveInsert1.Size = New System.Drawing.Size(64, 56)
        Me.btnSaveInsert1.TabIndex = 26
        '
        'ImageListTreeBtn
        '
        Me.ImageListTreeBtn.ImageStream = CType(resources.GetObject("ImageListTreeBtn.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListTreeBtn.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListTreeBtn.Images.SetKeyName(0, "")
        Me.ImageListTreeBtn.Images.SetKeyName(1, "")
        Me.ImageListTreeBtn.Images.SetKeyName(2, "")
        Me.ImageListTreeBtn.Images.SetKeyName(3, "")
        Me.ImageListTreeBtn.Images.SetKeyName(4, "")
        Me.ImageListTreeBtn.Images.SetKeyName(5, "")
        Me.ImageListTreeBtn.Images.SetKeyName(6, "")
        Me.ImageListTreeBtn.Images.SetKeyName(7, "")
        Me.ImageListTreeBtn.Images.SetKeyName(8, "")
        Me.ImageListTreeBtn.Images.SetKeyName(9, "")
        Me.ImageListTreeBtn.Images.SetKeyName(10, "")
        Me.ImageListTreeBtn.Images.SetKeyName(11, "")
        Me.ImageListTreeBtn.Images.SetKeyName(12, "quadra4.png")
        Me.ImageListTreeBtn.Images.SetKeyName(13, "quadra2.png")
        Me.ImageListTreeBtn.Images.SetKeyName(14, "quadra1.png")
        '
        'tBFontDescr
        '
        Me.tBFontDescr.Enabled = False
        Me.tBFontDescr.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tBFontDescr.Location = New System.Drawing.Point(648, 8)
        Me.tBFontDescr.Name = "tBFontDescr"
        Me.tBFontDescr.Size = New System.Drawing.Size(208, 24)
        Me.tBFontDescr.TabIndex = 16
        Me.tBFontDescr.Text = "Font Description"
        '
        'btnFont
        '
        Me.btnFont.Image = CType(resources.GetObject("btnFont.Image"), System.Drawing.Image)
        Me.btnFont.Location = New System.Drawing.Point(584, 8)
        Me.btnFont.Name = "btnFont"
        Me.btnFont.Size = New System.Drawing.Size(56, 64)
        Me.btnFont.TabIndex = 2
        '
        'tBShowCurrRec
        '
        Me.tBShowCurrRec.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tBShowCurrRec.Location = New System.Drawing.Point(88, 16)
        Me.tBShowCurrRec.Name = "tBShowCurrRec"
        Me.tBShowCurrRec.ReadOnly = True
        Me.tBShowCurrRec.Size = New System.Drawing.Size(104, 24)
        Me.tBShowCurrRec.TabIndex = 15
        Me.tBShowCurrRec.Text = "0/0"
        Me.tBShowCurrRec.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnLast
        '
        Me.btnLast.Location = New System.Drawing.Point(232, 16)
        Me.btnLast.Name = "btnLast"
        Me.btnLast.Size = New System.Drawing.Size(40, 23)
        Me.btnLast.TabIndex = 14
        Me.btnLast.Text = ">>|"
        '
        'btnNext
        '
        Me.btnNext.Location = New System.Drawing.Point(192, 16)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(40, 23)
        Me.btnNext.TabIndex = 13
        Me.btnNext.Text = ">>"
        '
        'btnPrev
        '
        Me.btnPrev.Location = New System.Drawing.Point(48, 16)
        Me.btnPrev.Name = "btnPrev"
        Me.btnPrev.Size = New System.Drawing.Size(40, 23)
        Me.btnPrev.TabIndex = 12
        Me.btnPrev.Text = "<<"
        '
        'btnFirst
        '
        Me.btnFirst.Location = New System.Drawing.Point(8, 16)
        Me.btnFirst.Name = "btnFirst"
        Me.btnFirst.Size = New System.Drawing.Size(40, 23)
        Me.btnFirst.TabIndex = 11
        Me.btnFirst.Text = "|<<"
        '
        'fontDialog
        '
        Me.fontDialog.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fontDialog.ShowColor = True
        '
        'btnPrintPreview
        '
        Me.btnPrintPreview.Image = CType(resources.GetObject("btnPrintPreview.Image"), System.Drawing.Image)
        Me.btnPrintPreview.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnPrintPreview.Location = New System.Drawing.Point(8, 24)
        Me.btnPrintPreview.Name = "btnPrintPreview"
        Me.btnPrintPreview.Size = New System.Drawing.Size(56, 56)
        Me.btnPrintPreview.TabIndex = 12
        '
        'btnSaveFile
        '
        Me.btnSaveFile.Image = CType(resources.GetObject("btnSaveFile.Image"), System.Drawing.Image)
        Me.btnSaveFile.Location = New System.Drawing.Point(144, 8)
        Me.btnSaveFile.Name = "btnSaveFile"
        Me.btnSaveFile.Size = New System.Drawing.Size(56, 56)
        Me.btnSaveFile.TabIndex = 11
        '
        'btnOpen
        '
        Me.btnOpen.Image = CType(resources.GetObject("btnOpen.Image"), System.Drawing.Image)
        Me.btnOpen.Location = New System.Drawing.Point(80, 8)
        Me.btnOpen.Name = "btnOpen"
        Me.btnOpen.Size = New System.Drawing.Size(56, 56)
        Me.btnOpen.TabIndex = 10
        '
        'treeViewPulsantiere
        '
        Me.treeViewPulsantiere.HotTracking = True
        Me.treeViewPulsantiere.ImageIndex = 4
        Me.treeViewPulsantiere.ImageList = Me.ImageListTreeBtn
        Me.treeViewPulsantiere.Location = New System.Drawing.Point(16, 80)
        Me.treeViewPulsantiere.Name = "treeViewPulsantiere"
        Me.treeViewPulsantiere.SelectedImageIndex = 8
        Me.treeViewPulsantiere.Size = New System.Drawing.Size(280, 352)
        Me.treeViewPulsantiere.TabIndex = 8
        '
        'GBHorAlignement
        '
        Me.GBHorAlignement.Controls.Add(Me.RBtnRightAlign)
        Me.GBHorAlignement.Controls.Add(Me.RBtnCenterAlign)
        Me.GBHorAlignement.Controls.Add(Me.RBtnLeftAlign)
        Me.GBHorAlignement.Location = New System.Drawing.Point(648, 32)
        Me.GBHorAlignement.Name = "GBHorAlignement"
        Me.GBHorAlignement.Size = New System.Drawing.Size(208, 40)
        Me.GBHorAlignement.TabIndex = 17
        Me.GBHorAlignement.TabStop = False
        '
        'RBtnRightAlign
        '
        Me.RBtnRightAlign.Image = CType(resources.GetObject("RBtnRightAlign.Image"), System.Drawing.Image)
        Me.RBtnRightAlign.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.RBtnRightAlign.Location = New System.Drawing.Point(152, 10)
        Me.RBtnRightAlign.Name = "RBtnRightAlign"
        Me.RBtnRightAlign.Size = New System.Drawing.Size(48, 24)
        Me.RBtnRightAlign.TabIndex = 2
        '
        'RBtnCenterAlign
        '
        Me.RBtnCenterAlign.Checked = True
        Me.RBtnCenterAlign.Image = CType(resources.GetObject("RBtnCenterAlign.Image"), System.Drawing.Image)
        Me.RBtnCenterAlign.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.RBtnCenterAlign.Location = New System.Drawing.Point(88, 10)
        Me.RBtnCenterAlign.Name = "RBtnCenterAlign"
        Me.RBtnCenterAlign.Size = New System.Drawing.Size(48, 24)
        Me.RBtnCenterAlign.TabIndex = 1
        Me.RBtnCenterAlign.TabStop = True
        '
        'RBtnLeftAlign
        '
        Me.RBtnLeftAlign.Image = CType(resources.GetObject("RBtnLeftAlign.Image"), System.Drawing.Image)
        Me.RBtnLeftAlign.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.RBtnLeftAlign.Location = New System.Drawing.Point(8, 10)
        Me.RBtnLeftAlign.Name = "RBtnLeftAlign"
        Me.RBtnLeftAlign.Size = New System.Drawing.Size(48, 24)
        Me.RBtnLeftAlign.TabIndex = 0
        '
        'BtnNewFile
        '
        Me.BtnNewFile.Image = CType(resources.GetObject("BtnNewFile.Image"), System.Drawing.Image)
        Me.BtnNewFile.Location = New System.Drawing.Point(16, 8)
        Me.BtnNewFile.Name = "BtnNewFile"
        Me.BtnNewFile.Size = New System.Drawing.Size(56, 56)
        Me.BtnNewFile.TabIndex = 19
        '
        'BtnNew
        '
        Me.BtnNew.Image = CType(resources.GetObject("BtnNew.Image"), System.Drawing.Image)
        Me.BtnNew.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnNew.Location = New System.Drawing.Point(8, 48)
        Me.BtnNew.Name = "BtnNew"
        Me.BtnNew.Size = New System.Drawing.Size(64, 56)
        Me.BtnNew.TabIndex = 20
        '
        'GBTreeNav
        '
        Me.GBTreeNav.Controls.Add(Me.BtnModify)
        Me.GBTreeNav.Controls.Add(Me.BtnClearCurrent)
        Me.GBTreeNav.Controls.Add(Me.tBShowCurrRec)
        Me.GBTreeNav.Controls.Add(Me.btnFirst)
        Me.GBTreeNav.Controls.Add(Me.btnLast)
        Me.GBTreeNav.Controls.Add(Me.btnNext)
        Me.GBTreeNav.Controls.Add(Me.btnPrev)
        Me.GBTreeNav.Controls.Add(Me.BtnNew)
        Me.GBTreeNav.Location = New System.Drawing.Point(16, 440)
        Me.GBTreeNav.Name = "GBTreeNav"
        Me.GBTreeNav.Size = New System.Drawing.Size(280, 112)
        Me.GBTreeNav.TabIndex = 22
        Me.GBTreeNav.TabStop = False
        '
        'BtnModify
        '
        Me.BtnModify.Image = CType(resources.GetObject("BtnModify.Image"), System.Drawing.Image)
        Me.BtnModify.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnModify.Location = New System.Drawing.Point(208, 48)
        Me.BtnModify.Name = "BtnModify"
        Me.BtnModify.Size = New System.Drawing.Size(64, 56)
        Me.BtnModify.TabIndex = 22
        '
        'BtnClearCurrent
        '
        Me.BtnClearCurrent.Image = CType(resources.GetObject("BtnClearCurrent.Image"), System.Drawing.Image)
        Me.BtnClearCurrent.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnClearCurrent.Location = New System.Drawing.Point(80, 48)
        Me.BtnClearCurrent.Name = "BtnClearCurrent"
        Me.BtnClearCurrent.Size = New System.Drawing.Size(64, 56)
        Me.BtnClearCurrent.TabIndex = 21
        '
        'GBPrintPreview
        '
        Me.GBPrintPreview.Controls.Add(Me.cbModules)
        Me.GBPrintPreview.Controls.Add(Me.GBTipoCarta)
        Me.GBPrintPreview.Controls.Add(Me.btnPrintPreview)
        Me.GBPrintPreview.Location = New System.Drawing.Point(648, 80)
        Me.GBPrintPreview.Name = "GBPrintPreview"
        Me.GBPrintPreview.Size = New System.Drawing.Size(208, 472)
        Me.GBPrintPreview.TabIndex = 23
        Me.GBPrintPreview.TabStop = False
        '
        'cbModules
        '
        Me.cbModules.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbModules.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbModules.FormattingEnabled = True
        Me.cbModules.Location = New System.Drawing.Point(79, 24)
        Me.cbModules.Name = "cbModules"
        Me.cbModules.Size = New System.Drawing.Size(121, 26)
        Me.cbModules.TabIndex = 31
        '
        'GBTipoCarta
        '
        Me.GBTipoCarta.Controls.Add(Me.RBCartaQuadra)
        Me.GBTipoCarta.Controls.Add(Me.RBDymo12_6Pulsanti)
        Me.GBTipoCarta.Controls.Add(Me.RBDymo12_3Pulsanti)
        Me.GBTipoCarta.Controls.Add(Me.RBDymo24_6Pulsanti)
        Me.GBTipoCarta.Controls.Add(Me.RBDymo24_3Pulsanti)
        Me.GBTipoCarta.Controls.Add(Me.RBCarta6Pulsanti)
        Me.GBTipoCarta.Controls.Add(Me.RBCartaLibera)
        Me.GBTipoCarta.Controls.Add(Me.RBCarta3Pulsanti)
        Me.GBTipoCarta.Controls.Add(Me.RBCartaModuloSingolo)
        Me.GBTipoCarta.Location = New System.Drawing.Point(8, 96)
        Me.GBTipoCarta.Name = "GBTipoCarta"
        Me.GBTipoCarta.Size = New System.Drawing.Size(192, 360)
        Me.GBTipoCarta.TabIndex = 23
        Me.GBTipoCarta.TabStop = False
        Me.GBTipoCarta.Text = "Group box opzioni di stampa"
        '
        'RBCartaQuadra
        '
        Me.RBCartaQuadra.Location = New System.Drawing.Point(16, 55)
        Me.RBCartaQuadra.Name = "RBCartaQuadra"
        Me.RBCartaQuadra.Size = New System.Drawing.Size(168, 31)
        Me.RBCartaQuadra.TabIndex = 27
        Me.RBCartaQuadra.Text = "Carta etichette Quadra"
        '
        'RBDymo12_6Pulsanti
        '
        Me.RBDymo12_6Pulsanti.Location = New System.Drawing.Point(16, 277)
        Me.RBDymo12_6Pulsanti.Name = "RBDymo12_6Pulsanti"
        Me.RBDymo12_6Pulsanti.Size = New System.Drawing.Size(168, 31)
        Me.RBDymo12_6Pulsanti.TabIndex = 25
        Me.RBDymo12_6Pulsanti.Text = " Dymo (12mm - 1/2"")  Etichette 6 pulsanti"
        '
        'RBDymo12_3Pulsanti
        '
        Me.RBDymo12_3Pulsanti.Location = New System.Drawing.Point(16, 314)
        Me.RBDymo12_3Pulsanti.Name = "RBDymo12_3Pulsanti"
        Me.RBDymo12_3Pulsanti.Size = New System.Drawing.Size(168, 31)
        Me.RBDymo12_3Pulsanti.TabIndex = 26
        Me.RBDymo12_3Pulsanti.Text = "Dymo (12mm - 1/2"") Etichette 3 pulsanti"
        '
        'RBDymo24_6Pulsanti
        '
        Me.RBDymo24_6Pulsanti.Location = New System.Drawing.Point(16, 203)
        Me.RBDymo24_6Pulsanti.Name = "RBDymo24_6Pulsanti"
        Me.RBDymo24_6Pulsanti.Size = New System.Drawing.Size(168, 31)
        Me.RBDymo24_6Pulsanti.TabIndex = 23
        Me.RBDymo24_6Pulsanti.Text = "Dymo (24mm - 1"")  Etichette 6 pulsanti"
        '
        'RBDymo24_3Pulsanti
        '
        Me.RBDymo24_3Pulsanti.Location = New System.Drawing.Point(16, 240)
        Me.RBDymo24_3Pulsanti.Name = "RBDymo24_3Pulsanti"
        Me.RBDymo24_3Pulsanti.Size = New System.Drawing.Size(168, 31)
        Me.RBDymo24_3Pulsanti.TabIndex = 24
        Me.RBDymo24_3Pulsanti.Text = "Dymo (24mm - 1"") Etichette 3 pulsanti"
        '
        'RBCarta6Pulsanti
        '
        Me.RBCarta6Pulsanti.Location = New System.Drawing.Point(16, 92)
        Me.RBCarta6Pulsanti.Name = "RBCarta6Pulsanti"
        Me.RBCarta6Pulsanti.Size = New System.Drawing.Size(168, 31)
        Me.RBCarta6Pulsanti.TabIndex = 20
        Me.RBCarta6Pulsanti.Text = "Carta etichette 6 pulsanti"
        '
        'RBCartaLibera
        '
        Me.RBCartaLibera.Location = New System.Drawing.Point(16, 19)
        Me.RBCartaLibera.Name = "RBCartaLibera"
        Me.RBCartaLibera.Size = New System.Drawing.Size(168, 30)
        Me.RBCartaLibera.TabIndex = 19
        Me.RBCartaLibera.Text = "Carta Libera"
        '
        'RBCarta3Pulsanti
        '
        Me.RBCarta3Pulsanti.Location = New System.Drawing.Point(16, 129)
        Me.RBCarta3Pulsanti.Name = "RBCarta3Pulsanti"
        Me.RBCarta3Pulsanti.Size = New System.Drawing.Size(168, 31)
        Me.RBCarta3Pulsanti.TabIndex = 21
        Me.RBCarta3Pulsanti.Text = "Carta etichette 3 pulsanti"
        '
        'RBCartaModuloSingolo
        '
        Me.RBCartaModuloSingolo.Location = New System.Drawing.Point(16, 166)
        Me.RBCartaModuloSingolo.Name = "RBCartaModuloSingolo"
        Me.RBCartaModuloSingolo.Size = New System.Drawing.Size(168, 31)
        Me.RBCartaModuloSingolo.TabIndex = 22
        Me.RBCartaModuloSingolo.Text = "Carta etichetta modulo singolo"
        '
        'CBAutoSizeText
        '
        Me.CBAutoSizeText.Appearance = System.Windows.Forms.Appearance.Button
        Me.CBAutoSizeText.Image = CType(resources.GetObject("CBAutoSizeText.Image"), System.Drawing.Image)
        Me.CBAutoSizeText.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.CBAutoSizeText.Location = New System.Drawing.Point(546, 8)
        Me.CBAutoSizeText.Name = "CBAutoSizeText"
        Me.CBAutoSizeText.Size = New System.Drawing.Size(32, 32)
        Me.CBAutoSizeText.TabIndex = 25
        '
        'CBAutoMinSizeText
        '
        Me.CBAutoMinSizeText.Appearance = System.Windows.Forms.Appearance.Button
        Me.CBAutoMinSizeText.Image = CType(resources.GetObject("CBAutoMinSizeText.Image"), System.Drawing.Image)
        Me.CBAutoMinSizeText.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.CBAutoMinSizeText.Location = New System.Drawing.Point(546, 40)
        Me.CBAutoMinSizeText.Name = "CBAutoMinSizeText"
        Me.CBAutoMinSizeText.Size = New System.Drawing.Size(32, 32)
        Me.CBAutoMinSizeText.TabIndex = 26
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItemLang, Me.MenuItemInfo})
        '
        'MenuItemLang
        '
        Me.MenuItemLang.Index = 0
        Me.MenuItemLang.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItemLangAuto, Me.MenuItemLangIT, Me.MenuItemLangEN, Me.MenuItemLangFR, Me.MenuItemLangDE, Me.MenuItemLangNL, Me.MenuItemLangPT, Me.MenuItemLangES})
        Me.MenuItemLang.Text = "Menu Lingua"
        '
        'MenuItemLangAuto
        '
        Me.MenuItemLangAuto.Checked = True
        Me.MenuItemLangAuto.Index = 0
        Me.MenuItemLangAuto.Text = "Auto"
        '
        'MenuItemLangIT
        '
        Me.MenuItemLangIT.Index = 1
        Me.MenuItemLangIT.Text = "Italiano"
        '
        'MenuItemLangEN
        '
        Me.MenuItemLangEN.Index = 2
        Me.MenuItemLangEN.Text = "Inglese"
        '
        'MenuItemLangFR
        '
        Me.MenuItemLangFR.Index = 3
        Me.MenuItemLangFR.Text = "Francese"
        '
        'MenuItemLangDE
        '
        Me.MenuItemLangDE.Index = 4
        Me.MenuItemLangDE.Text = "Tedesco"
        '
        'MenuItemLangNL
        '
        Me.MenuItemLangNL.Index = 5
        Me.MenuItemLangNL.Text = "Olandese"
        '
        'MenuItemLangPT
        '
        Me.MenuItemLangPT.Index = 6
        Me.MenuItemLangPT.Text = "Portoghese"
        '
        'MenuItemLangES
        '
        Me.MenuItemLangES.Index = 7
        Me.MenuItemLangES.Text = "Spagnolo"
        '
        'MenuItemInfo
        '
        Me.MenuItemInfo.Index = 1
        Me.MenuItemInfo.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItemAbout})
        Me.MenuItemInfo.Text = "?"
        '
        'MenuItemAbout
        '
        Me.MenuItemAbout.Index = 0
        Me.MenuItemAbout.Text = "Voce Informazioni su..."
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(250, 8)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(245, 56)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 27
        Me.PictureBox1.TabStop = False
        '
        'TabQuadra
        '
        Me.TabQuadra.Controls.Add(Me.tabQuadra1)
        Me.TabQuadra.Controls.Add(Me.tabQuadra2)
        Me.TabQuadra.Controls.Add(Me.tabQuadra4)
        Me.TabQuadra.ImageList = Me.ImageListTreeBtn
        Me.TabQuadra.Location = New System.Drawing.Point(312, 80)
        Me.TabQuadra.Name = "TabQuadra"
        Me.TabQuadra.SelectedIndex = 0
        Me.TabQuadra.ShowToolTips = True
        Me.TabQuadra.Size = New System.Drawing.Size(328, 472)
        Me.TabQuadra.TabIndex = 28
        Me.TabQuadra.Visible = False
        '
        'tabQuadra1
        '
        Me.tabQuadra1.BackColor = System.Drawing.SystemColors.Control
        Me.tabQuadra1.Controls.Add(Me.btnSaveInsertQuadra1)
        Me.tabQuadra1.Controls.Add(Me.TBQuadra1)
        Me.tabQuadra1.ImageIndex = 14
        Me.tabQuadra1.Location = New System.Drawing.Point(4, 24)
        Me.tabQuadra1.Name = "tabQuadra1"
        Me.tabQuadra1.Padding = New System.Windows.Forms.Padding(3)
        Me.tabQuadra1.Size = New System.Drawing.Size(320, 444)
        Me.tabQuadra1.TabIndex = 3
        Me.tabQuadra1.Text = "1 pulsante"
        '
        'btnSaveInsertQuadra1
        '
        Me.btnSaveInsertQuadra1.Image = CType(resources.GetObject("btnSaveInsertQuadra1.Image"), System.Drawing.Image)
        Me.btnSaveInsertQuadra1.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnSaveInsertQuadra1.Location = New System.Drawing.Point(238, 378)
        Me.btnSaveInsertQuadra1.Name = "btnSaveInsertQuadra1"
        Me.btnSaveInsertQuadra1.Size = New System.Drawing.Size(64, 56)
        Me.btnSaveInsertQuadra1.TabIndex = 30
        '
        'TBQuadra1
        '
        Me.TBQuadra1.AcceptsReturn = True
        Me.TBQuadra1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TBQuadra1.Location = New System.Drawing.Point(19, 10)
        Me.TBQuadra1.Multiline = True
        Me.TBQuadra1.Name = "TBQuadra1"
        Me.TBQuadra1.Size = New System.Drawing.Size(283, 321)
        Me.TBQuadra1.TabIndex = 29
        Me.TBQuadra1.WordWrap = False
        '
        'tabQuadra2
        '
        Me.tabQuadra2.BackColor = System.Drawing.SystemColors.Control
        Me.tabQuadra2.Controls.Add(Me.TBQuadra2B)
        Me.tabQuadra2.Controls.Add(Me.btnSaveInsertQuadra2)
        Me.tabQuadra2.Controls.Add(Me.TBQuadra2A)
        Me.tabQuadra2.ImageIndex = 13
        Me.tabQuadra2.Location = New System.Drawing.Point(4, 24)
        Me.tabQuadra2.Name = "tabQuadra2"
        Me.tabQuadra2.Padding = New System.Windows.Forms.Padding(3)
        Me.tabQuadra2.Size = New System.Drawing.Size(320, 444)
        Me.tabQuadra2.TabIndex = 4
        Me.tabQuadra2.Text = "2 pulsanti"
        '
        'TBQuadra2B
        '
        Me.TBQuadra2B.AcceptsReturn = True
        Me.TBQuadra2B.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TBQuadra2B.Location = New System.Drawing.Point(19, 168)
        Me.TBQuadra2B.Multiline = True
        Me.TBQuadra2B.Name = "TBQuadra2B"
        Me.TBQuadra2B.Size = New System.Drawing.Size(283, 148)
        Me.TBQuadra2B.TabIndex = 33
        Me.TBQuadra2B.WordWrap = False
        '
        'btnSaveInsertQuadra2
        '
        Me.btnSaveInsertQuadra2.Image = CType(resources.GetObject("btnSaveInsertQuadra2.Image"), System.Drawing.Image)
        Me.btnSaveInsertQuadra2.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnSaveInsertQuadra2.Location = New System.Drawing.Point(238, 378)
        Me.btnSaveInsertQuadra2.Name = "btnSaveInsertQuadra2"
        Me.btnSaveInsertQuadra2.Size = New System.Drawing.Size(64, 56)
        Me.btnSaveInsertQuadra2.TabIndex = 32
        '
        'TBQuadra2A
        '
        Me.TBQuadra2A.AcceptsReturn = True
        Me.TBQuadra2A.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TBQuadra2A.Location = New System.Drawing.Point(19, 10)
        Me.TBQuadra2A.Multiline = True
        Me.TBQuadra2A.Name = "TBQuadra2A"
        Me.TBQuadra2A.Size = New System.Drawing.Size(283, 148)
        Me.TBQuadra2A.TabIndex = 31
        Me.TBQuadra2A.WordWrap = False
        '
        'tabQuadra4
        '
        Me.tabQuadra4.BackColor = System.Drawing.SystemColors.Control
        Me.tabQuadra4.Controls.Add(Me.TBQuadra4D)
        Me.tabQuadra4.Controls.Add(Me.TBQuadra4B)
        Me.tabQuadra4.Controls.Add(Me.TBQuadra4C)
        Me.tabQuadra4.Controls.Add(Me.btnSaveInsertQuadra4)
        Me.tabQuadra4.Controls.Add(Me.TBQuadra4A)
        Me.tabQuadra4.ImageIndex = 12
        Me.tabQuadra4.Location = New System.Drawing.Point(4, 24)
        Me.tabQuadra4.Name = "tabQuadra4"
        Me.tabQuadra4.Padding = New System.Windows.Forms.Padding(3)
        Me.tabQuadra4.Size = New System.Drawing.Size(320, 444)
        Me.tabQuadra4.TabIndex = 5
        Me.tabQuadra4.Text = "4 pulsanti"
        '
        'TBQuadra4D
        '
        Me.TBQuadra4D.AcceptsReturn = True
        Me.TBQuadra4D.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TBQuadra4D.Location = New System.Drawing.Point(19, 268)
        Me.TBQuadra4D.Multiline = True
        Me.TBQuadra4D.Name = "TBQuadra4D"
        Me.TBQuadra4D.Size = New System.Drawing.Size(283, 80)
        Me.TBQuadra4D.TabIndex = 35
        Me.TBQuadra4D.WordWrap = False
        '
        'TBQuadra4B
        '
        Me.TBQuadra4B.AcceptsReturn = True
        Me.TBQuadra4B.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TBQuadra4B.Location = New System.Drawing.Point(19, 96)
        Me.TBQuadra4B.Multiline = True
        Me.TBQuadra4B.Name = "TBQuadra4B"
        Me.TBQuadra4B.Size = New System.Drawing.Size(283, 80)
        Me.TBQuadra4B.TabIndex = 34
        Me.TBQuadra4B.WordWrap = False
        '
        'TBQuadra4C
        '
        Me.TBQuadra4C.AcceptsReturn = True
        Me.TBQuadra4C.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TBQuadra4C.Location = New System.Drawing.Point(19, 182)
        Me.TBQuadra4C.Multiline = True
        Me.TBQuadra4C.Name = "TBQuadra4C"
        Me.TBQuadra4C.Size = New System.Drawing.Size(283, 80)
        Me.TBQuadra4C.TabIndex = 33
        Me.TBQuadra4C.WordWrap = False
        '
        'btnSaveInsertQuadra4
        '
        Me.btnSaveInsertQuadra4.Image = CType(resources.GetObject("btnSaveInsertQuadra4.Image"), System.Drawing.Image)
        Me.btnSaveInsertQuadra4.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnSaveInsertQuadra4.Location = New System.Drawing.Point(238, 378)
        Me.btnSaveInsertQuadra4.Name = "btnSaveInsertQuadra4"
        Me.btnSaveInsertQuadra4.Size = New System.Drawing.Size(64, 56)
        Me.btnSaveInsertQuadra4.TabIndex = 32
        '
        'TBQuadra4A
        '
        Me.TBQuadra4A.AcceptsReturn = True
        Me.TBQuadra4A.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TBQuadra4A.Location = New System.Drawing.Point(19, 10)
        Me.TBQuadra4A.Multiline = True
        Me.TBQuadra4A.Name = "TBQuadra4A"
        Me.TBQuadra4A.Size = New System.Drawing.Size(283, 80)
        Me.TBQuadra4A.TabIndex = 31
        Me.TBQuadra4A.WordWrap = False
        '
        'FormView
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(866, 563)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.CBAutoMinSizeText)
        Me.Controls.Add(Me.CBAutoSizeText)
        Me.Controls.Add(Me.GBPrintPreview)
        Me.Controls.Add(Me.GBTreeNav)
        Me.Controls.Add(Me.BtnNewFile)
        Me.Controls.Add(Me.GBHorAlignement)
        Me.Controls.Add(Me.treeViewPulsantiere)
        Me.Controls.Add(Me.btnSaveFile)
        Me.Controls.Add(Me.btnOpen)
        Me.Controls.Add(Me.btnFont)
        Me.Controls.Add(Me.tBFontDescr)
        Me.Controls.Add(Me.TabQuadra)
        Me.Controls.Add(Me.tabControl)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Menu = Me.MainMenu1
        Me.Name = "FormView"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FormView"
        Me.tabControl.ResumeLayout(False)
        Me.tabPage6Btn.ResumeLayout(False)
        Me.tabPage6Btn.PerformLayout()
        Me.tabPage3Btn.ResumeLayout(False)
        Me.tabPage3Btn.PerformLayout()
        Me.tabPage1Btn.ResumeLayout(False)
        Me.tabPage1Btn.PerformLayout()
        CType(Me.dataViewCartellini, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GBHorAlignement.ResumeLayout(False)
        Me.GBTreeNav.ResumeLayout(False)
        Me.GBTreeNav.PerformLayout()
        Me.GBPrintPreview.ResumeLayout(False)
        Me.GBTipoCarta.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabQuadra.ResumeLayout(False)
        Me.tabQuadra1.ResumeLayout(False)
        Me.tabQuadra1.PerformLayout()
        Me.tabQuadra2.ResumeLayout(False)
        Me.tabQuadra2.PerformLayout()
        Me.tabQuadra4.ResumeLayout(False)
        Me.tabQuadra4.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

End Sub

#End Region

End Class
