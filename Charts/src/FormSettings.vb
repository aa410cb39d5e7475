''' <summary>
''' A settings dialog that loads stored product settings into tabbed controls, lets the user edit
''' units, reminders, server and proxy connection values, and writes them back when OK is pressed.
''' Load reads each value through ModDatabaseHandler.GetProductSetting and sets check and enabled
''' states, and the CheckedChanged handlers keep those enabled states consistent as the user toggles
''' boxes. On OK, validation runs first and returns without saving anything if it fails. Otherwise
''' values go to the database, to shared fields on Init and Init.Framework, and to a proxy string in
''' the current user's registry hive. The constructor stores the starting tab, and Load applies it
''' when the form is shown.
''' </summary>
Public Class FormSettings

    ''' <summary>
    ''' Index of the tab shown on open; set once by the constructor and read only in Load.
    ''' </summary>
    Private StartTab As Integer

    ''' <summary>
    ''' The default of 0 opens the first tab. The value is only stored here, and Load reads it later
    ''' when the form is shown.
    ''' </summary>
    Public Sub New(Optional intStartTab As Integer = 0)
        StartTab = intStartTab
        InitializeComponent()
    End Sub

    Private Sub FormSettings_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        TabControlMain.SelectedIndex = StartTab

        Dim strSystemUnits As String
        Dim boolBackupReminder As Boolean
        Dim boolRememberChartSettings As Boolean
        Dim boolProxyEnabled As Boolean
        Dim boolProxyAuthEnabled As Boolean

        strSystemUnits = ModDatabaseHandler.GetProductSetting("systemUnits").ToString
        TextBoxConnectionServerURL.Text = ModDatabaseHandler.GetProductSetting("serverDomain").ToString

        ' General Settings
        If strSystemUnits = "METRIC" Then
            ' The comparison is exact and case-sensitive. A stored value other than METRIC or
            ' ENGLISH leaves both buttons at their designer defaults.
            RadioButtonGeneralUnitsMetric.Checked = True
            RadioButtonGeneralUnitsEnglish.Checked = False
        ElseIf strSystemUnits = "ENGLISH" Then
            RadioButtonGeneralUnitsMetric.Checked = False
            RadioButtonGeneralUnitsEnglish.Checked = True
        End If

        ' CBool accepts values such as "True", "False" or numbers, with nonzero meaning True;
        ' other text raises InvalidCastException.
        boolBackupReminder = CBool(ModDatabaseHandler.GetProductSetting("backupReminder"))
        If boolBackupReminder = True Then
            CheckBoxReminderBackup.Checked = True
        Else
            CheckBoxReminderBackup.Checked = False
        End If

        boolRememberChartSettings = CBool(ModDatabaseHandler.GetProductSetting("rememberChartSettings"))
        If boolRememberChartSettings = True Then
            CheckBoxRememberChartSettings.Checked = True
        Else
            CheckBoxRememberChartSettings.Checked = False
        End If

        ' Connection Settings
        boolProxyEnabled = CBool(ModDatabaseHandler.GetProductSetting("customProxy"))

        TextBoxConnectionProxyURL.Text = ModDatabaseHandler.GetProductSetting("proxyServerURL").ToString
        TextBoxConnectionProxyPort.Text = ModDatabaseHandler.GetProductSetting("proxyServerPort").ToString
        ' Setting Checked raises the proxy CheckedChanged handler only when the value actually
        ' changes, so the explicit enable block below sets the right state in either case.
        CheckBoxConnectionProxyCustom.Checked = boolProxyEnabled

        If boolProxyEnabled = True Then
            TextBoxConnectionProxyURL.Enabled = True
            TextBoxConnectionProxyPort.Enabled = True
            CheckBoxConnectionProxyCustomCredentials.Enabled = True
        Else
            TextBoxConnectionProxyURL.Enabled = False
            TextBoxConnectionProxyPort.Enabled = False
            CheckBoxConnectionProxyCustomCredentials.Enabled = False
        End If

        ' The credential text is loaded whether or not either flag is on, so saved credentials
        ' stay in the boxes while they are disabled.
        boolProxyAuthEnabled = CBool(ModDatabaseHandler.GetProductSetting("customProxyCredentials"))

        TextBoxConnectionProxyCredentialsUsername.Text = ModDatabaseHandler.GetProductSetting("proxyCredentialsUsername").ToString
        TextBoxConnectionProxyCredentialsPassword.Text = ModDatabaseHandler.GetProductSetting("proxyCredentialsPassword").ToString
        TextBoxConnectionProxyCredentialsDomain.Text = ModDatabaseHandler.GetProductSetting("proxyCredentialsDomain").ToString

        ' Checking this box can run its CheckedChanged handler, which enables the credential boxes
        ' without looking at the proxy flag. The block below runs afterwards and corrects that.
        CheckBoxConnectionProxyCustomCredentials.Checked = boolProxyAuthEnabled

        ' The credential boxes are editable only when both flags are on. For example, proxy off
        ' with credentials on leaves the credentials checkbox checked but all three boxes
        ' disabled.
        If boolProxyAuthEnabled = True And boolProxyEnabled = True Then
            TextBoxConnectionProxyCredentialsUsername.Enabled = True
            TextBoxConnectionProxyCredentialsPassword.Enabled = True
            TextBoxConnectionProxyCredentialsDomain.Enabled = True
        Else
            TextBoxConnectionProxyCredentialsUsername.Enabled = False
            TextBoxConnectionProxyCredentialsPassword.Enabled = False
            TextBoxConnectionProxyCredentialsDomain.Enabled = False
        End If

        ' Account
        LabelMyAccountUserNameValue.Text = Init.Framework.strUserName
        ' The same path is opened in Explorer when this link label is clicked.
        LinkLabelLocalUserFolderPath.Text = Init.strAppPath

        ' Subscriptions
        Init.Settings.LabelSubscriptionInfo.Text = ""

        ' Subscription text is written to the label of the form referenced by Init.Settings, not
        ' through Me. Each subscription adds its product and a bracketed active-to-expiry range
        ' followed by a blank line. With no subscriptions, a fixed message replaces the text.
        If Init.Framework.arSubscriptions.Count > 0 Then
            For Each objSubscription As OAuthUserAccessObject In Init.Framework.arSubscriptions

                With Init.Settings.LabelSubscriptionInfo
                    ' With two subscriptions the label ends up with two such blocks, one after the
                    ' other, because the text is appended with &= after being cleared above.
                    .Text &= objSubscription.product & vbNewLine & "[" & ModApplicationHandler.FormatSubscriptionDate(objSubscription.date_active, False) & " - " & ModApplicationHandler.FormatSubscriptionDate(objSubscription.date_expiry, False) & "]" & vbNewLine & vbNewLine
                End With

            Next
        Else
            ' no subscription
            Init.Settings.LabelSubscriptionInfo.Text = "No subscription or unknown status. Visit website to purchase subscriptions."
        End If

    End Sub

    ''' <summary>
    ''' Closes without writing anything. Edits in the controls are lost, because settings are stored
    ''' only by the OK handler.
    ''' </summary>
    Private Sub ButtonCancel_Click(sender As System.Object, e As System.EventArgs) Handles ButtonCancel.Click

        Me.Close()

    End Sub

    ''' <summary>
    ''' Every check runs before any write. An early Exit Sub therefore leaves the database, Init and
    ''' the registry untouched and keeps the form open.
    ''' </summary>
    Private Sub ButtonOK_Click(sender As System.Object, e As System.EventArgs) Handles ButtonOK.Click

        ' Validation

        Dim strServerURL As String
        Dim boolProxyEnabled As Boolean
        Dim strProxyURL As String
        Dim strProxyPort As String
        Dim boolProxyAuthEnabled As Boolean
        Dim strProxyAuthUsername As String
        Dim strProxyAuthPassword As String
        Dim strProxyAuthDomain As String

        ' Connection

        strServerURL = TextBoxConnectionServerURL.Text.Trim
        ' Only the server URL is trimmed; the proxy URL, port and credentials are saved exactly as
        ' typed.
        boolProxyEnabled = CheckBoxConnectionProxyCustom.Checked
        strProxyURL = TextBoxConnectionProxyURL.Text
        strProxyPort = TextBoxConnectionProxyPort.Text
        boolProxyAuthEnabled = CheckBoxConnectionProxyCustomCredentials.Checked
        strProxyAuthUsername = TextBoxConnectionProxyCredentialsUsername.Text
        strProxyAuthPassword = TextBoxConnectionProxyCredentialsPassword.Text
        strProxyAuthDomain = TextBoxConnectionProxyCredentialsDomain.Text

        ' Because of the trim, a URL made only of spaces counts as empty and is rejected.
        If strServerURL.Length = 0 Then
            ModErrorHandler.DisplayUserDialog("Server URL must be specified", MsgBoxStyle.Exclamation, "Connection Settings")
            Exit Sub
        End If

        ' The proxy URL and port are checked only when the custom proxy box is on. Credentials are
        ' never validated.
        If boolProxyEnabled = True Then
            If strProxyURL.Length = 0 Then
                ModErrorHandler.DisplayUserDialog("Proxy URL must be specified", MsgBoxStyle.Exclamation, "Connection Settings")
                Exit Sub
            End If

            If strProxyPort.Length = 0 Then
                ModErrorHandler.DisplayUserDialog("Proxy port must be specified", MsgBoxStyle.Exclamation, "Connection Settings")
                Exit Sub
            End If
        End If

        ' Commit to database and close

        ' if we switch server domain, sync with the new server
        If ModLicensingHandler.MachineRegistrationOK = True Then
            ' When the machine registration is OK and the domain changed, the new domain is
            ' assigned before SetWebAccountLink and ServerSync run, so both use it. In every other
            ' case only the web account link is refreshed.
            If Init.Framework.strServerDomain <> strServerURL Then
                Init.Framework.strServerDomain = strServerURL
                ModApplicationHandler.SetWebAccountLink()
                ModApplicationHandler.ServerSync()
            Else
                Init.Framework.strServerDomain = strServerURL
                ModApplicationHandler.SetWebAccountLink()
            End If
        Else
            Init.Framework.strServerDomain = strServerURL
            ModApplicationHandler.SetWebAccountLink()
        End If

        ' The domain is stored after the sync call, so it is saved whenever ServerSync returns
        ' normally.
        ModDatabaseHandler.SetProductSetting("serverDomain", strServerURL)


        ' General

        If RadioButtonGeneralUnitsMetric.Checked = True Then
            ' If neither radio button is checked, the units are left unchanged in both the
            ' database and Init.Framework.
            ModDatabaseHandler.SetProductSetting("systemUnits", "METRIC")
            Init.Framework.strSystemUnits = "METRIC"
        ElseIf RadioButtonGeneralUnitsEnglish.Checked = True Then
            ModDatabaseHandler.SetProductSetting("systemUnits", "ENGLISH")
            Init.Framework.strSystemUnits = "ENGLISH"
        End If

        If CheckBoxReminderBackup.Checked = True Then
            ModDatabaseHandler.SetProductSetting("backupReminder", True)
        Else
            ModDatabaseHandler.SetProductSetting("backupReminder", False)
        End If

        If CheckBoxRememberChartSettings.Checked = True Then
            ModDatabaseHandler.SetProductSetting("rememberChartSettings", True)
        Else
            ModDatabaseHandler.SetProductSetting("rememberChartSettings", False)
        End If

        ' Connection

        ModDatabaseHandler.SetProductSetting("customProxy", boolProxyEnabled)
        ModDatabaseHandler.SetProductSetting("proxyServerURL", strProxyURL)
        ModDatabaseHandler.SetProductSetting("proxyServerPort", strProxyPort)

        ' Copying the values to Init makes the new proxy settings active for the running session,
        ' not just stored.
        Init.CustomProxy = boolProxyEnabled
        Init.ProxyServerURL = strProxyURL
        Init.ProxyServerPort = strProxyPort

        ' The credentials are saved even when their boxes are disabled, so they survive turning
        ' the proxy off and on again.
        ModDatabaseHandler.SetProductSetting("customProxyCredentials", boolProxyAuthEnabled)
        ModDatabaseHandler.SetProductSetting("proxyCredentialsUsername", strProxyAuthUsername)
        ModDatabaseHandler.SetProductSetting("proxyCredentialsPassword", strProxyAuthPassword)
        ModDatabaseHandler.SetProductSetting("proxyCredentialsDomain", strProxyAuthDomain)

        Init.CustomProxyCredentials = boolProxyAuthEnabled
        Init.ProxyServerCredentialsUsername = strProxyAuthUsername
        Init.ProxyServerCredentialsPassword = strProxyAuthPassword
        Init.ProxyServerCredentialsDomain = strProxyAuthDomain

        ' commit proxy settings to registry immediately
        ModRegistryHandler.ValidatePath(Microsoft.Win32.Registry.CurrentUser, "Software\\Lorravo\\Charts\\")
        If Init.CustomProxy = True Then
            Dim strServer As String
            If Init.CustomProxyCredentials = True Then
                strServer = Init.ProxyServerCredentialsUsername & ":" & Init.ProxyServerCredentialsPassword & "@" & Init.ProxyServerURL.Replace("http://", "") & ":" & Init.ProxyServerPort
            Else
                strServer = Init.ProxyServerURL.Replace("http://", "") & ":" & Init.ProxyServerPort
            End If
            ModRegistryHandler.SetValue(Microsoft.Win32.Registry.CurrentUser, "Proxy", strServer, Microsoft.Win32.RegistryValueKind.String, "Software\\Lorravo\\Charts\\")
        Else
            ' With the proxy off, an empty string is written so that any earlier proxy value is
            ' cleared.
            ModRegistryHandler.SetValue(Microsoft.Win32.Registry.CurrentUser, "Proxy", "", Microsoft.Win32.RegistryValueKind.String, "Software\\Lorravo\\Charts\\")
        End If

        ' set edition specific variables.
        ModApplicationHandler.SetEditionSpecificVariables()

        ' The form closes only after all writes and SetEditionSpecificVariables have finished.
        Me.Close()

    End Sub

    ''' <summary>
    ''' The two unit handlers mirror each other: checking one unchecks the other, and unchecking one
    ''' checks the other. Each change raises the other handler once, which then sets this button to
    ''' the value it already holds, so the chain stops.
    ''' </summary>
    Private Sub RadioButtonGeneralUnitsMetric_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButtonGeneralUnitsMetric.CheckedChanged

        If RadioButtonGeneralUnitsMetric.Checked = True Then
            RadioButtonGeneralUnitsEnglish.Checked = False
        Else
            RadioButtonGeneralUnitsEnglish.Checked = True
        End If

    End Sub

    ''' <summary>
    ''' Mirror of the metric handler with the roles swapped.
    ''' </summary>
    Private Sub RadioButtonGeneralUnitsEnglish_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButtonGeneralUnitsEnglish.CheckedChanged

        If RadioButtonGeneralUnitsEnglish.Checked = True Then
            RadioButtonGeneralUnitsMetric.Checked = False
        Else
            RadioButtonGeneralUnitsMetric.Checked = True
        End If

    End Sub

    ''' <summary>
    ''' Credential boxes are enabled only when both boxes are checked, which is the same rule Load
    ''' uses. Unchecking the proxy disables every dependent control but keeps their text and the
    ''' credentials check state.
    ''' </summary>
    Private Sub CheckBoxConnectionProxyCustom_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxConnectionProxyCustom.CheckedChanged

        If CheckBoxConnectionProxyCustom.Checked = True Then
            TextBoxConnectionProxyURL.Enabled = True
            TextBoxConnectionProxyPort.Enabled = True
            CheckBoxConnectionProxyCustomCredentials.Enabled = True

            If CheckBoxConnectionProxyCustomCredentials.Checked = True Then
                TextBoxConnectionProxyCredentialsUsername.Enabled = True
                TextBoxConnectionProxyCredentialsPassword.Enabled = True
                TextBoxConnectionProxyCredentialsDomain.Enabled = True
            Else
                TextBoxConnectionProxyCredentialsUsername.Enabled = False
                TextBoxConnectionProxyCredentialsPassword.Enabled = False
                TextBoxConnectionProxyCredentialsDomain.Enabled = False
            End If
        Else
            TextBoxConnectionProxyURL.Enabled = False
            TextBoxConnectionProxyPort.Enabled = False
            CheckBoxConnectionProxyCustomCredentials.Enabled = False
            TextBoxConnectionProxyCredentialsUsername.Enabled = False
            TextBoxConnectionProxyCredentialsPassword.Enabled = False
            TextBoxConnectionProxyCredentialsDomain.Enabled = False
        End If

    End Sub

    Private Sub TextBoxConnectionProxyPort_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxConnectionProxyPort.TextChanged
        ' Every edit is passed through ModApplicationHandler.ParseNumericOnString and written
        ' back, so the box holds whatever that function returns for the typed text. The write-back
        ' raises TextChanged again with the already filtered text.
        TextBoxConnectionProxyPort.Text = ModApplicationHandler.ParseNumericOnString(TextBoxConnectionProxyPort.Text)
    End Sub

    ''' <summary>
    ''' The proxy checkbox is not consulted here. The user can click this box only while the proxy
    ''' box enables it, but Load can trigger this handler while the proxy is off.
    ''' </summary>
    Private Sub CheckBoxConnectionProxyCustomCredentials_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxConnectionProxyCustomCredentials.CheckedChanged

        If CheckBoxConnectionProxyCustomCredentials.Checked = True Then
            TextBoxConnectionProxyCredentialsUsername.Enabled = True
            TextBoxConnectionProxyCredentialsPassword.Enabled = True
            TextBoxConnectionProxyCredentialsDomain.Enabled = True
        Else
            TextBoxConnectionProxyCredentialsUsername.Enabled = False
            TextBoxConnectionProxyCredentialsPassword.Enabled = False
            TextBoxConnectionProxyCredentialsDomain.Enabled = False
        End If

    End Sub

    Private Sub LinkLabelWebAccountPage_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelWebAccountPage.LinkClicked

        ' If the browser cannot be started, the link is shown in a dialog so the user can open it
        ' by hand.
        Try
            OpenLink(Init.Framework.strWebAccountLink, sender)
        Catch ex As Exception
            ModErrorHandler.DisplayUserDialog("Unable to open the link." & vbNewLine & vbNewLine & "Please go to " & Init.Framework.strWebAccountLink & " using your web browser.", MsgBoxStyle.Exclamation, "Open Web Page")
        End Try

    End Sub

    ''' <summary>
    ''' Process.Start hands the link to the shell to open. Exceptions reach the caller, which is why
    ''' the link handler wraps this call in Try.
    ''' </summary>
    Public Sub OpenLink(ByVal strLink As String, ByVal sender As Object)

        System.Diagnostics.Process.Start(strLink)

    End Sub

    Private Sub ButtonSwitchAccount_Click(sender As Object, e As EventArgs) Handles ButtonSwitchAccount.Click
        ' The account is unregistered only when the user answers OK; Cancel leaves everything as
        ' it was. The message that follows tells the user the application will close.
        If DisplayUserDialog("You will now unregister the current account. This is NOT recommended unless requested by " & Init.Framework.strApplicationOwnerName & " Support." & vbNewLine & vbNewLine & "Do you want to proceed?", MsgBoxStyle.OkCancel, "Unregister Account") = MsgBoxResult.Ok Then
            Unregister()
            DisplayUserDialog(Init.Framework.strApplicationOwnerName & " " & Init.Framework.strApplicationName & " will now close. When you start " & Init.Framework.strApplicationOwnerName & " " & Init.Framework.strApplicationName & "  the next time, enter the new account details in the login dialog.", MsgBoxStyle.Information, "Unregister Account", False, "", True)
        End If
    End Sub

    Private Sub LinkLabelLocalUserFolderPath_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabelLocalUserFolderPath.LinkClicked
        Try
            ' Opens Explorer at the same path shown as the link label's text.
            Process.Start("explorer.exe", Init.strAppPath)
        Catch ex As Exception
            DisplayUserDialog("Unable to open the windows file explorer.", MsgBoxStyle.Exclamation, "Open Local User Folder")
        End Try

    End Sub

End Class
