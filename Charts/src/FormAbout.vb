''' <summary>
''' Shows the application's About dialog. On load it builds the title and version text from
''' Init.Framework and Init.AppVersion, and fills the two link labels from product settings.
''' Clicking either link passes the label's text to OpenLink, which marks the link visited and hands
''' it to the operating system. If opening fails, the exception is caught in the click handler, and
''' the user is told to visit the address or send the e-mail by hand.
''' </summary>
Public Class FormAbout
    Private Sub FormAbout_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "About " & Init.Framework.strApplicationOwnerName & " " & Init.Framework.strApplicationName & " " & Init.AppVersion.Major & "." & Init.AppVersion.Minor
        LabelApplicationNameVersion.Text = Init.Framework.strApplicationOwnerName & " " & Init.Framework.strApplicationName & " (" & Init.AppVersion.ToString & ")"

        ' The click handlers read the link text back from these labels, so whatever these settings
        ' return is what gets opened.
        LinkLabelWeb.Text = ModDatabaseHandler.GetProductSetting("supportURL")
        LinkLabelEmail.Text = ModDatabaseHandler.GetProductSetting("supportEmail")
    End Sub


    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        Me.Close()
    End Sub

    Private Sub LinkLabelWeb_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelWeb.LinkClicked
        Try
            'Open the given URL
            OpenLink(LinkLabelWeb.Text, sender)
        Catch ex As Exception
            ModErrorHandler.DisplayUserDialog( _
                                "Unable to open the link." & vbCrLf & vbCrLf & _
                                "Please go to " & LinkLabelWeb.Text & _
                                " using your web browser.", _
                                MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, _
                                "Open Web Page" _
                )
        End Try
    End Sub

    Private Sub LinkLabelEmail_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelEmail.LinkClicked
        Try
            'Open the given URL
            OpenLink("mailto:" & LinkLabelEmail.Text, sender)
        Catch ex As Exception
            ModErrorHandler.DisplayUserDialog( _
                                "Unable to open the link." & vbCrLf & vbCrLf & _
                                "Please e-mail " & LinkLabelEmail.Text & _
                                " using your e-mail client.", _
                                MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, _
                                "Open Web Page" _
                )
        End Try
    End Sub

    ''' <summary>
    ''' sender is late-bound, so it must be an object with a LinkVisited property, such as the
    ''' clicked LinkLabel. LinkVisited is set before Process.Start runs, so the link shows as
    ''' visited even if opening then throws to the caller's Catch.
    ''' </summary>
    Sub OpenLink(ByVal strLink As String, ByVal sender As Object)
        '---Sets the label as visited
        sender.LinkVisited = True
        '---Opens the link in the default browser or e-mail client
        System.Diagnostics.Process.Start(strLink)
    End Sub
End Class
