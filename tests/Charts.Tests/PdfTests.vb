Imports System.Text
Imports ICSharpCode.SharpZipLib.Zip
Imports UglyToad.PdfPig
Imports UglyToad.PdfPig.Writer

''' <summary>
''' Airport charts opened as a click in the chart list opens them (ModAirportChartHandler.OpenChart), from a
''' .apt archive holding PDFs made here, and the chart view settings kept in tblChart.
''' </summary>
Public Class PdfTests

    <Fact>
    Public Sub OpenedChartHasItsPageSizeAndTheAccountStamp()
        TestApp.Start()
        Init.Framework.strUserName = "pilot"
        Dim objCharts() As AirportChart = InstallAirport("EGPH", "EGPH01dAOR01")

        ModAirportChartHandler.OpenChart(objCharts(0))

        Dim objPage As TallComponents.PDF.Page = Init.Framework.DocumentAirportChart.Pages(0)
        Assert.Equal(1, Init.Framework.DocumentAirportChart.Pages.Count)
        Assert.Equal(595.0, objPage.Width)
        Assert.Equal(842.0, objPage.Height)

        ' The stamp as written into the PDF: upwards along the right edge, 20 points in, from 30 up.
        Dim objStream As New MemoryStream
        Init.Framework.DocumentAirportChart.Write(objStream)
        Using objPdf As PdfDocument = PdfDocument.Open(objStream.ToArray())
            Dim strText As String = objPdf.GetPage(1).Text
            Assert.Contains("EGPH01dAOR01", strText)
            Assert.Contains("CHART LINKED TO LORRAVO ACCOUNT <PILOT>", strText)
            Dim objFirst = objPdf.GetPage(1).Letters.First(Function(l) l.Value = "C")
            Assert.Equal(575.0, objFirst.StartBaseLine.X, 3)
            Assert.Equal(30.0, objFirst.StartBaseLine.Y, 3)
            Assert.Equal(90.0, objFirst.BoundingBox.Rotation, 3)
        End Using
    End Sub

    <Fact>
    Public Sub SavedZoomPositionAndRotationComeBackWhenTheChartIsReopened()
        TestApp.Start()
        ModDatabaseHandler.SetProductSetting("rememberChartSettings", True)
        Dim objCharts() As AirportChart = InstallAirport("EGPF", "EGPF01dAOR01", "EGPF02aAOR01")
        Dim objViewer = Init.Framework.PageViewerAirportChart

        ModAirportChartHandler.OpenChart(objCharts(0))
        ModAirportChartHandler.RotateCW()
        objViewer.ZoomFactor = 2.5
        objViewer.VisibleLeft = 40
        objViewer.VisibleTop = 60

        ' Opening the next chart saves the first one's view; the next one has none and fits the page.
        ModAirportChartHandler.OpenChart(objCharts(1))
        Assert.Equal(0, Init.Framework.DocumentAirportChart.Pages(0).Orientation)
        Assert.Equal(TallComponents.Interaction.WinForms.ZoomMode.FitPage, objViewer.ZoomMode)

        ModAirportChartHandler.OpenChart(objCharts(0))
        Assert.Equal(90, Init.Framework.DocumentAirportChart.Pages(0).Orientation)
        Assert.Equal(2.5, objViewer.ZoomFactor, 4)
        Assert.Equal(40.0, objViewer.VisibleLeft, 4)
        Assert.Equal(60.0, objViewer.VisibleTop, 4)
    End Sub

    ''' <summary>
    ''' Writes the airport and its charts to the database and an A4 PDF per chart, showing the chart code, into
    ''' data\apt\&lt;icao&gt;.apt with the key ReadAirportChart tries first.
    ''' </summary>
    Private Shared Function InstallAirport(ByVal strICAO As String, ByVal ParamArray arCodes() As String) As AirportChart()
        Dim objCountry As New Country("GB", "Country GB")
        Dim objAirport As New Airport(strICAO, "", "City", "Airport " & strICAO, objCountry, 5, 5, "", True)
        If Not ModDatabaseHandler.CountryExists("GB") Then ModDatabaseHandler.CreateCountry(objCountry)
        ModDatabaseHandler.CreateAirport(objAirport)
        Dim objCharts As New List(Of AirportChart)

        Dim strFolder As String = Init.strDataPath.Replace("\", "/") & "apt/"
        Directory.CreateDirectory(strFolder)
        Using objZip As New ZipOutputStream(File.Create(strFolder & strICAO.ToLower & ".apt"))
            objZip.Password = SimpleHash.ComputeHash(strICAO.ToLower, "SHA256", Encoding.UTF8.GetBytes("SALT_PLACEHOLDER"))
            For Each strCode As String In arCodes
                objCharts.Add(New AirportChart(strCode, 1, "Chart " & strCode, objAirport))
                ModDatabaseHandler.CreateChart(strICAO, objCharts.Last)
                Dim objBuilder As New PdfDocumentBuilder
                objBuilder.AddPage(595, 842).AddText(strCode, 14, New Core.PdfPoint(40, 800), objBuilder.AddStandard14Font(Fonts.Standard14Fonts.Standard14Font.Helvetica))
                Dim bytPdf() As Byte = objBuilder.Build()
                objZip.PutNextEntry(New ZipEntry(strCode & ".pdf"))
                objZip.Write(bytPdf, 0, bytPdf.Length)
            Next
        End Using
        Return objCharts.ToArray()
    End Function

End Class
