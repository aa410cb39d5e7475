''' <summary>
''' Holds an en-route chart's code, region, name, batch number, latest version and local flag.
''' </summary>
Public Class EnrouteChart

    Public ChartCode As String
    Public ChartRegion As String
    Public ChartName As String
    Public BatchNumber As Integer
    Public Local As Boolean
    Public LatestVersion As Integer
    ''' <summary>
    ''' Unlike Airport's constructor, blLocal is required here, and intBatchNumber and
    ''' intLatestVersion sit next to each other, so swapping them still compiles.
    ''' </summary>
    Public Sub New(ByVal strChartCode As String, ByVal strChartRegion As String, ByVal strChartName As String, ByVal intBatchNumber As Integer, ByVal intLatestVersion As Integer, ByVal blLocal As Boolean)
        Me.ChartCode = strChartCode
        Me.ChartRegion = strChartRegion
        Me.ChartName = strChartName
        Me.BatchNumber = intBatchNumber
        Me.Local = blLocal
        Me.LatestVersion = intLatestVersion
    End Sub

    Sub New()

    End Sub
End Class
