' Wraps two COM objects from DC_typesLib, one holding unit settings, dive offsets and a maximum
' depth, the other describing print templates, in .NET classes that inherit CDC. Each class keeps
' its COM object in the inherited dcObj field and reads it through its IObj property, which casts
' dcObj to the matching interface. Every accessor follows the same steps: do nothing if dcObj is
' Nothing, otherwise forward to the interface, and pass any COMException to the inherited raise
' together with a tag naming the interface member.
Imports Microsoft.VisualBasic
Imports System
Imports System.Runtime.InteropServices

''' <summary>
''' Exposes unit choices and dive offsets as plain Integers, so callers compare them against the
''' Unit codes themselves.
''' </summary>
Public Class CEnvData
    Inherits CDC

    ''' <summary>
    ''' Unit codes stored in the Unit* properties: 0 is the metric unit of each pair, 1 the other.
    ''' </summary>
    Public Enum Unit
        ''' <summary>
        ''' Values repeat across pairs, so Unit.M = Unit.BAR is True. Test a property only against
        ''' its own pair: UnitPressure = Unit.PSI checks for 1.
        ''' </summary>
        M = 0
        FT = 1
        BAR = 0
        PSI = 1
        CENTIGRADE = 0
        FAHRENHEIT = 1
        LITER = 0
        CUFT = 1
        KG = 0
        POUND = 1
    End Enum

    'IEnvData Property
    Public ReadOnly Property IObj() As DC_typesLib.IEnvData
        Get
            ' A typed field is never kept; each call casts dcObj again, so a later change to dcObj
            ' takes effect at once.
            Return CType(dcObj, DC_typesLib.IEnvData)
        End Get
    End Property

    ''' <summary>
    ''' If creating the COM object fails with a COMException, raise gets it and dcObj stays Nothing,
    ''' so every property on this instance does nothing.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Try
            dcObj = New DC_typesLib.EnvDataClass
        Catch ex As COMException
            raise("IEnvData_New", ex)
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Keeps a reference to the caller's object rather than creating one, so changes made here are
    ''' visible to anyone else holding objEnvData. If objEnvData is Nothing, dcObj stays Nothing and
    ''' all properties do nothing.
    ''' </summary>
    Public Sub New(ByVal objEnvData As DC_typesLib.EnvData)
        MyBase.New()
        Try
            dcObj = objEnvData
        Catch ex As COMException
            raise("IEnvData_New", ex)
        Finally
        End Try
    End Sub

    Public Property UnitLength() As Integer
        Get
            ' With no COM object the getter has no Return on this path, so VB yields the default
            ' 0. The same holds if raise returns instead of throwing.
            If Not (dcObj Is Nothing) Then
                Try
                    Return IObj.UnitLength
                Catch ex As COMException
                    raise("IEnvData_get_UnitLength", ex)
                Finally
                End Try
            End If
        End Get
        Set(ByVal Value As Integer)
            ' With no COM object the new value is silently dropped and not stored anywhere; every
            ' setter in both classes behaves this way.
            If Not (dcObj Is Nothing) Then
                Try
                    IObj.UnitLength = Value
                Catch ex As COMException
                    raise("IEnvData_put_UnitLength", ex)
                Finally
                End Try
            End If
        End Set
    End Property

    Public Property UnitTemp() As Integer
        Get
            If Not (dcObj Is Nothing) Then
                Try
                    Return IObj.UnitTemp
                Catch ex As COMException
                    raise("IEnvData_get_UnitTemp", ex)
                Finally
                End Try
            End If
        End Get
        Set(ByVal Value As Integer)
            If Not (dcObj Is Nothing) Then
                Try
                    IObj.UnitTemp = Value
                Catch ex As COMException
                    raise("IEnvData_put_UnitTemp", ex)
                Finally
                End Try
            End If
        End Set
    End Property

    Public Property UnitPressure() As Integer
        Get
            If Not (dcObj Is Nothing) Then
                Try
                    Return IObj.UnitPressure
                Catch ex As COMException
                    raise("IEnvData_get_UnitPressure", ex)
                Finally
                End Try
            End If
        End Get
        Set(ByVal Value As Integer)
            If Not (dcObj Is Nothing) Then
                Try
                    IObj.UnitPressure = Value
                Catch ex As COMException
                    raise("IEnvData_put_UnitPressure", ex)
                Finally
                End Try
            End If
        End Set
    End Property

    Public Property UnitVolume() As Integer
        Get
            If Not (dcObj Is Nothing) Then
                Try
                    Return IObj.UnitVolume
                Catch ex As COMException
                    raise("IEnvData_get_UnitVolume", ex)
                Finally
                End Try
            End If
        End Get
        Set(ByVal Value As Integer)
            If Not (dcObj Is Nothing) Then
                Try
                    IObj.UnitVolume = Value
                Catch ex As COMException
                    raise("IEnvData_put_UnitVolume", ex)
                Finally
                End Try
            End If
        End Set
    End Property

    Public Property UnitWeight() As Integer
        Get
            If Not (dcObj Is Nothing) Then
                Try
                    Return IObj.UnitWeight
                Catch ex As COMException
                    raise("IEnvData_get_UnitWeight", ex)
                Finally
                End Try
            End If
        End Get
        Set(ByVal Value As Integer)
            If Not (dcObj Is Nothing) Then
                Try
                    IObj.UnitWeight = Value
                Catch ex As COMException
                    raise("IEnvData_put_UnitWeight", ex)
                Finally
                End Try
            End If
        End Set
    End Property

    Public Property OffsetDiveNO() As Integer
        Get
            If Not (dcObj Is Nothing) Then
                Try
                    ' The value is narrowed to Integer here. A stored value above Integer.MaxValue
                    ' fails to convert under default overflow checking, and that OverflowException
                    ' is not a COMException, so the handler does not catch it.
                    Return CType(IObj.OffsetDiveNO, Integer)
                Catch ex As COMException
                    raise("IEnvData_get_OffsetDiveNO", ex)
                Finally
                End Try
            End If
        End Get
        Set(ByVal Value As Integer)
            If Not (dcObj Is Nothing) Then
                Try
                    ' A negative Value, for example -1, cannot become a UInteger. Under default
                    ' overflow checking this throws OverflowException before the COM call, and it
                    ' escapes the COMException handler.
                    IObj.OffsetDiveNO = CType(Value, UInteger)
                Catch ex As COMException
                    raise("IEnvData_put_OffsetDiveNO", ex)
                Finally
                End Try
            End If
        End Set
    End Property

    Public Property OffsetDiveTH() As Integer
        Get
            If Not (dcObj Is Nothing) Then
                Try
                    Return IObj.OffsetDiveTH
                Catch ex As COMException
                    raise("IEnvData_get_OffsetDiveTH", ex)
                Finally
                End Try
            End If
        End Get
        Set(ByVal Value As Integer)
            If Not (dcObj Is Nothing) Then
                Try
                    IObj.OffsetDiveTH = Value
                Catch ex As COMException
                    raise("IEnvData_put_OffsetDiveTH", ex)
                Finally
                End Try
            End If
        End Set
    End Property

    Public Property OffsetDiveTM() As Integer
        Get
            If Not (dcObj Is Nothing) Then
                Try
                    Return IObj.OffsetDiveTM
                Catch ex As COMException
                    raise("IEnvData_get_OffsetDiveTM", ex)
                Finally
                End Try
            End If
        End Get
        Set(ByVal Value As Integer)
            If Not (dcObj Is Nothing) Then
                Try
                    IObj.OffsetDiveTM = Value
                Catch ex As COMException
                    raise("IEnvData_put_OffsetDiveTM", ex)
                Finally
                End Try
            End If
        End Set
    End Property

    Public Property MaxDepth() As Integer
        Get
            ' Starting at 0 gives the same result as the implicit default in the other getters: 0
            ' when there is no object or when raise returns.
            Dim nRtn As Integer = 0
            If Not (dcObj Is Nothing) Then
                Try
                    nRtn = IObj.MaxDepth
                    Return nRtn
                Catch ex As COMException
                    raise("IEnvData_get_MaxDepth", ex)
                Finally
                End Try
            End If
            Return nRtn
        End Get
        Set(ByVal Value As Integer)
            If Not (dcObj Is Nothing) Then
                Try
                    IObj.MaxDepth = Value
                Catch ex As COMException
                    raise("IEnvData_put_MaxDepth", ex)
                Finally
                End Try
            End If
        End Set
    End Property

End Class

''' <summary>
''' Gives indexed, read-only access to the list of print templates. Every indexed property takes the
''' same Integer n to pick a template.
''' </summary>
Public Class CPrintTemplate
    Inherits CDC

    'IPrintTemplate Property
    Public ReadOnly Property IObj() As DC_typesLib.IPrintTemplate
        Get
            Return CType(dcObj, DC_typesLib.IPrintTemplate)
        End Get
    End Property

    Public Sub New()
        MyBase.New()
        Try
            dcObj = New DC_typesLib.PrintTemplateClass
        Catch ex As COMException
            raise("IPrintTemplate_New", ex)
        Finally
        End Try
    End Sub

    Public Sub New(ByVal objPrintTemplate As DC_typesLib.PrintTemplate)
        MyBase.New()
        Try
            dcObj = objPrintTemplate
        Catch ex As COMException
            raise("IPrintTemplate_New", ex)
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Returns 0 when there is no COM object. The code here does not show whether indexes start at
    ''' 0 or 1.
    ''' </summary>
    Public ReadOnly Property TemplateCount() As Integer
        Get
            If Not (dcObj Is Nothing) Then
                Try
                    Return IObj.TemplateCount
                Catch ex As COMException
                    raise("IPrintTemplate_TemplateCount", ex)
                Finally
                End Try
            End If
        End Get
    End Property

    ''' <summary>
    ''' As the Default property, it lets a caller write tpl(n) for the template name.
    ''' </summary>
    Default Public ReadOnly Property TemplateName(ByVal n As Integer) As String
        Get
            Dim strRtn As String = ""
            If Not (dcObj Is Nothing) Then
                Try
                    ' The index is passed as text, so n = 3 reaches the COM object as "3". Width,
                    ' Height, MapName and TemplateFile pass it the same way.
                    strRtn = IObj.TemplateName(n.ToString)
                    Return strRtn
                Catch ex As COMException
                    raise("IPrintTemplate_TemplateName", ex)
                Finally
                End Try
            End If
            ' Gives "" rather than Nothing when there is no object or when raise returns, so
            ' callers can use the result as a string without a null check.
            Return strRtn
        End Get
    End Property

    ''' <summary>
    ''' Falls back to 0.0 when there is no object. Height behaves the same way.
    ''' </summary>
    Public ReadOnly Property Width(ByVal n As Integer) As Double
        Get
            If Not (dcObj Is Nothing) Then
                Try
                    Return IObj.Width(n.ToString)
                Catch ex As COMException
                    raise("IPrintTemplate_Width", ex)
                Finally
                End Try
            End If
        End Get
    End Property

    Public ReadOnly Property Height(ByVal n As Integer) As Double
        Get
            If Not (dcObj Is Nothing) Then
                Try
                    Return IObj.Height(n.ToString)
                Catch ex As COMException
                    raise("IPrintTemplate_Height", ex)
                Finally
                End Try
            End If
        End Get
    End Property

    Public ReadOnly Property MapName(ByVal n As Integer) As String
        Get
            Dim strRtn As String = ""
            If Not (dcObj Is Nothing) Then
                Try
                    strRtn = IObj.MapName(n.ToString)
                    Return strRtn
                Catch ex As COMException
                    raise("IPrintTemplate_MapName", ex)
                Finally
                End Try
            End If
            ' Falls back to "" like TemplateName; TemplateFile and ThumbnailFile do the same.
            Return strRtn
        End Get
    End Property

    Public ReadOnly Property TemplateFile(ByVal n As Integer) As String
        Get
            Dim strRtn As String = ""
            If Not (dcObj Is Nothing) Then
                Try
                    strRtn = IObj.TemplateFile(n.ToString)
                    Return strRtn
                Catch ex As COMException
                    raise("IPrintTemplate_TemplateFile", ex)
                Finally
                End Try
            End If
            Return strRtn
        End Get
    End Property

    Public ReadOnly Property ThumbnailFile(ByVal n As Integer) As String
        Get
            Dim strRtn As String = ""
            If Not (dcObj Is Nothing) Then
                Try
                    ' Here n is passed as an Integer, not converted to text. The error tag keeps
                    ' the spelling "ThumbnaiFile".
                    strRtn = IObj.ThumbnailFile(n)
                    Return strRtn
                Catch ex As COMException
                    raise("IPrintTemplate_ThumbnaiFile", ex)
                Finally
                End Try
            End If
            ' Returns "" when there is no object or when raise returns after a failed COM call.
            Return strRtn
        End Get
    End Property

End Class
