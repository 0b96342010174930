Partial Class frmSET
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.mstMNU = New System.Windows.Forms.MenuStrip()
        Me.tsmFILE = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmOPN = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmSAV = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmCLOSE = New System.Windows.Forms.ToolStripMenuItem()
        Me.tabSET = New System.Windows.Forms.TabControl()
        Me.tabSCN = New System.Windows.Forms.TabPage()
        Me.tabEVT = New System.Windows.Forms.TabPage()
        Me.pnlMOV = New System.Windows.Forms.Panel()
        Me.picPOS = New System.Windows.Forms.PictureBox()
        Me.picMOV = New System.Windows.Forms.PictureBox()
        Me.hscMOV = New System.Windows.Forms.HScrollBar()
        Me.btnMOV01 = New System.Windows.Forms.Button()
        Me.btnMOV02 = New System.Windows.Forms.Button()
        Me.btnMOV03 = New System.Windows.Forms.Button()
        Me.btnMOV04 = New System.Windows.Forms.Button()
        Me.btnMOV05 = New System.Windows.Forms.Button()
        Me.btnMOV06 = New System.Windows.Forms.Button()
        Me.btnMOV07 = New System.Windows.Forms.Button()
        Me.btnMOV08 = New System.Windows.Forms.Button()
        Me.btnPLY01 = New System.Windows.Forms.Button()
        Me.btnSTP01 = New System.Windows.Forms.Button()
        Me.lblNOW = New System.Windows.Forms.Label()
        Me.lblMSEC = New System.Windows.Forms.Label()
        Me.lblALL = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtFLE = New System.Windows.Forms.TextBox()
        Me.btnFLE = New System.Windows.Forms.Button()
        Me.lstSAV = New System.Windows.Forms.ListView()
        Me.clhORD = New System.Windows.Forms.ColumnHeader()
        Me.clhSCN = New System.Windows.Forms.ColumnHeader()
        Me.clhFRM = New System.Windows.Forms.ColumnHeader()
        Me.clhTYP = New System.Windows.Forms.ColumnHeader()
        Me.clhTO = New System.Windows.Forms.ColumnHeader()
        Me.clhREN = New System.Windows.Forms.ColumnHeader()
        Me.clhAIM = New System.Windows.Forms.ColumnHeader()
        Me.clhBUL = New System.Windows.Forms.ColumnHeader()
        Me.grpSCN = New System.Windows.Forms.GroupBox()
        Me.lblNAM = New System.Windows.Forms.Label()
        Me.txtNAM = New System.Windows.Forms.TextBox()
        Me.lblTYP = New System.Windows.Forms.Label()
        Me.cmbTYP = New System.Windows.Forms.ComboBox()
        Me.lblAIM = New System.Windows.Forms.Label()
        Me.cmbAIM = New System.Windows.Forms.ComboBox()
        Me.lblBUL = New System.Windows.Forms.Label()
        Me.cmbBUL = New System.Windows.Forms.ComboBox()
        Me.chkREN = New System.Windows.Forms.CheckBox()
        Me.btnADD = New System.Windows.Forms.Button()
        Me.btnMOD = New System.Windows.Forms.Button()
        Me.btnDEL = New System.Windows.Forms.Button()
        Me.btnEVT = New System.Windows.Forms.Button()
        Me.btnADJ = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.lblZAN = New System.Windows.Forms.Label()
        Me.cmbZAN = New System.Windows.Forms.ComboBox()
        Me.chkCMD = New System.Windows.Forms.CheckBox()
        Me.lblOVR1 = New System.Windows.Forms.Label()
        Me.cmbOVR = New System.Windows.Forms.ComboBox()
        Me.lblOVR2 = New System.Windows.Forms.Label()
        Me.lblVIW = New System.Windows.Forms.Label()
        Me.chkLIV = New System.Windows.Forms.CheckBox()
        Me.chkSCR = New System.Windows.Forms.CheckBox()
        Me.hscEVT = New System.Windows.Forms.HScrollBar()
        Me.btnMOV09 = New System.Windows.Forms.Button()
        Me.btnMOV10 = New System.Windows.Forms.Button()
        Me.btnMOV11 = New System.Windows.Forms.Button()
        Me.btnMOV12 = New System.Windows.Forms.Button()
        Me.btnMOV13 = New System.Windows.Forms.Button()
        Me.btnMOV14 = New System.Windows.Forms.Button()
        Me.btnMOV15 = New System.Windows.Forms.Button()
        Me.btnMOV16 = New System.Windows.Forms.Button()
        Me.btnPLY02 = New System.Windows.Forms.Button()
        Me.btnSTP02 = New System.Windows.Forms.Button()
        Me.lblSCN = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.cmbEVT = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.grpEVT = New System.Windows.Forms.GroupBox()
        Me.rdoEVT1 = New System.Windows.Forms.RadioButton()
        Me.lblRND1 = New System.Windows.Forms.Label()
        Me.lstSCN = New System.Windows.Forms.ListBox()
        Me.rdoEVT2 = New System.Windows.Forms.RadioButton()
        Me.cmbCMD = New System.Windows.Forms.ComboBox()
        Me.lblTIM1 = New System.Windows.Forms.Label()
        Me.cmbTIM1 = New System.Windows.Forms.ComboBox()
        Me.chkOK = New System.Windows.Forms.CheckBox()
        Me.lblRND2 = New System.Windows.Forms.Label()
        Me.chkNG = New System.Windows.Forms.CheckBox()
        Me.lblRND3 = New System.Windows.Forms.Label()
        Me.lstOK = New System.Windows.Forms.ListBox()
        Me.lstNG = New System.Windows.Forms.ListBox()
        Me.rdoEVT3 = New System.Windows.Forms.RadioButton()
        Me.txtPIC = New System.Windows.Forms.TextBox()
        Me.btnPIC = New System.Windows.Forms.Button()
        Me.lblORD = New System.Windows.Forms.Label()
        Me.cmbORD = New System.Windows.Forms.ComboBox()
        Me.lblTIM2 = New System.Windows.Forms.Label()
        Me.cmbTIM2 = New System.Windows.Forms.ComboBox()
        Me.rdoEVT4 = New System.Windows.Forms.RadioButton()
        Me.rdoEVT5 = New System.Windows.Forms.RadioButton()
        Me.txtMUS = New System.Windows.Forms.TextBox()
        Me.btnMUS = New System.Windows.Forms.Button()
        Me.chkBGM = New System.Windows.Forms.CheckBox()
        Me.lblLFT = New System.Windows.Forms.Label()
        Me.txtLFT = New System.Windows.Forms.TextBox()
        Me.lblTOP = New System.Windows.Forms.Label()
        Me.txtTOP = New System.Windows.Forms.TextBox()
        Me.lblWID = New System.Windows.Forms.Label()
        Me.txtWID = New System.Windows.Forms.TextBox()
        Me.lblHIG = New System.Windows.Forms.Label()
        Me.txtHIG = New System.Windows.Forms.TextBox()
        Me.btnUPD = New System.Windows.Forms.Button()
        Me.btnDEL2 = New System.Windows.Forms.Button()
        Me.btnBAK = New System.Windows.Forms.Button()
        Me.timNOW = New System.Windows.Forms.Timer(Me.components)
        Me.mstMNU.SuspendLayout()
        Me.tabSET.SuspendLayout()
        Me.tabSCN.SuspendLayout()
        Me.pnlMOV.SuspendLayout()
        Me.grpSCN.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.tabEVT.SuspendLayout()
        Me.grpEVT.SuspendLayout()
        CType(Me.picPOS, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picMOV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'mstMNU
        '
        Me.mstMNU.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmFILE})
        Me.mstMNU.Location = New System.Drawing.Point(0, 0)
        Me.mstMNU.Name = "mstMNU"
        Me.mstMNU.Size = New System.Drawing.Size(1000, 24)
        Me.mstMNU.TabIndex = 0
        Me.mstMNU.Text = "MenuStrip1"
        '
        'tsmFILE
        '
        Me.tsmFILE.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmOPN, Me.tsmSAV, Me.ToolStripSeparator2, Me.tsmCLOSE})
        Me.tsmFILE.Name = "tsmFILE"
        Me.tsmFILE.Size = New System.Drawing.Size(70, 20)
        Me.tsmFILE.Text = "ファイル(&F)"
        '
        'tsmOPN
        '
        Me.tsmOPN.Name = "tsmOPN"
        Me.tsmOPN.Size = New System.Drawing.Size(124, 22)
        Me.tsmOPN.Text = "開く(&O)"
        '
        'tsmSAV
        '
        Me.tsmSAV.Name = "tsmSAV"
        Me.tsmSAV.Size = New System.Drawing.Size(124, 22)
        Me.tsmSAV.Text = "保存(&S)"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(121, 6)
        '
        'tsmCLOSE
        '
        Me.tsmCLOSE.Name = "tsmCLOSE"
        Me.tsmCLOSE.Size = New System.Drawing.Size(124, 22)
        Me.tsmCLOSE.Text = "閉じる(&C)"
        '
        'tabSET
        '
        Me.tabSET.Controls.Add(Me.tabSCN)
        Me.tabSET.Controls.Add(Me.tabEVT)
        Me.tabSET.Location = New System.Drawing.Point(0, 27)
        Me.tabSET.Name = "tabSET"
        Me.tabSET.Size = New System.Drawing.Size(1000, 590)
        Me.tabSET.TabIndex = 1
        '
        'tabSCN
        '
        Me.tabSCN.Controls.Add(Me.GroupBox3)
        Me.tabSCN.Controls.Add(Me.grpSCN)
        Me.tabSCN.Controls.Add(Me.lstSAV)
        Me.tabSCN.Controls.Add(Me.btnFLE)
        Me.tabSCN.Controls.Add(Me.txtFLE)
        Me.tabSCN.Controls.Add(Me.Label1)
        Me.tabSCN.Controls.Add(Me.lblALL)
        Me.tabSCN.Controls.Add(Me.lblMSEC)
        Me.tabSCN.Controls.Add(Me.lblNOW)
        Me.tabSCN.Controls.Add(Me.btnSTP01)
        Me.tabSCN.Controls.Add(Me.btnPLY01)
        Me.tabSCN.Controls.Add(Me.btnMOV08)
        Me.tabSCN.Controls.Add(Me.btnMOV07)
        Me.tabSCN.Controls.Add(Me.btnMOV06)
        Me.tabSCN.Controls.Add(Me.btnMOV05)
        Me.tabSCN.Controls.Add(Me.btnMOV04)
        Me.tabSCN.Controls.Add(Me.btnMOV03)
        Me.tabSCN.Controls.Add(Me.btnMOV02)
        Me.tabSCN.Controls.Add(Me.btnMOV01)
        Me.tabSCN.Controls.Add(Me.hscMOV)
        Me.tabSCN.Controls.Add(Me.pnlMOV)
        Me.tabSCN.Padding = New System.Windows.Forms.Padding(3)
        Me.tabSCN.Location = New System.Drawing.Point(4, 22)
        Me.tabSCN.Name = "tabSCN"
        Me.tabSCN.Size = New System.Drawing.Size(992, 564)
        Me.tabSCN.TabIndex = 2
        Me.tabSCN.Text = "シーン設定"
        Me.tabSCN.UseVisualStyleBackColor = True
        '
        'tabEVT
        '
        Me.tabEVT.Controls.Add(Me.btnBAK)
        Me.tabEVT.Controls.Add(Me.btnDEL2)
        Me.tabEVT.Controls.Add(Me.btnUPD)
        Me.tabEVT.Controls.Add(Me.grpEVT)
        Me.tabEVT.Controls.Add(Me.Label4)
        Me.tabEVT.Controls.Add(Me.cmbEVT)
        Me.tabEVT.Controls.Add(Me.Label12)
        Me.tabEVT.Controls.Add(Me.lblSCN)
        Me.tabEVT.Controls.Add(Me.btnSTP02)
        Me.tabEVT.Controls.Add(Me.btnPLY02)
        Me.tabEVT.Controls.Add(Me.btnMOV16)
        Me.tabEVT.Controls.Add(Me.btnMOV15)
        Me.tabEVT.Controls.Add(Me.btnMOV14)
        Me.tabEVT.Controls.Add(Me.btnMOV13)
        Me.tabEVT.Controls.Add(Me.btnMOV12)
        Me.tabEVT.Controls.Add(Me.btnMOV11)
        Me.tabEVT.Controls.Add(Me.btnMOV10)
        Me.tabEVT.Controls.Add(Me.btnMOV09)
        Me.tabEVT.Controls.Add(Me.hscEVT)
        Me.tabEVT.Padding = New System.Windows.Forms.Padding(3)
        Me.tabEVT.Location = New System.Drawing.Point(4, 22)
        Me.tabEVT.Name = "tabEVT"
        Me.tabEVT.Size = New System.Drawing.Size(992, 564)
        Me.tabEVT.TabIndex = 3
        Me.tabEVT.Text = "イベント設定"
        Me.tabEVT.UseVisualStyleBackColor = True
        '
        'pnlMOV
        '
        Me.pnlMOV.Controls.Add(Me.picMOV)
        Me.pnlMOV.Controls.Add(Me.picPOS)
        Me.pnlMOV.BackColor = System.Drawing.Color.Black
        Me.pnlMOV.Location = New System.Drawing.Point(6, 6)
        Me.pnlMOV.Name = "pnlMOV"
        Me.pnlMOV.Size = New System.Drawing.Size(640, 480)
        Me.pnlMOV.TabIndex = 4
        '
        'picPOS
        '
        Me.picPOS.BackColor = System.Drawing.Color.White
        Me.picPOS.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picPOS.Location = New System.Drawing.Point(0, 0)
        Me.picPOS.Name = "picPOS"
        Me.picPOS.Size = New System.Drawing.Size(100, 100)
        Me.picPOS.TabIndex = 5
        Me.picPOS.TabStop = False
        Me.picPOS.WaitOnLoad = True
        '
        'picMOV
        '
        Me.picMOV.BackColor = System.Drawing.Color.Black
        Me.picMOV.Location = New System.Drawing.Point(0, 0)
        Me.picMOV.Name = "picMOV"
        Me.picMOV.Size = New System.Drawing.Size(640, 480)
        Me.picMOV.TabIndex = 6
        Me.picMOV.TabStop = False
        '
        'hscMOV
        '
        Me.hscMOV.LargeChange = 1
        Me.hscMOV.Location = New System.Drawing.Point(6, 492)
        Me.hscMOV.Name = "hscMOV"
        Me.hscMOV.Size = New System.Drawing.Size(640, 17)
        Me.hscMOV.TabIndex = 7
        '
        'btnMOV01
        '
        Me.btnMOV01.Location = New System.Drawing.Point(6, 514)
        Me.btnMOV01.Name = "btnMOV01"
        Me.btnMOV01.Size = New System.Drawing.Size(46, 40)
        Me.btnMOV01.TabIndex = 8
        Me.btnMOV01.Text = ""
        Me.btnMOV01.UseVisualStyleBackColor = True
        '
        'btnMOV02
        '
        Me.btnMOV02.Location = New System.Drawing.Point(54, 514)
        Me.btnMOV02.Name = "btnMOV02"
        Me.btnMOV02.Size = New System.Drawing.Size(46, 40)
        Me.btnMOV02.TabIndex = 9
        Me.btnMOV02.Text = ""
        Me.btnMOV02.UseVisualStyleBackColor = True
        '
        'btnMOV03
        '
        Me.btnMOV03.Location = New System.Drawing.Point(102, 514)
        Me.btnMOV03.Name = "btnMOV03"
        Me.btnMOV03.Size = New System.Drawing.Size(46, 40)
        Me.btnMOV03.TabIndex = 10
        Me.btnMOV03.Text = ""
        Me.btnMOV03.UseVisualStyleBackColor = True
        '
        'btnMOV04
        '
        Me.btnMOV04.Location = New System.Drawing.Point(150, 514)
        Me.btnMOV04.Name = "btnMOV04"
        Me.btnMOV04.Size = New System.Drawing.Size(46, 40)
        Me.btnMOV04.TabIndex = 11
        Me.btnMOV04.Text = ""
        Me.btnMOV04.UseVisualStyleBackColor = True
        '
        'btnMOV05
        '
        Me.btnMOV05.Location = New System.Drawing.Point(314, 514)
        Me.btnMOV05.Name = "btnMOV05"
        Me.btnMOV05.Size = New System.Drawing.Size(46, 40)
        Me.btnMOV05.TabIndex = 12
        Me.btnMOV05.Text = ""
        Me.btnMOV05.UseVisualStyleBackColor = True
        '
        'btnMOV06
        '
        Me.btnMOV06.Location = New System.Drawing.Point(362, 514)
        Me.btnMOV06.Name = "btnMOV06"
        Me.btnMOV06.Size = New System.Drawing.Size(46, 40)
        Me.btnMOV06.TabIndex = 13
        Me.btnMOV06.Text = ""
        Me.btnMOV06.UseVisualStyleBackColor = True
        '
        'btnMOV07
        '
        Me.btnMOV07.Location = New System.Drawing.Point(410, 514)
        Me.btnMOV07.Name = "btnMOV07"
        Me.btnMOV07.Size = New System.Drawing.Size(46, 40)
        Me.btnMOV07.TabIndex = 14
        Me.btnMOV07.Text = ""
        Me.btnMOV07.UseVisualStyleBackColor = True
        '
        'btnMOV08
        '
        Me.btnMOV08.Location = New System.Drawing.Point(458, 514)
        Me.btnMOV08.Name = "btnMOV08"
        Me.btnMOV08.Size = New System.Drawing.Size(46, 40)
        Me.btnMOV08.TabIndex = 15
        Me.btnMOV08.Text = ""
        Me.btnMOV08.UseVisualStyleBackColor = True
        '
        'btnPLY01
        '
        Me.btnPLY01.Location = New System.Drawing.Point(200, 514)
        Me.btnPLY01.Name = "btnPLY01"
        Me.btnPLY01.Size = New System.Drawing.Size(54, 40)
        Me.btnPLY01.TabIndex = 16
        Me.btnPLY01.Text = "再生"
        Me.btnPLY01.UseVisualStyleBackColor = True
        '
        'btnSTP01
        '
        Me.btnSTP01.Location = New System.Drawing.Point(256, 514)
        Me.btnSTP01.Name = "btnSTP01"
        Me.btnSTP01.Size = New System.Drawing.Size(54, 40)
        Me.btnSTP01.TabIndex = 17
        Me.btnSTP01.Text = "停止"
        Me.btnSTP01.UseVisualStyleBackColor = True
        '
        'lblNOW
        '
        Me.lblNOW.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblNOW.Location = New System.Drawing.Point(508, 526)
        Me.lblNOW.Name = "lblNOW"
        Me.lblNOW.Size = New System.Drawing.Size(60, 16)
        Me.lblNOW.TabIndex = 18
        Me.lblNOW.Text = "0"
        '
        'lblMSEC
        '
        Me.lblMSEC.AutoSize = True
        Me.lblMSEC.Location = New System.Drawing.Point(570, 526)
        Me.lblMSEC.Name = "lblMSEC"
        Me.lblMSEC.TabIndex = 19
        Me.lblMSEC.Text = "/"
        '
        'lblALL
        '
        Me.lblALL.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblALL.Location = New System.Drawing.Point(580, 526)
        Me.lblALL.Name = "lblALL"
        Me.lblALL.Size = New System.Drawing.Size(60, 16)
        Me.lblALL.TabIndex = 20
        Me.lblALL.Text = "0"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(654, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.TabIndex = 21
        Me.Label1.Text = "動画ファイル"
        '
        'txtFLE
        '
        Me.txtFLE.Location = New System.Drawing.Point(654, 24)
        Me.txtFLE.Name = "txtFLE"
        Me.txtFLE.Size = New System.Drawing.Size(300, 19)
        Me.txtFLE.TabIndex = 22
        '
        'btnFLE
        '
        Me.btnFLE.Location = New System.Drawing.Point(958, 22)
        Me.btnFLE.Name = "btnFLE"
        Me.btnFLE.Size = New System.Drawing.Size(28, 23)
        Me.btnFLE.TabIndex = 23
        Me.btnFLE.Text = "..."
        Me.btnFLE.UseVisualStyleBackColor = True
        '
        'lstSAV
        '
        Me.lstSAV.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.clhORD, Me.clhSCN, Me.clhFRM, Me.clhTYP, Me.clhTO, Me.clhREN, Me.clhAIM, Me.clhBUL})
        Me.lstSAV.FullRowSelect = True
        Me.lstSAV.HideSelection = False
        Me.lstSAV.Location = New System.Drawing.Point(654, 50)
        Me.lstSAV.Name = "lstSAV"
        Me.lstSAV.Size = New System.Drawing.Size(332, 220)
        Me.lstSAV.TabIndex = 24
        Me.lstSAV.MultiSelect = False
        Me.lstSAV.UseCompatibleStateImageBehavior = False
        Me.lstSAV.View = System.Windows.Forms.View.Details
        '
        'clhORD
        '
        Me.clhORD.Name = "clhORD"
        Me.clhORD.Text = "ソート"
        Me.clhORD.Width = 0
        '
        'clhSCN
        '
        Me.clhSCN.Name = "clhSCN"
        Me.clhSCN.Text = "シーン名"
        Me.clhSCN.Width = 70
        '
        'clhFRM
        '
        Me.clhFRM.Name = "clhFRM"
        Me.clhFRM.Text = "開始"
        Me.clhFRM.Width = 56
        '
        'clhTYP
        '
        Me.clhTYP.Name = "clhTYP"
        Me.clhTYP.Text = "種類"
        Me.clhTYP.Width = 36
        '
        'clhTO
        '
        Me.clhTO.Name = "clhTO"
        Me.clhTO.Text = "終了"
        Me.clhTO.Width = 56
        '
        'clhREN
        '
        Me.clhREN.Name = "clhREN"
        Me.clhREN.Text = "連射"
        Me.clhREN.Width = 36
        '
        'clhAIM
        '
        Me.clhAIM.Name = "clhAIM"
        Me.clhAIM.Text = "照準"
        Me.clhAIM.Width = 36
        '
        'clhBUL
        '
        Me.clhBUL.Name = "clhBUL"
        Me.clhBUL.Text = "弾"
        Me.clhBUL.Width = 30
        '
        'grpSCN
        '
        Me.grpSCN.Controls.Add(Me.btnADJ)
        Me.grpSCN.Controls.Add(Me.btnEVT)
        Me.grpSCN.Controls.Add(Me.btnDEL)
        Me.grpSCN.Controls.Add(Me.btnMOD)
        Me.grpSCN.Controls.Add(Me.btnADD)
        Me.grpSCN.Controls.Add(Me.chkREN)
        Me.grpSCN.Controls.Add(Me.cmbBUL)
        Me.grpSCN.Controls.Add(Me.lblBUL)
        Me.grpSCN.Controls.Add(Me.cmbAIM)
        Me.grpSCN.Controls.Add(Me.lblAIM)
        Me.grpSCN.Controls.Add(Me.cmbTYP)
        Me.grpSCN.Controls.Add(Me.lblTYP)
        Me.grpSCN.Controls.Add(Me.txtNAM)
        Me.grpSCN.Controls.Add(Me.lblNAM)
        Me.grpSCN.Location = New System.Drawing.Point(654, 276)
        Me.grpSCN.Name = "grpSCN"
        Me.grpSCN.Size = New System.Drawing.Size(332, 146)
        Me.grpSCN.TabIndex = 25
        Me.grpSCN.Text = "シーン"
        '
        'lblNAM
        '
        Me.lblNAM.AutoSize = True
        Me.lblNAM.Location = New System.Drawing.Point(8, 21)
        Me.lblNAM.Name = "lblNAM"
        Me.lblNAM.TabIndex = 26
        Me.lblNAM.Text = "シーン名"
        '
        'txtNAM
        '
        Me.txtNAM.Location = New System.Drawing.Point(64, 18)
        Me.txtNAM.Name = "txtNAM"
        Me.txtNAM.Size = New System.Drawing.Size(120, 19)
        Me.txtNAM.TabIndex = 27
        '
        'lblTYP
        '
        Me.lblTYP.AutoSize = True
        Me.lblTYP.Location = New System.Drawing.Point(194, 21)
        Me.lblTYP.Name = "lblTYP"
        Me.lblTYP.TabIndex = 28
        Me.lblTYP.Text = "種類"
        '
        'cmbTYP
        '
        Me.cmbTYP.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTYP.FormattingEnabled = True
        Me.cmbTYP.Items.AddRange(New Object() {"通常", "タイトル", "エンディング"})
        Me.cmbTYP.Location = New System.Drawing.Point(228, 18)
        Me.cmbTYP.Name = "cmbTYP"
        Me.cmbTYP.Size = New System.Drawing.Size(96, 20)
        Me.cmbTYP.TabIndex = 29
        '
        'lblAIM
        '
        Me.lblAIM.AutoSize = True
        Me.lblAIM.Location = New System.Drawing.Point(8, 47)
        Me.lblAIM.Name = "lblAIM"
        Me.lblAIM.TabIndex = 30
        Me.lblAIM.Text = "照準"
        '
        'cmbAIM
        '
        Me.cmbAIM.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAIM.FormattingEnabled = True
        Me.cmbAIM.Items.AddRange(New Object() {"照準入力のみ", "常に表示"})
        Me.cmbAIM.Location = New System.Drawing.Point(64, 44)
        Me.cmbAIM.Name = "cmbAIM"
        Me.cmbAIM.Size = New System.Drawing.Size(120, 20)
        Me.cmbAIM.TabIndex = 31
        '
        'lblBUL
        '
        Me.lblBUL.AutoSize = True
        Me.lblBUL.Location = New System.Drawing.Point(194, 47)
        Me.lblBUL.Name = "lblBUL"
        Me.lblBUL.TabIndex = 32
        Me.lblBUL.Text = "弾"
        '
        'cmbBUL
        '
        Me.cmbBUL.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBUL.FormattingEnabled = True
        Me.cmbBUL.Items.AddRange(New Object() {"炸裂", "ビーム", "ツインビーム"})
        Me.cmbBUL.Location = New System.Drawing.Point(228, 44)
        Me.cmbBUL.Name = "cmbBUL"
        Me.cmbBUL.Size = New System.Drawing.Size(96, 20)
        Me.cmbBUL.TabIndex = 33
        '
        'chkREN
        '
        Me.chkREN.AutoSize = True
        Me.chkREN.Location = New System.Drawing.Point(64, 72)
        Me.chkREN.Name = "chkREN"
        Me.chkREN.TabIndex = 34
        Me.chkREN.Text = "連射入力"
        Me.chkREN.UseVisualStyleBackColor = True
        '
        'btnADD
        '
        Me.btnADD.Location = New System.Drawing.Point(8, 100)
        Me.btnADD.Name = "btnADD"
        Me.btnADD.Size = New System.Drawing.Size(60, 28)
        Me.btnADD.TabIndex = 35
        Me.btnADD.Text = "追加"
        Me.btnADD.UseVisualStyleBackColor = True
        '
        'btnMOD
        '
        Me.btnMOD.Location = New System.Drawing.Point(72, 100)
        Me.btnMOD.Name = "btnMOD"
        Me.btnMOD.Size = New System.Drawing.Size(60, 28)
        Me.btnMOD.TabIndex = 36
        Me.btnMOD.Text = "変更"
        Me.btnMOD.UseVisualStyleBackColor = True
        '
        'btnDEL
        '
        Me.btnDEL.Location = New System.Drawing.Point(136, 100)
        Me.btnDEL.Name = "btnDEL"
        Me.btnDEL.Size = New System.Drawing.Size(60, 28)
        Me.btnDEL.TabIndex = 37
        Me.btnDEL.Text = "削除"
        Me.btnDEL.UseVisualStyleBackColor = True
        '
        'btnEVT
        '
        Me.btnEVT.Location = New System.Drawing.Point(200, 100)
        Me.btnEVT.Name = "btnEVT"
        Me.btnEVT.Size = New System.Drawing.Size(60, 28)
        Me.btnEVT.TabIndex = 38
        Me.btnEVT.Text = "イベント"
        Me.btnEVT.UseVisualStyleBackColor = True
        '
        'btnADJ
        '
        Me.btnADJ.Location = New System.Drawing.Point(264, 100)
        Me.btnADJ.Name = "btnADJ"
        Me.btnADJ.Size = New System.Drawing.Size(60, 28)
        Me.btnADJ.TabIndex = 39
        Me.btnADJ.Text = "時間調整"
        Me.btnADJ.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.chkSCR)
        Me.GroupBox3.Controls.Add(Me.chkLIV)
        Me.GroupBox3.Controls.Add(Me.lblVIW)
        Me.GroupBox3.Controls.Add(Me.lblOVR2)
        Me.GroupBox3.Controls.Add(Me.cmbOVR)
        Me.GroupBox3.Controls.Add(Me.lblOVR1)
        Me.GroupBox3.Controls.Add(Me.chkCMD)
        Me.GroupBox3.Controls.Add(Me.cmbZAN)
        Me.GroupBox3.Controls.Add(Me.lblZAN)
        Me.GroupBox3.Location = New System.Drawing.Point(654, 428)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(332, 120)
        Me.GroupBox3.TabIndex = 40
        Me.GroupBox3.Text = "ゲーム設定"
        '
        'lblZAN
        '
        Me.lblZAN.AutoSize = True
        Me.lblZAN.Location = New System.Drawing.Point(8, 21)
        Me.lblZAN.Name = "lblZAN"
        Me.lblZAN.TabIndex = 41
        Me.lblZAN.Text = "残機"
        '
        'cmbZAN
        '
        Me.cmbZAN.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbZAN.FormattingEnabled = True
        Me.cmbZAN.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23", "24", "25", "26", "27", "28", "29", "30", "31", "32", "33", "34", "35", "36", "37", "38", "39", "40", "41", "42", "43", "44", "45", "46", "47", "48", "49", "50", "51", "52", "53", "54", "55", "56", "57", "58", "59", "60", "61", "62", "63", "64", "65", "66", "67", "68", "69", "70", "71", "72", "73", "74", "75", "76", "77", "78", "79", "80", "81", "82", "83", "84", "85", "86", "87", "88", "89", "90", "91", "92", "93", "94", "95", "96", "97", "98", "99", "無制限"})
        Me.cmbZAN.Location = New System.Drawing.Point(64, 18)
        Me.cmbZAN.Name = "cmbZAN"
        Me.cmbZAN.Size = New System.Drawing.Size(80, 20)
        Me.cmbZAN.TabIndex = 42
        '
        'chkCMD
        '
        Me.chkCMD.AutoSize = True
        Me.chkCMD.Location = New System.Drawing.Point(160, 20)
        Me.chkCMD.Name = "chkCMD"
        Me.chkCMD.TabIndex = 43
        Me.chkCMD.Text = "コマンド表示"
        Me.chkCMD.UseVisualStyleBackColor = True
        '
        'lblOVR1
        '
        Me.lblOVR1.AutoSize = True
        Me.lblOVR1.Location = New System.Drawing.Point(8, 49)
        Me.lblOVR1.Name = "lblOVR1"
        Me.lblOVR1.TabIndex = 44
        Me.lblOVR1.Text = "ゲームオーバー"
        '
        'cmbOVR
        '
        Me.cmbOVR.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOVR.FormattingEnabled = True
        Me.cmbOVR.Location = New System.Drawing.Point(100, 46)
        Me.cmbOVR.Name = "cmbOVR"
        Me.cmbOVR.Size = New System.Drawing.Size(120, 20)
        Me.cmbOVR.TabIndex = 45
        '
        'lblOVR2
        '
        Me.lblOVR2.AutoSize = True
        Me.lblOVR2.Location = New System.Drawing.Point(226, 49)
        Me.lblOVR2.Name = "lblOVR2"
        Me.lblOVR2.TabIndex = 46
        Me.lblOVR2.Text = "シーンへ"
        '
        'lblVIW
        '
        Me.lblVIW.AutoSize = True
        Me.lblVIW.Location = New System.Drawing.Point(8, 79)
        Me.lblVIW.Name = "lblVIW"
        Me.lblVIW.TabIndex = 47
        Me.lblVIW.Text = "表示"
        '
        'chkLIV
        '
        Me.chkLIV.AutoSize = True
        Me.chkLIV.Location = New System.Drawing.Point(64, 78)
        Me.chkLIV.Name = "chkLIV"
        Me.chkLIV.TabIndex = 48
        Me.chkLIV.Text = "残機"
        Me.chkLIV.UseVisualStyleBackColor = True
        '
        'chkSCR
        '
        Me.chkSCR.AutoSize = True
        Me.chkSCR.Location = New System.Drawing.Point(130, 78)
        Me.chkSCR.Name = "chkSCR"
        Me.chkSCR.TabIndex = 49
        Me.chkSCR.Text = "スコア"
        Me.chkSCR.UseVisualStyleBackColor = True
        '
        'hscEVT
        '
        Me.hscEVT.LargeChange = 1
        Me.hscEVT.Location = New System.Drawing.Point(6, 492)
        Me.hscEVT.Name = "hscEVT"
        Me.hscEVT.Size = New System.Drawing.Size(640, 17)
        Me.hscEVT.TabIndex = 50
        '
        'btnMOV09
        '
        Me.btnMOV09.Location = New System.Drawing.Point(6, 514)
        Me.btnMOV09.Name = "btnMOV09"
        Me.btnMOV09.Size = New System.Drawing.Size(46, 40)
        Me.btnMOV09.TabIndex = 51
        Me.btnMOV09.Text = ""
        Me.btnMOV09.UseVisualStyleBackColor = True
        '
        'btnMOV10
        '
        Me.btnMOV10.Location = New System.Drawing.Point(54, 514)
        Me.btnMOV10.Name = "btnMOV10"
        Me.btnMOV10.Size = New System.Drawing.Size(46, 40)
        Me.btnMOV10.TabIndex = 52
        Me.btnMOV10.Text = ""
        Me.btnMOV10.UseVisualStyleBackColor = True
        '
        'btnMOV11
        '
        Me.btnMOV11.Location = New System.Drawing.Point(102, 514)
        Me.btnMOV11.Name = "btnMOV11"
        Me.btnMOV11.Size = New System.Drawing.Size(46, 40)
        Me.btnMOV11.TabIndex = 53
        Me.btnMOV11.Text = ""
        Me.btnMOV11.UseVisualStyleBackColor = True
        '
        'btnMOV12
        '
        Me.btnMOV12.Location = New System.Drawing.Point(150, 514)
        Me.btnMOV12.Name = "btnMOV12"
        Me.btnMOV12.Size = New System.Drawing.Size(46, 40)
        Me.btnMOV12.TabIndex = 54
        Me.btnMOV12.Text = ""
        Me.btnMOV12.UseVisualStyleBackColor = True
        '
        'btnMOV13
        '
        Me.btnMOV13.Location = New System.Drawing.Point(314, 514)
        Me.btnMOV13.Name = "btnMOV13"
        Me.btnMOV13.Size = New System.Drawing.Size(46, 40)
        Me.btnMOV13.TabIndex = 55
        Me.btnMOV13.Text = ""
        Me.btnMOV13.UseVisualStyleBackColor = True
        '
        'btnMOV14
        '
        Me.btnMOV14.Location = New System.Drawing.Point(362, 514)
        Me.btnMOV14.Name = "btnMOV14"
        Me.btnMOV14.Size = New System.Drawing.Size(46, 40)
        Me.btnMOV14.TabIndex = 56
        Me.btnMOV14.Text = ""
        Me.btnMOV14.UseVisualStyleBackColor = True
        '
        'btnMOV15
        '
        Me.btnMOV15.Location = New System.Drawing.Point(410, 514)
        Me.btnMOV15.Name = "btnMOV15"
        Me.btnMOV15.Size = New System.Drawing.Size(46, 40)
        Me.btnMOV15.TabIndex = 57
        Me.btnMOV15.Text = ""
        Me.btnMOV15.UseVisualStyleBackColor = True
        '
        'btnMOV16
        '
        Me.btnMOV16.Location = New System.Drawing.Point(458, 514)
        Me.btnMOV16.Name = "btnMOV16"
        Me.btnMOV16.Size = New System.Drawing.Size(46, 40)
        Me.btnMOV16.TabIndex = 58
        Me.btnMOV16.Text = ""
        Me.btnMOV16.UseVisualStyleBackColor = True
        '
        'btnPLY02
        '
        Me.btnPLY02.Location = New System.Drawing.Point(200, 514)
        Me.btnPLY02.Name = "btnPLY02"
        Me.btnPLY02.Size = New System.Drawing.Size(54, 40)
        Me.btnPLY02.TabIndex = 59
        Me.btnPLY02.Text = "再生"
        Me.btnPLY02.UseVisualStyleBackColor = True
        '
        'btnSTP02
        '
        Me.btnSTP02.Location = New System.Drawing.Point(256, 514)
        Me.btnSTP02.Name = "btnSTP02"
        Me.btnSTP02.Size = New System.Drawing.Size(54, 40)
        Me.btnSTP02.TabIndex = 60
        Me.btnSTP02.Text = "停止"
        Me.btnSTP02.UseVisualStyleBackColor = True
        '
        'lblSCN
        '
        Me.lblSCN.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSCN.AutoSize = True
        Me.lblSCN.Location = New System.Drawing.Point(654, 8)
        Me.lblSCN.Name = "lblSCN"
        Me.lblSCN.TabIndex = 61
        Me.lblSCN.Text = "シーン"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(654, 31)
        Me.Label12.Name = "Label12"
        Me.Label12.TabIndex = 62
        Me.Label12.Text = "時間"
        '
        'cmbEVT
        '
        Me.cmbEVT.FormattingEnabled = True
        Me.cmbEVT.Location = New System.Drawing.Point(690, 28)
        Me.cmbEVT.Name = "cmbEVT"
        Me.cmbEVT.Size = New System.Drawing.Size(120, 20)
        Me.cmbEVT.TabIndex = 63
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(816, 31)
        Me.Label4.Name = "Label4"
        Me.Label4.TabIndex = 64
        Me.Label4.Text = "ミリ秒"
        '
        'grpEVT
        '
        Me.grpEVT.Controls.Add(Me.txtHIG)
        Me.grpEVT.Controls.Add(Me.lblHIG)
        Me.grpEVT.Controls.Add(Me.txtWID)
        Me.grpEVT.Controls.Add(Me.lblWID)
        Me.grpEVT.Controls.Add(Me.txtTOP)
        Me.grpEVT.Controls.Add(Me.lblTOP)
        Me.grpEVT.Controls.Add(Me.txtLFT)
        Me.grpEVT.Controls.Add(Me.lblLFT)
        Me.grpEVT.Controls.Add(Me.chkBGM)
        Me.grpEVT.Controls.Add(Me.btnMUS)
        Me.grpEVT.Controls.Add(Me.txtMUS)
        Me.grpEVT.Controls.Add(Me.rdoEVT5)
        Me.grpEVT.Controls.Add(Me.rdoEVT4)
        Me.grpEVT.Controls.Add(Me.cmbTIM2)
        Me.grpEVT.Controls.Add(Me.lblTIM2)
        Me.grpEVT.Controls.Add(Me.cmbORD)
        Me.grpEVT.Controls.Add(Me.lblORD)
        Me.grpEVT.Controls.Add(Me.btnPIC)
        Me.grpEVT.Controls.Add(Me.txtPIC)
        Me.grpEVT.Controls.Add(Me.rdoEVT3)
        Me.grpEVT.Controls.Add(Me.lstNG)
        Me.grpEVT.Controls.Add(Me.lstOK)
        Me.grpEVT.Controls.Add(Me.lblRND3)
        Me.grpEVT.Controls.Add(Me.chkNG)
        Me.grpEVT.Controls.Add(Me.lblRND2)
        Me.grpEVT.Controls.Add(Me.chkOK)
        Me.grpEVT.Controls.Add(Me.cmbTIM1)
        Me.grpEVT.Controls.Add(Me.lblTIM1)
        Me.grpEVT.Controls.Add(Me.cmbCMD)
        Me.grpEVT.Controls.Add(Me.rdoEVT2)
        Me.grpEVT.Controls.Add(Me.lstSCN)
        Me.grpEVT.Controls.Add(Me.lblRND1)
        Me.grpEVT.Controls.Add(Me.rdoEVT1)
        Me.grpEVT.Location = New System.Drawing.Point(654, 52)
        Me.grpEVT.Name = "grpEVT"
        Me.grpEVT.Size = New System.Drawing.Size(332, 382)
        Me.grpEVT.TabIndex = 65
        Me.grpEVT.Text = "イベント"
        '
        'rdoEVT1
        '
        Me.rdoEVT1.Checked = True
        Me.rdoEVT1.AutoSize = True
        Me.rdoEVT1.Location = New System.Drawing.Point(8, 18)
        Me.rdoEVT1.Name = "rdoEVT1"
        Me.rdoEVT1.TabIndex = 66
        Me.rdoEVT1.Text = "ジャンプ"
        Me.rdoEVT1.UseVisualStyleBackColor = True
        '
        'lblRND1
        '
        Me.lblRND1.ForeColor = System.Drawing.Color.Red
        Me.lblRND1.AutoSize = True
        Me.lblRND1.Location = New System.Drawing.Point(100, 20)
        Me.lblRND1.Name = "lblRND1"
        Me.lblRND1.TabIndex = 67
        Me.lblRND1.Text = "ランダム"
        '
        'lstSCN
        '
        Me.lstSCN.FormattingEnabled = True
        Me.lstSCN.ItemHeight = 12
        Me.lstSCN.Location = New System.Drawing.Point(24, 38)
        Me.lstSCN.Name = "lstSCN"
        Me.lstSCN.Size = New System.Drawing.Size(300, 52)
        Me.lstSCN.TabIndex = 68
        Me.lstSCN.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        '
        'rdoEVT2
        '
        Me.rdoEVT2.AutoSize = True
        Me.rdoEVT2.Location = New System.Drawing.Point(8, 98)
        Me.rdoEVT2.Name = "rdoEVT2"
        Me.rdoEVT2.TabIndex = 69
        Me.rdoEVT2.Text = "入力"
        Me.rdoEVT2.UseVisualStyleBackColor = True
        '
        'cmbCMD
        '
        Me.cmbCMD.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCMD.FormattingEnabled = True
        Me.cmbCMD.Items.AddRange(New Object() {"左", "上", "右", "下", "左上", "右上", "左下", "右下", "ボタン1", "ボタン2", "ボタン3", "照準"})
        Me.cmbCMD.Location = New System.Drawing.Point(70, 96)
        Me.cmbCMD.Name = "cmbCMD"
        Me.cmbCMD.Size = New System.Drawing.Size(90, 20)
        Me.cmbCMD.TabIndex = 70
        '
        'lblTIM1
        '
        Me.lblTIM1.AutoSize = True
        Me.lblTIM1.Location = New System.Drawing.Point(170, 99)
        Me.lblTIM1.Name = "lblTIM1"
        Me.lblTIM1.TabIndex = 71
        Me.lblTIM1.Text = "制限時間(秒)"
        '
        'cmbTIM1
        '
        Me.cmbTIM1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTIM1.FormattingEnabled = True
        Me.cmbTIM1.Items.AddRange(New Object() {"0.5", "1", "1.5", "2", "2.5", "3", "4", "5", "無制限"})
        Me.cmbTIM1.Location = New System.Drawing.Point(254, 96)
        Me.cmbTIM1.Name = "cmbTIM1"
        Me.cmbTIM1.Size = New System.Drawing.Size(70, 20)
        Me.cmbTIM1.TabIndex = 72
        '
        'chkOK
        '
        Me.chkOK.AutoSize = True
        Me.chkOK.Location = New System.Drawing.Point(24, 122)
        Me.chkOK.Name = "chkOK"
        Me.chkOK.TabIndex = 73
        Me.chkOK.Text = "成功"
        Me.chkOK.UseVisualStyleBackColor = True
        '
        'lblRND2
        '
        Me.lblRND2.ForeColor = System.Drawing.Color.Red
        Me.lblRND2.AutoSize = True
        Me.lblRND2.Location = New System.Drawing.Point(80, 123)
        Me.lblRND2.Name = "lblRND2"
        Me.lblRND2.TabIndex = 74
        Me.lblRND2.Text = "ランダム"
        '
        'chkNG
        '
        Me.chkNG.AutoSize = True
        Me.chkNG.Location = New System.Drawing.Point(178, 122)
        Me.chkNG.Name = "chkNG"
        Me.chkNG.TabIndex = 75
        Me.chkNG.Text = "失敗"
        Me.chkNG.UseVisualStyleBackColor = True
        '
        'lblRND3
        '
        Me.lblRND3.ForeColor = System.Drawing.Color.Red
        Me.lblRND3.AutoSize = True
        Me.lblRND3.Location = New System.Drawing.Point(234, 123)
        Me.lblRND3.Name = "lblRND3"
        Me.lblRND3.TabIndex = 76
        Me.lblRND3.Text = "ランダム"
        '
        'lstOK
        '
        Me.lstOK.FormattingEnabled = True
        Me.lstOK.ItemHeight = 12
        Me.lstOK.Location = New System.Drawing.Point(24, 142)
        Me.lstOK.Name = "lstOK"
        Me.lstOK.Size = New System.Drawing.Size(146, 64)
        Me.lstOK.TabIndex = 77
        Me.lstOK.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        '
        'lstNG
        '
        Me.lstNG.FormattingEnabled = True
        Me.lstNG.ItemHeight = 12
        Me.lstNG.Location = New System.Drawing.Point(178, 142)
        Me.lstNG.Name = "lstNG"
        Me.lstNG.Size = New System.Drawing.Size(146, 64)
        Me.lstNG.TabIndex = 78
        Me.lstNG.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        '
        'rdoEVT3
        '
        Me.rdoEVT3.AutoSize = True
        Me.rdoEVT3.Location = New System.Drawing.Point(8, 216)
        Me.rdoEVT3.Name = "rdoEVT3"
        Me.rdoEVT3.TabIndex = 79
        Me.rdoEVT3.Text = "画像"
        Me.rdoEVT3.UseVisualStyleBackColor = True
        '
        'txtPIC
        '
        Me.txtPIC.Location = New System.Drawing.Point(70, 214)
        Me.txtPIC.Name = "txtPIC"
        Me.txtPIC.Size = New System.Drawing.Size(222, 19)
        Me.txtPIC.TabIndex = 80
        '
        'btnPIC
        '
        Me.btnPIC.Location = New System.Drawing.Point(296, 212)
        Me.btnPIC.Name = "btnPIC"
        Me.btnPIC.Size = New System.Drawing.Size(28, 23)
        Me.btnPIC.TabIndex = 81
        Me.btnPIC.Text = "..."
        Me.btnPIC.UseVisualStyleBackColor = True
        '
        'lblORD
        '
        Me.lblORD.AutoSize = True
        Me.lblORD.Location = New System.Drawing.Point(24, 243)
        Me.lblORD.Name = "lblORD"
        Me.lblORD.TabIndex = 82
        Me.lblORD.Text = "表示順"
        '
        'cmbORD
        '
        Me.cmbORD.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbORD.FormattingEnabled = True
        Me.cmbORD.Items.AddRange(New Object() {"前景", "背景1", "背景2", "背景3"})
        Me.cmbORD.Location = New System.Drawing.Point(70, 240)
        Me.cmbORD.Name = "cmbORD"
        Me.cmbORD.Size = New System.Drawing.Size(90, 20)
        Me.cmbORD.TabIndex = 83
        '
        'lblTIM2
        '
        Me.lblTIM2.AutoSize = True
        Me.lblTIM2.Location = New System.Drawing.Point(170, 243)
        Me.lblTIM2.Name = "lblTIM2"
        Me.lblTIM2.TabIndex = 84
        Me.lblTIM2.Text = "表示時間(秒)"
        '
        'cmbTIM2
        '
        Me.cmbTIM2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTIM2.FormattingEnabled = True
        Me.cmbTIM2.Items.AddRange(New Object() {"0.5", "1", "1.5", "2", "2.5", "3", "4", "5", "10", "無制限"})
        Me.cmbTIM2.Location = New System.Drawing.Point(254, 240)
        Me.cmbTIM2.Name = "cmbTIM2"
        Me.cmbTIM2.Size = New System.Drawing.Size(70, 20)
        Me.cmbTIM2.TabIndex = 85
        '
        'rdoEVT4
        '
        Me.rdoEVT4.AutoSize = True
        Me.rdoEVT4.Location = New System.Drawing.Point(8, 268)
        Me.rdoEVT4.Name = "rdoEVT4"
        Me.rdoEVT4.TabIndex = 86
        Me.rdoEVT4.Text = "ミス"
        Me.rdoEVT4.UseVisualStyleBackColor = True
        '
        'rdoEVT5
        '
        Me.rdoEVT5.AutoSize = True
        Me.rdoEVT5.Location = New System.Drawing.Point(8, 294)
        Me.rdoEVT5.Name = "rdoEVT5"
        Me.rdoEVT5.TabIndex = 87
        Me.rdoEVT5.Text = "音楽"
        Me.rdoEVT5.UseVisualStyleBackColor = True
        '
        'txtMUS
        '
        Me.txtMUS.Location = New System.Drawing.Point(70, 292)
        Me.txtMUS.Name = "txtMUS"
        Me.txtMUS.Size = New System.Drawing.Size(222, 19)
        Me.txtMUS.TabIndex = 88
        '
        'btnMUS
        '
        Me.btnMUS.Location = New System.Drawing.Point(296, 290)
        Me.btnMUS.Name = "btnMUS"
        Me.btnMUS.Size = New System.Drawing.Size(28, 23)
        Me.btnMUS.TabIndex = 89
        Me.btnMUS.Text = "..."
        Me.btnMUS.UseVisualStyleBackColor = True
        '
        'chkBGM
        '
        Me.chkBGM.AutoSize = True
        Me.chkBGM.Location = New System.Drawing.Point(70, 318)
        Me.chkBGM.Name = "chkBGM"
        Me.chkBGM.TabIndex = 90
        Me.chkBGM.Text = "BGM(繰り返し)"
        Me.chkBGM.UseVisualStyleBackColor = True
        '
        'lblLFT
        '
        Me.lblLFT.AutoSize = True
        Me.lblLFT.Location = New System.Drawing.Point(8, 351)
        Me.lblLFT.Name = "lblLFT"
        Me.lblLFT.TabIndex = 91
        Me.lblLFT.Text = "X"
        '
        'txtLFT
        '
        Me.txtLFT.Location = New System.Drawing.Point(22, 348)
        Me.txtLFT.Name = "txtLFT"
        Me.txtLFT.Size = New System.Drawing.Size(50, 19)
        Me.txtLFT.TabIndex = 92
        '
        'lblTOP
        '
        Me.lblTOP.AutoSize = True
        Me.lblTOP.Location = New System.Drawing.Point(82, 351)
        Me.lblTOP.Name = "lblTOP"
        Me.lblTOP.TabIndex = 93
        Me.lblTOP.Text = "Y"
        '
        'txtTOP
        '
        Me.txtTOP.Location = New System.Drawing.Point(96, 348)
        Me.txtTOP.Name = "txtTOP"
        Me.txtTOP.Size = New System.Drawing.Size(50, 19)
        Me.txtTOP.TabIndex = 94
        '
        'lblWID
        '
        Me.lblWID.AutoSize = True
        Me.lblWID.Location = New System.Drawing.Point(156, 351)
        Me.lblWID.Name = "lblWID"
        Me.lblWID.TabIndex = 95
        Me.lblWID.Text = "幅"
        '
        'txtWID
        '
        Me.txtWID.Location = New System.Drawing.Point(174, 348)
        Me.txtWID.Name = "txtWID"
        Me.txtWID.Size = New System.Drawing.Size(50, 19)
        Me.txtWID.TabIndex = 96
        '
        'lblHIG
        '
        Me.lblHIG.AutoSize = True
        Me.lblHIG.Location = New System.Drawing.Point(234, 351)
        Me.lblHIG.Name = "lblHIG"
        Me.lblHIG.TabIndex = 97
        Me.lblHIG.Text = "高さ"
        '
        'txtHIG
        '
        Me.txtHIG.Location = New System.Drawing.Point(262, 348)
        Me.txtHIG.Name = "txtHIG"
        Me.txtHIG.Size = New System.Drawing.Size(50, 19)
        Me.txtHIG.TabIndex = 98
        '
        'btnUPD
        '
        Me.btnUPD.Location = New System.Drawing.Point(654, 440)
        Me.btnUPD.Name = "btnUPD"
        Me.btnUPD.Size = New System.Drawing.Size(80, 28)
        Me.btnUPD.TabIndex = 99
        Me.btnUPD.Text = "登録"
        Me.btnUPD.UseVisualStyleBackColor = True
        '
        'btnDEL2
        '
        Me.btnDEL2.Location = New System.Drawing.Point(740, 440)
        Me.btnDEL2.Name = "btnDEL2"
        Me.btnDEL2.Size = New System.Drawing.Size(80, 28)
        Me.btnDEL2.TabIndex = 100
        Me.btnDEL2.Text = "削除"
        Me.btnDEL2.UseVisualStyleBackColor = True
        '
        'btnBAK
        '
        Me.btnBAK.Location = New System.Drawing.Point(906, 440)
        Me.btnBAK.Name = "btnBAK"
        Me.btnBAK.Size = New System.Drawing.Size(80, 28)
        Me.btnBAK.TabIndex = 101
        Me.btnBAK.Text = "戻る"
        Me.btnBAK.UseVisualStyleBackColor = True
        '
        'timNOW
        '
        Me.timNOW.Enabled = True
        Me.timNOW.Interval = 100
        '
        'frmSET
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(1000, 617)
        Me.Controls.Add(Me.tabSET)
        Me.Controls.Add(Me.mstMNU)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MainMenuStrip = Me.mstMNU
        Me.MaximizeBox = False
        Me.Name = "frmSET"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "設定"
        Me.mstMNU.ResumeLayout(False)
        Me.mstMNU.PerformLayout()
        Me.tabSET.ResumeLayout(False)
        Me.tabSCN.ResumeLayout(False)
        Me.tabSCN.PerformLayout()
        Me.pnlMOV.ResumeLayout(False)
        Me.grpSCN.ResumeLayout(False)
        Me.grpSCN.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.tabEVT.ResumeLayout(False)
        Me.tabEVT.PerformLayout()
        Me.grpEVT.ResumeLayout(False)
        Me.grpEVT.PerformLayout()
        CType(Me.picPOS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picMOV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents mstMNU As System.Windows.Forms.MenuStrip
    Friend WithEvents ファイルFToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ファイルを新規作成FToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 設定を開くToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 上書き保存ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 名前を付けて保存ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents 閉じるToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmFILE As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmOPN As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmSAV As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmCLOSE As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tabEVT As System.Windows.Forms.TabPage
    Friend WithEvents tabSCN As System.Windows.Forms.TabPage
    Friend WithEvents tabSET As System.Windows.Forms.TabControl
    Friend WithEvents lblSCN As System.Windows.Forms.Label
    Friend WithEvents grpEVT As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents lblOVR1 As System.Windows.Forms.Label
    Friend WithEvents cmbOVR As System.Windows.Forms.ComboBox
    Friend WithEvents chkCMD As System.Windows.Forms.CheckBox
    Friend WithEvents lblZAN As System.Windows.Forms.Label
    Friend WithEvents cmbZAN As System.Windows.Forms.ComboBox
    Friend WithEvents grpSCN As System.Windows.Forms.GroupBox
    Friend WithEvents btnFLE As System.Windows.Forms.Button
    Friend WithEvents txtFLE As System.Windows.Forms.TextBox
    Friend WithEvents btnMOV05 As System.Windows.Forms.Button
    Friend WithEvents btnMOV06 As System.Windows.Forms.Button
    Friend WithEvents btnMOV04 As System.Windows.Forms.Button
    Friend WithEvents btnMOV03 As System.Windows.Forms.Button
    Friend WithEvents btnBAK As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblTIM2 As System.Windows.Forms.Label
    Friend WithEvents cmbTIM2 As System.Windows.Forms.ComboBox
    Friend WithEvents btnPIC As System.Windows.Forms.Button
    Friend WithEvents rdoEVT3 As System.Windows.Forms.RadioButton
    Friend WithEvents btnDEL2 As System.Windows.Forms.Button
    Friend WithEvents txtPIC As System.Windows.Forms.TextBox
    Friend WithEvents chkNG As System.Windows.Forms.CheckBox
    Friend WithEvents chkOK As System.Windows.Forms.CheckBox
    Friend WithEvents cmbEVT As System.Windows.Forms.ComboBox
    Friend WithEvents btnUPD As System.Windows.Forms.Button
    Friend WithEvents cmbCMD As System.Windows.Forms.ComboBox
    Friend WithEvents lstNG As System.Windows.Forms.ListBox
    Friend WithEvents lstOK As System.Windows.Forms.ListBox
    Friend WithEvents lstSCN As System.Windows.Forms.ListBox
    Friend WithEvents rdoEVT2 As System.Windows.Forms.RadioButton
    Friend WithEvents rdoEVT1 As System.Windows.Forms.RadioButton
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents lblTIM1 As System.Windows.Forms.Label
    Friend WithEvents cmbTIM1 As System.Windows.Forms.ComboBox
    Friend WithEvents btnEVT As System.Windows.Forms.Button
    Friend WithEvents btnMOD As System.Windows.Forms.Button
    Friend WithEvents btnADD As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblTYP As System.Windows.Forms.Label
    Friend WithEvents lstSAV As System.Windows.Forms.ListView
        Friend WithEvents clhORD As System.Windows.Forms.ColumnHeader
        Friend WithEvents clhSCN As System.Windows.Forms.ColumnHeader
        Friend WithEvents clhFRM As System.Windows.Forms.ColumnHeader
        Friend WithEvents clhTYP As System.Windows.Forms.ColumnHeader
        Friend WithEvents clhTO As System.Windows.Forms.ColumnHeader
    Friend WithEvents cmbTYP As System.Windows.Forms.ComboBox
    Friend WithEvents txtNAM As System.Windows.Forms.TextBox
    Friend WithEvents lblNOW As System.Windows.Forms.Label
    Friend WithEvents lblALL As System.Windows.Forms.Label
    Friend WithEvents lblNAM As System.Windows.Forms.Label
    Friend WithEvents lblRND3 As System.Windows.Forms.Label
    Friend WithEvents lblRND2 As System.Windows.Forms.Label
    Friend WithEvents lblRND1 As System.Windows.Forms.Label
    Friend WithEvents rdoEVT4 As System.Windows.Forms.RadioButton
    Friend WithEvents btnDEL As System.Windows.Forms.Button
    Friend WithEvents btnMOV08 As System.Windows.Forms.Button
    Friend WithEvents btnMOV07 As System.Windows.Forms.Button
    Friend WithEvents btnMOV01 As System.Windows.Forms.Button
    Friend WithEvents btnMOV02 As System.Windows.Forms.Button
    Friend WithEvents btnMOV16 As System.Windows.Forms.Button
    Friend WithEvents btnMOV15 As System.Windows.Forms.Button
    Friend WithEvents btnMOV09 As System.Windows.Forms.Button
    Friend WithEvents btnMOV10 As System.Windows.Forms.Button
    Friend WithEvents btnMOV13 As System.Windows.Forms.Button
    Friend WithEvents btnMOV14 As System.Windows.Forms.Button
    Friend WithEvents btnMOV12 As System.Windows.Forms.Button
    Friend WithEvents btnMOV11 As System.Windows.Forms.Button
    Friend WithEvents cmbORD As System.Windows.Forms.ComboBox
    Friend WithEvents lblORD As System.Windows.Forms.Label
    Friend WithEvents pnlMOV As System.Windows.Forms.Panel
    Friend WithEvents picPOS As System.Windows.Forms.PictureBox
    Friend WithEvents picMOV As System.Windows.Forms.PictureBox
    Friend WithEvents btnSTP01 As System.Windows.Forms.Button
    Friend WithEvents btnPLY01 As System.Windows.Forms.Button
    Friend WithEvents timNOW As System.Windows.Forms.Timer
    Friend WithEvents hscMOV As System.Windows.Forms.HScrollBar
    Friend WithEvents hscEVT As System.Windows.Forms.HScrollBar
    Friend WithEvents btnSTP02 As System.Windows.Forms.Button
    Friend WithEvents btnPLY02 As System.Windows.Forms.Button
    Friend WithEvents txtWID As System.Windows.Forms.TextBox
    Friend WithEvents lblHIG As System.Windows.Forms.Label
    Friend WithEvents txtHIG As System.Windows.Forms.TextBox
    Friend WithEvents lblWID As System.Windows.Forms.Label
    Friend WithEvents txtTOP As System.Windows.Forms.TextBox
    Friend WithEvents lblTOP As System.Windows.Forms.Label
    Friend WithEvents txtLFT As System.Windows.Forms.TextBox
    Friend WithEvents lblLFT As System.Windows.Forms.Label
    Friend WithEvents lblOVR2 As System.Windows.Forms.Label
    Friend WithEvents btnMUS As System.Windows.Forms.Button
    Friend WithEvents rdoEVT5 As System.Windows.Forms.RadioButton
        Friend WithEvents txtMUS As System.Windows.Forms.TextBox
        Friend WithEvents chkREN As System.Windows.Forms.CheckBox
End Class
