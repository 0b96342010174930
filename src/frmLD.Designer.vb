<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLD
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLD))
        Me.mstMNU = New System.Windows.Forms.MenuStrip()
        Me.tsmFILE = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmSTART = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmPAUSE = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmRESET = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmCLOSE = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmSIZE = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsm640 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsm800 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsm1024 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsm1280 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsm1600 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmOPTION = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmSET = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmDEBUG = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmHELP = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmCON = New System.Windows.Forms.ToolStripMenuItem()
        Me.timCHK = New System.Windows.Forms.Timer(Me.components)
        Me.imlHNT = New System.Windows.Forms.ImageList(Me.components)
        Me.picCAN = New System.Windows.Forms.PictureBox()
        Me.mstMNU.SuspendLayout()
        CType(Me.picCAN, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'mstMNU
        '
        Me.mstMNU.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmFILE, Me.tsmSIZE, Me.tsmOPTION, Me.tsmHELP})
        Me.mstMNU.Location = New System.Drawing.Point(0, 0)
        Me.mstMNU.Name = "mstMNU"
        Me.mstMNU.Size = New System.Drawing.Size(573, 24)
        Me.mstMNU.TabIndex = 8
        Me.mstMNU.Text = "MenuStrip1"
        '
        'tsmFILE
        '
        Me.tsmFILE.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmSTART, Me.tsmPAUSE, Me.tsmRESET, Me.ToolStripSeparator1, Me.tsmCLOSE})
        Me.tsmFILE.Name = "tsmFILE"
        Me.tsmFILE.Size = New System.Drawing.Size(70, 20)
        Me.tsmFILE.Text = "ファイル(&F)"
        '
        'tsmSTART
        '
        Me.tsmSTART.Name = "tsmSTART"
        Me.tsmSTART.Size = New System.Drawing.Size(124, 22)
        Me.tsmSTART.Text = "開始(&O)"
        '
        'tsmPAUSE
        '
        Me.tsmPAUSE.Name = "tsmPAUSE"
        Me.tsmPAUSE.Size = New System.Drawing.Size(124, 22)
        Me.tsmPAUSE.Text = "中断(&S)"
        '
        'tsmRESET
        '
        Me.tsmRESET.Name = "tsmRESET"
        Me.tsmRESET.Size = New System.Drawing.Size(124, 22)
        Me.tsmRESET.Text = "リセット(&R)"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(121, 6)
        '
        'tsmCLOSE
        '
        Me.tsmCLOSE.Name = "tsmCLOSE"
        Me.tsmCLOSE.Size = New System.Drawing.Size(124, 22)
        Me.tsmCLOSE.Text = "終了(&X)"
        '
        'tsmSIZE
        '
        Me.tsmSIZE.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsm640, Me.tsm800, Me.tsm1024, Me.tsm1280, Me.tsm1600})
        Me.tsmSIZE.Name = "tsmSIZE"
        Me.tsmSIZE.Size = New System.Drawing.Size(90, 20)
        Me.tsmSIZE.Text = "画面サイズ(&S)"
        '
        'tsm640
        '
        Me.tsm640.Name = "tsm640"
        Me.tsm640.Size = New System.Drawing.Size(152, 22)
        Me.tsm640.Text = "640 x 480"
        '
        'tsm800
        '
        Me.tsm800.Name = "tsm800"
        Me.tsm800.Size = New System.Drawing.Size(152, 22)
        Me.tsm800.Text = "800 x 600"
        '
        'tsm1024
        '
        Me.tsm1024.Name = "tsm1024"
        Me.tsm1024.Size = New System.Drawing.Size(152, 22)
        Me.tsm1024.Text = "1024 x 768"
        '
        'tsm1280
        '
        Me.tsm1280.Name = "tsm1280"
        Me.tsm1280.Size = New System.Drawing.Size(152, 22)
        Me.tsm1280.Text = "1280 x 960"
        '
        'tsm1600
        '
        Me.tsm1600.Name = "tsm1600"
        Me.tsm1600.Size = New System.Drawing.Size(152, 22)
        Me.tsm1600.Text = "1600 x 1200"
        '
        'tsmOPTION
        '
        Me.tsmOPTION.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmSET, Me.tsmDEBUG})
        Me.tsmOPTION.Name = "tsmOPTION"
        Me.tsmOPTION.Size = New System.Drawing.Size(81, 20)
        Me.tsmOPTION.Text = "オプション(&O)"
        '
        'tsmSET
        '
        Me.tsmSET.Name = "tsmSET"
        Me.tsmSET.ShortcutKeyDisplayString = ""
        Me.tsmSET.Size = New System.Drawing.Size(156, 22)
        Me.tsmSET.Text = "設定(&S)"
        '
        'tsmDEBUG
        '
        Me.tsmDEBUG.Name = "tsmDEBUG"
        Me.tsmDEBUG.Size = New System.Drawing.Size(156, 22)
        Me.tsmDEBUG.Text = "デバッグモード(&D)"
        '
        'tsmHELP
        '
        Me.tsmHELP.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmCON})
        Me.tsmHELP.Name = "tsmHELP"
        Me.tsmHELP.Size = New System.Drawing.Size(67, 20)
        Me.tsmHELP.Text = "ヘルプ(&H)"
        '
        'tsmCON
        '
        Me.tsmCON.Name = "tsmCON"
        Me.tsmCON.ShortcutKeyDisplayString = "F1"
        Me.tsmCON.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.tsmCON.Size = New System.Drawing.Size(137, 22)
        Me.tsmCON.Text = "目次(&C)"
        '
        'timCHK
        '
        Me.timCHK.Interval = 10
        '
        'imlHNT
        '
        Me.imlHNT.ImageStream = CType(resources.GetObject("imlHNT.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlHNT.TransparentColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.imlHNT.Images.SetKeyName(0, "left.bmp")
        Me.imlHNT.Images.SetKeyName(1, "up.bmp")
        Me.imlHNT.Images.SetKeyName(2, "right.bmp")
        Me.imlHNT.Images.SetKeyName(3, "down.bmp")
        Me.imlHNT.Images.SetKeyName(4, "upperleft.bmp")
        Me.imlHNT.Images.SetKeyName(5, "upperright.bmp")
        Me.imlHNT.Images.SetKeyName(6, "lowerleft.bmp")
        Me.imlHNT.Images.SetKeyName(7, "lowerright.bmp")
        Me.imlHNT.Images.SetKeyName(8, "button1.bmp")
        Me.imlHNT.Images.SetKeyName(9, "button2.bmp")
        Me.imlHNT.Images.SetKeyName(10, "button3.bmp")
        Me.imlHNT.Images.SetKeyName(11, "crosshair.bmp")
        '
        'picCAN
        '
        Me.picCAN.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picCAN.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.picCAN.Location = New System.Drawing.Point(0, 24)
        Me.picCAN.Name = "picCAN"
        Me.picCAN.Size = New System.Drawing.Size(573, 413)
        Me.picCAN.TabIndex = 9
        Me.picCAN.TabStop = False
        '
        'frmLD
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(573, 437)
        Me.Controls.Add(Me.picCAN)
        Me.Controls.Add(Me.mstMNU)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmLD"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "VelteRex"
        Me.TransparencyKey = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.mstMNU.ResumeLayout(False)
        Me.mstMNU.PerformLayout()
        CType(Me.picCAN, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents mstMNU As System.Windows.Forms.MenuStrip
    Friend WithEvents tsmFILE As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmSTART As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmCLOSE As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmOPTION As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmSET As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmHELP As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmCON As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents timCHK As System.Windows.Forms.Timer
    Friend WithEvents imlHNT As System.Windows.Forms.ImageList
    Friend WithEvents tsmPAUSE As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmRESET As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmSIZE As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsm640 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsm800 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsm1024 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsm1280 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmDEBUG As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents picCAN As System.Windows.Forms.PictureBox
    Friend WithEvents tsm1600 As System.Windows.Forms.ToolStripMenuItem
End Class
