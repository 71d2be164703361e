''' <summary>
''' Definitions shared by the log page.
''' </summary>
Public Module CDCDefine

    ''' <summary>
    ''' Device transfer status; any other value of TransferStatus is an error code.
    ''' </summary>
    Public Enum Transfer_Status
        DEVICE_NONE = 0
    End Enum

End Module
