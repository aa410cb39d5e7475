''' <summary>
''' Pairs a country code with its name; the parameterless constructor leaves both Nothing.
''' </summary>
Public Class Country

    Public CountryCode As String
    Public CountryName As String

    Sub New(ByVal strCountryCode As String, ByVal strCountryName As String)
        Me.CountryCode = strCountryCode
        Me.CountryName = strCountryName
    End Sub

    Sub New()

    End Sub
End Class
