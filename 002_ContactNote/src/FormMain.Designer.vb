<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormMain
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormMain))
        Me.lstViewPreview = New System.Windows.Forms.ListView
        Me.cHdrTitle = New System.Windows.Forms.ColumnHeader
        Me.cHdrActionDate = New System.Windows.Forms.ColumnHeader
        Me.cHdrInterval = New System.Windows.Forms.ColumnHeader
        Me.cHdrLast = New System.Windows.Forms.ColumnHeader
        Me.btnDelete = New System.Windows.Forms.Button
        Me.btnNewly = New System.Windows.Forms.Button
        Me.btnChange = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lstViewPreview
        '
        Me.lstViewPreview.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lstViewPreview.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.cHdrTitle, Me.cHdrActionDate, Me.cHdrInterval, Me.cHdrLast})
        Me.lstViewPreview.FullRowSelect = True
        Me.lstViewPreview.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lstViewPreview.HideSelection = False
        Me.lstViewPreview.Location = New System.Drawing.Point(12, 12)
        Me.lstViewPreview.Name = "lstViewPreview"
        Me.lstViewPreview.ShowItemToolTips = True
        Me.lstViewPreview.Size = New System.Drawing.Size(388, 120)
        Me.lstViewPreview.TabIndex = 0
        Me.lstViewPreview.UseCompatibleStateImageBehavior = False
        Me.lstViewPreview.View = System.Windows.Forms.View.Details
        '
        'cHdrTitle
        '
        Me.cHdrTitle.Text = "題名"
        Me.cHdrTitle.Width = 128
        '
        'cHdrActionDate
        '
        Me.cHdrActionDate.Text = "連絡予定日"
        Me.cHdrActionDate.Width = 176
        '
        'cHdrInterval
        '
        Me.cHdrInterval.Text = "間隔"
        '
        'cHdrLast
        '
        Me.cHdrLast.Text = "前回の連絡日"
        Me.cHdrLast.Width = 96
        '
        'btnDelete
        '
        Me.btnDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDelete.Enabled = False
        Me.btnDelete.Location = New System.Drawing.Point(325, 138)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(75, 23)
        Me.btnDelete.TabIndex = 3
        Me.btnDelete.Text = "削除"
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'btnNewly
        '
        Me.btnNewly.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnNewly.Location = New System.Drawing.Point(12, 138)
        Me.btnNewly.Name = "btnNewly"
        Me.btnNewly.Size = New System.Drawing.Size(75, 23)
        Me.btnNewly.TabIndex = 1
        Me.btnNewly.Text = "新規"
        Me.btnNewly.UseVisualStyleBackColor = True
        '
        'btnChange
        '
        Me.btnChange.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnChange.Enabled = False
        Me.btnChange.Location = New System.Drawing.Point(93, 138)
        Me.btnChange.Name = "btnChange"
        Me.btnChange.Size = New System.Drawing.Size(75, 23)
        Me.btnChange.TabIndex = 2
        Me.btnChange.Text = "確認・変更"
        Me.btnChange.UseVisualStyleBackColor = True
        '
        'FormMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(412, 173)
        Me.Controls.Add(Me.btnChange)
        Me.Controls.Add(Me.btnNewly)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.lstViewPreview)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(355, 207)
        Me.Name = "FormMain"
        Me.Text = "FormMain"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lstViewPreview As System.Windows.Forms.ListView
    Friend WithEvents cHdrInterval As System.Windows.Forms.ColumnHeader
    Friend WithEvents cHdrActionDate As System.Windows.Forms.ColumnHeader
    Friend WithEvents cHdrTitle As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnNewly As System.Windows.Forms.Button
    Friend WithEvents btnChange As System.Windows.Forms.Button
    Friend WithEvents cHdrLast As System.Windows.Forms.ColumnHeader
End Class
