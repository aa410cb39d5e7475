''' <summary>
''' The start-up window that Init.Splash holds: a borderless, centred panel with the product name
''' and version. Nothing in the program shows it yet.
''' </summary>
Public Class FormSplash
    Inherits System.Windows.Forms.Form

    Private LabelProduct As System.Windows.Forms.Label

    Public Sub New()
        LabelProduct = New System.Windows.Forms.Label
        LabelProduct.Dock = DockStyle.Fill
        LabelProduct.TextAlign = ContentAlignment.MiddleCenter
        LabelProduct.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        LabelProduct.Text = Application.ProductName & " " & Application.ProductVersion
        Me.Controls.Add(LabelProduct)
        Me.FormBorderStyle = FormBorderStyle.None
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.ShowInTaskbar = False
        Me.ClientSize = New System.Drawing.Size(360, 120)
    End Sub

End Class
