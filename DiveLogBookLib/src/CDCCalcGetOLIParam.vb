' Wraps a COM calculation object from DC_calcLib and exposes its fields as typed .NET properties.
' A constructor either creates a fresh COM instance or adopts one the caller already holds, and
' stores it in the inherited dcObj field. Every later call reaches the COM object through IObj.
' The caller may then call Initialize with a compartment number and read or write the numeric and
' flag fields. Each accessor skips the COM call when dcObj is Nothing and catches only
' COMException, passing it to the inherited raise routine along with a tag naming the interface
' and member.
Imports DC_calcLib

Public Class CDCCalcGetOLIParam
  Inherits CDC

  ''' <summary>
  ''' Creates a new COM instance. If creation fails with a COMException, bDispErr chooses the path:
  ''' True hands the error to raise, and False only records it in lastException. In both cases dcObj
  ''' stays Nothing, so every member below falls back to its default result.
  ''' </summary>
  Public Sub New(Optional ByVal bDispErr As Boolean = True)
    MyBase.New()
    Try
      dcObj = New DC_calcLib.CalcGetOLIParamClass()
    Catch ex As System.Runtime.InteropServices.COMException
      If bDispErr = True Then
        Call Me.raise("ICalcGetOLIParam_New", ex)
      Else
        MyBase.lastException = ex
      End If
    End Try
  End Sub

  ''' <summary>
  ''' Adopts a COM object the caller already holds instead of creating one. Passing Nothing leaves
  ''' dcObj Nothing, which every member below treats as having no object.
  ''' </summary>
  Public Sub New(ByVal IOLIParam As DC_calcLib.CalcGetOLIParam, Optional ByVal bDispErr As Boolean = True)
    MyBase.New()
    Try
      dcObj = IOLIParam
    Catch ex As System.Runtime.InteropServices.COMException
      If bDispErr = True Then
        Call Me.raise("ICalcGetOLIParam_New", ex)
      Else
        MyBase.lastException = ex
      End If
    End Try
  End Sub

  ''' <summary>
  ''' Casts dcObj to the interface on each access, so every property and Initialize go through this
  ''' cast. When dcObj is Nothing, the cast yields Nothing; the callers guard against that before
  ''' using it.
  ''' </summary>
  Public ReadOnly Property IObj() As DC_calcLib.ICalcGetOLIParam
    Get
      Return CType(dcObj, DC_calcLib.ICalcGetOLIParam)
    End Get
  End Property

  ''' <summary>
  ''' Forwards iCompartment unchanged to the COM Initialize method. Returns True only if that call
  ''' completes. Returns False when there is no COM object, or when a COMException occurs. Unlike
  ''' the constructor, a failure here is stored in lastException whether or not bDispErr asks for
  ''' raise.
  ''' </summary>
  Public Function Initialize(ByVal iCompartment As Integer, Optional ByVal bDispErr As Boolean = True) As Boolean
    Initialize = False
    If dcObj Is Nothing Then Exit Function
    Try
      ' Clears any earlier error first, so that after a successful call lastException holds
      ' nothing stale from a previous call.
      If Not MyBase.lastException Is Nothing Then Call ClearLastException()
      Call Me.IObj.Initialize(iCompartment)
      Initialize = True
    Catch ex As System.Runtime.InteropServices.COMException
      MyBase.lastException = ex
      If bDispErr = True Then
        Call Me.raise("ICalcGetOLIParam_Initialize", ex)
      End If
    End Try
  End Function

  ''' <summary>
  ''' Maps the COM integer flag to a Boolean. Zero reads as False and any other value reads as True;
  ''' writing True always stores 1. For example, a stored 2 reads back as True, but writing that
  ''' True back stores 1.
  ''' </summary>
  Public Property DecoFlag() As Boolean
    Get
      DecoFlag = False
      If dcObj Is Nothing Then Exit Property
      Try
        If (0 = Me.IObj.bDecoFlag) Then
          DecoFlag = False
        Else
          DecoFlag = True
        End If

      Catch ex As System.Runtime.InteropServices.COMException
        ' Property accessors pass errors to raise without setting lastException. If raise returns
        ' normally, the getter yields the False preset above.
        Call Me.raise("ICalcGetOLIParam_get_DecoFlag", ex)
      End Try
    End Get
    Set(ByVal Value As Boolean)
      If dcObj Is Nothing Then Exit Property
      Try
        If (Value = False) Then
          Me.IObj.bDecoFlag = 0
        Else
          Me.IObj.bDecoFlag = 1
        End If
      Catch ex As System.Runtime.InteropServices.COMException
        Call Me.raise("ICalcGetOLIParam_put_DecoFlag", ex)
      End Try
    End Set
  End Property

  ''' <summary>
  ''' All scalar properties below follow one pattern. The getter presets 0 and returns it if there
  ''' is no COM object or if raise returns after a COMException. The setter does nothing without an
  ''' object. Values pass through unchanged, with no range check on this side.
  ''' </summary>
  Public Property MaxDepthSend() As Double
    Get
      MaxDepthSend = 0.0
      If dcObj Is Nothing Then Exit Property
      Try
        MaxDepthSend = Me.IObj.dMaxDepthSend
      Catch ex As System.Runtime.InteropServices.COMException
        Call Me.raise("ICalcGetOLIParam_get_MaxDepthSend", ex)
      End Try
    End Get
    Set(ByVal Value As Double)
      If dcObj Is Nothing Then Exit Property
      Try
        Me.IObj.dMaxDepthSend = Value
      Catch ex As System.Runtime.InteropServices.COMException
        Call Me.raise("ICalcGetOLIParam_put_MaxDepthSend", ex)
      End Try
    End Set
  End Property

  Public Property OLISend() As Double
    Get
      OLISend = 0.0
      If dcObj Is Nothing Then Exit Property
      Try
        OLISend = Me.IObj.dOLISend
      Catch ex As System.Runtime.InteropServices.COMException
        Call Me.raise("ICalcGetOLIParam_get_dOLISend", ex)
      End Try
    End Get
    Set(ByVal Value As Double)
      If dcObj Is Nothing Then Exit Property
      Try
        Me.IObj.dOLISend() = Value
      Catch ex As System.Runtime.InteropServices.COMException
        Call Me.raise("ICalcGetOLIParam_put_dOLISend", ex)
      End Try
    End Set
  End Property

  Public Property Po2Send() As Double
    Get
      Po2Send = 0.0
      If dcObj Is Nothing Then Exit Property
      Try
        Po2Send = Me.IObj.dPo2Send
      Catch ex As System.Runtime.InteropServices.COMException
        Call Me.raise("ICalcGetOLIParam_get_Po2Send", ex)
      End Try
    End Get
    Set(ByVal Value As Double)
      If dcObj Is Nothing Then Exit Property
      Try
        Me.IObj.dPo2Send = Value
      Catch ex As System.Runtime.InteropServices.COMException
        Call Me.raise("ICalcGetOLIParam_put_Po2Send", ex)
      End Try
    End Set
  End Property

  Public Property DecoStopDepthSend() As Integer
    Get
      DecoStopDepthSend = 0
      If dcObj Is Nothing Then Exit Property
      Try
        DecoStopDepthSend = Me.IObj.iDecoStopDepthSend
      Catch ex As System.Runtime.InteropServices.COMException
        Call Me.raise("ICalcGetOLIParam_get_DecoStopDepthSend", ex)
      End Try
    End Get
    Set(ByVal Value As Integer)
      If dcObj Is Nothing Then Exit Property
      Try
        Me.IObj.iDecoStopDepthSend = Value
      Catch ex As System.Runtime.InteropServices.COMException
        Call Me.raise("ICalcGetOLIParam_put_DecoStopDepthSend", ex)
      End Try
    End Set
  End Property

  Public Property DecoStopTime() As Integer
    Get
      DecoStopTime = 0
      If dcObj Is Nothing Then Exit Property
      Try
        DecoStopTime = Me.IObj.iDecoStopTime
      Catch ex As System.Runtime.InteropServices.COMException
        Call Me.raise("ICalcGetOLIParam_get_DecoStopTime", ex)
      End Try
    End Get
    Set(ByVal Value As Integer)
      If dcObj Is Nothing Then Exit Property
      Try
        Me.IObj.iDecoStopTime = Value
      Catch ex As System.Runtime.InteropServices.COMException
        Call Me.raise("ICalcGetOLIParam_put_DecoStopTime", ex)
      End Try
    End Set
  End Property

  Public Property NDLSend() As Integer
    Get
      NDLSend = 0
      If dcObj Is Nothing Then Exit Property
      Try
        NDLSend = Me.IObj.iNDLSend
      Catch ex As System.Runtime.InteropServices.COMException
        Call Me.raise("ICalcGetOLIParam_get_NDLSend", ex)
      End Try
    End Get
    Set(ByVal Value As Integer)
      If dcObj Is Nothing Then Exit Property
      Try
        Me.IObj.iNDLSend = Value
      Catch ex As System.Runtime.InteropServices.COMException
        Call Me.raise("ICalcGetOLIParam_put_NDLSend", ex)
      End Try
    End Set
  End Property

  Public Property OLIGraphsend() As Integer
    Get
      OLIGraphsend = 0
      If dcObj Is Nothing Then Exit Property
      Try
        OLIGraphsend = Me.IObj.iOLIGraphSend
      Catch ex As System.Runtime.InteropServices.COMException
        Call Me.raise("ICalcGetOLIParam_get_OLIGrapthsend", ex)
      End Try
    End Get
    Set(ByVal Value As Integer)
      If dcObj Is Nothing Then Exit Property
      Try
        Me.IObj.iOLIGraphSend = Value
      Catch ex As System.Runtime.InteropServices.COMException
        Call Me.raise("ICalcGetOLIParam_put_OLIGrapthsend", ex)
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
        Call Me.raise("ICalcGetOLIParam_get_PGTGrapthsend", ex)
      End Try
    End Get
    Set(ByVal Value As Integer)
      If dcObj Is Nothing Then Exit Property
      Try
        Me.IObj.iPGTGraphSend = Value
      Catch ex As System.Runtime.InteropServices.COMException
        Call Me.raise("ICalcGetOLIParam_put_PGTGrapthsend", ex)
      End Try
    End Set
  End Property

  Public Property TotalAscentTimeSend() As Integer
    Get
      TotalAscentTimeSend = 0
      If dcObj Is Nothing Then Exit Property
      Try
        TotalAscentTimeSend = Me.IObj.iTotalAscentTimeSend
      Catch ex As System.Runtime.InteropServices.COMException
        Call Me.raise("ICalcGetOLIParam_get_TotalAscentTimeSend", ex)
      End Try
    End Get
    Set(ByVal Value As Integer)
      If dcObj Is Nothing Then Exit Property
      Try
        Me.IObj.iTotalAscentTimeSend = Value
      Catch ex As System.Runtime.InteropServices.COMException
        Call Me.raise("ICalcGetOLIParam_put_TotalAscentTimeSend", ex)
      End Try
    End Set
  End Property

  ''' <summary>
  ''' The default property, so callers can write wrapper(i) to read or set one element of the COM
  ''' array. The index range is not checked here and is left to the COM object.
  ''' </summary>
  Default Public Property PGTSend(ByVal nIndex As Integer) As Double
    Get
      PGTSend = 0.0
      If dcObj Is Nothing Then Exit Property
      Try
        ' The index is converted to an unsigned integer for the COM call. A negative index makes
        ' CUInt throw OverflowException, which the COMException handler does not catch, so that
        ' exception reaches the caller.
        PGTSend = Me.IObj.pdPGTSend(CUInt(nIndex))
      Catch ex As System.Runtime.InteropServices.COMException
        Call Me.raise("ICalcGetOLIParam_get_PGTSend", ex)
      End Try
    End Get
    Set(ByVal Value As Double)
      If dcObj Is Nothing Then Exit Property
      Try
        ' The setter converts the index the same way, so a negative index fails here too before
        ' any COM call.
        Me.IObj.pdPGTSend(CUInt(nIndex)) = Value
      Catch ex As System.Runtime.InteropServices.COMException
        Call Me.raise("ICalcGetOLIParam_put_PGTSend", ex)
      End Try
    End Set
  End Property
End Class
