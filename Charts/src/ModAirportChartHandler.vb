' Loads airport chart PDFs into a shared viewer document, and into a separate temporary document
' for printing, and stamps a rotated grey account watermark on the first page of each. It also
' switches the viewer's rotate, pan and zoom modes. Load closes the previous chart first, restores
' saved view settings or fits the page, then updates the toolbar and status bar. OpenChart, GoBack
' and GoForward call Load and only then set the currently loaded chart on Init.Framework, so the
' unload step still sees the old chart. PrintAirport reloads each selected chart into the
' temporary document and clones its first page into a new document for printing.
Imports TallComponents.PDF.Layout
Imports TallComponents.Interaction.WinForms
Imports TallComponents.PDF.Rendering
Imports TallComponents.PDF
Imports TallComponents.PDF.Brushes
Imports TallComponents.PDF.Fonts
Imports TallComponents.PDF.Shapes
Imports TallComponents.PDF.Colors
Imports TallComponents.PDF.Transforms
Imports TallComponents.PDF.Pens
Imports TallComponents.Interaction.WinForms.Controls
Imports System.IO

Module ModAirportChartHandler

#Region "Methods - Load and display"
    ''' <summary>
    ''' Closes the viewer document only if one is open, but always clears the status bar. The saved
    ''' settings go with objCurrentlyLoadedAirportChart, which still points at the outgoing chart
    ''' because every caller in this module assigns the new chart after Load returns.
    ''' </summary>
    Public Sub Unload()

        If Init.Framework.DocumentAirportChart IsNot Nothing Then
            If Init.Framework.DocumentAirportChart.HasDocument() Then
                If GetProductSetting("rememberChartSettings") Then
                    ' Saving runs before Close, while the old chart is still open in the viewer.
                    Charts.SaveAirportChartSettings(Init.Framework.objCurrentlyLoadedAirportChart)
                End If
                Init.Framework.DocumentAirportChart.Close()
            End If
        End If

        SetStatusBarInfoAirportChart(Nothing)

    End Sub

    ''' <summary>
    ''' Works on the print-only document, so preparing charts for printing leaves the chart shown in
    ''' the viewer alone; no settings are saved here.
    ''' </summary>
    Public Sub UnloadTempPrintChart()

        If Init.Framework.DocumentTempPrintChart IsNot Nothing Then
            If Init.Framework.DocumentTempPrintChart.HasDocument() Then
                Init.Framework.DocumentTempPrintChart.Close()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Always unloads first, so a failed or empty read leaves the viewer empty. A byte array of
    ''' length 0 or 1 opens nothing and shows no message; any runtime error jumps to the handler,
    ''' which shows a dialog and turns the toolbar off.
    ''' </summary>
    Public Sub Load(ByVal objChart As AirportChart)

        On Error GoTo l_ErrHandle

        Dim bytChart() As Byte
        Dim objMemoryStream As New MemoryStream

        Unload()

        bytChart = Charts.ReadAirportChart(objChart)

        If bytChart.Length > 1 Then
            objMemoryStream.Write(bytChart, 0, bytChart.Length)
            Init.Framework.DocumentAirportChart.Open(objMemoryStream)

            ' Lorravo - Overlay
            Dim objSC As New ShapeCollection(0, 0, Init.Framework.DocumentAirportChart.Pages(0).Width, Init.Framework.DocumentAirportChart.Pages(0).Height)
            ' The text is placed at the origin and positioned by the transform collection: a -90
            ' degree rotation so it runs along the page edge, then a translation. A chart whose
            ' airport Source is "L" gets an offset of 50, all others page width minus 20; for
            ' example, a page 612 units wide puts it at 592. Both use 30 on the other axis.
            Dim objTextShape As New TextShape(0, 0, "CHART LINKED TO LORRAVO ACCOUNT <" + Init.Framework.strUserName.ToUpper() + ">", Font.HelveticaBold, 6)
            objTextShape.Pen = Nothing
            objTextShape.Brush = New SolidBrush(System.Drawing.Color.DarkGray)
            Dim objTC As New TransformCollection()
            objTC.Add(New RotateTransform(-90))
            If objChart.Airport.Source = "L" Then
                objTC.Add(New TranslateTransform(50, 30))
            Else
                objTC.Add(New TranslateTransform(Init.Framework.DocumentAirportChart.Pages(0).Width - 20, 30))
            End If
            objTextShape.Transform = objTC
            objSC.Add(objTextShape)
            ' The watermark goes only on page 1, so later pages of a multi-page chart carry no
            ' mark.
            Init.Framework.DocumentAirportChart.Pages(0).Overlay.Add(objSC)

            ' LoadAirportChartSettings returning False means nothing is stored for this chart yet,
            ' so the page is fitted instead, exactly as when remembering is switched off.
            If GetProductSetting("rememberChartSettings") Then
                If Not Charts.LoadAirportChartSettings(objChart) Then
                    ' setting does not exist yet
                    ZoomPage()
                End If
            Else
                ZoomPage()
            End If

            ActivateAirportChartToolbar()

            ' The first bookmarks context menu item becomes usable only once a chart has actually
            ' been opened.
            Init.Framework.ContextMenuToolbarBookmarks.MenuItems(0).Enabled = True

            Charts.UpdateAirportChartToolbarButtonNoteIcon(objChart)

            SetStatusBarInfoAirportChart(objChart)
        End If

        Exit Sub
l_ErrHandle:
        ' If() keeps the message buildable when objChart is Nothing; the chart code part is then
        ' left blank.
        DisplayUserDialog("The selected chart could not be loaded." + vbNewLine + vbNewLine + "Chart: " + If(objChart Is Nothing, "", objChart.ChartCode), MsgBoxStyle.Critical, "Load chart", True, Nothing, False)
        DeactivateAirportChartToolbar()        ' disable this toolbar entirely

    End Sub

    ''' <summary>
    ''' Mirrors Load, but uses the temporary print document and changes no toolbar, status bar or
    ''' settings. Errors are only written to the log, so PrintAirport moves on to the next selected
    ''' chart.
    ''' </summary>
    Public Sub LoadForPrinting(ByVal objChart As AirportChart)

        On Error GoTo l_ErrHandle

        Dim bytChart() As Byte
        Dim objMemoryStream As New MemoryStream

        UnloadTempPrintChart()

        bytChart = Charts.ReadAirportChart(objChart)
        ' When the read gives 1 byte or fewer, the temp document stays closed from
        ' UnloadTempPrintChart, and PrintAirport's HasDocument check skips that chart.
        If bytChart.Length > 1 Then
            objMemoryStream.Write(bytChart, 0, bytChart.Length)
            Init.Framework.DocumentTempPrintChart.Open(objMemoryStream)

            ' Lorravo - Overlay
            Dim objSC As New ShapeCollection(0, 0, Init.Framework.DocumentTempPrintChart.Pages(0).Width, Init.Framework.DocumentTempPrintChart.Pages(0).Height)
            Init.Framework.DocumentTempPrintChart.Pages(0).Overlay.Add(objSC)
            Dim objTextShape As New TextShape(0, 0, "CHART LINKED TO LORRAVO ACCOUNT <" + Init.Framework.strUserName.ToUpper() + ">", Font.HelveticaBold, 6)
            objTextShape.Pen = Nothing
            objTextShape.Brush = New SolidBrush(System.Drawing.Color.DarkGray)
            Dim objTC As New TransformCollection()
            objTC.Add(New RotateTransform(-90))
            If objChart.Airport.Source = "L" Then
                objTC.Add(New TranslateTransform(50, 30))
            Else
                objTC.Add(New TranslateTransform(Init.Framework.DocumentTempPrintChart.Pages(0).Width - 20, 30))
            End If
            objTextShape.Transform = objTC
            objSC.Add(objTextShape)
        End If

        Exit Sub
l_ErrHandle:
        SetErrorLog("Error while loading chart for printing, chart: " + objChart.ChartCode)

    End Sub

    ''' <summary>
    ''' Prints whatever the viewer currently holds, not the charts selected in the list.
    ''' </summary>
    Public Sub Print()

        Init.Framework.PageViewerAirportChart.Print()

    End Sub

    Public Sub RotateCCW()

        ' Rotation always targets page index 0, the first page.
        Init.Framework.PageViewerAirportChart.RotatePageLeft(0)

    End Sub

    Public Sub RotateCW()

        Init.Framework.PageViewerAirportChart.RotatePageRight(0)

    End Sub

    ''' <summary>
    ''' Pan and the zoom methods below only change how later mouse actions on the viewer behave; the
    ''' view itself does not change until the user acts.
    ''' </summary>
    Public Sub Pan()

        Init.Framework.PageViewerAirportChart.CursorMode = CursorMode.Hand

    End Sub

    Public Sub ZoomIn()

        Init.Framework.PageViewerAirportChart.CursorMode = CursorMode.ZoomIn

    End Sub

    Public Sub ZoomOut()

        Init.Framework.PageViewerAirportChart.CursorMode = CursorMode.ZoomOut

    End Sub

    Public Sub ZoomRegion()

        Init.Framework.PageViewerAirportChart.CursorMode = CursorMode.SelectZoomIn

    End Sub

    Public Sub ZoomWidth()

        ' Setting FitToPage first means FitToWidth is always a change of value, even when the
        ' viewer is already in FitToWidth mode.
        Init.Framework.PageViewerAirportChart.ZoomMode = ZoomMode.FitToPage
        Init.Framework.PageViewerAirportChart.ZoomMode = ZoomMode.FitToWidth

    End Sub

    Public Sub ZoomPage()

        Init.Framework.PageViewerAirportChart.ZoomMode = ZoomMode.FitToPage
        Init.Framework.PageViewerAirportChart.HorizontalAlignment = TallComponents.PDF.HorizontalAlignment.Center

    End Sub

    ''' <summary>
    ''' The history call picks the chart, Load shows it, and then it becomes the current chart.
    ''' LocateChart selects it in the tree and list. Unlike OpenChart, no history list is changed
    ''' here.
    ''' </summary>
    Public Sub GoBack(ByVal intIndex As Integer)

        Dim objChart As Object
        objChart = Charts.MoveBackInAirportChartHistory(intIndex)
        Load(objChart)
        Init.Framework.objCurrentlyLoadedAirportChart = objChart
        LocateChart(objChart)

    End Sub

    Public Sub GoForward(ByVal intIndex As Integer)

        Dim objChart As Object
        objChart = Charts.MoveForwardInAirportChartHistory(intIndex)
        Load(objChart)
        Init.Framework.objCurrentlyLoadedAirportChart = objChart
        LocateChart(objChart)

    End Sub

    ''' <summary>
    ''' Needs a loaded airport and at least one selected item, and refuses when every listed item is
    ''' selected. For example, with 12 charts listed, selecting 12 shows "Too many charts selected"
    ''' while selecting 11 asks for confirmation. Items whose Tag is not an AirportChart are
    ''' skipped, and only each chart's first page is printed.
    ''' </summary>
    Public Sub PrintAirport()

        Dim objDocument As New TallComponents.PDF.Document
        Dim blnOK As Boolean = False
        Dim objChart As Object
        Dim intCount As Integer

        If Init.Framework.objCurrentlyLoadedAirport IsNot Nothing AndAlso Init.Framework.ListViewAirportCharts.SelectedItems.Count > 0 Then
            If Init.Framework.ListViewAirportCharts.SelectedItems.Count < Init.Framework.ListViewAirportCharts.Items.Count Then
                If DisplayUserDialog("You are about to print " & CInt(Init.Framework.ListViewAirportCharts.SelectedItems.Count) & " charts from " & Trim(Charts.FormatAirportName(Init.Framework.objCurrentlyLoadedAirport)) & ". Do you want to proceed?", MsgBoxStyle.OkCancel, "Print charts", False, Nothing, False) = MsgBoxResult.Ok Then
                    For intCount = 0 To Init.Framework.ListViewAirportCharts.SelectedItems.Count - 1
                        objChart = Init.Framework.ListViewAirportCharts.SelectedItems(intCount).Tag
                        If TypeOf objChart Is AirportChart Then
                            LoadForPrinting(objChart)
                            If Init.Framework.DocumentTempPrintChart.HasDocument() Then
                                objDocument.Pages.Add(Init.Framework.DocumentTempPrintChart.Pages(0).Clone())
                            End If
                        End If
                    Next intCount
                    ' Any slashes in the airport name become hyphens in the document title.
                    objDocument.DocumentInfo.Title = Trim(Charts.FormatAirportName(Init.Framework.objCurrentlyLoadedAirport)).Replace("/", "-")
                    objDocument.DocumentInfo.Creator = Init.Framework.strApplicationName
                    Dim objPrintDialog As PrintDialog = New PrintDialog(objDocument)
                    If objPrintDialog.ShowDialog() = DialogResult.OK Then
                        objDocument.Print(objPrintDialog.PrintSettings)
                    End If
                End If
            Else
                DisplayUserDialog("Too many charts selected." + vbNewLine + vbNewLine + "You may not print an entire airport at once. Select a smaller number of charts to print.", MsgBoxStyle.Exclamation, "Printing Error", False, Nothing, False)
            End If
        Else
            DisplayUserDialog("There are no charts to print." + vbNewLine + vbNewLine + "Make sure you have selected at least one chart.", MsgBoxStyle.Exclamation, "Printing Error", False, Nothing, False)
        End If

    End Sub

    ''' <summary>
    ''' Matches airports by ICAO code through the late-bound Tag of each node. The loops do not stop
    ''' at the first match, so every matching airport node gets the same tab switch, selection and
    ''' list refresh.
    ''' </summary>
    Public Sub LocateChart(ByVal objChart As AirportChart)
        ' Select country and airport corresponding to the desired chart in "Airports" tab and show this chart in list view on the right

        Dim objNode As TreeNode
        Dim objListViewItem As ListViewItem

        ' The tree has two levels: country nodes, each holding airport nodes.
        For Each objTreeNodeCountry As TreeNode In Init.Framework.TreeViewCountries.Nodes
            ' iterate through all countries
            For Each objNode In objTreeNodeCountry.Nodes
                ' iterate through all airports
                If objChart.Airport.ICAOCode = objNode.Tag.ICAOCode Then
                    ' airport found
                    Init.Framework.TabControlAirportChartsMain.SelectedTab = Init.Framework.TabPageAirportChartsMainAirports          ' go to the "Airports" tab
                    Init.Framework.TreeViewCountries.Visible = True  ' show treeview which might be invisible
                    Init.Framework.TreeViewCountries.SelectedNode = objNode  ' select the node corresponding to the airport
                    objNode.EnsureVisible()
                    PrintChartsByAirport(objNode.Tag)
                    Init.Framework.ListViewAirportCharts.Focus()
                    ' After PrintChartsByAirport runs for the found airport, the list items are
                    ' scanned. A chart is selected when its ChartCode matches, not when it is the
                    ' same object.
                    For Each objListViewItem In Init.Framework.ListViewAirportCharts.Items
                        If TypeOf objListViewItem.Tag Is AirportChart Then
                            If objListViewItem.Tag.ChartCode = objChart.ChartCode Then
                                objListViewItem.Selected = True
                                objListViewItem.EnsureVisible()
                            End If
                        End If
                    Next
                End If
            Next
        Next

    End Sub

    ''' <summary>
    ''' TreeNodeCollection.Find searches node Name keys across all levels, so it only finds airport
    ''' nodes whose Name is the ICAO code. When several match, the first one is used.
    ''' </summary>
    Public Sub LocateAirport(ByVal icaoCode As String)
        ' Select an airport in the sidebar by airport code

        'Find the airport in sidebar
        Dim foundNodes As TreeNode() = Init.Framework.TreeViewCountries.Nodes.Find(icaoCode, True)

        'If not found, leave
        If foundNodes.Length = 0 Then
            Exit Sub
        End If

        Dim selectedNode As TreeNode = foundNodes(0)

        Dim chartAirport As Airport = selectedNode.Tag

        'Select the airport node in sidebar
        Init.Framework.TreeViewCountries.SelectedNode = selectedNode

        ' The node's Tag is passed on as the Airport; a Tag of another type would fail in this
        ' assignment chain.
        AccessAirport(chartAirport)

    End Sub

    Public Sub AddNote(ByVal objChart As AirportChart)

        ' Each call replaces the form held in Init.Note with a new one and shows it without
        ' blocking.
        Init.Note = New FormChartNote(objChart)
        Init.Note.Show()

    End Sub

    ''' <summary>
    ''' Shows the viewer in place of the text box, then loads the chart. Load runs before the
    ''' current chart is replaced, so its unload step saves settings for the outgoing chart.
    ''' </summary>
    Public Sub OpenChart(ByVal objChart As AirportChart)

        ' main purpose of this procedure is to show the PageViewer when a chart is double clicked

        Init.Framework.RichTextBoxADI.Visible = False
        Init.Framework.PageViewerAirportChart.Visible = True
        Load(objChart)

        ' The old chart goes onto the back history only if it exists and is a different object;
        ' reopening the same object adds nothing.
        If Init.Framework.objCurrentlyLoadedAirportChart IsNot Nothing Then
            ' old chart was loaded
            If Init.Framework.objCurrentlyLoadedAirportChart IsNot objChart Then
                ' and new chart is different from old chart
                ' add old chart to back history
                AddToAirportChartHistoryBack(Init.Framework.objCurrentlyLoadedAirportChart)
                RefreshAirportChartHistoryBack()
            End If
        End If

        Init.Framework.objCurrentlyLoadedAirportChart = objChart
        ' Any fresh open drops the forward history, even when the same chart was reopened.
        ClearAirportChartHistoryForward()

    End Sub

#End Region

End Module
