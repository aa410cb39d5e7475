''' <summary>
''' Records a named, dated bookmark of one AirportChart in an AirportChartBookmarkFolder, holding
''' both objects by reference.
''' </summary>
Public Class AirportChartBookmark

    Public BookmarkID As Integer
    Public BookmarkName As String
    Public DateCreated As Date
    Public Folder As AirportChartBookmarkFolder
    Public Chart As AirportChart
    Sub New(ByVal intBookmarkID As Integer, ByVal strBookmarkName As String, ByVal dtDateCreated As Date, ByVal objChartBookmarkFolder As AirportChartBookmarkFolder, ByVal objChart As AirportChart)
        Me.BookmarkID = intBookmarkID
        Me.BookmarkName = strBookmarkName
        Me.DateCreated = dtDateCreated
        Me.Folder = objChartBookmarkFolder
        Me.Chart = objChart
    End Sub

    ''' <summary>
    ''' Leaves Folder and Chart Nothing and DateCreated at the Date default until the caller assigns
    ''' them.
    ''' </summary>
    Sub New()

    End Sub
End Class
