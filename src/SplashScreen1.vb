''' <summary>
''' The splash form that appears at startup before the main window; its class body is empty.
''' </summary>
Public Class SplashScreen1

End Class
