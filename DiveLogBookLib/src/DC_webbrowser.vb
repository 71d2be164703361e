''' <summary>
''' The embedded browser of the site and web-service pages.
''' </summary>
Public Class DC_webbrowser
    Inherits System.Windows.Forms.WebBrowser
End Class
