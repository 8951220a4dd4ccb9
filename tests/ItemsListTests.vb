Imports System.IO
Imports ItemsListCollection
Imports ItemsListCollection.ItemsList

''' <summary>
''' Each test starts from an empty Data folder. ItemsList(False) loads the saved records from it.
''' </summary>
Public Class ItemsListTests

    Public Sub New()
        ClearData()
    End Sub

    <Fact>
    Public Sub NewLoadsEverySavedRecord()
        ' Save sets SetDay to the action date's day when none is given, so first reads back 4.
        Save("first", #3/4/2025#, interval:=2, unit:=SetData.UnitNo.Monthly, last:=#2/4/2025#)
        Save("second", #5/6/2026#, renew:=SetData.RenewNo.OFF)
        Dim items As New ItemsList(False)
        Dim first As SetData = items.Item(0)
        Assert.Equal(2, items.GetItemsList.Count)
        Assert.Equal("first", first.Title)
        Assert.Equal(#3/4/2025#, first.ActionDate)
        Assert.Equal(2, first.Interval)
        Assert.Equal(SetData.UnitNo.Monthly, first.Unit)
        Assert.Equal(#2/4/2025#, first.Last)
        Assert.Equal(4, first.SetDay)
        Assert.Equal("second", items.Item(1).Title)
        Assert.Equal(SetData.RenewNo.OFF, items.Item(1).Renew)
    End Sub

    <Fact>
    Public Sub DebugModeMovesThreeFoldersUpAndShowsIt()
        ' The current directory is set to the folder of ItemsList's assembly, so the move three
        ' folders up is measured from a known place.
        Dim start As String = Path.GetDirectoryName(GetType(ItemsList).Assembly.Location)
        My.Computer.FileSystem.CurrentDirectory = start
        ' MessagesShown answers each box with OK and counts them. Debug mode shows exactly one
        ' box.
        Dim shown As Integer = MessagesShown(Function() New ItemsList(DebugMode:=True))
        Assert.Equal(Path.GetFullPath(Path.Combine(start, "..", "..", "..")), Path.GetFullPath(My.Computer.FileSystem.CurrentDirectory))
        Assert.Equal(1, shown)
    End Sub

    <Fact>
    Public Sub MakeGivesDefaultsAndTheSmallestFreeID()
        ' The four records take IDs 0 to 3. Deleting 2 leaves a gap that Make must fill instead of
        ' giving 4.
        For Each title As String In {"0", "1", "2", "3"}
            Save(title, Today)
        Next
        Dim items As New ItemsList(False)
        items.Delete(2)
        Dim made As SetData = items.Make()
        Assert.Equal(2, made.SaveID)
        Assert.Equal(SetData.RenewNo.On, made.Renew)
        Assert.Equal(Today, made.ActionDate)
        Assert.Equal(1, made.Interval)
        Assert.Equal(SetData.UnitNo.Daily, made.Unit)
        ' Last defaults to Date's zero value, the same value that Save leaves when no last date is
        ' given.
        Assert.Equal(#1/1/0001#, made.Last)
    End Sub

    <Fact>
    Public Sub ItemUpdatesTheRecordAndItsFile()
        Save("old", Today)
        Dim items As New ItemsList(False)
        Dim item As SetData = items.Item(0)
        item.Title = "new"
        ' Storing through Item replaces record 0 in memory rather than adding a new one, and
        ' rewrites its .dat with Title = new. A fresh ItemsList then reads the new title.
        items.Item(0) = item
        Assert.Single(items.GetItemsList)
        Assert.Contains("Title = new", File.ReadAllLines(DataFile(0, ".dat")))
        Assert.Equal("new", New ItemsList(False).Item(0).Title)
    End Sub

    <Fact>
    Public Sub MessageRoundTripsAndAMissingNoteGivesEmptyAfterAMessage()
        Save("note", Today, message:="{\rtf1 hello}")
        Dim items As New ItemsList(False)
        Assert.Equal("{\rtf1 hello}", items.Message(0))
        ' With the .rtf gone, Message returns an empty string after showing one message box.
        File.Delete(DataFile(0, ".rtf"))
        Assert.Equal(1, MessagesShown(Sub() Assert.Equal("", items.Message(0))))
    End Sub

    <Fact>
    Public Sub DeleteRemovesTheRecordAndBothFiles()
        Save("keep", Today)
        Save("gone", Today, message:="x")
        Dim items As New ItemsList(False)
        items.Delete(1)
        Assert.Equal("keep", items.GetItemsList.Single.Title)
        Assert.False(File.Exists(DataFile(1, ".dat")))
        Assert.False(File.Exists(DataFile(1, ".rtf")))
        Assert.True(File.Exists(DataFile(0, ".dat")))
        ' A record whose message was never set has no note, and goes without an error.
        Dim bare As SetData = items.Make()
        items.Item(bare.SaveID) = bare
        Assert.Equal(0, MessagesShown(Sub() items.Delete(bare.SaveID)))
        Assert.False(File.Exists(DataFile(bare.SaveID, ".dat")))
    End Sub

    <Fact>
    Public Sub GetNextDateAddsTheIntervalByUnit()
        Dim items As New ItemsList(False)
        ' Each case starts from Jan 10 with set day 10. Three days give Jan 13, two weeks give Jan
        ' 24, two months give Mar 10, and three years give 2029.
        Assert.Equal(#1/13/2026#, items.GetNextDate(#1/10/2026#, 3, SetData.UnitNo.Daily, 10))
        Assert.Equal(#1/24/2026#, items.GetNextDate(#1/10/2026#, 2, SetData.UnitNo.Weekly, 10))
        Assert.Equal(#3/10/2026#, items.GetNextDate(#1/10/2026#, 2, SetData.UnitNo.Monthly, 10))
        Assert.Equal(#1/10/2029#, items.GetNextDate(#1/10/2026#, 3, SetData.UnitNo.Yearly, 10))
    End Sub

    <Fact>
    Public Sub GetNextDateGoesBackToTheSetDayWhenTheMonthHasIt()
        Dim items As New ItemsList(False)
        ' Jan 31 plus one month clips to Feb 28. From Feb 28 with set day 31, the next date
        ' returns to Mar 31. With set day 30, Apr 30 gives May 30, not May 31.
        Assert.Equal(#2/28/2026#, items.GetNextDate(#1/31/2026#, 1, SetData.UnitNo.Monthly, 31))
        Assert.Equal(#3/31/2026#, items.GetNextDate(#2/28/2026#, 1, SetData.UnitNo.Monthly, 31))
        Assert.Equal(#5/30/2026#, items.GetNextDate(#4/30/2026#, 1, SetData.UnitNo.Monthly, 30))
    End Sub

    <Fact>
    Public Sub AKeyMissingFromAFileKeepsTheDefault()
        Directory.CreateDirectory(DataDir)
        ' The file has a header line, a blank line and only two keys. Renew, ActionDate and Last
        ' take Make's defaults.
        File.WriteAllLines(DataFile(5, ".dat"), {"[Contact Setting Data File]", "", "Title = bare", "Interval = 4"})
        Dim item As SetData = New ItemsList(False).Item(5)
        Assert.Equal("bare", item.Title)
        Assert.Equal(4, item.Interval)
        Assert.Equal(SetData.RenewNo.On, item.Renew)
        Assert.Equal(Today, item.ActionDate)
        Assert.Equal(#1/1/0001#, item.Last)
    End Sub

    <Fact>
    Public Sub NoDataFolderGivesAnEmptyList()
        ' Loading with no Data folder gives an empty list and leaves the folder uncreated.
        Assert.Empty(New ItemsList(False).GetItemsList)
        Assert.False(Directory.Exists(DataDir))
    End Sub

End Class
