''' <summary>
''' A reminder window that shows, one at a time and oldest first, every stored contact item whose
''' action date has arrived. On load, CheckSort collects the SaveIDs of due items into ShowItemList.
''' ShowContact then displays the item at Index. OK or Cancel hides the form, advances Index and
''' shows the next item, and the form closes once Index reaches the count. NextDate is shared state:
''' the radio-button handler recomputes it for each item shown, and Button_Click stores it when OK
''' confirms a renewable item.
''' </summary>
Public Class FormMain

    ''' <summary>
    ''' Holds SaveIDs in ascending ActionDate order, not positions in the item list; Index points
    ''' into this list.
    ''' </summary>
    Private ShowItemList As New List(Of Integer)
    Private myItem As ItemsListCollection.ItemsList
    Private Index As Integer

    Private NextDate As Date

    Private Sub FormMain_Load(ByVal sender As System.Object, _
                              ByVal e As System.EventArgs) _
                              Handles MyBase.Load

        Me.Cursor = Cursors.WaitCursor

        myItem = New ItemsListCollection.ItemsList(False)

        Me.Cursor = Cursors.Default

        Call CheckSort()

        ' If nothing is due the count is 0, and ShowContact closes the form immediately.
        ProgressBar1.Maximum = ShowItemList.Count
        ProgressBar1.Step = 1

        ErrorProvider1.SetIconAlignment(rdoRenewSchedule, ErrorIconAlignment.MiddleRight)

        Index = 0
        Call ShowContact()

    End Sub

    Private Sub FormMain_FormClosed(ByVal sender As System.Object, _
                               ByVal e As System.Windows.Forms.FormClosedEventArgs) _
                               Handles Me.FormClosed

        If chkEnd2Edit.Checked Then
            Try
                System.Diagnostics.Process.Start(IO.Path.Combine(My.Application.Info.DirectoryPath, "contact_note.exe"))
            Catch ex As Exception
                MsgBox("エラー：実行に失敗しました。" & vbCrLf & vbCrLf & ex.Message, vbExclamation)
            End Try
        End If

    End Sub


    Private Sub Button_Click(ByVal sender As System.Object, _
                             ByVal e As System.EventArgs) _
                             Handles btnOk.Click, btnCancel.Click

        If sender Is btnOk Then
            ' Only OK writes anything; Cancel leaves the item untouched, so its past date makes it
            ' due again on the next run.
            Dim MySD As ItemsListCollection.ItemsList.SetData = myItem.Item(ShowItemList.Item(Index))
            With MySD
                If .Renew = ItemsListCollection.ItemsList.SetData.RenewNo.On Then
                    .Last = Today
                    .ActionDate = Me.NextDate
                    If rdoRenewToday.Checked Then
                        ' Renewing from today re-anchors the intended day of month to today.
                        .SetDay = Today.Day
                    End If
                    ' For days and weeks SetDay follows the new date. For months and years SetDay
                    ' keeps the intended day when a short month moved the date earlier.
                    If .Unit < ItemsListCollection.ItemsList.SetData.UnitNo.Monthly Then   ' 日数
                        .SetDay = .ActionDate.Day
                    End If
                    myItem.Item(.SaveID) = .Clone()
                Else
                    ' A one-time item is removed once it is acknowledged with OK.
                    myItem.Delete(.SaveID)
                End If
            End With
        End If

        Me.Hide()
        Index += 1
        Call ShowContact()

    End Sub

    Private Sub rdoRenew_CheckedChanged(ByVal sender As System.Object, _
                                        ByVal e As System.EventArgs) _
                                        Handles rdoRenewToday.CheckedChanged, rdoRenewSchedule.CheckedChanged

        ' CheckedChanged fires on the button being unchecked too, so only the newly checked,
        ' enabled button recalculates NextDate.
        If CType(sender, RadioButton).Enabled AndAlso CType(sender, RadioButton).Checked Then
            With myItem.Item(ShowItemList.Item(Index))
                If sender Is rdoRenewSchedule Then
                    ' Schedule-based renewal advances from the old action date, keeping SetDay;
                    ' the other branch advances from today.
                    Me.NextDate = myItem.GetNextDate(.ActionDate, .Interval, .Unit, .SetDay)
                Else
                    Me.NextDate = myItem.GetNextDate(Today, .Interval, .Unit, Today.Day)
                End If
            End With
            ToolStripStatusLabel2.Text = "次回予定日：" & String.Format("{0:d}", Me.NextDate)
            ' A next date already in the past is flagged but still allowed.
            Call ErrorSwitch(Me.NextDate < Today)
        End If

    End Sub


    ''' <summary>
    ''' Insertion sort by ActionDate. Because the comparison uses &gt;=, equal dates keep their
    ''' enumeration order: due dates 5, 3, 5 give [3, 5 (first), 5 (second)].
    ''' </summary>
    Private Sub CheckSort()

        ShowItemList.Clear()

        For Each MySD As ItemsListCollection.ItemsList.SetData In myItem.GetItemsList()
            If MySD.ActionDate <= Today Then
                Dim i As Integer = 0
                While i < ShowItemList.Count AndAlso _
                        MySD.ActionDate >= myItem.Item(ShowItemList(i)).ActionDate
                    i += 1
                End While
                ShowItemList.Insert(i, MySD.SaveID)
            End If
            Application.DoEvents()
        Next

    End Sub

    Private Sub ShowContact()

        ' Reached after the last item is handled, or at once when the list is empty.
        If Index = ShowItemList.Count Then
            Me.Close()
            Exit Sub
        End If

        With Me
            Dim MySD As ItemsListCollection.ItemsList.SetData = Me.myItem.Item(ShowItemList.Item(Index))
            .Text = "「" & MySD.Title & "」 - " & My.Application.Info.Title & "   Ver." & My.Application.Info.Version.ToString

            .rctMessage.Rtf = Me.myItem.Message(MySD.SaveID)


            ' The dates differ when a short month pulled the date earlier. For example, SetDay 31
            ' in a 30-day month shows the intended day in brackets after the date.
            If MySD.ActionDate.Day = MySD.SetDay Then
                .ToolStripStatusLabel1.Text = String.Format("連絡予定日：{0:d}", MySD.ActionDate)
                .StatusStrip1.ShowItemToolTips = False
            Else
                .ToolStripStatusLabel1.Text = String.Format("連絡予定日：{0:d}({1:d2})", MySD.ActionDate, MySD.SetDay)
                .StatusStrip1.ShowItemToolTips = True
            End If

            If MySD.Renew = ItemsListCollection.ItemsList.SetData.RenewNo.On Then
                .GroupBox1.Enabled = True
                ' Clearing both buttons first makes the final Checked = True raise CheckedChanged,
                ' so NextDate is recomputed for this item even if the schedule button was already
                ' checked.
                .rdoRenewSchedule.Checked = False
                .rdoRenewToday.Checked = False
                .rdoRenewSchedule.Checked = True
                ' The today option is disabled when it would give exactly the same result as the
                ' schedule.
                .rdoRenewToday.Enabled = Not (MySD.ActionDate = Today AndAlso _
                                              MySD.SetDay = Today.Day)

                ' If advancing the schedule still lands in the past, default to renewing from
                ' today.
                If Me.NextDate < Today Then
                    Me.rdoRenewToday.Checked = True
                End If

                ' Unit values 0 to 3 map to day, week, month and year through Choose's 1-based
                ' index.
                .ToolStripStatusLabel3.Text = MySD.Interval.ToString & _
                            Choose(1 + MySD.Unit, "日", "週間", "ヶ月", "年") & "間隔"
                .ToolStripStatusLabel3.Visible = True
            Else
                .GroupBox1.Enabled = False
                Call ErrorSwitch(False)
                .ToolStripStatusLabel2.Text = "1回だけ"
                .ToolStripStatusLabel3.Visible = False
            End If
            .GroupBox2.Text = (1 + Index) & " / " & ShowItemList.Count
            .ProgressBar1.Value = 1 + Index
            If .TopMost = False Then
                .TopMost = True
            End If
            .Show()
        End With

        Try
            ' Plays a fixed system sound, falling back to a beep if playback throws.
            My.Computer.Audio.Play("c:\windows\media\chimes.wav")
        Catch ex As Exception
            Beep()
        End Try
    End Sub


    Private Sub ErrorSwitch(ByVal Switch As Boolean)
        With Me
            If Switch Then
                .ErrorProvider1.SetError(.rdoRenewSchedule, "すでに、経過しています。" & vbCrLf & _
                                          "この場合、次回の起動時にお知らせが表示されます。")
                .ToolStripStatusLabel2.ForeColor = Color.Red
            Else
                .ErrorProvider1.SetError(.rdoRenewSchedule, "")
                .ToolStripStatusLabel2.ForeColor = .ToolStripStatusLabel1.ForeColor
            End If
        End With
    End Sub

End Class
