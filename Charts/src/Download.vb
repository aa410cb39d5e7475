''' <summary>
''' Describes one download: its ID, name, path, type, integer status, comment, external ID,
''' transaction origin, file hash and Version, all public fields filled positionally by the full
''' constructor.
''' </summary>
Public Class Download

    Public ID As String
    Public Name As String
    Public Path As String
    Public Type As String
    Public Status As Integer
    Public Comment As String
    Public ExternalID As String
    Public TransactionOriginID As Integer
    Public FileHash As String
    ''' <summary>
    ''' Held as a System.Version reference, not a string.
    ''' </summary>
    Public Ver As Version

    Public Sub New(ByVal strID As String, ByVal strName As String, ByVal strPath As String, ByVal strType As String, ByVal intStatus As Integer, ByVal strComment As String, ByVal strExternalID As String, ByVal intTransactionOriginID As Integer, ByVal strFileHash As String, ByVal vVer As Version)
        Me.ID = strID
        Me.Name = strName
        Me.Path = strPath
        Me.Type = strType
        Me.Status = intStatus
        Me.Comment = strComment
        Me.ExternalID = strExternalID
        Me.TransactionOriginID = intTransactionOriginID
        Me.FileHash = strFileHash
        Me.Ver = vVer
    End Sub

    ''' <summary>
    ''' Leaves every string and Ver Nothing and both integers 0.
    ''' </summary>
    Sub New()

    End Sub
End Class
