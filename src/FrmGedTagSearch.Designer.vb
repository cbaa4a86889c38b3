Partial Class FrmGedTagSearch
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmGedTagSearch))
        Me.cmdInfo = New System.Windows.Forms.Button()
        Me.cmdNeu = New System.Windows.Forms.Button()
        Me.lblTitel = New System.Windows.Forms.Label()
        Me.tabMain = New System.Windows.Forms.TabControl()
        Me.tabBase = New System.Windows.Forms.TabPage()
        Me.grpOption = New System.Windows.Forms.GroupBox()
        Me.chkAsso = New System.Windows.Forms.CheckBox()
        Me.nudFunde = New System.Windows.Forms.NumericUpDown()
        Me.chkSuppText = New System.Windows.Forms.CheckBox()
        Me.chkOutJo1Tag = New System.Windows.Forms.CheckBox()
        Me.lblFunde = New System.Windows.Forms.Label()
        Me.chkTagOut = New System.Windows.Forms.CheckBox()
        Me.pnlOut = New System.Windows.Forms.Panel()
        Me.chkLinesInFile = New System.Windows.Forms.CheckBox()
        Me.chkHeadSour = New System.Windows.Forms.CheckBox()
        Me.chkHeadChar = New System.Windows.Forms.CheckBox()
        Me.chkOther = New System.Windows.Forms.CheckBox()
        Me.chkSpecials = New System.Windows.Forms.CheckBox()
        Me.chkGspFiles = New System.Windows.Forms.CheckBox()
        Me.pnlOpt1 = New System.Windows.Forms.Panel()
        Me.rdbNoOut = New System.Windows.Forms.RadioButton()
        Me.rdbZeilNr = New System.Windows.Forms.RadioButton()
        Me.rdbAnz = New System.Windows.Forms.RadioButton()
        Me.lblExplain1 = New System.Windows.Forms.Label()
        Me.grpFolder = New System.Windows.Forms.GroupBox()
        Me.lblSubFold1 = New System.Windows.Forms.Label()
        Me.lblFolder = New System.Windows.Forms.Label()
        Me.lblStartFold = New System.Windows.Forms.Label()
        Me.chkSubFolder = New System.Windows.Forms.CheckBox()
        Me.lblSubFold = New System.Windows.Forms.Label()
        Me.lblFina = New System.Windows.Forms.Label()
        Me.txtStartFold = New System.Windows.Forms.TextBox()
        Me.txtSubFold = New System.Windows.Forms.TextBox()
        Me.txtFiNa = New System.Windows.Forms.TextBox()
        Me.cmdStartFold = New System.Windows.Forms.Button()
        Me.grpTags = New System.Windows.Forms.GroupBox()
        Me.txtTag64 = New System.Windows.Forms.TextBox()
        Me.txtTag54 = New System.Windows.Forms.TextBox()
        Me.txtTag44 = New System.Windows.Forms.TextBox()
        Me.txtTag14 = New System.Windows.Forms.TextBox()
        Me.lblTagT4 = New System.Windows.Forms.Label()
        Me.txtTag24 = New System.Windows.Forms.TextBox()
        Me.txtTag34 = New System.Windows.Forms.TextBox()
        Me.cmbRec62 = New System.Windows.Forms.ComboBox()
        Me.cmbRec61 = New System.Windows.Forms.ComboBox()
        Me.cmbRec52 = New System.Windows.Forms.ComboBox()
        Me.cmbRec51 = New System.Windows.Forms.ComboBox()
        Me.cmdLoeTag6 = New System.Windows.Forms.Button()
        Me.cmdLoeTag5 = New System.Windows.Forms.Button()
        Me.txtTag61 = New System.Windows.Forms.TextBox()
        Me.txtTag63 = New System.Windows.Forms.TextBox()
        Me.txtTag62 = New System.Windows.Forms.TextBox()
        Me.txtTag51 = New System.Windows.Forms.TextBox()
        Me.txtTag53 = New System.Windows.Forms.TextBox()
        Me.txtTag52 = New System.Windows.Forms.TextBox()
        Me.cmbRec42 = New System.Windows.Forms.ComboBox()
        Me.cmbRec41 = New System.Windows.Forms.ComboBox()
        Me.cmbRec32 = New System.Windows.Forms.ComboBox()
        Me.cmbRec31 = New System.Windows.Forms.ComboBox()
        Me.cmbRec22 = New System.Windows.Forms.ComboBox()
        Me.cmbRec21 = New System.Windows.Forms.ComboBox()
        Me.cmbRec12 = New System.Windows.Forms.ComboBox()
        Me.cmbRec11 = New System.Windows.Forms.ComboBox()
        Me.cmdSortColUp = New System.Windows.Forms.Button()
        Me.cmdLoeTag4 = New System.Windows.Forms.Button()
        Me.cmdLoeTag3 = New System.Windows.Forms.Button()
        Me.cmdLoeTag2 = New System.Windows.Forms.Button()
        Me.cmdLoeTag1 = New System.Windows.Forms.Button()
        Me.cmdLoeTag = New System.Windows.Forms.Button()
        Me.lblTags = New System.Windows.Forms.Label()
        Me.txtTag41 = New System.Windows.Forms.TextBox()
        Me.txtTag43 = New System.Windows.Forms.TextBox()
        Me.txtTag42 = New System.Windows.Forms.TextBox()
        Me.lblTag = New System.Windows.Forms.Label()
        Me.lblTagT1 = New System.Windows.Forms.Label()
        Me.txtTag13 = New System.Windows.Forms.TextBox()
        Me.txtTag12 = New System.Windows.Forms.TextBox()
        Me.txtTag11 = New System.Windows.Forms.TextBox()
        Me.lblTagT3 = New System.Windows.Forms.Label()
        Me.lblTagT2 = New System.Windows.Forms.Label()
        Me.txtTag21 = New System.Windows.Forms.TextBox()
        Me.txtTag23 = New System.Windows.Forms.TextBox()
        Me.txtTag22 = New System.Windows.Forms.TextBox()
        Me.txtTag31 = New System.Windows.Forms.TextBox()
        Me.txtTag33 = New System.Windows.Forms.TextBox()
        Me.txtTag32 = New System.Windows.Forms.TextBox()
        Me.tabDatei = New System.Windows.Forms.TabPage()
        Me.clbFile = New System.Windows.Forms.CheckedListBox()
        Me.lblCheck = New System.Windows.Forms.Label()
        Me.cmdCheck = New System.Windows.Forms.Button()
        Me.cmdSrch = New System.Windows.Forms.Button()
        Me.tabList = New System.Windows.Forms.TabPage()
        Me.lstResult = New System.Windows.Forms.ListBox()
        Me.tabXmp = New System.Windows.Forms.TabPage()
        Me.lblTagXmp27 = New System.Windows.Forms.Label()
        Me.lblTagXmp26 = New System.Windows.Forms.Label()
        Me.lblTagXmp28 = New System.Windows.Forms.Label()
        Me.lblTagXmp29 = New System.Windows.Forms.Label()
        Me.lblTagXmp25 = New System.Windows.Forms.Label()
        Me.lblTagXmp24 = New System.Windows.Forms.Label()
        Me.lblTagXmp23 = New System.Windows.Forms.Label()
        Me.lblTagXmp22 = New System.Windows.Forms.Label()
        Me.lblTagXmp21 = New System.Windows.Forms.Label()
        Me.lblTagXmp1 = New System.Windows.Forms.Label()
        Me.cmdEditLog = New System.Windows.Forms.Button()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.tssLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tssLabelB = New System.Windows.Forms.ToolStripStatusLabel()
        Me.cmdStart = New System.Windows.Forms.Button()
        Me.lblCopyR = New System.Windows.Forms.Label()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.lblVersion = New System.Windows.Forms.Label()
        Me.fileLade = New System.Windows.Forms.OpenFileDialog()
        Me.fbdStartFold = New System.Windows.Forms.FolderBrowserDialog()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ToolTip2 = New System.Windows.Forms.ToolTip(Me.components)
        Me.prbMain = New System.Windows.Forms.ProgressBar()
        Me.cmdHilfe = New System.Windows.Forms.Button()
        Me.grpGtsDatei = New System.Windows.Forms.GroupBox()
        Me.txtGtsDatei = New System.Windows.Forms.TextBox()
        Me.cmdGtsSpeicher = New System.Windows.Forms.Button()
        Me.cmdGtsLade = New System.Windows.Forms.Button()
        Me.fileSave = New System.Windows.Forms.SaveFileDialog()
        Me.chkBirt = New System.Windows.Forms.CheckBox()
        Me.tabMain.SuspendLayout()
        Me.tabBase.SuspendLayout()
        Me.grpOption.SuspendLayout()
        CType(Me.nudFunde, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlOut.SuspendLayout()
        Me.pnlOpt1.SuspendLayout()
        Me.grpFolder.SuspendLayout()
        Me.grpTags.SuspendLayout()
        Me.tabDatei.SuspendLayout()
        Me.tabList.SuspendLayout()
        Me.tabXmp.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.grpGtsDatei.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdInfo
        '
        Me.cmdInfo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdInfo.FlatAppearance.BorderSize = 0
        Me.cmdInfo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdInfo.Location = New System.Drawing.Point(151, 643)
        Me.cmdInfo.Margin = New System.Windows.Forms.Padding(0)
        Me.cmdInfo.Name = "cmdInfo"
        Me.cmdInfo.Size = New System.Drawing.Size(34, 20)
        Me.cmdInfo.TabIndex = 105
        Me.cmdInfo.Text = "Info"
        Me.cmdInfo.UseVisualStyleBackColor = True
        '
        'cmdNeu
        '
        Me.cmdNeu.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdNeu.Location = New System.Drawing.Point(79, 641)
        Me.cmdNeu.Name = "cmdNeu"
        Me.cmdNeu.Size = New System.Drawing.Size(48, 24)
        Me.cmdNeu.TabIndex = 3
        Me.cmdNeu.Text = "&Neu"
        Me.cmdNeu.UseVisualStyleBackColor = True
        '
        'lblTitel
        '
        Me.lblTitel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTitel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitel.ForeColor = System.Drawing.SystemColors.Highlight
        Me.lblTitel.Location = New System.Drawing.Point(8, 3)
        Me.lblTitel.Name = "lblTitel"
        Me.lblTitel.Size = New System.Drawing.Size(696, 20)
        Me.lblTitel.TabIndex = 103
        Me.lblTitel.Text = "Suchen von Gedcom Tag Kombinationen"
        Me.lblTitel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tabMain
        '
        Me.tabMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabMain.Controls.Add(Me.tabBase)
        Me.tabMain.Controls.Add(Me.tabDatei)
        Me.tabMain.Controls.Add(Me.tabList)
        Me.tabMain.Controls.Add(Me.tabXmp)
        Me.tabMain.Location = New System.Drawing.Point(12, 28)
        Me.tabMain.Name = "tabMain"
        Me.tabMain.SelectedIndex = 0
        Me.tabMain.Size = New System.Drawing.Size(688, 553)
        Me.tabMain.TabIndex = 102
        '
        'tabBase
        '
        Me.tabBase.BackColor = System.Drawing.SystemColors.Control
        Me.tabBase.Controls.Add(Me.grpOption)
        Me.tabBase.Controls.Add(Me.lblExplain1)
        Me.tabBase.Controls.Add(Me.grpFolder)
        Me.tabBase.Controls.Add(Me.grpTags)
        Me.tabBase.Location = New System.Drawing.Point(4, 22)
        Me.tabBase.Name = "tabBase"
        Me.tabBase.Padding = New System.Windows.Forms.Padding(3)
        Me.tabBase.Size = New System.Drawing.Size(680, 527)
        Me.tabBase.TabIndex = 0
        Me.tabBase.Text = " Basisdaten "
        '
        'grpOption
        '
        Me.grpOption.Controls.Add(Me.chkBirt)
        Me.grpOption.Controls.Add(Me.chkAsso)
        Me.grpOption.Controls.Add(Me.nudFunde)
        Me.grpOption.Controls.Add(Me.chkSuppText)
        Me.grpOption.Controls.Add(Me.chkOutJo1Tag)
        Me.grpOption.Controls.Add(Me.lblFunde)
        Me.grpOption.Controls.Add(Me.chkTagOut)
        Me.grpOption.Controls.Add(Me.pnlOut)
        Me.grpOption.Controls.Add(Me.chkOther)
        Me.grpOption.Controls.Add(Me.chkSpecials)
        Me.grpOption.Controls.Add(Me.chkGspFiles)
        Me.grpOption.Controls.Add(Me.pnlOpt1)
        Me.grpOption.ForeColor = System.Drawing.SystemColors.Highlight
        Me.grpOption.Location = New System.Drawing.Point(12, 401)
        Me.grpOption.Name = "grpOption"
        Me.grpOption.Size = New System.Drawing.Size(654, 112)
        Me.grpOption.TabIndex = 66
        Me.grpOption.TabStop = False
        Me.grpOption.Text = "Optionen"
        '
        'chkAsso
        '
        Me.chkAsso.AutoSize = True
        Me.chkAsso.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAsso.Location = New System.Drawing.Point(324, 84)
        Me.chkAsso.Name = "chkAsso"
        Me.chkAsso.Size = New System.Drawing.Size(127, 17)
        Me.chkAsso.TabIndex = 2
        Me.chkAsso.Text = "Tag _ASSO -> ASSO"
        Me.chkAsso.UseVisualStyleBackColor = True
        '
        'nudFunde
        '
        Me.nudFunde.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.nudFunde.Increment = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudFunde.Location = New System.Drawing.Point(131, 78)
        Me.nudFunde.Maximum = New Decimal(New Integer() {20000, 0, 0, 0})
        Me.nudFunde.Name = "nudFunde"
        Me.nudFunde.Size = New System.Drawing.Size(54, 20)
        Me.nudFunde.TabIndex = 76
        Me.nudFunde.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudFunde.ThousandsSeparator = True
        Me.nudFunde.Value = New Decimal(New Integer() {20000, 0, 0, 0})
        '
        'chkSuppText
        '
        Me.chkSuppText.AutoSize = True
        Me.chkSuppText.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSuppText.Location = New System.Drawing.Point(324, 67)
        Me.chkSuppText.Name = "chkSuppText"
        Me.chkSuppText.Size = New System.Drawing.Size(109, 17)
        Me.chkSuppText.TabIndex = 77
        Me.chkSuppText.Text = "Unterdrücke Text"
        Me.chkSuppText.UseVisualStyleBackColor = True
        '
        'chkOutJo1Tag
        '
        Me.chkOutJo1Tag.AutoSize = True
        Me.chkOutJo1Tag.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkOutJo1Tag.Location = New System.Drawing.Point(324, 33)
        Me.chkOutJo1Tag.Name = "chkOutJo1Tag"
        Me.chkOutJo1Tag.Size = New System.Drawing.Size(121, 17)
        Me.chkOutJo1Tag.TabIndex = 77
        Me.chkOutJo1Tag.Text = "Ausgabe ""1 *"" Tags"
        Me.chkOutJo1Tag.UseVisualStyleBackColor = True
        '
        'lblFunde
        '
        Me.lblFunde.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblFunde.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFunde.Location = New System.Drawing.Point(10, 80)
        Me.lblFunde.Name = "lblFunde"
        Me.lblFunde.Size = New System.Drawing.Size(122, 17)
        Me.lblFunde.TabIndex = 75
        Me.lblFunde.Text = "Abbruch bei Funde >"
        Me.lblFunde.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'chkTagOut
        '
        Me.chkTagOut.AutoSize = True
        Me.chkTagOut.Enabled = False
        Me.chkTagOut.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkTagOut.Location = New System.Drawing.Point(324, 16)
        Me.chkTagOut.Name = "chkTagOut"
        Me.chkTagOut.Size = New System.Drawing.Size(149, 17)
        Me.chkTagOut.TabIndex = 74
        Me.chkTagOut.Text = "Ausgabe gefundene Tags"
        Me.chkTagOut.UseVisualStyleBackColor = True
        '
        'pnlOut
        '
        Me.pnlOut.Controls.Add(Me.chkLinesInFile)
        Me.pnlOut.Controls.Add(Me.chkHeadSour)
        Me.pnlOut.Controls.Add(Me.chkHeadChar)
        Me.pnlOut.Enabled = False
        Me.pnlOut.Location = New System.Drawing.Point(153, 14)
        Me.pnlOut.Name = "pnlOut"
        Me.pnlOut.Size = New System.Drawing.Size(152, 56)
        Me.pnlOut.TabIndex = 73
        '
        'chkLinesInFile
        '
        Me.chkLinesInFile.AutoSize = True
        Me.chkLinesInFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkLinesInFile.Location = New System.Drawing.Point(9, 36)
        Me.chkLinesInFile.Name = "chkLinesInFile"
        Me.chkLinesInFile.Size = New System.Drawing.Size(130, 17)
        Me.chkLinesInFile.TabIndex = 2
        Me.chkLinesInFile.Text = "Ausgabe Zeilen/Datei"
        Me.chkLinesInFile.UseVisualStyleBackColor = True
        '
        'chkHeadSour
        '
        Me.chkHeadSour.AutoSize = True
        Me.chkHeadSour.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkHeadSour.Location = New System.Drawing.Point(9, 19)
        Me.chkHeadSour.Name = "chkHeadSour"
        Me.chkHeadSour.Size = New System.Drawing.Size(135, 17)
        Me.chkHeadSour.TabIndex = 1
        Me.chkHeadSour.Text = "Ausgabe HEAD.SOUR"
        Me.chkHeadSour.UseVisualStyleBackColor = True
        '
        'chkHeadChar
        '
        Me.chkHeadChar.AutoSize = True
        Me.chkHeadChar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkHeadChar.Location = New System.Drawing.Point(9, 2)
        Me.chkHeadChar.Name = "chkHeadChar"
        Me.chkHeadChar.Size = New System.Drawing.Size(134, 17)
        Me.chkHeadChar.TabIndex = 0
        Me.chkHeadChar.Text = "Ausgabe HEAD.CHAR"
        Me.chkHeadChar.UseVisualStyleBackColor = True
        '
        'chkOther
        '
        Me.chkOther.AutoSize = True
        Me.chkOther.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkOther.Location = New System.Drawing.Point(508, 50)
        Me.chkOther.Name = "chkOther"
        Me.chkOther.Size = New System.Drawing.Size(125, 17)
        Me.chkOther.TabIndex = 2
        Me.chkOther.Text = "Andere ausschließen"
        Me.chkOther.UseVisualStyleBackColor = True
        '
        'chkSpecials
        '
        Me.chkSpecials.AutoSize = True
        Me.chkSpecials.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSpecials.Location = New System.Drawing.Point(508, 33)
        Me.chkSpecials.Name = "chkSpecials"
        Me.chkSpecials.Size = New System.Drawing.Size(131, 17)
        Me.chkSpecials.TabIndex = 2
        Me.chkSpecials.Text = "Specials ausschließen"
        Me.chkSpecials.UseVisualStyleBackColor = True
        '
        'chkGspFiles
        '
        Me.chkGspFiles.AutoSize = True
        Me.chkGspFiles.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkGspFiles.Location = New System.Drawing.Point(508, 16)
        Me.chkGspFiles.Name = "chkGspFiles"
        Me.chkGspFiles.Size = New System.Drawing.Size(113, 17)
        Me.chkGspFiles.TabIndex = 2
        Me.chkGspFiles.Text = "GSP ausschließen"
        Me.chkGspFiles.UseVisualStyleBackColor = True
        '
        'pnlOpt1
        '
        Me.pnlOpt1.Controls.Add(Me.rdbNoOut)
        Me.pnlOpt1.Controls.Add(Me.rdbZeilNr)
        Me.pnlOpt1.Controls.Add(Me.rdbAnz)
        Me.pnlOpt1.Location = New System.Drawing.Point(10, 14)
        Me.pnlOpt1.Name = "pnlOpt1"
        Me.pnlOpt1.Size = New System.Drawing.Size(133, 56)
        Me.pnlOpt1.TabIndex = 72
        '
        'rdbNoOut
        '
        Me.rdbNoOut.AutoSize = True
        Me.rdbNoOut.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rdbNoOut.Location = New System.Drawing.Point(1, 35)
        Me.rdbNoOut.Name = "rdbNoOut"
        Me.rdbNoOut.Size = New System.Drawing.Size(129, 17)
        Me.rdbNoOut.TabIndex = 1
        Me.rdbNoOut.TabStop = True
        Me.rdbNoOut.Text = "Unterdrücke Ausgabe"
        Me.rdbNoOut.UseVisualStyleBackColor = True
        '
        'rdbZeilNr
        '
        Me.rdbZeilNr.AutoSize = True
        Me.rdbZeilNr.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rdbZeilNr.Location = New System.Drawing.Point(1, 18)
        Me.rdbZeilNr.Name = "rdbZeilNr"
        Me.rdbZeilNr.Size = New System.Drawing.Size(119, 17)
        Me.rdbZeilNr.TabIndex = 1
        Me.rdbZeilNr.TabStop = True
        Me.rdbZeilNr.Text = "Ausgabe Zeilen-Nrn"
        Me.rdbZeilNr.UseVisualStyleBackColor = True
        '
        'rdbAnz
        '
        Me.rdbAnz.AutoSize = True
        Me.rdbAnz.Checked = True
        Me.rdbAnz.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rdbAnz.Location = New System.Drawing.Point(1, 1)
        Me.rdbAnz.Name = "rdbAnz"
        Me.rdbAnz.Size = New System.Drawing.Size(102, 17)
        Me.rdbAnz.TabIndex = 0
        Me.rdbAnz.TabStop = True
        Me.rdbAnz.Text = "Ausgabe Anzahl"
        Me.rdbAnz.UseVisualStyleBackColor = True
        '
        'lblExplain1
        '
        Me.lblExplain1.AutoSize = True
        Me.lblExplain1.Location = New System.Drawing.Point(14, 10)
        Me.lblExplain1.Name = "lblExplain1"
        Me.lblExplain1.Size = New System.Drawing.Size(588, 26)
        Me.lblExplain1.TabIndex = 62
        Me.lblExplain1.Text = resources.GetString("lblExplain1.Text")
        '
        'grpFolder
        '
        Me.grpFolder.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpFolder.Controls.Add(Me.lblSubFold1)
        Me.grpFolder.Controls.Add(Me.lblFolder)
        Me.grpFolder.Controls.Add(Me.lblStartFold)
        Me.grpFolder.Controls.Add(Me.chkSubFolder)
        Me.grpFolder.Controls.Add(Me.lblSubFold)
        Me.grpFolder.Controls.Add(Me.lblFina)
        Me.grpFolder.Controls.Add(Me.txtStartFold)
        Me.grpFolder.Controls.Add(Me.txtSubFold)
        Me.grpFolder.Controls.Add(Me.txtFiNa)
        Me.grpFolder.Controls.Add(Me.cmdStartFold)
        Me.grpFolder.ForeColor = System.Drawing.SystemColors.Highlight
        Me.grpFolder.Location = New System.Drawing.Point(12, 43)
        Me.grpFolder.Name = "grpFolder"
        Me.grpFolder.Size = New System.Drawing.Size(654, 126)
        Me.grpFolder.TabIndex = 11
        Me.grpFolder.TabStop = False
        Me.grpFolder.Text = "Startverzeichnis, Unterverzeichnisse + Dateiname festlegen"
        '
        'lblSubFold1
        '
        Me.lblSubFold1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSubFold1.AutoSize = True
        Me.lblSubFold1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSubFold1.Location = New System.Drawing.Point(480, 45)
        Me.lblSubFold1.Name = "lblSubFold1"
        Me.lblSubFold1.Size = New System.Drawing.Size(123, 13)
        Me.lblSubFold1.TabIndex = 68
        Me.lblSubFold1.Text = "mehrere durch ; getrennt"
        '
        'lblFolder
        '
        Me.lblFolder.AutoSize = True
        Me.lblFolder.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFolder.Location = New System.Drawing.Point(8, 91)
        Me.lblFolder.Name = "lblFolder"
        Me.lblFolder.Size = New System.Drawing.Size(501, 26)
        Me.lblFolder.TabIndex = 68
        Me.lblFolder.Text = "Auswahl von Startverzeichnisses, Eingabe der Unterverz. und Dateinamen (ohne Endu" &
    "ng) der ged-Datei." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Der Dateiname kann Jokerzeichen enthalten."
        '
        'lblStartFold
        '
        Me.lblStartFold.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStartFold.Location = New System.Drawing.Point(6, 19)
        Me.lblStartFold.Name = "lblStartFold"
        Me.lblStartFold.Size = New System.Drawing.Size(97, 16)
        Me.lblStartFold.TabIndex = 68
        Me.lblStartFold.Text = "Startverzeichnis:"
        Me.lblStartFold.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkSubFolder
        '
        Me.chkSubFolder.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkSubFolder.AutoSize = True
        Me.chkSubFolder.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSubFolder.Location = New System.Drawing.Point(483, 68)
        Me.chkSubFolder.Name = "chkSubFolder"
        Me.chkSubFolder.Size = New System.Drawing.Size(165, 17)
        Me.chkSubFolder.TabIndex = 17
        Me.chkSubFolder.Text = "schließe alle Unter-Ordner ein"
        Me.chkSubFolder.UseVisualStyleBackColor = True
        '
        'lblSubFold
        '
        Me.lblSubFold.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSubFold.Location = New System.Drawing.Point(2, 43)
        Me.lblSubFold.Name = "lblSubFold"
        Me.lblSubFold.Size = New System.Drawing.Size(101, 16)
        Me.lblSubFold.TabIndex = 67
        Me.lblSubFold.Text = "Unterverzeichnisse:"
        Me.lblSubFold.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblFina
        '
        Me.lblFina.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFina.Location = New System.Drawing.Point(9, 67)
        Me.lblFina.Name = "lblFina"
        Me.lblFina.Size = New System.Drawing.Size(94, 16)
        Me.lblFina.TabIndex = 67
        Me.lblFina.Text = "Dateiname:"
        Me.lblFina.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtStartFold
        '
        Me.txtStartFold.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtStartFold.Location = New System.Drawing.Point(103, 18)
        Me.txtStartFold.Name = "txtStartFold"
        Me.txtStartFold.ReadOnly = True
        Me.txtStartFold.Size = New System.Drawing.Size(500, 20)
        Me.txtStartFold.TabIndex = 3
        Me.txtStartFold.TabStop = False
        Me.txtStartFold.WordWrap = False
        '
        'txtSubFold
        '
        Me.txtSubFold.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSubFold.Location = New System.Drawing.Point(103, 42)
        Me.txtSubFold.Name = "txtSubFold"
        Me.txtSubFold.Size = New System.Drawing.Size(370, 20)
        Me.txtSubFold.TabIndex = 1
        Me.txtSubFold.Text = "_ana"
        '
        'txtFiNa
        '
        Me.txtFiNa.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFiNa.Location = New System.Drawing.Point(103, 66)
        Me.txtFiNa.Name = "txtFiNa"
        Me.txtFiNa.Size = New System.Drawing.Size(370, 20)
        Me.txtFiNa.TabIndex = 2
        Me.txtFiNa.Text = "_ana"
        '
        'cmdStartFold
        '
        Me.cmdStartFold.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdStartFold.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdStartFold.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdStartFold.Image = CType(resources.GetObject("cmdStartFold.Image"), System.Drawing.Image)
        Me.cmdStartFold.Location = New System.Drawing.Point(618, 16)
        Me.cmdStartFold.Name = "cmdStartFold"
        Me.cmdStartFold.Size = New System.Drawing.Size(23, 24)
        Me.cmdStartFold.TabIndex = 0
        '
        'grpTags
        '
        Me.grpTags.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpTags.Controls.Add(Me.txtTag64)
        Me.grpTags.Controls.Add(Me.txtTag54)
        Me.grpTags.Controls.Add(Me.txtTag44)
        Me.grpTags.Controls.Add(Me.txtTag14)
        Me.grpTags.Controls.Add(Me.lblTagT4)
        Me.grpTags.Controls.Add(Me.txtTag24)
        Me.grpTags.Controls.Add(Me.txtTag34)
        Me.grpTags.Controls.Add(Me.cmbRec62)
        Me.grpTags.Controls.Add(Me.cmbRec61)
        Me.grpTags.Controls.Add(Me.cmbRec52)
        Me.grpTags.Controls.Add(Me.cmbRec51)
        Me.grpTags.Controls.Add(Me.cmdLoeTag6)
        Me.grpTags.Controls.Add(Me.cmdLoeTag5)
        Me.grpTags.Controls.Add(Me.txtTag61)
        Me.grpTags.Controls.Add(Me.txtTag63)
        Me.grpTags.Controls.Add(Me.txtTag62)
        Me.grpTags.Controls.Add(Me.txtTag51)
        Me.grpTags.Controls.Add(Me.txtTag53)
        Me.grpTags.Controls.Add(Me.txtTag52)
        Me.grpTags.Controls.Add(Me.cmbRec42)
        Me.grpTags.Controls.Add(Me.cmbRec41)
        Me.grpTags.Controls.Add(Me.cmbRec32)
        Me.grpTags.Controls.Add(Me.cmbRec31)
        Me.grpTags.Controls.Add(Me.cmbRec22)
        Me.grpTags.Controls.Add(Me.cmbRec21)
        Me.grpTags.Controls.Add(Me.cmbRec12)
        Me.grpTags.Controls.Add(Me.cmbRec11)
        Me.grpTags.Controls.Add(Me.cmdSortColUp)
        Me.grpTags.Controls.Add(Me.cmdLoeTag4)
        Me.grpTags.Controls.Add(Me.cmdLoeTag3)
        Me.grpTags.Controls.Add(Me.cmdLoeTag2)
        Me.grpTags.Controls.Add(Me.cmdLoeTag1)
        Me.grpTags.Controls.Add(Me.cmdLoeTag)
        Me.grpTags.Controls.Add(Me.lblTags)
        Me.grpTags.Controls.Add(Me.txtTag41)
        Me.grpTags.Controls.Add(Me.txtTag43)
        Me.grpTags.Controls.Add(Me.txtTag42)
        Me.grpTags.Controls.Add(Me.lblTag)
        Me.grpTags.Controls.Add(Me.lblTagT1)
        Me.grpTags.Controls.Add(Me.txtTag13)
        Me.grpTags.Controls.Add(Me.txtTag12)
        Me.grpTags.Controls.Add(Me.txtTag11)
        Me.grpTags.Controls.Add(Me.lblTagT3)
        Me.grpTags.Controls.Add(Me.lblTagT2)
        Me.grpTags.Controls.Add(Me.txtTag21)
        Me.grpTags.Controls.Add(Me.txtTag23)
        Me.grpTags.Controls.Add(Me.txtTag22)
        Me.grpTags.Controls.Add(Me.txtTag31)
        Me.grpTags.Controls.Add(Me.txtTag33)
        Me.grpTags.Controls.Add(Me.txtTag32)
        Me.grpTags.ForeColor = System.Drawing.SystemColors.Highlight
        Me.grpTags.Location = New System.Drawing.Point(12, 171)
        Me.grpTags.Name = "grpTags"
        Me.grpTags.Size = New System.Drawing.Size(654, 228)
        Me.grpTags.TabIndex = 20
        Me.grpTags.TabStop = False
        Me.grpTags.Text = "Tags definieren"
        '
        'txtTag64
        '
        Me.txtTag64.Enabled = False
        Me.txtTag64.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtTag64.Location = New System.Drawing.Point(493, 154)
        Me.txtTag64.Name = "txtTag64"
        Me.txtTag64.Size = New System.Drawing.Size(126, 20)
        Me.txtTag64.TabIndex = 88
        '
        'txtTag54
        '
        Me.txtTag54.Enabled = False
        Me.txtTag54.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtTag54.Location = New System.Drawing.Point(493, 130)
        Me.txtTag54.Name = "txtTag54"
        Me.txtTag54.Size = New System.Drawing.Size(126, 20)
        Me.txtTag54.TabIndex = 87
        '
        'txtTag44
        '
        Me.txtTag44.Enabled = False
        Me.txtTag44.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtTag44.Location = New System.Drawing.Point(493, 106)
        Me.txtTag44.Name = "txtTag44"
        Me.txtTag44.Size = New System.Drawing.Size(126, 20)
        Me.txtTag44.TabIndex = 85
        '
        'txtTag14
        '
        Me.txtTag14.Enabled = False
        Me.txtTag14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtTag14.Location = New System.Drawing.Point(493, 34)
        Me.txtTag14.Name = "txtTag14"
        Me.txtTag14.Size = New System.Drawing.Size(126, 20)
        Me.txtTag14.TabIndex = 82
        '
        'lblTagT4
        '
        Me.lblTagT4.AutoSize = True
        Me.lblTagT4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTagT4.Location = New System.Drawing.Point(493, 18)
        Me.lblTagT4.Name = "lblTagT4"
        Me.lblTagT4.Size = New System.Drawing.Size(108, 13)
        Me.lblTagT4.TabIndex = 86
        Me.lblTagT4.Text = "TAG_4 -> 4 Tag Text"
        '
        'txtTag24
        '
        Me.txtTag24.Enabled = False
        Me.txtTag24.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtTag24.Location = New System.Drawing.Point(493, 58)
        Me.txtTag24.Name = "txtTag24"
        Me.txtTag24.Size = New System.Drawing.Size(126, 20)
        Me.txtTag24.TabIndex = 83
        '
        'txtTag34
        '
        Me.txtTag34.Enabled = False
        Me.txtTag34.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtTag34.Location = New System.Drawing.Point(493, 82)
        Me.txtTag34.Name = "txtTag34"
        Me.txtTag34.Size = New System.Drawing.Size(126, 20)
        Me.txtTag34.TabIndex = 84
        '
        'cmbRec62
        '
        Me.cmbRec62.FormattingEnabled = True
        Me.cmbRec62.Items.AddRange(New Object() {" ", "I", "F", "S", "L"})
        Me.cmbRec62.Location = New System.Drawing.Point(46, 153)
        Me.cmbRec62.Name = "cmbRec62"
        Me.cmbRec62.Size = New System.Drawing.Size(30, 21)
        Me.cmbRec62.TabIndex = 78
        Me.cmbRec62.Text = "S"
        '
        'cmbRec61
        '
        Me.cmbRec61.FormattingEnabled = True
        Me.cmbRec61.Items.AddRange(New Object() {" ", "I", "F", "S", "L"})
        Me.cmbRec61.Location = New System.Drawing.Point(10, 153)
        Me.cmbRec61.Name = "cmbRec61"
        Me.cmbRec61.Size = New System.Drawing.Size(30, 21)
        Me.cmbRec61.TabIndex = 79
        Me.cmbRec61.Text = "S"
        '
        'cmbRec52
        '
        Me.cmbRec52.FormattingEnabled = True
        Me.cmbRec52.Items.AddRange(New Object() {" ", "I", "F", "S", "L"})
        Me.cmbRec52.Location = New System.Drawing.Point(46, 129)
        Me.cmbRec52.Name = "cmbRec52"
        Me.cmbRec52.Size = New System.Drawing.Size(30, 21)
        Me.cmbRec52.TabIndex = 80
        Me.cmbRec52.Text = "S"
        '
        'cmbRec51
        '
        Me.cmbRec51.FormattingEnabled = True
        Me.cmbRec51.Items.AddRange(New Object() {" ", "I", "F", "S", "L"})
        Me.cmbRec51.Location = New System.Drawing.Point(10, 129)
        Me.cmbRec51.Name = "cmbRec51"
        Me.cmbRec51.Size = New System.Drawing.Size(30, 21)
        Me.cmbRec51.TabIndex = 81
        Me.cmbRec51.Text = "S"
        '
        'cmdLoeTag6
        '
        Me.cmdLoeTag6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdLoeTag6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLoeTag6.Image = CType(resources.GetObject("cmdLoeTag6.Image"), System.Drawing.Image)
        Me.cmdLoeTag6.Location = New System.Drawing.Point(628, 155)
        Me.cmdLoeTag6.Name = "cmdLoeTag6"
        Me.cmdLoeTag6.Size = New System.Drawing.Size(17, 18)
        Me.cmdLoeTag6.TabIndex = 76
        '
        'cmdLoeTag5
        '
        Me.cmdLoeTag5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdLoeTag5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLoeTag5.Image = CType(resources.GetObject("cmdLoeTag5.Image"), System.Drawing.Image)
        Me.cmdLoeTag5.Location = New System.Drawing.Point(628, 131)
        Me.cmdLoeTag5.Name = "cmdLoeTag5"
        Me.cmdLoeTag5.Size = New System.Drawing.Size(17, 18)
        Me.cmdLoeTag5.TabIndex = 77
        '
        'txtTag61
        '
        Me.txtTag61.Enabled = False
        Me.txtTag61.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtTag61.Location = New System.Drawing.Point(88, 154)
        Me.txtTag61.Name = "txtTag61"
        Me.txtTag61.Size = New System.Drawing.Size(126, 20)
        Me.txtTag61.TabIndex = 73
        '
        'txtTag63
        '
        Me.txtTag63.Enabled = False
        Me.txtTag63.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtTag63.Location = New System.Drawing.Point(358, 154)
        Me.txtTag63.Name = "txtTag63"
        Me.txtTag63.Size = New System.Drawing.Size(126, 20)
        Me.txtTag63.TabIndex = 75
        '
        'txtTag62
        '
        Me.txtTag62.Enabled = False
        Me.txtTag62.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtTag62.Location = New System.Drawing.Point(223, 154)
        Me.txtTag62.Name = "txtTag62"
        Me.txtTag62.Size = New System.Drawing.Size(126, 20)
        Me.txtTag62.TabIndex = 74
        '
        'txtTag51
        '
        Me.txtTag51.Enabled = False
        Me.txtTag51.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtTag51.Location = New System.Drawing.Point(88, 130)
        Me.txtTag51.Name = "txtTag51"
        Me.txtTag51.Size = New System.Drawing.Size(126, 20)
        Me.txtTag51.TabIndex = 70
        '
        'txtTag53
        '
        Me.txtTag53.Enabled = False
        Me.txtTag53.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtTag53.Location = New System.Drawing.Point(358, 130)
        Me.txtTag53.Name = "txtTag53"
        Me.txtTag53.Size = New System.Drawing.Size(126, 20)
        Me.txtTag53.TabIndex = 72
        '
        'txtTag52
        '
        Me.txtTag52.Enabled = False
        Me.txtTag52.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtTag52.Location = New System.Drawing.Point(223, 130)
        Me.txtTag52.Name = "txtTag52"
        Me.txtTag52.Size = New System.Drawing.Size(126, 20)
        Me.txtTag52.TabIndex = 71
        '
        'cmbRec42
        '
        Me.cmbRec42.FormattingEnabled = True
        Me.cmbRec42.Items.AddRange(New Object() {" ", "I", "F", "S", "L"})
        Me.cmbRec42.Location = New System.Drawing.Point(46, 105)
        Me.cmbRec42.Name = "cmbRec42"
        Me.cmbRec42.Size = New System.Drawing.Size(30, 21)
        Me.cmbRec42.TabIndex = 67
        Me.cmbRec42.Text = "S"
        '
        'cmbRec41
        '
        Me.cmbRec41.FormattingEnabled = True
        Me.cmbRec41.Items.AddRange(New Object() {" ", "I", "F", "S", "L"})
        Me.cmbRec41.Location = New System.Drawing.Point(10, 105)
        Me.cmbRec41.Name = "cmbRec41"
        Me.cmbRec41.Size = New System.Drawing.Size(30, 21)
        Me.cmbRec41.TabIndex = 67
        Me.cmbRec41.Text = "S"
        '
        'cmbRec32
        '
        Me.cmbRec32.FormattingEnabled = True
        Me.cmbRec32.Items.AddRange(New Object() {" ", "I", "F", "S", "L"})
        Me.cmbRec32.Location = New System.Drawing.Point(46, 81)
        Me.cmbRec32.Name = "cmbRec32"
        Me.cmbRec32.Size = New System.Drawing.Size(30, 21)
        Me.cmbRec32.TabIndex = 67
        Me.cmbRec32.Text = "S"
        '
        'cmbRec31
        '
        Me.cmbRec31.FormattingEnabled = True
        Me.cmbRec31.Items.AddRange(New Object() {" ", "I", "F", "S", "L"})
        Me.cmbRec31.Location = New System.Drawing.Point(10, 81)
        Me.cmbRec31.Name = "cmbRec31"
        Me.cmbRec31.Size = New System.Drawing.Size(30, 21)
        Me.cmbRec31.TabIndex = 67
        Me.cmbRec31.Text = "S"
        '
        'cmbRec22
        '
        Me.cmbRec22.FormattingEnabled = True
        Me.cmbRec22.Items.AddRange(New Object() {" ", "I", "F", "S", "L"})
        Me.cmbRec22.Location = New System.Drawing.Point(46, 57)
        Me.cmbRec22.Name = "cmbRec22"
        Me.cmbRec22.Size = New System.Drawing.Size(30, 21)
        Me.cmbRec22.TabIndex = 67
        Me.cmbRec22.Text = "S"
        '
        'cmbRec21
        '
        Me.cmbRec21.FormattingEnabled = True
        Me.cmbRec21.Items.AddRange(New Object() {" ", "I", "F", "S", "L"})
        Me.cmbRec21.Location = New System.Drawing.Point(10, 57)
        Me.cmbRec21.Name = "cmbRec21"
        Me.cmbRec21.Size = New System.Drawing.Size(30, 21)
        Me.cmbRec21.TabIndex = 67
        Me.cmbRec21.Text = "S"
        '
        'cmbRec12
        '
        Me.cmbRec12.FormattingEnabled = True
        Me.cmbRec12.Items.AddRange(New Object() {" ", "I", "F", "S", "L"})
        Me.cmbRec12.Location = New System.Drawing.Point(46, 33)
        Me.cmbRec12.Name = "cmbRec12"
        Me.cmbRec12.Size = New System.Drawing.Size(30, 21)
        Me.cmbRec12.TabIndex = 67
        Me.cmbRec12.Text = "S"
        '
        'cmbRec11
        '
        Me.cmbRec11.FormattingEnabled = True
        Me.cmbRec11.Items.AddRange(New Object() {" ", "I", "F", "S", "L"})
        Me.cmbRec11.Location = New System.Drawing.Point(10, 33)
        Me.cmbRec11.Name = "cmbRec11"
        Me.cmbRec11.Size = New System.Drawing.Size(30, 21)
        Me.cmbRec11.TabIndex = 67
        Me.cmbRec11.Text = "S"
        '
        'cmdSortColUp
        '
        Me.cmdSortColUp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSortColUp.Image = CType(resources.GetObject("cmdSortColUp.Image"), System.Drawing.Image)
        Me.cmdSortColUp.Location = New System.Drawing.Point(628, 184)
        Me.cmdSortColUp.Name = "cmdSortColUp"
        Me.cmdSortColUp.Size = New System.Drawing.Size(17, 16)
        Me.cmdSortColUp.TabIndex = 69
        '
        'cmdLoeTag4
        '
        Me.cmdLoeTag4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdLoeTag4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLoeTag4.Image = CType(resources.GetObject("cmdLoeTag4.Image"), System.Drawing.Image)
        Me.cmdLoeTag4.Location = New System.Drawing.Point(628, 107)
        Me.cmdLoeTag4.Name = "cmdLoeTag4"
        Me.cmdLoeTag4.Size = New System.Drawing.Size(17, 18)
        Me.cmdLoeTag4.TabIndex = 21
        '
        'cmdLoeTag3
        '
        Me.cmdLoeTag3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdLoeTag3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLoeTag3.Image = CType(resources.GetObject("cmdLoeTag3.Image"), System.Drawing.Image)
        Me.cmdLoeTag3.Location = New System.Drawing.Point(628, 83)
        Me.cmdLoeTag3.Name = "cmdLoeTag3"
        Me.cmdLoeTag3.Size = New System.Drawing.Size(17, 18)
        Me.cmdLoeTag3.TabIndex = 21
        '
        'cmdLoeTag2
        '
        Me.cmdLoeTag2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdLoeTag2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLoeTag2.Image = CType(resources.GetObject("cmdLoeTag2.Image"), System.Drawing.Image)
        Me.cmdLoeTag2.Location = New System.Drawing.Point(628, 59)
        Me.cmdLoeTag2.Name = "cmdLoeTag2"
        Me.cmdLoeTag2.Size = New System.Drawing.Size(17, 18)
        Me.cmdLoeTag2.TabIndex = 21
        '
        'cmdLoeTag1
        '
        Me.cmdLoeTag1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdLoeTag1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLoeTag1.Image = CType(resources.GetObject("cmdLoeTag1.Image"), System.Drawing.Image)
        Me.cmdLoeTag1.Location = New System.Drawing.Point(628, 35)
        Me.cmdLoeTag1.Name = "cmdLoeTag1"
        Me.cmdLoeTag1.Size = New System.Drawing.Size(17, 18)
        Me.cmdLoeTag1.TabIndex = 21
        '
        'cmdLoeTag
        '
        Me.cmdLoeTag.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdLoeTag.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLoeTag.Image = CType(resources.GetObject("cmdLoeTag.Image"), System.Drawing.Image)
        Me.cmdLoeTag.Location = New System.Drawing.Point(605, 182)
        Me.cmdLoeTag.Name = "cmdLoeTag"
        Me.cmdLoeTag.Size = New System.Drawing.Size(17, 19)
        Me.cmdLoeTag.TabIndex = 21
        '
        'lblTags
        '
        Me.lblTags.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblTags.AutoSize = True
        Me.lblTags.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTags.Location = New System.Drawing.Point(10, 180)
        Me.lblTags.Name = "lblTags"
        Me.lblTags.Size = New System.Drawing.Size(611, 39)
        Me.lblTags.TabIndex = 68
        Me.lblTags.Text = resources.GetString("lblTags.Text")
        '
        'txtTag41
        '
        Me.txtTag41.Enabled = False
        Me.txtTag41.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtTag41.Location = New System.Drawing.Point(88, 106)
        Me.txtTag41.Name = "txtTag41"
        Me.txtTag41.Size = New System.Drawing.Size(126, 20)
        Me.txtTag41.TabIndex = 18
        '
        'txtTag43
        '
        Me.txtTag43.Enabled = False
        Me.txtTag43.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtTag43.Location = New System.Drawing.Point(358, 106)
        Me.txtTag43.Name = "txtTag43"
        Me.txtTag43.Size = New System.Drawing.Size(126, 20)
        Me.txtTag43.TabIndex = 20
        '
        'txtTag42
        '
        Me.txtTag42.Enabled = False
        Me.txtTag42.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtTag42.Location = New System.Drawing.Point(223, 106)
        Me.txtTag42.Name = "txtTag42"
        Me.txtTag42.Size = New System.Drawing.Size(126, 20)
        Me.txtTag42.TabIndex = 19
        '
        'lblTag
        '
        Me.lblTag.AutoSize = True
        Me.lblTag.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTag.Location = New System.Drawing.Point(16, 16)
        Me.lblTag.Name = "lblTag"
        Me.lblTag.Size = New System.Drawing.Size(55, 13)
        Me.lblTag.TabIndex = 43
        Me.lblTag.Text = "Datensatz"
        '
        'lblTagT1
        '
        Me.lblTagT1.AutoSize = True
        Me.lblTagT1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTagT1.Location = New System.Drawing.Point(88, 16)
        Me.lblTagT1.Name = "lblTagT1"
        Me.lblTagT1.Size = New System.Drawing.Size(114, 13)
        Me.lblTagT1.TabIndex = 46
        Me.lblTagT1.Text = "TAG_1 -> 1 Tag [Text]"
        '
        'txtTag13
        '
        Me.txtTag13.Enabled = False
        Me.txtTag13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtTag13.Location = New System.Drawing.Point(358, 34)
        Me.txtTag13.Name = "txtTag13"
        Me.txtTag13.Size = New System.Drawing.Size(126, 20)
        Me.txtTag13.TabIndex = 4
        '
        'txtTag12
        '
        Me.txtTag12.Enabled = False
        Me.txtTag12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtTag12.Location = New System.Drawing.Point(223, 34)
        Me.txtTag12.Name = "txtTag12"
        Me.txtTag12.Size = New System.Drawing.Size(126, 20)
        Me.txtTag12.TabIndex = 3
        '
        'txtTag11
        '
        Me.txtTag11.Enabled = False
        Me.txtTag11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtTag11.Location = New System.Drawing.Point(88, 34)
        Me.txtTag11.Name = "txtTag11"
        Me.txtTag11.Size = New System.Drawing.Size(126, 20)
        Me.txtTag11.TabIndex = 2
        '
        'lblTagT3
        '
        Me.lblTagT3.AutoSize = True
        Me.lblTagT3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTagT3.Location = New System.Drawing.Point(358, 18)
        Me.lblTagT3.Name = "lblTagT3"
        Me.lblTagT3.Size = New System.Drawing.Size(114, 13)
        Me.lblTagT3.TabIndex = 49
        Me.lblTagT3.Text = "TAG_3 -> 3 Tag [Text]"
        '
        'lblTagT2
        '
        Me.lblTagT2.AutoSize = True
        Me.lblTagT2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTagT2.Location = New System.Drawing.Point(223, 16)
        Me.lblTagT2.Name = "lblTagT2"
        Me.lblTagT2.Size = New System.Drawing.Size(114, 13)
        Me.lblTagT2.TabIndex = 49
        Me.lblTagT2.Text = "TAG_2 -> 2 Tag [Text]"
        '
        'txtTag21
        '
        Me.txtTag21.Enabled = False
        Me.txtTag21.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtTag21.Location = New System.Drawing.Point(88, 58)
        Me.txtTag21.Name = "txtTag21"
        Me.txtTag21.Size = New System.Drawing.Size(126, 20)
        Me.txtTag21.TabIndex = 7
        '
        'txtTag23
        '
        Me.txtTag23.Enabled = False
        Me.txtTag23.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtTag23.Location = New System.Drawing.Point(358, 58)
        Me.txtTag23.Name = "txtTag23"
        Me.txtTag23.Size = New System.Drawing.Size(126, 20)
        Me.txtTag23.TabIndex = 9
        '
        'txtTag22
        '
        Me.txtTag22.Enabled = False
        Me.txtTag22.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtTag22.Location = New System.Drawing.Point(223, 58)
        Me.txtTag22.Name = "txtTag22"
        Me.txtTag22.Size = New System.Drawing.Size(126, 20)
        Me.txtTag22.TabIndex = 8
        '
        'txtTag31
        '
        Me.txtTag31.Enabled = False
        Me.txtTag31.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtTag31.Location = New System.Drawing.Point(88, 82)
        Me.txtTag31.Name = "txtTag31"
        Me.txtTag31.Size = New System.Drawing.Size(126, 20)
        Me.txtTag31.TabIndex = 12
        '
        'txtTag33
        '
        Me.txtTag33.Enabled = False
        Me.txtTag33.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtTag33.Location = New System.Drawing.Point(358, 82)
        Me.txtTag33.Name = "txtTag33"
        Me.txtTag33.Size = New System.Drawing.Size(126, 20)
        Me.txtTag33.TabIndex = 15
        '
        'txtTag32
        '
        Me.txtTag32.Enabled = False
        Me.txtTag32.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtTag32.Location = New System.Drawing.Point(223, 82)
        Me.txtTag32.Name = "txtTag32"
        Me.txtTag32.Size = New System.Drawing.Size(126, 20)
        Me.txtTag32.TabIndex = 14
        '
        'tabDatei
        '
        Me.tabDatei.BackColor = System.Drawing.SystemColors.Control
        Me.tabDatei.Controls.Add(Me.clbFile)
        Me.tabDatei.Controls.Add(Me.lblCheck)
        Me.tabDatei.Controls.Add(Me.cmdCheck)
        Me.tabDatei.Controls.Add(Me.cmdSrch)
        Me.tabDatei.Location = New System.Drawing.Point(4, 22)
        Me.tabDatei.Name = "tabDatei"
        Me.tabDatei.Size = New System.Drawing.Size(680, 523)
        Me.tabDatei.TabIndex = 6
        Me.tabDatei.Text = "Liste der Dateien"
        '
        'clbFile
        '
        Me.clbFile.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.clbFile.CheckOnClick = True
        Me.clbFile.FormattingEnabled = True
        Me.clbFile.Items.AddRange(New Object() {"item1", "item2", "item3", "item4"})
        Me.clbFile.Location = New System.Drawing.Point(14, 42)
        Me.clbFile.Name = "clbFile"
        Me.clbFile.Size = New System.Drawing.Size(650, 469)
        Me.clbFile.TabIndex = 107
        '
        'lblCheck
        '
        Me.lblCheck.AutoSize = True
        Me.lblCheck.Location = New System.Drawing.Point(144, 19)
        Me.lblCheck.Name = "lblCheck"
        Me.lblCheck.Size = New System.Drawing.Size(259, 13)
        Me.lblCheck.TabIndex = 106
        Me.lblCheck.Text = "xx Dateien zur Analyse gefunden  -->    yy ausgewählt"
        '
        'cmdCheck
        '
        Me.cmdCheck.Location = New System.Drawing.Point(14, 14)
        Me.cmdCheck.Name = "cmdCheck"
        Me.cmdCheck.Size = New System.Drawing.Size(99, 22)
        Me.cmdCheck.TabIndex = 105
        Me.cmdCheck.Text = "Check/&Uncheck"
        Me.cmdCheck.UseVisualStyleBackColor = True
        '
        'cmdSrch
        '
        Me.cmdSrch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSrch.Enabled = False
        Me.cmdSrch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSrch.ForeColor = System.Drawing.SystemColors.Highlight
        Me.cmdSrch.Location = New System.Drawing.Point(604, 14)
        Me.cmdSrch.Name = "cmdSrch"
        Me.cmdSrch.Size = New System.Drawing.Size(60, 22)
        Me.cmdSrch.TabIndex = 102
        Me.cmdSrch.Text = "&Suchen"
        Me.cmdSrch.UseVisualStyleBackColor = True
        '
        'tabList
        '
        Me.tabList.BackColor = System.Drawing.SystemColors.Control
        Me.tabList.Controls.Add(Me.lstResult)
        Me.tabList.Location = New System.Drawing.Point(4, 22)
        Me.tabList.Name = "tabList"
        Me.tabList.Size = New System.Drawing.Size(680, 527)
        Me.tabList.TabIndex = 5
        Me.tabList.Text = " Ergebnisliste "
        '
        'lstResult
        '
        Me.lstResult.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstResult.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstResult.FormattingEnabled = True
        Me.lstResult.HorizontalScrollbar = True
        Me.lstResult.ItemHeight = 15
        Me.lstResult.Location = New System.Drawing.Point(14, 14)
        Me.lstResult.Name = "lstResult"
        Me.lstResult.SelectionMode = System.Windows.Forms.SelectionMode.None
        Me.lstResult.Size = New System.Drawing.Size(650, 499)
        Me.lstResult.TabIndex = 0
        '
        'tabXmp
        '
        Me.tabXmp.BackColor = System.Drawing.SystemColors.Control
        Me.tabXmp.Controls.Add(Me.lblTagXmp27)
        Me.tabXmp.Controls.Add(Me.lblTagXmp26)
        Me.tabXmp.Controls.Add(Me.lblTagXmp28)
        Me.tabXmp.Controls.Add(Me.lblTagXmp29)
        Me.tabXmp.Controls.Add(Me.lblTagXmp25)
        Me.tabXmp.Controls.Add(Me.lblTagXmp24)
        Me.tabXmp.Controls.Add(Me.lblTagXmp23)
        Me.tabXmp.Controls.Add(Me.lblTagXmp22)
        Me.tabXmp.Controls.Add(Me.lblTagXmp21)
        Me.tabXmp.Controls.Add(Me.lblTagXmp1)
        Me.tabXmp.Location = New System.Drawing.Point(4, 22)
        Me.tabXmp.Name = "tabXmp"
        Me.tabXmp.Size = New System.Drawing.Size(680, 513)
        Me.tabXmp.TabIndex = 7
        Me.tabXmp.Text = "Beispiele"
        '
        'lblTagXmp27
        '
        Me.lblTagXmp27.AutoSize = True
        Me.lblTagXmp27.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTagXmp27.Location = New System.Drawing.Point(180, 361)
        Me.lblTagXmp27.Name = "lblTagXmp27"
        Me.lblTagXmp27.Size = New System.Drawing.Size(435, 13)
        Me.lblTagXmp27.TabIndex = 77
        Me.lblTagXmp27.Text = "Sucht in INDI + FAM Datensätze alle Stufe-1 Tags mit ""2 ASSO"" bei denen ""3 RELA"" " &
    "fehlt"
        '
        'lblTagXmp26
        '
        Me.lblTagXmp26.AutoSize = True
        Me.lblTagXmp26.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTagXmp26.Location = New System.Drawing.Point(180, 295)
        Me.lblTagXmp26.Name = "lblTagXmp26"
        Me.lblTagXmp26.Size = New System.Drawing.Size(425, 26)
        Me.lblTagXmp26.TabIndex = 73
        Me.lblTagXmp26.Text = "Sucht in INDI alle ""1 EVEN"" mit beliebigem Text (hier Berufsbezeichnung) und ""2 " &
    "TYPE""" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "mit dem Text ""Beruf"" und ""2 PLAC"" mit dem Text, " &
    "der mit ""haus"" endet"
        '
        'lblTagXmp28
        '
        Me.lblTagXmp28.AutoSize = True
        Me.lblTagXmp28.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTagXmp28.Location = New System.Drawing.Point(180, 426)
        Me.lblTagXmp28.Name = "lblTagXmp28"
        Me.lblTagXmp28.Size = New System.Drawing.Size(276, 13)
        Me.lblTagXmp28.TabIndex = 74
        Me.lblTagXmp28.Text = "Sucht in SOUR mehrfach vorkommende ""1 NOTE"" Tags"
        '
        'lblTagXmp29
        '
        Me.lblTagXmp29.AutoSize = True
        Me.lblTagXmp29.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTagXmp29.Location = New System.Drawing.Point(180, 244)
        Me.lblTagXmp29.Name = "lblTagXmp29"
        Me.lblTagXmp29.Size = New System.Drawing.Size(405, 13)
        Me.lblTagXmp29.TabIndex = 74
        Me.lblTagXmp29.Text = "Sucht in INDI für alle ""1 OCCU"" nur die Stufe-2 Tags ""2 SOUR"" ohne jeglichen Te" &
    "xt"
        '
        'lblTagXmp25
        '
        Me.lblTagXmp25.AutoSize = True
        Me.lblTagXmp25.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTagXmp25.Location = New System.Drawing.Point(180, 206)
        Me.lblTagXmp25.Name = "lblTagXmp25"
        Me.lblTagXmp25.Size = New System.Drawing.Size(309, 13)
        Me.lblTagXmp25.TabIndex = 74
        Me.lblTagXmp25.Text = "Sucht in INDI nur die Stufe-1 Tags ""1 SEX"" ohne jeglichen Text"
        '
        'lblTagXmp24
        '
        Me.lblTagXmp24.AutoSize = True
        Me.lblTagXmp24.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTagXmp24.Location = New System.Drawing.Point(180, 168)
        Me.lblTagXmp24.Name = "lblTagXmp24"
        Me.lblTagXmp24.Size = New System.Drawing.Size(297, 13)
        Me.lblTagXmp24.TabIndex = 74
        Me.lblTagXmp24.Text = "Sucht in INDI nur die Stufe-1 Tags ""1 SEX"" mit dem Text ""U"""
        '
        'lblTagXmp23
        '
        Me.lblTagXmp23.AutoSize = True
        Me.lblTagXmp23.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTagXmp23.Location = New System.Drawing.Point(180, 128)
        Me.lblTagXmp23.Name = "lblTagXmp23"
        Me.lblTagXmp23.Size = New System.Drawing.Size(197, 13)
        Me.lblTagXmp23.TabIndex = 75
        Me.lblTagXmp23.Text = "Sucht in INDI alle Stufe-1 Tags ""1 SEX"""
        '
        'lblTagXmp22
        '
        Me.lblTagXmp22.AutoSize = True
        Me.lblTagXmp22.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTagXmp22.Location = New System.Drawing.Point(180, 62)
        Me.lblTagXmp22.Name = "lblTagXmp22"
        Me.lblTagXmp22.Size = New System.Drawing.Size(405, 13)
        Me.lblTagXmp22.TabIndex = 76
        Me.lblTagXmp22.Text = "Sucht in INDI + FAM Datensätze alle Stufe-1 Tags mit ""2 _WTN"" und alle ""3 TYPE"""
        '
        'lblTagXmp21
        '
        Me.lblTagXmp21.AutoSize = True
        Me.lblTagXmp21.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTagXmp21.Location = New System.Drawing.Point(180, 11)
        Me.lblTagXmp21.Name = "lblTagXmp21"
        Me.lblTagXmp21.Size = New System.Drawing.Size(417, 13)
        Me.lblTagXmp21.TabIndex = 72
        Me.lblTagXmp21.Text = "Sucht in FAM alle Familien mit ""1 MARR"" und ""2 TYPE"", deren Text mit ""REL"" begi" &
    "nnt"
        '
        'lblTagXmp1
        '
        Me.lblTagXmp1.AutoSize = True
        Me.lblTagXmp1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTagXmp1.Location = New System.Drawing.Point(13, 11)
        Me.lblTagXmp1.Name = "lblTagXmp1"
        Me.lblTagXmp1.Size = New System.Drawing.Size(129, 442)
        Me.lblTagXmp1.TabIndex = 71
        Me.lblTagXmp1.Text = resources.GetString("lblTagXmp1.Text")
        '
        'cmdEditLog
        '
        Me.cmdEditLog.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdEditLog.Location = New System.Drawing.Point(496, 641)
        Me.cmdEditLog.Name = "cmdEditLog"
        Me.cmdEditLog.Size = New System.Drawing.Size(63, 24)
        Me.cmdEditLog.TabIndex = 1
        Me.cmdEditLog.Text = "&Edit Log"
        Me.cmdEditLog.UseVisualStyleBackColor = True
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tssLabel, Me.tssLabelB})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 683)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(710, 22)
        Me.StatusStrip1.TabIndex = 100
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'tssLabel
        '
        Me.tssLabel.Name = "tssLabel"
        Me.tssLabel.Size = New System.Drawing.Size(0, 17)
        '
        'tssLabelB
        '
        Me.tssLabelB.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.tssLabelB.Name = "tssLabelB"
        Me.tssLabelB.Size = New System.Drawing.Size(62, 17)
        Me.tssLabelB.Text = "Message1"
        Me.tssLabelB.Visible = False
        '
        'cmdStart
        '
        Me.cmdStart.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdStart.Location = New System.Drawing.Point(232, 641)
        Me.cmdStart.Name = "cmdStart"
        Me.cmdStart.Size = New System.Drawing.Size(114, 24)
        Me.cmdStart.TabIndex = 0
        Me.cmdStart.Text = "&Start"
        '
        'lblCopyR
        '
        Me.lblCopyR.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblCopyR.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCopyR.Location = New System.Drawing.Point(4, 666)
        Me.lblCopyR.Name = "lblCopyR"
        Me.lblCopyR.Size = New System.Drawing.Size(161, 16)
        Me.lblCopyR.TabIndex = 99
        Me.lblCopyR.Text = "©  Max Mustermann,  2015-2022"
        Me.lblCopyR.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdClose.Location = New System.Drawing.Point(605, 641)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(80, 24)
        Me.cmdClose.TabIndex = 2
        Me.cmdClose.Text = "S&chließen"
        Me.cmdClose.UseVisualStyleBackColor = True
        '
        'lblVersion
        '
        Me.lblVersion.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblVersion.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVersion.Location = New System.Drawing.Point(571, 666)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(136, 16)
        Me.lblVersion.TabIndex = 98
        Me.lblVersion.Text = "Version:"
        Me.lblVersion.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ToolTip1
        '
        Me.ToolTip1.AutomaticDelay = 400
        Me.ToolTip1.AutoPopDelay = 10000
        Me.ToolTip1.InitialDelay = 100
        Me.ToolTip1.ReshowDelay = 80
        '
        'ToolTip2
        '
        Me.ToolTip2.AutomaticDelay = 400
        Me.ToolTip2.AutoPopDelay = 10000
        Me.ToolTip2.InitialDelay = 100
        Me.ToolTip2.ReshowDelay = 80
        '
        'prbMain
        '
        Me.prbMain.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.prbMain.Location = New System.Drawing.Point(456, 687)
        Me.prbMain.Name = "prbMain"
        Me.prbMain.Size = New System.Drawing.Size(252, 16)
        Me.prbMain.TabIndex = 106
        Me.prbMain.Visible = False
        '
        'cmdHilfe
        '
        Me.cmdHilfe.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdHilfe.Image = CType(resources.GetObject("cmdHilfe.Image"), System.Drawing.Image)
        Me.cmdHilfe.Location = New System.Drawing.Point(28, 641)
        Me.cmdHilfe.Name = "cmdHilfe"
        Me.cmdHilfe.Size = New System.Drawing.Size(28, 24)
        Me.cmdHilfe.TabIndex = 111
        Me.cmdHilfe.UseVisualStyleBackColor = True
        '
        'grpGtsDatei
        '
        Me.grpGtsDatei.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpGtsDatei.Controls.Add(Me.txtGtsDatei)
        Me.grpGtsDatei.Controls.Add(Me.cmdGtsSpeicher)
        Me.grpGtsDatei.Controls.Add(Me.cmdGtsLade)
        Me.grpGtsDatei.ForeColor = System.Drawing.SystemColors.Highlight
        Me.grpGtsDatei.Location = New System.Drawing.Point(12, 588)
        Me.grpGtsDatei.Name = "grpGtsDatei"
        Me.grpGtsDatei.Size = New System.Drawing.Size(686, 44)
        Me.grpGtsDatei.TabIndex = 112
        Me.grpGtsDatei.TabStop = False
        Me.grpGtsDatei.Text = "GedTagSearch Steuerdatei"
        '
        'txtGtsDatei
        '
        Me.txtGtsDatei.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtGtsDatei.Location = New System.Drawing.Point(16, 16)
        Me.txtGtsDatei.Name = "txtGtsDatei"
        Me.txtGtsDatei.ReadOnly = True
        Me.txtGtsDatei.Size = New System.Drawing.Size(583, 20)
        Me.txtGtsDatei.TabIndex = 3
        Me.txtGtsDatei.TabStop = False
        Me.txtGtsDatei.WordWrap = False
        '
        'cmdGtsSpeicher
        '
        Me.cmdGtsSpeicher.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdGtsSpeicher.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmdGtsSpeicher.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdGtsSpeicher.Image = CType(resources.GetObject("cmdGtsSpeicher.Image"), System.Drawing.Image)
        Me.cmdGtsSpeicher.Location = New System.Drawing.Point(651, 13)
        Me.cmdGtsSpeicher.Name = "cmdGtsSpeicher"
        Me.cmdGtsSpeicher.Size = New System.Drawing.Size(23, 24)
        Me.cmdGtsSpeicher.TabIndex = 1
        '
        'cmdGtsLade
        '
        Me.cmdGtsLade.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdGtsLade.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmdGtsLade.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdGtsLade.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGtsLade.Image = CType(resources.GetObject("cmdGtsLade.Image"), System.Drawing.Image)
        Me.cmdGtsLade.Location = New System.Drawing.Point(615, 13)
        Me.cmdGtsLade.Name = "cmdGtsLade"
        Me.cmdGtsLade.Size = New System.Drawing.Size(23, 24)
        Me.cmdGtsLade.TabIndex = 0
        '
        'chkBirt
        '
        Me.chkBirt.AutoSize = True
        Me.chkBirt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkBirt.Location = New System.Drawing.Point(324, 50)
        Me.chkBirt.Name = "chkBirt"
        Me.chkBirt.Size = New System.Drawing.Size(107, 17)
        Me.chkBirt.TabIndex = 78
        Me.chkBirt.Text = "Ausgabe * DATE"
        Me.chkBirt.UseVisualStyleBackColor = True
        '
        'FrmGedTagSearch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(710, 705)
        Me.Controls.Add(Me.grpGtsDatei)
        Me.Controls.Add(Me.cmdHilfe)
        Me.Controls.Add(Me.prbMain)
        Me.Controls.Add(Me.cmdInfo)
        Me.Controls.Add(Me.cmdNeu)
        Me.Controls.Add(Me.lblTitel)
        Me.Controls.Add(Me.tabMain)
        Me.Controls.Add(Me.cmdEditLog)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.cmdStart)
        Me.Controls.Add(Me.lblCopyR)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.lblVersion)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(726, 730)
        Me.Name = "FrmGedTagSearch"
        Me.Text = "Gedcom Tag Search"
        Me.tabMain.ResumeLayout(False)
        Me.tabBase.ResumeLayout(False)
        Me.tabBase.PerformLayout()
        Me.grpOption.ResumeLayout(False)
        Me.grpOption.PerformLayout()
        CType(Me.nudFunde, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlOut.ResumeLayout(False)
        Me.pnlOut.PerformLayout()
        Me.pnlOpt1.ResumeLayout(False)
        Me.pnlOpt1.PerformLayout()
        Me.grpFolder.ResumeLayout(False)
        Me.grpFolder.PerformLayout()
        Me.grpTags.ResumeLayout(False)
        Me.grpTags.PerformLayout()
        Me.tabDatei.ResumeLayout(False)
        Me.tabDatei.PerformLayout()
        Me.tabList.ResumeLayout(False)
        Me.tabXmp.ResumeLayout(False)
        Me.tabXmp.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.grpGtsDatei.ResumeLayout(False)
        Me.grpGtsDatei.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
