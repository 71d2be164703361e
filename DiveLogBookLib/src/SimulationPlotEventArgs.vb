''' <summary>
''' Carries a depth and a second value for one simulation plot point.
''' </summary>
Public Class SimulationPlotEventArgs
    Inherits EventArgs

    Public depth As Double
    Public second As UInt32
End Class
