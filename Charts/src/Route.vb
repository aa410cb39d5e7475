''' <summary>
''' Holds one saved route: its ID, name, folder, departure and destination airports, alternate
''' airports and creation date. These are public fields, filled by the full constructor or set one
''' by one after the empty one.
''' </summary>
Public Class Route

    Public RouteID As Integer
    Public RouteName As String
    Public Folder As RouteFolder

    Public Departure As Airport
    Public Destination As Airport
    ''' <summary>
    ''' Starts as an empty array, so a route built with the empty constructor has no alternates
    ''' rather than Nothing; the full constructor replaces it with the array passed in, which may
    ''' itself be Nothing.
    ''' </summary>
    Public Alternates() As Airport = {}

    Public DateCreated As Date

    Public Sub New(ByVal intRouteID As Integer, ByVal strRouteName As String, ByVal objFolder As RouteFolder, ByVal objDeparture As Airport, ByVal objDestination As Airport, ByVal objAlternates() As Airport, ByVal dtDateCreated As Date)
        RouteID = intRouteID
        RouteName = strRouteName
        Folder = objFolder
        Departure = objDeparture
        Destination = objDestination
        Alternates = objAlternates
        DateCreated = dtDateCreated
    End Sub

    Public Sub New()

    End Sub

End Class
