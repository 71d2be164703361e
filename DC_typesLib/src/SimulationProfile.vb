''' <summary>One sample of a simulated dive: depth and the tank in use.</summary>
Public Interface ISimulationProfile
    Property dDepth As Double
    Property TankSize As Integer
    Property OP As Integer
    Property StartP As Integer
    Property Surface As Double
    Property FO2 As Integer
End Interface

<ComImport, Guid("E659B351-A4BA-478D-ABAC-B0C2496DD940"), CoClass(GetType(SimulationProfileClass))>
Public Interface SimulationProfile
    Inherits ISimulationProfile
End Interface

<Serializable>
Public Class SimulationProfileClass
    Implements SimulationProfile

    Public Property dDepth As Double Implements ISimulationProfile.dDepth
    Public Property TankSize As Integer Implements ISimulationProfile.TankSize
    Public Property OP As Integer Implements ISimulationProfile.OP
    Public Property StartP As Integer Implements ISimulationProfile.StartP
    Public Property Surface As Double Implements ISimulationProfile.Surface
    Public Property FO2 As Integer Implements ISimulationProfile.FO2
    ''' <summary>The tank (0..2) in use at this sample.</summary>
    Public Property TankNo As Integer
    ''' <summary>The calculator's results at this sample.</summary>
    Public Property PGT As Integer
    Public Property OLI As Integer
    Public Property NDL As Double
End Class
