''' <summary>
''' Describes a route folder by its own ID, its parent's ID, its name and creation date, so folders
''' point to parents by ID and not by object reference.
''' </summary>
Public Class RouteFolder

    Public FolderID As Integer
    Public ParentFolderID As Integer
    Public FolderName As String

    Public DateCreated As Date

    Public Sub New(ByVal intFolderID As Integer, ByVal intParentFolderID As Integer, ByVal strFolderName As String, ByVal dtDateCreated As Date)
        FolderID = intFolderID
        ParentFolderID = intParentFolderID
        FolderName = strFolderName
        DateCreated = dtDateCreated
    End Sub

    Public Sub New()

    End Sub

End Class
