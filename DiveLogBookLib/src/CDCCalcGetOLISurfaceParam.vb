' Wraps the surface-parameter COM object from DC_calcLib with the same construct, optionally
' Initialize, then get-or-set flow as the dive-parameter wrapper. All access goes through the
' inherited dcObj field via IObj. Its fields are a single double, hour and minute integers, two
' graph integers, and an indexed array of doubles. Each accessor does nothing when dcObj is
' Nothing and forwards a COMException to raise with a tag naming the interface and member.
Imports DC_calcLib

Public Class CDCCalcGetOLISurfaceParam
  Inherits CDC

  ''' <summary>
  ''' Creates a fresh COM instance. On a COMException, bDispErr picks between raise and only
  ''' recording the error in lastException, and dcObj stays Nothing.
  ''' </summary>
  Public Sub New(Optional ByVal bDispErr As Boolean = True)
    MyBase.New()
    Try
      dcObj = New DC_calcLib.CalcGetOLISurfaceParamClass()
    Catch ex As System.Runtime.InteropServices.COMException
      If bDispErr = True Then
        Call Me.raise("ICalcGetOLISurfaceParam_New", ex)
      Else
        MyBase.lastException = ex
      End If
    End Try
  End Sub

  ''' <summary>
  ''' Adopts an existing COM object; a Nothing argument leaves every member returning its default.
  ''' </summary>
  Public Sub New(ByVal IOLIParam As DC_calcLib.CalcGetOLISurfaceParam, Optional ByVal bDispErr As Boolean = True)
    MyBase.New()
    Try
      dcObj = IOLIParam
    Catch ex As System.Runtime.InteropServices.COMException
      If bDispErr = True Then
        Call Me.raise("ICalcGetOLISurfaceParam_New", ex)
      Else
        MyBase.lastException = ex
      End If
    End Try
  End Sub

  Public ReadOnly Property IObj() As DC_calcLib.ICalcGetOLISurfaceParam
    Get
      Return CType(dcObj, DC_calcLib.ICalcGetOLISurfaceParam)
    End Get
  End Property

  ''' <summary>
  ''' Returns True only when the COM Initialize call completes. It first clears any stale
  ''' lastException, and on a COMException it records the error even when bDispErr is False.
  ''' </summary>
  Public Function Initialize(ByVal iCompartment As Integer, Optional ByVal bDispErr As Boolean = True) As Boolean
    Initialize = False
    If dcObj Is Nothing Then Exit Function
    Try
      If Not MyBase.lastException Is Nothing Then Call ClearLastException()
      Call Me.IObj.Initialize(iCompartment)
      Initialize = True
    Catch ex As System.Runtime.InteropServices.COMException
      MyBase.lastException = ex
      If bDispErr = True Then
        Call Me.raise("ICalcGetOLISurfaceParam_Initialize", ex)
      End If
    End Try
  End Function

  Public Property OLISend() As Double
    Get
      OLISend = 0.0
      If dcObj Is Nothing Then Exit Property
      Try
        OLISend = Me.IObj.dOLISend
      Catch ex As System.Runtime.InteropServices.COMException
        Call Me.raise("ICalcGetOLISurfaceParam_get_OLISend", ex)
      End Try
    End Get
    Set(ByVal Value As Double)
      If dcObj Is Nothing Then Exit Property
      Try
        Me.IObj.dOLISend() = Value
      Catch ex As System.Runtime.InteropServices.COMException
        Call Me.raise("ICalcGetOLISurfaceParam_put_OLISend", ex)
      End Try
    End Set
  End Property

  ''' <summary>
  ''' DstHour and DstMin are separate integers written to the COM object as given. Neither is
  ''' checked here, and neither is carried into the other.
  ''' </summary>
  Public Property DstHour() As Integer
    Get
      DstHour = 0
      If dcObj Is Nothing Then Exit Property
      Try
        DstHour = Me.IObj.iDstHour
      Catch ex As System.Runtime.InteropServices.COMException
        Call Me.raise("ICalcGetOLISurfaceParam_get_DstHour", ex)
      End Try
    End Get
    Set(ByVal Value As Integer)
      If dcObj Is Nothing Then Exit Property
      Try
        Me.IObj.iDstHour = Value
      Catch ex As System.Runtime.InteropServices.COMException
        Call Me.raise("ICalcGetOLISurfaceParam_put_DstHour", ex)
      End Try
    End Set
  End Property

  Public Property DstMin() As Integer
    Get
      DstMin = 0
      If dcObj Is Nothing Then Exit Property
      Try
        DstMin = Me.IObj.iDstMin
      Catch ex As System.Runtime.InteropServices.COMException
        Call Me.raise("ICalcGetOLISurfaceParam_get_DstMin", ex)
      End Try
    End Get
    Set(ByVal Value As Integer)
      If dcObj Is Nothing Then Exit Property
      Try
        Me.IObj.iDstMin = Value
      Catch ex As System.Runtime.InteropServices.COMException
        Call Me.raise("ICalcGetOLISurfaceParam_put_DstMin", ex)
      End Try
    End Set
  End Property

  ''' <summary>
  ''' Getters in this class preset 0 and return it when there is no COM object or when raise returns
  ''' after a COMException. Setters do nothing without an object.
  ''' </summary>
  Public Property OLIGraphsend() As Integer
    Get
      OLIGraphsend = 0
      If dcObj Is Nothing Then Exit Property
      Try
        OLIGraphsend = Me.IObj.iOLIGraphSend
      Catch ex As System.Runtime.InteropServices.COMException
        Call Me.raise("ICalcGetOLISurfaceParam_get_OLIGrapthsend", ex)
      End Try
    End Get
    Set(ByVal Value As Integer)
      If dcObj Is Nothing Then Exit Property
      Try
        Me.IObj.iOLIGraphSend = Value
      Catch ex As System.Runtime.InteropServices.COMException
        Call Me.raise("ICalcGetOLISurfaceParam_put_OLIGrapthsend", ex)
      End Try
    End Set
  End Property

  Public Property PGTGraphsend() As Integer
    Get
      PGTGraphsend = 0
      If dcObj Is Nothing Then Exit Property
      Try
        PGTGraphsend = Me.IObj.iPGTGraphSend
      Catch ex As System.Runtime.InteropServices.COMException
        Call Me.raise("ICalcGetOLISurfaceParam_get_PGTGrapthsend", ex)
      End Try
    End Get
    Set(ByVal Value As Integer)
      If dcObj Is Nothing Then Exit Property
      Try
        Me.IObj.iPGTGraphSend = Value
      Catch ex As System.Runtime.InteropServices.COMException
        Call Me.raise("ICalcGetOLISurfaceParam_put_PGTGrapthsend", ex)
      End Try
    End Set
  End Property

  ''' <summary>
  ''' The default indexer over the COM array, so callers can write wrapper(i). The index goes
  ''' through CUInt, so a negative value throws OverflowException before the COM call, and that
  ''' exception is not caught by the COMException handler.
  ''' </summary>
  Default Public Property PGTSend(ByVal nIndex As Integer) As Double
    Get
      PGTSend = 0.0
      If dcObj Is Nothing Then Exit Property
      Try
        PGTSend = Me.IObj.pdPGTSend(CUInt(nIndex))
      Catch ex As System.Runtime.InteropServices.COMException
        Call Me.raise("ICalcGetOLISurfaceParam_get_PGTSend", ex)
      End Try
    End Get
    Set(ByVal Value As Double)
      If dcObj Is Nothing Then Exit Property
      Try
        Me.IObj.pdPGTSend(CUInt(nIndex)) = Value
      Catch ex As System.Runtime.InteropServices.COMException
        Call Me.raise("ICalcGetOLISurfaceParam_put_PGTSend", ex)
      End Try
    End Set
  End Property
End Class
