Public Class FormGenericProgress

#Region "Create/Destroy"

    Public Sub New()

        InitializeComponent()

    End Sub

#End Region

#Region "Private form events"

    Private Sub FormGenericProgress_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Showing and pumping messages here lets the window paint before the caller starts work
        ' that holds the UI thread.
        Me.Show()
        Application.DoEvents()
    End Sub

#End Region

#Region "Public progress methods"

    ''' <summary>
    ''' Closes this form
    ''' </summary>
    Public Sub CloseMe()

        Me.Close()

    End Sub

    ''' <summary>
    ''' Sets the title (form caption)
    ''' </summary>
    Public Sub SetTitle(ByVal Title As String)

        Me.Text = Title

    End Sub

    ''' <summary>
    ''' Sets the number of items to be processed
    ''' </summary>
    Public Sub SetProgressMaximum(ByVal Maximum As Integer)

        ' A maximum of 0 or 1 has no steps to show, so the bar animates instead. Maximum stays at
        ' its previous value, 100 by default, so later values must still fit that range.
        If Maximum <= 1 Then
            Me.ProgressBarMain.Style = ProgressBarStyle.Marquee
            Me.ProgressBarMain.MarqueeAnimationSpeed = 1000
        Else
            Me.ProgressBarMain.Style = ProgressBarStyle.Blocks
            Me.ProgressBarMain.Maximum = Maximum
        End If

    End Sub

    ''' <summary>
    ''' Updates the progress bar to the specified value,
    ''' and sets the caption text to suit.
    ''' </summary>
    Public Sub UpdateProgress(ByVal Value As Integer, ByVal Text As String)

        ' A value outside Minimum..Maximum makes the setter throw. DoEvents repaints the bar and
        ' label while the caller's loop runs.
        Me.ProgressBarMain.Value = Value
        Me.LabelMain.Text = Text
        Application.DoEvents()

    End Sub

#End Region

End Class
