''' <summary>
''' Holder of the calculator's API constants; DC_pagelog.Designer.vb imports its nested APICONST.
''' </summary>
Public Class dcCalcAPI
    Public Class APICONST
    End Class
End Class
