Public Class SplashScreen
    Inherits System.Windows.Forms.Form
    Public Property loadProgressBar As Object
    Public Property logoPictureBox As Object
End Class

