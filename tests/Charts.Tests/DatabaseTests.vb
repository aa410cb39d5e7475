Imports Charts
Imports Charts.ModDatabaseHandler
Imports XPTable.Models

''' <summary>
''' The data jobs through ModDatabaseHandler's own routines, called as the forms call them, on the
''' database that TestApp.Start lets Main_Load's steps create from the shipped schema.
''' </summary>
Public Class DatabaseTests

    ''' <summary>
    ''' Installs an airport with one chart the way ReadAirportXML does.
    ''' </summary>
    Private Shared Function InstallAirport(ByVal strICAOCode As String, ByVal strAirportName As String) As AirportChart
        Dim objCountry As New Country("GB", "United Kingdom")
        If Not CountryExists("GB") Then CreateCountry(objCountry)
        Dim objAirport As New Airport(strICAOCode, "", "London", strAirportName, objCountry, 5, 5, "")
        CreateAirport(objAirport)
        Dim objChart As New AirportChart(strICAOCode & "01APDC", 1000, "[10-9] AIRPORT", objAirport)
        CreateChart(strICAOCode, objChart)
        Return objChart
    End Function

    Private Shared Function Child(ByVal objParent As TreeNode, ByVal strText As String) As TreeNode
        Return objParent.Nodes.Cast(Of TreeNode).Single(Function(n) n.Text = strText)
    End Function

    <Fact>
    Public Sub RoutesSavedOneAfterTheOtherAreReadBackWithTheirAirports()
        TestApp.Start()
        InstallAirport("EGLL", "Heathrow") : InstallAirport("EGKK", "Gatwick") : InstallAirport("EGSS", "Stansted")
        Dim objFolder As New RouteFolder(0, 0, "Routes", Now)
        Dim objFirst As Route = ModDatabaseHandler.SaveRoute(New Route(0, "South", objFolder, GetAirportByICAOCode("EGLL"), GetAirportByICAOCode("EGKK"), {GetAirportByICAOCode("EGSS")}, Now))
        Dim objSecond As Route = ModDatabaseHandler.SaveRoute(New Route(0, "North", objFolder, GetAirportByICAOCode("EGKK"), GetAirportByICAOCode("EGSS"), {GetAirportByICAOCode("EGLL")}, Now))

        Dim objRoot As New TreeNode("Routes") With {.Tag = objFolder}
        PrintRoutesForRouteOpen(objRoot)

        Dim objSouth As Route = Child(objRoot, "South").Tag
        Dim objNorth As Route = Child(objRoot, "North").Tag
        Assert.Equal({objFirst.RouteID, "EGLL", "EGKK", "EGSS"}, {objSouth.RouteID, objSouth.Departure.ICAOCode, objSouth.Destination.ICAOCode, objSouth.Alternates.Single.ICAOCode})
        Assert.Equal({objSecond.RouteID, "EGKK", "EGSS", "EGLL"}, {objNorth.RouteID, objNorth.Departure.ICAOCode, objNorth.Destination.ICAOCode, objNorth.Alternates.Single.ICAOCode})
    End Sub

    <Fact>
    Public Sub BookmarkFolderHoldsItsBookmark()
        TestApp.Start()
        Dim objChart As AirportChart = InstallAirport("EGLC", "City")
        Init.BookmarksOrganize = New FormChartBookmarksOrganize
        CreateBookmarkFolder("Thames", 0)
        Dim objRoot As New TreeNode
        PrintBookmarkFoldersForBookmarksOrganize(0, objRoot)
        CreateBookmark("City approach", objChart, CType(Child(objRoot, "Thames").Tag, AirportChartBookmarkFolder).FolderID)

        objRoot = New TreeNode
        PrintBookmarkFoldersForBookmarksOrganize(0, objRoot)

        Dim objBookmark As AirportChartBookmark = Child(Child(objRoot, "Thames"), "City approach").Tag
        Assert.Equal("EGLC01APDC", objBookmark.Chart.ChartCode)
    End Sub

    <Fact>
    Public Sub QueuedDownloadIsListed()
        TestApp.Start()
        CreateDownloadItem(New AirportIndexItem With {.ICAOCode = "EHAM", .CityName = "Amsterdam", .AirportName = "Schiphol", .BatchNumber = 6, .FileName = "EHAM.zip", .FileURLPath = "apt/", .FileHash = ""})

        UpdateDownloadProcessTable()

        Dim objRow As Row = Init.Framework.TableModelDownloadProgress.Rows.Cast(Of Row).Single(Function(r) r.Cells(0).Text = "AMSTERDAM / SCHIPHOL")
        Assert.Equal({"6", "Pending download"}, {objRow.Cells(1).Text, objRow.Cells(3).Text})
        Assert.Equal("EHAM", GetDownloadItem(objRow.Tag.ToString).ExternalID)
    End Sub

    <Fact>
    Public Sub AirportListShowsAnAirportKnownOnlyFromTheOnlineIndex()
        TestApp.Start()
        InstallAirport("EGGW", "Luton")
        CreateAirportOnlineIndexItem(New AirportIndexItem With {.ICAOCode = "LFPG", .CountryCode = "FR", .CountryName = "France", .IATACode = "CDG", .CityName = "Paris", .AirportName = "Charles de Gaulle", .BatchNumber = 7, .Longitude = 2.55D, .Latitude = 49.01D})

        PrintAirportListByCountry(0)

        Dim objAirport As Airport = Init.Framework.TreeViewCountries.Nodes.Cast(Of TreeNode).Single(Function(n) n.Text = "France (FR)").Nodes(0).Tag
        Assert.Equal("LFPG", objAirport.ICAOCode)
        Assert.False(objAirport.Local)
        Assert.Contains(Init.Framework.TreeViewCountries.Nodes.Cast(Of TreeNode), Function(n) n.Text = "United Kingdom (GB)" AndAlso n.Nodes.ContainsKey("EGGW"))
    End Sub

    <Fact>
    Public Sub FindTakesTheUnderscoreLiterally()
        TestApp.Start()
        InstallAirport("EGHA", "North_Field")
        InstallAirport("EGHB", "NorthXField")
        Init.Find = New FormFind("Airport")

        PrintAirportsForAirportsFind("h_f", "")

        Assert.Equal({"EGHA"}, Init.Find.ListViewAirports.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
    End Sub

    <Fact>
    Public Sub BackupDateIsWrittenAndReadAsTheProgramDoes()
        TestApp.Start()
        Dim dtBackup As New Date(2024, 3, 25, 14, 30, 5)

        SetProductSetting("lastBackupDate", dtBackup)

        Assert.Equal(dtBackup, CDate(GetProductSetting("lastBackupDate")))
        Assert.True(ColumnExistsInTable("lastBackupDate", "tblProduct"))
    End Sub

End Class
