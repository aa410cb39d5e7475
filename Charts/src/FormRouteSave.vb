''' <summary>
''' Lets the user name a route and choose a folder for it, then saves the route. On load it fills
''' the folder tree and suggests a name based on the route's name or its endpoints. OK copies the
''' typed name and the selected folder node's Tag onto Route and saves it through
''' ModDatabaseHandler.SaveRoute. It then rebuilds the routes menu and prints the route. New Folder
''' opens FormRouteSaveFolderNew, which reads this form's selected folder node through
''' Init.RouteSave and calls PrintRouteFolders to refresh the tree.
''' </summary>
Public Class FormRouteSave

    Inherits System.Windows.Forms.Form

    Public Route As Route

    Public Sub New(ByVal objRoute As Route)
        MyBase.New()

        Route = objRoute
        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub FormRouteSave_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        PrintRouteFolders()
        SetHelpers()
        Dim strName As String
        ' Name choice order is the stored name, then "DEPT to DEST" from both ICAO codes, then
        ' whichever single endpoint exists, then "Untitled"; for example, no name with departure
        ' EGLL and destination LFPG gives "EGLL to LFPG".
        If (Route.RouteName IsNot Nothing) Then
            strName = Route.RouteName
        ElseIf (Route.Departure IsNot Nothing) And (Route.Destination IsNot Nothing) Then
            strName = Route.Departure.ICAOCode & " to " & Route.Destination.ICAOCode
        ElseIf (Route.Departure IsNot Nothing) Then
            strName = Route.Departure.ICAOCode
        ElseIf (Route.Destination IsNot Nothing) Then
            strName = Route.Destination.ICAOCode
        Else
            strName = "Untitled"
        End If

        TextBoxName.Text = strName

    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Me.Close()
    End Sub

    Public Sub PrintRouteFolders()
        Dim number As Integer = 0

        TreeViewFolder.Nodes.Clear()
        ' number stays 0 when the route has no folder; otherwise the route's FolderID goes to
        ' PrintRouteFoldersForRouteAdd along with 0 and a new root TreeNode.
        If Route.Folder IsNot Nothing Then number = Route.Folder.FolderID
        PrintRouteFoldersForRouteAdd(0, New TreeNode, number)
        TreeViewFolder.Select()
    End Sub

    Private Sub TextBoxName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxName.TextChanged
        ' OK is enabled only while the name has at least one character, as the help text states.
        If Len(TextBoxName.Text) > 0 Then ButtonOK.Enabled = True Else ButtonOK.Enabled = False
    End Sub

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        Route.RouteName = TextBoxName.Text
        ' This needs a selected node whose Tag holds a RouteFolder; the tree's nodes are built by
        ' PrintRouteFoldersForRouteAdd.
        Route.Folder = CType(TreeViewFolder.SelectedNode.Tag, RouteFolder)
        ' Route is replaced by the object SaveRoute returns, so PrintRoute below receives that
        ' returned route.
        Route = ModDatabaseHandler.SaveRoute(Route)
        CreateRoutesMenu()
        PrintRoute(Route)
        Me.Close()
    End Sub

    Private Sub ButtonNewFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonNewFolder.Click
        ' The dialog is kept in Init, shown modally, and disposed once it closes.
        Init.RouteSaveFolderNew = New FormRouteSaveFolderNew
        Init.RouteSaveFolderNew.ShowDialog()
        Init.RouteSaveFolderNew.Dispose()
    End Sub

    Public Sub SetHelpers()
        TextBoxName.Tag = New Helper("Enter the name of the route to be saved. A name is automatically suggested on the" & _
        " form ""DEPT to DEST"". A name must contain at least one character.")
        AddHandler TextBoxName.HelpRequested, AddressOf DisplayHelp

        TreeViewFolder.Tag = New Helper("Select the folder under which to save the route. The folder tree can be expanded" & _
        " by clicking the plus signs. A new folder can be created by selecting its desired" & _
        " position in the folder tree and then clicking the ""New Folder..."" button.")
        AddHandler TreeViewFolder.HelpRequested, AddressOf DisplayHelp
    End Sub

End Class
