''' <summary>
''' A dialog for viewing and editing the note attached to the chart passed to the constructor. Load
''' fills the text box with the stored note, typing marks it changed, and toolbar buttons run save,
''' delete, print or timestamp. Save and Delete store through SetChartNote, refresh the toolbar note
''' icon only when the chart is the currently loaded one, clear the change flag, then close. Closing
''' with unsaved edits offers to save.
''' </summary>
Public Class FormChartNote

    ''' <summary>
    ''' Untyped and late-bound, so members like ChartName resolve at run time; Load handles
    ''' AirportChart and EnrouteChart.
    ''' </summary>
    Private Chart

    Private blTextHasChanged As Boolean

    Public Sub New(ByVal objChart)
        MyBase.New()

        Chart = objChart

        InitializeComponent()
    End Sub

    Private Sub FormChartNote_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If TypeOf Chart Is AirportChart Then
            Text = "Note - " & FormatChartInfo(Chart, True)
        ElseIf TypeOf Chart Is EnrouteChart Then
            Text = "Note - " & Chart.ChartName
        End If
        RichTextBoxNote.Text = GetChartNote(Chart)
        ' Assigning the note above raises TextChanged, so the flag is reset afterwards to keep an
        ' untouched note from prompting on close.
        blTextHasChanged = False
    End Sub

    Private Sub ToolBarNote_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBarNote.ButtonClick
        If e.Button Is ToolBarButtonSave Then
            Save()
        ElseIf e.Button Is ToolBarButtonDelete Then
            Delete()
        ElseIf e.Button Is ToolBarButtonPrint Then
            Print()
        ElseIf e.Button Is ToolBarButtonAddTimestamp Then
            AddTimestamp()
        End If
    End Sub

    Public Sub AddTimestamp()
        ' Goes through TextChanged, so a timestamp alone counts as an unsaved edit.
        RichTextBoxNote.Text = "[" & Date.Now & "]" & vbCr & vbCr & vbCr & RichTextBoxNote.Text
    End Sub

    Public Sub Save()
        SetChartNote(Chart, RichTextBoxNote.Text)
        If TypeOf Chart Is AirportChart AndAlso Chart Is Framework.objCurrentlyLoadedAirportChart Then UpdateAirportChartToolbarButtonNoteIcon(Chart)
        If TypeOf Chart Is EnrouteChart AndAlso Chart Is Framework.objCurrentlyLoadedEnrouteChart Then UpdateEnrouteChartToolbarButtonNoteIcon(Chart)
        ' Cleared before Close so the Closing handler does not ask to save again.
        blTextHasChanged = False
        Close()
    End Sub

    Public Sub Delete()
        Dim Result As Integer = DisplayUserDialog("This action will delete the note.", MsgBoxStyle.OkCancel, "Delete and close")
        If Result = MsgBoxResult.Ok Then
            ' The note is deleted by storing an empty string.
            SetChartNote(Chart, "")
            If TypeOf Chart Is AirportChart AndAlso Chart Is Framework.objCurrentlyLoadedAirportChart Then UpdateAirportChartToolbarButtonNoteIcon(Chart)
            If TypeOf Chart Is EnrouteChart AndAlso Chart Is Framework.objCurrentlyLoadedEnrouteChart Then UpdateEnrouteChartToolbarButtonNoteIcon(Chart)
            blTextHasChanged = False
            Close()
        End If
    End Sub

    Public Sub Print()
        PrintString(RichTextBoxNote.Text, True, Text)
    End Sub

    Private Sub RichTextBoxNote_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RichTextBoxNote.TextChanged
        blTextHasChanged = True
    End Sub

    Private Sub FormChartNote_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If blTextHasChanged AndAlso DisplayUserDialog("Do you want to save changes made to this note?", MsgBoxStyle.YesNo, "Save changes") = MsgBoxResult.Yes Then
            Save()
        End If
    End Sub

End Class
