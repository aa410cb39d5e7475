''' <summary>
''' Pairs an ID with display text. ToString returns only the text, so anything that displays the
''' object shows the text while the ID stays readable through its property.
''' </summary>
Public Class CustomListItem
    Private myID As String
    Private myText As String

    Public Sub New(ByVal ID As String, ByVal Text As String)
        myID = ID
        myText = Text
    End Sub

    Public Property Text() As String
        Get
            Return myText
        End Get
        Set(ByVal Value As String)
            myText = Value
        End Set
    End Property

    Public Property ID() As String
        Get
            Return myID
        End Get
        Set(ByVal Value As String)
            myID = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns Nothing when the text is Nothing.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return myText
    End Function
End Class
