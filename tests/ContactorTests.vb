Imports System.Diagnostics
Imports System.Drawing
Imports System.IO
Imports ItemsListCollection
Imports ItemsListCollection.ItemsList

''' <summary>
''' Each test starts from an empty Data folder. Contactor's main form then shows the contacts that
''' are due.
''' </summary>
Public Class ContactorTests

    Public Sub New()
        ClearData()
    End Sub

    ''' <summary>
    ''' Joins the counter caption, the message text and the first status label, so that one
    ''' assertion covers what the form shows for a contact.
    ''' </summary>
    Private Shared Function Shown(ByVal form As Contactor.FormMain) As String
        Return form.GroupBox2.Text & " " & form.rctMessage.Text.TrimEnd() & " " & form.ToolStripStatusLabel1.Text
    End Function

    <Fact>
    Public Sub DueContactsAreShownEarliestFirstAndTheFormClosesAfterTheLast()
        Using form As New Contactor.FormMain
            form.Show()
            ' With no records, the form disposes itself during Show.
            Assert.True(form.IsDisposed)
        End Using
        ' The record for tomorrow is not due, so the counter reads out of 2.
        Save("tomorrow", Today.AddDays(1))
        Save("today", Today, renew:=SetData.RenewNo.OFF, message:="{\rtf1 second}")
        ' As the earliest due date, this record is shown first. Its set day 31 appears in brackets
        ' after the date, while the record for today, whose set day equals its day, shows none.
        Save("month end", #2/28/2025#, unit:=SetData.UnitNo.Monthly, setDay:=31, message:="{\rtf1 first}")
        Using form As New Contactor.FormMain
            form.Show()
            Assert.StartsWith("「month end」", form.Text)
            Assert.Equal(String.Format("1 / 2 first 連絡予定日：{0:d}(31)", #2/28/2025#), Shown(form))
            Assert.Equal("1ヶ月間隔", form.ToolStripStatusLabel3.Text)
            ' Cancel postpones the current contact and moves to the next one. After the last
            ' contact, the form disposes itself.
            form.btnCancel.PerformClick()
            Assert.Equal(String.Format("2 / 2 second 連絡予定日：{0:d}", Today), Shown(form))
            Assert.Equal("1回だけ", form.ToolStripStatusLabel2.Text)
            form.btnCancel.PerformClick()
            Assert.True(form.IsDisposed)
        End Using
    End Sub

    <Fact>
    Public Sub OkRenewsARepeatingContactAndDeletesAOneTimeOne()
        Save("weekly", Today, unit:=SetData.UnitNo.Weekly)
        ' The one-time record is due a day earlier, so it comes first, and OK on it deletes both
        ' of its files.
        Save("once", Today.AddDays(-1), renew:=SetData.RenewNo.OFF)
        Using form As New Contactor.FormMain
            form.Show()
            form.btnOk.PerformClick()
            Assert.False(File.Exists(DataFile(1, ".dat")) OrElse File.Exists(DataFile(1, ".rtf")))
            Assert.StartsWith("「weekly」", form.Text)
            ' For a contact due today, rdoRenewToday is disabled.
            Assert.False(form.rdoRenewToday.Enabled)
            form.btnOk.PerformClick()
            Assert.True(form.IsDisposed)
        End Using
        ' A fresh ItemsList rereads the file. The action date moved one week, Last became today,
        ' and SetDay follows the new date's day.
        Dim item As SetData = New ItemsList(False).Item(0)
        Assert.Equal({Today.AddDays(7), Today}, {item.ActionDate, item.Last})
        Assert.Equal(Today.AddDays(7).Day, item.SetDay)
    End Sub

    <Fact>
    Public Sub PostponeChangesNothing()
        Save("a", Today.AddDays(-10), unit:=SetData.UnitNo.Weekly, message:="{\rtf1 a}")
        ' Every file's contents are taken before and compared after, so postponing must write to
        ' neither the .dat nor the .rtf.
        Dim before As String() = Directory.GetFiles(DataDir).Select(Function(p) File.ReadAllText(p)).ToArray()
        Using form As New Contactor.FormMain
            form.Show()
            form.btnCancel.PerformClick()
            Assert.True(form.IsDisposed)
        End Using
        Assert.Equal(before, Directory.GetFiles(DataDir).Select(Function(p) File.ReadAllText(p)).ToArray())
    End Sub

    <Fact>
    Public Sub TheStartButtonsCountFromThePlanOrTodayAndMarkAPastDate()
        Save("monthly", #10/31/2025#, unit:=SetData.UnitNo.Monthly)
        Using form As New Contactor.FormMain
            form.Show()
            ' Counting from today is checked by default, giving today plus one month.
            Assert.True(form.rdoRenewToday.Checked)
            Assert.Equal(String.Format("次回予定日：{0:d}", Today.AddMonths(1)), form.ToolStripStatusLabel2.Text)
            Assert.Equal("", form.ErrorProvider1.GetError(form.rdoRenewSchedule))
            ' Counting from the plan adds one month to October 31, which clips to November 30. The
            ' error icon and red text mark that this next date is already past.
            form.rdoRenewSchedule.Checked = True
            Assert.Equal(String.Format("次回予定日：{0:d}", #11/30/2025#), form.ToolStripStatusLabel2.Text)
            Assert.NotEqual("", form.ErrorProvider1.GetError(form.rdoRenewSchedule))
            Assert.Equal(Color.Red, form.ToolStripStatusLabel2.ForeColor)
            form.rdoRenewToday.Checked = True
            form.btnOk.PerformClick()
        End Using
        Dim item As SetData = New ItemsList(False).Item(0)
        ' With today chosen, the saved date is today plus one month and SetDay is today's day.
        Assert.Equal({Today.AddMonths(1), Today}, {item.ActionDate, item.Last})
        Assert.Equal(Today.Day, item.SetDay)
    End Sub

    ' Each process whose command line names the editor.
    Private Shared Function Editors() As Process()
        ' Each process's command line is read from /proc, which exists on Linux. A process that
        ' cannot be read there raises IOException and counts as not matching.
        Return Process.GetProcesses().Where(Function(p)
                                                Try
                                                    Return File.ReadAllText("/proc/" & p.Id & "/cmdline").Contains("contact_note.exe")
                                                Catch ex As IOException
                                                    Return False
                                                End Try
                                            End Function).ToArray()
    End Function

    <Fact>
    Public Sub ClosingWithEditCheckedStartsTheEditor()
        Save("a", Today)
        ' Any modal window that opens while the form closes is answered with OK.
        Using Answer(Ok)
            Using form As New Contactor.FormMain
                form.Show()
                ' With chkEnd2Edit checked, the cancel that ends the only contact closes the form
                ' and starts contact_note.exe.
                form.chkEnd2Edit.Checked = True
                form.btnCancel.PerformClick()
            End Using
        End Using
        ' The editor must still be running once it has had time to load its list.
        Threading.Thread.Sleep(3000)
        Dim started As Process() = Editors()
        For Each p As Process In started
            ' The editors are killed before the assert, so none outlives the test even when it
            ' fails.
            p.Kill()
        Next
        Assert.NotEmpty(started)
    End Sub

End Class
