Public Class FormHelpBox

#Region "Public variables"

    Public Helper As Helper

#End Region

#Region "Create/Destroy"

    Public Sub New(ByVal objHelper As Helper)

        Me.Helper = objHelper

        InitializeComponent()

    End Sub

#End Region

#Region "Private form events"

    Private Sub FormHelpBox_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' With no Helper the note opens with an empty text box.
        If (Me.Helper IsNot Nothing) Then

            ' Set the help text into the textbox
            Me.TextBoxHelpText.Text = Me.Helper.Text

        End If

        ' Give focus to the main panel (which has focus will close the window)
        Me.PanelMain.Select()

    End Sub

    ''' <summary>
    ''' Deactivate fires as soon as another window is activated, so any click outside the note
    ''' closes it.
    ''' </summary>
    Private Sub FormHelpBox_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Deactivate

        ' When the form loses focus, it should close     
        Me.Close()

    End Sub

#End Region

End Class
