' Wraps a DC_typesLib COM object that holds a simulation's initial settings: a model name, an
' altitude rank, a sampling value, an SF value, and per-tank size, OP, StartP, Surface and FO2
' values. Every member first checks the inherited dcObj field and then forwards the call through
' the IObj cast. Any COMException goes to raise with a label naming the interface member. When
' dcObj is Nothing, setters do nothing and getters return the type's default. Clone builds a
' separate copy by sizing a new object with Initial and then copying each value across, stopping
' once lastException is set.
Imports System.Runtime.InteropServices
Imports DC_typesLib

Public Class CSimulationInitialData
    Inherits CDC
    ''' <summary>
    ''' Creates a fresh COM instance; if creation throws a COMException, the exception goes to raise
    ''' and dcObj is not assigned.
    ''' </summary>
    Public Sub New()
        Try
            dcObj = New DC_typesLib.SimulationInitialData
        Catch ex As COMException
            raise("ISimulationInitialData_New", ex)
        Finally
        End Try
    End Sub
    ''' <summary>
    ''' Adopts an existing COM object instead of creating one, so this wrapper and the caller share
    ''' the same underlying object. A Nothing argument leaves the wrapper with no object, and every
    ''' member then does nothing.
    ''' </summary>
    Public Sub New(ByVal objSimulationInitialData As DC_typesLib.SimulationInitialData)
        Try
            dcObj = objSimulationInitialData
        Catch ex As COMException
            raise("ISimulationInitialData_New", ex)
        Finally
        End Try
    End Sub
    ''' <summary>
    ''' Every member goes through this cast, so dcObj must implement ISimulationInitialData.
    ''' Otherwise the cast throws an InvalidCastException, which the COMException handlers do not
    ''' catch.
    ''' </summary>
    Public ReadOnly Property IObj() As DC_typesLib.ISimulationInitialData
        Get
            Return CType(dcObj, DC_typesLib.ISimulationInitialData)
        End Get
    End Property

    ''' <summary>
    ''' Clone calls this with the current tank count before it writes any per-tank values, so on a
    ''' new object it runs before TankSize, OP, StartP, Surface or FO2 are set.
    ''' </summary>
    Public Sub Initial(ByVal Mix As Integer)
        If dcObj Is Nothing Then Exit Sub
        Try
            IObj.Initial(Mix)
        Catch ex As COMException
            raise("ISimulationInitialData_Initial", ex)
        Finally
        End Try
    End Sub
    Public Property ModelName() As String
        Get
            ' Assigned up front so that both the no-object path and a failed COM read return an
            ' empty string rather than Nothing.
            ModelName = ""
            If dcObj Is Nothing Then Exit Property
            Try
                ModelName = IObj.ModelName
            Catch ex As COMException
                raise("ISimulationInitialData_get_ModelName", ex)
            Finally
            End Try
        End Get
        Set(ByVal Value As String)
            If dcObj Is Nothing Then Exit Property
            Try
                IObj.ModelName = Value
            Catch ex As COMException
                raise("ISimulationInitialData_put_ModelName", ex)
            Finally
            End Try
        End Set
    End Property
    Public Property AltitudeRank() As Integer
        Get
            ' Exiting without assigning returns 0, the Integer default. A COMException also yields
            ' 0, since the handler assigns nothing.
            If dcObj Is Nothing Then Exit Property
            Try
                AltitudeRank = IObj.AltitudeRank
            Catch ex As COMException
                raise("ISimulationInitialData_get_AltitudeRank", ex)
            Finally
            End Try
        End Get
        Set(ByVal Value As Integer)
            If dcObj Is Nothing Then Exit Property
            Try
                IObj.AltitudeRank = Value
            Catch ex As COMException
                raise("ISimulationInitialData_put_AltitudeRank", ex)
            Finally
            End Try
        End Set
    End Property
    Public Property Sampling() As Integer
        Get
            If dcObj Is Nothing Then Exit Property
            Try
                Sampling = IObj.Sampling
            Catch ex As COMException
                raise("ISimulationInitialData_get_Sampling", ex)
            Finally
            End Try
        End Get
        Set(ByVal Value As Integer)
            If dcObj Is Nothing Then Exit Property
            Try
                IObj.Sampling() = Value
            Catch ex As COMException
                raise("ISimulationInitialData_put_Sampling", ex)
            Finally
            End Try
        End Set
    End Property
    ''' <summary>
    ''' Clone uses this count both as the argument to Initial and as the loop bound. It is 0 when
    ''' there is no object or the COM call fails.
    ''' </summary>
    Public Function GetTankCount() As Integer
        GetTankCount = 0
        If dcObj Is Nothing Then Exit Function
        Try
            GetTankCount = IObj.GetTankCount
        Catch ex As COMException
            raise("ISimulationInitialData_GetTankCount", ex)
        Finally
        End Try
    End Function
    ''' <summary>
    ''' Because this property is Default, callers can write x(n) for x.TankSize(n). The index n
    ''' reaches the COM object unchecked, so that object decides what happens when n is out of
    ''' range.
    ''' </summary>
    Default Public Property TankSize(ByVal n As Integer) As Integer
        Get
            If dcObj Is Nothing Then Exit Property
            Try
                TankSize = IObj.TankSize(n)
            Catch ex As COMException
                raise("ISimulationInitialData_get_TankSize", ex)
            Finally
            End Try
        End Get
        Set(ByVal Value As Integer)
            If dcObj Is Nothing Then Exit Property
            Try
                IObj.TankSize(n) = Value
            Catch ex As COMException
                raise("ISimulationInitialData_put_TankSize", ex)
            Finally
            End Try
        End Set
    End Property

    ''' <summary>
    ''' Follows the TankSize pattern: n is forwarded unchecked, and the getter yields 0 when there
    ''' is no object or the COM call fails.
    ''' </summary>
    Public Property OP(ByVal n As Integer) As Integer
        Get
            If dcObj Is Nothing Then Exit Property
            Try
                OP = IObj.OP(n)
            Catch ex As COMException
                raise("ISimulationInitialData_get_OP", ex)
            Finally
            End Try
        End Get
        Set(ByVal Value As Integer)
            If dcObj Is Nothing Then Exit Property
            Try
                IObj.OP(n) = Value
            Catch ex As COMException
                raise("ISimulationInitialData_put_OP", ex)
            Finally
            End Try
        End Set
    End Property

    Public Property StartP(ByVal n As Integer) As Integer
        Get
            If dcObj Is Nothing Then Exit Property
            Try
                StartP = IObj.StartP(n)
            Catch ex As COMException
                raise("ISimulationInitialData_get_StartP", ex)
            Finally
            End Try
        End Get
        Set(ByVal Value As Integer)
            If dcObj Is Nothing Then Exit Property
            Try
                IObj.StartP(n) = Value
            Catch ex As COMException
                raise("ISimulationInitialData_put_StartP", ex)
            Finally
            End Try
        End Set
    End Property
    ''' <summary>
    ''' The only per-tank value typed Double; with no object the getter returns 0.0.
    ''' </summary>
    Public Property Surface(ByVal n As Integer) As Double
        Get
            If dcObj Is Nothing Then Exit Property
            Try
                Surface = IObj.Surface(n)
            Catch ex As COMException
                raise("ISimulationInitialData_get_Surface", ex)
            Finally
            End Try
        End Get
        Set(ByVal Value As Double)
            If dcObj Is Nothing Then Exit Property
            Try
                IObj.Surface(n) = Value
            Catch ex As COMException
                raise("ISimulationInitialData_put_Surface", ex)
            Finally
            End Try
        End Set
    End Property

    Public Property FO2(ByVal n As Integer) As Integer
        Get
            If dcObj Is Nothing Then Exit Property
            Try
                FO2 = IObj.FO2(n)
            Catch ex As COMException
                raise("ISimulationInitialData_get_FO2", ex)
            Finally
            End Try
        End Get
        Set(ByVal Value As Integer)
            If dcObj Is Nothing Then Exit Property
            Try
                IObj.FO2(n) = Value
            Catch ex As COMException
                raise("ISimulationInitialData_put_FO2", ex)
            Finally
            End Try
        End Set
    End Property
    ''' <summary>
    ''' Clone copies this after the tank loop, so an early exit inside the loop leaves it uncopied.
    ''' </summary>
    Public Property SF() As Integer
        Get
            If dcObj Is Nothing Then Exit Property
            Try
                SF = IObj.SF
            Catch ex As COMException
                raise("ISimulationInitialData_get_SF", ex)
            Finally
            End Try
        End Get
        Set(ByVal Value As Integer)
            If dcObj Is Nothing Then Exit Property
            Try
                IObj.SF = Value
            Catch ex As COMException
                raise("ISimulationInitialData_put_SF", ex)
            Finally
            End Try
        End Set
    End Property
    ''' <summary>
    ''' Returns Nothing whenever lastException is non-Nothing after a step; otherwise it returns the
    ''' fully populated copy. Example: with three tanks, Initial(3) runs and the three scalars
    ''' ModelName, AltitudeRank and Sampling are copied. Then indices 0, 1 and 2 each copy five
    ''' values, fifteen in all, and SF is copied last.
    ''' </summary>
    Public Function Clone() As CSimulationInitialData
        Clone = Nothing
        Dim obj As CSimulationInitialData
        obj = New CSimulationInitialData
        ' Checked right after construction, before anything is written to the new object.
        If lastException IsNot Nothing Then Exit Function
        obj.Initial( GetTankCount())
        If lastException IsNot Nothing Then Exit Function
        obj.ModelName = ModelName
        If lastException IsNot Nothing Then Exit Function
        obj.AltitudeRank = AltitudeRank
        If lastException IsNot Nothing Then Exit Function
        obj.Sampling = Sampling
        If lastException IsNot Nothing Then Exit Function
        Dim i As Integer
        ' With a count of 0, the range 0 To -1 is empty and no per-tank values are copied.
        ' GetTankCount is called again here rather than reusing the value passed to Initial.
        For i = 0 To GetTankCount() - 1
            obj.TankSize(i) = TankSize(i)
            If lastException IsNot Nothing Then Exit Function
            obj.OP(i) = OP(i)
            If lastException IsNot Nothing Then Exit Function
            obj.StartP(i) = StartP(i)
            If lastException IsNot Nothing Then Exit Function
            obj.Surface(i) = Surface(i)
            If lastException IsNot Nothing Then Exit Function
            obj.FO2(i) = FO2(i)
            If lastException IsNot Nothing Then Exit Function
        Next i
        obj.SF = SF
        If lastException IsNot Nothing Then Exit Function
        ' Assigned only at the end, so every early Exit Function above returns the Nothing set at
        ' the start.
        Clone = obj
    End Function

End Class
