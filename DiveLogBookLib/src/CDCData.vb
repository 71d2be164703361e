''' <summary>
''' Wraps the COM data object from DC_dataLib, created in the constructor and exposed through IObj,
''' so the program can reach dive log storage, product data, print templates and settings. Most
''' members skip their call while dcObj is Nothing, forward to IObj, wrap any returned COM object in
''' its .NET class, and hand a COMException to raise; members with a bDispErr argument can keep the
''' failure quiet instead. The one non-forwarding part recomputes PGT start values along a chain of
''' dives. UpdatePGTList finds the previous dive with FindPrevDiveIndex, derives the new dive's
''' start values through GetInitDataFromPrevLogData and GetSurfTime, runs CDCCalc.CalcPGT, saves
''' with UpdateLogData, then steps forward with FindNextDiveIndex. CheckCompartment limits both
''' searches to dives whose products report the same Compartment count, and FindNextDiveIndex calls
''' UpdatePGTList itself when it meets a dive with a different count.
''' </summary>
Public Class CDCData
    Inherits CDC

#Region "定数定義"

    ''' <summary>
    ''' These two private codes are the only ones ErrCodeToLocalizeKey turns into localization keys.
    ''' </summary>
    Private Const ERR_DC_NO_EMPTY_NUMBER As Integer = -131        ' 空きナンバーがない (DR_ 050207 )
    Private Const ERR_DC_NO_PLUGIN As Integer = -133               ' Plug-in がない


#End Region

#Region "エラーコード文字列取得関数"

    ' -----------------------------------------------------------------------------
    ' 機能     : エラーコードを文字列に変換する関数
    ' 返り値   : ローカライズキー文字列
    ' 機能説明 : エラーコードをローカライズキー文字列に変換する
    ' 備考     : 
    ' -----------------------------------------------------------------------------
    Public Overrides Function ErrCodeToLocalizeKey(errcode As Integer) As String
        Dim strText As String = ""
        ' Only the two constants above produce a key; every other code, including any code the
        ' base class may define, falls to Case Else and yields an empty string. Callers should
        ' treat an empty result as "no key".
        Select Case (errcode)
            Case ERR_DC_NO_EMPTY_NUMBER
                strText = "ID_MSG_NO_EMPTY_NUMBER"
            Case ERR_DC_NO_PLUGIN
                strText = "ID_MSG_NO_PLUGIN"
            Case Else
                strText = ""
        End Select

        ErrCodeToLocalizeKey = strText

    End Function

#End Region


    ''' <summary>
    ''' Creates the COM data object. If creation throws a COMException, dcObj is not assigned.
    ''' Members guarded by the dcObj check then skip their COM call and return their default while
    ''' dcObj is Nothing. bDispErr chooses between passing the failure to raise and only storing it
    ''' in lastException for the caller to inspect.
    ''' </summary>
    Public Sub New(Optional ByVal bDispErr As Boolean = True)

#Region "オブジェクトのインスタンス化"

        Try
            dcObj = New DC_dataLib.dataClass

        Catch ex As System.Runtime.InteropServices.COMException
            If bDispErr Then
                raise("IData_New", ex)
            Else
                lastException = ex
            End If

        Finally

        End Try

#End Region

    End Sub

#Region "インターフェイス取得"
    ''' <summary>
    ''' Exposes dcObj typed as the Idata interface, and every forwarding call below goes through it.
    ''' Other wrapper classes expose their own IObj the same way, which is how CLogData and similar
    ''' arguments are handed back to COM as raw objects.
    ''' </summary>
    Public ReadOnly Property IObj() As DC_dataLib.Idata
        Get
            Return dcObj
        End Get
    End Property

#End Region

#Region "初期化/終了処理"

    ''' <summary>
    ''' Has no declared return type, so it returns Object, and it always returns 0 whether or not
    ''' the COM call succeeded. A stale lastException is cleared first, but a failure here goes only
    ''' to raise and is not recorded in lastException.
    ''' </summary>
    Public Function Initial(ByVal ModelName As String)

        If Not dcObj Is Nothing Then
            Try
                If Not lastException Is Nothing Then
                    ClearLastException()
                End If

                IObj.Initial(ModelName)

            Catch ex As System.Runtime.InteropServices.COMException

                raise("IData_Initial", ex)

            Finally

            End Try

        End If

        Return 0

    End Function

    ''' <summary>
    ''' Same shape as Initial: always returns 0, clears any earlier lastException, and reports a
    ''' failure only through raise.
    ''' </summary>
    Public Function Terminate()

        If Not dcObj Is Nothing Then
            Try
                If Not lastException Is Nothing Then
                    ClearLastException()
                End If

                IObj.Terminate()

            Catch ex As System.Runtime.InteropServices.COMException

                raise("IData_Terminate", ex)

            Finally

            End Try

        End If

        Return 0

    End Function

#End Region

    ''' <summary>
    ''' Returns an empty string when dcObj is Nothing or when the COM read throws. Unlike most
    ''' methods, this property does not clear lastException.
    ''' </summary>
    Public ReadOnly Property PlugInFolder() As String
        Get
            Dim strPlugInFolder As String = ""
            If Not dcObj Is Nothing Then
                Try

                    strPlugInFolder = IObj.PlugInFolder

                Catch ex As System.Runtime.InteropServices.COMException
                    raise("IData_get_PlugInFolder", ex)

                Finally

                End Try

            End If

            Return strPlugInFolder
        End Get

    End Property

#Region "（追加）同一開始日時のログデータの存在チェック"
    ''' <summary>
    ''' objLogData must not be Nothing, because only COMException is caught and its IObj is read
    ''' unconditionally. The result is False when dcObj is Nothing or when the COM call fails.
    ''' </summary>
    Public Function IsSameStartTimeLogDataExisting(objLogData As CLogData) As Boolean
        Dim bIsSameStartTimeLogDataExisting As Boolean = False
        If Not dcObj Is Nothing Then
            Try
                If Not lastException Is Nothing Then
                    ClearLastException()
                End If

                bIsSameStartTimeLogDataExisting = IObj.IsSameStartTimeLogDataExisting(objLogData.IObj)

            Catch ex As System.Runtime.InteropServices.COMException
                raise("IData_IsSameStartTimeLogDataExisting", ex)

            Finally

            End Try

        End If

        Return bIsSameStartTimeLogDataExisting

    End Function
#End Region

#Region "ログデータの登録"
    ''' <summary>
    ''' Returns the COM call's own result, or -1 when dcObj is Nothing or the call throws. On
    ''' failure the exception is always stored in lastException, and raise is called only when
    ''' bDispErr is True. With bDispErr False, the caller detects failure through the -1 and
    ''' lastException.
    ''' </summary>
    Public Function SaveLogData(ByVal objLogData As CLogData, Optional ByVal bDispErr As Boolean = True) As Integer

        Dim lretval As Integer = -1
        If Not dcObj Is Nothing Then
            Try
                If Not lastException Is Nothing Then
                    ClearLastException()
                End If

                lretval = IObj.SaveLogData(objLogData.IObj)

            Catch ex As System.Runtime.InteropServices.COMException
                lastException = ex
                If bDispErr Then
                    raise("IData_SaveLogData", ex)
                End If

            Finally

            End Try

        End If

        Return lretval
    End Function
#End Region

#Region "ログデータの更新"

    ''' <summary>
    ''' bretval becomes True only after UpdateLogData returns without a COMException. A failure
    ''' always lands in lastException and reaches raise only with bDispErr True. UpdatePGTList uses
    ''' this method to store each recalculated dive.
    ''' </summary>
    Public Function UpdateLogData(ByVal uIndex As UInteger, _
                                  ByVal objLogData As CLogData, _
                                  Optional ByVal bDispErr As Boolean = True _
                                 ) As Boolean
        Dim bretval As Boolean = False
        If Not dcObj Is Nothing Then
            Try
                If Not lastException Is Nothing Then
                    ClearLastException()
                End If

                IObj.UpdateLogData(uIndex, objLogData.IObj)
                bretval = True

            Catch ex As System.Runtime.InteropServices.COMException
                lastException = ex

                If bDispErr Then
                    raise("IData_UpdateLogData", ex)
                End If

            Finally

            End Try

        End If

        Return bretval

    End Function

#End Region

#Region "プロダクト取得"

    ''' <summary>
    ''' Each call builds a new CProduct wrapper around whatever IObj.GetProduct returns.
    ''' CheckCompartment, UpdatePGTList and GetInitDataFromPrevLogData call it repeatedly rather
    ''' than caching it. The result is Nothing when dcObj is Nothing or the call fails.
    ''' </summary>
    Public Function GetProduct(Optional ByVal bDispErr As Boolean = True) As CProduct

        Dim objProduct As CProduct = Nothing
        If Not dcObj Is Nothing Then
            Try
                If Not lastException Is Nothing Then
                    ClearLastException()
                End If

                objProduct = New CProduct(IObj.GetProduct())

            Catch ex As System.Runtime.InteropServices.COMException
                objProduct = Nothing
                lastException = ex

                If bDispErr Then
                    raise("IData_GetProduct", ex)
                End If

            Finally
            End Try

        End If

        Return objProduct

    End Function

#End Region

#Region "すべてのデータファイル数を返す"

    ''' <summary>
    ''' Yields 0 both when there are no data files and when dcObj is Nothing or the read fails, so 0
    ''' alone does not tell these cases apart.
    ''' </summary>
    Public ReadOnly Property DataFileCount() As UInteger
        Get
            Dim lDataFileCount As UInteger = 0
            If Not dcObj Is Nothing Then
                Try

                    lDataFileCount = IObj.DataFileCount

                Catch ex As System.Runtime.InteropServices.COMException
                    raise("IData_DataFileCount", ex)

                Finally

                End Try

            End If
            Return lDataFileCount
        End Get
    End Property

#End Region

#Region "LogInfoを返す"

    ''' <summary>
    ''' Index is a signed Integer here, while the data file accessors below take UInteger. The
    ''' result is Nothing on failure, and the failure goes to raise without being stored in
    ''' lastException.
    ''' </summary>
    Public Function LogInfo(ByVal Index As Integer) As CLogInfo
        Dim objLogInfo As CLogInfo = Nothing
        If Not dcObj Is Nothing Then
            Try
                If Not lastException Is Nothing Then
                    ClearLastException()
                End If

                objLogInfo = New CLogInfo(IObj.LogInfo(Index))

            Catch ex As System.Runtime.InteropServices.COMException

                raise("IData_LogInfo", ex)

            Finally

            End Try

        End If

        Return objLogInfo

    End Function

#End Region

#Region "フォルダー設定読み込みメソッド群"

    Public ReadOnly Property DefaultDataFolder() As String
        Get
            Dim strDefaultDataFolder As String = ""
            If Not dcObj Is Nothing Then
                Try

                    ' The COM property is read twice, once for the Nothing test and once for the
                    ' value. The test guarantees callers an empty string rather than Nothing.
                    If Not IObj.DefaultDataFolder Is Nothing Then
                        strDefaultDataFolder = IObj.DefaultDataFolder
                    End If

                Catch ex As System.Runtime.InteropServices.COMException
                    raise("IData_DefaultDataFolder", ex)

                Finally

                End Try

            End If

            Return strDefaultDataFolder
        End Get

    End Property

    Public Property DataFolder() As String
        Get
            Dim strDataFolder As String = ""
            If Not dcObj Is Nothing Then
                Try

                    ' Same double read as DefaultDataFolder: a Nothing folder from COM is returned
                    ' as an empty string.
                    If Not IObj.DataFolder Is Nothing Then
                        strDataFolder = IObj.DataFolder
                    End If

                Catch ex As System.Runtime.InteropServices.COMException
                    raise("IData_get_DataFolder", ex)

                Finally

                End Try

            End If

            Return strDataFolder
        End Get

        Set(ByVal value As String)
            If Not dcObj Is Nothing Then
                Try

                    ' The new value is written only while the current COM DataFolder is not
                    ' Nothing. If the COM side reports Nothing, the assignment is skipped without
                    ' any error.
                    If Not IObj.DataFolder Is Nothing Then
                        IObj.DataFolder = value
                    End If

                Catch ex As System.Runtime.InteropServices.COMException
                    raise("IData_put_DataFolder", ex)

                Finally

                End Try

            End If
        End Set

    End Property

#End Region

#Region "次のNo.の読み書きメソッド群"
    Public Property NextDiveNo() As UInteger
        Get
            Dim lNextDiveNo As UInteger = 0
            If Not dcObj Is Nothing Then
                Try

                    ' Reads the number straight from COM, with no local caching. The result is 0
                    ' when dcObj is Nothing or the read throws.
                    lNextDiveNo = IObj.NextDiveNo

                Catch ex As System.Runtime.InteropServices.COMException
                    raise("IData_get_NextDiveNo", ex)

                Finally

                End Try

            End If

            Return lNextDiveNo
        End Get

        Set(ByVal value As UInteger)

            If Not dcObj Is Nothing Then
                Try

                    ' Writes through to COM immediately. A rejected value surfaces only as a
                    ' COMException passed to raise.
                    IObj.NextDiveNo = value

                Catch ex As System.Runtime.InteropServices.COMException
                    raise("IData_put_NextDiveNo", ex)

                Finally

                End Try

            End If
        End Set

    End Property

#End Region

#Region "データファイルオブジェクトの取得(データファイル名)"

    Public Function GetDataFileObject(ByVal strFileName As String) As CLogData
        Dim objLogData As CLogData = Nothing
        If Not dcObj Is Nothing Then
            Try
                If Not lastException Is Nothing Then
                    ClearLastException()
                End If

                ' Looks the data file up by file name. The result is Nothing when dcObj is Nothing
                ' or the COM lookup throws.
                objLogData = New CLogData(IObj.GetDataFileObject(strFileName))

            Catch ex As System.Runtime.InteropServices.COMException
                raise("IData_GetDataFileObject", ex)

            Finally

            End Try

        End If

        Return objLogData

    End Function

#End Region
#Region "データファイルオブジェクトの取得(データファイル番号)"

    Public Function GetDataFileObjectAt(ByVal nIndex As UInteger) As CLogData
        Dim objLogData As CLogData = Nothing
        If Not dcObj Is Nothing Then
            Try
                If Not lastException Is Nothing Then
                    ClearLastException()
                End If

                ' Index-based variant used throughout the PGT code. It passes the same raise tag
                ' as the file-name lookup, so reported errors from the two cannot be told apart by
                ' tag.
                objLogData = New CLogData(IObj.GetDataFileObjectAt(nIndex))

            Catch ex As System.Runtime.InteropServices.COMException
                raise("IData_GetDataFileObject", ex)

            Finally

            End Try

        End If

        Return objLogData

    End Function

#End Region
#Region "データファイルオブジェクトの削除(自機⇒データファイル名)"

    ' 基本ダイビングログ（バックアップセンター）からの流用
    Public Function RemoveDataFile(ByVal nIndex As UInteger)

        ' Clears any earlier lastException before asking COM to remove the file at nIndex. A
        ' failure is reported only through raise.
        If Not dcObj Is Nothing Then
            Try
                If Not lastException Is Nothing Then
                    ClearLastException()
                End If

                ' The function always returns 0, whatever the outcome.
                IObj.RemoveDataFile(nIndex)

            Catch ex As System.Runtime.InteropServices.COMException
                raise("IData_RemoveDataFile", ex)

            Finally

            End Try

        End If

        Return 0

    End Function

    ' -----------------------------------------------------------------------------
    ' 機能     : データファイルのインポート
    ' 返り値   : 
    ' 機能説明 : FileNameにて指定されたファイルの内容をLogDataオブジェクト配列にインポートする
    ' 備考     : 
    ' -----------------------------------------------------------------------------

    ' 基本ダイビングログ（バックアップセンター）からの流用
    Public Function ImportDataFile(ByVal FileName As String, _
                                   Optional ByVal bDispErr As Boolean = True _
                                  ) As System.Array
        ' LogDatas starts as Nothing and is returned as whatever the COM import leaves in it. It
        ' stays Nothing when dcObj is Nothing or the import throws. With bDispErr False, the
        ' failure is kept in lastException instead of going to raise.
        Dim LogDatas As System.Array = Nothing
        If Not dcObj Is Nothing Then
            Try
                If Not lastException Is Nothing Then
                    ClearLastException()
                End If

                IObj.ImportDataFile(FileName, LogDatas)

            Catch ex As System.Runtime.InteropServices.COMException
                If bDispErr Then
                    raise("IData_ImportDataFile", ex)
                Else
                    lastException = ex
                End If

            Finally

            End Try

        End If

        Return LogDatas
    End Function

#End Region


#Region "削除データ取得"

    Public Function GetGarbage() As CGarbage

        Dim objGarbage As CGarbage = Nothing
        If Not dcObj Is Nothing Then
            Try
                If Not lastException Is Nothing Then
                    ClearLastException()
                End If

                ' Wraps the COM garbage object in CGarbage, or returns Nothing when dcObj is
                ' Nothing or the call throws.
                objGarbage = New CGarbage(IObj.GetGarbage())

            Catch ex As System.Runtime.InteropServices.COMException
                raise("IData_GetGarbage", ex)

            Finally

            End Try

        End If

        Return objGarbage

    End Function

#End Region


#Region "空ログデータの作成"

    ' -----------------------------------------------------------------------------
    ' 機能     : 空ログデータの作成
    ' 返り値   : 
    ' 機能説明 : 指定されたメーカー、モードのログデータを返す
    ' 備考     : 
    ' -----------------------------------------------------------------------------
    Public Function MakeNewDataFileObject(ByVal strModel As String, ByVal lMode As Integer) As CLogData

        Dim objLogData As CLogData = Nothing
        If Not dcObj Is Nothing Then
            Try
                If Not lastException Is Nothing Then
                    ClearLastException()
                End If

                ' Asks COM for a new, empty log object for strModel and lMode and wraps it in
                ' CLogData. The result is Nothing on failure.
                objLogData = New CLogData(IObj.MakeNewDataFileObject(strModel, lMode))

            Catch ex As System.Runtime.InteropServices.COMException

                raise("IData_MakeNewDataFileObject", ex)

            Finally

            End Try

        End If

        Return objLogData

    End Function

#End Region

#Region "シミュレーション定義ファイル取得"

    ' 基本ダイビングログ（バックアップセンター）からの流用
    Public Function GetSimulate() As CSimulate

        Dim objSimulate As CSimulate = Nothing
        If Not dcObj Is Nothing Then
            Try
                If Not lastException Is Nothing Then
                    ClearLastException()
                End If

                ' Wraps the COM simulation object in CSimulate, or returns Nothing on failure.
                objSimulate = New CSimulate(IObj.GetSimulate())

            Catch ex As System.Runtime.InteropServices.COMException
                raise("IData_getSimulate", ex)

            Finally

            End Try

        End If

        Return objSimulate

    End Function

#End Region

#Region "レジストリ/PC名取得"

    Public Function GetRegistrationList(Optional ByVal bDispErr As Boolean = True) As CRegistrationList

        Dim objRegistrationList As CRegistrationList = Nothing

        If Not dcObj Is Nothing Then
            Try
                If Not lastException Is Nothing Then
                    ClearLastException()
                End If

                ' With bDispErr False, a COMException is neither raised nor stored in
                ' lastException. The caller sees only a Nothing result.
                objRegistrationList = New CRegistrationList(IObj.GetRegistrationList())

            Catch ex As System.Runtime.InteropServices.COMException
                If bDispErr Then
                    raise("IData_GetRegistrationList", ex)
                End If

            Finally

            End Try

        End If

        Return objRegistrationList

    End Function

#End Region

#Region "ギア一覧クラスの取得"

    Public Function GetGearList() As CGearList

        Dim objGearList As CGearList = Nothing
        If Not dcObj Is Nothing Then

            Try
                If Not lastException Is Nothing Then
                    ClearLastException()
                End If

                ' Wraps the COM gear list, or returns Nothing when dcObj is Nothing or the call
                ' fails.
                objGearList = New CGearList(IObj.GetGearList())

            Catch ex As System.Runtime.InteropServices.COMException

                raise("IData_GetGearList", ex)

            Finally

            End Try

        End If

        Return objGearList

    End Function

#End Region

#Region "環境データビュー取得"

    Public Function GetEnvData() As CEnvData

        Dim objEnvData As CEnvData = Nothing
        If Not dcObj Is Nothing Then
            Try
                If Not lastException Is Nothing Then
                    ClearLastException()
                End If

                ' Wraps the COM environment data, or returns Nothing on failure.
                objEnvData = New CEnvData(IObj.GetEnvData())

            Catch ex As System.Runtime.InteropServices.COMException
                raise("IData_GetEnvData", ex)

            Finally

            End Try

        End If

        Return objEnvData

    End Function

#End Region

#Region "プリントテンプレートオブジェクトの取得"

    ' -----------------------------------------------------------------------------
    ' 機能     : プリントテンプレートオブジェクトの取得
    ' 返り値   : -
    ' 機能説明 : プリントテンプレートオブジェクトを返す
    ' 備考     : 
    ' -----------------------------------------------------------------------------
    Public Function GetPrintTemplate(ByVal strCulture As String) As CPrintTemplate

        Dim objPrintTemplate As CPrintTemplate = Nothing

        If Not dcObj Is Nothing Then
            Try
                If Not lastException Is Nothing Then
                    ClearLastException()
                End If

                ' strCulture is passed to COM unchanged to choose the template. The result is
                ' Nothing on failure.
                objPrintTemplate = New CPrintTemplate(IObj.GetPrintTemplate(strCulture))

            Catch ex As System.Runtime.InteropServices.COMException
                raise("IData_GetPrintTemplate", ex)

            Finally

            End Try

        End If

        Return objPrintTemplate

    End Function

#End Region

#Region "プリントフォーム作成を呼び出す関数"

    ' -----------------------------------------------------------------------------
    ' 機能     : プリントフォームの作成
    ' 返り値   : 
    ' 機能説明 : 指定されたログデータの、指定されたプリントテンプレートファイルのデータで
    '            プリントファイルに出力する
    ' 備考     : lNo			データの位置（1=1件、2=2件…とする）
    '            bMapPrint	専用紙用画像を含む印刷の場合はTrue、それ以外はFalse 
    ' -----------------------------------------------------------------------------
    Public Sub MakePrintForm(ByVal Template As String, ByVal PrintForm As String, ByVal lNo As Integer, ByVal bMapPrint As Boolean, ByVal objLogData As CLogData)

        If Not dcObj Is Nothing Then

            Try
                ' Does not clear lastException first. objLogData must not be Nothing, since its
                ' IObj is read before the COM call and a NullReferenceException would not be
                ' caught.
                IObj.MakePrintForm(Template, PrintForm, lNo, _
                                 bMapPrint, objLogData.IObj)

            Catch ex As System.Runtime.InteropServices.COMException
                raise("IData_MakePrintForm", ex)

            End Try
        End If

    End Sub

#End Region

#Region "シミュレーションプリントテンプレートオブジェクトの取得"

    ' -----------------------------------------------------------------------------
    ' 機能     : シミュレーションプリントテンプレートオブジェクトの取得
    ' 返り値   : -
    ' 機能説明 : シミュレーションプリントテンプレートオブジェクトを返す
    ' 備考     : 
    ' -----------------------------------------------------------------------------
    Public Function GetSimPrintTemplate(ByVal strCulture As String) As CPrintTemplate

        Dim objPrintTemplate As CPrintTemplate = Nothing

        If Not dcObj Is Nothing Then
            Try
                If Not lastException Is Nothing Then
                    ClearLastException()
                End If

                ' Simulation counterpart of GetPrintTemplate, built the same way and returning
                ' Nothing on failure.
                objPrintTemplate = New CPrintTemplate(IObj.GetSimPrintTemplate(strCulture))

            Catch ex As System.Runtime.InteropServices.COMException
                raise("IData_GetSimPrintTemplate", ex)

            Finally

            End Try

        End If

        Return objPrintTemplate

    End Function

#End Region

#Region "シミュレーションプリントフォーム作成を呼び出す関数"

    ' -----------------------------------------------------------------------------
    ' 機能     : シミュレーションプリントフォームの作成
    ' 返り値   : 
    ' 機能説明 : 指定されたシミュレーションデータを、指定されたプリントテンプレートファイルのデータで
    '            プリントファイルに出力する
    ' 備考     : 
    ' -----------------------------------------------------------------------------
    Public Sub MakeSimPrintForm(ByVal Template As String, ByVal PrintForm As String, ByVal strSimName As String, ByVal objSimIniData As CSimulationInitialData, ByVal objSimData As CSimulationData)

        If Not dcObj Is Nothing Then

            Try
                ' Both simulation arguments must be non-Nothing wrappers, because their IObj
                ' values are read without a check.
                IObj.MakeSimPrintForm(Template, PrintForm, strSimName, objSimIniData.IObj, objSimData.IObj)

            Catch ex As System.Runtime.InteropServices.COMException
                raise("IData_MakeSimPrintForm", ex)

            End Try
        End If

    End Sub

#End Region


#Region "エアー消費量の取得"

    ' -----------------------------------------------------------------------------
    ' 機能     : エアー消費量の取得
    ' 返り値   :
    ' 機能説明 : 
    ' 備考     : 
    ' -----------------------------------------------------------------------------
    Public Sub GetAirConsumption(ByVal lTankNo As Integer, ByRef AirConsumption As Integer, ByRef Surface As Double, ByVal objLogData As CLogData)

        If Not dcObj Is Nothing Then
            Try

                ' AirConsumption and Surface are filled by the COM call. If dcObj is Nothing or
                ' the call throws, they keep whatever values the caller passed in.
                IObj.GetAirConsumption(lTankNo, AirConsumption, Surface, objLogData.IObj)

            Catch ex As System.Runtime.InteropServices.COMException

                raise("IData_GetAirConsumption", ex)

            End Try

        End If

    End Sub


#End Region

#Region "フリーモードのトータルデータを計算する関数"

    ' -----------------------------------------------------------------------------
    ' 機能     : フリーモードのデータを計算する
    ' 返り値   : 
    ' 機能説明 : フリーモードのデータ数、最大深度、最大潜水時間を返す 
    ' 備考     : 
    ' -----------------------------------------------------------------------------
    Public Sub GetFreeDiveTotal(ByVal lIdx As UInteger, _
                                ByRef plTotalDiveCount As Integer, _
                                ByRef pdMaxDepth As Double, _
                                ByRef plMaxDiveTime As Integer)

        If Not dcObj Is Nothing Then
            Try

                ' The three ByRef totals come straight from COM for entry lIdx. On failure or
                ' while dcObj is Nothing, they keep the caller's values, so callers should preset
                ' them.
                IObj.GetFreeDiveTotal(lIdx, plTotalDiveCount, pdMaxDepth, _
                                       plMaxDiveTime)

            Catch ex As System.Runtime.InteropServices.COMException
                raise("IData_GetFreeDiveTotal", ex)
            End Try
        End If
    End Sub

#End Region


#Region "世界時刻マスターリストの取得"
    Public Function GetCustomWorldTimes() As CCustomWorldTimes

        Dim objCustomWorldTimes As CCustomWorldTimes = Nothing

        If Not dcObj Is Nothing Then
            Try
                If Not lastException Is Nothing Then
                    ClearLastException()
                End If

                ' Wraps the COM world-time list, or returns Nothing on failure.
                objCustomWorldTimes = New CCustomWorldTimes(IObj.GetCustomWorldTimes)

            Catch ex As System.Runtime.InteropServices.COMException
                raise("IData_GetCustomWorldTimes", ex)

            Finally

            End Try

        End If

        Return objCustomWorldTimes

    End Function

#End Region

#Region "直前（データが存在する場合）のデータを検索して、データのインデックスを返す"

    Public Function FindPrevDiveIndex(ByVal idxCurLogData As Integer, Optional ByVal bExceptFreeMode As Boolean = True) As Integer
        FindPrevDiveIndex = -1
        If Not dcObj Is Nothing Then
            Try
                ' Asks COM for the preceding dive, skipping free-mode dives by default.
                FindPrevDiveIndex = IObj.FindPrevDiveIndex(idxCurLogData, bExceptFreeMode)
                If -1 <> FindPrevDiveIndex Then
                    ' A predecessor counts only if CheckCompartment finds both dives' products
                    ' have equal Compartment counts. For example, a current dive whose product
                    ' reports N compartments, with a predecessor from a product reporting M ≠ N,
                    ' returns -1. UpdatePGTList then treats the current dive as the first of its
                    ' chain.
                    If False = CheckCompartment(idxCurLogData, FindPrevDiveIndex) Then
                        FindPrevDiveIndex = -1
                    End If
                End If
            Catch ex As System.Runtime.InteropServices.COMException
                raise("IData_FindPrevDiveIndex", ex)
            End Try
        End If
    End Function

#End Region

#Region "直後（データが存在する場合）のデータを検索して、データのインデックスを返す"

    ''' <summary>
    ''' Returns the next dive's index only when it shares the current dive's Compartment count.
    ''' Otherwise it returns -1 and reports the rejected dive through idxNext. idxNext is -1
    ''' whenever no next dive exists or the next one was accepted.
    ''' </summary>
    Public Function FindNextDiveIndex(ByVal idxCurLogData As Integer, ByRef idxNext As Integer, Optional ByVal bExceptFreeMode As Boolean = True) As Integer
        FindNextDiveIndex = -1
        idxNext = -1
        If Not dcObj Is Nothing Then
            Try
                FindNextDiveIndex = IObj.FindNextDiveIndex(idxCurLogData, bExceptFreeMode)
                If -1 <> FindNextDiveIndex Then
                    ' The next dive starts a different compartment group. Its chain is
                    ' recalculated through UpdatePGTList on that dive, and then -1 is returned so
                    ' the caller's own forward walk stops. UpdatePGTList in turn calls this
                    ' method, so the two methods recurse once per group boundary. The surface-time
                    ' outputs of that inner call are discarded.
                    If False = CheckCompartment(idxCurLogData, FindNextDiveIndex) Then
                        idxNext = FindNextDiveIndex
                        Dim nOldSurfaceHour As Integer = 0
                        Dim nOldSurfaceMinute As Integer = 0
                        UpdatePGTList(FindNextDiveIndex, nOldSurfaceHour, nOldSurfaceMinute)
                        FindNextDiveIndex = -1
                    End If
                End If
            Catch ex As System.Runtime.InteropServices.COMException
                raise("IData_FindNextDiveIndex", ex)
            End Try
        End If
    End Function

    ''' <summary>
    ''' Returns True only when both dives load, both product infos resolve, and their Compartment
    ''' values are equal. Any SystemException turns into False. That includes a
    ''' NullReferenceException from a Nothing log or product info, and a COMException, which derives
    ''' from SystemException.
    ''' </summary>
    Private Function CheckCompartment(ByVal curIndex As Integer, ByVal othIndex As Integer) As Boolean
        CheckCompartment = False
        Dim objLogData As CLogData = Nothing
        Try
            objLogData = GetDataFileObjectAt(curIndex)
            Dim CurCompartment As Integer
            Dim objProductInfo As CProductInfo = GetProduct.GetProductInfo(objLogData.Model, False)
            If objProductInfo Is Nothing Then
                ' A current dive without product info leaves the result False, so the pair is
                ' treated as unrelated.
                Exit Function
            End If
            CurCompartment = objProductInfo.Compartment
            objLogData = GetDataFileObjectAt(othIndex)
            objProductInfo = GetProduct.GetProductInfo(objLogData.Model, False)
            ' If the other dive's product info is Nothing, reading its Compartment throws. The
            ' catch below then keeps the result False.
            If CurCompartment = objProductInfo.Compartment Then
                CheckCompartment = True
            End If
        Catch ex As SystemException
        End Try
    End Function

#End Region

#Region "前回の潜水終了からのOLI残量、NO吸収量などの期間より、前回の残量を計算する。次に、浮上時間を計算し、浮上時間を含む期間の残量を算出する。"
    ' ----------------------------------------------------------------------
    ' 機能				: 前回の潜水終了からのOLI残量、NO吸収量などの期間より、前回の残量を計算する。
    '					  次に、浮上時間を計算し、浮上時間を含む期間の残量を算出する。
    ' 返り値			:
    ' 機能説明			:
    ' ----------------------------------------------------------------------
    Public Sub GetSurfTime(ByVal lLogListIndex As Integer, ByRef lPreLogListIndex As Integer, ByVal lDesat As Integer, ByRef lSurfaceHour As Integer, ByRef lSurfaceMinute As Integer)

        If Not dcObj Is Nothing Then
            Try

                ' lDesat is the desaturation time in minutes; GetInitDataFromPrevLogData passes it
                ' after converting hours and minutes. lPreLogListIndex is ByRef and is handed to
                ' COM as is. The surface hour and minute outputs are left unchanged if dcObj is
                ' Nothing or the call fails.
                IObj.GetSurfTime(lLogListIndex, lPreLogListIndex, lDesat, lSurfaceHour, lSurfaceMinute)

            Catch ex As System.Runtime.InteropServices.COMException
                raise("IData_GetSurfTime", ex)
            End Try
        End If
    End Sub
#End Region

#Region "PGTの再計算"

    ' __________________________________________________________________ 
    ' 機能     : PGTの再更新
    ' 返り値   : 
    ' 機能説明 : 選択した開始日時より未来のログが削除（※）された場合 or
    '               選択した開始日時より未来にログがインポートされた場合
    '               選択した開始日時より昔のログデータ列を再計算する
    ' 備考     : （※）スパン時刻を変更しただけで開始日時が不変の場合、
    '               PGTは更新しない（=>ログデータ.スパン時刻の更新を参照）
    ' __________________________________________________________________
    Public Sub UpdatePGTList(ByVal lLogListIndex As Integer, ByRef lSurfaceHour As Integer, ByRef lSurfaceMinute As Integer)
        ' The ByRef surface time is set only for the starting dive, lLogListIndex. Later dives in
        ' the forward walk use local variables, and lLogListIndex is ByVal, so moving it does not
        ' affect the caller.
        If Not dcObj Is Nothing Then
            Dim pre As Integer = -1
            Dim i As Integer
            Dim cur As Integer = -1
            Dim next_ As Integer
            Try
                ' pre is -1 when there is no earlier non-free dive or when the earlier dive
                ' belongs to another compartment group. In both cases the starting dive is
                ' computed with no predecessor.
                pre = FindPrevDiveIndex(lLogListIndex, True)
                If (0 > pre) Then
                    lSurfaceHour = 0
                    lSurfaceMinute = 0
                    ' 計算機インスタンス化
                    Dim objDCCalc As CDCCalc = New CDCCalc(True)
                    Dim objCDCCalcInitializeData As CDCCalcInitializeData = New CDCCalcInitializeData(True)
                    Dim objLogData As CLogData = Nothing
                    ' First dive of a chain: its surface time is forced to 0:00, and CalcPGT
                    ' receives Nothing as the previous log.
                    objLogData = GetDataFileObjectAt(lLogListIndex)
                    Dim objProductInfo As CProductInfo = GetProduct.GetProductInfo(objLogData.Model, False)
                    ' Without product info, nothing is saved and the forward walk is skipped as
                    ' well.
                    If objProductInfo Is Nothing Then
                        Exit Sub
                    End If
                    Dim lDesaturation As Integer = 0
                    Dim SurfTimeCanceled As Integer = 0
                    Dim lSG_PGTEnd As Integer = 0
                    objLogData.SurfTimeHour = 0
                    objLogData.SurfTimeMin = 0
                    ' コンストラクタ引数設定
                    objCDCCalcInitializeData.Initialize(objProductInfo.Compartment, True)
                    objCDCCalcInitializeData.DCVersion = objProductInfo.DCVersion
                    ' LogData must be set on the initialize data before Initialize, because the
                    ' calculator is built from it.
                    objCDCCalcInitializeData.LogData = objLogData
                    ' 計算機初期化
                    objDCCalc.Initialize(objLogData.Model, objCDCCalcInitializeData, True)
                    ' PGT算出
                    objDCCalc.CalcPGT(Nothing, objLogData, _
                                      objCDCCalcInitializeData.iCompartment, True)
                    ' ログデータ更新
                    UpdateLogData(lLogListIndex, objLogData, True)
                Else
                    ' 計算機インスタンス化
                    Dim objDCCalc As CDCCalc = New CDCCalc(True)
                    Dim objCDCCalcInitializeData As CDCCalcInitializeData = New CDCCalcInitializeData(True)
                    Dim objLogDataPre As CLogData = Nothing
                    Dim objLogData As CLogData = Nothing
                    ' The predecessor is loaded from the store. Its stored end values feed
                    ' GetInitDataFromPrevLogData.
                    objLogDataPre = GetDataFileObjectAt(pre)
                    objLogData = GetDataFileObjectAt(lLogListIndex)
                    Dim objProductInfo As CProductInfo = GetProduct.GetProductInfo(objLogData.Model, False)
                    If objProductInfo Is Nothing Then
                        Exit Sub
                    End If
                    ' コンストラクタ引数設定
                    objCDCCalcInitializeData.Initialize(objProductInfo.Compartment, True)
                    objCDCCalcInitializeData.DCVersion = objProductInfo.DCVersion
                    objCDCCalcInitializeData.LogData = objLogData
                    ' 計算機初期化
                    objDCCalc.Initialize(objLogData.Model, objCDCCalcInitializeData, True)
                    ' 浮上時間算出
                    GetInitDataFromPrevLogData(objLogDataPre, objLogData, pre, lLogListIndex, _
                                               objProductInfo, _
                                               lSurfaceHour, lSurfaceMinute)
                    ' 初期データセット
                    For i = 0 To objProductInfo.Compartment - 1
                        ' Copies the start values that GetInitDataFromPrevLogData just wrote into
                        ' objLogData into the initialize data.
                        objCDCCalcInitializeData.PGT(i) = objLogData.PGTStart(i)
                    Next
                    objCDCCalcInitializeData.OLI = objLogData.OLIStart
                    ' A second Initialize is needed because the first ran before the carried-over
                    ' start values were known. Without it, CalcPGT would start from the defaults
                    ' set by Initialize(Compartment, True).
                    objDCCalc.Initialize(objLogData.Model, objCDCCalcInitializeData, True)

                    ' PGT算出
                    objDCCalc.CalcPGT(objLogDataPre, objLogData, _
                                      objCDCCalcInitializeData.iCompartment, True)
                    ' ログデータ更新
                    UpdateLogData(lLogListIndex, objLogData, True)
                End If
                ' 再初期化
                cur = -1
                ' すべてのログを更新する
                Do
                    ' 計算機インスタンス化
                    Dim objDCCalc As CDCCalc = New CDCCalc(True)
                    Dim objCDCCalcInitializeData As CDCCalcInitializeData = New CDCCalcInitializeData(True)
                    Dim objLogData As CLogData = Nothing
                    Dim objLogDataNext As CLogData = Nothing
                    ' next_ only receives the index of a dive from another compartment group,
                    ' which FindNextDiveIndex has already recalculated itself, so its value is not
                    ' used here.
                    next_ = -1
                    cur = FindNextDiveIndex(lLogListIndex, next_, True)
                    ' -1 means there is no later dive, or the later dive begins another
                    ' compartment group. In either case this chain is finished.
                    If (-1 = cur) Then
                        ' 最後まで処理したので終了
                        Exit Sub
                    Else
                        ' The current dive is reloaded from the store, so its end values reflect
                        ' the UpdateLogData just performed for it.
                        objLogData = GetDataFileObjectAt(lLogListIndex)
                        objLogDataNext = GetDataFileObjectAt(cur)
                        ' The product info comes from the next dive, and its Compartment count
                        ' sizes the copy loop below.
                        Dim objProductInfo As CProductInfo = GetProduct.GetProductInfo(objLogDataNext.Model, False)
                        If objProductInfo Is Nothing Then
                            Exit Sub
                        End If
                        Dim nSurfaceHour As Integer = 0
                        Dim nSurfaceMinute As Integer = 0
                        ' コンストラクタ引数設定
                        objCDCCalcInitializeData.Initialize(objProductInfo.Compartment, True)
                        objCDCCalcInitializeData.DCVersion = objProductInfo.DCVersion
                        objCDCCalcInitializeData.LogData = objLogDataNext
                        ' 計算機初期化
                        objDCCalc.Initialize(objLogDataNext.Model, objCDCCalcInitializeData, True)
                        ' 浮上時間算出
                        GetInitDataFromPrevLogData(objLogData, objLogDataNext, lLogListIndex, cur, _
                                                   objProductInfo, _
                                                   nSurfaceHour, nSurfaceMinute)
                        ' 初期データセット
                        For i = 0 To objProductInfo.Compartment - 1
                            ' These PGTStart values were set by GetInitDataFromPrevLogData from
                            ' the just-updated previous dive.
                            objCDCCalcInitializeData.PGT(i) = objLogDataNext.PGTStart(i)
                        Next
                        objCDCCalcInitializeData.OLI = objLogDataNext.OLIStart
                        objDCCalc.Initialize(objLogDataNext.Model, objCDCCalcInitializeData, True)
                        ' PGT算出
                        objDCCalc.CalcPGT(objLogData, objLogDataNext, _
                                          objCDCCalcInitializeData.iCompartment, True)
                        ' ログデータ更新
                        UpdateLogData(cur, objLogDataNext, True)
                        ' A computed surface interval of 0:00 stops the propagation at this dive,
                        ' after it has been saved. For example, dives A, B and C, with a zero
                        ' interval before B, update A and B but leave C untouched.
                        If 0 = nSurfaceHour And 0 = nSurfaceMinute Then
                            Exit Sub
                        End If
                        ' Moves the walk one step. For example, starting at index 4 with next
                        ' dives 7 and 9, the loop updates 7, then moves to 7 and updates 9.
                        lLogListIndex = cur
                    End If
                Loop
            Catch ex As System.Runtime.InteropServices.COMException
                ' Dives saved before the failure keep their new values, and the remaining dives in
                ' the chain are not updated.
                raise("IData_UpdatePGTList", ex)
            End Try
        End If
    End Sub

    ' __________________________________________________________________ 
    ' 機能     : 浮上時間、OLI残量などで、前回の残量の計算、
    '            浮上時間を含む期間の残量の算出を行う
    ' 返り値   : 
    ' 機能説明 : 
    ' 備考     : 
    ' __________________________________________________________________
    Private Sub GetInitDataFromPrevLogData(ByVal LogDataPre As CLogData, ByVal LogData As CLogData, _
                                           ByVal LogDataPreIndex As Integer, ByVal LogDataIndex As Integer, _
                                           ByVal pi As CProductInfo, ByRef lSurfaceHour As Integer, ByRef lSurfaceMinute As Integer)

        ' 計算機生成と初期化
        Dim objDCDataCalc As CDCCalc = New CDCCalc(True)
        ' This calculator is local and is used only to replay the previous dive and take its
        ' desaturation time and surface samples. It is separate from the caller's calculator.
        Dim objCDCCalcInitializeData As CDCCalcInitializeData = New CDCCalcInitializeData(True)

        ' PRODUCTINFO取得
        Dim objProductInfoPre As CProductInfo = GetProduct.GetProductInfo(LogDataPre.Model, False)
        ' Without the previous dive's product info, the method returns without setting the surface
        ' time or start values. The caller then initializes from LogData's existing PGTStart and
        ' OLIStart.
        If objProductInfoPre Is Nothing Then
            Exit Sub
        End If

        ' CDCCalcInitializeData生成
        objCDCCalcInitializeData.Initialize(objProductInfoPre.Compartment, True)
        objCDCCalcInitializeData.DCVersion = objProductInfoPre.DCVersion
        objCDCCalcInitializeData.LogData = LogDataPre
        ' 前のPGT作成と最後のPGTセーブ
        Dim i As Integer
        ' Seeds the calculator with the previous dive's own start values, so the following CalcPGT
        ' replays that dive.
        For i = 0 To objProductInfoPre.Compartment - 1
            objCDCCalcInitializeData.PGT(i) = LogDataPre.PGTStart(i)
        Next
        objCDCCalcInitializeData.OLI = LogDataPre.OLIStart
        objDCDataCalc.Initialize(LogDataPre.Model, objCDCCalcInitializeData, True)
        ' 浮上の時間を求める
        objDCDataCalc.CalcPGT(Nothing, LogDataPre, objCDCCalcInitializeData.iCompartment, True)
        Dim nDesatMinute As Integer = 0
        Dim nLastDesatHour As Integer = 0
        Dim nLastDesatMinute As Integer = 0
        ' GetDesat is read after CalcPGT, so it reflects the replayed previous dive.
        objDCDataCalc.IObj.GetDesat(nLastDesatHour, nLastDesatMinute)
        ' Converts the desaturation time to minutes for GetSurfTime. For example, 2 h 30 min gives
        ' 2 * 60 + 30 = 150.
        nDesatMinute = nLastDesatHour * 60 + nLastDesatMinute

        ' 浮上時間をセットする
        GetSurfTime(LogDataIndex, LogDataPreIndex, nDesatMinute, _
                    lSurfaceHour, lSurfaceMinute)
        ' The interval is stored on the log object itself, so the caller's UpdateLogData persists
        ' it.
        LogData.SurfTimeHour = lSurfaceHour
        LogData.SurfTimeMin = lSurfaceMinute

        ' Start values are adjusted only for a dive with profile samples. A dive without profile
        ' data keeps its existing PGTStart and OLIStart.
        If (LogData.ProfileDataCount > 0) Then
            Dim SG As CDCCalcGetOLISurfaceParam = Nothing
            ' iSurfaceTotalMin holds the whole surface interval in minutes. For example, 1 h 5
            ' min gives 1 * 60 + 5 = 65.
            Dim iSurfaceTotalMin As Integer = lSurfaceHour * 60 + lSurfaceMinute
            If (iSurfaceTotalMin > 10) Then
                ' GetOLISurface is called iSurfaceTotalMin - 10 times, so 65 minutes gives 55
                ' calls. Only the last result in SG is kept and copied into the start values below.
                For i = 10 To iSurfaceTotalMin - 1
                    SG = Nothing
                    SG = objDCDataCalc.GetOLISurface(LogData.AltitudeRank, LogData.MIXMode, True)
                Next
                ' pi.Compartment equals the previous dive's count on both call paths, because
                ' FindPrevDiveIndex and FindNextDiveIndex pass a pair to this method only after
                ' CheckCompartment accepted it.
                For i = 0 To pi.Compartment - 1
                    LogData.PGTStart(i) = SG.PGTSend(i)
                Next
                LogData.OLIStart = SG.OLISend
            ElseIf (0 = iSurfaceTotalMin) Then
                ' Zero interval: the previous dive's end time is computed as its entry time plus
                ' DiveTime. DiveTime counts minutes except in free mode, where it counts seconds.
                ' An entry at 10:00 with DiveTime 45 ends at 10:45 normally, but at 10:00:45 in
                ' free mode.
                Dim tt0 As DateTime = New DateTime(LogDataPre.Year, LogDataPre.Month, LogDataPre.Day, LogDataPre.EntryTimeHour, LogDataPre.EntryTimeMin, 0)
                If LogDataPre.mode <> DC_typesLib.DIVEMODE.DM_FREE Then
                    tt0 = tt0.AddMinutes(LogDataPre.DiveTime)
                Else
                    tt0 = tt0.AddSeconds(LogDataPre.DiveTime)
                End If
                Dim tt1 As DateTime = New DateTime(LogData.Year, LogData.Month, LogData.Day, LogData.EntryTimeHour, LogData.EntryTimeMin, 0)
                ' End values carry over only when the next dive's entry, at whole-minute
                ' precision, equals that end time exactly. In the free-mode example, 10:00:45
                ' never matches a whole minute, so the start values stay as they were.
                If (DateTime.Compare(tt0, tt1) = 0) Then
                    For i = 0 To pi.Compartment - 1
                        LogData.PGTStart(i) = LogDataPre.PGTEnd(i)
                    Next
                    LogData.OLIStart = LogDataPre.OLIEnd
                End If
            Else
                ' Intervals of 1 to 10 minutes skip the surface simulation. For example, a
                ' 7-minute interval copies the previous dive's PGTEnd and OLIEnd straight into the
                ' new dive's start values.
                For i = 0 To pi.Compartment - 1
                    LogData.PGTStart(i) = LogDataPre.PGTEnd(i)
                Next
                LogData.OLIStart = LogDataPre.OLIEnd
            End If
        End If
    End Sub

#End Region

#Region "プロダクト情報リストから選択インデックスに対応した機種のモデル名情報のリストを取得するメソッド"

    Public Function ListFromSelectIndexNo(ByVal SelectIndexNo As Integer) As Integer

        If Not dcObj Is Nothing Then
            Try
                ' The COM call's result is not kept. Callers read its effect through other
                ' members.
                IObj.ListFromSelectIndexNo(SelectIndexNo)

            Catch ex As System.Runtime.InteropServices.COMException
                raise("IData_ListFromSelectIndexNo", ex)

            End Try
        End If

        ' Always returns 1, whether or not dcObj exists or the COM call succeeded.
        Return 1

    End Function

#End Region

#Region "選択機種の変更メソッド"

    Public Function SetCurrentProduct(ByVal SelectIndexNo As Integer) As Boolean

        If Not dcObj Is Nothing Then
            Try

                ' Always followed by a return of True, so success must be judged by whether raise
                ' was called, not by the return value.
                IObj.SetCurrentProduct(SelectIndexNo)

            Catch ex As System.Runtime.InteropServices.COMException

                raise("IData_SetCurrentProduct", ex)

            End Try

        End If

        Return True

    End Function

#End Region

#Region "サンプリングのチェック"

    ' -----------------------------------------------------------------------------
    ' 機能     : サンプリングのチェック
    ' 返り値   : 
    ' 機能説明 : 
    ' 備考     : 
    ' -----------------------------------------------------------------------------
    Public Function CheckSampling(ByVal lSampling As Integer, ByVal lDiveMode As Integer, ByVal objProductInfo As CProductInfo) As Boolean
        CheckSampling = False
        If Not dcObj Is Nothing Then
            Try
                ' The result is False when dcObj is Nothing or the call throws. objProductInfo
                ' must not be Nothing, because its IObj is read unconditionally.
                CheckSampling = IObj.CheckSampling(lSampling, lDiveMode, objProductInfo.IObj)

            Catch ex As System.Runtime.InteropServices.COMException
                raise("IData_CheckSampling", ex)

            End Try
        End If
    End Function

#End Region

#Region "モデル初期化メソッド"

    Public Sub ResetModel(ByVal ModelName As String)

        If Not dcObj Is Nothing Then
            Try

                ' Forwards ModelName to COM. A failure is reported only through raise, and
                ' lastException is left as it was.
                IObj.ResetModel(ModelName)

            Catch ex As System.Runtime.InteropServices.COMException
                raise("IData_ResetModel", ex)

            End Try

        End If

    End Sub

#End Region

#Region "メーカー情報を取得するメソッド"

    Public Function GetMaker(ByVal ModelName As String) As String

        GetMaker = ""
        If Not dcObj Is Nothing Then
            Try

                ' Returns the COM maker string for ModelName, or an empty string when dcObj is
                ' Nothing or the call throws.
                GetMaker = IObj.GetMaker(ModelName)

            Catch ex As System.Runtime.InteropServices.COMException
                raise("IData_GetMaker", ex)

            End Try

        End If

    End Function

#End Region


End Class
