' Lets the user pick an airport by its ICAO code. The public Airport field holds both the starting
' selection given to the constructor and the result a caller reads after the form closes.
' IncludeIndex is passed to every GetAirportByICAOCode lookup and also chooses the instruction
' text. Typing runs a lookup once the text is exactly four characters long; OK becomes usable only
' when that lookup returns a match. Pressing OK repeats the lookup, stores the result in Airport
' and closes the form, while Browse opens a separate modal dialog kept in Init.RouteAirportBrowse.
Partial Public Class FormRouteAirport
    Public Airport As Airport
    Public IncludeIndex As Boolean

    Public Sub New(ByVal objAirport As Airport, Optional ByVal blIncludeIndex As Boolean = False)
        Me.Airport = objAirport
        Me.IncludeIndex = blIncludeIndex
        Me.InitializeComponent()
    End Sub

    Private Sub TextBoxICAOCode_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxICAOCode.TextChanged
        If Len(TextBoxICAOCode.Text) = 4 Then
            Dim objAirport As Airport = ModDatabaseHandler.GetAirportByICAOCode(TextBoxICAOCode.Text, Me.IncludeIndex)
            If objAirport IsNot Nothing Then
                Me.LabelDetails.Text = ModApplicationHandler.FormatAirportName(objAirport) & ", " & objAirport.Country.CountryName
                Me.ButtonOK.Enabled = True
            Else
                'No airport with that ICAO code
                Me.LabelDetails.Text = "(No airport found)"
                Me.ButtonOK.Enabled = False
            End If
        Else
            'Invalid ICAO code length
            Me.LabelDetails.Text = ""
            Me.ButtonOK.Enabled = False
        End If
    End Sub

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        Dim objAirport As Airport = ModDatabaseHandler.GetAirportByICAOCode(TextBoxICAOCode.Text, Me.IncludeIndex)
        Me.Airport = objAirport
        Me.Close()
    End Sub

    Private Sub FormRouteAirport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Set helpers
        Me.SetHelpers()

        'Set instructions
        If Me.IncludeIndex = True Then
            Me.LabelInstructions.Text = "Type an ICAO code in the box below. "
        Else
            Me.LabelInstructions.Text = "Type an ICAO code in the box below. NOTE: Only locally downloaded airports can be selected."
        End If

        'Set airport data
        If Me.Airport IsNot Nothing Then
            Me.LoadAirport(Me.Airport)
        End If
    End Sub

    Public Sub LoadAirport(objAirport As Airport)
        Me.TextBoxICAOCode.Text = objAirport.ICAOCode
        Me.LabelDetails.Text = ModApplicationHandler.FormatAirportName(objAirport) & ", " & objAirport.Country.CountryName
        Me.ButtonOK.Enabled = True
    End Sub

    Private Sub ButtonBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonBrowse.Click
        Init.RouteAirportBrowse = New FormRouteAirportBrowse
        Init.RouteAirportBrowse.ShowDialog()
    End Sub

    Public Sub SetHelpers()
        'Set helper for airport
        Me.TextBoxICAOCode.Tag = New Helper("Enter four characters representing the ICAO code of an airport. If the airport is present in the database its details will appear. It is also possible to browse for a desired airport if its ICAO code is unknown.")
        AddHandler Me.TextBoxICAOCode.HelpRequested, AddressOf ModApplicationHandler.DisplayHelp

    End Sub
End Class
