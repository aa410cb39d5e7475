''' <summary>
''' Describes a bookmark folder that refers to its parent only through the integer ParentFolderID,
''' not an object reference.
''' </summary>
Public Class AirportChartBookmarkFolder

    Public FolderID As Integer
    Public ParentFolderID As Integer
    Public FolderName As String
    Public DateCreated As Date

    Sub New(ByVal intFolderID As Integer, ByVal intParentFolderID As Integer, ByVal strFolderName As String, ByVal dtDateCreated As Date)
        Me.FolderID = intFolderID
        Me.ParentFolderID = intParentFolderID
        Me.FolderName = strFolderName
        Me.DateCreated = dtDateCreated
    End Sub

    ''' <summary>
    ''' Leaves both IDs at 0.
    ''' </summary>
    Sub New()

    End Sub
End Class
