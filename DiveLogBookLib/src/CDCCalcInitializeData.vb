''' <summary>
''' Holds the data that CDCCalc.Initialize hands to the calculator: DC version, the log whose
''' Sampling and AltitudeRank it reads, a starting PGT for each compartment and a starting OLI. A
''' caller fills this object and passes it on; CalcClass copies the PGT and OLI values at
''' Initialize, so changing them afterwards has no effect until the next Initialize. Each member
''' catches only COMException, and getters then return 0 or Nothing.
''' </summary>
Public Class CDCCalcInitializeData
    Inherits CDC

    ''' <summary>
    ''' If creation fails, dcObj is not assigned and the error goes to raise, or with bDispErr False
    ''' only to lastException.
    ''' </summary>
    Public Sub New(Optional ByVal bDispErr As Boolean = True)
        Try
            dcObj = New DC_calcLib.CalcInitializeDataClass()
            Exit Sub
        Catch ex As System.Runtime.InteropServices.COMException
            If (bDispErr = True) Then
                Me.raise("ICalcInitializeData_New", ex)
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
            ByVal ICalcInitializeData As DC_calcLib.CalcInitializeData, _
            Optional ByVal bDispErr As Boolean = True)
        Try
            dcObj = ICalcInitializeData
            Exit Sub
        Catch ex As System.Runtime.InteropServices.COMException
            If (bDispErr = True) Then
                Me.raise("ICalcInitializeData_New", ex)
            Else
                Me.lastException = ex
            End If
            Exit Sub
        Finally
        End Try
    End Sub

    Public ReadOnly Property IObj() As DC_calcLib.ICalcInitializeData
        Get
            Return CType(dcObj, DC_calcLib.ICalcInitializeData)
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
                ' CalcClass sizes its starting loadings from iCompartment and reads pdPGT(0) to
                ' pdPGT(iCompartment - 1), so each index in that range must be filled.
                IObj.Initialize(iCompartment)
                bRC = True
                Exit Try
            Catch ex As System.Runtime.InteropServices.COMException
                Me.lastException = ex
                If (bDispErr = True) Then
                    Me.raise("ICalcInitializeData_Initialize", ex)
                End If
                Exit Try
            Finally
            End Try
        End If

        Return bRC
    End Function

    ''' <summary>
    ''' A result of 0 would give CalcClass empty tissue arrays.
    ''' </summary>
    Public ReadOnly Property iCompartment() As Integer
        Get
            Dim iCompartment_ As Integer = 0

            If (dcObj IsNot Nothing) Then
                Try
                    iCompartment_ = IObj.iCompartment
                    Exit Try
                Catch ex As System.Runtime.InteropServices.COMException
                    Me.raise("ICalcInitializeData_get_iCompartmant", ex)
                    Exit Try
                Finally
                End Try
            End If
            Return iCompartment_
        End Get
    End Property

    ''' <summary>
    ''' CalcClass.Initialize copies this unchanged into its own DCVersion.
    ''' </summary>
    Public Property DCVersion() As Integer
        Get
            Dim DCVersion_ As Integer = 0

            If (dcObj IsNot Nothing) Then
                Try
                    DCVersion_ = IObj.iDCVersion
                    Exit Try
                Catch ex As System.Runtime.InteropServices.COMException
                    Me.raise("ICalcInitializeData_get_iDCVersion", ex)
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
                    Me.raise("ICalcInitializeData_put_iDCVersion", ex)
                    Exit Property
                Finally
                End Try
            End If
        End Set
    End Property

    Public Property LogData() As CLogData
        Get
            Dim logDataV As CLogData = Nothing

            If (dcObj IsNot Nothing) Then
                Try
                    ' Each get builds a new CLogData wrapper around the stored log.
                    logDataV = New CLogData(IObj.LogData)
                    Exit Try
                Catch ex As System.Runtime.InteropServices.COMException
                    Me.raise("ICalcInitializeData_get_LogData", ex)
                    Exit Try
                Finally
                End Try
            End If
            Return logDataV
        End Get
        Set(ByVal Value As CLogData)
            If (dcObj IsNot Nothing) Then
                Try
                    ' CalcClass keeps this log reference and reads its Sampling and AltitudeRank
                    ' at Initialize; a Nothing Value throws NullReferenceException, which is not
                    ' caught.
                    IObj.LogData = Value.IObj
                    Exit Property
                Catch ex As System.Runtime.InteropServices.COMException
                    Me.raise("ICalcInitializeData_put_LogData", ex)
                    Exit Property
                Finally
                End Try
            End If
        End Set
    End Property

    ''' <summary>
    ''' Default property, so obj(i) reads or sets the starting loading of compartment i in percent;
    ''' CalcClass converts it to tissue pressure for the log's altitude rank when it resets.
    ''' </summary>
    Default Public Property PGT(ByVal nIndex As Integer) As Double
        Get
            Dim pgtv As Double = 0

            If (dcObj IsNot Nothing) Then
                Try
                    pgtv = IObj.pdPGT(nIndex)
                    Exit Try
                Catch ex As System.Runtime.InteropServices.COMException
                    Me.raise("ICalcInitializeData_get_PGT", ex)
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
                    Me.raise("ICalcInitializeData_put_PGT", ex)
                    Exit Property
                Finally
                End Try
            End If
        End Set
    End Property

    ''' <summary>
    ''' CalcClass copies this starting OLI and adds to its own copy, so this value does not change
    ''' as the dive is computed.
    ''' </summary>
    Public Property OLI() As Double
        Get
            Dim OLI_ As Double = 0

            If (dcObj IsNot Nothing) Then
                Try
                    OLI_ = IObj.dOLI
                    Exit Try
                Catch ex As System.Runtime.InteropServices.COMException
                    Me.raise("ICalcInitializeData_get_OLI", ex)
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
                    Me.raise("ICalcInitializeData_put_OLI", ex)
                    Exit Property
                Finally
                End Try
            End If
        End Set
    End Property

End Class
