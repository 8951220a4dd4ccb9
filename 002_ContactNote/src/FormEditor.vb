' A dialog that edits a SetData item passed in through Item before it is shown. Load copies the
' item's fields into the controls, OK writes them back and closes with DialogResult.OK, and Cancel
' closes without writing. The renew combo switches between interval-based and fixed-date layouts,
' and the message box gets font and clear tools.
Imports ItemsListCollection.ItemsList

Public Class FormEditor

	Private _Item As SetData

	''' <summary>
	''' Item must be assigned before the form loads, because this reads _Item directly.
	''' </summary>
	Private Sub FormEditor_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
		With Me
			.txtTitle.Text = _Item.Title
			' Setting SelectedIndex to a new value raises cmbRenew_SelectedIndexChanged, which
			' lays out the form for the stored renew mode.
			.cmbRenew.SelectedIndex = _Item.Renew
			.dtpActionDate.Value = _Item.ActionDate
			.nudInterval.Value = _Item.Interval
			.cmbUnit.SelectedIndex = _Item.Unit
			' Pads SaveID to ten digits, so 42 shows as 0000000042.
			.txtSaveID.Text = Format(_Item.SaveID, "0000000000")
		End With
	End Sub

	Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
		_Item.Title = txtTitle.Text
		_Item.Renew = cmbRenew.SelectedIndex
		_Item.ActionDate = dtpActionDate.Value
		_Item.Interval = nudInterval.Value
		_Item.Unit = cmbUnit.SelectedIndex
		' Keeps the day of month of the chosen date, separately from ActionDate.
		_Item.SetDay = dtpActionDate.Value.Day
		Me.DialogResult = System.Windows.Forms.DialogResult.OK
		Me.Close()
	End Sub

	Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
		Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.Close()
	End Sub

	Public Property Item() As SetData
		Get
			Return _Item
		End Get
		Set(ByVal value As SetData)
			_Item = value
		End Set
	End Property

	''' <summary>
	''' Index 0 shows the interval controls and places the message box below them, while index 1
	''' hides them and places it below the date picker. The box gains the height it moves by, so its
	''' bottom edge stays put: Top 120 to 90 gives diffHeight 30 and height plus 30.
	''' </summary>
	Private Sub cmbRenew_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbRenew.SelectedIndexChanged
		Dim diffTop As Integer
		Dim diffHeight As Integer

		Select Case cmbRenew.SelectedIndex
			Case 0
				lblDay.Text = "から、"
				nudInterval.Visible = True
				cmbUnit.Visible = True
				lblInterval.Visible = True
				diffTop = nudInterval.Top + nudInterval.Height + nudInterval.Margin.Bottom + rctMessage.Margin.Top
				diffHeight = rctMessage.Top - diffTop
				rctMessage.Top = diffTop
				rctMessage.Height += diffHeight
				btnFont.Top -= diffHeight
				btnClear.Top -= diffHeight
			Case 1
				lblDay.Text = "に、"
				nudInterval.Visible = False
				cmbUnit.Visible = False
				lblInterval.Visible = False
				diffTop = dtpActionDate.Top + dtpActionDate.Height + dtpActionDate.Margin.Bottom + rctMessage.Margin.Top
				diffHeight = rctMessage.Top - diffTop
				rctMessage.Top = diffTop
				rctMessage.Height += diffHeight
				btnFont.Top -= diffHeight
				btnClear.Top -= diffHeight
		End Select
	End Sub

	Private Sub btnFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFont.Click
		' The dialog starts from the current selection's font and colour.
		FontDialog.Font = rctMessage.SelectionFont
		FontDialog.Color = rctMessage.SelectionColor
		If FontDialog.ShowDialog = System.Windows.Forms.DialogResult.OK Then
			rctMessage.SelectionFont = FontDialog.Font
			rctMessage.SelectionColor = FontDialog.Color
		End If
		rctMessage.Focus()
	End Sub

	Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
		If MsgBox("メッセージ（書式設定を含む）を消去します。", _
			MsgBoxStyle.OkCancel Or MsgBoxStyle.Critical, _
			"メッセージ") = MsgBoxResult.Ok Then
			rctMessage.Clear()
		End If
		rctMessage.Focus()

	End Sub

#Region "その他の設定"

	Private Sub dtpActionDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpActionDate.ValueChanged
		Dim jpC As New System.Globalization.CultureInfo("ja-JP", True)
		jpC.DateTimeFormat.Calendar = New System.Globalization.JapaneseCalendar()
		' The tooltip shows the era and year in the Japanese calendar.
		ToolTip1.SetToolTip(sender, dtpActionDate.Value.ToString("ggyy年", jpC))
	End Sub

#End Region
End Class
