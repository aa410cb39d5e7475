' Stand-in for the XPTable grid control library (XPTable.Models). The original is a closed Windows Forms
' component DLL that no package registry serves. This small replacement has only the members that Charts
' calls: a Table control that draws its header and rows and lets the user select rows with the mouse, and
' the models behind it (columns, rows, cells with text, progress percentage and color, row tags and the
' current selection).
Imports System.ComponentModel
Imports System.Collections.ObjectModel
Imports System.Drawing
Imports System.Windows.Forms

Namespace XPTable.Models

    ''' <summary>
    ''' A grid that shows the rows of its TableModel under the columns of its ColumnModel.
    ''' </summary>
    Public Class Table
        Inherits Control
        Implements ISupportInitialize

        Private objColumnModel As ColumnModel
        Private objTableModel As TableModel
        Private intUpdateLevel As Integer = 0
        Private intTopRow As Integer = 0
        Private intAnchorRow As Integer = -1

        Public Property FullRowSelect As Boolean = False
        Public Property MultiSelect As Boolean = False
        Public Property HeaderFont As Font

        Public Sub New()
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.UserPaint Or ControlStyles.Selectable, True)
            BackColor = SystemColors.Window
        End Sub

        Public Property ColumnModel As ColumnModel
            Get
                Return objColumnModel
            End Get
            Set(ByVal value As ColumnModel)
                objColumnModel = value
                Redraw()
            End Set
        End Property

        Public Property TableModel As TableModel
            Get
                Return objTableModel
            End Get
            Set(ByVal value As TableModel)
                If objTableModel IsNot Nothing Then RemoveHandler objTableModel.Changed, AddressOf Model_Changed
                objTableModel = value
                If objTableModel IsNot Nothing Then AddHandler objTableModel.Changed, AddressOf Model_Changed
                intTopRow = 0
                Redraw()
            End Set
        End Property

        ''' <summary>
        ''' Stops repainting until the matching EndUpdate.
        ''' </summary>
        Public Sub BeginUpdate()
            intUpdateLevel += 1
        End Sub

        Public Sub EndUpdate()
            If intUpdateLevel > 0 Then intUpdateLevel -= 1
            Redraw()
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            BeginUpdate()
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            EndUpdate()
        End Sub

        Private Sub Model_Changed(ByVal sender As Object, ByVal e As EventArgs)
            Redraw()
        End Sub

        Private Sub Redraw()
            If intUpdateLevel = 0 AndAlso IsHandleCreated Then Invalidate()
        End Sub

        Private ReadOnly Property RowHeight As Integer
            Get
                Return Font.Height + 4
            End Get
        End Property

        Private ReadOnly Property HeaderHeight As Integer
            Get
                Return If(HeaderFont, Font).Height + 6
            End Get
        End Property

        ''' <summary>
        ''' The index of the row under a point of the control, or -1.
        ''' </summary>
        Private Function RowAt(ByVal intY As Integer) As Integer
            If objTableModel Is Nothing OrElse intY < HeaderHeight Then Return -1
            Dim intRow As Integer = intTopRow + (intY - HeaderHeight) \ RowHeight
            If intRow >= objTableModel.Rows.Count Then Return -1
            Return intRow
        End Function

        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            Focus()
            Dim intRow As Integer = RowAt(e.Y)
            If objTableModel Is Nothing Then Exit Sub
            Dim objSelections As Selection = objTableModel.Selections
            If intRow < 0 Then
                If e.Button = MouseButtons.Left Then objSelections.Clear()
                Exit Sub
            End If
            Dim objRow As Row = objTableModel.Rows(intRow)
            ' A right click on a selected row keeps the selection for the context menu.
            If e.Button = MouseButtons.Right AndAlso objSelections.Contains(objRow) Then Exit Sub
            If MultiSelect AndAlso (ModifierKeys And Keys.Shift) = Keys.Shift AndAlso intAnchorRow >= 0 Then
                objSelections.SelectRange(Math.Min(intAnchorRow, intRow), Math.Max(intAnchorRow, intRow))
            ElseIf MultiSelect AndAlso (ModifierKeys And Keys.Control) = Keys.Control Then
                objSelections.Toggle(objRow)
                intAnchorRow = intRow
            Else
                objSelections.SelectRange(intRow, intRow)
                intAnchorRow = intRow
            End If
        End Sub

        ''' <summary>
        ''' Rows scroll only by the mouse wheel, three rows per notch. This stub draws no scroll
        ''' bars, unlike XPTable, whose Table shows scroll bars when its rows or columns overflow.
        ''' </summary>
        Protected Overrides Sub OnMouseWheel(ByVal e As MouseEventArgs)
            MyBase.OnMouseWheel(e)
            If objTableModel Is Nothing Then Exit Sub
            Dim intVisible As Integer = Math.Max(1, (ClientSize.Height - HeaderHeight) \ RowHeight)
            intTopRow = Math.Max(0, Math.Min(objTableModel.Rows.Count - intVisible, intTopRow - Math.Sign(e.Delta) * 3))
            Redraw()
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim g As Graphics = e.Graphics
            Dim objHeaderFont As Font = If(HeaderFont, Font)
            Dim intX As Integer
            Dim objColumns As New List(Of Column)
            If objColumnModel IsNot Nothing Then objColumns.AddRange(objColumnModel.Columns)

            'Header
            g.FillRectangle(SystemBrushes.Control, 0, 0, ClientSize.Width, HeaderHeight)
            intX = 0
            For Each objColumn As Column In objColumns
                Dim rctHeader As New Rectangle(intX, 0, objColumn.Width, HeaderHeight)
                TextRenderer.DrawText(g, objColumn.Text, objHeaderFont, rctHeader, SystemColors.ControlText, TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis)
                g.DrawLine(SystemPens.ControlDark, rctHeader.Right - 1, 0, rctHeader.Right - 1, HeaderHeight)
                intX += objColumn.Width
            Next
            g.DrawLine(SystemPens.ControlDark, 0, HeaderHeight - 1, ClientSize.Width, HeaderHeight - 1)
            If objTableModel Is Nothing Then Exit Sub

            'Rows
            Dim intY As Integer = HeaderHeight
            For intRow As Integer = intTopRow To objTableModel.Rows.Count - 1
                If intY > ClientSize.Height Then Exit For
                Dim objRow As Row = objTableModel.Rows(intRow)
                Dim blSelected As Boolean = objTableModel.Selections.Contains(objRow)
                If blSelected AndAlso FullRowSelect Then g.FillRectangle(SystemBrushes.Highlight, 0, intY, Math.Max(intX, ClientSize.Width), RowHeight)
                intX = 0
                For intCol As Integer = 0 To objColumns.Count - 1
                    Dim objColumn As Column = objColumns(intCol)
                    Dim rctCell As New Rectangle(intX, intY, objColumn.Width, RowHeight)
                    If intCol < objRow.Cells.Count Then
                        Dim objCell As Cell = objRow.Cells(intCol)
                        If TypeOf objColumn Is ProgressBarColumn Then
                            XPTable.Renderers.ProgressBarCellRenderer.Paint(g, rctCell, objCell, Font)
                        Else
                            Dim clrText As Color = If(blSelected AndAlso (FullRowSelect OrElse intCol = 0), SystemColors.HighlightText, ForeColor)
                            If Not blSelected AndAlso objCell.BackColor <> Color.Empty Then
                                Using objBrush As New SolidBrush(objCell.BackColor)
                                    g.FillRectangle(objBrush, rctCell)
                                End Using
                            End If
                            TextRenderer.DrawText(g, objCell.Text, Font, rctCell, clrText, TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis Or If(TypeOf objColumn Is NumberColumn, TextFormatFlags.Right, TextFormatFlags.Left))
                        End If
                    End If
                    intX += objColumn.Width
                Next
                intY += RowHeight
            Next
        End Sub
    End Class

    ''' <summary>
    ''' The columns of a Table.
    ''' </summary>
    Public Class ColumnModel
        Inherits Component

        Public ReadOnly Property Columns As New ColumnCollection
    End Class

    Public Class ColumnCollection
        Inherits Collection(Of Column)

        Public Sub AddRange(ByVal columns() As Column)
            For Each objColumn As Column In columns
                Add(objColumn)
            Next
        End Sub
    End Class

    Public MustInherit Class Column
        Inherits Component

        Public Property Text As String = ""
        Public Property Width As Integer = 75
        ''' <summary>
        ''' Editable is only stored here, and this stub has no cell editing at all, unlike XPTable,
        ''' where a cell in an editable column can be edited in place through its cell editors.
        ''' </summary>
        Public Property Editable As Boolean = True
    End Class

    Public Class TextColumn
        Inherits Column
    End Class

    Public Class NumberColumn
        Inherits Column
    End Class

    ''' <summary>
    ''' A column whose cells show their Data as a percentage bar.
    ''' </summary>
    Public Class ProgressBarColumn
        Inherits Column
    End Class

    ''' <summary>
    ''' The rows of a Table and the user's selection among them.
    ''' </summary>
    Public Class TableModel
        Inherits Component

        Friend Event Changed As EventHandler

        Public ReadOnly Property Rows As RowCollection
        Public ReadOnly Property Selections As Selection

        Public Sub New()
            Rows = New RowCollection(Me)
            Selections = New Selection(Me)
        End Sub

        Friend Sub OnChanged()
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub
    End Class

    Public Class RowCollection
        Inherits Collection(Of Row)

        Private ReadOnly objOwner As TableModel

        Friend Sub New(ByVal owner As TableModel)
            objOwner = owner
        End Sub

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As Row)
            MyBase.InsertItem(index, item)
            item.Owner = objOwner
            objOwner.OnChanged()
        End Sub

        Protected Overrides Sub SetItem(ByVal index As Integer, ByVal item As Row)
            objOwner.Selections.Remove(Me(index))
            MyBase.SetItem(index, item)
            item.Owner = objOwner
            objOwner.OnChanged()
        End Sub

        Protected Overrides Sub RemoveItem(ByVal index As Integer)
            Dim objRow As Row = Me(index)
            MyBase.RemoveItem(index)
            If Not Contains(objRow) Then
                objRow.Owner = Nothing
                objOwner.Selections.Remove(objRow)
            End If
            objOwner.OnChanged()
        End Sub

        Protected Overrides Sub ClearItems()
            For Each objRow As Row In Me
                objRow.Owner = Nothing
            Next
            MyBase.ClearItems()
            objOwner.Selections.Clear()
            objOwner.OnChanged()
        End Sub
    End Class

    ''' <summary>
    ''' The rows the user has selected.
    ''' </summary>
    Public Class Selection
        Private ReadOnly objOwner As TableModel
        Private ReadOnly lstSelected As New List(Of Row)

        Friend Sub New(ByVal owner As TableModel)
            objOwner = owner
        End Sub

        ''' <summary>
        ''' The selected rows in table order.
        ''' </summary>
        Public ReadOnly Property SelectedItems As Row()
            Get
                Return objOwner.Rows.Where(Function(r) lstSelected.Contains(r)).Distinct().ToArray()
            End Get
        End Property

        Friend Function Contains(ByVal row As Row) As Boolean
            Return lstSelected.Contains(row)
        End Function

        Friend Sub SelectRange(ByVal intFirst As Integer, ByVal intLast As Integer)
            lstSelected.Clear()
            For i As Integer = intFirst To intLast
                lstSelected.Add(objOwner.Rows(i))
            Next
            objOwner.OnChanged()
        End Sub

        Friend Sub Toggle(ByVal row As Row)
            If Not lstSelected.Remove(row) Then lstSelected.Add(row)
            objOwner.OnChanged()
        End Sub

        Friend Sub Remove(ByVal row As Row)
            lstSelected.Remove(row)
        End Sub

        Friend Sub Clear()
            If lstSelected.Count = 0 Then Exit Sub
            lstSelected.Clear()
            objOwner.OnChanged()
        End Sub
    End Class

    Public Class Row
        Friend Owner As TableModel

        Public ReadOnly Property Cells As CellCollection
        Public Property Tag As Object

        Public Sub New()
            Cells = New CellCollection(Me)
        End Sub

        Public Sub New(ByVal cells() As Cell)
            Me.New()
            For Each objCell As Cell In cells
                Me.Cells.Add(objCell)
            Next
        End Sub

        Friend Sub OnChanged()
            If Owner IsNot Nothing Then Owner.OnChanged()
        End Sub
    End Class

    Public Class CellCollection
        Inherits Collection(Of Cell)

        Private ReadOnly objRow As Row

        Friend Sub New(ByVal row As Row)
            objRow = row
        End Sub

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As Cell)
            MyBase.InsertItem(index, item)
            item.Owner = objRow
            objRow.OnChanged()
        End Sub
    End Class

    ''' <summary>
    ''' One cell: its text, its data (the percentage in a progress bar column) and its color.
    ''' </summary>
    Public Class Cell
        Friend Owner As Row
        Private strText As String = ""
        Private objData As Object
        Private clrBack As Color = Color.Empty

        Public Sub New()
        End Sub

        Public Sub New(ByVal text As String)
            strText = text
        End Sub

        Public Sub New(ByVal data As Object)
            objData = data
            If data IsNot Nothing Then strText = data.ToString()
        End Sub

        Public Property Text As String
            Get
                Return strText
            End Get
            Set(ByVal value As String)
                strText = value
                If Owner IsNot Nothing Then Owner.OnChanged()
            End Set
        End Property

        Public Property Data As Object
            Get
                Return objData
            End Get
            Set(ByVal value As Object)
                objData = value
                If Owner IsNot Nothing Then Owner.OnChanged()
            End Set
        End Property

        Public Property BackColor As Color
            Get
                Return clrBack
            End Get
            Set(ByVal value As Color)
                clrBack = value
                If Owner IsNot Nothing Then Owner.OnChanged()
            End Set
        End Property
    End Class

End Namespace
