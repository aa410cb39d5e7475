' Part of the PDF kit stand-in (see Document.vb): the shapes, transforms, brushes, pens and fonts that the program
' puts on page overlays. Shapes use PDF page space (points, origin at the bottom left); a RotateTransform turns
' clockwise by its angle, so -90 makes text run upwards. Document.Write draws them through PdfPig.
Imports System.Drawing
Imports UglyToad.PdfPig
Imports UglyToad.PdfPig.Core
Imports UglyToad.PdfPig.Graphics.Operations.SpecialGraphicsState
Imports UglyToad.PdfPig.Writer

Namespace TallComponents.PDF.Transforms

    Public MustInherit Class Transform

        Friend Shared ReadOnly Identity() As Double = {1, 0, 0, 1, 0, 0}

        ''' <summary>
        ''' The PDF matrix {a, b, c, d, e, f} that maps shape space to its parent's space.
        ''' </summary>
        Friend MustOverride Function Matrix() As Double()

        ''' <summary>
        ''' The matrix that applies objFirst and then objThen.
        ''' </summary>
        Friend Shared Function Multiply(ByVal objFirst() As Double, ByVal objThen() As Double) As Double()
            Return {objFirst(0) * objThen(0) + objFirst(1) * objThen(2),
                    objFirst(0) * objThen(1) + objFirst(1) * objThen(3),
                    objFirst(2) * objThen(0) + objFirst(3) * objThen(2),
                    objFirst(2) * objThen(1) + objFirst(3) * objThen(3),
                    objFirst(4) * objThen(0) + objFirst(5) * objThen(2) + objThen(4),
                    objFirst(4) * objThen(1) + objFirst(5) * objThen(3) + objThen(5)}
        End Function

    End Class

    Public Class RotateTransform
        Inherits Transform

        Private ReadOnly mdblAngle As Double

        Public Sub New(ByVal angle As Double)
            mdblAngle = angle
        End Sub

        Friend Overrides Function Matrix() As Double()
            Dim dblRadians As Double = -mdblAngle * Math.PI / 180
            Return {Math.Cos(dblRadians), Math.Sin(dblRadians), -Math.Sin(dblRadians), Math.Cos(dblRadians), 0, 0}
        End Function
    End Class

    Public Class TranslateTransform
        Inherits Transform

        Private ReadOnly mdblX As Double
        Private ReadOnly mdblY As Double

        Public Sub New(ByVal x As Double, ByVal y As Double)
            mdblX = x
            mdblY = y
        End Sub

        Friend Overrides Function Matrix() As Double()
            Return {1, 0, 0, 1, mdblX, mdblY}
        End Function
    End Class

    ''' <summary>
    ''' Applies its transforms in the order they were added.
    ''' </summary>
    Public Class TransformCollection
        Inherits Transform

        Private ReadOnly mcolTransforms As New List(Of Transform)

        Public Sub Add(ByVal t As Transform)
            mcolTransforms.Add(t)
        End Sub

        Friend Overrides Function Matrix() As Double()
            Dim dblMatrix() As Double = Identity
            For Each objTransform As Transform In mcolTransforms
                dblMatrix = Multiply(dblMatrix, objTransform.Matrix())
            Next
            Return dblMatrix
        End Function
    End Class

End Namespace

Namespace TallComponents.PDF.Brushes

    Public MustInherit Class Brush
        Friend MustOverride ReadOnly Property Color As Color
    End Class

    Public Class SolidBrush
        Inherits Brush

        Private ReadOnly mobjColor As Color

        Public Sub New(ByVal color As Color)
            mobjColor = color
        End Sub

        Friend Overrides ReadOnly Property Color As Color
            Get
                Return mobjColor
            End Get
        End Property
    End Class

End Namespace

Namespace TallComponents.PDF.Pens

    Public Class Pen
        Friend ReadOnly Color As Color

        Friend Sub New(ByVal objColor As Color)
            Color = objColor
        End Sub
    End Class

End Namespace

Namespace TallComponents.PDF.Fonts

    ''' <summary>
    ''' One of the fonts every PDF reader has.
    ''' </summary>
    Public Class Font
        Friend ReadOnly Standard14 As UglyToad.PdfPig.Fonts.Standard14Fonts.Standard14Font

        Private Sub New(ByVal eStandard14 As UglyToad.PdfPig.Fonts.Standard14Fonts.Standard14Font)
            Standard14 = eStandard14
        End Sub

        Public Shared ReadOnly Property HelveticaBold As Font = New Font(UglyToad.PdfPig.Fonts.Standard14Fonts.Standard14Font.HelveticaBold)
    End Class

End Namespace

Namespace TallComponents.PDF.Shapes

    ''' <summary>
    ''' The PDF being written by Document.Write: the builder, the page being drawn, the fonts added and the
    ''' source documents that pages are copied from.
    ''' </summary>
    Friend Class PdfOutput
        Implements IDisposable

        Friend ReadOnly objBuilder As New PdfDocumentBuilder
        Friend objPageBuilder As PdfPageBuilder
        Private ReadOnly mcolSources As New Dictionary(Of Byte(), PdfDocument)
        Private ReadOnly mcolFonts As New Dictionary(Of Fonts.Font, PdfDocumentBuilder.AddedFont)

        Friend Function GetSource(ByVal bytPdf() As Byte) As PdfDocument
            If Not mcolSources.ContainsKey(bytPdf) Then mcolSources.Add(bytPdf, PdfDocument.Open(bytPdf))
            Return mcolSources(bytPdf)
        End Function

        Friend Function GetFont(ByVal objFont As Fonts.Font) As PdfDocumentBuilder.AddedFont
            If Not mcolFonts.ContainsKey(objFont) Then mcolFonts.Add(objFont, objBuilder.AddStandard14Font(objFont.Standard14))
            Return mcolFonts(objFont)
        End Function

        ''' <summary>
        ''' Saves the graphics state and maps shape space onto the page with the matrix.
        ''' </summary>
        Friend Sub PushMatrix(ByVal dblMatrix() As Double)
            objPageBuilder.CurrentStream.Operations.Add(Push.Value)
            objPageBuilder.CurrentStream.Operations.Add(New ModifyCurrentTransformationMatrix(dblMatrix))
        End Sub

        Friend Sub PopMatrix()
            objPageBuilder.CurrentStream.Operations.Add(Pop.Value)
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            For Each objPdf As PdfDocument In mcolSources.Values
                objPdf.Dispose()
            Next
            objBuilder.Dispose()
        End Sub
    End Class

    Public MustInherit Class Shape

        Public Property Transform As Transforms.Transform

        ''' <summary>
        ''' The shape's own transform followed by the parent's matrix.
        ''' </summary>
        Friend Function Matrix(ByVal dblParent() As Double) As Double()
            If Transform Is Nothing Then Return dblParent
            Return Transforms.Transform.Multiply(Transform.Matrix(), dblParent)
        End Function

        Friend MustOverride Sub Write(ByVal objOutput As PdfOutput, ByVal dblParent() As Double)

    End Class

    ''' <summary>
    ''' A group of shapes placed at X, Y.
    ''' </summary>
    Public Class ShapeCollection
        Inherits Shape

        Friend ReadOnly mcolShapes As New List(Of Shape)
        Private ReadOnly mdblX As Double
        Private ReadOnly mdblY As Double

        Public Sub New()
        End Sub

        Public Sub New(ByVal x As Double, ByVal y As Double, ByVal width As Double, ByVal height As Double)
            mdblX = x
            mdblY = y
        End Sub

        Public Sub Add(ByVal shape As Shape)
            mcolShapes.Add(shape)
        End Sub

        Friend Overrides Sub Write(ByVal objOutput As PdfOutput, ByVal dblParent() As Double)
            Dim dblMatrix() As Double = Transforms.Transform.Multiply({1, 0, 0, 1, mdblX, mdblY}, Matrix(dblParent))
            For Each objShape As Shape In mcolShapes
                objShape.Write(objOutput, dblMatrix)
            Next
        End Sub

        ''' <summary>
        ''' The texts of all text shapes in this collection and the collections within it.
        ''' </summary>
        Friend Function Texts() As List(Of String)
            Dim colTexts As New List(Of String)
            For Each objShape As Shape In mcolShapes
                If TypeOf objShape Is TextShape Then colTexts.Add(CType(objShape, TextShape).Text)
                If TypeOf objShape Is ShapeCollection Then colTexts.AddRange(CType(objShape, ShapeCollection).Texts())
            Next
            Return colTexts
        End Function
    End Class

    ''' <summary>
    ''' A line of text with its baseline starting at X, Y. It is filled with Brush and outlined with Pen; either
    ''' may be Nothing. By default it is filled and outlined in black.
    ''' </summary>
    Public Class TextShape
        Inherits Shape

        Friend ReadOnly X As Double
        Friend ReadOnly Y As Double
        Friend ReadOnly Text As String
        Friend ReadOnly Font As Fonts.Font
        Friend ReadOnly FontSize As Double

        Public Sub New(ByVal x As Double, ByVal y As Double, ByVal text As String, ByVal font As Fonts.Font, ByVal fontSize As Double)
            Me.X = x
            Me.Y = y
            Me.Text = text
            Me.Font = font
            Me.FontSize = fontSize
        End Sub

        Public Property Brush As Brushes.Brush = New Brushes.SolidBrush(Color.Black)
        Public Property Pen As Pens.Pen = New Pens.Pen(Color.Black)

        Friend Overrides Sub Write(ByVal objOutput As PdfOutput, ByVal dblParent() As Double)
            If Brush Is Nothing AndAlso Pen Is Nothing Then Exit Sub

            Dim objPage As PdfPageBuilder = objOutput.objPageBuilder
            objOutput.PushMatrix(Matrix(dblParent))
            If Brush IsNot Nothing Then objPage.SetTextAndFillColor(Brush.Color.R, Brush.Color.G, Brush.Color.B)
            If Pen IsNot Nothing Then objPage.SetStrokeColor(Pen.Color.R, Pen.Color.G, Pen.Color.B)
            If Pen Is Nothing Then
                objPage.SetTextRenderingMode(TextRenderingMode.Fill)
            ElseIf Brush Is Nothing Then
                objPage.SetTextRenderingMode(TextRenderingMode.Stroke)
            Else
                objPage.SetTextRenderingMode(TextRenderingMode.FillThenStroke)
            End If
            objPage.AddText(Text, FontSize, New PdfPoint(X, Y), objOutput.GetFont(Font))
            objPage.ResetColor()
            objPage.SetTextRenderingMode(TextRenderingMode.Fill)
            objOutput.PopMatrix()
        End Sub
    End Class

    ''' <summary>
    ''' Another page, with its overlays, shown at X, Y and scaled to Width x Height.
    ''' </summary>
    Public Class PageShape
        Inherits Shape

        Private ReadOnly mobjPage As PDF.Page
        Private ReadOnly mdblX As Double
        Private ReadOnly mdblY As Double
        Private ReadOnly mdblWidth As Double
        Private ReadOnly mdblHeight As Double

        Public Sub New(ByVal page As PDF.Page, ByVal x As Double, ByVal y As Double, ByVal width As Double, ByVal height As Double)
            mobjPage = page
            mdblX = x
            mdblY = y
            mdblWidth = width
            mdblHeight = height
        End Sub

        Friend Overrides Sub Write(ByVal objOutput As PdfOutput, ByVal dblParent() As Double)
            Dim dblPlace() As Double = {mdblWidth / mobjPage.Width, 0, 0, mdblHeight / mobjPage.Height, mdblX, mdblY}
            Dim dblMatrix() As Double = Transforms.Transform.Multiply(dblPlace, Matrix(dblParent))

            If mobjPage.bytSource IsNot Nothing Then
                objOutput.PushMatrix(dblMatrix)
                objOutput.objPageBuilder.CopyFrom(objOutput.GetSource(mobjPage.bytSource).GetPage(mobjPage.intSourcePageNumber))
                objOutput.PopMatrix()
            End If
            mobjPage.VisualOverlay.Write(objOutput, dblMatrix)
            mobjPage.Overlay.Write(objOutput, dblMatrix)
        End Sub
    End Class

End Namespace

Namespace TallComponents.PDF.Colors
    ''' <summary>
    ''' The program imports this namespace but uses no type of it; this type only makes the namespace exist.
    ''' </summary>
    Public NotInheritable Class NamespaceInfo
        Private Sub New()
        End Sub
    End Class
End Namespace

Namespace TallComponents.PDF.Layout
    ''' <summary>
    ''' The program imports this namespace but uses no type of it; this type only makes the namespace exist.
    ''' </summary>
    Public NotInheritable Class NamespaceInfo
        Private Sub New()
        End Sub
    End Class
End Namespace

Namespace TallComponents.PDF.Rendering
    ''' <summary>
    ''' The program imports this namespace but uses no type of it; this type only makes the namespace exist.
    ''' </summary>
    Public NotInheritable Class NamespaceInfo
        Private Sub New()
        End Sub
    End Class
End Namespace

Namespace TallComponents.PDF.Rasterizer
    ''' <summary>
    ''' The program imports this namespace but uses no type of it; this type only makes the namespace exist.
    ''' </summary>
    Public NotInheritable Class NamespaceInfo
        Private Sub New()
        End Sub
    End Class
End Namespace
