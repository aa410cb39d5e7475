''' <summary>
''' Displays, prints and navigates en route charts in the shared viewer held by Init.Framework. Load
''' first calls Unload, which saves view settings when enabled and closes the current document. It
''' then opens the chart bytes from a memory stream and restores zoom, toolbar and status bar.
''' OpenChart, GoBack and GoForward wrap Load and keep objCurrentlyLoadedEnrouteChart and the back
''' and forward history in step. Print builds a new PDF from the first viewed page, either cut into
''' tiles or as one page carrying an account notice, and prints it through a print dialog.
''' </summary>
Module ModEnrouteChartHandler

	Public Sub Unload()

		If Not Init.Framework.DocumentEnrouteChart Is Nothing Then

			' Settings are saved only while a document is open and before Close.
			' objCurrentlyLoadedEnrouteChart still names the outgoing chart here, because every
			' caller in this module sets it only after Load returns.
			If Init.Framework.DocumentEnrouteChart.HasDocument = True Then

				' Save chart view settings
				If GetProductSetting("rememberChartSettings") Then
					If Not Init.Framework.objCurrentlyLoadedEnrouteChart Is Nothing Then
						SaveEnrouteChartSettings(Init.Framework.objCurrentlyLoadedEnrouteChart)
					End If
				End If

				Init.Framework.DocumentEnrouteChart.Close()
			End If
		End If

		'Visible toolbar reset
		SetStatusBarInfoEnrouteChart(Nothing)
	End Sub

	Public Sub Load(objChart As EnrouteChart)

		Dim aryEnrouteChart() As Byte
		Dim memoryStream As New System.IO.MemoryStream()

		' Unload must run before objCurrentlyLoadedEnrouteChart is changed, or the view settings
		' would be saved under the new chart.
		Unload()

		aryEnrouteChart = ReadEnrouteChart(objChart)

		' An array of zero or one byte counts as no chart. The document then stays closed, and the
		' toolbar and status bar keep the cleared state that Unload left.
		If aryEnrouteChart.Length > 1 Then

			memoryStream.Write(aryEnrouteChart, 0, aryEnrouteChart.Length)

			' Charts with region "_IDX" get the larger thumbnail zoom.
			If objChart.ChartRegion = "_IDX" Then
				Init.Framework.ThumbnailViewerEnrouteChart.ZoomFactor = "0.125"
			Else
				Init.Framework.ThumbnailViewerEnrouteChart.ZoomFactor = "0.06"
			End If

			Init.Framework.DocumentEnrouteChart.Open(memoryStream)

			' Remember chart view settings
			Try

				' The page is fitted whole when remembering is off or no saved settings load. Any
				' exception is only logged, so the toolbar and status bar still update.
				If GetProductSetting("rememberChartSettings") Then
					If LoadEnrouteChartSettings(objChart) = False Then
						ZoomPage()
					End If
				Else
					ZoomPage()
				End If

			Catch ex As Exception
				SetErrorLog("Couldn't initialize zoom for " & objChart.ChartCode)
			End Try

			ActivateEnrouteChartToolbar()
			UpdateEnrouteChartToolbarButtonNoteIcon(objChart)

			SetStatusBarInfoEnrouteChart(objChart)

		End If

		aryEnrouteChart = Nothing
		memoryStream = Nothing

	End Sub

	Public Sub Print()

		' Index charts skip the tiling dialog and always print as LR. Other charts use whatever
		' option FormTiledPrinting leaves in strEnrouteChartPrintOption.
		If Init.Framework.objCurrentlyLoadedEnrouteChart.ChartRegion = "_IDX" Then
			Init.Framework.strEnrouteChartPrintOption = "LR"
		Else
			Init.TiledPrinting = New FormTiledPrinting
			Init.TiledPrinting.ShowDialog()
		End If

		If Init.Framework.strEnrouteChartPrintOption = "HR" Or Init.Framework.strEnrouteChartPrintOption = "MR" Then

			Dim dblMargin As Double = 0.013888889
			Dim dblCornerMargin As Double = 0.035277778
			Dim dblPageHeight As Double = Init.Framework.PageViewerEnrouteChart.Document.Pages.Item(0).Height
			Dim dblPageWidth As Double = Init.Framework.PageViewerEnrouteChart.Document.Pages.Item(0).Width

			Dim dblTileHeight As Double
			Dim dblTileWidth As Double

			Dim intTiles As Integer
			Dim intNumberOfRows As Integer

			Dim objChartPDF As New TallComponents.PDF.Document
			Dim objChartPage As TallComponents.PDF.Page
			Dim objChartTile As TallComponents.PDF.Shapes.PageShape
			Dim memoryStream As System.IO.MemoryStream
			Dim i As Integer
			Dim j As Integer

			' HR splits the page height into two tiles per column and MR uses one, each tile
			' keeping a √2 side ratio. Example: a page 1200 wide and 800 high under HR gives sides
			' 400 and about 565.7, so Math.Ceiling(1200 / 565.7) = 3 rows and 6 pages. Under MR
			' the sides are 800 and 565.7, giving 3 rows and 3 pages.
			If Init.Framework.strEnrouteChartPrintOption = "HR" Then
				dblTileWidth = dblPageHeight / 2
				dblTileHeight = dblTileWidth * Math.Sqrt(2)
				intTiles = 2
			ElseIf Init.Framework.strEnrouteChartPrintOption = "MR" Then
				dblTileWidth = dblPageHeight
				dblTileHeight = dblTileWidth / Math.Sqrt(2)
				intTiles = 1
			End If

			intNumberOfRows = Math.Ceiling(dblPageWidth / dblTileHeight)

			Init.GenericProgress = New FormGenericProgress
			Init.GenericProgress.SetTitle("Generating...")
			Init.GenericProgress.SetProgressMaximum(0)
			Init.GenericProgress.Show()

			Init.GenericProgress.UpdateProgress(0, "Calculating tiles")

			' Each new page is dblTileHeight wide and dblTileWidth high. The full source page is
			' drawn shifted by i tile steps across and j tile steps up or down, so the page frame
			' crops out one tile. Within a row, j runs from the highest offset down to zero.
			For i = 0 To intNumberOfRows - 1
				For j = intTiles - 1 To 0 Step -1

					objChartPage = New TallComponents.PDF.Page(dblTileHeight, dblTileWidth)

					objChartTile = New TallComponents.PDF.Shapes.PageShape(Init.Framework.PageViewerEnrouteChart.Document.Pages.Item(0), -dblTileHeight * i, -dblTileWidth * j, dblPageWidth, dblPageHeight)
					objChartPage.VisualOverlay.Add(objChartTile)
					objChartPDF.Pages.Add(objChartPage)

				Next j
			Next i

			memoryStream = New System.IO.MemoryStream()
			Using memoryStream
				objChartPDF.Write(memoryStream)
			End Using

			objChartPDF.DocumentInfo.Title = Init.Framework.objCurrentlyLoadedEnrouteChart.ChartName.Replace("/", "-")
			objChartPDF.DocumentInfo.Creator = Init.Framework.strApplicationName & " using account " & Init.Framework.strUserName

			' The progress form is closed before the modal print dialog opens.
			Init.GenericProgress.CloseMe()

			Dim ReportPrintDialog As New TallComponents.Interaction.WinForms.Controls.PrintDialog(objChartPDF)
			Dim myReportPrintResult As DialogResult = ReportPrintDialog.ShowDialog()
			' Cancelling the dialog returns without printing.
			If myReportPrintResult <> Windows.Forms.DialogResult.OK Then Return
			objChartPDF.Print(ReportPrintDialog.PrintSettings)

		ElseIf Init.Framework.strEnrouteChartPrintOption = "LR" Then

			Dim objPdfDocument As New TallComponents.PDF.Document

			' The notice goes onto a clone of the first page, not onto the page shown in the
			' viewer.
			objPdfDocument.Pages.Add(Init.Framework.PageViewerEnrouteChart.Document.Pages.Item(0).Clone)

			'Add the copyright notice to the PDF
			Dim objTextNotice As New TallComponents.PDF.Shapes.TextShape(0.0, 0.0, "CHART LINKED TO LORRAVO ACCOUNT <" & Init.Framework.strUserName.ToUpper & ">", TallComponents.PDF.Fonts.Font.HelveticaBold, 7)

			' Set pen to null as default is black border
			objTextNotice.Pen = Nothing
			objTextNotice.Brush = New TallComponents.PDF.Brushes.SolidBrush(System.Drawing.Color.DarkGray)

			' The transforms apply in the order they were added: the text is rotated by -90, then
			' moved to 20 units inside the width of the viewed page and 30 along the other axis.
			Dim objTransform As New TallComponents.PDF.Transforms.TransformCollection
			objTransform.Add(New TallComponents.PDF.Transforms.RotateTransform(-90))
			objTransform.Add(New TallComponents.PDF.Transforms.TranslateTransform(Init.Framework.DocumentEnrouteChart.Pages(0).Width - 20, 30))
			objTextNotice.Transform = objTransform

			objPdfDocument.Pages(0).Overlay.Add(objTextNotice)

			Dim ReportPrintDialog As New TallComponents.Interaction.WinForms.Controls.PrintDialog(objPdfDocument)

			objPdfDocument.DocumentInfo.Title = Init.Framework.objCurrentlyLoadedEnrouteChart.ChartName.Replace("/", "-")
			objPdfDocument.DocumentInfo.Creator = Init.Framework.strApplicationName & " using account " & Init.Framework.strUserName

			Dim myReportPrintResult As DialogResult = ReportPrintDialog.ShowDialog()
			If myReportPrintResult <> Windows.Forms.DialogResult.OK Then Return
			objPdfDocument.Print(ReportPrintDialog.PrintSettings)

		End If

	End Sub
	''' <summary>
	''' Rotation acts on page 0 only, the same page that Print and every other page access in this
	''' module use.
	''' </summary>
	Public Sub RotateCCW()

		Init.Framework.PageViewerEnrouteChart.RotatePageLeft(0)

	End Sub
	Public Sub RotateCW()

		Init.Framework.PageViewerEnrouteChart.RotatePageRight(0)

	End Sub
	Public Sub Pan()

		' The cursor-mode setters only change the viewer's CursorMode, and they leave the zoom
		' mode as it is.
		Init.Framework.PageViewerEnrouteChart.CursorMode = TallComponents.Interaction.WinForms.CursorMode.Pan

	End Sub
	Public Sub ZoomIn()

		Init.Framework.PageViewerEnrouteChart.CursorMode = TallComponents.Interaction.WinForms.CursorMode.ZoomIn

	End Sub
	Public Sub ZoomOut()

		Init.Framework.PageViewerEnrouteChart.CursorMode = TallComponents.Interaction.WinForms.CursorMode.ZoomOut

	End Sub
	Public Sub ZoomRegion()

		Init.Framework.PageViewerEnrouteChart.CursorMode = TallComponents.Interaction.WinForms.CursorMode.ZoomRegion

	End Sub
	Public Sub ZoomWidth()

		'HACK: This causes the page to refresh to the full page when a user alternates between zoom modes
		Init.Framework.PageViewerEnrouteChart.ZoomMode = TallComponents.Interaction.WinForms.ZoomMode.FitPage
		Init.Framework.PageViewerEnrouteChart.ZoomMode = TallComponents.Interaction.WinForms.ZoomMode.FitWidth

	End Sub
	Public Sub ZoomPage()

		' Load also falls back to this when no saved view settings apply.
		Init.Framework.PageViewerEnrouteChart.ZoomMode = TallComponents.Interaction.WinForms.ZoomMode.FitPage

	End Sub
	Public Sub GoBack(ByVal intIndex As Integer)

		Dim objChart As EnrouteChart

		' The history is moved here rather than pushed as in OpenChart. The current chart is
		' assigned only after Load, so Unload saves settings for the chart being left.
		objChart = MoveBackInEnrouteChartHistory(intIndex)

		Load(objChart)

		Init.Framework.objCurrentlyLoadedEnrouteChart = objChart
		LocateChart(objChart)

	End Sub
	Public Sub GoForward(ByVal intIndex As Integer)

		Dim objChart As EnrouteChart

		' This mirrors GoBack, taking the chart from the forward history instead.
		objChart = MoveForwardInEnrouteChartHistory(intIndex)

		Load(objChart)

		Init.Framework.objCurrentlyLoadedEnrouteChart = objChart
		LocateChart(objChart)

	End Sub
	Public Sub LocateChart(objChart As EnrouteChart)

		Dim objNode As TreeNode

		' The search walks exactly two tree levels and reads ChartCode late-bound from each Tag.
		' It does not stop at a match, so when several nodes share a code the last one stays
		' selected.
		For Each objNodeParent As TreeNode In Init.Framework.TreeViewEnrouteCharts.Nodes
			For Each objNode In objNodeParent.Nodes
				If objChart.ChartCode = objNode.Tag.ChartCode Then
					Init.Framework.TreeViewEnrouteCharts.SelectedNode = objNode
					objNode.EnsureVisible()
				End If
			Next
		Next

	End Sub

	Public Sub AddNote(objChart As EnrouteChart)

		Init.Note = New FormChartNote(objChart)
		Init.Note.Show()

	End Sub

	Public Sub OpenChart(ByVal objChart As EnrouteChart)

		Cursor.Current = Cursors.WaitCursor
		Load(objChart)

		' The previous chart is pushed to the back history only when it is a different object. The
		' comparison is by reference, so a separate instance with the same code still counts as
		' different.
		If Not Init.Framework.objCurrentlyLoadedEnrouteChart Is Nothing Then
			If Init.Framework.objCurrentlyLoadedEnrouteChart IsNot objChart Then
				AddToEnrouteChartHistoryBack(Init.Framework.objCurrentlyLoadedEnrouteChart)
				RefreshEnrouteChartHistoryBack()
			End If
		End If

		Init.Framework.objCurrentlyLoadedEnrouteChart = objChart
		' Opening a chart directly starts a new branch, so the forward history is dropped.
		ClearEnrouteChartHistoryForward()
		Cursor.Current = Cursors.Default

	End Sub

End Module
