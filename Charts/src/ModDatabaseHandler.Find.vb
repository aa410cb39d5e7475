' Fills the Find window's chart and airport lists and the route airport browse tree from the
' database, and reads and writes product settings and download records. Each routine opens its own
' OleDbConnection on strCon, runs one command, copies the rows into UI controls or objects, then
' closes the reader and connection. Any runtime error jumps to the routine's ErrorHandler label,
' which passes a fatal-error message to ModErrorHandler.DisplayUserDialog. The search routines
' split the user's text on spaces, wrap each token with FormatLikeValue, and bind the results as
' positional "?" parameters, so the list order must follow the placeholder order in the SQL.
' Init.Framework.strChartSelectionRestriction is appended inside every tblChart condition, so only
' charts passing it count.
Option Strict Off
Option Explicit On

Imports System.Collections.Generic
Imports System.Data.OleDb

Partial Module ModDatabaseHandler

    ''' <summary>
    ''' Wraps the text for a contains match. The Find dialog's wildcards stay wildcards: "*" (as
    ''' "%") for several characters and "_" for one; "[" is bracketed so it matches literally, e.g.
    ''' "A[B*" becomes "%A[[]B%%". An empty token gives "%%", which matches any non-null value. A
    ''' Nothing argument raises an error.
    ''' </summary>
    Private Function FormatLikeValue(ByVal strText As String) As String
        ' A "%" typed by the user is passed through unchanged, so it also acts as a
        ' multi-character wildcard.
        Return "%" & strText.Replace("[", "[[]").Replace("*", "%") & "%"
    End Function

#Region "Airport Tree View Population"

    ''' <summary>
    ''' Builds a two-level tree of countries and their airports, listing only airports that have at
    ''' least one chart passing the chart selection restriction.
    ''' </summary>
    Public Sub PrintAirportListForRouteAirportBrowse()

        On Error GoTo ErrorHandler

        Dim clsCountry As Country = Nothing
        Dim clsAirport As Airport

        Dim intId As Integer
        Dim countryNode As TreeNode

        Dim dbCommand As OleDbCommand
        Dim dbReader As OleDbDataReader

        Dim strAirportName, strCity, strCountryCode, strCountryName, strICAOCode, strIATACode, strLast, strSource As String

        ' Starts at -1 so the first country node added takes it to 0, the index of that node among
        ' the tree's top-level nodes.
        Dim ctCounter As Integer = -1

        dbCommand = New OleDbCommand

        With dbCommand

            .Connection = New OleDbConnection(strCon)
            .Connection.Open()

            ' First gather a list of airports ...
            .CommandText = "SELECT c.countryCode, c.countryName, a.icaoCode, a.iataCode, a.cityName, a.airportName, " _
                         & "a.batchNumber, a.source FROM tblCountry AS c, tblAirport AS a WHERE c.countryCode = a.countryCode AND EXISTS(" _
                         & "SELECT ch.chartCode FROM tblChart AS ch WHERE ch.icaoCode = a.icaoCode " _
                         & Init.Framework.strChartSelectionRestriction _
                         & ") ORDER BY c.countryName, a.cityName, a.airportName"

            ' Rows come back sorted by country name, so all airports of one country arrive
            ' together, which the grouping below depends on.
            dbReader = .ExecuteReader

        End With

        If dbReader.HasRows Then

            ' Activate ...
            Init.RouteAirportBrowse.TreeViewAirports.BeginUpdate()

            ' Starts empty so the first row always opens a new country node.
            strLast = ""

            ' Gather all airport information first ...
            Do While dbReader.Read

                ' Airports ...
                strCountryCode = CStr(dbReader.Item("countryCode"))
                ' The country name is shown in upper case in the node text, e.g. "FRANCE (FR)".
                strCountryName = UCase(dbReader.Item("countryName"))
                strICAOCode = CStr(dbReader.Item("icaoCode"))
                intId = CInt(dbReader.Item("batchNumber"))
                strIATACode = CStr(dbReader.Item("iataCode"))

                strCity = CStr(dbReader.Item("cityName"))
                strAirportName = CStr(dbReader.Item("airportName"))

                ' Source is read with ToString, so a null column becomes an empty string; the CStr
                ' and CInt reads above raise an error on null instead and fall into the handler.
                strSource = dbReader.Item("source").ToString

                ' A change of country code between consecutive rows starts a new country node;
                ' later rows of the same country reuse clsCountry from here.
                If Not (strCountryCode = strLast) Then

                    ctCounter = ctCounter + 1

                    ' Add the country ...
                    clsCountry = New Country(strCountryCode, strCountryName)

                    countryNode = New System.Windows.Forms.TreeNode()
                    countryNode.Tag = clsCountry
                    ' Country nodes use image 0 and airport nodes image 3, both when selected and
                    ' unselected.
                    countryNode.ImageIndex = 0
                    countryNode.SelectedImageIndex = 0
                    countryNode.Text = strCountryName & " (" & strCountryCode & ")"
                    Init.RouteAirportBrowse.TreeViewAirports.Nodes.Add(countryNode)

                    ' The same variable is then reused for each airport child node.
                    countryNode = Nothing

                End If

                clsAirport = New Airport(strICAOCode, strIATACode, strCity, strAirportName, clsCountry, intId, 0, strSource, True)

                countryNode = New System.Windows.Forms.TreeNode()
                countryNode.Tag = clsAirport
                countryNode.ImageIndex = 3
                countryNode.SelectedImageIndex = 3
                ' Airport nodes read like the formatted airport name followed by the ICAO code in
                ' brackets.
                countryNode.Text = FormatAirportName(clsAirport) & " (" & strICAOCode & ")"
                ' Nodes(ctCounter) is the country node just added only when the tree's top level
                ' held no nodes before this call, because ctCounter counts from 0 here.
                Init.RouteAirportBrowse.TreeViewAirports.Nodes(ctCounter).Nodes.Add(countryNode)

                countryNode = Nothing

                strLast = strCountryCode

            Loop

            dbReader.Close()

            ' Pairs with BeginUpdate; both sit inside the HasRows branch, so an empty result skips
            ' both.
            Init.RouteAirportBrowse.TreeViewAirports.EndUpdate()

        End If

        dbCommand.Connection.Close()

        dbCommand = Nothing
        dbReader = Nothing

        Exit Sub

ErrorHandler:
        ' Every error in the routine ends here; any nodes already added remain in the tree.
        ModErrorHandler.DisplayUserDialog("An error occurred while accessing the database." & vbCrLf & vbCrLf & "The error is fatal and the application will terminate.",
                                          MsgBoxStyle.Critical,
                                          "Display Airports For Route Airport Browse",
                                          True,
                                          "Critical database error [Display Airports For Route Airport Browse]: (" & Err.Number & ") " & Err.Description,
                                          True)

    End Sub

#End Region

#Region "Chart and Airport Find"

    ''' <summary>
    ''' Runs a chart search built from three space-separated texts and fills
    ''' Init.Find.ListViewCharts with one row per matching chart, updating the status bar counts.
    ''' </summary>
    Public Sub PrintChartsForChartsFind(Optional ByVal strChartText As String = "",
                                        Optional ByVal strAirportText As String = "",
                                        Optional ByVal strCountryText As String = "")

        ' Retrieves a list of charts for the chart find window

        On Error GoTo ErrorHandler

        Dim dbCommand As OleDbCommand
        Dim dbReader As OleDbDataReader

        Dim strSQL, strChartCode, strChartInfo, strICAOCode As String
        Dim strChartTextArray() As String
        Dim strAirportTextArray() As String
        Dim strCountryTextArray() As String
        Dim intCount, intStart, intChartSize As Integer

        Dim clsChart As AirportChart
        Dim clsAirport As Airport

        Dim lvChart As System.Windows.Forms.ListViewItem

        Dim lstParameters As New List(Of String)

        strSQL = ""

        ReDim strChartTextArray(-1)
        ReDim strAirportTextArray(-1)
        ReDim strCountryTextArray(-1)

        intCount = 0

        strChartText = Trim(strChartText)
        strAirportText = Trim(strAirportText)
        strCountryText = Trim(strCountryText)

        ' VB Split returns one empty element for an empty string, and empty elements for repeated
        ' spaces. Each array therefore has at least one entry, and the Length checks below are
        ' always true. Empty chart tokens add no condition. An empty airport or country token
        ' becomes "%%", which still drops rows whose searched column is null.
        strChartTextArray = Split(strChartText, " ")
        strAirportTextArray = Split(strAirportText, " ")
        strCountryTextArray = Split(strCountryText, " ")

        ' The restriction string is appended right after the first condition, so it must begin
        ' with its own AND or a space.
        strSQL = strSQL & "SELECT ch.chartCode, ch.chartSize, ch.chartSlipInfo, ch.icaoCode " _
                        & "FROM tblChart AS ch " _
                        & "WHERE ch.chartCode <> ''" _
                        & Init.Framework.strChartSelectionRestriction

        If strChartTextArray.Length > 0 Then

            For intStart = 0 To strChartTextArray.Length - 1

                ' Each non-empty chart token adds its own AND, so chartSlipInfo must contain every
                ' token, in any order; e.g. "ILS 28" adds LIKE "%ILS%" and LIKE "%28%".
                If Len(strChartTextArray(intStart)) > 0 Then
                    strSQL = strSQL & " AND ch.chartSlipInfo LIKE ?"
                    lstParameters.Add(FormatLikeValue(strChartTextArray(intStart)))
                End If

            Next

        End If

        If strAirportTextArray.Length > 0 Then

            ' All airport tokens sit inside one EXISTS, so they must all match the same tblAirport
            ' row, the chart's airport; each token may match any of the four columns.
            strSQL = strSQL & " AND EXISTS(SELECT a.icaoCode FROM tblAirport AS a " _
                            & "WHERE a.icaoCode = ch.icaoCode"

            For intStart = 0 To strAirportTextArray.Length - 1

                strSQL = strSQL & " AND (a.icaoCode LIKE ? OR " _
                                & "a.iataCode LIKE ? OR " _
                                & "a.airportName LIKE ? OR " _
                                & "a.cityName LIKE ?)"
                ' Four copies of the same pattern, one per "?" in the clause just appended, in the
                ' same left-to-right order.
                lstParameters.Add(FormatLikeValue(strAirportTextArray(intStart)))
                lstParameters.Add(FormatLikeValue(strAirportTextArray(intStart)))
                lstParameters.Add(FormatLikeValue(strAirportTextArray(intStart)))
                lstParameters.Add(FormatLikeValue(strAirportTextArray(intStart)))

            Next

            ' Closes the EXISTS opened above, after all token conditions have been added inside
            ' it.
            strSQL = strSQL & ")"

        End If

        If strCountryTextArray.Length > 0 Then

            ' Country tokens are checked through the chart's airport, joined to tblCountry; each
            ' token must match the code or the name.
            strSQL = strSQL & " AND EXISTS(SELECT c.countryCode FROM tblCountry AS c, tblAirport AS a " _
                            & "WHERE c.countryCode = a.countryCode " _
                            & "AND a.icaoCode = ch.icaoCode"

            For intStart = 0 To strCountryTextArray.Length - 1

                strSQL = strSQL & " AND (c.countryCode LIKE ? OR " _
                                & "c.countryName LIKE ?)"
                lstParameters.Add(FormatLikeValue(strCountryTextArray(intStart)))
                lstParameters.Add(FormatLikeValue(strCountryTextArray(intStart)))

            Next

            strSQL = strSQL & ")"

        End If

        dbCommand = New OleDbCommand

        With dbCommand

            .Connection = New OleDbConnection(strCon)
            .Connection.Open()
            .CommandText = strSQL

            ' OleDbCommand binds "?" placeholders by position, so the "@p" names are labels only
            ' and the list order is what pairs values with placeholders.
            For intStart = 0 To lstParameters.Count - 1
                .Parameters.AddWithValue("@p" & intStart, lstParameters(intStart))
            Next

            dbReader = .ExecuteReader

        End With

        ' The list is cleared only after the query has run, so a failing query leaves the previous
        ' results on screen.
        Init.Find.ListViewCharts.Items.Clear()

        If dbReader.HasRows Then

            Do While dbReader.Read

                ' ToString turns a null chartSlipInfo into an empty string before trimming.
                strChartInfo = Trim(dbReader.Item("chartSlipInfo").ToString)
                strChartCode = CStr(dbReader.Item("chartCode"))
                intChartSize = CInt(dbReader.Item("chartSize"))
                strICAOCode = CStr(dbReader.Item("icaoCode"))

                ' The airport is looked up separately per row rather than joined into the query.
                clsAirport = GetAirportByICAOCode(strICAOCode, False)

                clsChart = New AirportChart(strChartCode, intChartSize, strChartInfo, clsAirport)

                If Len(strChartInfo) = 0 Then strChartInfo = "N/A"

                ' Each row shows the chart text, ICAO code, airport name and country name, and Tag
                ' carries the AirportChart object.
                lvChart = New System.Windows.Forms.ListViewItem(FormatChartInfo(clsChart, False))
                lvChart.SubItems.Add(clsChart.Airport.ICAOCode)
                lvChart.SubItems.Add(FormatAirportName(clsChart.Airport))
                lvChart.SubItems.Add(clsChart.Airport.Country.CountryName)
                lvChart.Tag = clsChart

                Init.Find.ListViewCharts.Items.Add(lvChart)

                ' Counts displayed rows for the "item(s) found" status text.
                intCount += 1

            Loop

        End If

        dbReader.Close()
        dbCommand.Connection.Close()

        dbCommand = Nothing
        dbReader = Nothing

        Init.Find.StatusBarPanelItemStatus.Text = "Ready"
        Init.Find.StatusBarPanelItemCount.Text = intCount & " item(s) found"

        Exit Sub

ErrorHandler:
        ModErrorHandler.DisplayUserDialog("An error occurred while accessing the database." & vbCrLf & vbCrLf & "The error is fatal and the application will terminate.",
                                          MsgBoxStyle.Critical,
                                          "Get Charts For Chart Find",
                                          True,
                                          "Critical database error [Get Charts For Chart Find]: (" & Err.Number & ") " & Err.Description,
                                          True)

    End Sub

    ''' <summary>
    ''' Searches airports by airport and country text and fills Init.Find.ListViewAirports with
    ''' local airports and online index entries, marking each as local or not.
    ''' </summary>
    Public Sub PrintAirportsForAirportsFind(Optional ByVal strAirportText As String = "", Optional ByVal strCountryText As String = "")

        ' Retrieves a list of airports for the airport find window

        On Error GoTo ErrorHandler

        Dim dbCommand As OleDbCommand
        Dim dbReader As OleDbDataReader

        Dim clsAirport As Airport
        Dim clsCountry As Country

        Dim lvAirport As System.Windows.Forms.ListViewItem

        Dim strSQL, strIsLocal As String
        Dim strAirportTextArray() As String = New String() {}
        Dim strCountryTextArray() As String = New String() {}
        Dim intStart As Integer

        Dim intCount As Integer = 0

        Dim lstParameters As New List(Of String)

        strSQL = ""

        strAirportText = Trim(strAirportText)
        strCountryText = Trim(strCountryText)

        strAirportTextArray = Split(strAirportText, " ")
        strCountryTextArray = Split(strCountryText, " ")

        strSQL = strSQL & "SELECT a.icaoCode, a.iataCode, a.cityName, a.airportName, " _
                        & "a.countryCode, c.countryName, True AS isLocal, a.source FROM tblAirport AS a, tblCountry AS c " _
                        & "WHERE a.countryCode = c.countryCode " _
                        & "AND a.icaoCode <> '' " _
                        & "AND EXISTS(SELECT ch.chartCode FROM tblChart AS ch WHERE ch.icaoCode = a.icaoCode " _
                        & Init.Framework.strChartSelectionRestriction _
                        & ")"

        ' I.

        If strAirportTextArray.Length > 0 Then

            ' Each token must match at least one of the four airport columns, and every token must
            ' match; an empty token gives "%%", which any row with a non-null column passes.
            For intStart = 0 To strAirportTextArray.Length - 1

                strSQL = strSQL & " AND (a.icaoCode LIKE ? OR " _
                                & "a.iataCode LIKE ? OR " _
                                & "a.airportName LIKE ? OR " _
                                & "a.cityName LIKE ?)"
                lstParameters.Add(FormatLikeValue(strAirportTextArray(intStart)))
                lstParameters.Add(FormatLikeValue(strAirportTextArray(intStart)))
                lstParameters.Add(FormatLikeValue(strAirportTextArray(intStart)))
                lstParameters.Add(FormatLikeValue(strAirportTextArray(intStart)))

            Next

        End If

        If strCountryTextArray.Length > 0 Then

            strSQL = strSQL & " AND EXISTS(SELECT c.countryCode FROM tblCountry AS c " _
                            & "WHERE c.countryCode = a.countryCode"

            For intStart = 0 To strCountryTextArray.Length - 1

                strSQL = strSQL & " AND (c.countryCode LIKE ? OR " _
                                & "c.countryName LIKE ?)"
                ' Two copies per token, matching the countryCode and countryName placeholders in
                ' that order.
                lstParameters.Add(FormatLikeValue(strCountryTextArray(intStart)))
                lstParameters.Add(FormatLikeValue(strCountryTextArray(intStart)))

            Next

            strSQL = strSQL & ")"

        End If

        ' II.

        strSQL = strSQL & "UNION " _
                        & "SELECT aoi.icaoCode, aoi.iataCode, aoi.cityName, aoi.airportName, " _
                        & "aoi.countryCode, aoi.countryName, False AS isLocal, aoi.source FROM tblAirportOnlineIndex AS aoi " _
                        & "WHERE (SELECT COUNT(aa.icaoCode) FROM tblAirport aa WHERE aa.icaoCode = aoi.icaoCode) = 0 "

        ' Part II, joined by UNION, lists tblAirportOnlineIndex entries whose icaoCode has no row
        ' in tblAirport, with isLocal False; the same tokens filter it, and their parameters
        ' follow all of Part I's so the placeholder order still matches.
        If strAirportTextArray.Length > 0 Then

            For intStart = 0 To strAirportTextArray.Length - 1

                strSQL = strSQL & " AND (aoi.icaoCode LIKE ? OR " _
                                & "aoi.iataCode LIKE ? OR " _
                                & "aoi.airportName LIKE ? OR " _
                                & "aoi.cityName LIKE ?)"
                lstParameters.Add(FormatLikeValue(strAirportTextArray(intStart)))
                lstParameters.Add(FormatLikeValue(strAirportTextArray(intStart)))
                lstParameters.Add(FormatLikeValue(strAirportTextArray(intStart)))
                lstParameters.Add(FormatLikeValue(strAirportTextArray(intStart)))

            Next

        End If

        If strCountryTextArray.Length > 0 Then

            For intStart = 0 To strCountryTextArray.Length - 1

                ' Part II tests the index table's own country columns directly instead of joining
                ' tblCountry.
                strSQL = strSQL & " AND (aoi.countryCode LIKE ? OR " _
                                & "aoi.countryName LIKE ?)"
                lstParameters.Add(FormatLikeValue(strCountryTextArray(intStart)))
                lstParameters.Add(FormatLikeValue(strCountryTextArray(intStart)))

            Next

        End If

        dbCommand = New OleDbCommand

        With dbCommand

            .Connection = New OleDbConnection(strCon)
            .Connection.Open()
            .CommandText = strSQL

            For intStart = 0 To lstParameters.Count - 1
                ' Same positional binding as in the chart search; the list holds Part I's values
                ' first, then Part II's.
                .Parameters.AddWithValue("@p" & intStart, lstParameters(intStart))
            Next

            dbReader = .ExecuteReader

        End With

        Init.Find.ListViewAirports.Items.Clear()

        If dbReader.HasRows Then

            Do While dbReader.Read

                clsAirport = New Airport()
                ' All text columns are read with ToString, so nulls become empty strings on the
                ' Airport object.
                clsAirport.ICAOCode = dbReader.Item("icaoCode").ToString
                clsAirport.IATACode = dbReader.Item("iataCode").ToString
                clsAirport.CityName = dbReader.Item("cityName").ToString
                clsAirport.AirportName = dbReader.Item("airportName").ToString
                clsAirport.Source = dbReader.Item("source").ToString

                clsAirport.Local = CBool(dbReader.Item("isLocal"))

                If clsAirport.Local = True Then
                    strIsLocal = "Yes"
                Else
                    strIsLocal = "No"
                End If

                clsCountry = New Country()
                clsCountry.CountryCode = dbReader.Item("countryCode").ToString
                clsCountry.CountryName = dbReader.Item("countryName").ToString

                clsAirport.Country = clsCountry

                lvAirport = New System.Windows.Forms.ListViewItem(clsAirport.ICAOCode)
                lvAirport.SubItems.Add(FormatAirportName(clsAirport))
                lvAirport.SubItems.Add(clsAirport.Country.CountryName)
                lvAirport.SubItems.Add(strIsLocal)
                lvAirport.Tag = clsAirport

                Init.Find.ListViewAirports.Items.Add(lvAirport)

                intCount += 1

            Loop

        End If

        dbReader.Close()
        dbCommand.Connection.Close()

        dbCommand = Nothing
        dbReader = Nothing

        Init.Find.StatusBarPanelItemStatus.Text = "Ready"
        Init.Find.StatusBarPanelItemCount.Text = intCount & " item(s) found"

        Exit Sub

ErrorHandler:
        ModErrorHandler.DisplayUserDialog("An error occurred while accessing the database." & vbCrLf & vbCrLf & "The error is fatal and the application will terminate.",
                                          MsgBoxStyle.Critical,
                                          "Get Airports For Airport Find",
                                          True,
                                          "Critical database error [Get Airports For Airport Find]: (" & Err.Number & ") " & Err.Description,
                                          True)

    End Sub

#End Region

#Region "Product Settings"

    ''' <summary>
    ''' Returns the column named by strItem from the first row of tblProduct, or Nothing when the
    ''' table has no rows.
    ''' </summary>
    Public Function GetProductSetting(ByVal strItem As String) As Object

        On Error GoTo ErrorHandler

        Dim dbCommand As OleDbCommand
        Dim dbReader As OleDbDataReader

        dbCommand = New OleDbCommand()

        With dbCommand

            .Connection = New OleDbConnection(strCon)
            .Connection.Open()
            ' The column name is placed into the SQL text, so strItem must be a valid column of
            ' tblProduct; the same name is used to read the value back.
            .CommandText = "SELECT " & strItem & " FROM tblProduct"
            dbReader = .ExecuteReader

        End With

        If dbReader.HasRows Then

            dbReader.Read()
            ' Only the first row is read; any further rows are ignored.
            GetProductSetting = dbReader.Item(strItem)

        Else

            GetProductSetting = Nothing

        End If

        dbReader.Close()
        dbCommand.Connection.Close()

        dbCommand = Nothing
        dbReader = Nothing

        Exit Function

ErrorHandler:
        ' If the handler returns, the function gives back whatever was assigned before the error,
        ' Nothing if nothing was.
        ModErrorHandler.DisplayUserDialog("An error occurred while accessing the database." & vbCrLf & vbCrLf & "The error is fatal and the application will terminate.",
                                          MsgBoxStyle.Critical,
                                          "Get Product Setting",
                                          True,
                                          "Critical database error [Get Product Setting]: (" & Err.Number & ") " & Err.Description,
                                          True)

    End Function

    ''' <summary>
    ''' Writes one value into the column named by strItem; the UPDATE has no WHERE clause, so it
    ''' changes that column in every row of tblProduct.
    ''' </summary>
    Public Sub SetProductSetting(ByVal strItem As String, ByVal objItemContent As Object)

        On Error GoTo ErrorHandler

        Dim strSQL As String

        Dim dbCommand As OleDbCommand

        strSQL = "UPDATE tblProduct SET " & strItem & " = ?"

        dbCommand = New OleDbCommand

        With dbCommand

            .Connection = New OleDbConnection(strCon)
            .Connection.Open()
            .CommandText = strSQL

            ' Integer and Boolean values are bound with their own type; anything else is bound as
            ' its ToString text, e.g. a Double 1.5 is stored as "1.5" as formatted by the current
            ' culture.
            If TypeOf objItemContent Is Integer Or TypeOf objItemContent Is Boolean Then
                .Parameters.AddWithValue("@itemContent", objItemContent)
            Else
                ' A Nothing objItemContent raises an error here and goes to the handler.
                .Parameters.AddWithValue("@itemContent", objItemContent.ToString)
            End If

            .ExecuteNonQuery()
            .Connection.Close()

        End With

        dbCommand = Nothing

        Exit Sub

ErrorHandler:
        ModErrorHandler.DisplayUserDialog("An error occurred while accessing the database." & vbCrLf & vbCrLf & "The error is fatal and the application will terminate.",
                                          MsgBoxStyle.Critical,
                                          "Set Product Setting",
                                          True,
                                          "Critical database error [Set Product Setting]: (" & Err.Number & ") " & Err.Description,
                                          True)

    End Sub

#End Region

#Region "Downloads"

    ''' <summary>
    ''' Returns the download ID when a tblDownload row has both the given type and ID, or Nothing
    ''' otherwise, so callers can use it as an existence check.
    ''' </summary>
    Public Function GetDownloadItemID(ByVal strType As String, ByVal strID As String) As String

        On Error GoTo ErrorHandler

        Dim dbCommand As OleDbCommand
        Dim dbReader As OleDbDataReader

        dbCommand = New OleDbCommand

        With dbCommand

            .Connection = New OleDbConnection(strCon)
            .Connection.Open()
            .CommandText = "SELECT d.downloadID FROM tblDownload AS d " _
                     & "WHERE d.downloadType = ? AND " _
                     & " d.downloadID = ?"
            ' A Nothing argument is sent as an empty string rather than a null parameter value.
            .Parameters.AddWithValue("@downloadType", If(strType, String.Empty))
            .Parameters.AddWithValue("@downloadID", If(strID, String.Empty))

            dbReader = .ExecuteReader

        End With

        If dbReader.HasRows Then

            dbReader.Read()
            ' The result is the ID read from the database, which equals strID as far as the
            ' database comparison considers them equal.
            GetDownloadItemID = dbReader.Item("downloadID").ToString

        Else

            GetDownloadItemID = Nothing

        End If

        dbReader.Close()
        dbCommand.Connection.Close()

        dbCommand = Nothing
        dbReader = Nothing

        Exit Function

ErrorHandler:

        ModErrorHandler.DisplayUserDialog("An error occurred while accessing the database." & vbCrLf & vbCrLf & "The error is fatal and the application will terminate.",
                                          MsgBoxStyle.Critical,
                                          "GetDownloadItemID",
                                          True,
                                          "Critical database error [GetDownloadItemID]: (" & Err.Number & ") " & Err.Description,
                                          True)

    End Function

    ''' <summary>
    ''' Reports whether a row exists for strID in the table chosen by strType.
    ''' </summary>
    Public Function IsDataItemInstalled(ByVal strType As String, ByVal strID As String) As Boolean

        ' Checks if we have this specific installed item (items: 'apt', 'enc', 'vid')

        On Error GoTo ErrorHandler

        Dim dbCommand As OleDbCommand
        Dim dbReader As OleDbDataReader

        Dim strSQL As String = ""

        ' Only "apt", "enc" and "vid" set a query; any other type leaves strSQL empty, so
        ' ExecuteReader raises an error and control goes to the handler.
        Select Case strType

            Case "apt"
                ' Airports count only when batchNumber is above 4, so lower batch numbers are
                ' reported as not installed.
                strSQL = "SELECT icaoCode FROM tblAirport WHERE icaoCode = ? AND batchNumber > 4"
            Case "enc"
                strSQL = "SELECT chartCode FROM tblEnrouteChart WHERE chartCode = ?"
            Case "vid"
                strSQL = "SELECT videoCode FROM tblVideo WHERE videoCode = ?"

        End Select

        dbCommand = New OleDbCommand

        With dbCommand

            .Connection = New OleDbConnection(strCon)
            .Connection.Open()
            .CommandText = strSQL
            .Parameters.AddWithValue("@itemID", If(strID, String.Empty))

            dbReader = .ExecuteReader

        End With

        ' Only the presence of a row matters; no column values are read.
        If dbReader.HasRows Then

            IsDataItemInstalled = True

        Else

            IsDataItemInstalled = False

        End If

        dbReader.Close()
        dbCommand.Connection.Close()

        dbCommand = Nothing
        dbReader = Nothing

        Exit Function

ErrorHandler:

        ModErrorHandler.DisplayUserDialog("An error occurred while accessing the database." & vbCrLf & vbCrLf & "The error is fatal and the application will terminate.",
                                          MsgBoxStyle.Critical,
                                          "IsDataItemInstalled",
                                          True,
                                          "Critical database error [IsDataItemInstalled]: (" & Err.Number & ") " & Err.Description,
                                          True)

    End Function

    ''' <summary>
    ''' Loads one tblDownload row by ID into a new Download object, or returns Nothing when no row
    ''' matches.
    ''' </summary>
    Public Function GetDownloadItem(ByVal downloadID As String) As Download

        ' This function is used to return a Download object on the basis of the download ID

        On Error GoTo ErrorHandler

        Dim dbCommand As OleDbCommand
        Dim dbReader As OleDbDataReader

        Dim clsDownload As Download
        Dim strVersion As String

        dbCommand = New OleDbCommand()

        With dbCommand

            .Connection = New OleDbConnection(strCon)
            .Connection.Open()
            .CommandText = "SELECT d.downloadID, d.downloadName, d.downloadPath, d.downloadType, " _
                         & "d.downloadStatus, d.downloadComment, d.externalID, d.transactionOriginID, " _
                         & "d.fileHash, d.downloadVersion " _
                         & "FROM tblDownload AS d " _
                         & "WHERE d.downloadID = ?"
            ' A Nothing ID is sent as an empty string.
            .Parameters.AddWithValue("@downloadID", If(downloadID, String.Empty))
            dbReader = .ExecuteReader

        End With

        If dbReader.HasRows Then

            dbReader.Read()

            clsDownload = New Download()

            clsDownload.ID = dbReader.Item("downloadID").ToString
            clsDownload.Name = dbReader.Item("downloadName").ToString
            clsDownload.Path = dbReader.Item("downloadPath").ToString
            clsDownload.Type = dbReader.Item("downloadType").ToString
            ' Status and transactionOriginID go through CInt, so a null in either raises an error
            ' and reaches the handler.
            clsDownload.Status = CInt(dbReader.Item("downloadStatus"))
            clsDownload.Comment = dbReader.Item("downloadComment").ToString
            clsDownload.ExternalID = dbReader.Item("externalID").ToString
            clsDownload.TransactionOriginID = CInt(dbReader.Item("transactionOriginID"))
            clsDownload.FileHash = dbReader.Item("fileHash").ToString

            ' Version handling ...
            strVersion = dbReader.Item("downloadVersion").ToString

            ' InStr returns the position of the dot, 0 when absent, and under Option Strict Off a
            ' non-zero position counts as True.
            If InStr(strVersion, ".") Then

                ' Dotted text is parsed by Version, e.g. "2.1" gives 2.1 and "1.2.3" gives 1.2.3.
                clsDownload.Ver = New Version(dbReader.Item("downloadVersion").ToString)

            Else

                ' A bare number becomes major.0, e.g. 3 gives 3.0; a null or non-numeric value
                ' fails in CInt and goes to the handler.
                clsDownload.Ver = New Version(CInt(dbReader.Item("downloadVersion")), 0)

            End If

            GetDownloadItem = clsDownload

        Else

            GetDownloadItem = Nothing

        End If

        dbReader.Close()
        dbCommand.Connection.Close()

        dbCommand = Nothing
        dbReader = Nothing

        Exit Function

ErrorHandler:

        ModErrorHandler.DisplayUserDialog("An error occurred while accessing the database." & vbCrLf & vbCrLf & "The error is fatal and the application will terminate.",
                                          MsgBoxStyle.Critical,
                                          "GetDownloadItem",
                                          True,
                                          "Critical database error [GetDownloadItem]: (" & Err.Number & ") " & Err.Description,
                                          True)
    End Function

#End Region

End Module
