Imports System.IO
Imports ItemsListCollection

' The tests' shared steps: a clean Data folder, records saved as the programs save them,
' and answers for the modal windows that a job opens.
Friend Module Ui

    ' ItemsList keeps Data beside the running code, which is the test's own folder here.
    Friend ReadOnly DataDir As String = Path.Combine(Path.GetDirectoryName(GetType(ItemsList).Assembly.Location), "Data")

    Friend Sub ClearData()
        If Directory.Exists(DataDir) Then Directory.Delete(DataDir, True)
    End Sub

    Friend Function DataFile(ByVal SaveID As Integer, ByVal extension As String) As String
        Return Path.Combine(DataDir, "no" & SaveID.ToString("0000000000") & extension)
    End Function

    ' Saves a record through a new ItemsList, as the editor does.
    Friend Sub Save(ByVal title As String, ByVal actionDate As Date, Optional ByVal renew As ItemsList.SetData.RenewNo = ItemsList.SetData.RenewNo.On, _
                    Optional ByVal interval As Integer = 1, Optional ByVal unit As ItemsList.SetData.UnitNo = ItemsList.SetData.UnitNo.Daily, _
                    Optional ByVal last As Date = Nothing, Optional ByVal message As String = "", Optional ByVal setDay As Integer = 0)
        Dim items As New ItemsList(False)
        Dim item As ItemsList.SetData = items.Make()
        item.Title = title
        item.ActionDate = actionDate
        item.Renew = renew
        item.Interval = interval
        item.Unit = unit
        item.Last = last
        item.SetDay = If(setDay = 0, actionDate.Day, setDay)
        items.Item(item.SaveID) = item
        items.Message(item.SaveID) = message
    End Sub

    ' Hands each modal window that opens to the next handler, posted from a timer on the test's thread
    ' so that a handler may open a window of its own.
    ' One that opens after the handlers are used up is closed, so that no test hangs.
    Friend Function Answer(ByVal ParamArray handlers As Action(Of Form)()) As IDisposable
        Dim queue As New Queue(Of Action(Of Form))(handlers)
        Dim seen As New List(Of Form)
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms
                                   If f.Modal AndAlso Not seen.Contains(f) Then
                                       seen.Add(f)
                                       If queue.Count > 0 Then f.BeginInvoke(queue.Dequeue(), f) Else f.Close()
                                       Exit For
                                   End If
                               Next
                           End Sub
        t.Start()
        Return t
    End Function

    ' Runs a step and counts the message boxes that it shows, answering each with OK.
    Friend Function MessagesShown(ByVal [step] As Action) As Integer
        Dim shown As Integer = 0
        Using Answer(Sub(f)
                         shown += 1
                         Ok(f)
                     End Sub)
            [step]()
        End Using
        Return shown
    End Function

    ' Answers a MsgBox with OK or Cancel.
    Friend ReadOnly Ok As Action(Of Form) = Sub(f) f.DialogResult = DialogResult.OK
    Friend ReadOnly Cancel As Action(Of Form) = Sub(f) f.DialogResult = DialogResult.Cancel

End Module
