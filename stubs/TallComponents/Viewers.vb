' Stand-in for the PDF viewer controls (namespace TallComponents.Interaction.WinForms), with only the members the
' program calls. The viewer is a renderer, so this one draws no page content: it keeps the document, current page,
' zoom, visible area and rotation, and draws the page outline with its number, rotation and zoom. The mouse pans
' and zooms as the cursor mode says. Printing goes through System.Windows.Forms.PrintDialog and Document.Print.
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Windows.Forms

Namespace TallComponents.Interaction.WinForms

    ''' <summary>
    ''' Hand and SelectZoomIn are other names of Pan and ZoomRegion.
    ''' </summary>
    Public Enum CursorMode
        [Select]
        Pan
        ZoomIn
        ZoomOut
        ZoomRegion
        Hand = Pan
        SelectZoomIn = ZoomRegion
    End Enum

    ''' <summary>
    ''' FitToPage and FitToWidth are other names of FitPage and FitWidth.
    ''' </summary>
    Public Enum ZoomMode
        [Single]
        FitPage
        FitWidth
        FitToPage = FitPage
        FitToWidth = FitWidth
    End Enum

    Public Enum PageLayout
        SinglePage
    End Enum

    Public Enum TextSelectMode
        Text
    End Enum

End Namespace

Namespace TallComponents.Interaction.WinForms.Controls

    ''' <summary>
    ''' What both viewers share. Page coordinates are points from the top left of the page as shown (rotated), and
    ''' a point shows as ZoomFactor pixels; VisibleLeft and VisibleTop are the page point at the control's top left.
    ''' </summary>
    Public MustInherit Class ViewerBase
        Inherits Control

        Private mobjDocument As PDF.Document
        Protected mdblZoomFactor As Double = 1
        Protected meZoomMode As ZoomMode = ZoomMode.Single
        Protected mdblVisibleLeft As Double
        Protected mdblVisibleTop As Double

        ''' <summary>
        ''' Raised when the zoom or the visible area changes, so that a thumbnails viewer can redraw.
        ''' </summary>
        Friend Event ViewChanged As EventHandler

        Public Sub New()
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.Selectable, True)
        End Sub

        ''' <summary>
        ''' CaretBlinkTime, the two scrollbar switches, VerticalAlignment and HoverCursor are only
        ''' stored here: nothing in this stub reads them, and the control has no scrollbars at all,
        ''' whereas the library's viewer scrolls its pages with scrollbars that these switches can
        ''' hide.
        ''' </summary>
        Public Property CaretBlinkTime As Integer
        Public Property HideHorizontalScrollbar As Boolean
        Public Property HideVerticalScrollbar As Boolean
        Public Property HorizontalAlignment As PDF.HorizontalAlignment
        Public Property VerticalAlignment As PDF.VerticalAlignment
        Public Property HoverCursor As Cursor
        Public Property MinZoom As Double = 0.01
        Public Property MaxZoom As Double = 64

        Public Property Document As PDF.Document
            Get
                Return mobjDocument
            End Get
            Set(ByVal value As PDF.Document)
                If mobjDocument IsNot Nothing Then RemoveHandler mobjDocument.Changed, AddressOf Document_Changed
                mobjDocument = value
                If mobjDocument IsNot Nothing Then AddHandler mobjDocument.Changed, AddressOf Document_Changed
                Document_Changed(Me, EventArgs.Empty)
            End Set
        End Property

        ''' <summary>
        ''' Arrow keys, with or without modifiers, are the viewer's own input, not focus navigation.
        ''' </summary>
        Protected Overrides Function IsInputKey(ByVal keyData As Keys) As Boolean
            Select Case keyData And Keys.KeyCode
                Case Keys.Left, Keys.Right, Keys.Up, Keys.Down
                    Return True
            End Select
            Return MyBase.IsInputKey(keyData)
        End Function

        Protected Overridable Sub Document_Changed(ByVal sender As Object, ByVal e As EventArgs)
            Invalidate()
        End Sub

        ''' <summary>
        ''' Setting a zoom ends a fit mode.
        ''' </summary>
        Public Property ZoomFactor As Double
            Get
                Return mdblZoomFactor
            End Get
            Set(ByVal value As Double)
                meZoomMode = ZoomMode.Single
                mdblZoomFactor = Math.Max(MinZoom, Math.Min(MaxZoom, value))
                OnViewChanged()
            End Set
        End Property

        Public Property VisibleLeft As Double
            Get
                Return mdblVisibleLeft
            End Get
            Set(ByVal value As Double)
                mdblVisibleLeft = value
                OnViewChanged()
            End Set
        End Property

        Public Property VisibleTop As Double
            Get
                Return mdblVisibleTop
            End Get
            Set(ByVal value As Double)
                mdblVisibleTop = value
                OnViewChanged()
            End Set
        End Property

        Protected Overridable Sub OnViewChanged()
            Invalidate()
            RaiseEvent ViewChanged(Me, EventArgs.Empty)
        End Sub

    End Class

    Public Class StandardPagesViewer
        Inherits ViewerBase

        Private mintCurrentPageIndex As Integer = -1
        Private mptMouseDown As Point
        Private mblMouseDown As Boolean

        Public Property CursorMode As CursorMode
        Public Property DocumentMargin As PDF.Spacing
        Public Property PageSpacing As PDF.Spacing
        ''' <summary>
        ''' EnableAnnotations, the two highlight switches, PageLayout, PageSpacing and
        ''' ShowOverflowMarker are only stored here: nothing in this stub reads them, so annotations
        ''' and form fields are never drawn, highlighted or clickable, unlike in the library's
        ''' viewer.
        ''' </summary>
        Public Property EnableAnnotations As Boolean
        Public Property HighlightAnnotations As Boolean
        Public Property HighlightFields As Boolean
        Public Property PageLayout As PageLayout
        Public Property ShowOverflowMarker As Boolean
        ''' <summary>
        ''' TextSelectMode is only stored, and the Select cursor mode does nothing with the mouse in
        ''' this stub, since OnMouseMove and OnMouseUp act only in the pan and zoom modes; the
        ''' library's viewer selects page text in that mode.
        ''' </summary>
        Public Property TextSelectMode As TextSelectMode

        Public Property CurrentPageIndex As Integer
            Get
                Return mintCurrentPageIndex
            End Get
            Set(ByVal value As Integer)
                mintCurrentPageIndex = value
                ApplyZoomMode()
            End Set
        End Property

        ''' <summary>
        ''' A fit mode recomputes the zoom and position whenever the page, its rotation or the control size changes.
        ''' </summary>
        Public Property ZoomMode As ZoomMode
            Get
                Return meZoomMode
            End Get
            Set(ByVal value As ZoomMode)
                meZoomMode = value
                ApplyZoomMode()
            End Set
        End Property

        Public ReadOnly Property VisibleWidth As Double
            Get
                Return ClientSize.Width / mdblZoomFactor
            End Get
        End Property

        Public ReadOnly Property VisibleHeight As Double
            Get
                Return ClientSize.Height / mdblZoomFactor
            End Get
        End Property

        Private ReadOnly Property CurrentPage As PDF.Page
            Get
                If Document Is Nothing OrElse mintCurrentPageIndex < 0 OrElse mintCurrentPageIndex >= Document.Pages.Count Then Return Nothing
                Return Document.Pages(mintCurrentPageIndex)
            End Get
        End Property

        Protected Overrides Sub Document_Changed(ByVal sender As Object, ByVal e As EventArgs)
            CurrentPageIndex = If(Document IsNot Nothing AndAlso Document.HasDocument, 0, -1)
            MyBase.Document_Changed(sender, e)
        End Sub

        ''' <summary>
        ''' Zooms in one step and centres the view on page point x, y.
        ''' </summary>
        Public Sub ZoomIn(ByVal x As Double, ByVal y As Double)
            ZoomAt(mdblZoomFactor * 1.25, x, y)
        End Sub

        Public Sub ZoomOut(ByVal x As Double, ByVal y As Double)
            ZoomAt(mdblZoomFactor / 1.25, x, y)
        End Sub

        Private Sub ZoomAt(ByVal dblZoom As Double, ByVal x As Double, ByVal y As Double)
            meZoomMode = ZoomMode.Single
            mdblZoomFactor = Math.Max(MinZoom, Math.Min(MaxZoom, dblZoom))
            mdblVisibleLeft = x - VisibleWidth / 2
            mdblVisibleTop = y - VisibleHeight / 2
            OnViewChanged()
        End Sub

        Public Sub RotatePageLeft(ByVal pageIndex As Integer)
            RotatePage(pageIndex, 270)
        End Sub

        Public Sub RotatePageRight(ByVal pageIndex As Integer)
            RotatePage(pageIndex, 90)
        End Sub

        ''' <summary>
        ''' A viewer that holds no such page does nothing.
        ''' </summary>
        Private Sub RotatePage(ByVal pageIndex As Integer, ByVal intDegrees As Integer)
            If Document Is Nothing OrElse pageIndex < 0 OrElse pageIndex >= Document.Pages.Count Then Exit Sub
            Document.Pages(pageIndex).Orientation = (Document.Pages(pageIndex).Orientation + intDegrees) Mod 360
            ApplyZoomMode()
        End Sub

        ''' <summary>
        ''' Asks for a printer and prints the document there.
        ''' </summary>
        Public Sub Print()
            Dim objPrintDialog As New PrintDialog(Document)
            If objPrintDialog.ShowDialog() = DialogResult.OK Then Document.Print(objPrintDialog.PrintSettings)
        End Sub

        Private Sub ApplyZoomMode()
            Dim objPage As PDF.Page = CurrentPage
            If objPage IsNot Nothing AndAlso meZoomMode <> ZoomMode.Single Then
                Dim objMargin As PDF.Spacing = If(DocumentMargin, New PDF.Spacing)
                Dim szPage As SizeF = objPage.ViewSize
                Dim dblZoom As Double = Math.Max(1, ClientSize.Width - objMargin.Left - objMargin.Right) / szPage.Width
                If meZoomMode = ZoomMode.FitPage Then
                    dblZoom = Math.Min(dblZoom, Math.Max(1, ClientSize.Height - objMargin.Top - objMargin.Bottom) / szPage.Height)
                End If
                mdblZoomFactor = Math.Max(MinZoom, Math.Min(MaxZoom, dblZoom))
                mdblVisibleTop = -objMargin.Top / mdblZoomFactor
                If HorizontalAlignment = PDF.HorizontalAlignment.Center Then
                    mdblVisibleLeft = -(VisibleWidth - szPage.Width) / 2
                Else
                    mdblVisibleLeft = -objMargin.Left / mdblZoomFactor
                End If
            End If
            OnViewChanged()
        End Sub

        Protected Overrides Sub OnResize(ByVal e As EventArgs)
            MyBase.OnResize(e)
            If meZoomMode <> ZoomMode.Single Then ApplyZoomMode()
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim objPage As PDF.Page = CurrentPage
            If objPage Is Nothing Then Exit Sub

            Dim szPage As SizeF = objPage.ViewSize
            Dim rectPage As New RectangleF(CSng(-mdblVisibleLeft * mdblZoomFactor), CSng(-mdblVisibleTop * mdblZoomFactor), CSng(szPage.Width * mdblZoomFactor), CSng(szPage.Height * mdblZoomFactor))
            objPage.DrawOutline(e.Graphics, rectPage, "Page " & (mintCurrentPageIndex + 1) & " of " & Document.Pages.Count & vbNewLine &
                                "Rotation " & objPage.Orientation & "°" & vbNewLine & "Zoom " & Math.Round(mdblZoomFactor * 100) & "%")
        End Sub

        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            mptMouseDown = e.Location
            mblMouseDown = (e.Button = MouseButtons.Left)
        End Sub

        Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            If mblMouseDown AndAlso CursorMode = CursorMode.Pan Then
                mdblVisibleLeft -= (e.X - mptMouseDown.X) / mdblZoomFactor
                mdblVisibleTop -= (e.Y - mptMouseDown.Y) / mdblZoomFactor
                mptMouseDown = e.Location
                OnViewChanged()
            End If
        End Sub

        ''' <summary>
        ''' A click zooms in or out at the pointer; in ZoomRegion mode a dragged rectangle fills the view.
        ''' </summary>
        Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            If Not mblMouseDown Then Exit Sub
            mblMouseDown = False

            Dim dblX As Double = mdblVisibleLeft + e.X / mdblZoomFactor
            Dim dblY As Double = mdblVisibleTop + e.Y / mdblZoomFactor
            Dim rectDrag As Rectangle = Rectangle.FromLTRB(Math.Min(e.X, mptMouseDown.X), Math.Min(e.Y, mptMouseDown.Y), Math.Max(e.X, mptMouseDown.X), Math.Max(e.Y, mptMouseDown.Y))

            If CursorMode = CursorMode.ZoomRegion AndAlso rectDrag.Width > 4 AndAlso rectDrag.Height > 4 Then
                Dim dblZoom As Double = mdblZoomFactor * Math.Min(ClientSize.Width / rectDrag.Width, ClientSize.Height / rectDrag.Height)
                ZoomAt(dblZoom, mdblVisibleLeft + (rectDrag.X + rectDrag.Width / 2) / mdblZoomFactor, mdblVisibleTop + (rectDrag.Y + rectDrag.Height / 2) / mdblZoomFactor)
            ElseIf CursorMode = CursorMode.ZoomIn OrElse CursorMode = CursorMode.ZoomRegion Then
                ZoomIn(dblX, dblY)
            ElseIf CursorMode = CursorMode.ZoomOut Then
                ZoomOut(dblX, dblY)
            End If
        End Sub

    End Class

    ''' <summary>
    ''' Shows all pages of the document one below the other at its own zoom, and marks the area that PagesViewer
    ''' shows.
    ''' </summary>
    Public Class ThumbnailsViewer
        Inherits ViewerBase

        Private mobjPagesViewer As StandardPagesViewer

        Public Property DrawPageNumbers As Boolean
        Public Property DrawPagesViewerRectangles As Boolean

        Public Property PagesViewer As StandardPagesViewer
            Get
                Return mobjPagesViewer
            End Get
            Set(ByVal value As StandardPagesViewer)
                If mobjPagesViewer IsNot Nothing Then RemoveHandler mobjPagesViewer.ViewChanged, AddressOf PagesViewer_ViewChanged
                mobjPagesViewer = value
                If mobjPagesViewer IsNot Nothing Then AddHandler mobjPagesViewer.ViewChanged, AddressOf PagesViewer_ViewChanged
                Invalidate()
            End Set
        End Property

        Private Sub PagesViewer_ViewChanged(ByVal sender As Object, ByVal e As EventArgs)
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            If Document Is Nothing Then Exit Sub

            Dim sngTop As Single = 4
            For intPage As Integer = 0 To Document.Pages.Count - 1
                Dim objPage As PDF.Page = Document.Pages(intPage)
                Dim szPage As SizeF = objPage.ViewSize
                Dim rectPage As New RectangleF(CSng(4 - mdblVisibleLeft * mdblZoomFactor), CSng(sngTop - mdblVisibleTop * mdblZoomFactor), CSng(szPage.Width * mdblZoomFactor), CSng(szPage.Height * mdblZoomFactor))
                objPage.DrawOutline(e.Graphics, rectPage, If(DrawPageNumbers, CStr(intPage + 1), ""))

                If DrawPagesViewerRectangles AndAlso mobjPagesViewer IsNot Nothing AndAlso mobjPagesViewer.CurrentPageIndex = intPage Then
                    e.Graphics.DrawRectangle(System.Drawing.Pens.Red, CSng(rectPage.X + mobjPagesViewer.VisibleLeft * mdblZoomFactor), CSng(rectPage.Y + mobjPagesViewer.VisibleTop * mdblZoomFactor),
                                             CSng(mobjPagesViewer.VisibleWidth * mdblZoomFactor), CSng(mobjPagesViewer.VisibleHeight * mdblZoomFactor))
                End If
                sngTop += rectPage.Height + 4
            Next
        End Sub

    End Class

    ''' <summary>
    ''' The printer, copies and page range chosen in a PrintDialog.
    ''' </summary>
    Public Class PrintSettings
        Friend ReadOnly objPrinterSettings As New PrinterSettings
    End Class

    ''' <summary>
    ''' Lets the user choose the printer and the pages to print the document on.
    ''' </summary>
    Public Class PrintDialog

        Private ReadOnly mobjDocument As PDF.Document
        Private ReadOnly mobjPrintSettings As New PrintSettings

        Public Sub New(ByVal document As PDF.Document)
            mobjDocument = document
        End Sub

        Public ReadOnly Property PrintSettings As PrintSettings
            Get
                Return mobjPrintSettings
            End Get
        End Property

        Public Function ShowDialog() As DialogResult
            Using objDialog As New System.Windows.Forms.PrintDialog
                mobjPrintSettings.objPrinterSettings.MinimumPage = 1
                mobjPrintSettings.objPrinterSettings.MaximumPage = Math.Max(1, mobjDocument.Pages.Count)
                mobjPrintSettings.objPrinterSettings.FromPage = 1
                mobjPrintSettings.objPrinterSettings.ToPage = mobjPrintSettings.objPrinterSettings.MaximumPage
                objDialog.PrinterSettings = mobjPrintSettings.objPrinterSettings
                objDialog.AllowSomePages = True
                Return objDialog.ShowDialog()
            End Using
        End Function

    End Class

End Namespace
