''' <summary>
''' Holds one airport's codes, names, country, batch number, latest version, source and local flag
''' as public fields set by the full constructor.
''' </summary>
Public Class Airport

    Public ICAOCode As String
    Public IATACode As String
    Public CityName As String
    Public AirportName As String
    Public Country As Country
    Public BatchNumber As Integer
    Public Local As Boolean
    Public LatestVersion As Integer
    Public Source As String

    ''' <summary>
    ''' Omitting bIsLocal marks the airport local; intLatestVersion comes before strSource.
    ''' </summary>
    Public Sub New(ByVal strICAOCode As String, ByVal strIATACode As String, ByVal strCityName As String, ByVal strAirportName As String, ByVal objCountry As Country, ByVal intBatchNumber As Integer, ByVal intLatestVersion As Integer, ByVal strSource As String, Optional ByVal bIsLocal As Boolean = True)
        Me.ICAOCode = strICAOCode
        Me.IATACode = strIATACode
        Me.CityName = strCityName
        Me.AirportName = strAirportName
        Me.Country = objCountry
        Me.BatchNumber = intBatchNumber
        Me.Local = bIsLocal
        Me.LatestVersion = intLatestVersion
        Me.Source = strSource
    End Sub

    ''' <summary>
    ''' Leaves strings and Country Nothing, numbers 0 and Local False, unlike the full constructor's
    ''' True default.
    ''' </summary>
    Sub New()

    End Sub
End Class
