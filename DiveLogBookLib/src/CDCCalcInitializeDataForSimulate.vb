''' <summary>
''' Holds the data that CDCCalc.InitializeForSimulate hands to the calculator: DC version, a plan
''' whose Sampling and AltitudeRank it reads, a starting PGT for each compartment and a starting
''' OLI. CalcClass reads iCompartment in every mode to size its arrays, but copies PGT and OLI only
''' when the init mode is not 1; mode 1 starts at a 0 percent loading and 0 OLI whatever is stored
''' here. Each member catches only COMException, and getters then return 0 or Nothing.
''' </summary>
Public Class CDCCalcInitializeDataForSimulate
    Inherits CDC

    ''' <summary>
    ''' If creation fails, dcObj is not assigned and the error goes to raise, or with bDispErr False
    ''' only to lastException.
    ''' </summary>
    Public Sub New(Optional ByVal bDispErr As Boolean = True)
        Try
            dcObj = New DC_calcLib.CalcInitializeDataForSimulateClass()
            Exit Sub
        Catch ex As System.Runtime.InteropServices.COMException
            If (bDispErr = True) Then
                Me.raise("ICalcInitializeDataForSimulate_New", ex)
            Else
                Me.lastException = ex
            End If
            Exit Sub
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Stores the given object itself instead of creating one.
    ''' </summary>
    Public Sub New( _
        ByVal ICalcInitializeDataForSimulate As DC_calcLib.CalcInitializeDataForSimulate, _
        Optional ByVal bDispErr As Boolean = True)
        Try
            dcObj = ICalcInitializeDataForSimulate
            Exit Sub
        Catch ex As System.Runtime.InteropServices.COMException
            If (bDispErr = True) Then
                Me.raise("ICalcInitializeDataForSimulate_New", ex)
            Else
                Me.lastException = ex
            End If
            Exit Sub
        Finally
        End Try
    End Sub

    Public ReadOnly Property IObj() As DC_calcLib.ICalcInitializeDataForSimulate
        Get
            Return CType(dcObj, DC_calcLib.ICalcInitializeDataForSimulate)
        End Get
    End Property

    Public Function Initialize( _
            ByVal iCompartment As Integer, _
            Optional ByVal bDispErr As Boolean = True) As Boolean
        Dim bRC As Boolean = False

        If Not (dcObj Is Nothing) Then
            Try
                If Not lastException Is Nothing Then
                    Me.ClearLastException()
                End If
                ' The compartment count must be set here even for mode 1, because CalcClass sizes
                ' its arrays from iCompartment before it checks the mode.
                IObj.Initialize(iCompartment)
                bRC = True
                Exit Try
            Catch ex As System.Runtime.InteropServices.COMException
                Me.lastException = ex
                If (bDispErr = True) Then
                    Me.raise("ICalcInitializeDataForSimulate_Initialize", ex)
                End If
                Exit Try
            Finally
            End Try
        End If

        Return bRC
    End Function

    ''' <summary>
    ''' A result of 0 would leave UpdatePGT and the tissue getters working on zero compartments.
    ''' </summary>
    Public ReadOnly Property iCompartment() As Integer
        Get
            Dim iCompartment_ As Integer = 0

            If (dcObj IsNot Nothing) Then
                Try
                    iCompartment_ = IObj.iCompartment
                    Exit Try
                Catch ex As System.Runtime.InteropServices.COMException
                    Me.raise("ICalcInitializeDataForSimulate_get_iCompartmant", ex)
                    Exit Try
                Finally
                End Try
            End If
            Return iCompartment_
        End Get
    End Property

    ''' <summary>
    ''' CalcClass copies this unchanged into its own DCVersion.
    ''' </summary>
    Public Property DCVersion() As Integer
        Get
            Dim DCVersion_ As Integer = 0

            If (dcObj IsNot Nothing) Then
                Try
                    DCVersion_ = IObj.iDCVersion
                    Exit Try
                Catch ex As System.Runtime.InteropServices.COMException
                    Me.raise("ICalcInitializeDataForSimulate_get_iDCVersion", ex)
                    Exit Try
                Finally
                End Try
            End If

            Return DCVersion_
        End Get
        Set(ByVal Value As Integer)
            If (dcObj IsNot Nothing) Then
                Try
                    IObj.iDCVersion = Value
                    Exit Property
                Catch ex As System.Runtime.InteropServices.COMException
                    Me.raise("ICalcInitializeDataForSimulate_put_iDCVersion", ex)
                    Exit Property
                Finally
                End Try
            End If
        End Set
    End Property

    Public Property SimulationData() As CSimulationData
        Get
            Dim SimulationData_ As CSimulationData = Nothing

            If (dcObj IsNot Nothing) Then
                Try
                    ' Each get builds a new CSimulationData wrapper around the stored plan.
                    SimulationData_ = New CSimulationData(IObj.SimulationData)
                    Exit Try
                Catch ex As System.Runtime.InteropServices.COMException
                    Me.raise("ICalcInitializeDataForSimulate_get_SimulationData", ex)
                    Exit Try
                Finally
                End Try
            End If
            Return SimulationData_
        End Get
        Set(ByVal Value As CSimulationData)
            If (dcObj IsNot Nothing) Then
                Try
                    ' CalcClass does not keep this plan; it reads only its Sampling and
                    ' AltitudeRank once. A Nothing Value throws NullReferenceException, which is
                    ' not caught.
                    IObj.SimulationData = Value.IObj
                    Exit Property
                Catch ex As System.Runtime.InteropServices.COMException
                    Me.raise("ICalcInitializeDataForSimulate_put_SimulationData", ex)
                    Exit Property
                Finally
                End Try
            End If
        End Set
    End Property

    ''' <summary>
    ''' Used only when the init mode is not 1; otherwise the calculator starts its OLI at 0.
    ''' </summary>
    Public Property OLI() As Double
        Get
            Dim OLI_ As Double = 0

            If (dcObj IsNot Nothing) Then
                Try
                    OLI_ = IObj.dOLI
                    Exit Try
                Catch ex As System.Runtime.InteropServices.COMException
                    Me.raise("ICalcInitializeDataForSimulate_get_dOLI", ex)
                    Exit Try
                Finally
                End Try
            End If
            Return OLI_
        End Get
        Set(ByVal Value As Double)
            If (dcObj IsNot Nothing) Then
                Try
                    IObj.dOLI = Value
                    Exit Property
                Catch ex As System.Runtime.InteropServices.COMException
                    Me.raise("ICalcInitializeDataForSimulate_put_dOLI", ex)
                    Exit Property
                Finally
                End Try
            End If
        End Set
    End Property

    ''' <summary>
    ''' Default property; values are loadings in percent, read for indices 0 to iCompartment - 1
    ''' only when the init mode is not 1. Example: in mode 0 or 2, obj(0) = 35 starts compartment 0
    ''' at a 35 percent loading for the plan's altitude rank.
    ''' </summary>
    Default Public Property PGT(ByVal nIndex As Integer) As Double
        Get
            Dim pgtv As Double = 0

            If (dcObj IsNot Nothing) Then
                Try
                    pgtv = IObj.pdPGT(nIndex)
                    Exit Try
                Catch ex As System.Runtime.InteropServices.COMException
                    Me.raise("ICalcInitializeDataForSimulate_get_PGT", ex)
                    Exit Try
                Finally
                End Try
            End If
            Return pgtv
        End Get
        Set(ByVal Value As Double)
            If (dcObj IsNot Nothing) Then
                Try
                    IObj.pdPGT(nIndex) = Value
                    Exit Property
                Catch ex As System.Runtime.InteropServices.COMException
                    Me.raise("ICalcInitializeDataForSimulate_put_PGT", ex)
                    Exit Property
                Finally
                End Try
            End If
        End Set
    End Property

End Class
