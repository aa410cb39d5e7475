''' <summary>
''' Renames either a Route or a RouteFolder passed in as a plain Object. Its members are reached by
''' late binding, so RouteName and FolderName are looked up at run time. Load copies the current
''' name into the text box, OK writes the edited text back to the target and Cancel clears Target.
''' </summary>
Public Class FormRouteRename

    Public Target As Object

    Public Sub New(ByVal objTarget As Object)

        Target = objTarget

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub TextBoxName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxName.TextChanged

        ' OK stays disabled while the box is empty, so a blank name is never written back.
        If Len(TextBoxName.Text) > 0 Then
            ButtonOK.Enabled = True
        Else
            ButtonOK.Enabled = False
        End If

    End Sub

    Private Sub FormRouteRename_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If TypeOf Target Is Route Then

            ' A route with no name is shown as "Untitled", so saving without edits stores that
            ' text.
            If Target.RouteName = Nothing Then
                TextBoxName.Text = "Untitled"
            Else
                TextBoxName.Text = Target.RouteName
            End If

        ElseIf TypeOf Target Is RouteFolder Then

            TextBoxName.Text = Target.FolderName

        End If

        TextBoxName.Focus()

    End Sub

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click

        If TypeOf Target Is Route Then
            Target.RouteName = TextBoxName.Text
        ElseIf TypeOf Target Is RouteFolder Then
            Target.FolderName = TextBoxName.Text
        End If

        Close()

    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click

        ' A caller reading Target after the form closes gets Nothing, unlike after OK.
        Target = Nothing

        Close()

    End Sub

End Class
