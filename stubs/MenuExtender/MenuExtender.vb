' Stand-in for the MenuExtender component library (images, tags and owner drawing for classic MenuItem menus).
' The original is a closed Windows Forms component DLL that no package registry serves. This small replacement
' has only the members that Charts calls: it keeps an image index, a tag and an enabled flag per MenuItem and
' draws the image of each enabled item from its ImageList beside the item's text.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms

Namespace MenuExtender

    ''' <summary>
    ''' Holds per-MenuItem image index, tag and extended (owner-drawn) state.
    ''' </summary>
    Public Class MenuExtender
        Inherits Component

        Private ReadOnly dicImageIndex As New Dictionary(Of MenuItem, Integer)
        Private ReadOnly dicTag As New Dictionary(Of MenuItem, Object)

        Public Property ImageList As ImageList
        Public Property Font As Font
        ''' <summary>
        ''' When True, the items are drawn in the system menu font instead of Font.
        ''' </summary>
        Public Property SystemFont As Boolean = True

        Public Sub New()
        End Sub

        Public Sub New(ByVal container As IContainer)
            Me.New()
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        Public Sub SetImageIndex(ByVal item As MenuItem, ByVal index As Integer)
            dicImageIndex(item) = index
        End Sub

        Public Sub SetTag(ByVal item As MenuItem, ByVal tag As Object)
            dicTag(item) = tag
        End Sub

        Public Function GetTag(ByVal item As MenuItem) As Object
            Dim objTag As Object = Nothing
            dicTag.TryGetValue(item, objTag)
            Return objTag
        End Function

        ''' <summary>
        ''' An enabled item is drawn by the extender, with its image beside its text.
        ''' </summary>
        Public Sub SetExtEnable(ByVal item As MenuItem, ByVal enable As Boolean)
            If enable = item.OwnerDraw Then Exit Sub
            item.OwnerDraw = enable
            If enable Then
                AddHandler item.MeasureItem, AddressOf Item_MeasureItem
                AddHandler item.DrawItem, AddressOf Item_DrawItem
            Else
                RemoveHandler item.MeasureItem, AddressOf Item_MeasureItem
                RemoveHandler item.DrawItem, AddressOf Item_DrawItem
            End If
        End Sub

        Private ReadOnly Property MenuFont As Font
            Get
                If SystemFont OrElse Font Is Nothing Then Return SystemInformation.MenuFont
                Return Font
            End Get
        End Property

        Private Sub Item_MeasureItem(ByVal sender As Object, ByVal e As MeasureItemEventArgs)
            Dim objItem As MenuItem = DirectCast(sender, MenuItem)
            Dim objSize As Size = TextRenderer.MeasureText(objItem.Text.Replace("&", ""), MenuFont)
            e.ItemWidth = objSize.Width + 28
            e.ItemHeight = Math.Max(objSize.Height + 4, 20)
        End Sub

        Private Sub Item_DrawItem(ByVal sender As Object, ByVal e As DrawItemEventArgs)
            Dim objItem As MenuItem = DirectCast(sender, MenuItem)
            Dim blSelected As Boolean = (e.State And DrawItemState.Selected) = DrawItemState.Selected
            e.Graphics.FillRectangle(If(blSelected, SystemBrushes.Highlight, SystemBrushes.Menu), e.Bounds)
            Dim intIndex As Integer = -1
            dicImageIndex.TryGetValue(objItem, intIndex)
            If ImageList IsNot Nothing AndAlso intIndex >= 0 AndAlso intIndex < ImageList.Images.Count Then
                ImageList.Draw(e.Graphics, e.Bounds.X + 2, e.Bounds.Y + (e.Bounds.Height - ImageList.ImageSize.Height) \ 2, intIndex)
            End If
            Dim rctText As New Rectangle(e.Bounds.X + 24, e.Bounds.Y, e.Bounds.Width - 24, e.Bounds.Height)
            Dim clrText As Color = If(Not objItem.Enabled, SystemColors.GrayText, If(blSelected, SystemColors.HighlightText, SystemColors.MenuText))
            TextRenderer.DrawText(e.Graphics, objItem.Text, MenuFont, rctText, clrText, TextFormatFlags.VerticalCenter Or TextFormatFlags.Left)
        End Sub
    End Class

End Namespace
