Imports Microsoft.Win32

''' <summary>
''' Reads and writes the program's values under a registry root (HKCU or HKLM). A missing key or
''' value reads as an empty string. With blDisplayErrors a failed read is shown to the user;
''' otherwise it only reads as missing.
''' </summary>
Module ModRegistryHandler

    ''' <summary>
    ''' Creates the key path under the root when it is missing.
    ''' </summary>
    Public Sub ValidatePath(ByVal objRoot As RegistryKey, ByVal strPath As String)
        objRoot.CreateSubKey(strPath).Close()
    End Sub

    Public Function ValueExists(ByVal objRoot As RegistryKey, ByVal strPath As String, ByVal strName As String, ByVal blDisplayErrors As Boolean) As Boolean
        Return ReadValue(objRoot, strPath, strName, blDisplayErrors) IsNot Nothing
    End Function

    Public Function GetValue(ByVal objRoot As RegistryKey, ByVal strName As String, ByVal strPath As String, ByVal blDisplayErrors As Boolean) As String
        Dim objValue As Object = ReadValue(objRoot, strPath, strName, blDisplayErrors)
        If objValue Is Nothing Then Return ""
        Return objValue.ToString
    End Function

    ''' <summary>
    ''' Writes the value, creating the key path first when it is missing.
    ''' </summary>
    Public Sub SetValue(ByVal objRoot As RegistryKey, ByVal strName As String, ByVal objValue As Object, ByVal objKind As RegistryValueKind, ByVal strPath As String)
        Using objKey As RegistryKey = objRoot.CreateSubKey(strPath)
            objKey.SetValue(strName, objValue, objKind)
        End Using
    End Sub

    ''' <summary>
    ''' The value, or Nothing when the key or value is missing or cannot be read.
    ''' </summary>
    Private Function ReadValue(ByVal objRoot As RegistryKey, ByVal strPath As String, ByVal strName As String, ByVal blDisplayErrors As Boolean) As Object
        Try
            Using objKey As RegistryKey = objRoot.OpenSubKey(strPath)
                If objKey Is Nothing Then Return Nothing
                Return objKey.GetValue(strName)
            End Using
        Catch ex As Exception
            If blDisplayErrors Then DisplayUserDialog("Unable to read " & strName & " from the registry." & vbNewLine & vbNewLine & ex.Message, MsgBoxStyle.Exclamation, "Registry")
            Return Nothing
        End Try
    End Function

End Module
