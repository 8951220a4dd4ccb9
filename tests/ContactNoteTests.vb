Imports Contact_Note

Public Class ContactNoteTests

    Public Sub New()
        ClearData()
    End Sub

    <Fact>
    Public Sub MainWindowListsSavedContactsInDateOrder()
        Save("later", Today.AddDays(3), interval:=2, unit:=ItemsListCollection.ItemsList.SetData.UnitNo.Weekly)
        Save("past", Today.AddDays(-1), renew:=ItemsListCollection.ItemsList.SetData.RenewNo.OFF)
        Using form As New FormMain
            form.Show()
            Dim rows = Ctl(Of ListView)(form, "lstViewPreview").Items
            Assert.Equal(2, rows.Count)
            Assert.Equal("past", rows(0).Text)
            Assert.Equal("----", rows(0).SubItems(2).Text)
            Assert.Equal("later", rows(1).Text)
            Assert.Equal("2週間", rows(1).SubItems(2).Text)
            Assert.Equal("なし", rows(1).SubItems(3).Text)
        End Using
    End Sub

End Class
