''' <summary>
''' One item of the server's other downloads (airport, enroute chart and video indexes, program
''' updates, ...), or a restore of an earlier download. Type is the download type ("AIX", "EIX",
''' "VIX", "NNC", "APT", ...); items with DebugMode set are not offered to users.
''' </summary>
Public Class OtherDownloadItem

    Public ID As String
    Public Type As String
    Public Name As String
    Public Version As Version
    Public DownloadPath As String
    Public Comments As String
    Public TransactionOriginID As Integer
    Public DebugMode As Boolean

    Public Sub New()

    End Sub

    ''' <summary>
    ''' Parameters follow the field order one for one.
    ''' </summary>
    Public Sub New(ByVal strID As String, ByVal strType As String, ByVal strName As String, ByVal vVersion As Version, ByVal strDownloadPath As String, ByVal strComments As String, ByVal intTransactionOriginID As Integer, ByVal blDebugMode As Boolean)
        Me.ID = strID
        Me.Type = strType
        Me.Name = strName
        Me.Version = vVersion
        Me.DownloadPath = strDownloadPath
        Me.Comments = strComments
        Me.TransactionOriginID = intTransactionOriginID
        Me.DebugMode = blDebugMode
    End Sub

End Class
