''' <summary>
''' Lets the user pick an airport from a tree and hand it to the route being edited. Loading the
''' form clears the tree and then calls the database handler to print the airport list. A left click
''' on an airport node enables OK, and a left click on any other node toggles it open or closed and
''' disables OK. OK passes the selected node's Airport tag to Init.RouteAirport.LoadAirport and
''' closes the form.
''' </summary>
Public Class FormRouteAirportBrowse

    Private Sub FormRouteAirportBrowse_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call PrintAirports()
    End Sub

    Public Sub PrintAirports()
        TreeViewAirports.Nodes.Clear()

        ModDatabaseHandler.PrintAirportListForRouteAirportBrowse()

        TreeViewAirports.Select()

    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Close()
    End Sub

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click

        ' Nothing happens unless the selected node's Tag is an Airport, so the form stays open for
        ' folder-type nodes.
        If TypeOf TreeViewAirports.SelectedNode.Tag Is Airport Then

            Init.RouteAirport.LoadAirport(TreeViewAirports.SelectedNode.Tag)

            Close()

        End If

    End Sub

    Private Sub TreeViewAirports_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TreeViewAirports.MouseUp

        Dim tnMouse As TreeNode

        'find the node that is clicked
        tnMouse = TreeViewAirports.GetNodeAt(e.X, e.Y)

        If tnMouse IsNot Nothing Then

            If e.Button = MouseButtons.Left Then
                ' Only airport-tagged nodes can be confirmed, and every other node acts as a
                ' group.
                If TypeOf tnMouse.Tag Is Airport Then
                    ButtonOK.Enabled = True
                Else
                    ButtonOK.Enabled = False
                    If tnMouse.IsExpanded Then
                        tnMouse.Collapse()
                    Else
                        tnMouse.Expand()
                    End If
                End If
            End If

        Else
            ' A click on empty space also disables OK, so OK is never left enabled with nothing
            ' under the mouse.
            ButtonOK.Enabled = False
        End If

    End Sub

End Class
