''' <summary>
''' Dive modes, with the values a log's mode property stores.
''' </summary>
Public Enum DIVEMODE
    DM_DIVE = 1
    DM_GAUGE = 2
    DM_FREE = 4
End Enum
