Imports System.Globalization
Imports System.IO
Imports System.Security.Cryptography
Imports System.Text

''' <summary>
''' Machine registration (the login gate) and the offline grace rules. A machine is registered
''' when tblProduct holds an access token and user ID that a login stored on this machine.
''' </summary>
Module ModLicensingHandler

    ''' <summary>
    ''' Offline grace: the last successful server sync at most this many days ago ("Server sync
    ''' required at least once per week").
    ''' </summary>
    Public Const intOfflineDaysMax As Integer = 7
    ''' <summary>
    ''' Offline grace: fewer than this many offline starts since the last successful sync.
    ''' </summary>
    Public Const intOfflineStartsMax As Integer = 10

    ''' <summary>
    ''' Shows the login dialog while the machine is not registered, then takes the stored token
    ''' and user ID into the main window. Closing the dialog without a login ends the program, as
    ''' its Exit Program button does.
    ''' </summary>
    Public Sub ValidateLicense()
        If Not MachineRegistrationOK() Then
            Init.RegisterProduct = New FormRegisterProduct
            Init.RegisterProduct.ShowDialog()
            If Not MachineRegistrationOK() Then ModApplicationHandler.CloseApplication()
        End If

        SetAccessToken(GetProductSetting("accessToken").ToString)
        Init.Framework.intUserID = CInt(GetProductSetting("userID"))
    End Sub

    Public Function MachineRegistrationOK() As Boolean
        Return GetProductSetting("accessToken").ToString.Length > 0 _
            AndAlso Val(GetProductSetting("userID").ToString) > 0 _
            AndAlso GetProductSetting("machineIdent").ToString = GetComputerSpecificString()
    End Function

    ''' <summary>
    ''' Drops the registration, so the next start (or ValidateLicense) asks for a login again.
    ''' </summary>
    Public Sub Unregister()
        SetProductSetting("accessToken", "")
        SetProductSetting("userID", 0)
        SetProductSetting("machineIdent", "")
        SetAccessToken("")
        Init.Framework.intUserID = 0
        Init.Framework.strUserName = ""
    End Sub

    Public Sub SetAccessToken(ByVal strToken As String)
        Init.Framework.strAccessToken = strToken
    End Sub

    ''' <summary>
    ''' A text that stays the same on one machine and differs between machines: the MD5 (hex) of
    ''' the machine name and the system's machine-id, where the system has one. WMI, which
    ''' System.Management would use, is not available under Mono.
    ''' </summary>
    Public Function GetComputerSpecificString() As String
        Dim strSource As String = Environment.MachineName

        For Each strFile As String In New String() {"/etc/machine-id", "/var/lib/dbus/machine-id"}
            If File.Exists(strFile) Then
                strSource &= File.ReadAllText(strFile).Trim
                Exit For
            End If
        Next

        Using objMD5 As MD5 = MD5.Create()
            Return BitConverter.ToString(objMD5.ComputeHash(Encoding.UTF8.GetBytes(strSource))).Replace("-", "")
        End Using
    End Function

    ''' <summary>
    ''' Decides whether a start without server reply may go on offline: not behind a custom proxy
    ''' (then the proxy is at fault, not the connection), registered, last successful sync within
    ''' intOfflineDaysMax days and fewer than intOfflineStartsMax offline starts since. Values that
    ''' are empty, damaged or stored for another user or machine grant nothing.
    ''' </summary>
    Public Function GrantOfflineUse() As Boolean
        If Init.CustomProxy OrElse Not MachineRegistrationOK() Then Return False

        Try
            Dim strKey As String = Init.Framework.intUserID.ToString & GetComputerSpecificString()
            Dim dtLastOnline As Date = Date.ParseExact(ModSecurityHandler.AES_Decrypt(GetProductSetting("lastOnline").ToString, strKey & "LAST_ONLINE_KEY_PLACEHOLDER"), "yyyy-MM-dd H:mm:ss", CultureInfo.InvariantCulture)
            Dim intOfflineStarts As Integer = CInt(ModSecurityHandler.AES_Decrypt(GetProductSetting("numOfflineStartsCr").ToString, strKey & "OFFLINE_STARTS_KEY_PLACEHOLDER"))

            Return dtLastOnline <= Now AndAlso Now.Subtract(dtLastOnline).TotalDays <= intOfflineDaysMax AndAlso intOfflineStarts < intOfflineStartsMax
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Offline, the subscription counts while the end date stored at the last sync (see
    ''' OnServerSyncUserAccess) lies ahead.
    ''' </summary>
    Public Function GrantOfflineSubscription() As Boolean
        Try
            Dim strKey As String = Init.Framework.intUserID.ToString & GetComputerSpecificString() & "SUBSCRIPTION_END_KEY_PLACEHOLDER"
            Return Date.ParseExact(ModSecurityHandler.AES_Decrypt(GetProductSetting("subscriptionEnd").ToString, strKey), "yyyy-MM-dd H:mm:ss", CultureInfo.InvariantCulture) >= Now
        Catch ex As Exception
            Return False
        End Try
    End Function

End Module
