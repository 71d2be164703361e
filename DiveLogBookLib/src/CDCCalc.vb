''' <summary>
''' Wraps one DC_calcLib.CalcClass instance, so every call here works on the same calculator state.
''' Initialize or InitializeForSimulate seeds the starting loadings and OLI. GetOLI and
''' GetOLISurface advance that state; CalcPGT, CalcPGTSim, UpdatePGT and the GetTissueAt calls
''' rebuild it from the seed and replay a profile; GetTissueData reads it as it stands. Each member
''' unwraps its C* arguments through IObj, wraps results in new C* objects and catches only
''' COMException, returning False, Nothing or 0 when a call fails.
''' </summary>
Public Class CDCCalc
    Inherits CDC

    ''' <summary>
    ''' If creating the calculator throws a COMException, dcObj is not assigned; the error goes to
    ''' raise, or with bDispErr False it is only kept in lastException.
    ''' </summary>
    Public Sub New(Optional ByVal bDispErr As Boolean = True)
        Try
            dcObj = New DC_calcLib.CalcClass()
            Exit Sub
        Catch ex As System.Runtime.InteropServices.COMException
            If (bDispErr = True) Then
                Me.raise("ICalc_New", ex)
            Else
                Me.lastException = ex
            End If
            Exit Sub
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Every member goes through this cast, so dcObj must hold an ICalc implementation.
    ''' </summary>
    Public ReadOnly Property IObj() As DC_calcLib.ICalc
        Get
            Return CType(dcObj, DC_calcLib.ICalc)
        End Get
    End Property

    ''' <summary>
    ''' Returns True only when the component accepted the data. objCalcInitData must not be
    ''' Nothing: the NullReferenceException from its IObj is not a COMException and is not caught.
    ''' </summary>
    Public Function Initialize( _
        ByVal strModel As String, _
        ByVal objCalcInitData As CDCCalcInitializeData, _
        Optional ByVal bDispErr As Boolean = True) As Boolean
        Dim bRC As Boolean = False

        If Not (dcObj Is Nothing) Then
            Try
                ' Clearing first means lastException afterwards describes only this call.
                If Not lastException Is Nothing Then
                    Me.ClearLastException()
                End If
                ' CalcClass copies the DC version, sampling and starting PGT and OLI from the data
                ' and resets its tissues to them; the compartment count given here also fixes the
                ' array length that UpdatePGT and the tissue getters use later.
                IObj.Initialize(strModel, objCalcInitData.IObj)
                bRC = True
                Exit Try
            Catch ex As System.Runtime.InteropServices.COMException
                ' Here lastException is stored whatever bDispErr is, so a False return can be
                ' checked against it.
                Me.lastException = ex
                If (bDispErr = True) Then
                    Me.raise("ICalc_Initialize", ex)
                End If
                Exit Try
            Finally
            End Try
        End If

        Return bRC
    End Function

    Public Function InitializeForSimulate( _
        ByVal strModel As String, _
        ByVal objCalcInitData As CDCCalcInitializeDataForSimulate, _
        ByVal nInitMode As Integer, _
        Optional ByVal bDispErr As Boolean = True) As Boolean
        Dim bRC As Boolean = False

        If Not (dcObj Is Nothing) Then
            Try
                If Not lastException Is Nothing Then
                    Me.ClearLastException()
                End If
                ' With mode 1 the calculator ignores the stored PGT and OLI and starts from a 0
                ' percent loading; it does not replace the log that LogData returns.
                IObj.InitializeForSimulate(strModel, objCalcInitData.IObj, nInitMode)
                bRC = True
                Exit Try
            Catch ex As System.Runtime.InteropServices.COMException
                Me.lastException = ex
                If (bDispErr = True) Then
                    Me.raise("ICalc_InitializeForSimulate", ex)
                End If
                Exit Try
            Finally
            End Try
        End If

        Return bRC
    End Function

    ''' <summary>
    ''' Each successful call advances the shared state by one sampling interval at the given depth
    ''' and gas, so calling it twice for one sample loads the tissues twice. Example: with 20-second
    ''' sampling each call adds 20 / 60, about 0.33 minutes.
    ''' </summary>
    Public Function GetOLI(ByVal lAlt As Integer, ByVal bFreshWater As Boolean, ByVal dDepth As Double, ByVal iFN2 As Integer, ByVal iFO2 As Integer, Optional ByVal bDispErr As Boolean = True) As CDCCalcGetOLIParam
        Dim objRet As CDCCalcGetOLIParam = Nothing

        If (dcObj IsNot Nothing) Then
            Try
                If Not lastException Is Nothing Then
                    Me.ClearLastException()
                End If
                objRet = New CDCCalcGetOLIParam(IObj.GetOLI(lAlt, bFreshWater, dDepth, iFN2, iFO2), bDispErr)
                Exit Try
            Catch ex As System.Runtime.InteropServices.COMException
                ' In this method lastException is set only when bDispErr is False.
                If (bDispErr = True) Then
                    Me.raise("ICalc_GetOLI", ex)
                Else
                    Me.lastException = ex
                End If
                Exit Try
            Finally
            End Try
        Else
            ' With no calculator, raise gets no exception and Nothing is returned.
            If (bDispErr = True) Then
                Me.raise("ICalc_GetOLI")
            End If
        End If

        Return objRet
    End Function

    ''' <summary>
    ''' Each call adds one minute on air at the surface; bIs2MixMode is passed on but CalcClass does
    ''' not read it. Example: 135 desaturation minutes come back as 2 hours 15 minutes.
    ''' </summary>
    Public Function GetOLISurface(ByVal iAlt As Integer, ByVal bIs2MixMode As Integer, Optional ByVal bDispErr As Boolean = True) As CDCCalcGetOLISurfaceParam
        Dim objRet As CDCCalcGetOLISurfaceParam = Nothing

        If (dcObj IsNot Nothing) Then
            Try
                If Not lastException Is Nothing Then
                    Me.ClearLastException()
                End If
                objRet = New CDCCalcGetOLISurfaceParam(IObj.GetOLISurface(iAlt, bIs2MixMode), bDispErr)
                Exit Try
            Catch ex As System.Runtime.InteropServices.COMException
                If (bDispErr = True) Then
                    Me.raise("ICalc_GetOLISurface", ex)
                Else
                    Me.lastException = ex
                End If
                Exit Try
            Finally
            End Try
        Else
            If (bDispErr = True) Then
                Me.raise("ICalc_GetOLISurface")
            End If
        End If

        Return objRet
    End Function

    Public Function CalcPGT( _
        ByVal objLogDataPre As CLogData, _
        ByVal objLogData As CLogData, _
        ByVal compartment As Long, _
        Optional ByVal bDispErr As Boolean = True) As Boolean
        Dim bRC As Boolean = False

        If Not (dcObj Is Nothing) Then
            Try
                If Not lastException Is Nothing Then
                    Me.ClearLastException()
                End If
                If Not objLogDataPre Is Nothing Then
                    ' CInt throws OverflowException for a count outside Integer range, and a
                    ' Nothing objLogData throws NullReferenceException; neither is a COMException,
                    ' so both escape.
                    IObj.CalcPGT(objLogDataPre.IObj, objLogData.IObj, CInt(compartment))
                Else
                    IObj.CalcPGT(Nothing, objLogData.IObj, CInt(compartment))
                End If
                ' The results are written into objLogData's own object, and the calculator is left
                ' at the end of that dive, which GetTissueData then reports.
                bRC = True
                Exit Try
            Catch ex As System.Runtime.InteropServices.COMException
                Me.lastException = ex
                If (bDispErr = True) Then
                    Me.raise("ICalc_CalcPGT", ex)
                End If
                Exit Try
            Finally
            End Try
        End If

        Return bRC
    End Function

    Public Function CalcPGTSim( _
        ByVal objSimList As CSimulationList, _
        ByVal index As Long, _
        ByVal compartment As Long, _
        Optional ByVal bDispErr As Boolean = True) As Boolean
        Dim bRC As Boolean = False

        If Not (dcObj Is Nothing) Then
            Try
                If Not lastException Is Nothing Then
                    Me.ClearLastException()
                End If
                ' Plans from index to the end of the list are recomputed, each later one after its
                ' SurfTime surface minutes, so editing one plan changes the start and end values
                ' of every plan after it.
                IObj.CalcPGTSim(objSimList.IObj, CInt(index), CInt(compartment))
                bRC = True
                Exit Try
            Catch ex As System.Runtime.InteropServices.COMException
                Me.lastException = ex
                If (bDispErr = True) Then
                    Me.raise("ICalc_CalcPGTSim", ex)
                End If
                Exit Try
            Finally
            End Try
        End If

        Return bRC
    End Function

    Public Function UpdatePGT( _
        ByVal objSimData As CSimulationData, _
        Optional ByVal bDispErr As Boolean = True) As Boolean
        Dim bRC As Boolean = False

        If Not (dcObj Is Nothing) Then
            Try
                If Not lastException Is Nothing Then
                    Me.ClearLastException()
                End If
                ' The compartment count used is the tissue array length from the last initialize
                ' call.
                IObj.UpdatePGT(objSimData.IObj)
                bRC = True
                Exit Try
            Catch ex As System.Runtime.InteropServices.COMException
                Me.lastException = ex
                If (bDispErr = True) Then
                    Me.raise("ICalc_UpdatePGT", ex)
                End If
                Exit Try
            Finally
            End Try
        End If

        Return bRC
    End Function

    Public Function GetTissueAt( _
        ByVal objSimData As CSimulationData, _
        ByVal index As Long, _
        Optional ByVal bDispErr As Boolean = True) As CTissue
        Dim objRet As CTissue = Nothing

        If Not (dcObj Is Nothing) Then
            Try
                If Not lastException Is Nothing Then
                    Me.ClearLastException()
                End If
                ' The calculator resets to the seed and replays samples 1 to index, discarding any
                ' state built by GetOLI or GetOLISurface. Example: index 0 gives the starting
                ' tissue, index 3 the tissue after three intervals.
                objRet = New CTissue(IObj.GetTissueAt(objSimData.IObj, CInt(index)))
                Exit Try
            Catch ex As System.Runtime.InteropServices.COMException
                Me.lastException = ex
                If (bDispErr = True) Then
                    Me.raise("ICalc_GetTissueAt", ex)
                End If
                Exit Try
            Finally
            End Try
        End If

        Return objRet
    End Function

    Public Function GetTissueAtForLogData( _
        ByVal objLogData As CLogData, _
        ByVal index As Long, _
        Optional ByVal bDispErr As Boolean = True) As CTissue
        Dim objRet As CTissue = Nothing

        If Not (dcObj Is Nothing) Then
            Try
                If Not lastException Is Nothing Then
                    Me.ClearLastException()
                End If
                objRet = New CTissue(IObj.GetTissueAtForLogData(objLogData.IObj, CInt(index)))
                Exit Try
            Catch ex As System.Runtime.InteropServices.COMException
                Me.lastException = ex
                If (bDispErr = True) Then
                    Me.raise("ICalc_GetTissueAtForLogData", ex)
                End If
                Exit Try
            Finally
            End Try
        End If

        Return objRet
    End Function

    Public Function GetTissueLast( _
        ByVal objSimData As CSimulationData, _
        Optional ByVal bDispErr As Boolean = True) As CTissue
        Dim objRet As CTissue = Nothing

        If Not (dcObj Is Nothing) Then
            Try
                If Not lastException Is Nothing Then
                    Me.ClearLastException()
                End If
                ' This replays to ProfileCount - 1 like RunSim, so it matches the plan's PGTEnd up
                ' to the rounding of CInt.
                objRet = New CTissue(IObj.GetTissueLast(objSimData.IObj))
                Exit Try
            Catch ex As System.Runtime.InteropServices.COMException
                Me.lastException = ex
                If (bDispErr = True) Then
                    Me.raise("ICalc_GetTissueLast", ex)
                End If
                Exit Try
            Finally
            End Try
        End If

        Return objRet
    End Function

    Public ReadOnly Property DCVersion() As Integer
        Get
            Dim DCVersion_ As Integer

            If (dcObj IsNot Nothing) Then
                Try
                    DCVersion_ = IObj.DCVersion
                    Exit Try
                Catch ex As System.Runtime.InteropServices.COMException
                    ' No bDispErr here and lastException is untouched: a COMException always goes
                    ' to raise and 0 is returned.
                    Me.raise("ICalc_DCVersion", ex)
                    Exit Try
                Finally
                End Try
            End If
            Return DCVersion_
        End Get
    End Property

    Public ReadOnly Property LogData() As CLogData
        Get
            Dim logDataV As CLogData = Nothing

            If (dcObj IsNot Nothing) Then
                Try
                    If Not lastException Is Nothing Then
                        Me.ClearLastException()
                    End If
                    ' This is the log from the last Initialize; InitializeForSimulate does not
                    ' replace it.
                    logDataV = New CLogData(IObj.LogData)
                    Exit Try
                Catch ex As System.Runtime.InteropServices.COMException
                    Me.raise("ICalc_LogData", ex)
                    Exit Try
                Finally
                End Try
            End If
            Return logDataV
        End Get
    End Property

    Public Function GetTissueData() As CTissue
        Dim objRet As CTissue = Nothing
        If Not (dcObj Is Nothing) Then
            Try
                If Not lastException Is Nothing Then
                    Me.ClearLastException()
                End If
                ' No reset happens, so the result depends on the calls made since the last
                ' initialize.
                objRet = New CTissue(IObj.GetTissueData)
                Exit Try
            Catch ex As System.Runtime.InteropServices.COMException
                Me.raise("ICalc_GetTissueData", ex)
                Exit Try
            Finally
            End Try
        End If
        Return objRet
    End Function

End Class
