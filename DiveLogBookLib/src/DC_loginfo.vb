Imports System.Collections.Generic
Imports System.ComponentModel
Imports DC_Language.DC_STXT
Imports DC_typesLib
Imports Microsoft.VisualBasic


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class DC_loginfo
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only on an explicit Dispose call. When disposing is
        ' False, on the finalizer path, they may already have been finalized and must not be
        ' touched. The Nothing check covers a control that never created a components container.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs on both paths, so the base class cleanup, including the window handle
        ' and child controls, still happens when components is Nothing or disposing is False.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents txOP1 As System.Windows.Forms.TextBox
    Friend WithEvents lbOP As System.Windows.Forms.Label
    Friend WithEvents lbWaterType As System.Windows.Forms.Label
    Friend WithEvents rbFreshWater As System.Windows.Forms.RadioButton
    Friend WithEvents rbSeaWater As System.Windows.Forms.RadioButton
    Friend WithEvents cbVisibility As System.Windows.Forms.ComboBox
    Friend WithEvents txFreeMaxDepth As System.Windows.Forms.TextBox
    Friend WithEvents lbFreeMaxDepth As System.Windows.Forms.Label
    Friend WithEvents txMaxDiveTime As System.Windows.Forms.TextBox
    Friend WithEvents lbMaxDiveTime As System.Windows.Forms.Label
    Friend WithEvents txDiveNum As System.Windows.Forms.TextBox
    Friend WithEvents lbDiveNum As System.Windows.Forms.Label
    Friend WithEvents cmbAltRank As System.Windows.Forms.ComboBox
    Friend WithEvents cmbSampling As System.Windows.Forms.ComboBox
    Friend WithEvents pnlWaterType As System.Windows.Forms.Panel
    Friend WithEvents liGearInfo As System.Windows.Forms.ListBox
    Friend WithEvents lbFreshWater As System.Windows.Forms.Label
    Friend WithEvents lbSeaWater As System.Windows.Forms.Label
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip

    ''' <summary>
    ''' (Change index of Log List)の定義
    ''' </summary>
    ''' <remarks>Indexの変化をハンドリング</remarks>
    ''' <history>
    ''' 2015/02/23 インデックス変化のイベントハンドラ｡ (V.1.4形式の移植)
    ''' 2016/01/04 欠落していた仮引数を挿入
    ''' </history>
    Public Delegate Sub ChangedLogListIndexEventHandler(ByVal idxLogList As Integer)
    Public Event ChangedLogListIndex As ChangedLogListIndexEventHandler


    ''' <summary>
    ''' Log Listのワークエリア
    ''' </summary>
    ''' <remarks></remarks>
    Private m_objData As CDCData
    Private m_objLocalize As CDCLocalize
    Private m_objLogData As CLogData
    Private m_objUnitCnv As CUnitConv

    ''' <summary>
    ''' Log Listのindex
    ''' </summary>
    ''' <remarks>Log登録／SELECT／UPDATE用</remarks>
    Private m_idxLogList As Integer

    ''' <summary>
    ''' These flags are suffixed 0 to 2 while the tank controls are suffixed 1 to 3, so the suffixes
    ''' do not line up one to one by number.
    ''' </summary>
    Private m_tankUsed0 As Boolean
    Private m_tankUsed1 As Boolean
    Private m_tankUsed2 As Boolean

    ''' <summary>
    ''' 欄名の定数
    ''' </summary>
    ''' <remarks></remarks>
    Private Const m_typeGuide As String = "GLF"        'ガイドのデータ種別 (Item list "Guide" type)
    Private Const m_typeGear As String = "GEL"          'ギアのデータ種別 (Item list "Gear" type)
    Private Const m_typeCondition As String = "CLF"   'コンディションのデータ種別
    ''' <summary>
    ''' Site "SLF" and Suit "SUF" differ only in the middle letter, so check which one is meant when
    ''' editing or copying these codes. All ten codes here are distinct, and any new code must stay
    ''' distinct from them.
    ''' </summary>
    Private Const m_typeSite As String = "SLF"           'サイトのデータ種別
    Private Const m_typeBuddy As String = "BLF"        'バディーのデータ種別
    Private Const m_typePlace As String = "PLF"         '場所のデータ種別
    Private Const m_typeWeather As String = "WLF"     '天候のデータ種別
    Private Const m_typeVisibility As String = "VLF"
    Private Const m_typeSuit As String = "SUF"         'Suitのデータ種別
    Private Const m_typeTank As String = "TLF"          'TANKのデータ種別

    Private Const m_maxPsiPress As Integer = 5801 'マニュアルの入力最大値 (for British and American Unit)

    ''' <summary>
    ''' Affirmの状態
    ''' </summary>
    ''' <remarks></remarks>
    Public Affirm_Flg As Boolean

    ''' <summary>
    ''' Input limits in the stored units. 200 m is the depth of the graph's five 40 m pages, 99 L
    ''' the tank size DC_tankinfo takes, and m_maxPsiPress is the pressure limit in psi.
    ''' </summary>
    Private Const m_maxDepth As Double = 200.0
    Private Const m_maxTankSize As Double = 99.0

    '******
    '機能：インターフェースの初期化
    '******
    Public Sub InitializeDC(ByVal dcData As CDCData, ByVal dcLocalize As CDCLocalize)

        m_objData = dcData
        m_objLocalize = dcLocalize
        m_objUnitCnv = New CUnitConv

        UpdateLocalizeText()
        UpdateLogData(-1, Nothing)
        btnTab_Click(btnDiveInfo, EventArgs.Empty)

    End Sub

    '******
    '機能：登録リスト（ガイド、サイト、…、ギアセット）をコンボに設定
    '******
    Public Sub UpdateRegistrationList()
        Dim objRegList As CRegistrationList = m_objData.GetRegistrationList(True)
        Dim objGearList As CGearList = m_objData.GetGearList()
        Dim objRegData As CRegistrationData
        Dim cb As ComboBox
        Dim i, j As Integer

        If objRegList Is Nothing OrElse objGearList Is Nothing Then Exit Sub

        ' Each kind fills the combo of its type code; the designer's sample items go.
        For i = 0 To objRegList.KindCount - 1
            Select Case objRegList.Type(i)
                Case m_typeGuide : cb = cbGuide
                Case m_typeCondition : cb = cbCondition
                Case m_typeSite : cb = cbSite
                Case m_typeBuddy : cb = cbBuddy
                Case m_typePlace : cb = cbPlace
                Case m_typeWeather : cb = cbWeather
                Case m_typeVisibility : cb = cbVisibility
                Case m_typeSuit : cb = cbSuit
                Case m_typeTank : cb = cbTankInfo
                Case Else : cb = Nothing
            End Select
            If Not cb Is Nothing Then
                objRegData = objRegList.KindData(i)
                cb.Items.Clear()
                For j = 0 To objRegData.count - 1
                    cb.Items.Add(objRegData.Item(j))
                Next
                ShowText(cb, CStr(cb.Tag))
            End If
        Next

        ' The gear sets (m_typeGear) come from the gear list. The combo index is the gear list index.
        cbGearList.Items.Clear()
        For j = 0 To objGearList.ItemCount - 1
            cbGearList.Items.Add(objGearList.Item(j).Name)
        Next
        ShowText(cbGearList, CStr(cbGearList.Tag))

    End Sub

    '******
    '機能：表示単位を更新
    '******
    Public Sub UpdateLocalizeText()

        If m_objData Is Nothing Then Exit Sub

        SetUnitText(lbMaxDepth, UnitName("DEPTH"))
        SetUnitText(lbAveDepth, UnitName("DEPTH"))
        SetUnitText(lbFreeMaxDepth, UnitName("DEPTH"))
        SetUnitText(lbTemp, UnitName("TEMP"))
        SetUnitText(lbTankSize, UnitName("CAPACITY"))
        SetUnitText(lbConsumption, UnitName("CAPACITY"))
        SetUnitText(lbSurface, UnitName("CAPACITY") & "/min")
        SetUnitText(lbStartP, UnitName("PRESSURE"))
        SetUnitText(lbEndP, UnitName("PRESSURE"))
        SetUnitText(lbWeight, UnitName("WEIGHT"))
        ' The designer captions of these two name other values ("StartP", "PO2").
        lbOP.Text = m_objLocalize.GetDCString("ID_NEWSIMULATE_OP1_" & If(UnitOf("PRESSURE") = 0, "1", "2"))
        lbPGT.Text = m_objLocalize.GetDCString("ID_CALCRESULT_PGT")

        ' As in DC_tankinfo, the working pressure is shown only in cubic feet mode.
        Dim bCuFt As Boolean = (UnitOf("CAPACITY") <> 0)
        lbOP.Visible = bCuFt
        txOP1.Visible = bCuFt
        txOP2.Visible = bCuFt
        txOP3.Visible = bCuFt

    End Sub

    '******
    '機能：ログデータを表示
    '******
    ''' <summary>
    ''' Shows the log in the environment's units; (-1, Nothing) clears the panel. A log
    ''' added by hand has no profile and takes typed values; a downloaded log keeps the measured
    ''' values ReadOnly as the designer sets them.
    ''' </summary>
    Public Sub UpdateLogData(ByVal idxLogList As Integer, ByVal objLogData As CLogData)
        Dim bEdit As Boolean
        Dim bFree As Boolean
        Dim dtStart As DateTime
        Dim dtEnd As DateTime
        Dim nCount As Integer = 0
        Dim dMaxDepth As Double = 0
        Dim nMaxTime As Integer = 0
        Dim i As Integer

        m_idxLogList = idxLogList
        m_objLogData = objLogData
        If idxLogList < 0 OrElse objLogData Is Nothing Then
            m_idxLogList = -1
            m_objLogData = Nothing
            For Each pnl As Control In tsLogInfoContainer.ContentPanel.Controls
                For Each ctrl As Control In pnl.Controls
                    If TypeOf ctrl Is TextBox OrElse TypeOf ctrl Is ComboBox Then ShowText(ctrl, "")
                Next
            Next
            liGearInfo.Items.Clear()
            Exit Sub
        End If

        bFree = (objLogData.mode = DC_typesLib.DIVEMODE.DM_FREE)
        bEdit = (objLogData.PtFlag = 0 AndAlso objLogData.ProfileDataCount = 0)
        m_tankUsed0 = IsTankUsed(objLogData, 0)
        m_tankUsed1 = IsTankUsed(objLogData, 1)
        m_tankUsed2 = IsTankUsed(objLogData, 2)

        ' Dive information
        dtStart = New DateTime(objLogData.Year, objLogData.Month, objLogData.Day, objLogData.EntryTimeHour, objLogData.EntryTimeMin, 0)
        dtDate.Value = dtStart.Date
        dtDate.Tag = dtStart.Date
        dtDate.Enabled = bEdit
        ShowText(cbPlace, objLogData.Place)
        ShowText(cbSite, objLogData.Site)
        ShowText(cbBuddy, objLogData.BuddyName)
        ShowText(cbGuide, objLogData.GuideName)
        ShowText(cbCondition, objLogData.Condition)
        ShowText(cbWeather, objLogData.Weather)
        ShowText(cbVisibility, objLogData.Visibility)
        ShowText(cbMap, objLogData.MapFile)

        ' Log information: the dive time is in seconds for a free dive, else in minutes.
        lbDivingTime.Text = m_objLocalize.GetDCString(If(bFree, "ID_EXCELLIST_10_S", "ID_EXCELLIST_10"))
        dtEnd = If(bFree, dtStart.AddSeconds(objLogData.DiveTime), dtStart.AddMinutes(objLogData.DiveTime))
        ShowText(txDivingTime, objLogData.DiveTime.ToString)
        ShowText(txStartH, objLogData.EntryTimeHour.ToString)
        ShowText(txStartM, objLogData.EntryTimeMin.ToString("D2"))
        ShowText(txEndTimeH, dtEnd.Hour.ToString)
        ShowText(txEndTimeM, dtEnd.Minute.ToString("D2"))
        ShowText(txSurfTimeH, objLogData.SurfTimeHour.ToString)
        ShowText(txSurfTimeM, objLogData.SurfTimeMin.ToString("D2"))
        ShowValue(txMaxDepth, "DEPTH", objLogData.MaxDepth, 1)
        ShowValue(txAveDepth, "DEPTH", objLogData.AveDepth, 1)
        ' 200 to 203 mark a missing, low, high or failed reading (as in DC_list).
        If objLogData.WaterTemp >= 200 AndAlso objLogData.WaterTemp <= 203 Then
            ShowText(txTemp, "---|Lo|Hi|Err".Split("|"c)(CInt(objLogData.WaterTemp) - 200))
        Else
            ShowValue(txTemp, "TEMP", objLogData.WaterTemp, 1)
        End If
        ShowText(txPGT, If(bFree, "-", objLogData.PGT.ToString))
        ShowText(txOLI, If(bFree, "-", objLogData.OLI.ToString))
        ShowText(txSafetyFactor, objLogData.SafetyFactor.ToString)
        ShowText(txFO2_1, If(m_tankUsed0, objLogData.FO2(0).ToString, ""))
        ShowText(txFO2_2, If(m_tankUsed1, objLogData.FO2(1).ToString, ""))
        ShowText(txFO2_3, If(m_tankUsed2, objLogData.FO2(2).ToString, ""))
        cmbAltRank.SelectedIndex = objLogData.AltitudeRank
        rbFreshWater.Checked = objLogData.FreshWater
        rbSeaWater.Checked = Not objLogData.FreshWater
        UpdateSamplingList(objLogData)

        For Each tx As TextBox In New TextBox() {txDivingTime, txStartH, txStartM, txMaxDepth, txAveDepth, txTemp, txSafetyFactor}
            tx.ReadOnly = Not bEdit
        Next
        txPGT.ReadOnly = Not bEdit OrElse bFree
        txOLI.ReadOnly = txPGT.ReadOnly
        txFO2_1.ReadOnly = Not (bEdit AndAlso m_tankUsed0)
        txFO2_2.ReadOnly = Not (bEdit AndAlso m_tankUsed1)
        txFO2_3.ReadOnly = Not (bEdit AndAlso m_tankUsed2)
        cmbAltRank.Enabled = bEdit
        cmbSampling.Enabled = bEdit
        pnlWaterType.Enabled = bEdit

        ' A free dive shows the day's free-dive totals where the gases are shown otherwise.
        If bFree Then m_objData.GetFreeDiveTotal(CUInt(idxLogList), nCount, dMaxDepth, nMaxTime)
        ShowText(txDiveNum, nCount.ToString)
        ShowValue(txFreeMaxDepth, "DEPTH", dMaxDepth, 1)
        ShowText(txMaxDiveTime, nMaxTime.ToString)
        For Each ctrl As Control In New Control() {txDiveNum, lbDiveNum, txFreeMaxDepth, lbFreeMaxDepth, txMaxDiveTime, lbMaxDiveTime}
            ctrl.Visible = bFree
        Next
        For Each ctrl As Control In New Control() {txFO2_1, lbFO2_1, txFO2_2, lbFO2_2, txFO2_3, lbFO2_3}
            ctrl.Visible = Not bFree
        Next

        ' Gear information
        ShowText(cbGearList, objLogData.GearListName)
        liGearInfo.Items.Clear()
        For i = 0 To objLogData.GearCount - 1
            liGearInfo.Items.Add(objLogData.GearItem(i))
        Next
        ShowText(cbSuit, objLogData.Suits)
        ShowText(cbTankInfo, objLogData.Tank)
        ShowValue(txWeight, "WEIGHT", objLogData.Weight, 1)
        ShowTank(0, m_tankUsed0, txTankSize1, txOP1, txStartP1, txEndP1, txConsumption1, txSACRate1)
        ShowTank(1, m_tankUsed1, txTankSize2, txOP2, txStartP2, txEndP2, txConsumption2, txSACRate2)
        ShowTank(2, m_tankUsed2, txTankSize3, txOP3, txStartP3, txEndP3, txConsumption3, txSACRate3)

        ' Comment
        ShowText(tbComment, objLogData.Comment)

    End Sub

    '******
    '機能：ログデータを再表示（-1 でクリア）
    '******
    Public Sub UpdateLogInfo(ByVal idxLogList As Integer)

        UpdateLogData(idxLogList, If(idxLogList < 0, Nothing, m_objData.GetDataFileObjectAt(CUInt(idxLogList))))

    End Sub

    ''' <summary>
    ''' Whether tank (0 to 2) was used: it is one of the log's gases and, when the log has a
    ''' profile, a sample was breathed from it. A log added by hand uses all its gases.
    ''' </summary>
    Public Shared Function IsTankUsed(ByVal objLogData As CLogData, ByVal tank As Integer) As Boolean
        Dim i As Integer

        If objLogData Is Nothing OrElse tank >= objLogData.MIXMode Then Return False
        If objLogData.ProfileDataCount = 0 Then Return True
        For i = 0 To objLogData.ProfileDataCount - 1
            If objLogData.ProfileData(i).TankNo = tank Then Return True
        Next
        Return False

    End Function

#Region "表示の補助"

    ''' <summary>
    ''' Shows the text and keeps it in Tag: a Leave handler saves only a text that differs from Tag,
    ''' and a refused input gets the Tag text back. A DropDownList shows a value that is no longer
    ''' registered by adding it.
    ''' </summary>
    Private Sub ShowText(ByVal ctrl As Control, ByVal strText As String)
        Dim cb As ComboBox = TryCast(ctrl, ComboBox)

        If Not cb Is Nothing Then
            If cb.DropDownStyle = ComboBoxStyle.DropDownList AndAlso strText <> "" AndAlso cb.FindStringExact(strText) < 0 Then
                cb.Items.Add(strText)
            End If
            cb.SelectedIndex = cb.FindStringExact(strText)
        End If
        If cb Is Nothing OrElse cb.DropDownStyle <> ComboBoxStyle.DropDownList Then ctrl.Text = strText
        ctrl.Tag = strText

    End Sub

    Private Sub ShowValue(ByVal tx As TextBox, ByVal strKind As String, ByVal dValue As Double, ByVal nDecimals As Integer)

        ShowText(tx, ToUnit(strKind, dValue).ToString("F" & nDecimals))

    End Sub

    Private Sub ShowTank(ByVal nTank As Integer, ByVal bUsed As Boolean, ByVal txTankSize As TextBox, ByVal txOP As TextBox, ByVal txStartP As TextBox, ByVal txEndP As TextBox, ByVal txConsumption As TextBox, ByVal txSACRate As TextBox)
        Dim nDecimals As Integer = If(UnitOf("CAPACITY") = 0, 0, 2)
        Dim nConsumption As Integer = 0
        Dim dSACRate As Double = 0

        ' Litres and bar as stored; the consumption comes from the start and end pressure.
        If bUsed Then m_objData.GetAirConsumption(nTank, nConsumption, dSACRate, m_objLogData)
        ShowValue(txTankSize, "CAPACITY", m_objLogData.TankSize(nTank), nDecimals)
        ShowValue(txOP, "PRESSURE", m_objLogData.OP(nTank), 0)
        ShowValue(txStartP, "PRESSURE", m_objLogData.StartP(nTank), 0)
        ShowValue(txEndP, "PRESSURE", m_objLogData.EndP(nTank), 0)
        ShowValue(txConsumption, "CAPACITY", nConsumption, nDecimals)
        ShowValue(txSACRate, "CAPACITY", dSACRate, Math.Max(nDecimals, 1))
        For Each tx As TextBox In New TextBox() {txTankSize, txOP, txStartP, txEndP}
            tx.Enabled = bUsed
        Next

    End Sub

    ''' <summary>
    ''' The sampling periods the model offers for the log's dive mode, and the log's own.
    ''' </summary>
    Private Sub UpdateSamplingList(ByVal objLogData As CLogData)
        Dim objInfo As CProductInfo = GetProductInfo(objLogData.Model)
        Dim i As Integer

        cmbSampling.Items.Clear()
        If Not objInfo Is Nothing Then
            Select Case objLogData.mode
                Case DC_typesLib.DIVEMODE.DM_FREE
                    For i = 0 To objInfo.SamplingForFreeCount - 1
                        cmbSampling.Items.Add(CInt(objInfo.SamplingForFree(i)))
                    Next
                Case DC_typesLib.DIVEMODE.DM_GAUGE
                    For i = 0 To objInfo.SamplingForGuageCount - 1
                        cmbSampling.Items.Add(CInt(objInfo.SamplingForGuage(i)))
                    Next
                Case Else
                    For i = 0 To objInfo.SamplingForDiveCount - 1
                        cmbSampling.Items.Add(CInt(objInfo.SamplingForDive(i)))
                    Next
            End Select
        End If
        If Not cmbSampling.Items.Contains(objLogData.Sampling) Then cmbSampling.Items.Add(objLogData.Sampling)
        cmbSampling.SelectedItem = objLogData.Sampling

    End Sub

    Private Function GetProductInfo(ByVal strModel As String) As CProductInfo
        Dim objProduct As CProduct = m_objData.GetProduct(False)

        If objProduct Is Nothing Then Return Nothing
        Return objProduct.GetProductInfo(strModel, False)

    End Function

    ''' <summary>
    ''' The environment's unit of a kind named as in the ID_ENVSET_ keys: 0 metric, 1 the other.
    ''' </summary>
    Private Function UnitOf(ByVal strKind As String) As Integer
        Dim objEnv As CEnvData = m_objData.GetEnvData()

        Select Case strKind
            Case "DEPTH" : Return objEnv.UnitLength
            Case "TEMP" : Return objEnv.UnitTemp
            Case "CAPACITY" : Return objEnv.UnitVolume
            Case "PRESSURE" : Return objEnv.UnitPressure
            Case "WEIGHT" : Return objEnv.UnitWeight
        End Select
        Return 0

    End Function

    Private Function UnitName(ByVal strKind As String) As String

        Return m_objLocalize.GetDCString("ID_ENVSET_" & strKind & If(UnitOf(strKind) = 0, "_0", "_1"))

    End Function

    ''' <summary>
    ''' Converts a stored metric value to the environment's unit, or with bBack a shown value back.
    ''' </summary>
    Private Function ToUnit(ByVal strKind As String, ByVal dValue As Double, Optional ByVal bBack As Boolean = False) As Double

        If UnitOf(strKind) = 0 Then Return dValue
        Select Case strKind
            Case "DEPTH" : Return If(bBack, m_objUnitCnv.ft2m(dValue), m_objUnitCnv.m2ft(dValue))
            Case "TEMP" : Return If(bBack, m_objUnitCnv.F2C(dValue), m_objUnitCnv.C2F(dValue))
            Case "CAPACITY" : Return If(bBack, m_objUnitCnv.cuft2liter(dValue), m_objUnitCnv.liter2cuft(dValue))
            Case "PRESSURE" : Return If(bBack, m_objUnitCnv.psi2bar(dValue), m_objUnitCnv.bar2psi(dValue))
            Case Else : Return If(bBack, m_objUnitCnv.lb2kg(dValue), m_objUnitCnv.kg2lb(dValue))
        End Select

    End Function

    ''' <summary>
    ''' Replaces the unit in brackets at the end of the caption, or adds it.
    ''' </summary>
    Private Sub SetUnitText(ByVal lb As Label, ByVal strUnit As String)
        Dim n As Integer = lb.Text.IndexOf("(")

        lb.Text = If(n < 0, lb.Text, lb.Text.Substring(0, n)) & "(" & strUnit & ")"

    End Sub

    ''' <summary>
    ''' The tank boxes end in the tank number 1 to 3; the log counts tanks from 0.
    ''' </summary>
    Private Function TankNo(ByVal ctrl As Control) As Integer

        Return CInt(ctrl.Name.Substring(ctrl.Name.Length - 1)) - 1

    End Function

#End Region

#Region "入力の確認と保存"

    Private Function IsChanged(ByVal ctrl As Control) As Boolean

        Return Not m_objLogData Is Nothing AndAlso ctrl.Text <> CStr(ctrl.Tag)

    End Function

    ''' <summary>
    ''' Reads the box as a number in the environment's unit of strKind ("" for plain numbers) and
    ''' gives it back in the stored unit. Text that is not a number, has more than nDecimals
    ''' decimals or lies outside dMin to dMax (stored unit) is refused.
    ''' </summary>
    Private Function ReadValue(ByVal tx As TextBox, ByVal lb As Label, ByVal strKind As String, ByVal dMin As Double, ByVal dMax As Double, ByVal nDecimals As Integer, ByRef dValue As Double) As Boolean
        Dim dMinShown As Double = Math.Round(ToUnit(strKind, dMin), nDecimals)
        Dim dMaxShown As Double = Math.Round(ToUnit(strKind, dMax), nDecimals)

        If Double.TryParse(tx.Text, dValue) AndAlso Math.Round(dValue, nDecimals) = dValue AndAlso dMinShown <= dValue AndAlso dValue <= dMaxShown Then
            dValue = ToUnit(strKind, dValue, True)
            Return True
        End If
        RejectValue(tx, lb.Text & ": " & dMinShown.ToString("F" & nDecimals) & " - " & dMaxShown.ToString("F" & nDecimals))
        Return False

    End Function

    ''' <summary>
    ''' Shows why the input is refused, shows the log's value again and keeps the focus. The cleared
    ''' Affirm_Flg makes the page's Check_Data_Value stop the menu command that moved the focus.
    ''' </summary>
    Private Sub RejectValue(ByVal ctrl As Control, ByVal strMessage As String)

        MessageBox.Show(strMessage, m_objLocalize.GetDCString("ID_MSGBOX_TITLE"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        If ctrl Is dtDate Then
            dtDate.Value = CDate(dtDate.Tag)
        Else
            ctrl.Text = CStr(ctrl.Tag)
        End If
        ctrl.Focus()
        Affirm_Flg = False

    End Sub

    ''' <summary>
    ''' Saves the edited log. bUpdatePGT works out the tissue loading of this dive and the dives
    ''' after it again (the start and the dive time move the surface intervals); bChangedList
    ''' updates the log list row (place, site, date). The panel then shows the saved log.
    ''' </summary>
    Private Sub CommitLogData(Optional ByVal bUpdatePGT As Boolean = False, Optional ByVal bChangedList As Boolean = False)
        Dim nSurfaceHour As Integer = 0
        Dim nSurfaceMinute As Integer = 0

        m_objData.UpdateLogData(CUInt(m_idxLogList), m_objLogData, True)
        If bUpdatePGT Then m_objData.UpdatePGTList(m_idxLogList, nSurfaceHour, nSurfaceMinute)
        If bChangedList Then RaiseEvent ChangedLogListIndex(m_idxLogList)
        UpdateLogData(m_idxLogList, m_objData.GetDataFileObjectAt(CUInt(m_idxLogList)))

    End Sub

    ''' <summary>
    ''' Moves the start of the dive unless another log starts at the same minute. The dive that
    ''' followed it gets another predecessor, so its chain is worked out again too.
    ''' </summary>
    Private Sub ChangeStartTime(ByVal ctrl As Control, ByVal dtStart As DateTime)
        Dim objLogData As New CLogData
        Dim idxNext As Integer
        Dim idxOldNext As Integer
        Dim nSurfaceHour As Integer = 0
        Dim nSurfaceMinute As Integer = 0

        objLogData.Year = dtStart.Year
        objLogData.Month = dtStart.Month
        objLogData.Day = dtStart.Day
        objLogData.EntryTimeHour = dtStart.Hour
        objLogData.EntryTimeMin = dtStart.Minute
        If m_objData.IsSameStartTimeLogDataExisting(objLogData) Then
            RejectValue(ctrl, m_objLocalize.GetDCString("ID_MSG_LOGDATA_DUPLICATE"))
            Exit Sub
        End If

        idxOldNext = m_objData.FindNextDiveIndex(m_idxLogList, idxNext, True)
        m_objLogData.Year = dtStart.Year
        m_objLogData.Month = dtStart.Month
        m_objLogData.Day = dtStart.Day
        m_objLogData.EntryTimeHour = dtStart.Hour
        m_objLogData.EntryTimeMin = dtStart.Minute
        If idxOldNext >= 0 Then
            m_objData.UpdateLogData(CUInt(m_idxLogList), m_objLogData, True)
            m_objData.UpdatePGTList(idxOldNext, nSurfaceHour, nSurfaceMinute)
        End If
        CommitLogData(True, True)

    End Sub

#End Region

#Region "イベント"

    '******
    '機能：タブ（潜水情報、ログ情報、器材情報、コメント）の切替
    '******
    Private Sub btnTab_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDiveInfo.Click, btnLogInfo.Click, btnGearInfo.Click, btnComment.Click
        Dim arBtn() As ToolStripButton = {btnDiveInfo, btnLogInfo, btnGearInfo, btnComment}
        Dim arPnl() As Panel = {pnlDiveInfo, pnlLogInfo, pnlGearInfo, pnlComment}
        Dim i As Integer

        For i = 0 To arBtn.Length - 1
            arBtn(i).Checked = (arBtn(i) Is sender)
            arPnl(i).Visible = (arBtn(i) Is sender)
        Next

    End Sub

    '******
    '機能：文字項目（登録リストのコンボ、コメント）
    '******
    Private Sub cbText_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbPlace.Leave, cbSite.Leave, cbBuddy.Leave, cbGuide.Leave, cbCondition.Leave, cbWeather.Leave, cbVisibility.Leave, cbMap.Leave, cbSuit.Leave, cbTankInfo.Leave, tbComment.Leave
        Dim ctrl As Control = CType(sender, Control)

        If IsChanged(ctrl) = False Then Exit Sub
        Select Case True
            Case ctrl Is cbPlace : m_objLogData.Place = ctrl.Text
            Case ctrl Is cbSite : m_objLogData.Site = ctrl.Text
            Case ctrl Is cbBuddy : m_objLogData.BuddyName = ctrl.Text
            Case ctrl Is cbGuide : m_objLogData.GuideName = ctrl.Text
            Case ctrl Is cbCondition : m_objLogData.Condition = ctrl.Text
            Case ctrl Is cbWeather : m_objLogData.Weather = ctrl.Text
            Case ctrl Is cbVisibility : m_objLogData.Visibility = ctrl.Text
            Case ctrl Is cbMap : m_objLogData.MapFile = ctrl.Text
            Case ctrl Is cbSuit : m_objLogData.Suits = ctrl.Text
            Case ctrl Is cbTankInfo : m_objLogData.Tank = ctrl.Text
            Case Else : m_objLogData.Comment = ctrl.Text
        End Select
        ' Place and site are shown in the log list row.
        CommitLogData(False, ctrl Is cbPlace OrElse ctrl Is cbSite)

    End Sub

    '******
    '機能：日付、開始時刻、潜水時間
    '******
    Private Sub dtDate_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtDate.Leave

        If m_objLogData Is Nothing OrElse dtDate.Value.Date = CDate(dtDate.Tag) Then Exit Sub
        ChangeStartTime(dtDate, dtDate.Value.Date.AddHours(m_objLogData.EntryTimeHour).AddMinutes(m_objLogData.EntryTimeMin))

    End Sub

    Private Sub txStart_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txStartH.Leave, txStartM.Leave
        Dim dValue As Double

        If IsChanged(sender) AndAlso ReadValue(sender, lbStartTime, "", 0, If(sender Is txStartH, 23, 59), 0, dValue) Then
            ChangeStartTime(sender, New DateTime(m_objLogData.Year, m_objLogData.Month, m_objLogData.Day, _
                                                 If(sender Is txStartH, CInt(dValue), m_objLogData.EntryTimeHour), _
                                                 If(sender Is txStartM, CInt(dValue), m_objLogData.EntryTimeMin), 0))
        End If

    End Sub

    Private Sub txDivingTime_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txDivingTime.Leave
        Dim dValue As Double

        If IsChanged(txDivingTime) AndAlso ReadValue(txDivingTime, lbDivingTime, "", 0, 9999, 0, dValue) Then
            m_objLogData.DiveTime = CInt(dValue)
            CommitLogData(True)
        End If

    End Sub

    '******
    '機能：測定値（手入力のログ）
    '******
    Private Sub txMaxDepth_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txMaxDepth.Leave
        Dim dValue As Double

        If IsChanged(txMaxDepth) AndAlso ReadValue(txMaxDepth, lbMaxDepth, "DEPTH", m_objLogData.AveDepth, m_maxDepth, 1, dValue) Then
            m_objLogData.MaxDepth = dValue
            CommitLogData()
        End If

    End Sub

    Private Sub txAveDepth_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txAveDepth.Leave
        Dim dValue As Double

        If IsChanged(txAveDepth) AndAlso ReadValue(txAveDepth, lbAveDepth, "DEPTH", 0, m_objLogData.MaxDepth, 1, dValue) Then
            m_objLogData.AveDepth = dValue
            CommitLogData()
        End If

    End Sub

    Private Sub txTemp_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txTemp.Leave
        Dim dValue As Double

        If IsChanged(txTemp) AndAlso ReadValue(txTemp, lbTemp, "TEMP", -10, 50, 1, dValue) Then
            m_objLogData.WaterTemp = dValue
            CommitLogData()
        End If

    End Sub

    Private Sub txPGT_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txPGT.Leave
        Dim dValue As Double

        ' PGT levels are 0 to 9 (9 decompression), OLI levels 0 to 8.
        If IsChanged(txPGT) AndAlso ReadValue(txPGT, lbPGT, "", 0, 9, 0, dValue) Then
            m_objLogData.PGT = CInt(dValue)
            CommitLogData()
        End If

    End Sub

    Private Sub txOLI_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txOLI.Leave
        Dim dValue As Double

        If IsChanged(txOLI) AndAlso ReadValue(txOLI, lbOLI, "", 0, 8, 0, dValue) Then
            m_objLogData.OLI = CInt(dValue)
            CommitLogData()
        End If

    End Sub

    Private Sub txSafetyFactor_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txSafetyFactor.Leave
        Dim objInfo As CProductInfo
        Dim dValue As Double

        If IsChanged(txSafetyFactor) = False Then Exit Sub
        ' 0 to the model's limit
        objInfo = GetProductInfo(m_objLogData.Model)
        If ReadValue(txSafetyFactor, lbSafetyFactor, "", 0, If(objInfo Is Nothing, 0, objInfo.SfLimit), 0, dValue) Then
            m_objLogData.SafetyFactor = CInt(dValue)
            CommitLogData()
        End If

    End Sub

    Private Sub txFO2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txFO2_1.Leave, txFO2_2.Leave, txFO2_3.Leave
        Dim arLabel() As Label = {lbFO2_1, lbFO2_2, lbFO2_3}
        Dim dValue As Double

        ' Oxygen 21 to 99 %, as DC_tankinfo takes it
        If IsChanged(sender) AndAlso ReadValue(sender, arLabel(TankNo(sender)), "", 21, 99, 0, dValue) Then
            m_objLogData.FO2(TankNo(sender)) = CInt(dValue)
            CommitLogData()
        End If

    End Sub

    Private Sub cmbAltRank_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbAltRank.SelectedIndexChanged

        If m_objLogData Is Nothing OrElse cmbAltRank.SelectedIndex < 0 OrElse cmbAltRank.SelectedIndex = m_objLogData.AltitudeRank Then Exit Sub
        m_objLogData.AltitudeRank = cmbAltRank.SelectedIndex
        CommitLogData()

    End Sub

    Private Sub cmbSampling_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSampling.SelectedIndexChanged

        If m_objLogData Is Nothing OrElse cmbSampling.SelectedIndex < 0 OrElse CInt(cmbSampling.SelectedItem) = m_objLogData.Sampling Then Exit Sub
        m_objLogData.Sampling = CInt(cmbSampling.SelectedItem)
        CommitLogData()

    End Sub

    Private Sub rbWater_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbFreshWater.CheckedChanged, rbSeaWater.CheckedChanged

        ' Both buttons report one change; the second finds the log already saved.
        If m_objLogData Is Nothing OrElse rbFreshWater.Checked = m_objLogData.FreshWater Then Exit Sub
        m_objLogData.FreshWater = rbFreshWater.Checked
        CommitLogData()

    End Sub

    '******
    '機能：器材（重量、タンク）
    '******
    Private Sub txWeight_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txWeight.Leave
        Dim dValue As Double

        If IsChanged(txWeight) AndAlso ReadValue(txWeight, lbWeight, "WEIGHT", 0, 99.9, 1, dValue) Then
            m_objLogData.Weight = dValue
            CommitLogData()
        End If

    End Sub

    Private Sub txTankSize_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txTankSize1.Leave, txTankSize2.Leave, txTankSize3.Leave
        Dim dValue As Double

        ' Whole litres, or cubic feet with two decimals
        If IsChanged(sender) AndAlso ReadValue(sender, lbTankSize, "CAPACITY", 0, m_maxTankSize, If(UnitOf("CAPACITY") = 0, 0, 2), dValue) Then
            m_objLogData.TankSize(TankNo(sender)) = CInt(dValue)
            CommitLogData()
        End If

    End Sub

    Private Sub txOP_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txOP1.Leave, txOP2.Leave, txOP3.Leave
        Dim dValue As Double

        If IsChanged(sender) AndAlso ReadValue(sender, lbOP, "PRESSURE", 0, m_objUnitCnv.psi2bar(m_maxPsiPress), 0, dValue) Then
            m_objLogData.OP(TankNo(sender)) = CInt(dValue)
            CommitLogData()
        End If

    End Sub

    Private Sub txStartP_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txStartP1.Leave, txStartP2.Leave, txStartP3.Leave
        Dim dValue As Double

        ' The start pressure is not below the end pressure.
        If IsChanged(sender) AndAlso ReadValue(sender, lbStartP, "PRESSURE", m_objLogData.EndP(TankNo(sender)), m_objUnitCnv.psi2bar(m_maxPsiPress), 0, dValue) Then
            m_objLogData.StartP(TankNo(sender)) = CInt(dValue)
            CommitLogData()
        End If

    End Sub

    Private Sub txEndP_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txEndP1.Leave, txEndP2.Leave, txEndP3.Leave
        Dim dValue As Double

        If IsChanged(sender) AndAlso ReadValue(sender, lbEndP, "PRESSURE", 0, m_objLogData.StartP(TankNo(sender)), 0, dValue) Then
            m_objLogData.EndP(TankNo(sender)) = CInt(dValue)
            CommitLogData()
        End If

    End Sub

    '******
    '機能：ギアセット（登録されたセットだけを選べる）
    '******
    Private Sub cbGearList_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbGearList.SelectedIndexChanged

        If cbGearList.SelectedIndex >= 0 Then SetGearList(cbGearList.SelectedIndex)

    End Sub

    Private Sub cbGearList_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cbGearList.KeyPress

        ' No typing: a gear set is chosen from the list (the empty ContextMenuStrip1 stops pasting).
        e.Handled = True

    End Sub

    Private Sub cbGearList_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cbGearList.KeyDown

        ' Delete or Backspace takes the gear set off the log.
        If e.KeyCode = Keys.Delete OrElse e.KeyCode = Keys.Back Then
            e.Handled = True
            SetGearList(-1)
        End If

    End Sub

    Private Sub cbGearList_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbGearList.Leave

        ' A text that names no registered gear set goes back to the log's.
        If IsChanged(cbGearList) = False Then Exit Sub
        If cbGearList.FindStringExact(cbGearList.Text) >= 0 Then
            SetGearList(cbGearList.FindStringExact(cbGearList.Text))
        Else
            ShowText(cbGearList, m_objLogData.GearListName)
        End If

    End Sub

    ''' <summary>
    ''' Gives the log the gear set at nIndex of the gear list, with its items; -1 takes it off.
    ''' </summary>
    Private Sub SetGearList(ByVal nIndex As Integer)
        Dim objGear As CGearData = Nothing
        Dim strName As String = ""
        Dim i As Integer

        If m_objLogData Is Nothing Then Exit Sub
        If nIndex >= 0 Then
            objGear = m_objData.GetGearList().Item(nIndex)
            strName = objGear.Name
        End If
        If strName = m_objLogData.GearListName Then Exit Sub

        m_objLogData.GearListName = strName
        m_objLogData.RemoveGearDataAll()
        If Not objGear Is Nothing Then
            For i = 0 To CInt(objGear.Count) - 1
                m_objLogData.AddGearData(objGear.Item(i))
            Next
        End If
        CommitLogData()

    End Sub

#End Region
End Class
