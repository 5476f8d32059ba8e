<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmURLDCode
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
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmURLDCode))
        Me.lblUrl = New System.Windows.Forms.Label()
        Me.cmdPaste = New System.Windows.Forms.Button()
        Me.cmdOpenUrlInput = New System.Windows.Forms.Button()
        Me.cmdOpenUrlOutput = New System.Windows.Forms.Button()
        Me.cmdCopy = New System.Windows.Forms.Button()
        Me.cmdExit = New System.Windows.Forms.Button()
        Me.chkHyperlink = New System.Windows.Forms.CheckBox()
        Me.cmdClear = New System.Windows.Forms.Button()
        Me.txtUrlOutput = New System.Windows.Forms.TextBox()
        Me.txtUrlInput = New System.Windows.Forms.TextBox()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.sbrStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkSharePointUrl = New System.Windows.Forms.CheckBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.StatusStrip1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblUrl
        '
        Me.lblUrl.AutoSize = True
        Me.lblUrl.Location = New System.Drawing.Point(17, 20)
        Me.lblUrl.Name = "lblUrl"
        Me.lblUrl.Size = New System.Drawing.Size(27, 12)
        Me.lblUrl.TabIndex = 0
        Me.lblUrl.Text = "URL"
        '
        'cmdPaste
        '
        Me.cmdPaste.Location = New System.Drawing.Point(488, 10)
        Me.cmdPaste.Name = "cmdPaste"
        Me.cmdPaste.Size = New System.Drawing.Size(122, 22)
        Me.cmdPaste.TabIndex = 1
        Me.cmdPaste.Text = "貼り付け(&V)"
        Me.ToolTip1.SetToolTip(Me.cmdPaste, "[Ctrl]+V")
        Me.cmdPaste.UseVisualStyleBackColor = True
        '
        'cmdOpenUrlInput
        '
        Me.cmdOpenUrlInput.Location = New System.Drawing.Point(616, 10)
        Me.cmdOpenUrlInput.Name = "cmdOpenUrlInput"
        Me.cmdOpenUrlInput.Size = New System.Drawing.Size(122, 22)
        Me.cmdOpenUrlInput.TabIndex = 2
        Me.cmdOpenUrlInput.Text = "URLを開く [Ctrl]+O "
        Me.cmdOpenUrlInput.UseVisualStyleBackColor = True
        '
        'cmdOpenUrlOutput
        '
        Me.cmdOpenUrlOutput.Location = New System.Drawing.Point(616, 215)
        Me.cmdOpenUrlOutput.Name = "cmdOpenUrlOutput"
        Me.cmdOpenUrlOutput.Size = New System.Drawing.Size(122, 22)
        Me.cmdOpenUrlOutput.TabIndex = 7
        Me.cmdOpenUrlOutput.Text = "URLを開く(&O)  "
        Me.cmdOpenUrlOutput.UseVisualStyleBackColor = True
        '
        'cmdCopy
        '
        Me.cmdCopy.Location = New System.Drawing.Point(183, 11)
        Me.cmdCopy.Name = "cmdCopy"
        Me.cmdCopy.Size = New System.Drawing.Size(122, 22)
        Me.cmdCopy.TabIndex = 1
        Me.cmdCopy.Text = "コピー(&C)"
        Me.ToolTip1.SetToolTip(Me.cmdCopy, "[Ctrl]+C")
        Me.cmdCopy.UseVisualStyleBackColor = True
        '
        'cmdExit
        '
        Me.cmdExit.Location = New System.Drawing.Point(616, 256)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(122, 22)
        Me.cmdExit.TabIndex = 9
        Me.cmdExit.Text = "閉じる [Alt]+[F4]"
        Me.cmdExit.UseVisualStyleBackColor = True
        '
        'chkHyperlink
        '
        Me.chkHyperlink.AutoSize = True
        Me.chkHyperlink.Checked = True
        Me.chkHyperlink.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkHyperlink.Location = New System.Drawing.Point(15, 15)
        Me.chkHyperlink.Name = "chkHyperlink"
        Me.chkHyperlink.Size = New System.Drawing.Size(158, 16)
        Me.chkHyperlink.TabIndex = 0
        Me.chkHyperlink.Text = "山形のかっこ「< >」で囲む(&L)"
        Me.chkHyperlink.UseVisualStyleBackColor = True
        '
        'cmdClear
        '
        Me.cmdClear.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdClear.Location = New System.Drawing.Point(475, 256)
        Me.cmdClear.Name = "cmdClear"
        Me.cmdClear.Size = New System.Drawing.Size(122, 22)
        Me.cmdClear.TabIndex = 8
        Me.cmdClear.Text = "取消 [Esc]"
        Me.cmdClear.UseVisualStyleBackColor = True
        '
        'txtUrlOutput
        '
        Me.txtUrlOutput.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtUrlOutput.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtUrlOutput.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtUrlOutput.Location = New System.Drawing.Point(12, 125)
        Me.txtUrlOutput.Multiline = True
        Me.txtUrlOutput.Name = "txtUrlOutput"
        Me.txtUrlOutput.ReadOnly = True
        Me.txtUrlOutput.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtUrlOutput.Size = New System.Drawing.Size(726, 75)
        Me.txtUrlOutput.TabIndex = 5
        Me.txtUrlOutput.TabStop = False
        '
        'txtUrlInput
        '
        Me.txtUrlInput.BackColor = System.Drawing.Color.White
        Me.txtUrlInput.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtUrlInput.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtUrlInput.Location = New System.Drawing.Point(12, 40)
        Me.txtUrlInput.Multiline = True
        Me.txtUrlInput.Name = "txtUrlInput"
        Me.txtUrlInput.ReadOnly = True
        Me.txtUrlInput.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtUrlInput.Size = New System.Drawing.Size(726, 75)
        Me.txtUrlInput.TabIndex = 3
        Me.txtUrlInput.TabStop = False
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.sbrStatus})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 297)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(752, 22)
        Me.StatusStrip1.SizingGrip = False
        Me.StatusStrip1.TabIndex = 10
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'sbrStatus
        '
        Me.sbrStatus.Name = "sbrStatus"
        Me.sbrStatus.Size = New System.Drawing.Size(119, 17)
        Me.sbrStatus.Text = "ToolStripStatusLabel1"
        '
        'chkSharePointUrl
        '
        Me.chkSharePointUrl.AutoSize = True
        Me.chkSharePointUrl.Location = New System.Drawing.Point(50, 18)
        Me.chkSharePointUrl.Name = "chkSharePointUrl"
        Me.chkSharePointUrl.Size = New System.Drawing.Size(95, 16)
        Me.chkSharePointUrl.TabIndex = 4
        Me.chkSharePointUrl.Text = "SharePoint(&A)"
        Me.chkSharePointUrl.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.LightGray
        Me.Panel1.Controls.Add(Me.chkHyperlink)
        Me.Panel1.Controls.Add(Me.cmdCopy)
        Me.Panel1.Location = New System.Drawing.Point(292, 206)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(318, 44)
        Me.Panel1.TabIndex = 6
        '
        'frmURLDCode
        '
        Me.AcceptButton = Me.cmdPaste
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdClear
        Me.ClientSize = New System.Drawing.Size(752, 319)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.chkSharePointUrl)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.txtUrlOutput)
        Me.Controls.Add(Me.txtUrlInput)
        Me.Controls.Add(Me.cmdClear)
        Me.Controls.Add(Me.cmdExit)
        Me.Controls.Add(Me.cmdOpenUrlOutput)
        Me.Controls.Add(Me.cmdOpenUrlInput)
        Me.Controls.Add(Me.cmdPaste)
        Me.Controls.Add(Me.lblUrl)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmURLDCode"
        Me.Text = "URL Decoder"
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblUrl As System.Windows.Forms.Label
    Friend WithEvents cmdPaste As System.Windows.Forms.Button
    Friend WithEvents cmdOpenUrlInput As System.Windows.Forms.Button
    Friend WithEvents cmdOpenUrlOutput As System.Windows.Forms.Button
    Friend WithEvents cmdCopy As System.Windows.Forms.Button
    Friend WithEvents cmdExit As System.Windows.Forms.Button
    Friend WithEvents chkHyperlink As System.Windows.Forms.CheckBox
    Friend WithEvents cmdClear As System.Windows.Forms.Button
    Friend WithEvents txtUrlOutput As System.Windows.Forms.TextBox
    Friend WithEvents txtUrlInput As System.Windows.Forms.TextBox
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents sbrStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents chkSharePointUrl As System.Windows.Forms.CheckBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel

End Class
