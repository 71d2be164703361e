''' <summary>
''' Passes a Tissue value array and a PrevFlag flag to an event handler.
''' </summary>
Public Class PGTGraphEventArgs
    Inherits EventArgs

    Public Tissue() As Integer
    Public PrevFlag As Boolean
End Class
