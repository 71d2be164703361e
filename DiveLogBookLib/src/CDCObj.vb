' Wraps COM objects from DC_typesLib in classes derived from CDC: a simulation profile, a
' registration list with its per-kind data, and a gear list with its per-entry data. Each class
' keeps its COM object in the inherited dcObj field. Every member goes through IObj, a cast of
' dcObj to the matching interface, and passes any COMException to raise with a label naming the
' interface and operation. When dcObj is Nothing, members skip the COM call, and getters return a
' default such as 0, an empty string, False or Nothing. The list classes return their elements as
' new CRegistrationData or CGearData wrappers around the objects the COM list gives back.
Imports System.Runtime.InteropServices

''' <summary>
''' Exposes six scalar values of a DC_typesLib.SimulationProfile as read-write properties, each
''' passed straight to the same-named ISimulationProfile member.
''' </summary>
Public Class CSimulationProfile
    Inherits CDC

	Public Sub New()
		MyBase.New()
		Try
			' Creates a new COM instance; if creation throws a COMException, this constructor does
			' not assign dcObj.
			dcObj = New DC_typesLib.SimulationProfile
		Catch exc As COMException
			' Both constructors pass the same label, so raise receives no hint of which
			' constructor failed.
			Me.raise("ISimulationProfile_New", exc)
		Finally
		End Try
	End Sub

	Public Sub New(ByVal objSimulationProfile As DC_typesLib.SimulationProfile)
		MyBase.New()
		Try
			' Adopts the caller's object instead of creating one, so the caller and this wrapper
			' reach the same COM instance; passing Nothing makes every member return its default.
			dcObj = objSimulationProfile
		Catch exc As COMException
			Me.raise("ISimulationProfile_New", exc)
		Finally
		End Try
	End Sub

	Public ReadOnly Property IObj() As DC_typesLib.ISimulationProfile
		Get
			' The cast runs on each access. Callers catch only COMException, so a dcObj that lacks
			' ISimulationProfile would escape as an InvalidCastException and never reach raise.
			Return CType(dcObj, DC_typesLib.ISimulationProfile)
		End Get
	End Property

	Public Property dDepth() As Double
		Get
			' Depth starts at 0, which is the value returned when dcObj is Nothing.
			Dim Depth As Double
			If Not dcObj Is Nothing Then
				Try
					Depth = IObj.dDepth
				Catch exc As COMException
					Me.raise("ISimulationProfile_get_dDepth", exc)
				Finally
				End Try
			End If
			Return Depth
		End Get
		Set(ByVal Value As Double)
			' A write to a wrapper without a COM object is dropped, so setting 12.5 and then
			' reading returns 0.
			If Not dcObj Is Nothing Then
				Try
					IObj.dDepth = Value
				Catch exc As COMException
					Me.raise("ISimulationProfile_put_dDepth", exc)
				Finally
				End Try
			End If
		End Set
	End Property

	Public Property TankSize() As Integer
		Get
			Dim Tank As Integer
			If Not dcObj Is Nothing Then
				Try
					Tank = IObj.TankSize
				Catch exc As COMException
					Me.raise("ISimulationProfile_get_TankSize", exc)
				Finally
				End Try
			End If
			Return Tank
		End Get
		Set(ByVal Value As Integer)
			If Not dcObj Is Nothing Then
				Try
					IObj.TankSize = Value
				Catch exc As COMException
					Me.raise("ISimulationProfile_put_TankSize", exc)
				Finally
				End Try
			End If
		End Set
	End Property

	Public Property OP() As Integer
		Get
			Dim nOP As Integer
			If Not dcObj Is Nothing Then
				Try
					nOP = IObj.OP
				Catch exc As COMException
					Me.raise("ISimulationProfile_get_OP", exc)
				Finally
				End Try
			End If
			Return nOP
		End Get
		Set(ByVal Value As Integer)
			If Not dcObj Is Nothing Then
				Try
					IObj.OP = Value
				Catch exc As COMException
					Me.raise("ISimulationProfile_put_OP", exc)
				Finally
				End Try
			End If
		End Set
	End Property

	Public Property StartP() As Integer
		Get
			Dim P As Integer
			If Not dcObj Is Nothing Then
				Try
					P = IObj.StartP
				Catch exc As COMException
					Me.raise("ISimulationProfile_get_StartP", exc)
				Finally
				End Try
			End If
			Return P
		End Get
		Set(ByVal Value As Integer)
			If Not dcObj Is Nothing Then
				Try
					IObj.StartP = Value
				Catch exc As COMException
					Me.raise("ISimulationProfile_put_StartP", exc)
				Finally
				End Try
			End If
		End Set
	End Property

	Public Property Surface() As Double
		Get
			Dim sur As Double
			If Not dcObj Is Nothing Then
				Try
					sur = IObj.Surface
				Catch exc As COMException
					Me.raise("ISimulationProfile_get_Surface", exc)
				Finally
				End Try
			End If
			Return sur
		End Get
		Set(ByVal Value As Double)
			If Not dcObj Is Nothing Then
				Try
					IObj.Surface = Value
				Catch exc As COMException
					Me.raise("ISimulationProfile_put_Surface", exc)
				Finally
				End Try
			End If
		End Set
	End Property

	Public Property FO2() As Integer
		Get
			Dim nFO2 As Integer
			If Not dcObj Is Nothing Then
				Try
					' Unlike the depth and surface values, which are Double, this value is an
					' Integer.
					nFO2 = IObj.FO2
				Catch exc As COMException
					Me.raise("ISimulationProfile_get_FO2", exc)
				Finally
				End Try
			End If
			Return nFO2
		End Get
		Set(ByVal Value As Integer)
			If Not dcObj Is Nothing Then
				Try
					IObj.FO2 = Value
				Catch exc As COMException
					Me.raise("ISimulationProfile_put_FO2", exc)
				Finally
				End Try
			End If
		End Set
	End Property
End Class
''' <summary>
''' Models a list organised by kind: KindCount gives the number of kinds, KindData(i) gives the
''' entries of one kind as a CRegistrationData, and the editing methods address entries by kind
''' index and item index.
''' </summary>
Public Class CRegistrationList
    Inherits CDC

	Public Sub New()
		MyBase.New()
		Try
			dcObj = New DC_typesLib.RegistrationList
		Catch exc As COMException
			Me.raise("IRegistrationList_New", exc)
		Finally
		End Try
	End Sub

	Public Sub New(ByVal objRegistrationList As DC_typesLib.RegistrationList)
		MyBase.New()
		Try
			dcObj = objRegistrationList
		Catch exc As COMException
			Me.raise("IRegistrationList_New", exc)
		Finally
		End Try
	End Sub

	Public ReadOnly Property IObj() As DC_typesLib.IRegistrationList
		Get
			Return CType(dcObj, DC_typesLib.IRegistrationList)
		End Get
	End Property

	Public ReadOnly Property KindCount() As Integer
		Get
			' With 0 as the default, an unavailable list reports no kinds, so a loop from 0 to
			' KindCount - 1 runs zero times.
			Dim nCount As Integer = 0
			If Not dcObj Is Nothing Then
				Try
					nCount = IObj.KindCount
				Catch exc As COMException
					Me.raise("IRegistrationList_KindCount", exc)
				Finally
				End Try
			End If
			KindCount = nCount
		End Get
	End Property

	''' <summary>
	''' This is the default property, so list(2) is shorthand for list.KindData(2).
	''' </summary>
	Default Public ReadOnly Property KindData(ByVal nIdx As Integer) As CRegistrationData
		Get
			Dim rd As CRegistrationData = Nothing
			If Not dcObj Is Nothing Then
				Try
					' The indexed getters and the editing methods clear any recorded lastException
					' before calling into COM; the count and scalar getters leave it untouched.
					If Not lastException Is Nothing Then
						ClearLastException()
					End If
					' Each access builds a new CRegistrationData, so two reads of index 2 give two
					' distinct wrapper objects. After a failure that raise returns from, rd stays
					' Nothing.
					rd = New CRegistrationData(IObj.KindData(nIdx))
				Catch exc As COMException
					Me.raise("IRegistrationList_get_KindData", exc)
				Finally
				End Try
			End If
			KindData = rd
		End Get
	End Property

	Public ReadOnly Property Visible(ByVal nIdx As Integer) As Boolean
		Get
			Dim bBool As Boolean = False
			If Not dcObj Is Nothing Then
				Try
					If Not lastException Is Nothing Then
						ClearLastException()
					End If
					' When dcObj is Nothing, or after a failure if raise returns, bBool stays False.
					bBool = IObj.Visible(nIdx)
				Catch exc As COMException
					Me.raise("IRegistrationList_get_Visible", exc)
				Finally
				End Try
			End If
			Visible = bBool
		End Get
	End Property

	Public ReadOnly Property Type(ByVal nIdx As Integer) As String
		Get
			' Returns an empty string rather than Nothing when no value can be read.
			Dim Str As String = ""
			If Not dcObj Is Nothing Then
				Try
					If Not lastException Is Nothing Then
						ClearLastException()
					End If
					Str = IObj.Type(nIdx)
				Catch exc As COMException
					Me.raise("IRegistrationList_get_Type", exc)
				Finally
				End Try
			End If
			Return Str
		End Get
	End Property

	''' <summary>
	''' Adding needs only a kind index; the caller does not supply the new entry's position within
	''' that kind.
	''' </summary>
	Public Sub AddItem(ByVal lKindIndex As Integer, ByVal bstrName As String)
		If Not dcObj Is Nothing Then
			Try
				If Not lastException Is Nothing Then
					ClearLastException()
				End If
				IObj.AddItem(lKindIndex, bstrName)
			Catch exc As COMException
				Me.raise("IRegistrationList_AddItem", exc)
			Finally
			End Try
		End If
	End Sub

	Public Sub ChangeItem(ByVal lKindIndex As Integer, ByVal lIndex As Integer, ByVal bstrNewName As String)
		If Not dcObj Is Nothing Then
			Try
				If Not lastException Is Nothing Then
					ClearLastException()
				End If
				IObj.ChangeItem(lKindIndex, lIndex, bstrNewName)
			Catch exc As COMException
				Me.raise("IRegistrationList_ChangeItem", exc)
			Finally
			End Try
		End If
	End Sub

	''' <summary>
	''' Neither index is range-checked here, so any check on the pair happens inside the COM object.
	''' </summary>
	Public Sub DeleteItem(ByVal lKindIndex As Integer, ByVal lIndex As Integer)
		If Not dcObj Is Nothing Then
			Try
				If Not lastException Is Nothing Then
					ClearLastException()
				End If
				IObj.DeleteItem(lKindIndex, lIndex)
			Catch exc As COMException
				Me.raise("IRegistrationList_DeleteItem", exc)
			Finally
			End Try
		End If
	End Sub
End Class
''' <summary>
''' Holds one kind's entries: its KindName, the number of entries, and a read-write string Item
''' indexed by n.
''' </summary>
Public Class CRegistrationData
    Inherits CDC

	Public Sub New()
		MyBase.New()
		Try
			dcObj = New DC_typesLib.RegistrationData
		Catch exc As COMException
			Me.raise("IRegistrationData_New", exc)
		Finally
		End Try
	End Sub

	Public Sub New(ByVal objRegistrationData As DC_typesLib.RegistrationData)
		MyBase.New()
		Try
			dcObj = objRegistrationData
		Catch exc As COMException
			Me.raise("IRegistrationData_New", exc)
		Finally
		End Try
	End Sub

	Public ReadOnly Property IObj() As DC_typesLib.IRegistrationData
		Get
			Return CType(dcObj, DC_typesLib.IRegistrationData)
		End Get
	End Property

	Public ReadOnly Property KindName() As String
		Get
			Dim Str As String = ""
			If Not dcObj Is Nothing Then
				Try
					Str = IObj.KindName
				Catch exc As COMException
					Me.raise("IRegistrationData_KindName", exc)
				Finally
				End Try
			End If
			KindName = Str
		End Get
	End Property

	Public ReadOnly Property count() As Integer
		Get
			Dim nCount As Integer
			If Not dcObj Is Nothing Then
				Try
					' nCount defaults to 0, so an unavailable object reports an empty kind.
					nCount = IObj.Count
				Catch exc As COMException
					Me.raise("IRegistrationData_get_count", exc)
				Finally
				End Try
			End If
			Return nCount
		End Get
	End Property

	Default Public Property Item(ByVal n As Integer) As String
		Get
			Dim Str As String = ""
			If Not dcObj Is Nothing Then
				Try
					Str = IObj.Item(n)
				Catch exc As COMException
					Me.raise("IRegistrationData_get_Item", exc)
				Finally
				End Try
			End If
			Item = Str
		End Get
		Set(ByVal Value As String)
			If Not dcObj Is Nothing Then
				Try
					' Through the default property, data(1) = "x" writes the string at index 1 of
					' the COM object.
					IObj.Item(n) = Value
				Catch exc As COMException
					Me.raise("IRegistrationData_put_Item", exc)
				Finally
				End Try
			End If
		End Set
	End Property
End Class
''' <summary>
''' Wraps a gear list whose elements are returned as CGearData. RegistItem passes a name and an
''' array of item names to the COM list, while DeleteItem and ChangeItem act on an existing index.
''' </summary>
Public Class CGearList
    Inherits CDC

	Public Sub New()
		MyBase.New()
		Try
			dcObj = New DC_typesLib.GearList
		Catch exc As COMException
			Me.raise("IGearList_New", exc)
		Finally
		End Try
	End Sub

	Public Sub New(ByVal objGearList As DC_typesLib.GearList)
		MyBase.New()
		Try
			dcObj = objGearList
		Catch exc As COMException
			Me.raise("IGearList_New", exc)
		Finally
		End Try
	End Sub

	Public ReadOnly Property IObj() As DC_typesLib.IGearList
		Get
			Return CType(dcObj, DC_typesLib.IGearList)
		End Get
	End Property

	Public ReadOnly Property ItemCount() As Integer
		Get
			Dim nCount As Integer
			If Not dcObj Is Nothing Then
				Try
					nCount = IObj.ItemCount
				Catch exc As COMException
					Me.raise("IGearList_ItemCount", exc)
				Finally
				End Try
			End If
			Return nCount
		End Get
	End Property

	Default Public ReadOnly Property Item(ByVal nIdx As Integer) As CGearData
		Get
			Dim ndata As CGearData = Nothing
			If Not dcObj Is Nothing Then
				Try
					If Not lastException Is Nothing Then
						ClearLastException()
					End If
					' After a failure that raise returns from, ndata stays Nothing, so code using
					' gearList(i) should test for Nothing before calling members on it.
					ndata = New CGearData(IObj.Item(nIdx))
				Catch exc As COMException
					Me.raise("IGearList_Item", exc)
				Finally
				End Try
			End If
			Item = ndata
		End Get
	End Property

	Public Function DeleteItem(ByVal Index As Integer) As Object
		If Not dcObj Is Nothing Then
			Try
				If Not lastException Is Nothing Then
					ClearLastException()
				End If
				IObj.DeleteItem(Index)
			Catch exc As COMException
				Me.raise("IGearList_DeleteItem", exc)
			Finally
			End Try
		End If
		' Returns a boxed 0 whether the delete ran, was skipped because dcObj is Nothing, or
		' failed, so the return value carries no outcome.
		Return 0
	End Function

	Public Function ChangeItem(ByVal lIndex As Integer, ByVal bstrNewName As String) As Object
		If Not dcObj Is Nothing Then
			Try
				If Not lastException Is Nothing Then
					ClearLastException()
				End If
				IObj.ChangeItem(lIndex, bstrNewName)
			Catch exc As COMException
				Me.raise("IGearList_ChangeItem", exc)
			Finally
			End Try
		End If
		' As with DeleteItem, the result is 0 in every case.
		Return 0
	End Function

	''' <summary>
	''' Returns what IObj.RegistItem reports, or 0 when dcObj is Nothing or the call fails.
	''' </summary>
	Public Function RegistItem(ByVal bstrName As String, ByVal arItemName As System.Array) As Integer
		Dim nRes As Integer = 0

		If Not dcObj Is Nothing Then
			Try
				If Not lastException Is Nothing Then
					ClearLastException()
				End If
				' The name and the array are passed through unchanged; nothing here checks that
				' arItemName is non-empty or holds strings.
				nRes = IObj.RegistItem(bstrName, arItemName)
			Catch exc As COMException
				Me.raise("IGearList_RegistItem", exc)
			Finally
			End Try
		End If
		Return nRes
	End Function
End Class
''' <summary>
''' Wraps one gear entry: a Name, a list of strings read through Count and Item, and RemoveAll,
''' Append and RemoveAt to edit that list.
''' </summary>
Public Class CGearData
    Inherits CDC

	Public Sub New()
		MyBase.New()
		Try
			dcObj = New DC_typesLib.GearData
		Catch exc As COMException
			Me.raise("IGearData_New", exc)
		Finally
		End Try
	End Sub

	Public Sub New(ByVal objGearData As DC_typesLib.GearData)
		MyBase.New()
		Try
			dcObj = objGearData
		Catch exc As COMException
			Me.raise("IGearData_New", exc)
		Finally
		End Try
	End Sub

	Public ReadOnly Property IObj() As DC_typesLib.IGearData
		Get
			Return CType(dcObj, DC_typesLib.IGearData)
		End Get
	End Property

	Public ReadOnly Property Name() As String
		Get
			Dim Str As String = ""
			If Not dcObj Is Nothing Then
				Try
					Str = IObj.Name
				Catch exc As COMException
					Me.raise("IGearData_Name", exc)
				Finally
				End Try
			End If
			Name = Str
		End Get
	End Property

	Public ReadOnly Property Count() As String
		Get
			Dim Str As String = ""
			If Not dcObj Is Nothing Then
				Try
					' CStr turns the numeric count into text: a COM count of 3 returns "3", while
					' an unavailable object returns "" rather than "0". Callers that need a number
					' must parse it and handle the empty case.
					Str = CStr(IObj.Count)
				Catch exc As COMException
					Me.raise("IGearData_Count", exc)
				Finally
				End Try
			End If
			Count = Str
		End Get
	End Property

	Default Public Property Item(ByVal n As Integer) As String
		Get
			Dim Str As String = ""
			If Not dcObj Is Nothing Then
				Try
					Str = IObj.Item(n)
				Catch exc As COMException
					Me.raise("IGearData_get_Item", exc)
				Finally
				End Try
			End If
			Item = Str
		End Get
		Set(ByVal Value As String)
			If Not dcObj Is Nothing Then
				Try
					IObj.Item(n) = Value
				Catch exc As COMException
					Me.raise("IGearData_put_Item", exc)
				Finally
				End Try
			End If
		End Set
	End Property

	Public Sub RemoveAll()
		If Not dcObj Is Nothing Then
			Try
				If Not lastException Is Nothing Then
					ClearLastException()
				End If
				' Like the list editing methods, RemoveAll, Append and RemoveAt clear
				' lastException first; Name, Count and Item do not.
				IObj.RemoveAll()
			Catch exc As COMException
				Me.raise("IGearData_RemoveAll", exc)
			Finally
			End Try
		End If

	End Sub

	Public Sub Append(ByVal Name As String)
		If Not dcObj Is Nothing Then
			Try
				If Not lastException Is Nothing Then
					ClearLastException()
				End If
				IObj.Append(Name)
			Catch exc As COMException
				Me.raise("IGearData_Append", exc)
			Finally
			End Try
		End If
	End Sub

	Public Sub RemoveAt(ByVal nIndex As Integer)
		If Not dcObj Is Nothing Then
			Try
				If Not lastException Is Nothing Then
					ClearLastException()
				End If
				IObj.RemoveAt(nIndex)
			Catch exc As COMException
				Me.raise("IGearData_RemoveAt", exc)
			Finally
			End Try
		End If

	End Sub

End Class
