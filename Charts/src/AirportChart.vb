''' <summary>
''' Pairs a chart code, size and slip info with its Airport, which is held by reference rather than
''' copied.
''' </summary>
Public Class AirportChart

    Public ChartCode As String
    Public ChartSize As Integer
    Public ChartSlipInfo As String
    Public Airport As Airport

    Public Sub New(ByVal strChartCode As String, ByVal intChartSize As Integer, ByVal strChartSlipInfo As String, ByVal objAirport As Airport)
        Me.ChartCode = strChartCode
        Me.ChartSize = intChartSize
        Me.ChartSlipInfo = strChartSlipInfo
        Me.Airport = objAirport
    End Sub

    ''' <summary>
    ''' Leaves Airport Nothing and ChartSize 0.
    ''' </summary>
    Sub New()

    End Sub
End Class
