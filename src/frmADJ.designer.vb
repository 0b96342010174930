<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmADJ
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

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblNAM = New System.Windows.Forms.Label()
        Me.lblIKOU = New System.Windows.Forms.Label()
        Me.txtMSEC = New System.Windows.Forms.TextBox()
        Me.lblMSEC = New System.Windows.Forms.Label()
        Me.rdoPRV = New System.Windows.Forms.RadioButton()
        Me.rdoNXT = New System.Windows.Forms.RadioButton()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.lblSFT = New System.Windows.Forms.Label()
        Me.btnCAN = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblNAM
        '
        Me.lblNAM.Location = New System.Drawing.Point(10, 9)
        Me.lblNAM.Name = "lblNAM"
        Me.lblNAM.Size = New System.Drawing.Size(118, 12)
        Me.lblNAM.TabIndex = 114
        Me.lblNAM.Text = "Label1"
        '
        'lblIKOU
        '
        Me.lblIKOU.AutoSize = True
        Me.lblIKOU.Location = New System.Drawing.Point(134, 9)
        Me.lblIKOU.Name = "lblIKOU"
        Me.lblIKOU.Size = New System.Drawing.Size(77, 12)
        Me.lblIKOU.TabIndex = 115
        Me.lblIKOU.Text = "以降のシーンを"
        '
        'txtMSEC
        '
        Me.txtMSEC.Location = New System.Drawing.Point(12, 34)
        Me.txtMSEC.Name = "txtMSEC"
        Me.txtMSEC.Size = New System.Drawing.Size(116, 19)
        Me.txtMSEC.TabIndex = 116
        '
        'lblMSEC
        '
        Me.lblMSEC.AutoSize = True
        Me.lblMSEC.Location = New System.Drawing.Point(134, 37)
        Me.lblMSEC.Name = "lblMSEC"
        Me.lblMSEC.Size = New System.Drawing.Size(31, 12)
        Me.lblMSEC.TabIndex = 117
        Me.lblMSEC.Text = "ミリ秒"
        '
        'rdoPRV
        '
        Me.rdoPRV.AutoSize = True
        Me.rdoPRV.Checked = True
        Me.rdoPRV.Location = New System.Drawing.Point(12, 71)
        Me.rdoPRV.Name = "rdoPRV"
        Me.rdoPRV.Size = New System.Drawing.Size(35, 16)
        Me.rdoPRV.TabIndex = 118
        Me.rdoPRV.TabStop = True
        Me.rdoPRV.Text = "前"
        Me.rdoPRV.UseVisualStyleBackColor = True
        '
        'rdoNXT
        '
        Me.rdoNXT.AutoSize = True
        Me.rdoNXT.Location = New System.Drawing.Point(71, 71)
        Me.rdoNXT.Name = "rdoNXT"
        Me.rdoNXT.Size = New System.Drawing.Size(35, 16)
        Me.rdoNXT.TabIndex = 119
        Me.rdoNXT.Text = "後"
        Me.rdoNXT.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(12, 103)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(94, 28)
        Me.btnOK.TabIndex = 120
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'lblSFT
        '
        Me.lblSFT.AutoSize = True
        Me.lblSFT.Location = New System.Drawing.Point(134, 73)
        Me.lblSFT.Name = "lblSFT"
        Me.lblSFT.Size = New System.Drawing.Size(42, 12)
        Me.lblSFT.TabIndex = 121
        Me.lblSFT.Text = "にずらす"
        '
        'btnCAN
        '
        Me.btnCAN.Location = New System.Drawing.Point(117, 103)
        Me.btnCAN.Name = "btnCAN"
        Me.btnCAN.Size = New System.Drawing.Size(94, 28)
        Me.btnCAN.TabIndex = 122
        Me.btnCAN.Text = "CANCEL"
        Me.btnCAN.UseVisualStyleBackColor = True
        '
        'frmADJ
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(223, 143)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnCAN)
        Me.Controls.Add(Me.lblSFT)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.rdoNXT)
        Me.Controls.Add(Me.rdoPRV)
        Me.Controls.Add(Me.lblMSEC)
        Me.Controls.Add(Me.txtMSEC)
        Me.Controls.Add(Me.lblIKOU)
        Me.Controls.Add(Me.lblNAM)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmADJ"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ADJUSTMENT"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblNAM As System.Windows.Forms.Label
    Friend WithEvents lblIKOU As System.Windows.Forms.Label
    Friend WithEvents txtMSEC As System.Windows.Forms.TextBox
    Friend WithEvents lblMSEC As System.Windows.Forms.Label
    Friend WithEvents rdoPRV As System.Windows.Forms.RadioButton
    Friend WithEvents rdoNXT As System.Windows.Forms.RadioButton
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents lblSFT As System.Windows.Forms.Label
    Friend WithEvents btnCAN As System.Windows.Forms.Button
End Class
