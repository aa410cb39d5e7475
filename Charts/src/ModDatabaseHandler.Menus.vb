Partial Module ModDatabaseHandler

    ''' <summary>
    ''' Image indices of the organize windows' image lists (folder, open folder, item).
    ''' </summary>
    Public Enum OrganizeWindowImageIndex
        Folder = 0
        FolderOpen = 1
        Bookmark = 2
    End Enum

    ''' <summary>
    ''' Adds one menu item per bookmark of objFolder to objParentItem (a Menu or MenuItem). The
    ''' bookmark is the item's MenuExtender tag, and a click goes to FormMain.MainMenu_Click.
    ''' </summary>
    Public Sub PrintBookmarksForMenu(ByVal objParentItem As Object, ByVal objFolder As AirportChartBookmarkFolder)
        ' The bookmarks are read as the organize window reads them, into a node of the folder
        Dim objFolderNode As New TreeNode
        objFolderNode.Tag = objFolder
        PrintBookmarksForBookmarksOrganize(objFolderNode)

        For Each objBookmarkNode As TreeNode In objFolderNode.Nodes
            Framework.cMenuChartBookmark.Add(AddMainMenuItem(objParentItem, objBookmarkNode, 32))
        Next
    End Sub

    ''' <summary>
    ''' Adds one menu item per route of objFolder to objParentItem (a Menu or MenuItem). The
    ''' route, with its airports, is the item's MenuExtender tag; a click goes to MainMenu_Click.
    ''' </summary>
    Public Sub PrintRoutesForMenu(ByVal objParentItem As Object, ByVal objFolder As RouteFolder)
        ' The routes are read as the route open window reads them, into a node of the folder
        Dim objFolderNode As New TreeNode
        objFolderNode.Tag = objFolder
        PrintRoutesForRouteOpen(objFolderNode)

        For Each objRouteNode As TreeNode In objFolderNode.Nodes
            Framework.cMenuRoute.Add(AddMainMenuItem(objParentItem, objRouteNode, 25))
        Next
    End Sub

    ''' <summary>
    ''' Creates the menu item for a bookmark or route node and adds it to objParentItem.
    ''' </summary>
    Private Function AddMainMenuItem(ByVal objParentItem As Object, ByVal objNode As TreeNode, ByVal intImageIndex As Integer) As MenuItem
        Dim objItem As New MenuItem(objNode.Text)

        With Framework.MenuExtenderMain
            .SetExtEnable(objItem, True)
            .SetImageIndex(objItem, intImageIndex)
            .SetTag(objItem, objNode.Tag)
        End With
        AddHandler objItem.Click, AddressOf Framework.MainMenu_Click

        objParentItem.MenuItems.Add(objItem)
        Return objItem
    End Function

End Module
