Public Class FormFind

    Public FindType As String

    ''' <summary>
    ''' FindType is set before InitializeComponent because the Load handler reads it to pick the
    ''' starting tab.
    ''' </summary>
    Public Sub New(ByVal strFindType As String)
        ' Set the find type
        FindType = strFindType

        ' Call the Windows Forms Designer function
        InitializeComponent()

    End Sub

#Region " Dialog events "

    Private Sub FormFind_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Set help texts and tooltips
        SetHelpers()

        'Initialize statusbar
        StatusBarPanelItemStatus.Text = "Ready"
        StatusBarPanelItemCount.Text = ""
        TextBoxAirportsFind.Text = ""
        TextBoxChartsFind.Text = ""

        ' "Airports" and "Charts" choose the starting tab; any other value falls back to the
        ' airports tab.
        If FindType Is "Airports" Then
            TabControlMain.SelectedTab = TabPageAirports
            TextBoxAirportsFind.Select()
            TextBoxAirportsFind.Focus()
        ElseIf FindType Is "Charts" Then
            TabControlMain.SelectedTab = TabPageCharts
            TextBoxChartsFind.Select()
            TextBoxChartsFind.Focus()
        Else
            TabControlMain.SelectedTab = TabPageAirports
            TextBoxAirportsFind.Select()
            TextBoxAirportsFind.Focus()
        End If

    End Sub

    Private Sub TabControlMain_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControlMain.SelectedIndexChanged

        ' Set focus to the corresponding text box
        If TabControlMain.SelectedTab Is TabPageAirports Then
            TextBoxAirportsFind.Focus()

            ' Re-evaluates the Find button for the tab being shown, so its state matches that
            ' tab's current text.
            If ValidateUserInputAirports() = True Then
                ButtonAirportsFind.Enabled = True
            Else
                ButtonAirportsFind.Enabled = False
            End If

        ElseIf TabControlMain.SelectedTab Is TabPageCharts Then
            TextBoxChartsFind.Focus()

            If ValidateUserInputCharts() = True Then
                ButtonChartsFind.Enabled = True
            Else
                ButtonChartsFind.Enabled = False
            End If

        End If

    End Sub

    ''' <summary>
    ''' CancelButton is ButtonAirportsClose, so Escape closes the dialog from either tab.
    ''' </summary>
    Private Sub ButtonClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonAirportsClose.Click, ButtonChartsClose.Click

        ' Close the dialog
        Me.Close()

    End Sub

    Private Sub ButtonChartsFind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonChartsFind.Click

        ' Perform search
        FindCharts()

    End Sub

    Public Sub FindCharts()

        ' The threshold of 1 enforces the two-character minimum. The normalised string only feeds
        ' the length check; the search receives the raw text box contents.
        If ValidateUserInputCharts(1) = True Then

            'Search for and display charts in listview control ListViewCharts.
            StatusBarPanelItemStatus.Text = "Searching..."
            StatusBarPanelItemCount.Text = ""
            PrintChartsForChartsFind(TextBoxChartsFind.Text, TextBoxChartsAirport.Text, TextBoxChartsCountry.Text)

        Else

            ' Inform user about that a query must at least be two characters. It would otherwise return too many results.
            DisplayUserDialog("The query must be at least two characters.", MsgBoxStyle.Exclamation Or MsgBoxStyle.ApplicationModal, "Find charts", False, Nothing, False)

        End If

    End Sub

    Public Sub FindAirports()

        ' The threshold of 1 enforces the two-character minimum. The normalised string only feeds
        ' the length check; the search receives the raw text box contents.
        If ValidateUserInputAirports(1) = True Then

            'Search for and display airports in listview control ListViewAirports.
            StatusBarPanelItemStatus.Text = "Searching..."
            StatusBarPanelItemCount.Text = ""
            PrintAirportsForAirportsFind(TextBoxAirportsFind.Text, TextBoxAirportsCountry.Text)

        Else

            ' Inform user about that a query must at least be two characters. It would otherwise return too many results.
            DisplayUserDialog("The query must be at least two characters.", MsgBoxStyle.Exclamation Or MsgBoxStyle.ApplicationModal, "Find airports", False, Nothing, False)

        End If

    End Sub

    ''' <summary>
    ''' Returns True when the trimmed query, with * mapped to % and runs collapsed, is longer than
    ''' intChars. The default of 0 accepts any non-empty query. Passing 1 requires two characters,
    ''' so "**" becomes "%" (length 1) and fails, while "a*" becomes "a%" (length 2) and passes.
    ''' </summary>
    Public Function ValidateUserInputCharts(Optional ByVal intChars As Short = 0) As Boolean

        Dim strQueryString As String

        strQueryString = TextBoxChartsFind.Text

        ' Allow wildcard to be input in querystrings. Change * to SQL LIKE's %.
        strQueryString = Trim(strQueryString)
        strQueryString = Replace(strQueryString, "*", "%")
        Do While InStr(strQueryString, "%%") > 0
            strQueryString = Replace(strQueryString, "%%", "%")
        Loop

        ' Remove double spaces following eachother
        strQueryString = Replace(strQueryString, "  ", " ")

        'Make sure the query string is more than x character i.e. that it is valid.
        If strQueryString IsNot Nothing Then
            ' Whitespace-only input trims to an empty string and always fails here.
            If strQueryString.Length > intChars Then
                Return True
            End If
        End If

        Return False

    End Function

    ''' <summary>
    ''' Same rules as ValidateUserInputCharts, applied to the airport query box.
    ''' </summary>
    Public Function ValidateUserInputAirports(Optional ByVal intChars As Short = 0) As Boolean

        Dim strQueryString As String

        strQueryString = TextBoxAirportsFind.Text

        ' Allow wildcard to be input in querystrings. Change * to SQL LIKE's %.
        strQueryString = Trim(strQueryString)
        strQueryString = Replace(strQueryString, "*", "%")
        Do While InStr(strQueryString, "%%") > 0
            strQueryString = Replace(strQueryString, "%%", "%")
        Loop

        ' Remove double spaces following eachother
        strQueryString = Replace(strQueryString, "  ", " ")

        'Make sure the query string is more than x character i.e. that it is valid.
        If strQueryString IsNot Nothing Then
            If strQueryString.Length > intChars Then
                Return True
            End If
        End If

        Return False

    End Function

    Private Sub TextBoxChartsFind_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxChartsFind.TextChanged

        ' Uses the default threshold, so the button enables on any non-empty query. The stricter
        ' check runs only when the search starts.
        If ValidateUserInputCharts() = False Then
            ButtonChartsFind.Enabled = False
        Else
            ButtonChartsFind.Enabled = True
        End If

    End Sub

    Private Sub TextBoxAirportsFind_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxAirportsFind.TextChanged

        If ValidateUserInputAirports() = False Then
            ButtonAirportsFind.Enabled = False
        Else
            ButtonAirportsFind.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' KeyPreview is on, so Enter reaches the form even while a text box has focus. The default
    ''' check here lets a one-character query through to FindAirports or FindCharts, which then show
    ''' the two-character message.
    ''' </summary>
    Private Sub FormFind_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        ' If enter and valid query, allow user to search for charts.
        If e.KeyCode = Keys.Enter Then

            If TabControlMain.SelectedTab Is TabPageAirports Then

                If ValidateUserInputAirports() = True Then
                    FindAirports()
                End If

            ElseIf TabControlMain.SelectedTab Is TabPageCharts Then

                If ValidateUserInputCharts() = True Then
                    FindCharts()
                End If

            End If

        End If

    End Sub

    Private Sub ButtonAirportsFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAirportsFind.Click

        ' Perform search
        FindAirports()

    End Sub

    Public Sub SetHelpers()

        ' Initialize the finds with a default helper.
        ' Init Airport find (default helper)
        TextBoxAirportsFind.Tag = New Helper("Search airports by entering city, name or ICAO/IATA code of an airport. A search phrase must have at least two characters. Use (*) as a wildcard for several characters. I.e. Stockh* will find Stockholm. Use (_) as a wildcard for one character only. I.e. Sto_kholm will find Stockholm. The wildcards are useful when replacing special characters.")
        ' HelpRequested fires on F1 or via the title-bar help button, which is enabled on this
        ' form. Each box's Tag carries the text for that box.
        AddHandler TextBoxAirportsFind.HelpRequested, AddressOf DisplayHelp
        ' Init Airport country
        TextBoxAirportsCountry.Tag = New Helper("In addition to a search phrase it is possible to filter by country. Enter name or country code of a country. Use (*) as a wildcard for several characters. I.e. *den* will find Sweden and Denmark. Use (_) as a wildcard for one character only. I.e. S_eden will find Sweden. The wildcards are useful when replacing special characters.")
        AddHandler TextBoxAirportsCountry.HelpRequested, AddressOf DisplayHelp
        ' Init Charts find (default helper)
        TextBoxChartsFind.Tag = New Helper("Search charts by entering keywords from the chart information. A search phrase must have at least two characters. Use (*) as a wildcard for several characters. I.e. ROUTES* will find ROUTES INBD and ROUTES OUTBD. Use (_) as a wildcard for one character only. I.e. ILS-NDB-_0 will find ILS-NDB-10, 20 and 30. The wildcards are useful when replacing special characters.")
        AddHandler TextBoxChartsFind.HelpRequested, AddressOf DisplayHelp
        ' Init Charts airport
        TextBoxChartsAirport.Tag = New Helper("In addition to a search phrase it is possible to filter by airport. Enter city, name or ICAO code of an airport. Use (*) as a wildcard for several characters. I.e. Stockh* will find Stockholm. Use (_) as a wildcard for one character only. I.e. Sto_kholm will find Stockholm. The wildcards are useful when replacing special characters.")
        AddHandler TextBoxChartsAirport.HelpRequested, AddressOf DisplayHelp
        ' Init Charts country
        TextBoxChartsCountry.Tag = New Helper("In addition to a search phrase it is possible to filter by country. Enter name or country code of a country. Use (*) as a wildcard for several characters. I.e. *den* will find Sweden and Denmark. Use (_) as a wildcard for one character only. I.e. S_eden will find Sweden. The wildcards are useful when replacing special characters.")
        AddHandler TextBoxChartsCountry.HelpRequested, AddressOf DisplayHelp

    End Sub

    Private Sub ListViewAirports_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListViewAirports.MouseClick

        Dim jtmp As ListViewItem

        jtmp = ListViewAirports.GetItemAt(e.X, e.Y)

        ' If no airport is listed at the clicked position on the screen, there is no item to select.
        If jtmp Is Nothing = True Then Exit Sub

        ' Select airport at the given position
        jtmp.Selected = True

        ' Locate airport if left mouse clicked
        If e.Button <> MouseButtons.Right Then

            Select Case e.Button

                Case MouseButtons.Left

                    ' MultiSelect is off, so after the clicked item is selected it is the only
                    ' entry in SelectedItems. Tag is late-bound and must expose ICAOCode.
                    LocateAirport(ListViewAirports.SelectedItems.Item(0).Tag.ICAOCode)

            End Select

        End If

    End Sub

    Private Sub ListViewCharts_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListViewCharts.MouseUp

        Dim jtmpChart As AirportChart
        Dim jtmp As ListViewItem

        ' The chart is read from the selection as it stands before the clicked item is reselected.
        ' The handler exits when nothing is selected or the tag is not an AirportChart.
        If ListViewCharts.SelectedItems.Count > 0 AndAlso TypeOf ListViewCharts.SelectedItems.Item(0).Tag Is Charts.AirportChart Then
            jtmpChart = ListViewCharts.SelectedItems.Item(0).Tag
        Else
            Exit Sub
        End If

        jtmp = ListViewCharts.GetItemAt(e.X, e.Y)

        ' If no chart is listed at the clicked position on the screen, there is no item to select.
        If jtmp Is Nothing = True Then Exit Sub

        ' Select chart at the given position
        jtmp.Selected = True

        ' Open the selected chart if left mouse clicked and user has proper access to the airport.
        If e.Button <> MouseButtons.Right Then

            Select Case e.Button

                Case MouseButtons.Left

                    ' Only open the chart if the user actually has access to it.
                    If AccessAirport(jtmpChart.Airport) = True Then

                        ModAirportChartHandler.OpenChart(jtmpChart)
                        ModAirportChartHandler.LocateChart(jtmpChart)

                    End If

            End Select

        End If

    End Sub

    ''' <summary>
    ''' Each click replaces the sorter with one keyed on the clicked column, then Sort applies it.
    ''' </summary>
    Private Sub ListViewAirports_ColumnClick(ByVal o As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListViewAirports.ColumnClick

        ' Create a new instance of the ListViewItemComparer class.
        ListViewAirports.ListViewItemSorter = New ListViewItemComparer(e.Column)

        ' Call the sort method to manually sort.
        ListViewAirports.Sort()

    End Sub

    ''' <summary>
    ''' Each click replaces the sorter with one keyed on the clicked column, then Sort applies it.
    ''' </summary>
    Private Sub ListViewCharts_ColumnClick(ByVal o As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListViewCharts.ColumnClick

        ' Create a new instance of the ListViewItemComparer class.
        ListViewCharts.ListViewItemSorter = New ListViewItemComparer(e.Column)

        ' Call the sort method to manually sort.
        ListViewCharts.Sort()

    End Sub

#End Region

End Class
