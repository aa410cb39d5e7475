' Stand-in for the XPListview grouped list view library. The original is a closed Windows Forms component DLL
' that no package registry serves. This small replacement has only the members that Charts calls: a ListView
' that groups its items by the text of one column (with the ListView's own groups) and its item class.
Imports System.Windows.Forms

Namespace XPListview

    ''' <summary>
    ''' A ListView that can show its items in groups made from the text of a column.
    ''' </summary>
    Public Class XPListView
        Inherits ListView

        ''' <summary>
        ''' When True, a click on a column header groups the items by that column.
        ''' </summary>
        Public Property AutoGroupMode As Boolean = False

        Public Property ShowInGroups As Boolean
            Get
                Return ShowGroups
            End Get
            Set(ByVal value As Boolean)
                ShowGroups = value
            End Set
        End Property

        ''' <summary>
        ''' Puts every item into a group named after its text in the given column, groups in order of appearance.
        ''' </summary>
        Public Sub AutoGroupByColumn(ByVal columnIndex As Integer)
            Groups.Clear()
            For Each objItem As ListViewItem In Items
                Dim strKey As String = ""
                If columnIndex < objItem.SubItems.Count Then strKey = objItem.SubItems(columnIndex).Text
                Dim objGroup As ListViewGroup = Groups(strKey)
                If objGroup Is Nothing Then objGroup = Groups.Add(strKey, strKey)
                objItem.Group = objGroup
            Next
        End Sub

        Protected Overrides Sub OnColumnClick(ByVal e As ColumnClickEventArgs)
            MyBase.OnColumnClick(e)
            If AutoGroupMode Then AutoGroupByColumn(e.Column)
        End Sub
    End Class

    ''' <summary>
    ''' An item of an XPListView.
    ''' </summary>
    Public Class XPListViewItem
        Inherits ListViewItem

        Public Sub New(ByVal items() As String, ByVal imageIndex As Integer)
            MyBase.New(items, imageIndex)
        End Sub
    End Class

End Namespace
