''' <summary>One sample of a log's depth profile.</summary>
Public Interface IProfileData
    ''' <summary>Metres.</summary>
    ReadOnly Property Depth As Double
    ReadOnly Property MIX As Integer
    ''' <summary>Gas index 0..2.</summary>
    ReadOnly Property TankNo As Integer
    ReadOnly Property BookMark As Boolean
    ReadOnly Property BookMarkData As BookMarkData
End Interface

<ComImport, Guid("A2F83272-073B-4200-BACA-47E34164E3D6"), CoClass(GetType(ProfileDataClass))>
Public Interface ProfileData
    Inherits IProfileData
End Interface

<Serializable>
Public Class ProfileDataClass
    Implements ProfileData

    Private m_BookMarkData As New BookMarkDataClass

    Public Property Depth As Double Implements IProfileData.Depth
    Public Property MIX As Integer Implements IProfileData.MIX
    Public Property TankNo As Integer Implements IProfileData.TankNo
    Public Property BookMark As Boolean Implements IProfileData.BookMark

    ''' <summary>The sample's own bookmark record; there is one even when BookMark is False.</summary>
    Public ReadOnly Property BookMarkData As BookMarkData Implements IProfileData.BookMarkData
        Get
            Return m_BookMarkData
        End Get
    End Property
End Class
