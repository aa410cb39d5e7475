''' <summary>
''' Holds one text string, set through the constructor or the public field.
''' </summary>
Public Class Helper

    Public Text As String

    Public Sub New(ByVal strText As String)
        Text = strText
    End Sub

    Public Sub New()
    End Sub

End Class
