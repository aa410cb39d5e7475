Partial Module ModApplicationHandler

    ''' <summary>
    ''' Rebuilds the Bookmarks drop-down: its first three items (Add, Organize, separator) stay,
    ''' then come the bookmark folders (with their bookmarks) and the bookmarks of the root.
    ''' </summary>
    Public Sub CreateBookmarksMenu()
        ClearMainMenu(Framework.ContextMenuToolbarBookmarks, Framework.cMenuChartBookmark)

        PrintBookmarkFoldersForMenu(0, Framework.ContextMenuToolbarBookmarks)
        PrintBookmarksForMenu(Framework.ContextMenuToolbarBookmarks, New AirportChartBookmarkFolder(0, 0, "Bookmarks", Date.Now))
    End Sub

    ''' <summary>
    ''' Rebuilds the Routes drop-down: its first three items (New, Organize, separator) stay, then
    ''' come the route folders (with their routes) and the routes of the root.
    ''' </summary>
    Public Sub CreateRoutesMenu()
        ClearMainMenu(Framework.ContextMenuToolbarRoutes, Framework.cMenuRoute)

        PrintRouteFoldersForMenu(0, Framework.ContextMenuToolbarRoutes)
        PrintRoutesForMenu(Framework.ContextMenuToolbarRoutes, New RouteFolder(0, 0, "Routes", Date.Now))
    End Sub

    ''' <summary>
    ''' Removes the items of the last build (all after the first three) and forgets them.
    ''' </summary>
    Private Sub ClearMainMenu(ByVal objMenu As Menu, ByVal cMenuItems As Collection)
        For Each objItem As MenuItem In cMenuItems
            RemoveHandler objItem.Click, AddressOf Framework.MainMenu_Click
        Next
        cMenuItems.Clear()

        While objMenu.MenuItems.Count > 3
            objMenu.MenuItems.RemoveAt(3)
        End While
    End Sub

End Module
