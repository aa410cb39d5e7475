''' <summary>
''' Shows saved routes and their folders in a tree so one can be opened. PrintRoutes builds a root
''' node tagged with a RouteFolder, then calls the database handler to print folders and then
''' routes, and expands everything. Selecting a node enables OK only for Route tags. OK passes the
''' chosen Route to ModApplicationHandler.PrintRoute and closes the form.
''' </summary>
Public Class FormRouteOpen

    Public Route As Route

    Private Sub FormRouteOpen_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call PrintRoutes()
    End Sub

    Public Sub PrintRoutes()

        ' The root folder uses 0 for both numeric arguments, and 0 is also the first argument
        ' given to PrintRouteFoldersForRouteOpen.
        Dim ParentFolder As New RouteFolder(0, 0, "Routes", Now)

        Dim tnParent As New TreeNode

        tnParent.Text = "Routes"
        tnParent.Tag = ParentFolder
        tnParent.ImageIndex = 0
        tnParent.SelectedImageIndex = 1

        TreeViewRoutes.Nodes.Clear()

        ModDatabaseHandler.PrintRouteFoldersForRouteOpen(0, tnParent)

        ' Folders are printed before routes, and both calls receive the same root node.
        ModDatabaseHandler.PrintRoutesForRouteOpen(tnParent)

        TreeViewRoutes.ExpandAll()

        TreeViewRoutes.Select()

    End Sub


    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Close()
    End Sub

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click

        ' Folder nodes are ignored here, matching the OK state set in AfterSelect.
        If TypeOf TreeViewRoutes.SelectedNode.Tag Is Route Then

            ModApplicationHandler.PrintRoute(TreeViewRoutes.SelectedNode.Tag)

            Close()

        End If

    End Sub

    Private Sub TreeViewRoutes_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeViewRoutes.AfterSelect

        If TypeOf TreeViewRoutes.SelectedNode.Tag Is Route Then
            ButtonOK.Enabled = True
        Else
            ButtonOK.Enabled = False
        End If

    End Sub

End Class
