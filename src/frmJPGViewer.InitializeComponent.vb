Option Explicit On

Imports System.Management

Partial Public Class frmJPGViewer
    Inherits System.Windows.Forms.Form

#Region "Windows フォーム デザイナで生成されたコード "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmJPGViewer))
        Me.txtFileJPG = New System.Windows.Forms.TextBox()
        Me.cmdPrev = New System.Windows.Forms.Button()
        Me.cmdNext = New System.Windows.Forms.Button()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.lstFileJPG = New System.Windows.Forms.ListBox()
        Me.objPopUpMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.objMenuChangeFileNm = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.objMenuConvPngToJpg = New System.Windows.Forms.ToolStripMenuItem()
        Me.objMenuConvPngToJpgAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.objMenuBookMarkAdd = New System.Windows.Forms.ToolStripMenuItem()
        Me.objMenuBookMarkOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.txtFolder = New System.Windows.Forms.TextBox()
        Me.lblMessage = New System.Windows.Forms.Label()
        Me.objToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmd15 = New System.Windows.Forms.Button()
        Me.cmdMax = New System.Windows.Forms.Button()
        Me.cmd05 = New System.Windows.Forms.Button()
        Me.cmd07 = New System.Windows.Forms.Button()
        Me.cmdClipbordFull = New System.Windows.Forms.Button()
        Me.objTrackBar = New System.Windows.Forms.TrackBar()
        Me.cmdZoom100 = New System.Windows.Forms.Button()
        Me.cmdPutSize = New System.Windows.Forms.Button()
        Me.txtPercent = New System.Windows.Forms.TextBox()
        Me.cmdResizeSave = New System.Windows.Forms.Button()
        Me.cmdNext1 = New System.Windows.Forms.Button()
        Me.cmdPrev1 = New System.Windows.Forms.Button()
        Me.cmdZip = New System.Windows.Forms.Button()
        Me.ChkString = New System.Windows.Forms.CheckBox()
        Me.rdoFullScreen = New System.Windows.Forms.RadioButton()
        Me.rdoOrg = New System.Windows.Forms.RadioButton()
        Me.cmdSet = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmbFontSize = New System.Windows.Forms.ComboBox()
        Me.objBrightness = New System.Windows.Forms.TrackBar()
        Me.cmdSaveBritness = New System.Windows.Forms.Button()
        Me.cmdTopSpace = New System.Windows.Forms.Button()
        Me.cmdLowSpace = New System.Windows.Forms.Button()
        Me.txtSpaceNum = New System.Windows.Forms.TextBox()
        Me.cmdSetBox = New System.Windows.Forms.Button()
        Me.ChkStartBox = New System.Windows.Forms.CheckBox()
        Me.cmdHelp = New System.Windows.Forms.Button()
        Me.cmdChangeFileName = New System.Windows.Forms.Button()
        Me.lblColorBox = New System.Windows.Forms.Label()
        Me.lblColorSpace = New System.Windows.Forms.Label()
        Me.lblColorFont = New System.Windows.Forms.Label()
        Me.ChkInfo = New System.Windows.Forms.CheckBox()
        Me.cmbLineWidth = New System.Windows.Forms.ComboBox()
        Me.cmdGoogleMap = New System.Windows.Forms.Button()
        Me.cmdJPGList = New System.Windows.Forms.Button()
        Me.cmdNext2 = New System.Windows.Forms.Button()
        Me.cmdPrev2 = New System.Windows.Forms.Button()
        Me.cmdNext3 = New System.Windows.Forms.Button()
        Me.cmdPrev3 = New System.Windows.Forms.Button()
        Me.lblChara = New System.Windows.Forms.Label()
        Me.lstCharactoer = New System.Windows.Forms.ListBox()
        Me.objPopUpMenuChara = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.objPopUpMenuCharaDel1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.objPopUpMenuCharaDelAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.ChkSetCharList = New System.Windows.Forms.CheckBox()
        Me.txtFileToExtend = New System.Windows.Forms.TextBox()
        Me.txtScale = New System.Windows.Forms.TextBox()
        Me.chkRenameMsg = New System.Windows.Forms.CheckBox()
        Me.objPicRefrashJPG = New System.Windows.Forms.PictureBox()
        Me.objPicRefrashFileList = New System.Windows.Forms.PictureBox()
        Me.cmdExplorer = New System.Windows.Forms.Button()
        Me.cmdPaint = New System.Windows.Forms.Button()
        Me.objPicRefrashJPG2 = New System.Windows.Forms.PictureBox()
        Me.ChkMap = New System.Windows.Forms.CheckBox()
        Me.chkSlideShow = New System.Windows.Forms.CheckBox()
        Me.txtInterval = New System.Windows.Forms.TextBox()
        Me.cmdResizeSaveAll = New System.Windows.Forms.Button()
        Me.objPanel = New System.Windows.Forms.Panel()
        Me.lblBox = New System.Windows.Forms.Label()
        Me.lblSetCharacter = New System.Windows.Forms.Label()
        Me.objPic = New System.Windows.Forms.PictureBox()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.objStatus = New System.Windows.Forms.StatusStrip()
        Me.lblMessageStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.objProgressBar = New System.Windows.Forms.ToolStripProgressBar()
        Me.lblMessageAddress = New System.Windows.Forms.ToolStripStatusLabel()
        Me.txtJPGHeight = New System.Windows.Forms.TextBox()
        Me.txtJPGWidth = New System.Windows.Forms.TextBox()
        Me.txtZoom = New System.Windows.Forms.TextBox()
        Me.PanPut = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblOrginal = New System.Windows.Forms.Label()
        Me.lbl75 = New System.Windows.Forms.Label()
        Me.lbl50 = New System.Windows.Forms.Label()
        Me.lbl25 = New System.Windows.Forms.Label()
        Me.cmdClosePut = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdPut25 = New System.Windows.Forms.Button()
        Me.cmdPut50 = New System.Windows.Forms.Button()
        Me.cmdPut75 = New System.Windows.Forms.Button()
        Me.objPanEditString = New System.Windows.Forms.Panel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cmdDown = New System.Windows.Forms.Button()
        Me.CmdUp = New System.Windows.Forms.Button()
        Me.lblEditSave = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmbFontName = New System.Windows.Forms.ComboBox()
        Me.txtCharacter = New System.Windows.Forms.TextBox()
        Me.txtY = New System.Windows.Forms.TextBox()
        Me.txtX = New System.Windows.Forms.TextBox()
        Me.txtScaleW = New System.Windows.Forms.TextBox()
        Me.txtScaleH = New System.Windows.Forms.TextBox()
        Me.PanChangeFileName = New System.Windows.Forms.Panel()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtFileFrom = New System.Windows.Forms.TextBox()
        Me.txtFileTo = New System.Windows.Forms.TextBox()
        Me.cmdCloseChange = New System.Windows.Forms.Button()
        Me.cmdStop = New System.Windows.Forms.Button()
        Me.txtGoogleURL = New System.Windows.Forms.TextBox()
        Me.lblNum = New System.Windows.Forms.Label()
        Me.PanBookMark = New System.Windows.Forms.Panel()
        Me.LstBookMark = New System.Windows.Forms.ListBox()
        Me.objPopUpMenuBookMark = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.objMenuDel1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.objMenuDelAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmdCloseBookMark = New System.Windows.Forms.Button()
        Me.objPicTemp = New System.Windows.Forms.PictureBox()
        Me.objTimer = New System.Windows.Forms.Timer(Me.components)
        Me.objPopUpMenu.SuspendLayout()
        CType(Me.objTrackBar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.objBrightness, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.objPopUpMenuChara.SuspendLayout()
        CType(Me.objPicRefrashJPG, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.objPicRefrashFileList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.objPicRefrashJPG2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.objPanel.SuspendLayout()
        CType(Me.objPic, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.objStatus.SuspendLayout()
        Me.PanPut.SuspendLayout()
        Me.objPanEditString.SuspendLayout()
        Me.PanChangeFileName.SuspendLayout()
        Me.PanBookMark.SuspendLayout()
        Me.objPopUpMenuBookMark.SuspendLayout()
        CType(Me.objPicTemp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtFileJPG
        '
        Me.txtFileJPG.BackColor = System.Drawing.Color.Navy
        Me.txtFileJPG.ForeColor = System.Drawing.Color.White
        Me.txtFileJPG.Location = New System.Drawing.Point(3, 3)
        Me.txtFileJPG.Name = "txtFileJPG"
        Me.txtFileJPG.Size = New System.Drawing.Size(489, 19)
        Me.txtFileJPG.TabIndex = 1
        '
        'cmdPrev
        '
        Me.cmdPrev.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmdPrev.Location = New System.Drawing.Point(3, 22)
        Me.cmdPrev.Name = "cmdPrev"
        Me.cmdPrev.Size = New System.Drawing.Size(58, 23)
        Me.cmdPrev.TabIndex = 2
        Me.cmdPrev.TabStop = False
        Me.cmdPrev.Text = "< 前"
        Me.objToolTip.SetToolTip(Me.cmdPrev, "前の写真")
        Me.cmdPrev.UseVisualStyleBackColor = False
        '
        'cmdNext
        '
        Me.cmdNext.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdNext.Location = New System.Drawing.Point(67, 22)
        Me.cmdNext.Name = "cmdNext"
        Me.cmdNext.Size = New System.Drawing.Size(58, 23)
        Me.cmdNext.TabIndex = 3
        Me.cmdNext.TabStop = False
        Me.cmdNext.Text = "次>"
        Me.objToolTip.SetToolTip(Me.cmdNext, "次の写真")
        Me.cmdNext.UseVisualStyleBackColor = False
        '
        'cmdClose
        '
        Me.cmdClose.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.cmdClose.ForeColor = System.Drawing.Color.White
        Me.cmdClose.Location = New System.Drawing.Point(607, 22)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(44, 23)
        Me.cmdClose.TabIndex = 5
        Me.cmdClose.TabStop = False
        Me.cmdClose.Text = "終了"
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'lstFileJPG
        '
        Me.lstFileJPG.BackColor = System.Drawing.Color.White
        Me.lstFileJPG.ContextMenuStrip = Me.objPopUpMenu
        Me.lstFileJPG.FormattingEnabled = True
        Me.lstFileJPG.ItemHeight = 12
        Me.lstFileJPG.Location = New System.Drawing.Point(608, 70)
        Me.lstFileJPG.Name = "lstFileJPG"
        Me.lstFileJPG.Size = New System.Drawing.Size(168, 364)
        Me.lstFileJPG.TabIndex = 7
        Me.lstFileJPG.TabStop = False
        Me.objToolTip.SetToolTip(Me.lstFileJPG, "ファイルリスト")
        '
        'objPopUpMenu
        '
        Me.objPopUpMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.objMenuChangeFileNm, Me.ToolStripMenuItem1, Me.objMenuConvPngToJpg, Me.objMenuConvPngToJpgAll, Me.ToolStripMenuItem2, Me.objMenuBookMarkAdd, Me.objMenuBookMarkOpen})
        Me.objPopUpMenu.Name = "objPopUpMenu"
        Me.objPopUpMenu.Size = New System.Drawing.Size(166, 126)
        '
        'objMenuChangeFileNm
        '
        Me.objMenuChangeFileNm.Name = "objMenuChangeFileNm"
        Me.objMenuChangeFileNm.Size = New System.Drawing.Size(165, 22)
        Me.objMenuChangeFileNm.Text = "ファイル名の変更"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(162, 6)
        '
        'objMenuConvPngToJpg
        '
        Me.objMenuConvPngToJpg.Name = "objMenuConvPngToJpg"
        Me.objMenuConvPngToJpg.Size = New System.Drawing.Size(165, 22)
        Me.objMenuConvPngToJpg.Text = "png ⇒ jpg (選択)"
        '
        'objMenuConvPngToJpgAll
        '
        Me.objMenuConvPngToJpgAll.Name = "objMenuConvPngToJpgAll"
        Me.objMenuConvPngToJpgAll.Size = New System.Drawing.Size(165, 22)
        Me.objMenuConvPngToJpgAll.Text = "png ⇒ jpg(全て)"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(162, 6)
        '
        'objMenuBookMarkAdd
        '
        Me.objMenuBookMarkAdd.Name = "objMenuBookMarkAdd"
        Me.objMenuBookMarkAdd.Size = New System.Drawing.Size(165, 22)
        Me.objMenuBookMarkAdd.Text = "ブックマークに追加"
        '
        'objMenuBookMarkOpen
        '
        Me.objMenuBookMarkOpen.Name = "objMenuBookMarkOpen"
        Me.objMenuBookMarkOpen.Size = New System.Drawing.Size(165, 22)
        Me.objMenuBookMarkOpen.Text = "ブックマークを開く"
        '
        'txtFolder
        '
        Me.txtFolder.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtFolder.ForeColor = System.Drawing.Color.White
        Me.txtFolder.Location = New System.Drawing.Point(160, 524)
        Me.txtFolder.Name = "txtFolder"
        Me.txtFolder.Size = New System.Drawing.Size(284, 19)
        Me.txtFolder.TabIndex = 8
        '
        'lblMessage
        '
        Me.lblMessage.BackColor = System.Drawing.Color.Yellow
        Me.lblMessage.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMessage.Location = New System.Drawing.Point(130, 182)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(290, 25)
        Me.lblMessage.TabIndex = 9
        Me.lblMessage.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmd15
        '
        Me.cmd15.BackColor = System.Drawing.SystemColors.Control
        Me.cmd15.Location = New System.Drawing.Point(247, 22)
        Me.cmd15.Name = "cmd15"
        Me.cmd15.Size = New System.Drawing.Size(41, 23)
        Me.cmd15.TabIndex = 13
        Me.cmd15.TabStop = False
        Me.cmd15.Text = "×1.2"
        Me.objToolTip.SetToolTip(Me.cmd15, "ちょい大きく")
        Me.cmd15.UseVisualStyleBackColor = False
        '
        'cmdMax
        '
        Me.cmdMax.BackColor = System.Drawing.SystemColors.Control
        Me.cmdMax.Location = New System.Drawing.Point(288, 22)
        Me.cmdMax.Name = "cmdMax"
        Me.cmdMax.Size = New System.Drawing.Size(41, 23)
        Me.cmdMax.TabIndex = 14
        Me.cmdMax.TabStop = False
        Me.cmdMax.Text = "最大"
        Me.objToolTip.SetToolTip(Me.cmdMax, "最大")
        Me.cmdMax.UseVisualStyleBackColor = False
        '
        'cmd05
        '
        Me.cmd05.BackColor = System.Drawing.SystemColors.Control
        Me.cmd05.Location = New System.Drawing.Point(167, 22)
        Me.cmd05.Name = "cmd05"
        Me.cmd05.Size = New System.Drawing.Size(39, 23)
        Me.cmd05.TabIndex = 16
        Me.cmd05.TabStop = False
        Me.cmd05.Text = "最小"
        Me.objToolTip.SetToolTip(Me.cmd05, "最小画面")
        Me.cmd05.UseVisualStyleBackColor = False
        '
        'cmd07
        '
        Me.cmd07.BackColor = System.Drawing.SystemColors.Control
        Me.cmd07.Location = New System.Drawing.Point(206, 22)
        Me.cmd07.Name = "cmd07"
        Me.cmd07.Size = New System.Drawing.Size(41, 23)
        Me.cmd07.TabIndex = 15
        Me.cmd07.TabStop = False
        Me.cmd07.Text = "×0.7"
        Me.objToolTip.SetToolTip(Me.cmd07, "ちょい小さく")
        Me.cmd07.UseVisualStyleBackColor = False
        '
        'cmdClipbordFull
        '
        Me.cmdClipbordFull.BackColor = System.Drawing.SystemColors.Control
        Me.cmdClipbordFull.Location = New System.Drawing.Point(329, 22)
        Me.cmdClipbordFull.Name = "cmdClipbordFull"
        Me.cmdClipbordFull.Size = New System.Drawing.Size(41, 23)
        Me.cmdClipbordFull.TabIndex = 17
        Me.cmdClipbordFull.TabStop = False
        Me.cmdClipbordFull.Text = "Clip"
        Me.objToolTip.SetToolTip(Me.cmdClipbordFull, "Clipbordへ")
        Me.cmdClipbordFull.UseVisualStyleBackColor = False
        '
        'objTrackBar
        '
        Me.objTrackBar.Location = New System.Drawing.Point(203, 48)
        Me.objTrackBar.Maximum = 150
        Me.objTrackBar.Minimum = 50
        Me.objTrackBar.Name = "objTrackBar"
        Me.objTrackBar.Size = New System.Drawing.Size(107, 45)
        Me.objTrackBar.TabIndex = 22
        Me.objTrackBar.TabStop = False
        Me.objTrackBar.TickStyle = System.Windows.Forms.TickStyle.None
        Me.objToolTip.SetToolTip(Me.objTrackBar, "縮小(50%～150%)")
        Me.objTrackBar.Value = 100
        '
        'cmdZoom100
        '
        Me.cmdZoom100.BackColor = System.Drawing.SystemColors.Control
        Me.cmdZoom100.Location = New System.Drawing.Point(310, 46)
        Me.cmdZoom100.Name = "cmdZoom100"
        Me.cmdZoom100.Size = New System.Drawing.Size(19, 23)
        Me.cmdZoom100.TabIndex = 26
        Me.cmdZoom100.TabStop = False
        Me.cmdZoom100.Text = "!"
        Me.objToolTip.SetToolTip(Me.cmdZoom100, "100%")
        Me.cmdZoom100.UseVisualStyleBackColor = False
        '
        'cmdPutSize
        '
        Me.cmdPutSize.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmdPutSize.Location = New System.Drawing.Point(549, 22)
        Me.cmdPutSize.Name = "cmdPutSize"
        Me.cmdPutSize.Size = New System.Drawing.Size(55, 23)
        Me.cmdPutSize.TabIndex = 27
        Me.cmdPutSize.TabStop = False
        Me.cmdPutSize.Text = "サイズ"
        Me.objToolTip.SetToolTip(Me.cmdPutSize, "JPGファイルのサイズ変更")
        Me.cmdPutSize.UseVisualStyleBackColor = False
        '
        'txtPercent
        '
        Me.txtPercent.Location = New System.Drawing.Point(12, 133)
        Me.txtPercent.MaxLength = 2
        Me.txtPercent.Name = "txtPercent"
        Me.txtPercent.Size = New System.Drawing.Size(28, 19)
        Me.txtPercent.TabIndex = 4
        Me.txtPercent.TabStop = False
        Me.txtPercent.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.objToolTip.SetToolTip(Me.txtPercent, "パーセントを手入力1～99")
        '
        'cmdResizeSave
        '
        Me.cmdResizeSave.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmdResizeSave.Location = New System.Drawing.Point(63, 131)
        Me.cmdResizeSave.Name = "cmdResizeSave"
        Me.cmdResizeSave.Size = New System.Drawing.Size(104, 23)
        Me.cmdResizeSave.TabIndex = 6
        Me.cmdResizeSave.Text = "リサイズ保存"
        Me.objToolTip.SetToolTip(Me.cmdResizeSave, "指定サイズで出力")
        Me.cmdResizeSave.UseVisualStyleBackColor = False
        '
        'cmdNext1
        '
        Me.cmdNext1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdNext1.Location = New System.Drawing.Point(631, 46)
        Me.cmdNext1.Name = "cmdNext1"
        Me.cmdNext1.Size = New System.Drawing.Size(20, 23)
        Me.cmdNext1.TabIndex = 30
        Me.cmdNext1.TabStop = False
        Me.cmdNext1.Text = ">"
        Me.objToolTip.SetToolTip(Me.cmdNext1, "次の写真")
        Me.cmdNext1.UseVisualStyleBackColor = False
        '
        'cmdPrev1
        '
        Me.cmdPrev1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmdPrev1.Location = New System.Drawing.Point(608, 46)
        Me.cmdPrev1.Name = "cmdPrev1"
        Me.cmdPrev1.Size = New System.Drawing.Size(21, 23)
        Me.cmdPrev1.TabIndex = 29
        Me.cmdPrev1.TabStop = False
        Me.cmdPrev1.Text = "< "
        Me.objToolTip.SetToolTip(Me.cmdPrev1, "前の写真")
        Me.cmdPrev1.UseVisualStyleBackColor = False
        '
        'cmdZip
        '
        Me.cmdZip.BackColor = System.Drawing.SystemColors.Control
        Me.cmdZip.Location = New System.Drawing.Point(329, 46)
        Me.cmdZip.Name = "cmdZip"
        Me.cmdZip.Size = New System.Drawing.Size(41, 23)
        Me.cmdZip.TabIndex = 32
        Me.cmdZip.TabStop = False
        Me.cmdZip.Text = "Zip"
        Me.objToolTip.SetToolTip(Me.cmdZip, "ZIPファイルを作成(同じフォルダ)")
        Me.cmdZip.UseVisualStyleBackColor = False
        '
        'ChkString
        '
        Me.ChkString.AutoSize = True
        Me.ChkString.Location = New System.Drawing.Point(376, 51)
        Me.ChkString.Name = "ChkString"
        Me.ChkString.Size = New System.Drawing.Size(48, 16)
        Me.ChkString.TabIndex = 33
        Me.ChkString.TabStop = False
        Me.ChkString.Text = "文字"
        Me.ChkString.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.objToolTip.SetToolTip(Me.ChkString, "文字の挿入")
        Me.ChkString.UseVisualStyleBackColor = True
        '
        'rdoFullScreen
        '
        Me.rdoFullScreen.AutoSize = True
        Me.rdoFullScreen.Location = New System.Drawing.Point(5, 48)
        Me.rdoFullScreen.Name = "rdoFullScreen"
        Me.rdoFullScreen.Size = New System.Drawing.Size(71, 16)
        Me.rdoFullScreen.TabIndex = 19
        Me.rdoFullScreen.TabStop = True
        Me.rdoFullScreen.Text = "全体表示"
        Me.objToolTip.SetToolTip(Me.rdoFullScreen, "全体表示")
        Me.rdoFullScreen.UseVisualStyleBackColor = True
        '
        'rdoOrg
        '
        Me.rdoOrg.AutoSize = True
        Me.rdoOrg.Location = New System.Drawing.Point(92, 48)
        Me.rdoOrg.Name = "rdoOrg"
        Me.rdoOrg.Size = New System.Drawing.Size(69, 16)
        Me.rdoOrg.TabIndex = 20
        Me.rdoOrg.TabStop = True
        Me.rdoOrg.Text = "オリジナル"
        Me.objToolTip.SetToolTip(Me.rdoOrg, "オリジナルのサイズ")
        Me.rdoOrg.UseVisualStyleBackColor = True
        '
        'cmdSet
        '
        Me.cmdSet.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmdSet.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSet.Location = New System.Drawing.Point(285, 57)
        Me.cmdSet.Name = "cmdSet"
        Me.cmdSet.Size = New System.Drawing.Size(49, 26)
        Me.cmdSet.TabIndex = 35
        Me.cmdSet.TabStop = False
        Me.cmdSet.Text = "埋込"
        Me.objToolTip.SetToolTip(Me.cmdSet, "文字の埋め込み")
        Me.cmdSet.UseVisualStyleBackColor = False
        '
        'cmdSave
        '
        Me.cmdSave.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmdSave.Location = New System.Drawing.Point(335, 57)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(49, 26)
        Me.cmdSave.TabIndex = 36
        Me.cmdSave.TabStop = False
        Me.cmdSave.Text = "保存"
        Me.objToolTip.SetToolTip(Me.cmdSave, "ファイル保存(別名)")
        Me.cmdSave.UseVisualStyleBackColor = False
        '
        'cmbFontSize
        '
        Me.cmbFontSize.FormattingEnabled = True
        Me.cmbFontSize.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.cmbFontSize.Location = New System.Drawing.Point(285, 5)
        Me.cmbFontSize.MaxLength = 2
        Me.cmbFontSize.Name = "cmbFontSize"
        Me.cmbFontSize.Size = New System.Drawing.Size(49, 20)
        Me.cmbFontSize.TabIndex = 37
        Me.objToolTip.SetToolTip(Me.cmbFontSize, "フォントサイズ(手入力可)")
        '
        'objBrightness
        '
        Me.objBrightness.LargeChange = 10
        Me.objBrightness.Location = New System.Drawing.Point(711, 42)
        Me.objBrightness.Maximum = 20
        Me.objBrightness.Minimum = -50
        Me.objBrightness.Name = "objBrightness"
        Me.objBrightness.Size = New System.Drawing.Size(107, 45)
        Me.objBrightness.SmallChange = 5
        Me.objBrightness.TabIndex = 39
        Me.objBrightness.TabStop = False
        Me.objBrightness.TickFrequency = 10
        Me.objBrightness.TickStyle = System.Windows.Forms.TickStyle.TopLeft
        Me.objToolTip.SetToolTip(Me.objBrightness, "明るさ調整")
        Me.objBrightness.Value = 20
        '
        'cmdSaveBritness
        '
        Me.cmdSaveBritness.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmdSaveBritness.Location = New System.Drawing.Point(814, 47)
        Me.cmdSaveBritness.Name = "cmdSaveBritness"
        Me.cmdSaveBritness.Size = New System.Drawing.Size(41, 23)
        Me.cmdSaveBritness.TabIndex = 40
        Me.cmdSaveBritness.TabStop = False
        Me.cmdSaveBritness.Text = "保存"
        Me.objToolTip.SetToolTip(Me.cmdSaveBritness, "輝度の保存")
        Me.cmdSaveBritness.UseVisualStyleBackColor = False
        '
        'cmdTopSpace
        '
        Me.cmdTopSpace.BackColor = System.Drawing.SystemColors.Control
        Me.cmdTopSpace.Location = New System.Drawing.Point(437, 29)
        Me.cmdTopSpace.Name = "cmdTopSpace"
        Me.cmdTopSpace.Size = New System.Drawing.Size(49, 26)
        Me.cmdTopSpace.TabIndex = 38
        Me.cmdTopSpace.TabStop = False
        Me.cmdTopSpace.Text = "上部"
        Me.objToolTip.SetToolTip(Me.cmdTopSpace, "上部へ空白エリアをセット")
        Me.cmdTopSpace.UseVisualStyleBackColor = False
        '
        'cmdLowSpace
        '
        Me.cmdLowSpace.BackColor = System.Drawing.SystemColors.Control
        Me.cmdLowSpace.Location = New System.Drawing.Point(437, 55)
        Me.cmdLowSpace.Name = "cmdLowSpace"
        Me.cmdLowSpace.Size = New System.Drawing.Size(49, 26)
        Me.cmdLowSpace.TabIndex = 39
        Me.cmdLowSpace.TabStop = False
        Me.cmdLowSpace.Text = "下部"
        Me.objToolTip.SetToolTip(Me.cmdLowSpace, "下部へ空白エリアをセット")
        Me.cmdLowSpace.UseVisualStyleBackColor = False
        '
        'txtSpaceNum
        '
        Me.txtSpaceNum.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtSpaceNum.Location = New System.Drawing.Point(395, 32)
        Me.txtSpaceNum.MaxLength = 2
        Me.txtSpaceNum.Name = "txtSpaceNum"
        Me.txtSpaceNum.Size = New System.Drawing.Size(28, 19)
        Me.txtSpaceNum.TabIndex = 41
        Me.txtSpaceNum.TabStop = False
        Me.txtSpaceNum.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.objToolTip.SetToolTip(Me.txtSpaceNum, "余白比率(5%～20%)")
        '
        'cmdSetBox
        '
        Me.cmdSetBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmdSetBox.Location = New System.Drawing.Point(498, 55)
        Me.cmdSetBox.Name = "cmdSetBox"
        Me.cmdSetBox.Size = New System.Drawing.Size(49, 26)
        Me.cmdSetBox.TabIndex = 46
        Me.cmdSetBox.TabStop = False
        Me.cmdSetBox.Text = "確定"
        Me.objToolTip.SetToolTip(Me.cmdSetBox, "箱の出力")
        Me.cmdSetBox.UseVisualStyleBackColor = False
        '
        'ChkStartBox
        '
        Me.ChkStartBox.Appearance = System.Windows.Forms.Appearance.Button
        Me.ChkStartBox.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ChkStartBox.Location = New System.Drawing.Point(499, 30)
        Me.ChkStartBox.Name = "ChkStartBox"
        Me.ChkStartBox.Size = New System.Drawing.Size(47, 24)
        Me.ChkStartBox.TabIndex = 47
        Me.ChkStartBox.Text = "はこ線"
        Me.ChkStartBox.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.objToolTip.SetToolTip(Me.ChkStartBox, "はこ線モードを開始する")
        Me.ChkStartBox.UseVisualStyleBackColor = True
        '
        'cmdHelp
        '
        Me.cmdHelp.BackColor = System.Drawing.Color.Yellow
        Me.cmdHelp.Location = New System.Drawing.Point(371, 22)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(70, 23)
        Me.cmdHelp.TabIndex = 42
        Me.cmdHelp.TabStop = False
        Me.cmdHelp.Text = "操作説明"
        Me.objToolTip.SetToolTip(Me.cmdHelp, "Helpを参照する.")
        Me.cmdHelp.UseVisualStyleBackColor = False
        '
        'cmdChangeFileName
        '
        Me.cmdChangeFileName.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmdChangeFileName.Location = New System.Drawing.Point(180, 98)
        Me.cmdChangeFileName.Name = "cmdChangeFileName"
        Me.cmdChangeFileName.Size = New System.Drawing.Size(155, 23)
        Me.cmdChangeFileName.TabIndex = 41
        Me.cmdChangeFileName.TabStop = False
        Me.cmdChangeFileName.Text = "保存(ファイル名変更)"
        Me.objToolTip.SetToolTip(Me.cmdChangeFileName, "保存")
        Me.cmdChangeFileName.UseVisualStyleBackColor = False
        '
        'lblColorBox
        '
        Me.lblColorBox.BackColor = System.Drawing.Color.Yellow
        Me.lblColorBox.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblColorBox.Location = New System.Drawing.Point(499, 6)
        Me.lblColorBox.Name = "lblColorBox"
        Me.lblColorBox.Size = New System.Drawing.Size(47, 20)
        Me.lblColorBox.TabIndex = 44
        Me.objToolTip.SetToolTip(Me.lblColorBox, "Box線の色")
        '
        'lblColorSpace
        '
        Me.lblColorSpace.BackColor = System.Drawing.Color.Yellow
        Me.lblColorSpace.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblColorSpace.Location = New System.Drawing.Point(437, 6)
        Me.lblColorSpace.Name = "lblColorSpace"
        Me.lblColorSpace.Size = New System.Drawing.Size(49, 20)
        Me.lblColorSpace.TabIndex = 42
        Me.objToolTip.SetToolTip(Me.lblColorSpace, "上下の背景色")
        '
        'lblColorFont
        '
        Me.lblColorFont.BackColor = System.Drawing.Color.Yellow
        Me.lblColorFont.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblColorFont.Location = New System.Drawing.Point(336, 5)
        Me.lblColorFont.Name = "lblColorFont"
        Me.lblColorFont.Size = New System.Drawing.Size(47, 20)
        Me.lblColorFont.TabIndex = 5
        Me.objToolTip.SetToolTip(Me.lblColorFont, "文字の色")
        '
        'ChkInfo
        '
        Me.ChkInfo.AutoSize = True
        Me.ChkInfo.Location = New System.Drawing.Point(426, 51)
        Me.ChkInfo.Name = "ChkInfo"
        Me.ChkInfo.Size = New System.Drawing.Size(48, 16)
        Me.ChkInfo.TabIndex = 45
        Me.ChkInfo.TabStop = False
        Me.ChkInfo.Text = "詳細"
        Me.ChkInfo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.objToolTip.SetToolTip(Me.ChkInfo, "JPG Infomation")
        Me.ChkInfo.UseVisualStyleBackColor = True
        '
        'cmbLineWidth
        '
        Me.cmbLineWidth.FormattingEnabled = True
        Me.cmbLineWidth.Location = New System.Drawing.Point(554, 6)
        Me.cmbLineWidth.MaxLength = 1
        Me.cmbLineWidth.Name = "cmbLineWidth"
        Me.cmbLineWidth.Size = New System.Drawing.Size(41, 20)
        Me.cmbLineWidth.TabIndex = 48
        Me.cmbLineWidth.TabStop = False
        Me.objToolTip.SetToolTip(Me.cmbLineWidth, "線の太さ")
        '
        'cmdGoogleMap
        '
        Me.cmdGoogleMap.BackColor = System.Drawing.Color.White
        Me.cmdGoogleMap.ForeColor = System.Drawing.Color.Blue
        Me.cmdGoogleMap.Location = New System.Drawing.Point(572, 485)
        Me.cmdGoogleMap.Name = "cmdGoogleMap"
        Me.cmdGoogleMap.Size = New System.Drawing.Size(150, 23)
        Me.cmdGoogleMap.TabIndex = 46
        Me.cmdGoogleMap.Text = "Google MAP"
        Me.objToolTip.SetToolTip(Me.cmdGoogleMap, "グーグルマップの起動")
        Me.cmdGoogleMap.UseVisualStyleBackColor = False
        '
        'cmdJPGList
        '
        Me.cmdJPGList.BackColor = System.Drawing.Color.White
        Me.cmdJPGList.Location = New System.Drawing.Point(655, 47)
        Me.cmdJPGList.Name = "cmdJPGList"
        Me.cmdJPGList.Size = New System.Drawing.Size(50, 22)
        Me.cmdJPGList.TabIndex = 4
        Me.cmdJPGList.TabStop = False
        Me.cmdJPGList.Text = "一覧"
        Me.objToolTip.SetToolTip(Me.cmdJPGList, "ファイル一覧")
        Me.cmdJPGList.UseVisualStyleBackColor = False
        '
        'cmdNext2
        '
        Me.cmdNext2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdNext2.Location = New System.Drawing.Point(105, 456)
        Me.cmdNext2.Name = "cmdNext2"
        Me.cmdNext2.Size = New System.Drawing.Size(21, 32)
        Me.cmdNext2.TabIndex = 52
        Me.cmdNext2.TabStop = False
        Me.cmdNext2.Text = ">"
        Me.objToolTip.SetToolTip(Me.cmdNext2, "次の写真")
        Me.cmdNext2.UseVisualStyleBackColor = False
        '
        'cmdPrev2
        '
        Me.cmdPrev2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmdPrev2.Location = New System.Drawing.Point(82, 456)
        Me.cmdPrev2.Name = "cmdPrev2"
        Me.cmdPrev2.Size = New System.Drawing.Size(21, 32)
        Me.cmdPrev2.TabIndex = 51
        Me.cmdPrev2.TabStop = False
        Me.cmdPrev2.Text = "< "
        Me.objToolTip.SetToolTip(Me.cmdPrev2, "前の写真")
        Me.cmdPrev2.UseVisualStyleBackColor = False
        '
        'cmdNext3
        '
        Me.cmdNext3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdNext3.Location = New System.Drawing.Point(105, 506)
        Me.cmdNext3.Name = "cmdNext3"
        Me.cmdNext3.Size = New System.Drawing.Size(21, 32)
        Me.cmdNext3.TabIndex = 54
        Me.cmdNext3.TabStop = False
        Me.cmdNext3.Text = ">"
        Me.objToolTip.SetToolTip(Me.cmdNext3, "次の写真")
        Me.cmdNext3.UseVisualStyleBackColor = False
        '
        'cmdPrev3
        '
        Me.cmdPrev3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmdPrev3.Location = New System.Drawing.Point(82, 506)
        Me.cmdPrev3.Name = "cmdPrev3"
        Me.cmdPrev3.Size = New System.Drawing.Size(21, 32)
        Me.cmdPrev3.TabIndex = 53
        Me.cmdPrev3.TabStop = False
        Me.cmdPrev3.Text = "< "
        Me.objToolTip.SetToolTip(Me.cmdPrev3, "前の写真")
        Me.cmdPrev3.UseVisualStyleBackColor = False
        '
        'lblChara
        '
        Me.lblChara.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblChara.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblChara.Location = New System.Drawing.Point(264, 59)
        Me.lblChara.Name = "lblChara"
        Me.lblChara.Size = New System.Drawing.Size(19, 22)
        Me.lblChara.TabIndex = 2
        Me.lblChara.Text = "↓"
        Me.lblChara.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.objToolTip.SetToolTip(Me.lblChara, "文字リスト")
        '
        'lstCharactoer
        '
        Me.lstCharactoer.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lstCharactoer.ContextMenuStrip = Me.objPopUpMenuChara
        Me.lstCharactoer.FormattingEnabled = True
        Me.lstCharactoer.ItemHeight = 12
        Me.lstCharactoer.Location = New System.Drawing.Point(3, 403)
        Me.lstCharactoer.Name = "lstCharactoer"
        Me.lstCharactoer.Size = New System.Drawing.Size(70, 88)
        Me.lstCharactoer.TabIndex = 56
        Me.objToolTip.SetToolTip(Me.lstCharactoer, "ダブルクリックで、文字入力値としてセット")
        '
        'objPopUpMenuChara
        '
        Me.objPopUpMenuChara.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.objPopUpMenuCharaDel1, Me.objPopUpMenuCharaDelAll})
        Me.objPopUpMenuChara.Name = "objPopUpMenu"
        Me.objPopUpMenuChara.Size = New System.Drawing.Size(132, 48)
        '
        'objPopUpMenuCharaDel1
        '
        Me.objPopUpMenuCharaDel1.Name = "objPopUpMenuCharaDel1"
        Me.objPopUpMenuCharaDel1.Size = New System.Drawing.Size(131, 22)
        Me.objPopUpMenuCharaDel1.Text = "選択を削除"
        '
        'objPopUpMenuCharaDelAll
        '
        Me.objPopUpMenuCharaDelAll.Name = "objPopUpMenuCharaDelAll"
        Me.objPopUpMenuCharaDelAll.Size = New System.Drawing.Size(131, 22)
        Me.objPopUpMenuCharaDelAll.Text = "全てを削除"
        '
        'ChkSetCharList
        '
        Me.ChkSetCharList.AutoSize = True
        Me.ChkSetCharList.Location = New System.Drawing.Point(267, 35)
        Me.ChkSetCharList.Name = "ChkSetCharList"
        Me.ChkSetCharList.Size = New System.Drawing.Size(15, 14)
        Me.ChkSetCharList.TabIndex = 51
        Me.ChkSetCharList.TabStop = False
        Me.ChkSetCharList.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.objToolTip.SetToolTip(Me.ChkSetCharList, "文字リストへ保存")
        Me.ChkSetCharList.UseVisualStyleBackColor = True
        '
        'txtFileToExtend
        '
        Me.txtFileToExtend.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtFileToExtend.Location = New System.Drawing.Point(283, 73)
        Me.txtFileToExtend.Name = "txtFileToExtend"
        Me.txtFileToExtend.ReadOnly = True
        Me.txtFileToExtend.Size = New System.Drawing.Size(52, 19)
        Me.txtFileToExtend.TabIndex = 42
        Me.txtFileToExtend.TabStop = False
        Me.objToolTip.SetToolTip(Me.txtFileToExtend, "拡張子")
        '
        'txtScale
        '
        Me.txtScale.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtScale.Location = New System.Drawing.Point(285, 33)
        Me.txtScale.MaxLength = 5
        Me.txtScale.Name = "txtScale"
        Me.txtScale.Size = New System.Drawing.Size(49, 19)
        Me.txtScale.TabIndex = 52
        Me.txtScale.TabStop = False
        Me.txtScale.Text = "9.999"
        Me.txtScale.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.objToolTip.SetToolTip(Me.txtScale, "文字出力時の縮尺調整")
        '
        'chkRenameMsg
        '
        Me.chkRenameMsg.AutoSize = True
        Me.chkRenameMsg.Location = New System.Drawing.Point(14, 98)
        Me.chkRenameMsg.Name = "chkRenameMsg"
        Me.chkRenameMsg.Size = New System.Drawing.Size(155, 16)
        Me.chkRenameMsg.TabIndex = 44
        Me.chkRenameMsg.TabStop = False
        Me.chkRenameMsg.Text = "確認メッセージを表示しない"
        Me.chkRenameMsg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.objToolTip.SetToolTip(Me.chkRenameMsg, "ファイル名変更時の確認メッセージの表示")
        Me.chkRenameMsg.UseVisualStyleBackColor = True
        '
        'objPicRefrashJPG
        '
        Me.objPicRefrashJPG.Image = My.Resources.Resources.DxpTaskSync_101
        Me.objPicRefrashJPG.Location = New System.Drawing.Point(79, 411)
        Me.objPicRefrashJPG.Name = "objPicRefrashJPG"
        Me.objPicRefrashJPG.Size = New System.Drawing.Size(23, 21)
        Me.objPicRefrashJPG.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.objPicRefrashJPG.TabIndex = 50
        Me.objPicRefrashJPG.TabStop = False
        Me.objToolTip.SetToolTip(Me.objPicRefrashJPG, "画像の再読み込み")
        '
        'objPicRefrashFileList
        '
        Me.objPicRefrashFileList.Image = My.Resources.Resources.DxpTaskSync_101
        Me.objPicRefrashFileList.Location = New System.Drawing.Point(108, 411)
        Me.objPicRefrashFileList.Name = "objPicRefrashFileList"
        Me.objPicRefrashFileList.Size = New System.Drawing.Size(23, 21)
        Me.objPicRefrashFileList.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.objPicRefrashFileList.TabIndex = 49
        Me.objPicRefrashFileList.TabStop = False
        Me.objToolTip.SetToolTip(Me.objPicRefrashFileList, "ファイルリストの最新化")
        '
        'cmdExplorer
        '
        Me.cmdExplorer.BackColor = System.Drawing.SystemColors.Control
        Me.cmdExplorer.Image = CType(resources.GetObject("cmdExplorer.Image"), System.Drawing.Image)
        Me.cmdExplorer.Location = New System.Drawing.Point(655, 3)
        Me.cmdExplorer.Name = "cmdExplorer"
        Me.cmdExplorer.Size = New System.Drawing.Size(50, 42)
        Me.cmdExplorer.TabIndex = 11
        Me.cmdExplorer.TabStop = False
        Me.objToolTip.SetToolTip(Me.cmdExplorer, "フォルダを開く")
        Me.cmdExplorer.UseVisualStyleBackColor = False
        '
        'cmdPaint
        '
        Me.cmdPaint.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdPaint.Image = CType(resources.GetObject("cmdPaint.Image"), System.Drawing.Image)
        Me.cmdPaint.Location = New System.Drawing.Point(130, 22)
        Me.cmdPaint.Name = "cmdPaint"
        Me.cmdPaint.Size = New System.Drawing.Size(33, 23)
        Me.cmdPaint.TabIndex = 10
        Me.cmdPaint.TabStop = False
        Me.objToolTip.SetToolTip(Me.cmdPaint, "ペイントの起動")
        Me.cmdPaint.UseVisualStyleBackColor = False
        '
        'objPicRefrashJPG2
        '
        Me.objPicRefrashJPG2.Image = My.Resources.Resources.imageres_2551
        Me.objPicRefrashJPG2.Location = New System.Drawing.Point(397, 59)
        Me.objPicRefrashJPG2.Name = "objPicRefrashJPG2"
        Me.objPicRefrashJPG2.Size = New System.Drawing.Size(23, 21)
        Me.objPicRefrashJPG2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.objPicRefrashJPG2.TabIndex = 56
        Me.objPicRefrashJPG2.TabStop = False
        Me.objToolTip.SetToolTip(Me.objPicRefrashJPG2, "画像の再読み込み")
        '
        'ChkMap
        '
        Me.ChkMap.AutoSize = True
        Me.ChkMap.Location = New System.Drawing.Point(477, 51)
        Me.ChkMap.Name = "ChkMap"
        Me.ChkMap.Size = New System.Drawing.Size(48, 16)
        Me.ChkMap.TabIndex = 58
        Me.ChkMap.TabStop = False
        Me.ChkMap.Text = "地図"
        Me.ChkMap.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.objToolTip.SetToolTip(Me.ChkMap, "JPG Infomation")
        Me.ChkMap.UseVisualStyleBackColor = True
        '
        'chkSlideShow
        '
        Me.chkSlideShow.AutoSize = True
        Me.chkSlideShow.Location = New System.Drawing.Point(477, 26)
        Me.chkSlideShow.Name = "chkSlideShow"
        Me.chkSlideShow.Size = New System.Drawing.Size(59, 16)
        Me.chkSlideShow.TabIndex = 59
        Me.chkSlideShow.TabStop = False
        Me.chkSlideShow.Text = "スライド"
        Me.chkSlideShow.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.objToolTip.SetToolTip(Me.chkSlideShow, "スライドショー")
        Me.chkSlideShow.UseVisualStyleBackColor = True
        '
        'txtInterval
        '
        Me.txtInterval.Location = New System.Drawing.Point(445, 23)
        Me.txtInterval.MaxLength = 1
        Me.txtInterval.Name = "txtInterval"
        Me.txtInterval.Size = New System.Drawing.Size(26, 19)
        Me.txtInterval.TabIndex = 60
        Me.txtInterval.TabStop = False
        Me.txtInterval.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.objToolTip.SetToolTip(Me.txtInterval, "スライドショーの間隔(秒)")
        '
        'cmdResizeSaveAll
        '
        Me.cmdResizeSaveAll.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmdResizeSaveAll.Location = New System.Drawing.Point(12, 178)
        Me.cmdResizeSaveAll.Name = "cmdResizeSaveAll"
        Me.cmdResizeSaveAll.Size = New System.Drawing.Size(153, 33)
        Me.cmdResizeSaveAll.TabIndex = 14
        Me.cmdResizeSaveAll.Text = "一括リサイズ保存"
        Me.objToolTip.SetToolTip(Me.cmdResizeSaveAll, "指定サイズで出力")
        Me.cmdResizeSaveAll.UseVisualStyleBackColor = False
        '
        'objPanel
        '
        Me.objPanel.AutoScroll = True
        Me.objPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.objPanel.Controls.Add(Me.lblBox)
        Me.objPanel.Controls.Add(Me.lblSetCharacter)
        Me.objPanel.Controls.Add(Me.objPic)
        Me.objPanel.Location = New System.Drawing.Point(3, 164)
        Me.objPanel.Name = "objPanel"
        Me.objPanel.Size = New System.Drawing.Size(348, 232)
        Me.objPanel.TabIndex = 18
        '
        'lblBox
        '
        Me.lblBox.BackColor = System.Drawing.Color.Transparent
        Me.lblBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblBox.ForeColor = System.Drawing.Color.Black
        Me.lblBox.Location = New System.Drawing.Point(4, 30)
        Me.lblBox.Name = "lblBox"
        Me.lblBox.Size = New System.Drawing.Size(101, 56)
        Me.lblBox.TabIndex = 4
        '
        'lblSetCharacter
        '
        Me.lblSetCharacter.AutoSize = True
        Me.lblSetCharacter.BackColor = System.Drawing.Color.Transparent
        Me.lblSetCharacter.ForeColor = System.Drawing.Color.Black
        Me.lblSetCharacter.Location = New System.Drawing.Point(4, 5)
        Me.lblSetCharacter.Name = "lblSetCharacter"
        Me.lblSetCharacter.Size = New System.Drawing.Size(56, 12)
        Me.lblSetCharacter.TabIndex = 3
        Me.lblSetCharacter.Text = "Set Chara"
        '
        'objPic
        '
        Me.objPic.Location = New System.Drawing.Point(40, 20)
        Me.objPic.Name = "objPic"
        Me.objPic.Size = New System.Drawing.Size(269, 235)
        Me.objPic.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.objPic.TabIndex = 2
        Me.objPic.TabStop = False
        Me.objPic.WaitOnLoad = True
        '
        'lblInfo
        '
        Me.lblInfo.BackColor = System.Drawing.Color.White
        Me.lblInfo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblInfo.Font = New System.Drawing.Font(mFONT_DEFAULT, 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblInfo.Location = New System.Drawing.Point(433, 411)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(196, 149)
        Me.lblInfo.TabIndex = 5
        Me.lblInfo.Text = "infomation"
        '
        'objStatus
        '
        Me.objStatus.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblMessageStatus, Me.objProgressBar, Me.lblMessageAddress})
        Me.objStatus.Location = New System.Drawing.Point(0, 513)
        Me.objStatus.Name = "objStatus"
        Me.objStatus.Size = New System.Drawing.Size(859, 22)
        Me.objStatus.TabIndex = 21
        Me.objStatus.Text = "StatusStrip1"
        '
        'lblMessageStatus
        '
        Me.lblMessageStatus.BackColor = System.Drawing.Color.Navy
        Me.lblMessageStatus.ForeColor = System.Drawing.Color.White
        Me.lblMessageStatus.Name = "lblMessageStatus"
        Me.lblMessageStatus.Size = New System.Drawing.Size(12, 17)
        Me.lblMessageStatus.Text = "-"
        '
        'objProgressBar
        '
        Me.objProgressBar.Name = "objProgressBar"
        Me.objProgressBar.Size = New System.Drawing.Size(100, 16)
        '
        'lblMessageAddress
        '
        Me.lblMessageAddress.BackColor = System.Drawing.Color.Green
        Me.lblMessageAddress.ForeColor = System.Drawing.Color.White
        Me.lblMessageAddress.Name = "lblMessageAddress"
        Me.lblMessageAddress.Size = New System.Drawing.Size(12, 17)
        Me.lblMessageAddress.Text = "-"
        '
        'txtJPGHeight
        '
        Me.txtJPGHeight.BackColor = System.Drawing.Color.Red
        Me.txtJPGHeight.ForeColor = System.Drawing.Color.White
        Me.txtJPGHeight.Location = New System.Drawing.Point(400, 401)
        Me.txtJPGHeight.Name = "txtJPGHeight"
        Me.txtJPGHeight.Size = New System.Drawing.Size(100, 19)
        Me.txtJPGHeight.TabIndex = 23
        Me.txtJPGHeight.Visible = False
        '
        'txtJPGWidth
        '
        Me.txtJPGWidth.BackColor = System.Drawing.Color.Red
        Me.txtJPGWidth.ForeColor = System.Drawing.Color.White
        Me.txtJPGWidth.Location = New System.Drawing.Point(400, 426)
        Me.txtJPGWidth.Name = "txtJPGWidth"
        Me.txtJPGWidth.Size = New System.Drawing.Size(100, 19)
        Me.txtJPGWidth.TabIndex = 24
        Me.txtJPGWidth.Visible = False
        '
        'txtZoom
        '
        Me.txtZoom.BackColor = System.Drawing.Color.Navy
        Me.txtZoom.ForeColor = System.Drawing.Color.White
        Me.txtZoom.Location = New System.Drawing.Point(168, 47)
        Me.txtZoom.Name = "txtZoom"
        Me.txtZoom.ReadOnly = True
        Me.txtZoom.Size = New System.Drawing.Size(38, 19)
        Me.txtZoom.TabIndex = 25
        Me.txtZoom.TabStop = False
        Me.txtZoom.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'PanPut
        '
        Me.PanPut.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PanPut.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanPut.Controls.Add(Me.cmdResizeSaveAll)
        Me.PanPut.Controls.Add(Me.Label5)
        Me.PanPut.Controls.Add(Me.lblOrginal)
        Me.PanPut.Controls.Add(Me.lbl75)
        Me.PanPut.Controls.Add(Me.lbl50)
        Me.PanPut.Controls.Add(Me.lbl25)
        Me.PanPut.Controls.Add(Me.cmdClosePut)
        Me.PanPut.Controls.Add(Me.Label3)
        Me.PanPut.Controls.Add(Me.cmdResizeSave)
        Me.PanPut.Controls.Add(Me.Label2)
        Me.PanPut.Controls.Add(Me.txtPercent)
        Me.PanPut.Controls.Add(Me.Label1)
        Me.PanPut.Controls.Add(Me.cmdPut25)
        Me.PanPut.Controls.Add(Me.cmdPut50)
        Me.PanPut.Controls.Add(Me.cmdPut75)
        Me.PanPut.Location = New System.Drawing.Point(182, 270)
        Me.PanPut.Name = "PanPut"
        Me.PanPut.Size = New System.Drawing.Size(181, 218)
        Me.PanPut.TabIndex = 28
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(14, 32)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(37, 12)
        Me.Label5.TabIndex = 13
        Me.Label5.Text = "100(%)"
        '
        'lblOrginal
        '
        Me.lblOrginal.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblOrginal.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblOrginal.Font = New System.Drawing.Font(mFONT_DEFAULT, 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblOrginal.Location = New System.Drawing.Point(57, 26)
        Me.lblOrginal.Name = "lblOrginal"
        Me.lblOrginal.Size = New System.Drawing.Size(110, 22)
        Me.lblOrginal.TabIndex = 12
        Me.lblOrginal.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl75
        '
        Me.lbl75.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lbl75.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl75.Font = New System.Drawing.Font(mFONT_DEFAULT, 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl75.Location = New System.Drawing.Point(57, 101)
        Me.lbl75.Name = "lbl75"
        Me.lbl75.Size = New System.Drawing.Size(110, 22)
        Me.lbl75.TabIndex = 11
        Me.lbl75.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl50
        '
        Me.lbl50.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lbl50.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl50.Font = New System.Drawing.Font(mFONT_DEFAULT, 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl50.Location = New System.Drawing.Point(57, 76)
        Me.lbl50.Name = "lbl50"
        Me.lbl50.Size = New System.Drawing.Size(110, 22)
        Me.lbl50.TabIndex = 10
        Me.lbl50.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl25
        '
        Me.lbl25.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lbl25.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl25.Font = New System.Drawing.Font(mFONT_DEFAULT, 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl25.Location = New System.Drawing.Point(57, 51)
        Me.lbl25.Name = "lbl25"
        Me.lbl25.Size = New System.Drawing.Size(110, 22)
        Me.lbl25.TabIndex = 9
        Me.lbl25.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdClosePut
        '
        Me.cmdClosePut.BackColor = System.Drawing.Color.Silver
        Me.cmdClosePut.Location = New System.Drawing.Point(117, 1)
        Me.cmdClosePut.Name = "cmdClosePut"
        Me.cmdClosePut.Size = New System.Drawing.Size(50, 23)
        Me.cmdClosePut.TabIndex = 8
        Me.cmdClosePut.TabStop = False
        Me.cmdClosePut.Text = "閉じる"
        Me.cmdClosePut.UseVisualStyleBackColor = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.Green
        Me.Label3.Location = New System.Drawing.Point(5, 159)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(135, 12)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "※ 出力はカレントフォルダー"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(42, 136)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(11, 12)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "%"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(48, 12)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "サイズ(%)"
        '
        'cmdPut25
        '
        Me.cmdPut25.Location = New System.Drawing.Point(10, 50)
        Me.cmdPut25.Name = "cmdPut25"
        Me.cmdPut25.Size = New System.Drawing.Size(43, 23)
        Me.cmdPut25.TabIndex = 2
        Me.cmdPut25.Text = "25%"
        Me.cmdPut25.UseVisualStyleBackColor = True
        '
        'cmdPut50
        '
        Me.cmdPut50.Location = New System.Drawing.Point(10, 75)
        Me.cmdPut50.Name = "cmdPut50"
        Me.cmdPut50.Size = New System.Drawing.Size(43, 23)
        Me.cmdPut50.TabIndex = 1
        Me.cmdPut50.Text = "50%"
        Me.cmdPut50.UseVisualStyleBackColor = True
        '
        'cmdPut75
        '
        Me.cmdPut75.Location = New System.Drawing.Point(10, 100)
        Me.cmdPut75.Name = "cmdPut75"
        Me.cmdPut75.Size = New System.Drawing.Size(43, 23)
        Me.cmdPut75.TabIndex = 0
        Me.cmdPut75.Text = "75%"
        Me.cmdPut75.UseVisualStyleBackColor = True
        '
        'objPanEditString
        '
        Me.objPanEditString.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.objPanEditString.Controls.Add(Me.objPicRefrashJPG2)
        Me.objPanEditString.Controls.Add(Me.Label9)
        Me.objPanEditString.Controls.Add(Me.cmdDown)
        Me.objPanEditString.Controls.Add(Me.CmdUp)
        Me.objPanEditString.Controls.Add(Me.txtScale)
        Me.objPanEditString.Controls.Add(Me.ChkSetCharList)
        Me.objPanEditString.Controls.Add(Me.lblEditSave)
        Me.objPanEditString.Controls.Add(Me.cmbLineWidth)
        Me.objPanEditString.Controls.Add(Me.ChkStartBox)
        Me.objPanEditString.Controls.Add(Me.cmdSetBox)
        Me.objPanEditString.Controls.Add(Me.lblColorBox)
        Me.objPanEditString.Controls.Add(Me.lblColorSpace)
        Me.objPanEditString.Controls.Add(Me.txtSpaceNum)
        Me.objPanEditString.Controls.Add(Me.Label7)
        Me.objPanEditString.Controls.Add(Me.cmdLowSpace)
        Me.objPanEditString.Controls.Add(Me.cmdTopSpace)
        Me.objPanEditString.Controls.Add(Me.cmbFontSize)
        Me.objPanEditString.Controls.Add(Me.cmdSave)
        Me.objPanEditString.Controls.Add(Me.cmdSet)
        Me.objPanEditString.Controls.Add(Me.lblColorFont)
        Me.objPanEditString.Controls.Add(Me.lblChara)
        Me.objPanEditString.Controls.Add(Me.Label4)
        Me.objPanEditString.Controls.Add(Me.cmbFontName)
        Me.objPanEditString.Controls.Add(Me.txtCharacter)
        Me.objPanEditString.Location = New System.Drawing.Point(3, 70)
        Me.objPanEditString.Name = "objPanEditString"
        Me.objPanEditString.Size = New System.Drawing.Size(602, 88)
        Me.objPanEditString.TabIndex = 34
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(425, 35)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(11, 12)
        Me.Label9.TabIndex = 55
        Me.Label9.Text = "%"
        '
        'cmdDown
        '
        Me.cmdDown.Location = New System.Drawing.Point(362, 32)
        Me.cmdDown.Name = "cmdDown"
        Me.cmdDown.Size = New System.Drawing.Size(22, 20)
        Me.cmdDown.TabIndex = 54
        Me.cmdDown.TabStop = False
        Me.cmdDown.Text = "-"
        Me.cmdDown.UseVisualStyleBackColor = True
        '
        'CmdUp
        '
        Me.CmdUp.Location = New System.Drawing.Point(336, 32)
        Me.CmdUp.Name = "CmdUp"
        Me.CmdUp.Size = New System.Drawing.Size(22, 20)
        Me.CmdUp.TabIndex = 53
        Me.CmdUp.TabStop = False
        Me.CmdUp.Text = "+"
        Me.CmdUp.UseVisualStyleBackColor = True
        '
        'lblEditSave
        '
        Me.lblEditSave.BackColor = System.Drawing.Color.Red
        Me.lblEditSave.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblEditSave.ForeColor = System.Drawing.Color.White
        Me.lblEditSave.Location = New System.Drawing.Point(4, 47)
        Me.lblEditSave.Name = "lblEditSave"
        Me.lblEditSave.Size = New System.Drawing.Size(54, 34)
        Me.lblEditSave.TabIndex = 49
        Me.lblEditSave.Text = "編集中" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "未保存"
        Me.lblEditSave.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(394, 9)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(29, 12)
        Me.Label7.TabIndex = 40
        Me.Label7.Text = "余白"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(5, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(50, 12)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "フォント名"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cmbFontName
        '
        Me.cmbFontName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFontName.FormattingEnabled = True
        Me.cmbFontName.Location = New System.Drawing.Point(59, 5)
        Me.cmbFontName.Name = "cmbFontName"
        Me.cmbFontName.Size = New System.Drawing.Size(224, 20)
        Me.cmbFontName.TabIndex = 0
        '
        'txtCharacter
        '
        Me.txtCharacter.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtCharacter.Location = New System.Drawing.Point(59, 29)
        Me.txtCharacter.Multiline = True
        Me.txtCharacter.Name = "txtCharacter"
        Me.txtCharacter.Size = New System.Drawing.Size(202, 52)
        Me.txtCharacter.TabIndex = 3
        '
        'txtY
        '
        Me.txtY.BackColor = System.Drawing.Color.Red
        Me.txtY.ForeColor = System.Drawing.Color.White
        Me.txtY.Location = New System.Drawing.Point(400, 479)
        Me.txtY.Name = "txtY"
        Me.txtY.Size = New System.Drawing.Size(100, 19)
        Me.txtY.TabIndex = 36
        Me.txtY.Visible = False
        '
        'txtX
        '
        Me.txtX.BackColor = System.Drawing.Color.Red
        Me.txtX.ForeColor = System.Drawing.Color.White
        Me.txtX.Location = New System.Drawing.Point(400, 454)
        Me.txtX.Name = "txtX"
        Me.txtX.Size = New System.Drawing.Size(100, 19)
        Me.txtX.TabIndex = 35
        Me.txtX.Visible = False
        '
        'txtScaleW
        '
        Me.txtScaleW.BackColor = System.Drawing.Color.Red
        Me.txtScaleW.ForeColor = System.Drawing.Color.White
        Me.txtScaleW.Location = New System.Drawing.Point(400, 375)
        Me.txtScaleW.Name = "txtScaleW"
        Me.txtScaleW.Size = New System.Drawing.Size(100, 19)
        Me.txtScaleW.TabIndex = 38
        Me.txtScaleW.Visible = False
        '
        'txtScaleH
        '
        Me.txtScaleH.BackColor = System.Drawing.Color.Red
        Me.txtScaleH.ForeColor = System.Drawing.Color.White
        Me.txtScaleH.Location = New System.Drawing.Point(400, 350)
        Me.txtScaleH.Name = "txtScaleH"
        Me.txtScaleH.Size = New System.Drawing.Size(100, 19)
        Me.txtScaleH.TabIndex = 37
        Me.txtScaleH.Visible = False
        '
        'PanChangeFileName
        '
        Me.PanChangeFileName.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PanChangeFileName.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanChangeFileName.Controls.Add(Me.chkRenameMsg)
        Me.PanChangeFileName.Controls.Add(Me.Label8)
        Me.PanChangeFileName.Controls.Add(Me.txtFileToExtend)
        Me.PanChangeFileName.Controls.Add(Me.cmdChangeFileName)
        Me.PanChangeFileName.Controls.Add(Me.Label6)
        Me.PanChangeFileName.Controls.Add(Me.txtFileFrom)
        Me.PanChangeFileName.Controls.Add(Me.txtFileTo)
        Me.PanChangeFileName.Controls.Add(Me.cmdCloseChange)
        Me.PanChangeFileName.Location = New System.Drawing.Point(426, 170)
        Me.PanChangeFileName.Name = "PanChangeFileName"
        Me.PanChangeFileName.Size = New System.Drawing.Size(342, 127)
        Me.PanChangeFileName.TabIndex = 43
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(3, 8)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(118, 12)
        Me.Label8.TabIndex = 43
        Me.Label8.Text = "ファイル名(From ↓ To)"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(71, 56)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(17, 12)
        Me.Label6.TabIndex = 3
        Me.Label6.Text = "↓"
        '
        'txtFileFrom
        '
        Me.txtFileFrom.BackColor = System.Drawing.Color.Navy
        Me.txtFileFrom.ForeColor = System.Drawing.Color.White
        Me.txtFileFrom.Location = New System.Drawing.Point(14, 32)
        Me.txtFileFrom.Name = "txtFileFrom"
        Me.txtFileFrom.ReadOnly = True
        Me.txtFileFrom.Size = New System.Drawing.Size(321, 19)
        Me.txtFileFrom.TabIndex = 2
        Me.txtFileFrom.TabStop = False
        '
        'txtFileTo
        '
        Me.txtFileTo.Location = New System.Drawing.Point(14, 73)
        Me.txtFileTo.Name = "txtFileTo"
        Me.txtFileTo.Size = New System.Drawing.Size(263, 19)
        Me.txtFileTo.TabIndex = 1
        Me.txtFileTo.TabStop = False
        '
        'cmdCloseChange
        '
        Me.cmdCloseChange.BackColor = System.Drawing.Color.Silver
        Me.cmdCloseChange.Location = New System.Drawing.Point(285, 3)
        Me.cmdCloseChange.Name = "cmdCloseChange"
        Me.cmdCloseChange.Size = New System.Drawing.Size(50, 23)
        Me.cmdCloseChange.TabIndex = 0
        Me.cmdCloseChange.TabStop = False
        Me.cmdCloseChange.Text = "閉じる"
        Me.cmdCloseChange.UseVisualStyleBackColor = False
        '
        'cmdStop
        '
        Me.cmdStop.BackColor = System.Drawing.Color.Red
        Me.cmdStop.ForeColor = System.Drawing.Color.White
        Me.cmdStop.Location = New System.Drawing.Point(725, 3)
        Me.cmdStop.Name = "cmdStop"
        Me.cmdStop.Size = New System.Drawing.Size(101, 42)
        Me.cmdStop.TabIndex = 44
        Me.cmdStop.Text = "停止"
        Me.cmdStop.UseVisualStyleBackColor = False
        '
        'txtGoogleURL
        '
        Me.txtGoogleURL.BackColor = System.Drawing.Color.Red
        Me.txtGoogleURL.ForeColor = System.Drawing.Color.White
        Me.txtGoogleURL.Location = New System.Drawing.Point(506, 350)
        Me.txtGoogleURL.Name = "txtGoogleURL"
        Me.txtGoogleURL.Size = New System.Drawing.Size(100, 19)
        Me.txtGoogleURL.TabIndex = 47
        Me.txtGoogleURL.Visible = False
        '
        'lblNum
        '
        Me.lblNum.BackColor = System.Drawing.Color.Navy
        Me.lblNum.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNum.ForeColor = System.Drawing.Color.White
        Me.lblNum.Location = New System.Drawing.Point(549, 46)
        Me.lblNum.Name = "lblNum"
        Me.lblNum.Size = New System.Drawing.Size(55, 23)
        Me.lblNum.TabIndex = 48
        Me.lblNum.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PanBookMark
        '
        Me.PanBookMark.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PanBookMark.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanBookMark.Controls.Add(Me.LstBookMark)
        Me.PanBookMark.Controls.Add(Me.cmdCloseBookMark)
        Me.PanBookMark.Location = New System.Drawing.Point(381, 320)
        Me.PanBookMark.Name = "PanBookMark"
        Me.PanBookMark.Size = New System.Drawing.Size(387, 218)
        Me.PanBookMark.TabIndex = 55
        '
        'LstBookMark
        '
        Me.LstBookMark.ContextMenuStrip = Me.objPopUpMenuBookMark
        Me.LstBookMark.FormattingEnabled = True
        Me.LstBookMark.ItemHeight = 12
        Me.LstBookMark.Location = New System.Drawing.Point(3, 33)
        Me.LstBookMark.Name = "LstBookMark"
        Me.LstBookMark.Size = New System.Drawing.Size(377, 172)
        Me.LstBookMark.TabIndex = 2
        '
        'objPopUpMenuBookMark
        '
        Me.objPopUpMenuBookMark.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.objMenuDel1, Me.objMenuDelAll})
        Me.objPopUpMenuBookMark.Name = "objPopUpMenu"
        Me.objPopUpMenuBookMark.Size = New System.Drawing.Size(132, 48)
        '
        'objMenuDel1
        '
        Me.objMenuDel1.Name = "objMenuDel1"
        Me.objMenuDel1.Size = New System.Drawing.Size(131, 22)
        Me.objMenuDel1.Text = "選択を削除"
        '
        'objMenuDelAll
        '
        Me.objMenuDelAll.Name = "objMenuDelAll"
        Me.objMenuDelAll.Size = New System.Drawing.Size(131, 22)
        Me.objMenuDelAll.Text = "全てを削除"
        '
        'cmdCloseBookMark
        '
        Me.cmdCloseBookMark.BackColor = System.Drawing.Color.Silver
        Me.cmdCloseBookMark.Location = New System.Drawing.Point(330, 4)
        Me.cmdCloseBookMark.Name = "cmdCloseBookMark"
        Me.cmdCloseBookMark.Size = New System.Drawing.Size(50, 23)
        Me.cmdCloseBookMark.TabIndex = 1
        Me.cmdCloseBookMark.TabStop = False
        Me.cmdCloseBookMark.Text = "閉じる"
        Me.cmdCloseBookMark.UseVisualStyleBackColor = False
        '
        'objPicTemp
        '
        Me.objPicTemp.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.objPicTemp.Location = New System.Drawing.Point(381, 230)
        Me.objPicTemp.Name = "objPicTemp"
        Me.objPicTemp.Size = New System.Drawing.Size(119, 114)
        Me.objPicTemp.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.objPicTemp.TabIndex = 41
        Me.objPicTemp.TabStop = False
        Me.objPicTemp.WaitOnLoad = True
        '
        'frmJPGViewer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(859, 535)
        Me.Controls.Add(Me.txtInterval)
        Me.Controls.Add(Me.chkSlideShow)
        Me.Controls.Add(Me.ChkMap)
        Me.Controls.Add(Me.lstCharactoer)
        Me.Controls.Add(Me.PanBookMark)
        Me.Controls.Add(Me.cmdNext3)
        Me.Controls.Add(Me.cmdPrev3)
        Me.Controls.Add(Me.cmdNext2)
        Me.Controls.Add(Me.cmdPrev2)
        Me.Controls.Add(Me.objPicRefrashJPG)
        Me.Controls.Add(Me.objPicRefrashFileList)
        Me.Controls.Add(Me.lblNum)
        Me.Controls.Add(Me.txtGoogleURL)
        Me.Controls.Add(Me.cmdGoogleMap)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.ChkInfo)
        Me.Controls.Add(Me.cmdStop)
        Me.Controls.Add(Me.PanChangeFileName)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.objPicTemp)
        Me.Controls.Add(Me.cmdSaveBritness)
        Me.Controls.Add(Me.txtScaleW)
        Me.Controls.Add(Me.txtScaleH)
        Me.Controls.Add(Me.txtY)
        Me.Controls.Add(Me.txtX)
        Me.Controls.Add(Me.objPanEditString)
        Me.Controls.Add(Me.ChkString)
        Me.Controls.Add(Me.cmdZip)
        Me.Controls.Add(Me.cmdNext1)
        Me.Controls.Add(Me.cmdPrev1)
        Me.Controls.Add(Me.PanPut)
        Me.Controls.Add(Me.cmdPutSize)
        Me.Controls.Add(Me.cmdZoom100)
        Me.Controls.Add(Me.txtZoom)
        Me.Controls.Add(Me.txtJPGWidth)
        Me.Controls.Add(Me.txtJPGHeight)
        Me.Controls.Add(Me.objStatus)
        Me.Controls.Add(Me.rdoOrg)
        Me.Controls.Add(Me.objPanel)
        Me.Controls.Add(Me.cmdClipbordFull)
        Me.Controls.Add(Me.cmd05)
        Me.Controls.Add(Me.cmd07)
        Me.Controls.Add(Me.cmdMax)
        Me.Controls.Add(Me.cmd15)
        Me.Controls.Add(Me.cmdExplorer)
        Me.Controls.Add(Me.cmdPaint)
        Me.Controls.Add(Me.lblMessage)
        Me.Controls.Add(Me.txtFolder)
        Me.Controls.Add(Me.lstFileJPG)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdJPGList)
        Me.Controls.Add(Me.cmdNext)
        Me.Controls.Add(Me.cmdPrev)
        Me.Controls.Add(Me.txtFileJPG)
        Me.Controls.Add(Me.objTrackBar)
        Me.Controls.Add(Me.rdoFullScreen)
        Me.Controls.Add(Me.objBrightness)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmJPGViewer"
        Me.Text = "JPG Viewer"
        Me.objPopUpMenu.ResumeLayout(False)
        CType(Me.objTrackBar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.objBrightness, System.ComponentModel.ISupportInitialize).EndInit()
        Me.objPopUpMenuChara.ResumeLayout(False)
        CType(Me.objPicRefrashJPG, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.objPicRefrashFileList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.objPicRefrashJPG2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.objPanel.ResumeLayout(False)
        Me.objPanel.PerformLayout()
        CType(Me.objPic, System.ComponentModel.ISupportInitialize).EndInit()
        Me.objStatus.ResumeLayout(False)
        Me.objStatus.PerformLayout()
        Me.PanPut.ResumeLayout(False)
        Me.PanPut.PerformLayout()
        Me.objPanEditString.ResumeLayout(False)
        Me.objPanEditString.PerformLayout()
        Me.PanChangeFileName.ResumeLayout(False)
        Me.PanChangeFileName.PerformLayout()
        Me.PanBookMark.ResumeLayout(False)
        Me.objPopUpMenuBookMark.ResumeLayout(False)
        CType(Me.objPicTemp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region

End Class
