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
        Dim objCountry As New Country("IS", "Iceland")
        ' The guard lets InstallAirport run several times in one test, as the route test does with
        ' three airports, without creating Iceland twice.
        If Not CountryExists("IS") Then CreateCountry(objCountry)
        Dim objAirport As New Airport(strICAOCode, "", "Reykjavik", strAirportName, objCountry, 5, 5, "")
        CreateAirport(objAirport)
        ' The chart code is the ICAO code plus "01APDC", so BIIS gives "BIIS01APDC", the value the
        ' bookmark test checks.
        Dim objChart As New AirportChart(strICAOCode & "01APDC", 1000, "[10-9] AIRPORT", objAirport)
        CreateChart(strICAOCode, objChart)
        Return objChart
    End Function

    Private Shared Function Child(ByVal objParent As TreeNode, ByVal strText As String) As TreeNode
        ' Single throws when no child or more than one child has the text, so a missing or
        ' duplicated node fails the test at the lookup.
        Return objParent.Nodes.Cast(Of TreeNode).Single(Function(n) n.Text = strText)
    End Function

    <Fact>
    Public Sub RoutesSavedOneAfterTheOtherAreReadBackWithTheirAirports()
        TestApp.Start()
        InstallAirport("BIKF", "Keflavik") : InstallAirport("BIRK", "City") : InstallAirport("BIEG", "Egilsstadir")
        Dim objFolder As New RouteFolder(0, 0, "Routes", Now)
        ' Both routes are saved with ID 0. SaveRoute returns the saved route, and its RouteID is
        ' later compared with the one read back.
        Dim objFirst As Route = ModDatabaseHandler.SaveRoute(New Route(0, "BI south", objFolder, GetAirportByICAOCode("BIKF"), GetAirportByICAOCode("BIRK"), {GetAirportByICAOCode("BIEG")}, Now))
        Dim objSecond As Route = ModDatabaseHandler.SaveRoute(New Route(0, "BI north", objFolder, GetAirportByICAOCode("BIRK"), GetAirportByICAOCode("BIEG"), {GetAirportByICAOCode("BIKF")}, Now))

        ' The root's Tag holds the folder, and the root is the only argument
        ' PrintRoutesForRouteOpen gets.
        Dim objRoot As New TreeNode("Routes") With {.Tag = objFolder}
        PrintRoutesForRouteOpen(objRoot)

        Dim objSouth As Route = Child(objRoot, "BI south").Tag
        Dim objNorth As Route = Child(objRoot, "BI north").Tag
        ' The arrays are compared element by element: ID, departure, destination and the one
        ' alternate. Single also fails if a route came back with more or fewer than one alternate.
        Assert.Equal({objFirst.RouteID, "BIKF", "BIRK", "BIEG"}, {objSouth.RouteID, objSouth.Departure.ICAOCode, objSouth.Destination.ICAOCode, objSouth.Alternates.Single.ICAOCode})
        Assert.Equal({objSecond.RouteID, "BIRK", "BIEG", "BIKF"}, {objNorth.RouteID, objNorth.Departure.ICAOCode, objNorth.Destination.ICAOCode, objNorth.Alternates.Single.ICAOCode})
    End Sub

    <Fact>
    Public Sub BookmarkFolderHoldsItsBookmark()
        TestApp.Start()
        Dim objChart As AirportChart = InstallAirport("BIIS", "Isafjordur")
        Init.BookmarksOrganize = New FormChartBookmarksOrganize
        CreateBookmarkFolder("Thames", 0)
        Dim objRoot As New TreeNode
        ' The new folder's ID is not known beforehand, so the tree is printed and the ID is read
        ' from the Thames node's Tag.
        PrintBookmarkFoldersForBookmarksOrganize(0, objRoot)
        CreateBookmark("City approach", objChart, CType(Child(objRoot, "Thames").Tag, AirportChartBookmarkFolder).FolderID)

        ' A new root is used so the second print does not add nodes next to those of the first.
        objRoot = New TreeNode
        PrintBookmarkFoldersForBookmarksOrganize(0, objRoot)

        Dim objBookmark As AirportChartBookmark = Child(Child(objRoot, "Thames"), "City approach").Tag
        Assert.Equal("BIIS01APDC", objBookmark.Chart.ChartCode)
    End Sub

    <Fact>
    Public Sub QueuedDownloadIsListed()
        TestApp.Start()
        CreateDownloadItem(New AirportIndexItem With {.ICAOCode = "EHAM", .CityName = "Amsterdam", .AirportName = "Schiphol", .BatchNumber = 6, .FileName = "EHAM.zip", .FileURLPath = "apt/", .FileHash = ""})

        ' The item is written straight to the database, and UpdateDownloadProcessTable then builds
        ' the table rows from it.
        UpdateDownloadProcessTable()

        ' The name cell is the city and airport name in upper case joined by " / ", so Amsterdam
        ' and Schiphol give "AMSTERDAM / SCHIPHOL". Cell 1 shows BatchNumber 6.
        Dim objRow As Row = Init.Framework.TableModelDownloadProgress.Rows.Cast(Of Row).Single(Function(r) r.Cells(0).Text = "AMSTERDAM / SCHIPHOL")
        Assert.Equal({"6", "Pending download"}, {objRow.Cells(1).Text, objRow.Cells(3).Text})
        Assert.Equal("EHAM", GetDownloadItem(objRow.Tag.ToString).ExternalID)
    End Sub

    <Fact>
    Public Sub AirportListShowsAnAirportKnownOnlyFromTheOnlineIndex()
        TestApp.Start()
        InstallAirport("BIVM", "Vestmannaeyjar")
        ' BIAR exists only as an online index item, while BIVM is installed locally just above.
        CreateAirportOnlineIndexItem(New AirportIndexItem With {.ICAOCode = "BIAR", .CountryCode = "IS", .CountryName = "Iceland", .IATACode = "AEY", .CityName = "Akureyri", .AirportName = "Akureyri", .BatchNumber = 7, .Longitude = -18.07D, .Latitude = 65.66D})

        PrintAirportListByCountry(0)

        ' The country node's text is the name followed by the code in brackets. Airport nodes are
        ' keyed by ICAO code, which is how Nodes("BIAR") finds them.
        Dim objIceland As TreeNode = Init.Framework.TreeViewCountries.Nodes.Cast(Of TreeNode).Single(Function(n) n.Text = "Iceland (IS)")
        Assert.Equal({False, True}, {CType(objIceland.Nodes("BIAR").Tag, Airport).Local, CType(objIceland.Nodes("BIVM").Tag, Airport).Local})
    End Sub

    <Fact>
    Public Sub FindTakesTheStarAndTheUnderscoreAsWildcards()
        TestApp.Start()
        InstallAirport("BIHN", "North_Field")
        InstallAirport("BIHU", "NorthXField")
        InstallAirport("BIHK", "NorthField")
        ' Results are written into Init.Find.ListViewAirports, so a FormFind must be assigned
        ' before searching.
        Init.Find = New FormFind("Airport")

        ' The pattern "n*h_f" matches "North_Field" (_ on "_") and "NorthXField" (_ on "X"). It
        ' does not match "NorthField": after "h" the _ takes "F" and then "i" is not f. Case is
        ' ignored, and "ield" after the match is allowed.
        PrintAirportsForAirportsFind("n*h_f", "")

        ' Only codes starting with BIH are kept, so airports from other tests do not affect the
        ' result.
        Assert.Equal({"BIHN", "BIHU"}, Init.Find.ListViewAirports.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).Where(Function(s) s.StartsWith("BIH")).OrderBy(Function(s) s))
    End Sub

    <Fact>
    Public Sub BackupDateIsWrittenAndReadAsTheProgramDoes()
        TestApp.Start()
        Dim dtBackup As New Date(2024, 3, 25, 14, 30, 5)

        SetProductSetting("lastBackupDate", dtBackup)

        ' The comparison is exact, so the stored value must keep the date down to the second.
        Assert.Equal(dtBackup, CDate(GetProductSetting("lastBackupDate")))
        ' Saving the setting leaves a column with the setting's name in tblProduct.
        Assert.True(ColumnExistsInTable("lastBackupDate", "tblProduct"))
    End Sub

End Class
