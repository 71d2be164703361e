''' <summary>
''' Carries one sample to an event handler: depth, maxDepth, second, mix, PGT, NDL and a log mode.
''' </summary>
Public Class GraphEventArgs
    Inherits EventArgs

    Public depth As Double
    Public maxDepth As Double
    Public second As UInt32
    Public mix As UInt32
    Public PGT As Integer
    Public NDL As Integer
    Public mode As GraphEventArgs.LOG_MODE

    Public Enum LOG_MODE As Integer
        Unknown = 0
        Dive
        Gage
        Free
    End Enum
End Class
