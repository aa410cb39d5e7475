Imports System.Security.Cryptography
Imports System.Text
Imports Charts
Imports Charts.ModDatabaseHandler
Imports ICSharpCode.SharpZipLib.Zip

''' <summary>
''' The Bookmarks, Routes and Find drop-downs of the main toolbar and the .PLN import, through the
''' program's dialogs, menu builders and handlers.
''' </summary>
Public Class MenuTests

    ''' <summary>
    ''' Installs an airport with one chart. Its archive holds the chart as a .ndac entry (IV and
    ''' AES cipher text of a one-page PDF, the format ModSecurityHandler documents) under the
    ''' SimpleCrypt key.
    ''' </summary>
    Private Shared Function InstallAirport(ByVal strICAOCode As String) As AirportChart
        Dim objCountry As New Country("DK", "Denmark")
        If Not CountryExists("DK") Then CreateCountry(objCountry)
        ' The chart code is the ICAO code plus "01APDC", and the airport name is the ICAO code
        ' plus " Field".
        Dim objChart As New AirportChart(strICAOCode & "01APDC", 1000, "[10-9] AIRPORT", New Airport(strICAOCode, "", "Town", strICAOCode & " Field", objCountry, 1, 1, ""))
        CreateAirport(objChart.Airport)
        CreateChart(strICAOCode, objChart)

        Dim objPdf As New UglyToad.PdfPig.Writer.PdfDocumentBuilder
        ' 612 by 792 points is one letter-size page, the single page that the bookmark test counts
        ' later.
        objPdf.AddPage(612, 792)
        Dim bytPdf() As Byte = objPdf.Build(), bytEntry() As Byte
        ' The key is the 32-byte SHA-256 hash of the UTF-8 string. RijndaelManaged keeps its
        ' default 128-bit block, so it is AES-256 in the default CBC mode with PKCS7 padding.
        Using objAES As New RijndaelManaged With {.Key = New SHA256Managed().ComputeHash(Encoding.UTF8.GetBytes("CHART_KEY_PLACEHOLDER"))}
            ' The IV is read from the same object that makes the encryptor, so the 16-byte prefix
            ' is the IV that was used. A PDF of n bytes gives 16 + 16*(n\16 + 1) bytes.
            bytEntry = objAES.IV.Concat(objAES.CreateEncryptor.TransformFinalBlock(bytPdf, 0, bytPdf.Length)).ToArray
        End Using
        ' The archive is written as Init.strDataPath & "apt\" plus the lower-case ICAO code and
        ' ".apt", for example apt\ekbi.apt.
        Using objZip As New ZipOutputStream(File.Create(Init.strDataPath & "apt\" & strICAOCode.ToLower & ".apt"))
            ' The zip password is SimpleCrypt of the same key string followed by the lower-case
            ' ICAO code.
            objZip.Password = ModSecurityHandler.SimpleCrypt("CHART_KEY_PLACEHOLDER" & strICAOCode.ToLower)
            ' The entry is named after the chart code, for example "EKBI01APDC.ndac".
            objZip.PutNextEntry(New ZipEntry(objChart.ChartCode & ".ndac"))
            objZip.Write(bytEntry, 0, bytEntry.Length)
        End Using
        Return objChart
    End Function

    Private Shared Function Item(ByVal objMenu As Menu, ByVal strText As String) As MenuItem
        ' Single fails the test if the menu has no item with the text or more than one.
        Return objMenu.MenuItems.Cast(Of MenuItem).Single(Function(m) m.Text = strText)
    End Function

    <Fact>
    Public Sub BookmarkInNewFolderOpensItsChartFromTheBookmarksMenu()
        TestApp.Start()
        Dim objChart As AirportChart = InstallAirport("EKBI")
        CreateBookmarkFolder("Trips", 0)
        Init.BookmarksAdd = New FormChartBookmarksAdd(objChart)
        Init.BookmarksAdd.Show()
        With Init.BookmarksAdd
            ' Nodes(0) is the dialog's root folder, and Trips is one of its children.
            .TreeViewFolder.SelectedNode = .TreeViewFolder.Nodes(0).Nodes.Cast(Of TreeNode).Single(Function(n) n.Text = "Trips")
            .TextBoxName.Text = "Billund"
            .ButtonOK.PerformClick()
        End With

        ' Trips is a sub-menu of the Bookmarks toolbar menu, and Billund is an item inside it.
        ' Clicking it loads the chart from the archive built by InstallAirport.
        Item(Item(Init.Framework.ContextMenuToolbarBookmarks, "Trips"), "Billund").PerformClick()

        Assert.Equal(objChart.ChartCode, Init.Framework.objCurrentlyLoadedAirportChart.ChartCode)
        ' One page matches the single page added in InstallAirport, so the PDF came through
        ' decryption whole.
        Assert.Equal(1, Init.Framework.DocumentAirportChart.Pages.Count)
    End Sub

    <Fact>
    Public Sub SavedRouteOpensWithItsAirportsFromTheRoutesMenu()
        TestApp.Start()
        ' The route has no name, no folder and no alternates. The menu entry clicked below is
        ' "EKRN to EKCH", made from the two ICAO codes.
        Dim objRoute As New Route(0, Nothing, Nothing, InstallAirport("EKRN").Airport, InstallAirport("EKCH").Airport, {}, Now)
        Init.RouteSave = New FormRouteSave(objRoute)
        Init.RouteSave.Show()
        Init.RouteSave.TreeViewFolder.SelectedNode = Init.RouteSave.TreeViewFolder.Nodes(0)
        Init.RouteSave.ButtonOK.PerformClick()
        ' PrintRoute(Nothing) rebuilds the Routes toolbar menu so that the saved route is listed.
        ModApplicationHandler.PrintRoute(Nothing)

        Item(Init.Framework.ContextMenuToolbarRoutes, "EKRN to EKCH").PerformClick()

        ' Opening a route from the menu puts it in the Tag of TreeViewRoutes.
        Dim objOpened As Route = Init.Framework.TreeViewRoutes.Tag
        Assert.Equal("EKRN", objOpened.Departure.ICAOCode)
        Assert.Equal("EKCH", objOpened.Destination.ICAOCode)

        ' Remove on the Routes toolbar, answered OK, takes it out of the menu too.
        Dim objTimer As New Timer With {.Interval = 200}
        AddHandler objTimer.Tick, Sub()
                                      ' Every 200 ms the tick looks for an open MessageBoxForm and
                                      ' clicks its OK button. The timer stops before the click so
                                      ' the tick does not run again. ToArray takes the list first,
                                      ' before clicking closes any form.
                                      For Each objButton As Button In Application.OpenForms.Cast(Of Form).Where(Function(f) f.GetType.Name = "MessageBoxForm").SelectMany(Function(f) f.Controls.OfType(Of Button)).Where(Function(b) b.Text = "OK").ToArray
                                          objTimer.Stop()
                                          objButton.PerformClick()
                                      Next
                                  End Sub
        objTimer.Start()
        ' RemoveRoute returns only after the confirmation box is answered, which the timer does.
        ' It returns Nothing here.
        Assert.Null(ModApplicationHandler.RemoveRoute(objOpened))
        Assert.DoesNotContain(Init.Framework.ContextMenuToolbarRoutes.MenuItems.Cast(Of MenuItem), Function(m) m.Text = "EKRN to EKCH")

        ' Saving again starts in the route's folder, also two levels down.
        CreateRouteFolder("Europe", 0)
        Init.RouteSave = New FormRouteSave(objRoute)
        Init.RouteSave.Show()
        ' Denmark's parent ID is read from the Europe node in the dialog's tree, because folder
        ' IDs are not known in advance.
        CreateRouteFolder("Denmark", CType(Init.RouteSave.TreeViewFolder.Nodes(0).Nodes.Cast(Of TreeNode).Single(Function(n) n.Text = "Europe").Tag, RouteFolder).FolderID)
        ' The tree is printed again so that Denmark appears under Europe.
        Init.RouteSave.PrintRouteFolders()
        ' The route's folder becomes Denmark, Europe's first child. Printing again must select it
        ' even though it sits two levels below the root.
        objRoute.Folder = Init.RouteSave.TreeViewFolder.Nodes(0).Nodes.Cast(Of TreeNode).Single(Function(n) n.Text = "Europe").Nodes(0).Tag
        Init.RouteSave.PrintRouteFolders()
        Assert.Equal("Denmark", Init.RouteSave.TreeViewFolder.SelectedNode.Text)
        Init.RouteSave.Close()
    End Sub

    <Fact>
    Public Sub PlnFileImportsAsRoute()
        TestApp.Start()
        InstallAirport("EKYT") : InstallAirport("EKAH")
        Dim strPln As String = Path.GetTempFileName()
        ' Each airport line gives the ICAO code before the first comma, then the coordinates and
        ' altitude. The title line becomes the route name.
        File.WriteAllLines(strPln, {"[flightplan]", "title=EKYT to EKAH", "departure_id=EKYT, N57* 5.56', E9* 50.97', +000010.00", "destination_id=EKAH, N56* 18.24', E10* 37.16', +000082.00"})

        Dim objRoute As Route = ModFileHandler.OpenPLNRoute(strPln)

        Assert.Equal("EKYT to EKAH", objRoute.RouteName)
        Assert.Equal("EKAH", objRoute.Destination.ICAOCode)
    End Sub

    <Fact>
    Public Sub FindFromTheFindMenuListsAirportByPartialIcaoCode()
        TestApp.Start()
        InstallAirport("EKSB")
        Dim lstFound As New List(Of String)
        Dim objTimer As New Timer With {.Interval = 200}
        ' The tick runs after the menu click has opened the Find form. It searches "EKS", copies
        ' the results into lstFound, then closes the form so that PerformClick can return.
        AddHandler objTimer.Tick, Sub()
                                      objTimer.Stop()
                                      Init.Find.TextBoxAirportsFind.Text = "EKS"
                                      Init.Find.FindAirports()
                                      lstFound.AddRange(Init.Find.ListViewAirports.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
                                      Init.Find.Close()
                                  End Sub
        objTimer.Start()

        Init.Framework.MenuItemAirportFind.PerformClick()

        ' A partial code is enough, so "EKS" finds EKSB.
        Assert.Contains("EKSB", lstFound)
    End Sub

End Class
