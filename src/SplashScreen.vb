''' <summary>
''' The start-up splash: the product's logo and the progress bar that the main window's
''' constructor fills while it loads.
''' </summary>
Public Class SplashScreen
    Inherits System.Windows.Forms.Form
    Friend WithEvents logoPictureBox As New PictureBox
    Friend WithEvents loadProgressBar As New ProgressBar
    Friend WithEvents lblProducto As New Label

    Public Sub New()
        Me.FormBorderStyle = FormBorderStyle.None
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.ShowInTaskbar = False
        Me.BackColor = SystemColors.GradientInactiveCaption
        Me.ClientSize = New Size(360, 200)
        ' Zoom scales whatever image is set to fit the 96-pixel square while keeping its
        ' proportions.
        logoPictureBox.SetBounds(20, 20, 96, 96)
        logoPictureBox.SizeMode = PictureBoxSizeMode.Zoom
        lblProducto.SetBounds(130, 40, 210, 60)
        lblProducto.Font = New Font(Me.Font.FontFamily, 16, FontStyle.Bold)
        ' Name and version come from the assembly information, one per line; the bold 16-point
        ' font keeps the form's own font family.
        lblProducto.Text = My.Application.Info.ProductName & vbNewLine & My.Application.Info.Version.ToString
        loadProgressBar.SetBounds(20, 150, 320, 16)
        ' A 0 to 100 range lets whoever fills the bar set Value as a percentage.
        loadProgressBar.Minimum = 0
        loadProgressBar.Maximum = 100
        Me.Controls.AddRange(New Control() {logoPictureBox, lblProducto, loadProgressBar})
    End Sub
End Class
