Imports System.Drawing
Imports System.IO
Imports Contact_Note
Imports ItemsListCollection.ItemsList

''' <summary>
''' Every test begins with ClearData, so records saved in a test get IDs from 0 upward in the order
''' of its Save calls, and DataFile can name their files by those numbers.
''' </summary>
Public Class ContactNoteTests

    Public Sub New()
        ClearData()
    End Sub

    ' Fills the editor and presses 決定.
    Private Shared Function Fill(ByVal title As String, ByVal actionDate As Date, ByVal message As String) As Action(Of Form)
        ' The returned handler is given to Answer and runs once the editor has opened modally. It
        ' fills the title, date and message, then presses 決定, which is what makes the main form
        ' save the record.
        Return Sub(f)
                   Dim editor As FormEditor = CType(f, FormEditor)
                   editor.txtTitle.Text = title
                   editor.dtpActionDate.Value = actionDate
                   editor.rctMessage.Text = message
                   editor.btnOk.PerformClick()
               End Sub
    End Function

    Private Shared Function Titles(ByVal form As FormMain) As String()
        ' The first column of each row holds the title, so the array lists the titles in the order
        ' the rows are shown.
        Return form.lstViewPreview.Items.Cast(Of ListViewItem).Select(Function(r) r.Text).ToArray()
    End Function

    <Fact>
    Public Sub MainWindowListsSavedContactsInDateOrder()
        ' The records are saved out of date order, with IDs 0, 1 and 2 for later, today and past.
        ' The expected order past, today, later therefore proves that the list sorts by action
        ' date and not by ID.
        Save("later", Today.AddDays(3))
        Save("today", Today, interval:=2, unit:=SetData.UnitNo.Weekly, last:=#11/1/2026#)
        Save("past", Today.AddDays(-1), renew:=SetData.RenewNo.OFF)
        Using form As New FormMain
            form.Show()
            Dim rows As ListView.ListViewItemCollection = form.lstViewPreview.Items
            Assert.Equal({"past", "today", "later"}, Titles(form))
            ' With renewal off, both the interval column and the last-contact column read ---- for
            ' the past record.
            Assert.Equal({"----", "----"}, {rows(0).SubItems(2).Text, rows(0).SubItems(3).Text})
            ' Interval 2 with the weekly unit reads 2週間, and the last date uses the short date
            ' pattern.
            Assert.Equal({"2週間", String.Format("{0:d}", #11/1/2026#)}, {rows(1).SubItems(2).Text, rows(1).SubItems(3).Text})
            ' Save's defaults give interval 1 with the daily unit, shown as 1日, and a last date
            ' left unset reads なし.
            Assert.Equal({"1日", "なし"}, {rows(2).SubItems(2).Text, rows(2).SubItems(3).Text})
            ' The date cell starts with the long date and ends with a bracketed year that ends in
            ' 年.
            Assert.StartsWith(String.Format("{0:D}", Today) & " (", rows(1).SubItems(1).Text)
            Assert.EndsWith("年)", rows(1).SubItems(1).Text)
            ' A past date gets a red tint and today's date a green one. The future row's date cell
            ' keeps the same back colour as its neighbour, so it is not highlighted.
            Assert.Equal(Color.FromArgb(255, 175, 175), rows(0).SubItems(1).BackColor)
            Assert.Equal(Color.FromArgb(175, 255, 175), rows(1).SubItems(1).BackColor)
            Assert.Equal(rows(2).SubItems(2).BackColor, rows(2).SubItems(1).BackColor)
        End Using
    End Sub

    <Fact>
    Public Sub NewSavesTheContactInDateOrderAndCancelSavesNothing()
        ' The records a and c take IDs 0 and 1, so the new record b must take ID 2 and write
        ' no0000000002.dat and no0000000002.rtf.
        Save("a", Today.AddDays(-1))
        Save("c", Today.AddDays(5))
        Using form As New FormMain
            form.Show()
            ' Answer has to be in place before the click, because the editor opens modally and
            ' PerformClick does not return until the editor closes.
            Using Answer(Fill("b", Today.AddDays(1), "hello"))
                form.btnNewly.PerformClick()
            End Using
            Assert.Equal({"a", "b", "c"}, Titles(form))
            Assert.Contains("Title = b", File.ReadAllLines(DataFile(2, ".dat")))
            Assert.Contains("hello", File.ReadAllText(DataFile(2, ".rtf")))
            Using Answer(Sub(f) CType(f, FormEditor).btnCancel.PerformClick())
                form.btnNewly.PerformClick()
            End Using
            Assert.Equal(3, form.lstViewPreview.Items.Count)
            ' Six files are a .dat and a .rtf for each of the three records, so the cancelled
            ' editor wrote nothing.
            Assert.Equal(6, Directory.GetFiles(DataDir).Length)
        End Using
    End Sub

    <Fact>
    Public Sub DoubleClickOpensTheContactAndOkMovesItsRow()
        ' Only record a gets a message, as minimal RTF, so that the editor can be checked for
        ' showing first in its rich text box.
        Save("a", Today, message:="{\rtf1 first}")
        Save("b", Today.AddDays(1))
        Save("c", Today.AddDays(2))
        Using form As New FormMain
            form.Show()
            ' Selecting a row is what enables btnChange. Row 0 is a, the earliest date.
            form.lstViewPreview.Items(0).Selected = True
            Assert.True(form.btnChange.Enabled)
            Dim shown As String = Nothing
            ' The handler records what the editor showed on opening before it overwrites the
            ' fields with a2 and the new message.
            Using Answer(Sub(f)
                             Dim editor As FormEditor = CType(f, FormEditor)
                             shown = editor.txtTitle.Text & ":" & editor.rctMessage.Text
                             Fill("a2", Today.AddDays(3), "second")(f)
                         End Sub)
                ' The double click is raised by calling the protected OnMouseDoubleClick through
                ' reflection on the list view, with the selected row as the one that opens.
                GetType(Control).GetMethod("OnMouseDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance) _
                    .Invoke(form.lstViewPreview, {New MouseEventArgs(MouseButtons.Left, 2, 5, 5, 0)})
            End Using
            ' TrimEnd drops any trailing whitespace that the rich text box keeps after the loaded
            ' text.
            Assert.Equal("a:first", shown.TrimEnd())
            ' Now three days ahead, a2 sorts after b and c. Its files are still ID 0, so the edit
            ' rewrote the same record rather than adding one.
            Assert.Equal({"b", "c", "a2"}, Titles(form))
            Assert.Contains("Title = a2", File.ReadAllLines(DataFile(0, ".dat")))
            Assert.Contains("second", File.ReadAllText(DataFile(0, ".rtf")))
        End Using
    End Sub

    <Fact>
    Public Sub DeleteAsksThenRemovesTheSelectedContactsAndFiles()
        Save("a", Today)
        Save("b", Today.AddDays(1))
        Save("c", Today.AddDays(2))
        Using form As New FormMain
            form.Show()
            ' Rows 0 and 2 are selected together. The first press, answered Cancel, must leave all
            ' three records. The second, answered OK, removes both.
            form.lstViewPreview.Items(0).Selected = True
            form.lstViewPreview.Items(2).Selected = True
            Using Answer(Cancel)
                form.btnDelete.PerformClick()
            End Using
            Assert.Equal(3, form.lstViewPreview.Items.Count)
            Using Answer(Ok)
                form.btnDelete.PerformClick()
            End Using
            Assert.Equal({"b"}, Titles(form))
            ' Only b's two files, with ID 1, remain. Sorting the names keeps the comparison
            ' independent of the order GetFiles returns.
            Assert.Equal({"no0000000001.dat", "no0000000001.rtf"}, Directory.GetFiles(DataDir).Select(Function(p) Path.GetFileName(p)).OrderBy(Function(n) n).ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub EditorLaysOutRenewSetsFontClearsAndShowsTheEra()
        ' The handlers store what they see in these locals, and the asserts run only after both
        ' forms have closed.
        Dim editor As FormEditor = Nothing
        Dim tops As New List(Of Integer)
        Dim intervalShown As Boolean = True
        Dim tip As String = Nothing
        Dim font As Font = Nothing
        Dim colour As Color
        Dim texts As New List(Of String)
        Using form As New FormMain
            form.Show()
            ' The handlers answer the windows in the order they open: the editor, then the font
            ' dialog opened by btnFont, then the two confirmations from btnClear. The first
            ' confirmation is cancelled and keeps the text; the second is accepted and empties it.
            Using Answer(Sub(f)
                             editor = CType(f, FormEditor)
                             tops.Add(editor.rctMessage.Top)
                             ' Index 1 of cmbRenew hides nudInterval and moves the message box up.
                             ' Index 0 brings the message box back to its first position.
                             editor.cmbRenew.SelectedIndex = 1
                             tops.Add(editor.rctMessage.Top)
                             intervalShown = editor.nudInterval.Visible
                             editor.cmbRenew.SelectedIndex = 0
                             tops.Add(editor.rctMessage.Top)
                             ' May 1, 2019 is the first day of the Reiwa era, so the tooltip gives
                             ' year 01 of it.
                             editor.dtpActionDate.Value = #5/1/2019#
                             tip = editor.ToolTip1.GetToolTip(editor.dtpActionDate)
                             editor.rctMessage.Text = "text"
                             editor.rctMessage.SelectAll()
                             editor.btnFont.PerformClick()
                             font = editor.rctMessage.SelectionFont
                             colour = editor.rctMessage.SelectionColor
                             editor.btnClear.PerformClick()
                             texts.Add(editor.rctMessage.Text)
                             editor.btnClear.PerformClick()
                             texts.Add(editor.rctMessage.Text)
                             editor.btnCancel.PerformClick()
                         End Sub,
                         Sub(f)
                             ' This handler runs on the font dialog, which opens from inside the
                             ' editor handler, so editor is already set. The bold face and the red
                             ' colour are then applied to the selected text.
                             editor.FontDialog.Font = New Font(editor.rctMessage.Font, FontStyle.Bold)
                             editor.FontDialog.Color = Color.Red
                             Ok(f)
                         End Sub, Cancel, Ok)
                form.btnNewly.PerformClick()
            End Using
        End Using
        ' The raised position must lie strictly above the original one, and switching back must
        ' restore it exactly.
        Assert.InRange(tops(1), 0, tops(0) - 1)
        Assert.Equal(tops(0), tops(2))
        Assert.False(intervalShown)
        Assert.Equal("令和01年", tip)
        Assert.True(font.Bold)
        Assert.Equal(Color.Red.ToArgb(), colour.ToArgb())
        Assert.Equal({"text", ""}, texts.Select(Function(t) t.TrimEnd()).ToArray())
    End Sub

End Class
