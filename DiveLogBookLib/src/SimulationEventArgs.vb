''' <summary>
''' Carries one simulation sample: depth, maxDepth, second, mix, PGT, NDL and resP.
''' </summary>
Public Class SimulationEventArgs
    Inherits EventArgs

    Public depth As Double
    Public maxDepth As Double
    Public second As UInt32
    Public mix As UInt32
    Public PGT As Integer
    Public NDL As Integer
    Public resP As Double
End Class
