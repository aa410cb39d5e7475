' Stand-in for the PDF kit (namespace TallComponents.PDF), with only the members the program calls.
' A Document holds pages. Open reads the real page count, page sizes and rotation from the PDF bytes, and Write
' writes a real PDF with the overlay shapes added to its pages; the PdfPig package does the reading and writing.
' Printing is a device: each page goes to System.Drawing.Printing as its outline, number and overlay texts, and
' nothing is rasterised.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.IO
Imports UglyToad.PdfPig
Imports UglyToad.PdfPig.Writer

Namespace TallComponents.PDF

    Public Enum HorizontalAlignment
        Left
        Center
    End Enum

    Public Enum VerticalAlignment
        Top
    End Enum

    ''' <summary>
    ''' Margins around a page in the viewer, in pixels.
    ''' </summary>
    Public Class Spacing
        Public Property Left As Double
        Public Property Top As Double
        Public Property Right As Double
        Public Property Bottom As Double
    End Class

    Public Class DocumentInfo
        Public Property Title As String
        Public Property Creator As String
    End Class

    Public Class PageCollection
        Inherits System.Collections.ObjectModel.Collection(Of Page)
    End Class

    ''' <summary>
    ''' A page of Width x Height points. A page read from a PDF keeps the bytes and number of its source page, so a
    ''' clone stays valid after its document is closed. Orientation is the page rotation in degrees (0, 90, 180, 270).
    ''' </summary>
    Public Class Page

        Private ReadOnly mdblWidth As Double
        Private ReadOnly mdblHeight As Double
        Private mobjOverlay As Shapes.ShapeCollection
        Private mobjVisualOverlay As Shapes.ShapeCollection

        Friend bytSource() As Byte
        Friend intSourcePageNumber As Integer

        Public Sub New(ByVal width As Double, ByVal height As Double)
            mdblWidth = width
            mdblHeight = height
            mobjOverlay = New Shapes.ShapeCollection(0, 0, width, height)
            mobjVisualOverlay = New Shapes.ShapeCollection(0, 0, width, height)
        End Sub

        Public ReadOnly Property Width As Double
            Get
                Return mdblWidth
            End Get
        End Property

        Public ReadOnly Property Height As Double
            Get
                Return mdblHeight
            End Get
        End Property

        Public Property Orientation As Integer

        Public ReadOnly Property Overlay As Shapes.ShapeCollection
            Get
                Return mobjOverlay
            End Get
        End Property

        Public ReadOnly Property VisualOverlay As Shapes.ShapeCollection
            Get
                Return mobjVisualOverlay
            End Get
        End Property

        ''' <summary>
        ''' A copy with the same source page, rotation and overlay shapes.
        ''' </summary>
        Public Function Clone() As Page
            Dim objPage As New Page(mdblWidth, mdblHeight)
            objPage.bytSource = bytSource
            objPage.intSourcePageNumber = intSourcePageNumber
            objPage.Orientation = Orientation
            For Each objShape As Shapes.Shape In mobjOverlay.mcolShapes
                objPage.Overlay.Add(objShape)
            Next
            For Each objShape As Shapes.Shape In mobjVisualOverlay.mcolShapes
                objPage.VisualOverlay.Add(objShape)
            Next
            Return objPage
        End Function

        ''' <summary>
        ''' The size as shown, with width and height swapped for a quarter turn.
        ''' </summary>
        Friend ReadOnly Property ViewSize As SizeF
            Get
                If Orientation Mod 180 <> 0 Then Return New SizeF(CSng(mdblHeight), CSng(mdblWidth))
                Return New SizeF(CSng(mdblWidth), CSng(mdblHeight))
            End Get
        End Property

        ''' <summary>
        ''' Draws the page as a white sheet with an outline and a caption; this stand-in renders no content.
        ''' </summary>
        Friend Sub DrawOutline(ByVal objGraphics As Graphics, ByVal rectPage As RectangleF, ByVal strCaption As String)
            objGraphics.FillRectangle(System.Drawing.Brushes.White, rectPage)
            objGraphics.DrawRectangle(System.Drawing.Pens.Black, rectPage.X, rectPage.Y, rectPage.Width, rectPage.Height)
            Using objFormat As New StringFormat With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Center}
                objGraphics.DrawString(strCaption, SystemFonts.DefaultFont, System.Drawing.Brushes.Black, rectPage, objFormat)
            End Using
        End Sub

    End Class

    Public Class Document
        Inherits Component

        Private ReadOnly mobjPages As New PageCollection
        Private mobjDocumentInfo As New DocumentInfo

        ''' <summary>
        ''' Raised by Open and Close, so that the viewers showing this document redraw.
        ''' </summary>
        Friend Event Changed As EventHandler

        Public Sub New()
        End Sub

        Public Sub New(ByVal container As IContainer)
            container.Add(Me)
        End Sub

        Public Property AfterPrintAction As Object
        Public Property AfterSaveAction As Object
        Public Property BeforeCloseAction As Object
        Public Property BeforePrintAction As Object
        Public Property BeforeSaveAction As Object
        Public Property Bookmarks As Navigation.BookmarkCollection
        Public Property MetadataSchemas As Metadata.MetadataSchemaCollection
        Public Property Security As Object
        Public Property SignatureHandlerFactory As DigitalSignatures.SignatureHandlerFactory
        Public Property ViewerPreferences As Object

        Public ReadOnly Property Pages As PageCollection
            Get
                Return mobjPages
            End Get
        End Property

        Public ReadOnly Property DocumentInfo As DocumentInfo
            Get
                Return mobjDocumentInfo
            End Get
        End Property

        Public ReadOnly Property HasDocument As Boolean
            Get
                Return mobjPages.Count > 0
            End Get
        End Property

        ''' <summary>
        ''' Reads the whole stream from its start. A stream that is no PDF raises the reader's exception.
        ''' </summary>
        Public Sub Open(ByVal stream As Stream)
            Dim objBuffer As New MemoryStream
            If stream.CanSeek Then stream.Position = 0
            stream.CopyTo(objBuffer)
            Dim bytPdf() As Byte = objBuffer.ToArray()

            Using objPdf As PdfDocument = PdfDocument.Open(bytPdf)
                mobjPages.Clear()
                mobjDocumentInfo = New DocumentInfo With {.Title = objPdf.Information.Title, .Creator = objPdf.Information.Creator}
                For intPage As Integer = 1 To objPdf.NumberOfPages
                    Dim objSource As Content.Page = objPdf.GetPage(intPage)
                    Dim rectBox = objSource.CropBox.Bounds
                    Dim objPage As New Page(rectBox.Width, rectBox.Height)
                    objPage.bytSource = bytPdf
                    objPage.intSourcePageNumber = intPage
                    objPage.Orientation = objSource.Rotation.Value
                    mobjPages.Add(objPage)
                Next
            End Using
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub

        Public Sub Close()
            mobjPages.Clear()
            mobjDocumentInfo = New DocumentInfo
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub

        ''' <summary>
        ''' Writes the pages as a PDF: each page read from a PDF is copied from its source, a new page is blank,
        ''' and the visual overlay and then the overlay shapes are drawn over it.
        ''' </summary>
        Public Sub Write(ByVal stream As Stream)
            Dim objOutput As New Shapes.PdfOutput
            Try
                objOutput.objBuilder.DocumentInformation.Title = mobjDocumentInfo.Title
                objOutput.objBuilder.DocumentInformation.Creator = mobjDocumentInfo.Creator
                For Each objPage As Page In mobjPages
                    If objPage.bytSource Is Nothing Then
                        objOutput.objPageBuilder = objOutput.objBuilder.AddPage(objPage.Width, objPage.Height)
                    Else
                        objOutput.objPageBuilder = objOutput.objBuilder.AddPage(objOutput.GetSource(objPage.bytSource), objPage.intSourcePageNumber)
                    End If
                    objOutput.objPageBuilder.SetRotation(New Content.PageRotationDegrees(objPage.Orientation))
                    objPage.VisualOverlay.Write(objOutput, Transforms.Transform.Identity)
                    objPage.Overlay.Write(objOutput, Transforms.Transform.Identity)
                Next
                Dim bytPdf() As Byte = objOutput.objBuilder.Build()
                stream.Write(bytPdf, 0, bytPdf.Length)
            Finally
                objOutput.Dispose()
            End Try
        End Sub

        ''' <summary>
        ''' Prints the pages, or the page range of the settings, to the printer of the settings. With no printer
        ''' installed System.Drawing.Printing raises InvalidPrinterException.
        ''' </summary>
        Public Sub Print(ByVal settings As Interaction.WinForms.Controls.PrintSettings)
            Dim objPrinterSettings As PrinterSettings = settings.objPrinterSettings
            Dim intPage As Integer = 0
            Dim intLast As Integer = mobjPages.Count - 1

            If objPrinterSettings.PrintRange = PrintRange.SomePages Then
                intPage = objPrinterSettings.FromPage - 1
                intLast = Math.Min(objPrinterSettings.ToPage, mobjPages.Count) - 1
            End If
            If intPage > intLast Then Exit Sub

            Using objPrintDocument As New PrintDocument
                objPrintDocument.PrinterSettings = objPrinterSettings
                objPrintDocument.DocumentName = If(mobjDocumentInfo.Title, "")
                AddHandler objPrintDocument.PrintPage,
                    Sub(sender As Object, e As PrintPageEventArgs)
                        Dim objPage As Page = mobjPages(intPage)
                        Dim szPage As SizeF = objPage.ViewSize
                        Dim sngScale As Single = Math.Min(e.MarginBounds.Width / szPage.Width, e.MarginBounds.Height / szPage.Height)
                        Dim strCaption As String = "Page " & (intPage + 1) & " of " & mobjPages.Count
                        For Each strText As String In objPage.Overlay.Texts()
                            strCaption &= vbNewLine & strText
                        Next
                        objPage.DrawOutline(e.Graphics, New RectangleF(e.MarginBounds.X, e.MarginBounds.Y, szPage.Width * sngScale, szPage.Height * sngScale), strCaption)
                        intPage += 1
                        e.HasMorePages = intPage <= intLast
                    End Sub
                objPrintDocument.Print()
            End Using
        End Sub

    End Class

End Namespace

Namespace TallComponents.PDF.Navigation
    Public Class BookmarkCollection
        Public Property Open As Boolean
    End Class
End Namespace

Namespace TallComponents.PDF.Metadata
    Public Class MetadataSchemaCollection
    End Class
End Namespace

Namespace TallComponents.PDF.DigitalSignatures
    Public MustInherit Class SignatureHandlerFactory
    End Class

    Public Class StandardSignatureHandlerFactory
        Inherits SignatureHandlerFactory
    End Class
End Namespace
