Imports Charts
Imports XPTable.Models

''' <summary>
''' The download queue table as the program fills it (AddItemToDownloadQueue) and empties it
''' (the Remove Selected menu item).
''' </summary>
Public Class ControlsTests

    ''' <summary>
    ''' The test starts with TestApp.Start because every later step reads Init.Framework, and the
    ''' queue table it checks lives there.
    ''' </summary>
    <Fact>
    Public Sub QueuedDownloadAppearsAsRowOfTheQueueTable()
        TestApp.Start()
        ' NewCode makes a fresh code for each run. QueueRow matches on the row's name cell, so it
        ' can only find this test's row even if the shared table already holds rows.
        Dim strCode As String = NewCode()
        Assert.True(ModDownloadHandler.AddItemToDownloadQueue(New Object() {Chart(strCode)}))

        ' The test reads the cells by index: 0 holds the name, 1 a number shown as text, 2 the
        ' progress as an integer in Data, and 3 the status. The Tag holds the key that
        ' GetDownloadItem turns back into the stored item.
        Dim objRow As Row = QueueRow(strCode)
        Assert.Equal("1", objRow.Cells(1).Text)
        Assert.Equal("Pending download", objRow.Cells(3).Text)
        Assert.Equal(0, CInt(objRow.Cells(2).Data))
        Assert.Equal(strCode, ModDatabaseHandler.GetDownloadItem(objRow.Tag.ToString).ExternalID)
    End Sub

    <Fact>
    Public Sub RemoveSelectedRemovesOnlySelectedRowsAndKeepsTheOneDownloading()
        TestApp.Start()
        Dim strCodes() As String = {NewCode(), NewCode(), NewCode()}
        ' AddItemToDownloadQueue takes an Object array, so each chart is cast with CObj and all
        ' three are queued in one call.
        ModDownloadHandler.AddItemToDownloadQueue(strCodes.Select(Function(s) CObj(Chart(s))).ToArray())
        Dim objSelections As Selection = Init.Framework.TableModelDownloadProgress.Selections
        objSelections.Toggle(QueueRow(strCodes(0)))
        objSelections.Toggle(QueueRow(strCodes(1)))
        ' Row 0 is both selected and marked as the row being downloaded, so the click must skip it
        ' while still removing row 1.
        ModDownloadHandler.DownloadQueueProcessRow = QueueRow(strCodes(0))
        Try
            Init.Framework.ToolStripMenuItemQueueRemoveSelected.PerformClick()
        Finally
            ' DownloadQueueProcessRow is shared module state, so it is reset even if the click
            ' throws.
            ModDownloadHandler.DownloadQueueProcessRow = Nothing
        End Try

        Assert.NotNull(QueueRow(strCodes(0)))
        Assert.Null(QueueRow(strCodes(1)))
        Assert.NotNull(QueueRow(strCodes(2)))
        ' The removed row's entry must also be gone from the database, not just from the table.
        Assert.False(ModDatabaseHandler.DownloadQueueItemExists("ENC", strCodes(1)))
    End Sub

    <Fact>
    Public Sub OtherDownloadsListGroupsItsItemsByName()
        TestApp.Start()
        ' The shared list is cleared so that only these three items feed UpdateOtherDownloadTable.
        Init.Framework.arOdi.Clear()
        Init.Framework.arOdi.Add(New OtherDownloadItem("1", "AIX", "Airport Index", New Version(1, 0), "aix.zip", "", 0, False))
        Init.Framework.arOdi.Add(New OtherDownloadItem("2", "VIX", "Video Index", New Version(1, 0), "vix.zip", "", 0, False))
        Init.Framework.arOdi.Add(New OtherDownloadItem("3", "EIX", "Debug Index", New Version(1, 0), "eix.zip", "", 0, True))
        ModApplicationHandler.UpdateOtherDownloadTable()

        Dim objItems = Init.Framework.XpListViewDownloadOther.Items.Cast(Of ListViewItem)()
        ' The headers are sorted because group order is not checked. Exactly two headers means the
        ' item with True as its last argument gets no list entry.
        Assert.Equal({"Airport Index", "Video Index"}, objItems.Select(Function(i) i.Group.Header).OrderBy(Function(s) s))
        Assert.All(objItems, Sub(i) Assert.Equal(i.Text, i.Group.Header))
    End Sub

    Private Shared Function NewCode() As String
        ' The code is "T" followed by the first six hex digits of a new GUID in upper case, for
        ' example "3f9a0c..." gives "T3F9A0C".
        Return "T" & Guid.NewGuid.ToString("N").Substring(0, 6).ToUpper
    End Function

    Private Shared Function Chart(ByVal strCode As String) As EnrouteChartIndexItem
        ' The display name is "Chart " & code, which is the text QueueRow matches in cell 0.
        Return New EnrouteChartIndexItem(strCode, "EU", "Chart " & strCode, 1, 0, strCode & ".zip", "enc/", "", 0, 0, 0, "")
    End Function

    ''' <summary>The row of the queue table that shows the chart, or Nothing.</summary>
    Private Shared Function QueueRow(ByVal strCode As String) As Row
        ' FirstOrDefault returns Nothing once the row has been removed, which is what Assert.Null
        ' checks.
        Return Init.Framework.TableModelDownloadProgress.Rows.FirstOrDefault(Function(r) r.Cells(0).Text = "Chart " & strCode)
    End Function

End Class
