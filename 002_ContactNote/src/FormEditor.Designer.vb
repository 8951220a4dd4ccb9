<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormEditor
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormEditor))
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.btnClear = New System.Windows.Forms.Button()
        Me.lblRenew = New System.Windows.Forms.Label()
        Me.btnFont = New System.Windows.Forms.Button()
        Me.rctMessage = New System.Windows.Forms.RichTextBox()
        Me.cmbRenew = New System.Windows.Forms.ComboBox()
        Me.lblMessage = New System.Windows.Forms.Label()
        Me.lblInterval = New System.Windows.Forms.Label()
        Me.cmbUnit = New System.Windows.Forms.ComboBox()
        Me.nudInterval = New System.Windows.Forms.NumericUpDown()
        Me.dtpActionDate = New System.Windows.Forms.DateTimePicker()
        Me.lblDay = New System.Windows.Forms.Label()
        Me.txtTitle = New System.Windows.Forms.TextBox()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.FontDialog = New System.Windows.Forms.FontDialog()
        Me.lblSaveID = New System.Windows.Forms.Label()
        Me.txtSaveID = New System.Windows.Forms.TextBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.GroupBox2.SuspendLayout()
        CType(Me.nudInterval, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(239, 232)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.Text = "キャンセル"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.btnClear)
        Me.GroupBox2.Controls.Add(Me.lblRenew)
        Me.GroupBox2.Controls.Add(Me.btnFont)
        Me.GroupBox2.Controls.Add(Me.rctMessage)
        Me.GroupBox2.Controls.Add(Me.cmbRenew)
        Me.GroupBox2.Controls.Add(Me.lblMessage)
        Me.GroupBox2.Controls.Add(Me.lblInterval)
        Me.GroupBox2.Controls.Add(Me.cmbUnit)
        Me.GroupBox2.Controls.Add(Me.nudInterval)
        Me.GroupBox2.Controls.Add(Me.dtpActionDate)
        Me.GroupBox2.Controls.Add(Me.lblDay)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 37)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(302, 189)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "内容"
        '
        'btnClear
        '
        Me.btnClear.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClear.Location = New System.Drawing.Point(231, 124)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(65, 23)
        Me.btnClear.TabIndex = 10
        Me.btnClear.Text = "全消去"
        Me.btnClear.UseVisualStyleBackColor = True
        '
        'lblRenew
        '
        Me.lblRenew.AutoSize = True
        Me.lblRenew.Location = New System.Drawing.Point(106, 26)
        Me.lblRenew.Name = "lblRenew"
        Me.lblRenew.Size = New System.Drawing.Size(13, 12)
        Me.lblRenew.TabIndex = 1
        Me.lblRenew.Text = "、"
        '
        'btnFont
        '
        Me.btnFont.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFont.Location = New System.Drawing.Point(231, 95)
        Me.btnFont.Name = "btnFont"
        Me.btnFont.Size = New System.Drawing.Size(65, 23)
        Me.btnFont.TabIndex = 8
        Me.btnFont.Text = "フォント"
        Me.btnFont.UseVisualStyleBackColor = True
        '
        'rctMessage
        '
        Me.rctMessage.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rctMessage.HideSelection = False
        Me.rctMessage.Location = New System.Drawing.Point(6, 95)
        Me.rctMessage.Name = "rctMessage"
        Me.rctMessage.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.rctMessage.Size = New System.Drawing.Size(219, 88)
        Me.rctMessage.TabIndex = 7
        Me.rctMessage.Text = ""
        '
        'cmbRenew
        '
        Me.cmbRenew.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRenew.FormattingEnabled = True
        Me.cmbRenew.Items.AddRange(New Object() {"繰り返し", "一回だけ"})
        Me.cmbRenew.Location = New System.Drawing.Point(6, 18)
        Me.cmbRenew.Name = "cmbRenew"
        Me.cmbRenew.Size = New System.Drawing.Size(94, 20)
        Me.cmbRenew.TabIndex = 0
        '
        'lblMessage
        '
        Me.lblMessage.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblMessage.AutoSize = True
        Me.lblMessage.Location = New System.Drawing.Point(231, 171)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(65, 12)
        Me.lblMessage.TabIndex = 9
        Me.lblMessage.Text = "を表示する。"
        '
        'lblInterval
        '
        Me.lblInterval.AutoSize = True
        Me.lblInterval.Location = New System.Drawing.Point(130, 77)
        Me.lblInterval.Name = "lblInterval"
        Me.lblInterval.Size = New System.Drawing.Size(34, 12)
        Me.lblInterval.TabIndex = 6
        Me.lblInterval.Text = "毎に、"
        '
        'cmbUnit
        '
        Me.cmbUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUnit.FormattingEnabled = True
        Me.cmbUnit.Items.AddRange(New Object() {"日", "週間", "ヶ月", "年"})
        Me.cmbUnit.Location = New System.Drawing.Point(50, 69)
        Me.cmbUnit.Name = "cmbUnit"
        Me.cmbUnit.Size = New System.Drawing.Size(74, 20)
        Me.cmbUnit.TabIndex = 5
        '
        'nudInterval
        '
        Me.nudInterval.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.nudInterval.Location = New System.Drawing.Point(6, 70)
        Me.nudInterval.Maximum = New Decimal(New Integer() {365, 0, 0, 0})
        Me.nudInterval.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudInterval.Name = "nudInterval"
        Me.nudInterval.Size = New System.Drawing.Size(38, 19)
        Me.nudInterval.TabIndex = 4
        Me.nudInterval.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudInterval.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'dtpActionDate
        '
        Me.dtpActionDate.Location = New System.Drawing.Point(6, 44)
        Me.dtpActionDate.Name = "dtpActionDate"
        Me.dtpActionDate.Size = New System.Drawing.Size(200, 19)
        Me.dtpActionDate.TabIndex = 2
        '
        'lblDay
        '
        Me.lblDay.AutoSize = True
        Me.lblDay.Location = New System.Drawing.Point(212, 51)
        Me.lblDay.Name = "lblDay"
        Me.lblDay.Size = New System.Drawing.Size(31, 12)
        Me.lblDay.TabIndex = 3
        Me.lblDay.Text = "から、"
        '
        'txtTitle
        '
        Me.txtTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTitle.Location = New System.Drawing.Point(47, 12)
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.Size = New System.Drawing.Size(267, 19)
        Me.txtTitle.TabIndex = 1
        '
        'btnOk
        '
        Me.btnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOk.Location = New System.Drawing.Point(158, 232)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(75, 23)
        Me.btnOk.TabIndex = 5
        Me.btnOk.Text = "決定"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.Location = New System.Drawing.Point(12, 15)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(29, 12)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "題名"
        '
        'FontDialog
        '
        Me.FontDialog.ShowColor = True
        '
        'lblSaveID
        '
        Me.lblSaveID.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblSaveID.AutoSize = True
        Me.lblSaveID.Location = New System.Drawing.Point(12, 235)
        Me.lblSaveID.Name = "lblSaveID"
        Me.lblSaveID.Size = New System.Drawing.Size(43, 12)
        Me.lblSaveID.TabIndex = 3
        Me.lblSaveID.Text = "SaveID:"
        '
        'txtSaveID
        '
        Me.txtSaveID.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtSaveID.Location = New System.Drawing.Point(61, 232)
        Me.txtSaveID.Name = "txtSaveID"
        Me.txtSaveID.ReadOnly = True
        Me.txtSaveID.Size = New System.Drawing.Size(75, 19)
        Me.txtSaveID.TabIndex = 4
        Me.txtSaveID.TabStop = False
        Me.txtSaveID.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'FormEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(326, 267)
        Me.Controls.Add(Me.txtSaveID)
        Me.Controls.Add(Me.lblSaveID)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.txtTitle)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.lblTitle)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(334, 301)
        Me.Name = "FormEditor"
        Me.Text = "FormEditor"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.nudInterval, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lblMessage As System.Windows.Forms.Label
    Friend WithEvents lblInterval As System.Windows.Forms.Label
    Friend WithEvents cmbUnit As System.Windows.Forms.ComboBox
    Friend WithEvents nudInterval As System.Windows.Forms.NumericUpDown
    Friend WithEvents dtpActionDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblDay As System.Windows.Forms.Label
    Friend WithEvents txtTitle As System.Windows.Forms.TextBox
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents cmbRenew As System.Windows.Forms.ComboBox
    Friend WithEvents btnFont As System.Windows.Forms.Button
    Friend WithEvents FontDialog As System.Windows.Forms.FontDialog
    Friend WithEvents lblSaveID As System.Windows.Forms.Label
    Friend WithEvents txtSaveID As System.Windows.Forms.TextBox
    Friend WithEvents rctMessage As System.Windows.Forms.RichTextBox
    Friend WithEvents lblRenew As System.Windows.Forms.Label
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
End Class
