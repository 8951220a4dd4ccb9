' Loads the stored contact items into a list view ordered by action date, and lets the user add,
' edit or delete them through FormEditor. The myItem collection, created on load, is the shared
' store. Each row's Tag holds the item's SaveID, which links the row back to that store for edits
' and deletes. InsertItem builds each row and places it before the first row with a later action
' date, so the list stays in date order as long as every row goes in through it.
Imports System.Windows.Forms

Public Class FormMain

    ''' <summary>
    ''' Backs every row; it is created in FormMain_Load, and every handler after that assumes it is
    ''' set.
    ''' </summary>
    Private myItem As ItemsListCollection.ItemsList

    Private Sub FormMain_Load( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs _
        ) Handles MyBase.Load

        'タイトルバー設定
        Me.Text = My.Application.Info.Title & "   Ver." & My.Application.Info.Version.ToString

        'お仕事開始
        Me.Cursor = Cursors.WaitCursor

        'リスト作成
        myItem = New ItemsListCollection.ItemsList(False)

        ' Rows go in one at a time through InsertItem, so the list ends up sorted by ActionDate
        ' whatever order GetItemsList returns.
        For Each TempItem As ItemsListCollection.ItemsList.SetData In myItem.GetItemsList

            Call InsertItem(TempItem)

        Next

        'お仕事おわり！
        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Reuses the change path by passing btnChange as sender; that path reads SelectedItems(0), so
    ''' it expects a row to be selected.
    ''' </summary>
    Private Sub lstViewPreview_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstViewPreview.MouseDoubleClick

        'ダブルクリックでいきなり変更
        Call btnNewly_Click(btnChange, Nothing)

    End Sub

    Private Sub lstViewPreview_SelectedIndexChanged( _
        ByVal sender As Object, _
        ByVal e As System.EventArgs _
        ) Handles lstViewPreview.SelectedIndexChanged

        'ボタン制御
        btnChange.Enabled = (CType(sender, ListView).SelectedItems.Count = 1)
        ' Change needs exactly one row because the editor works on a single item, while delete
        ' accepts any number of rows.
        btnDelete.Enabled = (CType(sender, ListView).SelectedItems.Count > 0)

    End Sub

    Private Sub btnNewly_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNewly.Click, btnChange.Click

        'フォーム用意
        Dim SubWin As New FormEditor
        Dim isNewly As Boolean

        ' Both buttons share this handler, so the sender alone decides between new and change
        ' mode.
        If sender Is btnNewly Then
            'シキュベッコ
            isNewly = True
            SubWin.Text = "[新規] - " & My.Application.Info.Title
            SubWin.Item = myItem.Make
            SubWin.rctMessage.Clear()
        Else
            '上書きげんじ～
            isNewly = False
            SubWin.Text = "[変更] - " & My.Application.Info.Title
            SubWin.Item = myItem.Item(lstViewPreview.SelectedItems(0).Tag)
            SubWin.rctMessage.Rtf = myItem.Message(lstViewPreview.SelectedItems(0).Tag)
        End If

        ' The SaveID is captured before the dialog opens and is used as the key when the edited
        ' item and message are written back.
        Dim tempWorkID As Integer = SubWin.Item.SaveID

        If SubWin.ShowDialog = Windows.Forms.DialogResult.OK Then

            If Not isNewly Then
                ' The old row is removed and a fresh one inserted instead of being updated in
                ' place, so a changed ActionDate moves the row to its sorted position.
                Call lstViewPreview.SelectedItems(0).Remove()
            End If

            myItem.Item(tempWorkID) = SubWin.Item
            myItem.Message(tempWorkID) = SubWin.rctMessage.Rtf

            Call InsertItem(myItem.Item(tempWorkID))

        End If

        Call SubWin.Dispose()

    End Sub

    Private Sub btnDelete_Click( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs _
        ) Handles btnDelete.Click

        If MsgBox("削除します。" & vbCrLf & "削除すると、元に戻せません。", MsgBoxStyle.OkCancel Or MsgBoxStyle.Critical) = MsgBoxResult.Ok Then

            For Each TempLVI As ListViewItem In lstViewPreview.SelectedItems

                ' The store entry is deleted by the row's SaveID before the row itself leaves the
                ' list.
                myItem.Delete(TempLVI.Tag)
                Call TempLVI.Remove()

            Next


        End If

    End Sub

    Private Sub InsertItem(ByVal WorkItem As ItemsListCollection.ItemsList.SetData)

        Dim WorkJp = New System.Globalization.CultureInfo("ja-JP", True)
        ' With the Japanese calendar, the "gg" and "yy" specifiers below print the era name and
        ' the year within that era.
        WorkJp.DateTimeFormat.Calendar = New System.Globalization.JapaneseCalendar

        '対象のListViewItemを生成する
        Dim WorkLVI As New ListViewItem
        Dim WorkInsertIndex As Integer

        WorkLVI.Text = WorkItem.Title
        WorkLVI.SubItems.Add( _
            String.Format("{0:D}", WorkItem.ActionDate) & _
            WorkItem.ActionDate.ToString(" (ggyy年)", WorkJp) _
            )

        Select Case WorkItem.Renew


            Case ItemsListCollection.ItemsList.SetData.RenewNo.On
                ' 繰り返し

                WorkLVI.SubItems.Add( _
                    WorkItem.Interval.ToString & _
                    Choose(1 + WorkItem.Unit, _
                           "日", _
                           "週間", _
                           "ヶ月", _
                           "年" _
                           ) _
                    )

                ' A Last of Date.MinValue is shown as no previous contact.
                WorkLVI.SubItems.Add( _
                    IIf(WorkItem.Last = Date.MinValue, _
                        "なし", _
                        String.Format("{0:d}", WorkItem.Last) _
                        ) _
                    )

            Case Else
                ' なんだよ！

                WorkLVI.SubItems.Add("----")
                WorkLVI.SubItems.Add("----")

        End Select

        '基本アイテム
        WorkLVI.Tag = WorkItem.SaveID '保存ID
        ' The raw date is kept on the sub-item's Tag so the insert loop compares dates rather than
        ' formatted text.
        WorkLVI.SubItems(1).Tag = WorkItem.ActionDate
        ' Without this, the per-sub-item font and back colour set below would be ignored.
        WorkLVI.UseItemStyleForSubItems = False

        '予定日のみ太字にする
        With WorkLVI.SubItems(1)

            .Font = New System.Drawing.Font( _
                .Font.FontFamily, .Font.Size, _
                System.Drawing.FontStyle.Bold _
                )
        End With

        '本日、以降に色を付ける
        If WorkItem.ActionDate < Today Then

            ' Past dates get a red tint, today gets green, and future dates keep the default
            ' colour.
            WorkLVI.SubItems(1).BackColor = Drawing.Color.FromArgb(255, 175, 175)

        ElseIf WorkItem.ActionDate = Today Then

            WorkLVI.SubItems(1).BackColor = Drawing.Color.FromArgb(175, 255, 175)

        End If
        '終わり、本日は

        '挿入場所を確認、決定する
        Dim tempLVI As ListViewItem

        WorkInsertIndex = -1

        For Each tempLVI In lstViewPreview.Items

            ' The comparison is strict, so a new row whose date equals existing dates goes after
            ' them.
            If CDate(tempLVI.SubItems(1).Tag) > WorkItem.ActionDate Then
                ' より大きい判定をしてきた
                WorkInsertIndex = tempLVI.Index

                Exit For

            End If

            Call System.Windows.Forms.Application.DoEvents()

        Next

        ' A value of -1 means no later date was found, so the row belongs at the end.
        If WorkInsertIndex = -1 Then
            '未設定ならば、最後に追加する
            Call lstViewPreview.Items.Add(WorkLVI)

        Else
            '設定済ならば、挿入する
            Call lstViewPreview.Items.Insert(WorkInsertIndex, WorkLVI)

        End If

    End Sub

End Class
