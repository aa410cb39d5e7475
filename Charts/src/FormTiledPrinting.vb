Public Class FormTiledPrinting

    ''' <summary>
    ''' Sets Framework.strEnrouteChartPrintOption before the enroute print reads it: "HR" (two tiles per row),
    ''' "MR" (one tile per row) or "LR" (one page). Cancel, or closing the form, sets "" and nothing is printed.
    ''' </summary>
    Private Sub FormTiledPrinting_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Init.Framework.strEnrouteChartPrintOption = ""

    End Sub

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click

        If RadioButtonHR.Checked Then
            Init.Framework.strEnrouteChartPrintOption = "HR"
        ElseIf RadioButtonMR.Checked Then
            Init.Framework.strEnrouteChartPrintOption = "MR"
        Else
            Init.Framework.strEnrouteChartPrintOption = "LR"
        End If

        DialogResult = System.Windows.Forms.DialogResult.OK
        Close()

    End Sub

End Class
