' Wraps a COM simulation-data object from DC_typesLib in a .NET class, so callers work with
' ordinary properties and methods. Each member first checks that the wrapped object in the
' base-class field dcObj exists. It then forwards the call through IObj and passes any
' COMException to the base raise routine, with a label naming the operation. Nested COM objects
' (profiles, initial data) come back inside fresh wrapper objects, and assigning a profile unwraps
' the given wrapper back to its COM interface. The plot and profile operations and the Profile
' indexer clear the base class's last exception before calling, so a lastException seen afterwards
' is not left over from an earlier call; the plain property accessors leave it untouched.
Imports System
Imports System.Runtime.InteropServices
Imports DC_typesLib

Partial Public Class CSimulationData
     Inherits CDC

    ''' <summary>
    ''' Creates a new COM SimulationDataClass instance and stores it in dcObj. If creation throws a
    ''' COMException, the assignment never happens and dcObj keeps whatever the base constructor
    ''' left. If that is Nothing, every member below skips its COM call.
    ''' </summary>
    Sub New()
        MyBase.New()

        Try

            dcObj = New DC_typesLib.SimulationDataClass()

        Catch excom As COMException
            ' Labels passed to raise use either the ISimulateData_ or the ISimulationData_ prefix,
            ' so searches for a failure report must try both spellings.
            raise("ISimulateData_New", excom)
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Wraps an existing COM object instead of creating one; the parameterless base constructor
    ''' still runs implicitly before this body.
    ''' </summary>
    Sub New(ByVal objSimulationData As DC_typesLib.SimulationData)
        Try

            ' Only the reference is stored, so this wrapper and any other holder of the same COM
            ' object see each other's changes. Passing Nothing leaves the wrapper inert: every
            ' member then skips the COM call.
            dcObj = objSimulationData

        Catch excom As COMException
            raise("ISimulateData_New", excom)
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Returns dcObj typed as ISimulationData; every forwarding member goes through this. The
    ''' Profile setter relies on CSimulationProfile exposing a property of the same name.
    ''' </summary>
    Public ReadOnly Property IObj() As DC_typesLib.ISimulationData
        Get
            Return dcObj
        End Get
    End Property

    Public ReadOnly Property ProfileCount() As Integer
        Get
            ' With no wrapped object, or when raise returns after a COM failure, the getter falls
            ' off its end and yields Integer's default of 0. A 0 here therefore cannot tell an
            ' empty simulation from a missing object.
            If Not (dcObj Is Nothing) Then
                Try

                    Return IObj.ProfileCount

                Catch excom As COMException
                    raise("ISimulateData_ProfileCount", excom)
                Finally
                End Try
            End If
        End Get
    End Property

    ''' <summary>
    ''' Default property, so a caller can write data(i). Each read builds a new CSimulationProfile,
    ''' so two reads of the same index give two distinct wrapper objects; compare their contents,
    ''' not their references. The index is not checked here: range handling is left to the COM
    ''' object.
    ''' </summary>
    Default Public Property Profile(ByVal nIdx As Integer) As CSimulationProfile
        Get
            If Not (dcObj Is Nothing) Then
                Try
                    ' Clearing first means that any lastException present once this access
                    ' finishes was not left over from an earlier call.
                    If Not (lastException Is Nothing) Then
                        ClearLastException()
                    End If

                    ' When dcObj is Nothing, or raise returns after a failure, the getter yields
                    ' Nothing rather than a wrapper.
                    Return New CSimulationProfile(IObj.Profile(nIdx))

                Catch excom As COMException
                    raise("ISimulateData_get_Profile", excom)
                Finally
                End Try
            End If
        End Get

        Set(ByVal Value As CSimulationProfile)
            If Not (dcObj Is Nothing) Then
                Try

                    If Not (lastException Is Nothing) Then
                        ClearLastException()
                    End If

                    ' Value must not be Nothing: reading Value.IObj would then throw a
                    ' NullReferenceException, which the COMException handler does not catch. The
                    ' COM object receives the profile's interface, not the .NET wrapper.
                    IObj.Profile(nIdx) = Value.IObj

                Catch excom As COMException
                    raise("ISimulateData_put_Profile", excom)
                Finally
                End Try
            End If
        End Set
    End Property

    Public ReadOnly Property PlotCount() As Integer
        Get
            If Not (dcObj Is Nothing) Then
                Try

                    Return IObj.PlotCount

                Catch excom As COMException
                    raise("ISimulateData_PlotCount", excom)
                Finally
                End Try
            End If
        End Get
    End Property

    ''' <summary>
    ''' Index n goes to the COM object unchanged. With no wrapped object, the getter yields 0.0 and
    ''' the setter does nothing.
    ''' </summary>
    Public Property PlotDepth(ByVal n As Integer) As Double
        Get
            If Not (dcObj Is Nothing) Then
                Try

                    Return IObj.PlotDepth(n)

                Catch excom As COMException
                    raise("ISimulateData_get_PlotDepth", excom)
                Finally
                End Try
            End If

        End Get

        Set(ByVal Value As Double)
            If Not (dcObj Is Nothing) Then
                Try

                    IObj.PlotDepth(n) = Value

                Catch excom As COMException
                    raise("ISimulateData_put_PlotDepth", excom)
                Finally
                End Try
            End If
        End Set
    End Property

    Public ReadOnly Property AltitudeRank() As Integer
        Get
            If Not (dcObj Is Nothing) Then
                Try

                    ' AltitudeRank and Sampling are read-only in this wrapper. Like ProfileCount,
                    ' they yield 0 when no object is wrapped.
                    Return IObj.AltitudeRank

                Catch excom As COMException
                    raise("ISimulateData_AltitudeRank", excom)
                Finally
                End Try
            End If
        End Get
    End Property

    Public ReadOnly Property Sampling() As Integer
        Get
            If Not (dcObj Is Nothing) Then
                Try

                    Return IObj.Sampling

                Catch excom As COMException
                    raise("ISimulateData_Sampling", excom)
                Finally
                End Try
            End If
        End Get
    End Property

    ''' <summary>
    ''' Like every Integer property with a setter below, a write made while dcObj is Nothing is
    ''' discarded without error, and a later read returns 0.
    ''' </summary>
    Public Property SF() As Integer
        Get
            If Not (dcObj Is Nothing) Then
                Try

                    Return IObj.SF

                Catch excom As COMException
                    raise("ISimulateData_get_SF", excom)
                Finally
                End Try
            End If


        End Get

        Set(ByVal Value As Integer)
            If Not (dcObj Is Nothing) Then
                Try

                    IObj.SF = Value

                Catch excom As COMException
                    raise("ISimulateData_put_SF", excom)
                Finally
                End Try
            End If
        End Set
    End Property

    Public Property SurfTime() As Integer
        Get
            If Not (dcObj Is Nothing) Then
                Try

                    Return IObj.SurfTime

                Catch excom As COMException
                    raise("ISimulateData_get_SurfTime", excom)
                Finally
                End Try
            End If


        End Get

        Set(ByVal Value As Integer)
            If Not (dcObj Is Nothing) Then
                Try

                    IObj.SurfTime = Value

                Catch excom As COMException
                    raise("ISimulateData_put_SurfTime", excom)
                Finally
                End Try
            End If
        End Set
    End Property

    ''' <summary>
    ''' Each Warning property maps to the COM property of the same name. The get_ and put_ labels
    ''' let a failure report show which direction failed.
    ''' </summary>
    Public Property WarningDeco() As Integer
        Get
            If Not (dcObj Is Nothing) Then
                Try

                    Return IObj.WarningDeco

                Catch excom As COMException
                    raise("ISimulateData_get_WarningDeco", excom)
                Finally
                End Try
            End If

        End Get

        Set(ByVal Value As Integer)
            If Not (dcObj Is Nothing) Then
                Try

                    IObj.WarningDeco = Value

                Catch excom As COMException
                    raise("ISimulateData_put_WarningDeco", excom)
                Finally
                End Try
            End If

        End Set
    End Property

    Public Property WarningDecoStop() As Integer
        Get
            If Not (dcObj Is Nothing) Then
                Try

                    Return IObj.WarningDecoStop

                Catch excom As COMException
                    raise("ISimulateData_get_WarningDecoStop", excom)
                Finally
                End Try
            End If


        End Get

        Set(ByVal Value As Integer)
            If Not (dcObj Is Nothing) Then
                Try

                    IObj.WarningDecoStop = Value

                Catch excom As COMException
                    raise("ISimulateData_put_WarningDecoStop", excom)
                Finally
                End Try
            End If


        End Set
    End Property

    Public Property WarningAscent() As Integer
        Get
            If Not (dcObj Is Nothing) Then
                Try

                    Return IObj.WarningAscent

                Catch excom As COMException
                    raise("ISimulateData_get_WarningAscent", excom)
                Finally
                End Try
            End If


        End Get

        Set(ByVal Value As Integer)
            If Not (dcObj Is Nothing) Then
                Try

                    IObj.WarningAscent = Value

                Catch excom As COMException
                    raise("ISimulateData_put_WarningAscent", excom)
                Finally
                End Try
            End If

        End Set
    End Property

    Public Property WarningOLI() As Integer
        Get
            If Not (dcObj Is Nothing) Then
                Try

                    Return IObj.WarningOLI

                Catch excom As COMException
                    raise("ISimulateData_get_WarningOLI", excom)
                Finally
                End Try
            End If


        End Get

        Set(ByVal Value As Integer)
            If Not (dcObj Is Nothing) Then
                Try

                    IObj.WarningOLI = Value

                Catch excom As COMException
                    raise("ISimulateData_put_WarningOLI", excom)
                Finally
                End Try
            End If

        End Set
    End Property

    Public Property WarningPO2() As Integer
        Get
            If Not (dcObj Is Nothing) Then
                Try

                    Return IObj.WarningPO2

                Catch excom As COMException
                    raise("ISimulateData_get_WarningPO2", excom)
                Finally
                End Try
            End If


        End Get

        Set(ByVal Value As Integer)
            If Not (dcObj Is Nothing) Then
                Try

                    IObj.WarningPO2 = Value

                Catch excom As COMException
                    raise("ISimulateData_put_WarningPO2", excom)
                Finally
                End Try
            End If


        End Set
    End Property

    Public Property WarningOver() As Integer
        Get
            If Not (dcObj Is Nothing) Then
                Try

                    Return IObj.WarningOver

                Catch excom As COMException
                    raise("ISimulateData_get_WarningOver", excom)
                Finally
                End Try
            End If


        End Get

        Set(ByVal Value As Integer)
            If Not (dcObj Is Nothing) Then
                Try

                    IObj.WarningOver = Value

                Catch excom As COMException
                    raise("ISimulateData_put_WarningOver", excom)
                Finally
                End Try
            End If


        End Set
    End Property

    ''' <summary>
    ''' Returns a new CSimulationInitialData wrapper on each read, or Nothing when no object is
    ''' wrapped or raise returns after a failure.
    ''' </summary>
    Public ReadOnly Property SimulationInitialData() As CSimulationInitialData
        Get
            If Not (dcObj Is Nothing) Then
                Try

                    Return New CSimulationInitialData(IObj.SimulationInitialData)

                Catch excom As COMException
                    raise("ISimulateData_SimulationInitialData", excom)
                Finally
                End Try
            End If

        End Get

    End Property

    ''' <summary>
    ''' Declared without As, so it returns Object. Every normal exit returns a boxed 0, whether the
    ''' COM call ran, failed into raise, or was skipped because dcObj is Nothing, so the result
    ''' carries no success signal.
    ''' </summary>
    Public Function NewPlot(ByVal DiveTime As Integer, ByVal Depth As Double, ByVal TankNo As Integer)
        If Not (dcObj Is Nothing) Then
            Try
                If Not (lastException Is Nothing) Then
                    ClearLastException()
                End If

                IObj.NewPlot(DiveTime, Depth, TankNo)

            Catch excom As COMException
                raise("ISimulateData_NewPlot", excom)
            Finally
            End Try
        End If

        Return 0

    End Function

    ''' <summary>
    ''' This class keeps no plot history of its own; which plot is undone is decided entirely by the
    ''' COM object.
    ''' </summary>
    Public Function UndoPlot()
        If Not (dcObj Is Nothing) Then
            Try
                If Not (lastException Is Nothing) Then
                    ClearLastException()
                End If

                IObj.UndoPlot()

            Catch excom As COMException
                raise("ISimulateData_UndoPlot", excom)
            Finally
            End Try
        End If

        Return 0

    End Function

    ''' <summary>
    ''' Takes no index; which profile is removed is decided by the COM object.
    ''' </summary>
    Public Function DeleteEndProfile()
        If Not (dcObj Is Nothing) Then
            Try
                If Not (lastException Is Nothing) Then
                    ClearLastException()
                End If

                IObj.DeleteEndProfile()

            Catch excom As COMException
                raise("ISimulateData_DeleteEndProfile", excom)
            Finally
            End Try
        End If

        Return 0

    End Function

    ''' <summary>
    ''' The three Booleans are forwarded in the order deco, deco stop, ascent. Because they share
    ''' one type, swapped arguments at a call site still compile.
    ''' </summary>
    Public Function SetWarning(ByVal WarningDeco As Boolean, ByVal WarningDecoStop As Boolean, ByVal WarningAscent As Boolean)
        If Not (dcObj Is Nothing) Then
            Try
                If Not (lastException Is Nothing) Then
                    ClearLastException()
                End If

                IObj.SetWarning(WarningDeco, WarningDecoStop, WarningAscent)

            Catch excom As COMException
                raise("ISimulateData_SetWarning", excom)
            Finally
            End Try
        End If

        Return 0

    End Function

    ''' <summary>
    ''' The reset is done entirely by the COM object; this wrapper keeps no profile state that would
    ''' need clearing.
    ''' </summary>
    Public Function ResetProfile()
        If Not (dcObj Is Nothing) Then
            Try
                If Not (lastException Is Nothing) Then
                    ClearLastException()
                End If

                IObj.ResetProfile()

            Catch excom As COMException
                raise("ISimulateData_ResetProfile", excom)
            Finally
            End Try
        End If

        Return 0

    End Function

    ''' <summary>
    ''' Forwards a time and a new depth only; unlike NewPlot, no tank number is passed.
    ''' </summary>
    Public Function RemakePlot(ByVal DiveTime As Integer, ByVal NewDepth As Double)
        If Not (dcObj Is Nothing) Then
            Try
                If Not (lastException Is Nothing) Then
                    ClearLastException()
                End If

                IObj.RemakePlot(DiveTime, NewDepth)

            Catch excom As COMException
                raise("ISimulateData_RemakePlot", excom)
            Finally
            End Try
        End If

        Return 0

    End Function

    ''' <summary>
    ''' The parameters are Int64, unlike NewPlot's Integer TankNo. If the COM method's parameters
    ''' are narrower, an out-of-range value fails in the conversion with an OverflowException, which
    ''' the COMException handler does not catch.
    ''' </summary>
    Public Function ChangeTankNo(ByVal StartDiveNo As Int64, ByVal NewTankNo As Int64)
        If Not (dcObj Is Nothing) Then
            Try
                If Not (lastException Is Nothing) Then
                    ClearLastException()
                End If

                IObj.ChangeTankNo(StartDiveNo, NewTankNo)

            Catch excom As COMException
                raise("ISimulateData_ChangeTankNo", excom)
            Finally
            End Try
        End If

        Return 0

    End Function

    ''' <summary>
    ''' PGT and OLI follow the same pattern as the Warning properties. A read yields 0 when no
    ''' object is wrapped.
    ''' </summary>
    Public Property PGT() As Integer
        Get
            If Not (dcObj Is Nothing) Then
                Try

                    Return IObj.PGT

                Catch excom As COMException
                    raise("ISimulateData_get_PGT", excom)
                Finally
                End Try
            End If


        End Get

        Set(ByVal Value As Integer)
            If Not (dcObj Is Nothing) Then
                Try

                    IObj.PGT = Value

                Catch excom As COMException
                    raise("ISimulateData_put_PGT", excom)

                Finally
                End Try
            End If


        End Set
    End Property

    Public Property OLI() As Integer
        Get
            If Not (dcObj Is Nothing) Then
                Try


                    Return IObj.OLI

                Catch excom As COMException
                    raise("ISimulateData_get_OLI", excom)
                Finally
                End Try
            End If


        End Get

        Set(ByVal Value As Integer)
            If Not (dcObj Is Nothing) Then
                Try

                    IObj.OLI = Value

                Catch excom As COMException
                    raise("ISimulateData_put_OLI", excom)

                Finally
                End Try
            End If


        End Set
    End Property

    ''' <summary>
    ''' Unlike the getters above, this one seeds Result with 0 and returns it explicitly. For
    ''' example, PGTStart(3) on a wrapper whose dcObj is Nothing returns 0.0 without touching COM;
    ''' so does a failed call after which raise returns.
    ''' </summary>
    Public ReadOnly Property PGTStart(ByVal index As Int64) As Double
        Get
            Dim Result As Double = 0
            If Not (dcObj Is Nothing) Then
                Try

                    Result = IObj.PGTStart(index)

                Catch excom As COMException
                    raise("ISimulationData_get_PGTStart", excom)
                Finally
                End Try
            End If
            Return Result
        End Get
    End Property

    ''' <summary>
    ''' Same shape as PGTStart, reading the end value at the given index.
    ''' </summary>
    Public ReadOnly Property PGTEnd(ByVal index As Int64) As Double
        Get
            Dim Result As Double = 0
            If Not (dcObj Is Nothing) Then
                Try

                    Result = IObj.PGTEnd(index)

                Catch excom As COMException
                    raise("ISimulationData_get_PGTEnd", excom)
                Finally
                End Try
            End If
            Return Result
        End Get
    End Property

    ''' <summary>
    ''' Reads the COM object's CalcParamSize rather than a property named PGTSize, and the raise
    ''' label uses that COM name. The result is 0 when no object is wrapped.
    ''' </summary>
    Public ReadOnly Property PGTSize() As Int64
        Get
            Dim Result As Int64 = 0
            If Not (dcObj Is Nothing) Then
                Try

                    Result = IObj.CalcParamSize

                Catch excom As COMException
                    raise("ISimulationData_get_CalcParamSize", excom)
                Finally
                End Try
            End If
            Return Result
        End Get
    End Property

    ''' <summary>
    ''' Not indexed, unlike PGTStart and PGTEnd; the result is 0.0 under the same missing-object or
    ''' failed-call conditions.
    ''' </summary>
    Public ReadOnly Property OLIStart() As Double
        Get
            Dim Result As Double = 0
            If Not (dcObj Is Nothing) Then
                Try

                    Result = IObj.OLIStart

                Catch excom As COMException
                    raise("ISimulationData_get_OLIStart", excom)
                Finally
                End Try
            End If
            Return Result
        End Get
    End Property

    ''' <summary>
    ''' Mirrors OLIStart for the end value, again defaulting to 0.0.
    ''' </summary>
    Public ReadOnly Property OLIEnd() As Double
        Get
            Dim Result As Double = 0
            If Not (dcObj Is Nothing) Then
                Try

                    Result = IObj.OLIEnd

                Catch excom As COMException
                    raise("ISimulationData_get_OLIEnd", excom)
                Finally
                End Try
            End If
            Return Result
        End Get
    End Property

    ''' <summary>
    ''' 0 when no library object is wrapped or the library call fails.
    ''' </summary>
    Public ReadOnly Property MixMode() As Integer
        Get
            Dim Result As Integer = 0
            If Not (dcObj Is Nothing) Then
                Try

                    Result = IObj.MixMode

                Catch excom As COMException
                    ' The label is spelled MIXMode and raise receives it exactly as written, so
                    ' searches for this failure need that spelling.
                    raise("ISimulationData_get_MIXMode", excom)
                Finally
                End Try
            End If
            Return Result
        End Get
    End Property


End Class
