' Draws a dive depth profile, from a recorded log or from an editable simulation plan, into a
' picture box and turns mouse clicks on it into selection events. Draw calls CreateGraphImage,
' which sizes the page and the scales and then paints the frame, grid, tank bar, PO2 lines and the
' profile through DrawGraph. DrawGraph loads the visible page with LoadPageProfiles, which replays
' the dive in a CDCCalc to get OLI, NDL, PGT and deco values for each sample. The paging state
' (m_currentPageX/Y, m_countPerPage, m_spanX/Y, m_rcGraph) is set while the image is built and
' then read by the drawing, hit-testing and bookmark code, so the image must be rebuilt before
' clicks rely on it. InitializeDC must run before UpdateLogInfo or UpdateSimulationInfo, because
' both read m_objData.
Imports System.Math

Partial Public Class DC_graph


    ''' <summary>
    ''' Chooses whether the accessors below read from m_objLog or from m_objSim; nearly every helper
    ''' branches on it.
    ''' </summary>
    Enum GRAPH_MODE As Byte
        Log = 0
        Simulation
    End Enum

    ''' <summary>
    ''' Holds a copy of a log bookmark's text, link and image for one sample, plus the DC_bookmark
    ''' control that CreateBookmark places on the graph. ClearBookmark disposes that control before
    ''' each redraw.
    ''' </summary>
    Private Structure BOOKMARK
        Dim text As String
        Dim url As String
        Dim image As String
        Dim objBookMark As DC_bookmark
    End Structure
    Enum TANK_NO As Byte
        FO2_1 = 0
        FO2_2
        FO2_3
    End Enum
    ''' <summary>
    ''' These are bit flags, so CheckWarning can OR several conditions into one value and callers
    ''' test each one with And. OVER is set only by SaveSimData, from CheckWarningOver.
    ''' </summary>
    Enum DIVE_WARNING As UInt16
        Non = 0
        ASCENT = &H1US
        OLI = &H2US
        PO2_14 = &H4US
        PO2_16 = &H8US
        DECO = &H10US
        DECO_STOP = &H20US
        OVER = &H40US
    End Enum
    ''' <summary>
    ''' Set by LoadPageProfiles for simulations. Finished means the last sample is at depth 0, and
    ''' WarnFinished means that happened while PGT was 9. The click handler stops adding plot points
    ''' in either state.
    ''' </summary>
    Enum DIVE_STATUS As UInt16
        Non = 0
        Dive
        Finished
        WarnFinished
    End Enum
    ''' <summary>
    ''' These are the log Mode values.
    ''' </summary>
    Enum DIVE_MODE
        ''' <summary>
        ''' The log's Mode is compared with these by equality. Only dive logs get warnings. Free
        ''' logs get a shorter time page, no PO2 scale and no tissue data.
        ''' </summary>
        dive = &H1
        gage = &H2
        free = &H4
    End Enum

    Private m_graphMode As GRAPH_MODE
    ''' <summary>
    ''' Calc or Plot; only Plot lets clicks add points and lets ChangeTank edit the plan.
    ''' </summary>
    Private m_simulationMode As SIMULATION_MODE

    Public Property GraphMode() As GRAPH_MODE
        Get
            Return m_graphMode
        End Get
        Set(ByVal value As GRAPH_MODE)
            m_graphMode = value
        End Set
    End Property

    ''' <summary>
    ''' SelChangeProfile carries the clicked log sample. SelChangeSimProfile carries the clicked
    ''' simulation sample plus its remaining pressure. SimulationMousMove carries the time and depth
    ''' under the cursor. UpdatePGTGraph carries tissue values, with PrevFlag marking the
    ''' start-of-dive set.
    ''' </summary>
    Public Event SelChangeProfile(ByVal sender As Object, ByVal e As GraphEventArgs)
    Public Event SelChangeSimProfile(ByVal sender As Object, ByVal e As SimulationEventArgs)
    Public Event SimulationMousMove(ByVal sender As Object, ByVal e As SimulationPlotEventArgs)
    Public Event UpdatePGTGraph(ByVal sender As Object, ByVal e As PGTGraphEventArgs)
    Public Event UpdateSimGraph(ByVal sender As Object, ByVal e As Integer)
    Private m_objData As CDCData
    Private m_objSimulate As CSimulate
    Private m_objSimList As CSimulationList
    ''' <summary>
    ''' Position of this plan in m_objSimList; it is passed back to CSimulate.Update after each
    ''' edit.
    ''' </summary>
    Private m_idxSim As Integer
    Private m_objLocalize As CDCLocalize
    Private m_objLog As CLogData = Nothing                 ' 背景グラフの作成に使用するデータ
    Private m_objSim As CSimulationData = Nothing          ' 背景グラフの作成に使用するデータ
    ''' <summary>
    ''' Compared with Nothing in InitCalc and UpdateSimulationData. For an Integer, Nothing is 0, so
    ''' list index 0 takes the other branch there.
    ''' </summary>
    Private m_idxLogList As Integer = (-1)                 ' 背景グラフの作成に使用するデータ
    ''' <summary>
    ''' Absolute sample index of the last click that hit the profile, or -1. ChangeTank needs it,
    ''' and ClearCalcResult and each new click reset it.
    ''' </summary>
    Private m_PlotIndex As Integer = (-1)                  ' 選択 or プロット位置のインデックス
    ''' <summary>
    ''' Set by the click handler: True when the click missed the plot or was pulled down to its top
    ''' edge.
    ''' </summary>
    Public no_move_flg As Boolean = False
    Dim over_no_move_flg As Boolean = False
    ''' <summary>
    ''' Clicked position in absolute graph units (sample index over the whole dive, metres), from
    ''' DPointToGPoint.
    ''' </summary>
    Private m_Point As New PointF
    ''' <summary>
    ''' Untouched copy of the last drawn graph. Each click draws its crosshair on a clone of it, so
    ''' earlier crosshairs do not pile up.
    ''' </summary>
    Private m_Image As Image = Nothing
    Private Tank_Flg As TANK_NO = TANK_NO.FO2_1
    ''' <summary>
    ''' Last log selection and tissue set, kept so that ClearCalcResult can send them again after an
    ''' environment change.
    ''' </summary>
    Private Before_Args As New GraphEventArgs
    Private Before_pgtArgs As New PGTGraphEventArgs
    Private m_showMode As Boolean = True

    ''' <summary>
    ''' Held in seconds despite the name: CreateGraphImage divides it by the sampling period in
    ''' seconds, so 3600 s at 30 s sampling gives 120 samples per page.
    ''' </summary>
    Const MINUTES_PAGE As UShort = 3600                 ' 1ページに表示する時間
    Const MINUTES_PAGE_FREE As UShort = 300             ' Phase6 フリー潜水の時1ページに表示する時間
    ''' <summary>
    ''' PageChange stops at these page counts. UpdateLogInfo switches to the free-dive values for
    ''' free logs.
    ''' </summary>
    Const MAX_PAGE_TIME As UShort = 20                  ' 時間を分割するページ数
    Const MAX_PAGE_TIME_FREE As UShort = 2              ' フリー潜水の時時間を分割するページ数
    Const MAX_PAGE_DEPTH As UShort = 5                  ' 深度を分割するページ数

    Const FRAME_WIDTH As Integer = 6                    ' 外枠の幅
    ''' <summary>
    ''' Tick spacings in seconds. DrawGrid divides them by the sampling period to step in samples,
    ''' so at 30 s the minor, medium and large ticks fall every 2, 10 and 20 samples.
    ''' </summary>
    Const GRID_WIDTH As Integer = 60                    ' 目盛線の間隔(秒)
    Const GRID_WIDTH_M As Integer = 300                 ' 中目盛線の間隔(秒)
    Const GRID_WIDTH_L As Integer = 600                 ' 大目盛線の間隔(秒)
    Const GRID_WIDTH_FREE As Integer = 30               ' 目盛線の間隔(秒)
    Const GRID_WIDTH_M_FREE As Integer = 30             ' 中目盛線の間隔(秒)
    Const GRID_WIDTH_L_FREE As Integer = 60             ' 大目盛線の間隔(秒)
    Const GRID_HI_MT_M As Integer = 5                   ' メートル中目盛線の間隔(m)
    Const GRID_HI_MT_L As Integer = 10                  ' メートル大目盛線の間隔(m)
    Const GRID_HI_FT_M As Integer = 10                  ' フィート中目盛線の間隔(feet)
    Const GRID_HI_FT_L As Integer = 20                  ' フィート大目盛線の間隔(feet)
    Const MARGIN_LEFT As Integer = 50                   ' 外枠の左側の余白
    Const MARGIN_RIGHT As Integer = 70                  ' 外枠の右側の余白
    Const MARGIN_TOP As Integer = 30                    ' 外枠の上側の余白
    Const MARGIN_BOTTOM As Integer = 80                 ' 外枠の下側の余白

    Const PO2_WARN1 As Double = 1.4                     ' PO2警告値１
    Const PO2_WARN2 As Double = 1.6                     ' PO2警告値２

    ''' <summary>
    ''' Depth shown on one page in the paged view. With MAX_PAGE_DEPTH pages, this reaches down to
    ''' 200 m.
    ''' </summary>
    Const MAX_DEPTH_PAGE As Double = 40.0#              ' 1ページに表示する深度の範囲

    Const DEF_SAMPLING As Integer = 30

    Const M_PER_FEET As Double = 0.3047999#             ' フィートからメートルへの換算値

    Const FONT_NAME As String = "@Lucida Sans Unicode"
    Const FONT_SIZE As Single = 9

    Enum UNIT As Byte
        metric = 0
        feet
    End Enum
    Enum UNIT_VOL As Byte
        liter = 0
        cuft
    End Enum
    Enum UNIT_PRESSURE As Byte
        bar = 0
        psi
    End Enum

    Enum DRAW_MODE As Byte
        display = 0
        [file]
    End Enum

    Enum PAGE_CHG As UInt16
        PrevTimePage = 0
        NextTimePage
        PrevDepthPage
        NextDepthPage
    End Enum
    Enum SIMULATION_MODE As Byte
        Calc = 0
        Plot
    End Enum

    ''' <summary>
    ''' Fallback limits for CheckWarningOver when the product ini entry is missing or cannot be
    ''' parsed.
    ''' </summary>
    Const DEFAULT_MAX_DEPTH As Double = 99.9
    Const DEFAULT_MAX_DIVETIME As Integer = 599
    ''' <summary>
    ''' Bounds on how many large grid lines DrawGrid allows when the whole dive is drawn on one
    ''' page.
    ''' </summary>
    Const MAX_PAGE_LINE As Integer = 12
    Const MIN_PAGE_LINE As Integer = 2
    Dim m_minutesPage As UInteger = MINUTES_PAGE
    Dim m_depthPage As Integer = MAX_DEPTH_PAGE
    Dim m_depthUnit As UNIT = UNIT.metric
    Dim m_currentPageX As UInteger = 1
    Dim m_currentPageY As UInteger = 1
    ''' <summary>
    ''' Surface value added to the depth in the PO2 formulas, indexed by altitude rank. Rank 0 gives
    ''' 10.0, and a rank past the last entry makes GetSurfPFromAltRank return 0.
    ''' </summary>
    Dim m_surfP() As Double = New Double(3) {10.0, 9.3, 8.4, 7.5}
    ''' <summary>
    ''' Pixels per sample on X and pixels per 0.01 m on Y, both set in CreateGraphImage.
    ''' </summary>
    Dim m_spanX, m_spanY As Double
    Dim m_countPerPage As Integer
    Dim m_samplingTime As Integer           ' サンプリング周期(s)
    ''' <summary>
    ''' Oxygen percentage for each tank, with 0 meaning the tank is not in use. InitFO2 fills at
    ''' most the first three entries, so the fourth stays 0 and the loops that skip zero entries
    ''' pass over it.
    ''' </summary>
    Dim m_FO2() As Integer = New Integer(3) {}
    Dim m_altSurfP As Double    ' 海抜高度ランク(0.0m 0.0feet～2500m 8200feet)
    ''' <summary>
    ''' Plot area inside the margins, in image pixels. Mouse positions have the picture box padding
    ''' taken off before they are compared with it.
    ''' </summary>
    Dim m_rcGraph As Rectangle
    Dim m_compartment As Integer     '組織データのサイズ
    Dim m_desat As Integer           ' 浸水時間(min)
    Dim m_simMixMode As Integer
    ''' <summary>
    ''' Water area built by FillGraphForeground, in DrawGraph's shifted coordinates; DrawWarning
    ''' clips its stripes to it. It is Nothing when the page has fewer than two samples.
    ''' </summary>
    Dim m_rgnData As Drawing.Region = Nothing
    Dim m_maxPageTime As Integer = MAX_PAGE_TIME

    Dim m_Finished As DIVE_STATUS
    Dim m_PrevWarnFlag As UInt32 = 0
    Dim m_timeGridWidth As Integer = GRID_WIDTH
    Dim m_timeGridWidth_M As Integer = GRID_WIDTH_M
    Dim m_timeGridWidth_L As Integer = GRID_WIDTH_L

    ' グラフの１回のサンプリングに対する１データ
    Private Structure PAGE_PROFILE
        ''' <summary>
        ''' X is the index within the page and Y the depth in 0.01 m. Multiply by m_spanX and
        ''' m_spanY to get pixels.
        ''' </summary>
        Dim pos As Point        ' グラフ上の座標
        Dim depth As Double     ' 深度
        Dim MIX As Integer      ' ミックス NO
        Dim OLI As Integer      ' 酸素暴露定数
        Dim NDL As Integer      ' 無減圧潜水可能時間
        Dim PGT As Integer      ' 潜水状態
        Dim DecoFlag As Integer         ' デコフラグ
        Dim DecoStopDepth As Integer    ' 最初の停止深度
        Dim BookMarkFlag As Integer     ' ブックマークフラグ
        Dim BookMark As BOOKMARK                ' ブックマークオブジェクト
    End Structure
    ''' <summary>
    ''' Samples of the visible page only. Index 0 is sample m_countPerPage × (m_currentPageX - 1) of
    ''' the dive. The array is rebuilt by LoadPageProfiles on every draw.
    ''' </summary>
    Private m_profileData() As PAGE_PROFILE


    ''' <summary>
    ''' Stores the shared data, the localisation and the simulation owner, and subscribes to the
    ''' bookmark dialog so that its edits reach BMarkInfo_UpdateBookmark.
    ''' </summary>
    Public Function InitializeDC(ByRef dcData As CDCData, ByVal dcLocalize As CDCLocalize, Optional ByVal dcSimulate As CSimulate = Nothing, Optional ByVal showMode As Boolean = True) As Boolean

        m_objData = dcData
        m_objLocalize = dcLocalize
        m_objSimulate = dcSimulate
        m_showMode = showMode

        AddHandler GDlg_BMarkInfo.UpdateBookmark, AddressOf BMarkInfo_UpdateBookmark
        Return True

    End Function
    ''' <summary>
    ''' Records which entry of the simulation list this graph edits. SimNewPlot, SaveSimData and
    ''' ChangeTank pass both values back to CSimulate.Update.
    ''' </summary>
    Public Sub InitializeSimDC(ByVal idxSim As Integer, ByVal dcSimList As CSimulationList)

        m_idxSim = idxSim
        m_objSimList = dcSimList

    End Sub

    ''' <summary>
    ''' Applies an edit from the bookmark dialog to the shown log. e.id is an index within the page,
    ''' so the page start is added to reach the log sample. For example, id 5 on time page 2 with
    ''' 120 samples per page writes sample 125. Only one of image, text and URL is kept and the
    ''' other two are cleared. The page's control is updated directly and the log is saved through
    ''' UpdateLogData. The edit is ignored without a log, a page or a valid id.
    ''' </summary>
    Private Sub BMarkInfo_UpdateBookmark(ByVal sender As Object, ByVal e As BookmarkEventArgs)

        If Nothing IsNot m_objLog Then
            If 0 > m_idxLogList Then
                Exit Sub
            End If
            If e.id < 0 Then
                Exit Sub
            End If
            If m_profileData Is Nothing Then
                Exit Sub
            End If
            If m_profileData.Length <= e.id Then
                Exit Sub
            End If
            Dim first As UInteger = m_countPerPage * (m_currentPageX - 1)

            Select Case e.kind
                Case BookmarkEventArgs.BookmarkKind.kindImage
                    m_objLog.ProfileData(e.id + first).BookMarkData.ImageFile = e.kindString
                    m_objLog.ProfileData(e.id + first).BookMarkData.Text = ""
                    m_objLog.ProfileData(e.id + first).BookMarkData.Url = ""
                Case BookmarkEventArgs.BookmarkKind.kindText
                    m_objLog.ProfileData(e.id + first).BookMarkData.Text = e.kindString
                    m_objLog.ProfileData(e.id + first).BookMarkData.ImageFile = ""
                    m_objLog.ProfileData(e.id + first).BookMarkData.Url = ""
                Case BookmarkEventArgs.BookmarkKind.kindURL
                    m_objLog.ProfileData(e.id + first).BookMarkData.Url = e.kindString
                    m_objLog.ProfileData(e.id + first).BookMarkData.ImageFile = ""
                    m_objLog.ProfileData(e.id + first).BookMarkData.Text = ""
            End Select

            ' The control already on the page is told about the new data, so no full redraw is
            ' needed.
            m_profileData(e.id).BookMark.objBookMark.UpdateBMarkData(e.id, m_objLog.ProfileData(e.id + first).BookMarkData.ImageFile, m_objLog.ProfileData(e.id + first).BookMarkData.Url, m_objLog.ProfileData(e.id + first).BookMarkData.Text)
            m_objData.UpdateLogData(m_idxLogList, m_objLog, True)

        End If

    End Sub

    ' グラフシミュレーション終了後の浸水時間プロパティ(min)
    Public ReadOnly Property Desat() As Integer
        Get
            Return m_desat
        End Get
    End Property

    ''' <summary>
    ''' Stores the tank number that SimNewPlot attaches to each new plan point.
    ''' </summary>
    Public Sub SetMixMode(ByVal mix As Integer)
        m_simMixMode = mix
    End Sub
    ''' <summary>
    ''' Switches to simulation mode and resets the paging, sampling and grid widths before simdata
    ''' is loaded. Passing Nothing as a Boolean gives False, so the page buttons are hidden. With
    ''' simdata set to Nothing, an empty graph is drawn.
    ''' </summary>
    Public Sub UpdateSimulationInfo(ByVal idxLogList As Integer, Optional ByVal simdata As CSimulationData = Nothing, Optional ByVal MixMode As Integer = 3)
        m_graphMode = GRAPH_MODE.Simulation
        VisiblePageButton(Nothing)
        If Nothing IsNot m_objLog Then
            m_objLog = Nothing
        End If
        If Nothing IsNot m_objSim Then
            m_objSim = Nothing
        End If
        m_currentPageX = 1
        m_currentPageY = 1
        m_samplingTime = DEF_SAMPLING
        m_idxLogList = idxLogList
        m_Finished = DIVE_STATUS.Non

        m_minutesPage = MINUTES_PAGE
        m_timeGridWidth = GRID_WIDTH
        m_timeGridWidth_M = GRID_WIDTH_M
        m_timeGridWidth_L = GRID_WIDTH_L

        If Nothing IsNot simdata Then
            m_objSim = simdata
            ' if check 2011.7.21
            Dim info As CProductInfo
            ' GetModelName and GetSamplingTime read from m_objSim, so these lookups must stay
            ' after the assignment above.
            info = m_objData.GetProduct(True).GetProductInfo(GetModelName, False)
            If Nothing IsNot info Then
                m_compartment = info.Compartment
            End If
            m_depthUnit = GetDepthUnit()
            m_samplingTime = GetSamplingTime()
            If 0 < m_samplingTime Then
                Dim profileCount As Integer = simdata.ProfileCount
                m_altSurfP = GetSurfPFromAltRank()
            End If

            ' MixMode sets how many of the plan's tanks get an FO2; the default of 3 takes all
            ' three.
            InitFO2(MixMode)
        End If
        ' The previous tissue graph is cleared first. Draw then sends the start-of-dive tissue
        ' again, and ClearCalcResult resets the selection and sends empty selection events.
        ClearPreviousPGTGraph()
        Draw()

        ClearCalcResult(Nothing)
    End Sub

    ''' <summary>
    ''' Log counterpart of UpdateSimulationInfo. It loads logdata, picks the free-dive or normal
    ''' page length and tick widths from the log's mode, and redraws. When Env_Chg_FLG is omitted it
    ''' is False. When it is True, the last selection is kept and sent again in the unit now set.
    ''' m_maxPageTime is set only here, so a simulation keeps the value left by the last log.
    ''' </summary>
    Public Sub UpdateLogInfo(ByVal idxLogList As Integer, Optional ByVal logdata As CLogData = Nothing, Optional ByVal Env_Chg_FLG As Boolean = Nothing)

        m_graphMode = GRAPH_MODE.Log
        If True = m_showMode Then
            VisiblePageButton(True)
        Else
            VisiblePageButton(Nothing)
        End If
        m_currentPageX = 1
        m_currentPageY = 1
        m_samplingTime = DEF_SAMPLING
        m_idxLogList = idxLogList
        m_Finished = DIVE_STATUS.Non
        If Nothing IsNot m_objLog Then
            m_objLog = Nothing
        End If
        If Nothing IsNot m_objSim Then
            m_objSim = Nothing
        End If

        ' The unit is read before the data, so the axis titles follow the setting even when there
        ' is no log.
        m_depthUnit = GetDepthUnit
        If Nothing IsNot logdata Then
            m_objLog = logdata
            ' フリー潜水で表示ページを変更する # 0123
            If m_objLog.mode = DIVE_MODE.free Then
                m_minutesPage = MINUTES_PAGE_FREE
                m_timeGridWidth = GRID_WIDTH_FREE
                m_timeGridWidth_M = GRID_WIDTH_M_FREE
                m_timeGridWidth_L = GRID_WIDTH_L_FREE
                m_maxPageTime = MAX_PAGE_TIME_FREE
            Else
                m_minutesPage = MINUTES_PAGE
                m_timeGridWidth = GRID_WIDTH
                m_timeGridWidth_M = GRID_WIDTH_M
                m_timeGridWidth_L = GRID_WIDTH_L
                m_maxPageTime = MAX_PAGE_TIME
            End If

            ' if check 2011.7.21
            Dim info As CProductInfo
            info = m_objData.GetProduct(True).GetProductInfo(GetModelName, False)
            If Nothing IsNot info Then
                m_compartment = info.Compartment
            End If
            m_samplingTime = GetSamplingTime()
            If 0 < m_samplingTime Then
                Dim profileCount As Integer = logdata.ProfileDataCount
                m_altSurfP = GetSurfPFromAltRank()
            Else
                m_samplingTime = DEF_SAMPLING
            End If

            InitFO2()
        End If
        ClearPreviousPGTGraph()
        Draw()
        ClearCalcResult(Env_Chg_FLG)
    End Sub

    ''' <summary>
    ''' Sends the tissue graphs again when the view becomes active: it clears the previous set,
    ''' sends the start-of-dive set, then resets the selection.
    ''' </summary>
    Overloads Sub Active()
        ClearPreviousPGTGraph()
        DrawPreviousPGTGraph()
        ClearCalcResult(Nothing)
    End Sub

    Public Sub SetSimulationMode(ByVal val As SIMULATION_MODE)
        m_simulationMode = val
    End Sub

    Public Function GetSimulationMode() As SIMULATION_MODE
        Return m_simulationMode
    End Function

    Public Sub SetTankNO(ByVal val As TANK_NO)
        Tank_Flg = val
    End Sub
    Public Function GetTankNO() As TANK_NO
        Return Tank_Flg
    End Function
    ''' <summary>
    ''' Any nonzero UnitLength means feet, and metric is used when there is no environment data. The
    ''' volume and pressure helpers below follow the same rule.
    ''' </summary>
    Private Function GetDepthUnit() As UNIT
        Dim unit As UNIT = UNIT.metric
        Dim data As CEnvData
        data = m_objData.GetEnvData

        If Nothing IsNot data Then
            If 0 = data.UnitLength Then
                unit = UNIT.metric
            Else
                unit = UNIT.feet
            End If
        End If
        Return unit
    End Function

    Private Function GetVolumeUnit() As UNIT_VOL
        Dim unit As UNIT_VOL = UNIT_VOL.liter
        Dim data As CEnvData
        data = m_objData.GetEnvData

        If Nothing IsNot data Then
            If 0 = data.UnitVolume Then
                unit = UNIT_VOL.liter
            Else
                unit = UNIT_VOL.cuft
            End If
        End If
        Return unit
    End Function

    Private Function GetPressureUnit() As UNIT_PRESSURE
        Dim unit As UNIT_PRESSURE = UNIT_PRESSURE.bar
        Dim data As CEnvData
        data = m_objData.GetEnvData

        If Nothing IsNot data Then
            If 0 = data.UnitPressure Then
                unit = UNIT_PRESSURE.bar
            Else
                unit = UNIT_PRESSURE.psi
            End If
        End If
        Return unit
    End Function

    ''' <summary>
    ''' Paints the orange band and the blue water gradient behind the plot, then the axis titles.
    ''' The transform is moved to the corner of rc, so drawing here uses plot coordinates, and it is
    ''' reset at the end so later painters start clean. File output gets a white background and
    ''' black text instead of white text.
    ''' </summary>
    Private Sub DrawFrame(ByVal g As Graphics, ByVal rc As Rectangle, ByVal mode As DRAW_MODE)

        Dim rcBack As Rectangle
        Dim brushGrad As Drawing2D.LinearGradientBrush
        Dim brushGrad2 As Drawing2D.LinearGradientBrush
        Dim br As Brush
        If mode = DRAW_MODE.file Then

            g.FillRectangle(Brushes.White, g.VisibleClipBounds)
        End If


        g.TranslateTransform(rc.Left, rc.Top)
        ' The band sticks out by FRAME_WIDTH on the left, right and bottom, but not at the top.
        rcBack = New Rectangle(0 - FRAME_WIDTH, 0, rc.Width + 1 + 2 * FRAME_WIDTH, rc.Height + 1 + FRAME_WIDTH)
        brushGrad2 = New Drawing2D.LinearGradientBrush(rcBack, Color.Yellow, Color.DarkOrange, Drawing2D.LinearGradientMode.ForwardDiagonal)
        g.FillRectangle(brushGrad2, rcBack)

        rcBack = New Rectangle(0, 0, rc.Width + 1, rc.Height + 1)
        Dim rcGrad As Rectangle = rcBack
        ' The brush covers a slightly larger area than the fill, so the fill shows only the inner
        ' part of the blue-to-dark gradient.
        rcGrad.Inflate(1, 2)
        brushGrad = New Drawing2D.LinearGradientBrush(rcGrad, Color.Blue, Color.FromArgb(0, 0, 40), Drawing2D.LinearGradientMode.Vertical)
        g.FillRectangle(brushGrad, rcBack)


        If mode = DRAW_MODE.display Then
            br = Brushes.White
        Else
            br = Brushes.Black
        End If
        Dim fm As New Font(FONT_NAME, FONT_SIZE, FontStyle.Regular)
        Dim sf As New StringFormat
        sf.Alignment = StringAlignment.Center
        Dim strx As String = Nothing
        Dim stry As String = Nothing

        If Nothing IsNot m_objLocalize Then
            strx = m_objLocalize.GetDCString("ID_GRAPH_X")
            If m_depthUnit = UNIT.metric Then
                stry = m_objLocalize.GetDCString("ID_GRAPH_Y_M")
            Else
                stry = m_objLocalize.GetDCString("ID_GRAPH_Y_FT")
            End If
        End If

        ' A missing localised string falls back to the English titles. In VB, comparing a String
        ' with Nothing using = also matches an empty string.
        If strx = Nothing Then
            strx = "DiveTime(min)"
        End If
        If stry = Nothing Then
            If m_depthUnit = UNIT.metric Then
                stry = "Depth(m)"
            Else
                stry = "Depth(ft)"
            End If
        End If

        g.DrawString(strx, fm, br, New Rectangle(0, rcBack.Height + MARGIN_TOP, rcBack.Width, MARGIN_LEFT), sf)
        ' Rotating by 270 degrees makes the depth title read bottom to top. Its rectangle is given
        ' in the rotated frame, which is why X is the negative plot height and Y lies 50 px to the
        ' left of the plot.
        g.RotateTransform(270)
        g.DrawString(stry, fm, br, New Rectangle(-1 * rcBack.Height, -50, rcBack.Height, MARGIN_LEFT), sf)
        g.RotateTransform(-270)
        g.ResetTransform()

    End Sub


    ''' <summary>
    ''' Draws the time ticks along the bottom, the depth lines with their labels on the left, and
    ''' the PO2 scale on the right. Time steps are counted in samples, that is grid seconds divided
    ''' by the sampling period. At 30 s sampling, every 20th sample gets a label in minutes from the
    ''' dive start: 10, 20 and so on. The depth range is the current depth page, converted to feet
    ''' when that unit is set.
    ''' </summary>
    Private Sub DrawGrid(ByVal g As Graphics, ByVal rc As Rectangle, ByVal mode As DRAW_MODE)
        g.TranslateTransform(rc.Left, rc.Top)
        Dim height As Integer
        Dim depth As Double
        Dim szDepth As SizeF
        Dim szPO2Max As SizeF
        Dim szPO2 As SizeF
        Dim depthOffset As Double               ' Grid 深度オフセット
        Dim gridPos As Integer                  ' Grid 座標
        Dim gridPosY As Integer                 ' Grid 深度座標
        Dim gridHeight As Integer               ' グリッド目盛水平線の長さ
        Dim gridHeightM As Integer              ' グリッド目盛垂直線の長さ
        Dim sfMinutes As Object                 ' 時間軸グレード更新時間
        Dim sfMinutesM As Object                ' 中時間軸グレード更新時間
        Dim sfMinutesL As Object                ' 大時間軸グレード更新時間
        Dim sfDepth As Double                   ' 深度軸グレード深度(単位/1目盛)
        Dim sfDepthL As Double                  ' 深度軸大グレード更新深度(単位/1目盛)
        Dim sfDepthM As Double                  ' 深度軸中グレード更新深度(単位/1目盛)
        Dim baseDepth As UInteger
        Dim dSpanY As Double
        Dim sPO2 As String
        Dim brGridBorder As Brush
        height = rc.Height

        Dim p As New Pen(Color.DarkCyan, 1)         ' ペンオブジェクト
        sfMinutesM = m_timeGridWidth_M / m_samplingTime
        sfMinutesL = m_timeGridWidth_L / m_samplingTime
        gridHeightM = CInt(m_spanY * GRID_HI_MT_M * 100.0#)

        Dim fm As New Font(FONT_NAME, FONT_SIZE, FontStyle.Regular)
        Dim sf As New StringFormat
        sf.Alignment = StringAlignment.Center
        Dim sf2 As New StringFormat
        sf2.Alignment = StringAlignment.Near
        ' The measured text height is used to centre each depth label on its line.
        szDepth = g.MeasureString("99.99, 99.99, 99.99", fm)
        If mode = DRAW_MODE.display Then
            brGridBorder = Brushes.White
        Else
            brGridBorder = Brushes.Black
        End If
        ' Absolute sample number at the left edge of the page, so time labels count from the dive
        ' start and not from the page start.
        Dim idxPosStart As Object = ((m_currentPageX - 1) * m_countPerPage)
        '横目盛
        sfMinutes = m_timeGridWidth / m_samplingTime
        Dim pOffset As Object = New Pen(Color.Black, 1)      ' ペンオブジェクト OffSet用

        ' 1ページの目盛線が多すぎる場合は、目盛の刻みを大きくする
        If False = m_showMode Then
            While m_minutesPage / sfMinutesL / m_samplingTime > MAX_PAGE_LINE
                sfMinutesL *= 2
                sfMinutesM *= 2
            End While
            If m_minutesPage / sfMinutesL / m_samplingTime <= MIN_PAGE_LINE Then
                sfMinutesL = sfMinutesL / 10        ' フリー潜水で画面下に目盛が出る(時間目盛り)#0123
                sfMinutesM = sfMinutesM / 10
            End If
        End If

        ' Steps across the page in minor-tick units, right edge included. Medium and large
        ' positions get a full grid line except at the two edges. Every position gets a tick below
        ' the plot, and medium and large ticks are longer.
        For idxPos As Double = 0 To m_countPerPage Step sfMinutes
            gridPos = CInt(idxPos * m_spanX)     ' 座標

            If (0 = (idxPos Mod sfMinutesM)) Or (0 = (idxPos Mod sfMinutesL)) Then
                If (idxPos <> 0) And (idxPos <> m_countPerPage) Then
                    g.DrawLine(p, gridPos, 0, gridPos, height)
                End If

                g.DrawLine(pOffset, gridPos, height + 1, gridPos, height + 4)

                If 0 = (idxPos Mod sfMinutesL) Then

                    ' The label is in minutes: (page start + idxPos) samples times seconds per
                    ' sample, divided by 60.
                    g.DrawString(((idxPosStart + idxPos) * m_samplingTime / 60).ToString, fm, brGridBorder, New Rectangle(gridPos, height + 8, 0, 0), sf)
                End If
            Else
                g.DrawLine(pOffset, gridPos, height + 1, gridPos, height + 2)
            End If
        Next

        '縦目盛
        depthOffset = (m_currentPageY - 1) * m_depthPage
        depth = ((m_currentPageY) * m_depthPage)
        sfDepthM = 5        ' 深度軸の中目盛(m)
        sfDepthL = 10       ' 深度軸の大目盛(m)
        dSpanY = m_spanY
        If m_depthUnit = UNIT.feet Then
            depthOffset *= 3.280840971404518
            depth *= 3.280840971404518
            sfDepthM = 10
            sfDepthL = 20
            dSpanY *= M_PER_FEET
        End If
        ' The page top is rounded to a medium step so that lines fall on multiples of it.
        ' Assigning a Double to a UInteger rounds to the nearest value, so 131.2 ft / 10 gives 13
        ' and the first line at 130 ft.
        baseDepth = depthOffset / sfDepthM
        sfDepth = baseDepth * sfDepthM

        szPO2Max = New SizeF(0, 0)
        ' Single-page view only. While more than 12 medium steps fit, the medium and large steps
        ' double. When fewer than 2 large steps fit, both become 1 m (or 1 ft). Example: a 100 m
        ' page goes from 5/10 to 10/20 m; a 10 m page drops to 1/1 m.
        If False = m_showMode Then       ' 画像の時

            If m_depthUnit = UNIT.metric Then   '国別メートル法利用ゾーン

                While m_depthPage / sfDepthM > 12
                    sfDepthM *= 2
                    sfDepthL *= 2
                End While
                If m_depthPage / sfDepthL < MIN_PAGE_LINE Then
                    sfDepthM /= 5
                    sfDepthL /= 10
                End If
            Else                                'アメリカ式単位利用ゾーン
                While New CUnitConv().m2ft(m_depthPage) / sfDepthM > 12
                    sfDepthM *= 2
                    sfDepthL *= 2
                End While
                If New CUnitConv().m2ft(m_depthPage) / sfDepthM < MIN_PAGE_LINE Then
                    sfDepthM /= 10
                    sfDepthL /= 20
                End If

            End If
        End If
        ' Each step gets a PO2 text on the right, but only multiples of the large step get a depth
        ' label. Labels are moved up by half a text height so that they sit centred on their line.
        For idxDepth As Double = sfDepth To depth Step sfDepthM
            gridPosY = CInt(((idxDepth - depthOffset) * 100.0# * dSpanY))
            gridPos = CInt((gridPosY - szDepth.Height / 2))
            gridHeight = 2

            If 0 = (idxDepth Mod sfDepthL) Then
                g.DrawString(idxDepth.ToString, fm, brGridBorder, New Rectangle(-35, gridPos, 35, 100), sf)
                gridHeight = 3
            End If

            If m_depthUnit = UNIT.feet Then
                ' PO2 is worked out from whole metres, so a depth in feet is converted back before
                ' calling GetPO2Str.
                sPO2 = GetPO2Str(CInt(idxDepth * M_PER_FEET))
            Else
                sPO2 = GetPO2Str(CInt(idxDepth))
            End If

            szPO2 = g.MeasureString(sPO2, fm)

            ' The widest PO2 text so far sets the label box, and later how far out the PO2 axis
            ' title is placed.
            If szPO2Max.Width < szPO2.Width + 2 Then
                szPO2Max.Width = szPO2.Width + 2
            End If

            If m_objLog IsNot Nothing Then
                ' Free-dive logs get no PO2 scale.
                If m_objLog.Mode <> DIVE_MODE.free Then
                    g.DrawString(sPO2, fm, brGridBorder, New Rectangle(rc.Width + 10, gridPos, CInt(szPO2Max.Width), CInt(szPO2Max.Height)), sf2)
                End If
            Else
                g.DrawString(sPO2, fm, brGridBorder, New Rectangle(rc.Width + 10, gridPos, CInt(szPO2Max.Width), CInt(szPO2Max.Height)), sf2)
            End If
            ' 最下段の目盛はDrawしない(ドットのみ印字)
            If idxDepth <> sfDepth Then
                If idxDepth <> depth Then
                    g.DrawLine(p, 0, gridPosY, rc.Width, gridPosY)
                End If
                g.DrawLine(pOffset, -1, gridPosY, -1 - gridHeight, gridPosY)
                g.DrawLine(pOffset, rc.Width + 1, gridPosY, rc.Width + gridHeight + 1, gridPosY)
            End If
        Next idxDepth

        If m_objLocalize IsNot Nothing Then
            sPO2 = m_objLocalize.GetDCString("ID_GRAPH_Y2")
        Else
            sPO2 = "PO2(ata)"
        End If

        ' The title is placed beyond the widest PO2 label. Free logs have no labels there, so for
        ' them it sits just 15 px past the plot.
        Dim rcBack As New Rectangle(0, 0, rc.Width + 1, rc.Height + 1)
        g.RotateTransform(270)

        If m_objLog IsNot Nothing Then
            If m_objLog.Mode <> DIVE_MODE.free Then
                g.DrawString(sPO2, fm, brGridBorder, New Rectangle(-1 * rcBack.Height, CInt((rcBack.Width + szPO2Max.Width + 15)), rcBack.Height, MARGIN_LEFT), sf)
            Else
                g.DrawString(sPO2, fm, brGridBorder, New Rectangle(-1 * rcBack.Height, (rcBack.Width + 15), rcBack.Height, MARGIN_LEFT), sf)
            End If
        Else
            g.DrawString(sPO2, fm, brGridBorder, New Rectangle(-1 * rcBack.Height, CInt((rcBack.Width + szPO2Max.Width + 15)), rcBack.Height, MARGIN_LEFT), sf)
        End If

        g.RotateTransform(-270)
        g.ResetTransform()

    End Sub


    ''' <summary>
    ''' Draws the profile line of the current page, clipped to the plot. The transform moves to the
    ''' plot corner and then up by whole depth pages, so samples keep their absolute depth Y. The
    ''' order matters: LoadPageProfiles fills m_profileData, FillGraphForeground builds the
    ''' m_rgnData that DrawWarning clips to, the deco shading goes under the warnings, and each
    ''' segment's line and bookmark come last.
    ''' </summary>
    Private Sub DrawGraph(ByVal g As Graphics, ByVal rc As Rectangle)
        Dim idxTime As Integer
        Dim p0 As Point
        Dim p1 As Point
        Dim rcLast As Rectangle
        Dim p As Pen
        If isExistProfile() <> True Then
            Exit Sub
        End If
        rcLast = New Rectangle(rc.Left, rc.Top, rc.Width + 1, rc.Height + 1)
        g.SetClip(rcLast)

        g.TranslateTransform(rc.Left, rc.Top)

        ' Example: depth page 3 with a 300 px high plot shifts the drawing up by 600 px, so 80 to
        ' 120 m come into view.
        Dim offsetY As Integer = (m_currentPageY - 1) * rc.Height * -1
        If 0 <> offsetY Then
            g.TranslateTransform(0, offsetY)
        End If

        Dim first As UInteger = m_countPerPage * (m_currentPageX - 1)
        Call LoadPageProfiles(first)

        Call FillGraphForeground(g, rc, offsetY)

        ' 潜水中の警告デコステ時の警告等
        Call DrawDecoStopDepthWarning(g, m_profileData)

        p = New Pen(Color.WhiteSmoke, 1)
        For idxTime = 0 To m_profileData.Length - 2
            ' 潜水中の警告
            If idxTime = m_profileData.Length - 2 Then
                Call DrawWarning(g, m_profileData(idxTime), m_profileData(idxTime + 1), True)
            Else
                Call DrawWarning(g, m_profileData(idxTime), m_profileData(idxTime + 1), False)
            End If

            p0 = New Point(CInt(m_profileData(idxTime).pos.X * m_spanX), CInt(m_profileData(idxTime).pos.Y * m_spanY))
            p1 = New Point(CInt(m_profileData(idxTime + 1).pos.X * m_spanX), CInt(m_profileData(idxTime + 1).pos.Y * m_spanY))

            g.DrawLine(p, p0, p1)

            Call CreateBookmark(g, rc, idxTime)

        Next idxTime

        ' After the loop, idxTime equals Length - 1, so the last sample's bookmark is placed as
        ' well.
        If m_profileData.Length > 0 Then
            Call CreateBookmark(g, rc, idxTime)

        End If
        g.ResetClip()
        g.ResetTransform()

    End Sub
    ''' <summary>
    ''' Puts a DC_bookmark control on the graph for a sample whose bookmark flag is set, if its
    ''' point lies within the visible depth page. A control left at that index by an earlier call is
    ''' disposed first. The point includes the page shift; subtracting offsetY moves it onto the
    ''' shown page, and the control is set half its own height lower.
    ''' </summary>
    Private Sub CreateBookmark(ByVal g As Graphics, ByVal rc As Rectangle, ByVal index As Integer)
        If (m_profileData Is Nothing) And (m_profileData.Length < index) Then
            Exit Sub
        End If
        If m_profileData(index).BookMarkFlag <> Nothing Then
            Dim offsetY As Integer = (m_currentPageY - 1) * rc.Height
            Dim pBmark As Point = New Point(CInt(m_profileData(index).pos.X * m_spanX + rc.Left), CInt(m_profileData(index).pos.Y * m_spanY + rc.Top))
            ' Example: page 2 with a plot top of 30 and a height of 300 accepts Y from 330 to 630,
            ' which is 40 to 80 m.
            If (offsetY + rc.Top <= pBmark.Y) And ((offsetY + rc.Top + rc.Height) >= pBmark.Y) Then
                Me.SuspendLayout()
                If m_profileData(index).BookMark.objBookMark IsNot Nothing Then
                    m_profileData(index).BookMark.objBookMark.Dispose()
                    m_profileData(index).BookMark.objBookMark = Nothing
                End If
                m_profileData(index).BookMark.objBookMark = New DC_bookmark(index, m_profileData(index).BookMark.image, m_profileData(index).BookMark.url, m_profileData(index).BookMark.text)
                pBmark.Offset(0, CInt(m_profileData(index).BookMark.objBookMark.Height / 2))

                m_profileData(index).BookMark.objBookMark.Location = New Point(pBmark.X, (pBmark.Y - offsetY))
                Me.Controls.Add(m_profileData(index).BookMark.objBookMark)
                Me.ResumeLayout(Nothing)
                m_profileData(index).BookMark.objBookMark.BringToFront()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Removes the bookmark controls of the page about to be replaced; disposing a control also
    ''' takes it off its parent. CreateGraphImage calls this before emptying m_profileData, which
    ''' holds the only references to them.
    ''' </summary>
    Private Sub ClearBookmark()
        Dim i As Integer
        If m_profileData IsNot Nothing Then
            For i = 0 To m_profileData.Length - 1
                If m_profileData(i).BookMark.objBookMark IsNot Nothing Then
                    m_profileData(i).BookMark.objBookMark.Dispose()
                    m_profileData(i).BookMark.objBookMark = Nothing
                End If
            Next
        End If

    End Sub
    ''' <summary>
    ''' For each tank in use, draws a brown line at the depth where PO2 reaches 1.4 and a purple one
    ''' where it reaches 1.6, thicker for higher tank numbers. It uses the same page shift as
    ''' DrawGraph. Example: 32% with a surface value of 10.0 puts the lines at 34 m and 40 m.
    ''' </summary>
    Private Sub DrawPO2WarningLine(ByVal g As Graphics, ByVal rc As Rectangle)

        g.TranslateTransform(rc.Left, rc.Top)

        Dim offsetY As Integer = (m_currentPageY - 1) * rc.Height
        If 0 <> offsetY Then
            g.TranslateTransform(0, (-1 * offsetY))
        End If

        Dim idx As Integer
        Dim ypos As Integer
        Dim p, p2 As Pen

        For idx = 0 To m_FO2.Length - 1
            If m_FO2(idx) <> 0 Then
                p = New Pen(Color.Brown, idx + 1)
                p2 = New Pen(Color.Purple, idx + 1)
                ypos = CInt(GetDepthFromPO2(PO2_WARN1, idx) * 100 * m_spanY)
                ' A depth of 0 or less would be at or above the surface, so no line is drawn for
                ' it.
                If ypos > 0 Then g.DrawLine(p, 0, ypos, rc.Width, ypos)
                ypos = CInt(GetDepthFromPO2(PO2_WARN2, idx) * 100 * m_spanY)
                If ypos > 0 Then g.DrawLine(p2, 0, ypos, rc.Width, ypos)
                p.Dispose()
                p2.Dispose()
            End If
        Next

        g.ResetTransform()

    End Sub

    ''' <summary>
    ''' Draws a coloured bar above the plot showing the tank breathed along the page, one rectangle
    ''' for each run of equal mix. A run closes when the mix changes and ends at the sample before
    ''' the change. Example: mix 0 for samples 0 to 9 and mix 1 from sample 10 gives a first bar
    ''' from 0 to 9, with the next bar starting at 9.
    ''' </summary>
    Private Sub DrawUseTank(ByVal g As Graphics, ByVal rc As Rectangle)

        Dim first As UInteger = m_countPerPage * (m_currentPageX - 1)

        If GetProfileCount() <= first Then
            Exit Sub
        End If

        g.TranslateTransform(rc.Left, rc.Top)

        Dim x1, mix As Integer
        Dim idx As Integer

        x1 = 0
        mix = GetMix(first)
        For idx = 0 To m_countPerPage
            If GetProfileCount() <= idx + first Then
                Exit For
            End If
            If mix <> GetMix(idx + first) Then
                FillUseTankRect(g, CInt(x1 * m_spanX), CInt((idx - 1) * m_spanX), mix)
                x1 = (idx - 1)
                mix = GetMix(idx + first)
            End If
        Next

        ' Closes the last run. idx is one past the last sample read, whether the loop ended at the
        ' data end or the page end.
        If x1 <> idx - 1 Then FillUseTankRect(g, CInt(x1 * m_spanX), CInt((idx - 1) * m_spanX + 1), mix)
        g.ResetTransform()

    End Sub

    ''' <summary>
    ''' The bar is 10 px high and starts 15 px above the plot top, in the shifted plot frame. Mixes
    ''' 0, 1 and 2 get green, yellow and orange gradients. Mix 3 still lies inside m_FO2 and is
    ''' filled black; values outside the array draw nothing.
    ''' </summary>
    Private Sub FillUseTankRect(ByVal g As Graphics, ByVal x1 As Integer, ByVal x2 As Integer, ByVal mix As Integer)

        Dim rc As New Rectangle(x1, -15, x2 - x1, 10)
        Dim br As Brush
        If (0 <= mix) And (mix < m_FO2.Length) Then

            Dim rcGrad As Rectangle
            rcGrad = rc
            rcGrad.Inflate(1, 1)

            Select Case mix
                Case 0
                    br = New Drawing2D.LinearGradientBrush(rcGrad, Color.ForestGreen, Color.MediumSeaGreen, Drawing2D.LinearGradientMode.Horizontal)
                Case 1
                    br = New Drawing2D.LinearGradientBrush(rcGrad, Color.Gold, Color.Khaki, Drawing2D.LinearGradientMode.Horizontal)
                Case 2
                    br = New Drawing2D.LinearGradientBrush(rcGrad, Color.OrangeRed, Color.Salmon, Drawing2D.LinearGradientMode.Horizontal)
                Case Else
                    br = Brushes.Black
            End Select

            g.FillRectangle(br, rc)
        End If

    End Sub

    ''' <summary>
    ''' Looks up the surface value for the source's altitude rank; a rank beyond the table gives 0.
    ''' </summary>
    Private Function GetSurfPFromAltRank() As Double
        Dim dAlt As Double = 0.0#
        Dim AltRank As Integer
        AltRank = GetAltitudeRank()
        If m_surfP.Length > AltRank Then
            dAlt = m_surfP(AltRank)
        End If
        Return dAlt
    End Function

    ''' <summary>
    ''' Builds the right-hand PO2 label for a depth: one value for each tank with a nonzero FO2,
    ''' each preceded by a space. PO2 = (depth + surface value) × FO2 / 1000, with 0.004 added
    ''' before rounding to two places. Example: 30 m, surface value 10.0 and 32% give 1.28. In log
    ''' mode, a tank the log does not use keeps its space but gets no number.
    ''' </summary>
    Private Function GetPO2Str(ByVal iDepth As Integer) As String
        Dim po2 As Double
        Dim strPO2 As String = ""
        Dim i As Integer
        For i = 0 To m_FO2.Length - 1
            If m_FO2(i) <> 0 Then
                '       US設定を変換#0097
                po2 = Round(((iDepth + m_altSurfP) * m_FO2(i) / 100) / 10 + 0.004, 2)
                strPO2 &= " "
                If m_graphMode = GRAPH_MODE.Log And Nothing IsNot m_objLog Then
                    If DC_loginfo.IsTankUsed(m_objLog, i) = True Then
                        strPO2 &= po2.ToString("f2")
                    End If
                Else
                    strPO2 &= po2.ToString("f2")
                End If
            End If
        Next
        Return strPO2
    End Function

    Private Function GetPO2Depth(ByVal dPO2 As Double, ByVal mix As Integer)
        ' This is the inverse of the PO2 formula: depth = PO2 × 1000 / FO2 - m_altSurfP. Example:
        ' 1.4 bar at 32% with surface value 10.0 gives 43.75 - 10 = 33.75 m.
        Return (dPO2 * 100.0# * 10.0#) / m_FO2(mix) - m_altSurfP
    End Function

    ''' <summary>
    ''' The same inverse as GetPO2Depth, but rounded to whole metres: 0.4 is added before CInt, so
    ''' fractions above 0.1 round up. Example: 33.75 becomes 34. A tank with no FO2 returns 0, which
    ''' callers treat as no line and no limit.
    ''' </summary>
    Private Function GetDepthFromPO2(ByVal dPO2 As Double, ByVal tankIndex As Integer) As Integer

        Dim iDepth As Integer = 0

        If m_FO2(tankIndex) > 0 Then
            iDepth = CInt((dPO2 / m_FO2(tankIndex) * 100 * 10 - m_altSurfP + 0.4))
        End If

        Return iDepth

    End Function

    ''' <summary>
    ''' Returns the sampling period in seconds of the active source, or 30 when there is none.
    ''' </summary>
    Private Function GetSamplingTime() As Integer
        Dim iSamplingTime As Integer = DEF_SAMPLING
        If m_graphMode = GRAPH_MODE.Log Then
            If Nothing IsNot m_objLog Then
                iSamplingTime = m_objLog.Sampling
            End If
        Else
            If Nothing IsNot m_objSim Then
                iSamplingTime = m_objSim.Sampling
            End If
        End If
        Return iSamplingTime
    End Function


    ''' <summary>
    ''' For each segment whose starting sample is in deco, shades magenta from just below the page
    ''' top down to that sample's first stop depth. CheckWarning is called with OLI and mix 0
    ''' because only its DECO bit is read here.
    ''' </summary>
    Private Sub DrawDecoStopDepthWarning(ByVal g As Graphics, ByVal data() As PAGE_PROFILE)
        Dim p0 As Point = New Point
        Dim p1 As Point = New Point
        Dim i As Integer
        Dim state As Integer
        Dim y As Integer
        Dim c As Color

        For i = 0 To data.Length - 2
            p0 = New Point(CInt(data(i).pos.X * m_spanX), CInt(data(i).pos.Y * m_spanY))
            p1 = New Point(CInt(data(i + 1).pos.X * m_spanX), CInt((data(i + 1).pos.Y) * m_spanY))

            state = CheckWarning(data(i).depth, data(i + 1).depth, 0, 0, data(i).DecoFlag, data(i).DecoStopDepth, data(i).PGT)
            If (state And DIVE_WARNING.DECO) = DIVE_WARNING.DECO Then
                y = CInt(data(i).DecoStopDepth * 100 * m_spanY)
                c = Color.Magenta

                g.FillRectangle(Brushes.Magenta, New Rectangle(p0.X, 2, p1.X - p0.X, y))
            End If
        Next i

    End Sub

    ''' <summary>
    ''' Returns the DIVE_WARNING bits for the segment from depth1 to depth2 in metres. ASCENT is set
    ''' when the rise over one sampling period beats the allowed rate. OLI is set when OLI equals 8.
    ''' PO2_16 or PO2_14 is set when either end reaches the 1.6 or 1.4 depth for MIX. DECO is set
    ''' when the deco flag is nonzero and PGT is 9, plus DECO_STOP when depth2 is shallower than the
    ''' stop. The result is 0 without a profile.
    ''' </summary>
    Private Function CheckWarning(ByVal depth1 As Double, ByVal depth2 As Double, ByVal OLI As Integer, ByVal MIX As Integer, ByVal DecoFlg As Integer, ByVal DecoStopDepth As Integer, ByVal PGT As Integer) As Integer
        Dim warn As UInteger = 0
        Dim d1 As Double
        Dim d2 As Double

        If Not isExistProfile() Then
            Exit Function
        End If

        d1 = (depth1 * 10)
        d2 = (depth2 * 10)

        ' Gauge and free-dive logs never produce warnings; simulations always can.
        If m_graphMode = GRAPH_MODE.Simulation OrElse m_objLog.Mode = DIVE_MODE.dive Then
            '警告状態 (上昇速度)
            'if check 2011.04.26
            Dim speed As Integer
            ' d1 and d2 are depths in decimetres. The allowed ascent rate depends on the depth
            ' reached: 80 above 6 m, 160 from 18 m down, and 120 in between, in dm/min.
            If d2 < 60.0# Then
                speed = 8 * 10
            ElseIf d2 >= 180.0# Then
                speed = 16 * 10
            Else
                speed = 12 * 10
            End If
            ' Example: with 30 s sampling and an end depth of 20 m, the limit is 160 × 30 / 60 =
            ' 80 dm. Rising from 28.5 m to 20 m (85 dm) warns; rising from 28 m to 20 m does not.
            If (d1 - d2) > ((speed * m_samplingTime) / 60.0#) Then
                warn = DIVE_WARNING.ASCENT
            End If

            If OLI = 8 Then
                warn = warn Or DIVE_WARNING.OLI
            End If

            If MIX >= 0 Then

                Dim d As Integer

                d = GetDepthFromPO2(PO2_WARN2, MIX)
                ' Each end gives PO2_16 or PO2_14, never both. The two ends can differ, though, so
                ' both bits may come back together, and DrawWarning handles that pair. The checks
                ' are skipped when the 1.6 depth is 0 or less.
                If d > 0 Then
                    If depth1 >= d Then
                        warn = warn Or DIVE_WARNING.PO2_16
                    Else
                        d = GetDepthFromPO2(PO2_WARN1, MIX)
                        If depth1 >= d Then
                            warn = warn Or DIVE_WARNING.PO2_14
                        End If
                    End If

                    d = GetDepthFromPO2(PO2_WARN2, MIX)
                    If depth2 >= d Then
                        warn = warn Or DIVE_WARNING.PO2_16
                    Else
                        d = GetDepthFromPO2(PO2_WARN1, MIX)
                        If depth2 >= d Then
                            warn = warn Or DIVE_WARNING.PO2_14
                        End If
                    End If
                End If
            End If

            ' The stop comparison on the next line uses centimetres on both sides.
            If DecoFlg <> Nothing And PGT = 9 Then
                Dim y As Integer
                y = CInt(DecoStopDepth * 100 * m_spanY)

                warn = warn Or DIVE_WARNING.DECO

                If depth2 * 100.0# < DecoStopDepth * 100 Then
                    warn = warn Or DIVE_WARNING.DECO_STOP
                End If
            End If

        End If
        Return CInt(warn)
    End Function

    ''' <summary>
    ''' Draws a coloured stripe along one segment for each warning. iWarn lists the active warnings
    ''' in the order ascent, OLI, PO2 1.6, PO2 1.4. The list is drawn from its end, starting at 4 px
    ''' per warning and narrowing by 4 px each time, so narrower stripes lie on top. Example: ascent
    ''' with PO2 1.4 gives an 8 px tomato line under a 4 px red one. When both PO2 bits are set,
    ''' they share one width and the 1.6 stripe goes over the 1.4 one.
    ''' </summary>
    Private Sub DrawWarning(ByVal g As Graphics, ByVal data1 As PAGE_PROFILE, ByVal data2 As PAGE_PROFILE, ByVal LastFlag As Boolean)
        Dim i As Integer
        Dim PO2x As Integer
        If Not isExistProfile() Then
            Exit Sub
        End If
        Dim warn As UInteger = 0
        Dim d1 As Double
        Dim d2 As Double
        Dim p1 As Point
        Dim p2 As Point
        Dim prevWarn As Integer

        Dim iWarn() As DIVE_WARNING = {DIVE_WARNING.Non, DIVE_WARNING.Non, DIVE_WARNING.Non, DIVE_WARNING.Non}
        Dim warnRank As Integer

        d1 = data1.depth * 10
        d2 = data2.depth * 10

        Dim bPO2_16and14 As Boolean = False
        warnRank = CheckWarning(data1.depth, data2.depth, data1.OLI, data1.MIX, data1.DecoFlag, data1.DecoStopDepth, data1.PGT)

        If (warnRank And DIVE_WARNING.ASCENT) = DIVE_WARNING.ASCENT Then
            iWarn(warn) = DIVE_WARNING.ASCENT
            warn += 1
        End If
        If (warnRank And DIVE_WARNING.OLI) = DIVE_WARNING.OLI Then
            iWarn(warn) = DIVE_WARNING.OLI
            warn += 1
        End If

        If (warnRank And DIVE_WARNING.PO2_16) = DIVE_WARNING.PO2_16 Then
            iWarn(warn) = DIVE_WARNING.PO2_16
            warn += 1
        End If
        If (warnRank And DIVE_WARNING.PO2_14) = DIVE_WARNING.PO2_14 Then
            iWarn(warn) = DIVE_WARNING.PO2_14
            warn += 1
            If (warnRank And DIVE_WARNING.PO2_16) = DIVE_WARNING.PO2_16 Then
                bPO2_16and14 = True
            End If
        End If

        p1 = New Point(CInt(data1.pos.X * m_spanX), CInt(data1.pos.Y * m_spanY))
        p2 = New Point(CInt(data2.pos.X * m_spanX), CInt((data2.pos.Y) * m_spanY))
        prevWarn = CInt(m_PrevWarnFlag)

        If warn > 0 Then
            Dim saves As Region = g.Clip
            Dim wide As Integer
            Dim lineColor As Color


            ' Stripes are clipped to the water region. On a last segment that goes deeper, the
            ' region itself is narrowed to end at the segment's end X, which also changes
            ' m_rgnData for the rest of this draw.
            If Nothing IsNot m_rgnData Then
                If LastFlag AndAlso p1.Y < p2.Y Then
                    Dim r As RectangleF
                    r = m_rgnData.GetBounds(g)
                    r.Width = CSng(p2.X)
                    m_rgnData.Intersect(r)
                End If
                g.Clip = m_rgnData
            End If
            wide = 4 * warn
            If bPO2_16and14 Then
                wide = wide - 4
            End If

            For i = (warn - 1) To 0 Step -1
                Dim saves2 As Region = g.Clip
                PO2x = 0

                Select Case iWarn(i)
                    Case DIVE_WARNING.ASCENT : lineColor = Color.Red
                    Case DIVE_WARNING.OLI : lineColor = Color.Gold
                    Case DIVE_WARNING.PO2_14 : lineColor = Color.Tomato
                        PO2x = CInt(Me.GetPO2Depth(PO2_WARN1, data1.MIX) * 100 * m_spanY)
                    Case DIVE_WARNING.PO2_16 : lineColor = Color.Purple
                        PO2x = CInt(Me.GetPO2Depth(PO2_WARN2, data1.MIX) * 100 * m_spanY)

                End Select
                ' A PO2 stripe is further clipped to start at the depth where that PO2 is reached,
                ' so only the part of the segment beyond the limit is coloured.
                If PO2x > 0 Then
                    Dim rg As RectangleF = g.Clip.GetBounds(g)
                    rg.Y = PO2x
                    Dim rgm As Region = g.Clip.Clone()
                    rgm.Intersect(rg)
                    g.Clip = rgm
                End If
                Dim p As Pen
                p = New Pen(lineColor, wide)
                ' On the final segment a flat end stops the stripe at the last sample; elsewhere a
                ' round end joins it to the neighbouring segments.
                If LastFlag Then
                    p.EndCap = Drawing2D.LineCap.Flat
                Else
                    p.EndCap = Drawing2D.LineCap.Round
                End If
                g.DrawLine(p, p1, p2)

                If (warn - 1) <> i OrElse Not bPO2_16and14 Then
                    wide -= 4
                End If
                If PO2x > 0 Then
                    g.Clip = saves2
                End If
            Next
            If (Nothing IsNot m_rgnData) Then
                g.Clip = saves
            End If

        Else

            m_PrevWarnFlag = 0
        End If
    End Sub

    ''' <summary>
    ''' Writes 1, or 0 when flag is False, to each simulation warning field whose bit is set in
    ''' warn; fields whose bits are clear are left as they were. Both PO2 bits go to the same
    ''' WarningPO2 field. Nothing happens in log mode.
    ''' </summary>
    Private Sub SetWarningFlag(ByVal warn As Integer, Optional ByVal flag As Boolean = True)
        Dim iflag As Integer = 1
        If Not (flag) Then
            iflag = 0
        End If

        If ((m_graphMode = GRAPH_MODE.Simulation) AndAlso (Nothing IsNot m_objSim)) Then
            If (warn And DIVE_WARNING.ASCENT) = DIVE_WARNING.ASCENT Then
                m_objSim.WarningAscent = iflag
            End If
            If (warn And DIVE_WARNING.DECO) = DIVE_WARNING.DECO Then
                m_objSim.WarningDeco = iflag
            End If
            If (warn And DIVE_WARNING.DECO_STOP) = DIVE_WARNING.DECO_STOP Then
                m_objSim.WarningDecoStop = iflag
            End If
            If (warn And DIVE_WARNING.OLI) = DIVE_WARNING.OLI Then
                m_objSim.WarningOLI = iflag
            End If
            If ((warn And DIVE_WARNING.PO2_14) = DIVE_WARNING.PO2_14) Then
                m_objSim.WarningPO2 = iflag
            End If

            If ((warn And DIVE_WARNING.PO2_16) = DIVE_WARNING.PO2_16) Then
                m_objSim.WarningPO2 = iflag
            End If
            If (warn And DIVE_WARNING.OVER) = DIVE_WARNING.OVER Then
                m_objSim.WarningOver = iflag
            End If
        End If
    End Sub

    ''' <summary>
    ''' Passes one sample's depth and FO2 to the calculator, together with the source's altitude
    ''' rank and water type, and returns its OLI, NDL, PGT and deco values. Returns Nothing when
    ''' there is no data. LoadPageProfiles, ExecCalc and SaveSimData call it for samples in order.
    ''' </summary>
    Private Function GetOLI(ByVal objCalc As CDCCalc, ByVal depth As Double, ByVal fo2 As Integer) As CDCCalcGetOLIParam
        Dim param As CDCCalcGetOLIParam = Nothing
        If isExistData() Then
            Dim nAltRank As Integer = GetAltitudeRank()
            Dim bFreshWater As Boolean = GetFreshWater()
            Dim nO2Rate As Integer = (100 - fo2)
            Dim nN2Rate As Integer = fo2
            param = objCalc.GetOLI(nAltRank, bFreshWater, depth, nO2Rate, nN2Rate, True)
        End If
        Return param
    End Function

    ''' <summary>
    ''' Sets objCalc to the dive's start state and feeds it samples 1 through index, with index
    ''' capped at the last sample, so that the caller's calculator holds the state at that sample.
    ''' Returns False without a calculator or without product info.
    ''' </summary>
    Public Function ExecCalc(ByVal objCalc As CDCCalc, ByVal index As Integer) As Boolean
        Dim result As Boolean = False
        If objCalc Is Nothing Then
            Return False
        End If
        If InitCalc(objCalc) Then
            Dim iProfileCount As UInteger = GetProfileCount()
            If iProfileCount - 1 < index Then
                index = iProfileCount - 1
            End If
            Dim idx As Integer
            For idx = 1 To index
                GetOLI(objCalc, GetDepth(idx), m_FO2(GetMix(idx)))
            Next
            result = True
        End If
        Return result
    End Function

    '潜水時間延長用２群計算オブジェクト作成
    Public Function CreateCalcObjectForNextSimulation() As CDCCalc
        ' In simulation mode, builds a calculator seeded with the plan's end PGT and end OLI
        ' instead of its start values, using data index 2. It stores the desaturation time the
        ' calculator reports, in minutes, in m_desat; 3 h 20 min gives 200. Returns Nothing in log
        ' mode or without product info.
        Dim objCalc As CDCCalc = Nothing
        If m_graphMode = GRAPH_MODE.Simulation Then
            Dim info As CProductInfo
            info = m_objData.GetProduct(True).GetProductInfo(GetModelName, False)

            If info IsNot Nothing Then
                objCalc = New CDCCalc(True)

                Dim iDesatHour As Integer
                Dim iDesatMin As Integer
                Dim surfData As New CDCCalcGetOLISurfaceParam(True)
                Dim objInitData As New CDCCalcInitializeDataForSimulate(True)
                objInitData.Initialize(m_compartment, True)
                surfData.Initialize(objInitData.iCompartment, True)
                objInitData.DCVersion = info.DCVersion
                objInitData.SimulationData = m_objSim


                Dim pgtSize As Long
                pgtSize = m_objSim.PGTSize
                Dim idx As Long

                For idx = 0 To pgtSize - 1
                    objInitData.PGT(idx) = m_objSim.PGTEnd(idx)
                Next

                objInitData.OLI = m_objSim.OLIEnd

                objCalc.InitializeForSimulate(GetModelName(), objInitData, 2, True)
                objCalc.IObj.GetDesat(iDesatHour, iDesatMin)
                m_desat = iDesatHour * 60 + iDesatMin
            End If
        End If
        Return objCalc
    End Function

    Private Function GetTissue(ByVal objCalc As CDCCalc) As Integer()
        ' Copies the calculator's tissue values into a new array of the same length.
        If objCalc IsNot Nothing Then
            Dim tissue As CTissue
            Dim iaTissue() As Integer = Nothing
            tissue = objCalc.GetTissueData()
            If tissue IsNot Nothing Then
                Dim iLen As Integer
                iLen = tissue.Count
                If iLen > 0 Then
                    Array.Resize(iaTissue, iLen)
                    Dim i As Integer
                    For i = 0 To iLen - 1
                        iaTissue(i) = tissue.Data(i)
                    Next i
                End If
            End If
            Return CType(iaTissue.Clone(), Integer())
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Prepares objCalc with the start state of the shown dive: the log's or plan's start PGT
    ''' values and start OLI, plus the product's DC version. For simulations, the data index passed
    ''' is 0 when m_idxLogList is nonzero and 1 when it is 0. Returns False when the model has no
    ''' product info.
    ''' </summary>
    Private Function InitCalc(ByVal objCalc As CDCCalc) As Boolean

        Dim result As Boolean = False
        Dim info As CProductInfo
        info = m_objData.GetProduct(True).GetProductInfo(GetModelName, False)

        If info IsNot Nothing Then
            Dim surfData As New CDCCalcGetOLISurfaceParam(True)

            If m_graphMode = GRAPH_MODE.Simulation Then
                Dim objInitData As New CDCCalcInitializeDataForSimulate(True)
                objInitData.Initialize(m_compartment, True)
                surfData.Initialize(objInitData.iCompartment, True)
                objInitData.DCVersion = info.DCVersion
                objInitData.SimulationData = m_objSim

                Dim iData As Integer = 1
                If m_idxLogList <> Nothing Then
                    iData = 0
                End If

                Dim pgtSize As Long
                pgtSize = m_objSim.PGTSize
                Dim idx As Long

                For idx = 0 To pgtSize - 1
                    objInitData.PGT(idx) = m_objSim.PGTStart(idx)
                Next

                objInitData.OLI = m_objSim.OLIStart

                objCalc.InitializeForSimulate(GetModelName(), objInitData, iData, True)


            Else

                Dim objInitData As New CDCCalcInitializeData(True)
                objInitData.Initialize(m_compartment, True)
                surfData.Initialize(objInitData.iCompartment, True)
                objInitData.DCVersion = info.DCVersion
                objInitData.LogData = m_objLog


                Dim pgtSize As Long
                pgtSize = m_objLog.PGTSize
                Dim idx As Long

                For idx = 0 To pgtSize - 1
                    objInitData.PGT(idx) = m_objLog.PGTStart(idx)
                Next

                objInitData.OLI = m_objLog.OLIStart

                objCalc.Initialize(GetModelName, objInitData, True)

            End If
            result = True
        End If
        Return result
    End Function

    ''' <summary>
    ''' In simulation mode, recalculates PGT for the simulation list through CalcPGTSim, using a
    ''' calculator seeded like the one in InitCalc. For list index 0, the start PGT and OLI are not
    ''' copied and data index 1 is used.
    ''' </summary>
    Public Sub UpdateSimulationData()
        If m_graphMode = GRAPH_MODE.Simulation Then
            Dim info As CProductInfo
            info = m_objData.GetProduct(True).GetProductInfo(GetModelName, False)

            If info IsNot Nothing Then
                Dim objCalc As New CDCCalc(True)

                Dim surfdata As New CDCCalcGetOLISurfaceParam(True)
                Dim objInitData As New CDCCalcInitializeDataForSimulate(True)
                objInitData.Initialize(m_compartment, True)
                surfdata.Initialize(objInitData.iCompartment, True)

                ' DCVersion 2010.04.06
                objInitData.DCVersion = info.DCVersion
                objInitData.SimulationData = m_objSim

                If m_idxLogList = Nothing Then
                    objCalc.InitializeForSimulate(GetModelName(), objInitData, 1, True)
                Else
                    Dim pgtSize As Long
                    pgtSize = m_objSim.PGTSize
                    Dim idx As Long
                    For idx = 0 To pgtSize - 1
                        objInitData.PGT(idx) = m_objSim.PGTStart(idx)
                    Next

                    ' if check 2010.11.09
                    objInitData.OLI = m_objSim.OLIStart
                    ' if check end

                    objCalc.InitializeForSimulate(GetModelName(), objInitData, 0, True)

                End If
                objCalc.CalcPGTSim(m_objSimList, m_idxLogList, m_compartment, True)
            End If
        End If
    End Sub


    ''' <summary>
    ''' Converts an image point to page-relative graph units: the sample index within the page on X
    ''' and metres below the page top on Y. Example: 150 px right of the plot at 2.5 px per sample
    ''' gives 60; 225 px down at 0.075 px per cm gives 3000 cm, which is 30 m.
    ''' </summary>
    Function DPtoGP(ByVal pnt As Point) As PointF
        '       DP(DevicePoint) -> GP(Graph Point)
        Dim dPos As PointF
        dPos = New PointF(CSng(pnt.X - m_rcGraph.Left()), CSng(pnt.Y - m_rcGraph.Top()))

        dPos.X = CSng(dPos.X / m_spanX)
        dPos.Y = CSng((dPos.Y / m_spanY) / 100)

        Return dPos
    End Function

    ''' <summary>
    ''' Sends an empty tissue set flagged as the previous one, so the listener clears that graph.
    ''' </summary>
    Public Sub ClearPreviousPGTGraph()
        Dim args As New PGTGraphEventArgs
        args.Tissue = Nothing
        args.PrevFlag = True

        RaiseEvent UpdatePGTGraph(Me, args)
    End Sub

    ''' <summary>
    ''' Sends the tissue values at the start of the dive, flagged as the previous set. Draw calls
    ''' this after every redraw.
    ''' </summary>
    Public Sub DrawPreviousPGTGraph()
        Dim args As New PGTGraphEventArgs

        Call GetFirstTissue(args.Tissue)

        args.PrevFlag = True

        RaiseEvent UpdatePGTGraph(Me, args)
    End Sub

    ''' <summary>
    ''' Passing Nothing here gives False, which hides all four buttons.
    ''' </summary>
    Private Sub VisiblePageButton(ByVal visible As Boolean)
        btnPrevX.Visible = visible
        btnNextX.Visible = visible
        btnPrevY.Visible = visible
        btnNextY.Visible = visible
    End Sub


    ''' <summary>
    ''' Maps the log's mode to the event mode. A simulation with data counts as Dive, and no data
    ''' gives Unknown.
    ''' </summary>
    Private Function GetEventMode() As GraphEventArgs.LOG_MODE

        Dim mode As GraphEventArgs.LOG_MODE = GraphEventArgs.LOG_MODE.Unknown

        If isExistData() Then
            If m_graphMode = GRAPH_MODE.Log Then
                Select Case m_objLog.Mode
                    Case DIVE_MODE.dive
                        mode = GraphEventArgs.LOG_MODE.Dive
                    Case DIVE_MODE.gage
                        mode = GraphEventArgs.LOG_MODE.Gage
                    Case DIVE_MODE.free  '# 0123
                        mode = GraphEventArgs.LOG_MODE.Free
                    Case Else
                        mode = GraphEventArgs.LOG_MODE.Unknown
                End Select
            Else
                mode = GraphEventArgs.LOG_MODE.Dive
            End If
        End If

        Return mode

    End Function

    ''' <summary>
    ''' Returns the sample count of the active source, or 0 when it is missing. isExistData and
    ''' isExistProfile below test the same source.
    ''' </summary>
    Private Function GetProfileCount() As UInteger
        Dim iProfileCount As UInteger = 0

        If m_graphMode = GRAPH_MODE.Log Then
            If Nothing IsNot m_objLog Then
                iProfileCount = m_objLog.ProfileDataCount
            End If
        Else    'グラフがシミュレーションの時
            If Nothing IsNot m_objSim Then
                iProfileCount = m_objSim.ProfileCount
            End If
        End If
        ' Log/Sim
        Return iProfileCount
    End Function

    Private Function isExistData() As Boolean
        Dim result As Boolean = False
        If m_graphMode = GRAPH_MODE.Log Then
            If Nothing IsNot m_objLog Then
                result = True
            End If
        Else    'グラフがシミュレーションの時
            If Nothing IsNot m_objSim Then
                result = True
            End If
        End If
        ' Log/Sim
        Return result
    End Function

    Private Function isExistProfile() As Boolean

        Dim result As Boolean = False

        If m_graphMode = GRAPH_MODE.Log Then
            If Nothing IsNot m_objLog Then
                If 0 < m_objLog.ProfileDataCount Then
                    result = True
                End If
            End If
        Else    'グラフがシミュレーションの時
            If Nothing IsNot m_objSim Then
                If 0 < m_objSim.ProfileCount Then
                    result = True
                End If
            End If
        End If
        ' Log/Sim

        Return result

    End Function

    ''' <summary>
    ''' Returns the altitude rank of the active source, or 0 when missing. It indexes m_surfP and is
    ''' passed to the calculator.
    ''' </summary>
    Private Function GetAltitudeRank() As Integer
        Dim iAltitude As Integer = 0
        If m_graphMode = GRAPH_MODE.Log Then
            If Nothing IsNot m_objLog Then
                iAltitude = m_objLog.AltitudeRank
            End If
        Else
            If Nothing IsNot m_objSim Then
                iAltitude = m_objSim.AltitudeRank
            End If
        End If
        Return iAltitude
    End Function

    ''' <summary>
    ''' Returns False for a simulation, so plans are worked out as salt water.
    ''' </summary>
    Private Function GetFreshWater() As Boolean
        Dim FreshWater As Boolean
        If m_graphMode = GRAPH_MODE.Log Then
            If Nothing IsNot m_objLog Then
                FreshWater = m_objLog.FreshWater
            End If
        Else
            If Nothing IsNot m_objSim Then
                FreshWater = False
            End If
        End If
        Return FreshWater
    End Function

    ''' <summary>
    ''' Returns the deepest sample at or before second sec, walking samples until i × sampling
    ''' passes sec. Example: sec 90 at 30 s sampling looks at samples 0 to 3.
    ''' </summary>
    Private Function GetMaxDepth(ByVal sec As UInteger) As Double

        Dim iProfileCount As Integer
        Dim dMaxDepth As Double = 0.0
        If m_graphMode = GRAPH_MODE.Log Then
            If Nothing IsNot m_objLog Then
                iProfileCount = m_objLog.ProfileDataCount
            End If
        Else
            If Nothing IsNot m_objSim Then
                iProfileCount = m_objSim.ProfileCount
            End If
        End If
        If iProfileCount > 0 Then
            Dim i As Integer
            Dim Depth As Double
            For i = 0 To iProfileCount - 1
                If ((i * m_samplingTime) > sec) Then
                    Exit For
                End If
                Depth = GetDepth(i)
                If Depth > dMaxDepth Then
                    dMaxDepth = Depth
                End If
            Next
        End If
        Return dMaxDepth
    End Function

    ''' <summary>
    ''' For logs this uses the maximum depth stored in the log; for simulations, the deepest sample
    ''' of the plan.
    ''' </summary>
    Private Function GetMaxDepth() As Double

        Dim dMaxDepth As Double = 0.0
        If m_graphMode = GRAPH_MODE.Log Then
            If Nothing IsNot m_objLog Then
                dMaxDepth = m_objLog.MaxDepth
            End If
        Else
            If Nothing IsNot m_objSim Then
                Dim iProfileCount As Integer = m_objSim.ProfileCount
                Dim sec As Integer = (iProfileCount - 1) * m_samplingTime
                dMaxDepth = GetMaxDepth(sec)
            End If
        End If
        Return dMaxDepth

    End Function

    ''' <summary>
    ''' Unlike GetMaxDepth, logs are scanned sample by sample here, so the single-page height
    ''' follows the profile itself.
    ''' </summary>
    Private Function GetCurMaxDepth() As Double

        Dim dMaxDepth As Double = 0.0
        Dim i As Integer

        If m_graphMode = GRAPH_MODE.Log Then
            If Nothing IsNot m_objLog Then
                For i = 0 To m_objLog.ProfileDataCount - 1
                    If (dMaxDepth < m_objLog.ProfileData(i).Depth) Then
                        dMaxDepth = m_objLog.ProfileData(i).Depth
                    End If
                Next

            End If
        Else
            If Nothing IsNot m_objSim Then
                Dim iProfileCount As Integer = m_objSim.ProfileCount
                Dim sec As Integer = (iProfileCount - 1) * m_samplingTime
                dMaxDepth = GetMaxDepth(sec)
            End If
        End If
        Return dMaxDepth

    End Function

    ''' <summary>
    ''' Returns the dive length in seconds. Logs count intervals, (count - 1) × sampling, so 95
    ''' samples at 30 s give 2820 s. Simulations use count × sampling, which is one period more.
    ''' </summary>
    Private Function GetMaxTime() As Double
        Dim dMaxTime As Double = 0.0
        If m_graphMode = GRAPH_MODE.Log Then
            If Nothing IsNot m_objLog Then
                If 0 < m_objLog.ProfileDataCount Then
                    dMaxTime = (m_objLog.ProfileDataCount - 1) * m_samplingTime
                End If
            End If
        Else
            If Nothing IsNot m_objSim Then
                dMaxTime = m_objSim.ProfileCount * m_samplingTime
            End If
        End If
        Return dMaxTime
    End Function
    ''' <summary>
    ''' Loads the oxygen percentages of the tanks in use. Logs take as many of the first tanks as
    ''' MIXMode says; simulations take the first MixMode tanks of the initial data, up to three. The
    ''' other entries stay 0, because False stored in an Integer is 0, and the drawing and PO2 code
    ''' read 0 as not in use.
    ''' </summary>
    Private Sub InitFO2(Optional ByVal MixMode As Integer = 3)

        m_FO2(0) = False
        m_FO2(1) = False
        m_FO2(2) = False

        If m_graphMode = GRAPH_MODE.Log Then
            If Nothing IsNot m_objLog Then
                If m_objLog.MIXMode > 0 Then
                    m_FO2(0) = m_objLog.FO2(0)
                End If
                If m_objLog.MIXMode > 1 Then
                    m_FO2(1) = m_objLog.FO2(1)
                End If
                If m_objLog.MIXMode > 2 Then
                    m_FO2(2) = m_objLog.FO2(2)
                End If

            End If
        Else
            If Nothing IsNot m_objSim Then

                Dim siminit As CSimulationInitialData = m_objSim.SimulationInitialData

                If Nothing IsNot siminit Then
                    If MixMode = 1 Then
                        m_FO2(0) = siminit.FO2(0)
                    ElseIf MixMode = 2 Then
                        m_FO2(0) = siminit.FO2(0)
                        m_FO2(1) = siminit.FO2(1)
                    ElseIf MixMode = 3 Then
                        m_FO2(0) = siminit.FO2(0)
                        m_FO2(1) = siminit.FO2(1)
                        m_FO2(2) = siminit.FO2(2)
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns the tank index of a sample, with negative values raised to 0. For simulations the
    ''' whole profile record is fetched and everything but the mix is dropped.
    ''' </summary>
    Private Function GetMix(ByVal index As UInteger) As Integer
        Dim mix As Integer = 0

        If m_graphMode = GRAPH_MODE.Log Then

            If Nothing IsNot m_objLog Then
                mix = m_objLog.ProfileData(index).TankNo
            End If
        Else
            If Nothing IsNot m_objSim Then
                Dim iMaxDepth As Integer
                Dim iOLI As Integer
                Dim iPGT As Integer
                Dim iNDL As Double
                Dim iDepth As Integer
                m_objSim.IObj.GetProfileValue(index, iDepth, mix, iMaxDepth, iOLI, iNDL, iPGT)
            End If
        End If
        ' Log/Sim

        If (mix < 0) Then
            mix = 0
        End If
        Return mix

    End Function

    Private Function GetDepth(ByVal index As UInteger) As Double
        Dim depth As Double = 0.0

        If m_graphMode = GRAPH_MODE.Log Then

            If Nothing IsNot m_objLog Then
                depth = m_objLog.IObj.ProfileData(index).Depth
            End If
        Else
            If Nothing IsNot m_objSim Then
                Dim iTankNo As Integer
                Dim iMaxDepth As Integer
                Dim iOLI As Integer
                Dim iNDL As Double
                Dim iPGT As Integer
                m_objSim.IObj.GetProfileValue(index, depth, iTankNo, iMaxDepth, iOLI, iNDL, iPGT)
            End If
        End If
        ' Log/Sim

        Return depth
    End Function

    ''' <summary>
    ''' Only logs carry bookmarks; in simulation mode this returns 0.
    ''' </summary>
    Private Function GetBookmarkFlag(ByVal index As UInteger) As Integer
        Dim iBookmark As Integer = 0
        If m_graphMode = GRAPH_MODE.Log Then
            If Nothing IsNot m_objLog Then
                iBookmark = m_objLog.IObj.ProfileData(index).BookMark
            End If
        End If
        Return iBookmark

    End Function
    ''' <summary>
    ''' Returns the model name used to look up product info and to initialise the calculator. It is
    ''' empty when there is no data.
    ''' </summary>
    Private Function GetModelName() As String

        Dim name As String = ""

        If m_graphMode = GRAPH_MODE.Log Then
            If Nothing IsNot m_objLog Then
                name = m_objLog.Model
            End If
        Else
            If Nothing IsNot m_objSim Then
                Dim init As CSimulationInitialData = m_objSim.SimulationInitialData
                If Nothing IsNot init Then
                    name = init.ModelName
                End If
            End If
        End If

        Return name
    End Function

    '------------------------------------------------------------------------
    '   機能：ページを切り替えてグラフを再描画
    '   引数：chg   :切り替え方向
    '  戻値：none
    '------------------------------------------------------------------------
    Public Sub PageChange(ByVal chg As PAGE_CHG)
        ' Keeps the pages within 1 to m_maxPageTime in time and 1 to MAX_PAGE_DEPTH in depth. The
        ' graph is redrawn only when a page number actually changed.
        If Not isExistData() Then
            Exit Sub
        End If

        Dim current_x As UInteger = m_currentPageX
        Dim current_y As UInteger = m_currentPageY

        Select Case chg
            Case PAGE_CHG.PrevTimePage
                If m_currentPageX > 1 Then
                    m_currentPageX -= 1
                End If
            Case PAGE_CHG.NextTimePage
                If m_currentPageX < m_maxPageTime Then
                    m_currentPageX += 1
                End If
            Case PAGE_CHG.PrevDepthPage
                If m_currentPageY > 1 Then
                    m_currentPageY -= 1
                End If
            Case PAGE_CHG.NextDepthPage
                If m_currentPageY < MAX_PAGE_DEPTH Then
                    m_currentPageY += 1
                End If
        End Select

        If current_x <> m_currentPageX OrElse current_y <> m_currentPageY Then
            Call Draw()
        End If

    End Sub

    Public Function GetDiveStatus() As DIVE_STATUS
        Return m_Finished
    End Function

    ''' <summary>
    ''' Returns the oxygen percentage of the tank used at the plan's last sample. It reads m_objSim
    ''' directly, so a plan must be loaded.
    ''' </summary>
    Public Function GetLastFO2() As Integer
        Dim lastFO2 As Integer = 0
        ' A nonzero ProfileCount counts as True.
        If m_objSim.ProfileCount Then
            lastFO2 = m_FO2(GetMix(m_objSim.ProfileCount - 1))
        End If
        Return lastFO2
    End Function

    ''' <summary>
    ''' OLI at the end of the plan, or 0 without a plan.
    ''' </summary>
    Public ReadOnly Property LastOLI() As Integer      '#0093から移動
        Get
            Dim dOLI As Long = 0
            If m_objSim IsNot Nothing Then
                dOLI = CLng(m_objSim.OLIEnd)
            End If

            Return CInt(dOLI)
        End Get
    End Property

    Public ReadOnly Property Compartment() As Integer       '#0093用変数
        Get
            Return m_compartment
        End Get
    End Property

    '------------------------------------------------------------------
    ' 機能：シミュレーションモードの地点での残圧を求める
    ' 引数：ページ内のインデックス番号
    ' 戻値：シミュレーションモードの残圧
    ' 機能説明：シミュレーションモードの残圧を求める。
    '------------------------------------------------------------------
    Private Function GetRemainingPressureForSim(ByVal index As UInteger) As Double
        ' Estimates the pressure left in the selected sample's tank. The starting amount is start
        ' pressure × tank size. Each sample up to the selected one that uses the same tank takes
        ' SAC × sampling / 60, scaled by (100 + depth × 10) / 100. What remains is divided back by
        ' the tank size. Example: 200 bar in a size-10 tank, SAC 20, 30 s sampling: each sample at
        ' 10 m takes 20, so ten such samples leave 1800 / 10 = 180.
        If (m_graphMode = GRAPH_MODE.Log) OrElse (m_objSim Is Nothing) Then
            Return 0.0
        End If

        Dim ret As Double = 0

        If index < m_profileData.Length Then

            Dim simInit As CSimulationInitialData = m_objSim.SimulationInitialData
            Dim mix As Integer = m_profileData(index).MIX

            ' first is the absolute sample number, and last is capped at it, so only samples up to
            ' the selected one are counted.
            Dim first As Integer = index + (m_currentPageX - 1) * Me.m_countPerPage
            Dim last As Integer = GetProfileCount()
            last -= 1

            If last > first Then
                last = first
            End If

            If simInit IsNot Nothing Then

                Dim d1 As Double ' スタート圧 
                Dim d2 As Double ' SAC値 
                Dim d3 As Double ' ミックスNO圧
                Dim d4 As Double = 0.0 ' 消費した容量(10L)
                Dim d5 As Double ' 一回のログで消費した量(10L)
                d1 = simInit.StartP(mix) / 100.0
                d2 = (simInit.Surface(mix) / 100.0)
                d3 = simInit(mix) / 100.0

                d5 = d2 * m_samplingTime / 60.0

                ' At the first sample nothing has been used yet, and a missing tank size becomes 1
                ' so that the start pressure comes back. At any other sample, a missing size
                ' returns 0.
                If (last = 0) Then
                    d5 = 0

                    If (d3 <= 0) Then
                        d3 = 1
                    End If
                ElseIf d3 <= 0 Then
                    Return 0
                End If

                If UNIT_VOL.liter = GetVolumeUnit() Then
                    d4 = d1 * d3
                    Dim i As Integer
                    For i = 0 To last
                        If GetMix(i) = mix Then
                            d4 = d4 - (d5 * (100 + (GetDepth(i) * 10)) / 100)
                        End If
                    Next
                    ret = d4 / d3
                Else
                    ' In cubic feet the amount is rated at the tank's OP value. When OP is 0 it is
                    ' taken from the start pressure, which writes that value into the initial data
                    ' for later calls.
                    Dim objUC As New CUnitConv
                    Dim dOP, ss As Double
                    ss = objUC.liter2cuft(d3)
                    d5 = objUC.liter2cuft(d5)
                    If 0 = simInit.OP(mix) Then
                        simInit.OP(mix) = simInit.StartP(mix)
                    End If
                    dOP = simInit.OP(mix) / 100.0
                    If 0.0 = dOP Then
                        ret = 0.0
                    Else
                        d4 = d1 / dOP * ss
                        Dim i As Integer
                        For i = 0 To last
                            If GetMix(i) = mix Then
                                d4 = d4 - (d5 * (100 + (GetDepth(i) * 10)) / 100)
                            End If
                        Next
                        ret = d4 / ss * dOP
                    End If

                End If
            End If

            ' A result below empty is reported as 0.
            If 0 > ret Then
                ret = 0
            End If
        End If

        Return ret
    End Function

    '------------------------------------------------------------------------
    '   機能：編集状態にある時、プロット画面を描画
    '   引数：none
    '  戻値：none
    ' 機能説明：編集状態にある時、プロット画面を描画
    '------------------------------------------------------------------------

    Private Sub SimNewPlot(ByVal index As Integer, ByVal depth As Double)
        ' In simulation plot mode, passes a plan point for the clicked sample time and depth, with
        ' the tank set by SetMixMode, to NewPlot. It then updates the owner and redraws. A point
        ' at depth 0 ends the dive: the list is recalculated and a message says whether the plan
        ' surfaced with PGT 9 or finished normally.
        If (m_graphMode <> GRAPH_MODE.Simulation) Then
            Exit Sub
        End If
        If (m_simulationMode <> SIMULATION_MODE.Plot) Then
            Exit Sub
        End If
        If Nothing Is m_objSim Then
            Exit Sub
        End If

        Dim iplot As Integer
        Dim iMix As Integer

        ' iplot is in seconds: (page start + index) × sampling. Example: index 10 on page 2, with
        ' 120 samples per page at 30 s, gives 3900.
        iplot = (m_currentPageX - 1) * m_countPerPage
        iplot = (iplot + index) * m_samplingTime

        iMix = m_simMixMode

        m_objSim.NewPlot(iplot, depth, iMix)
        m_objSimulate.Update(m_idxSim, m_objSimList)
        Draw()

        If 0 = depth Then
            UpdateSimulationData()
            Dim msg As String = Nothing

            ' The redraw above reloaded m_profileData, and its last entry supplies the PGT tested
            ' here.
            If 9 = m_profileData(m_profileData.Length - 1).PGT Then
                msg = m_objLocalize.GetDCString("ID_MSG_IGNORE_DECOSTOP")
                If msg Is Nothing Then
                    msg = "It has surfaced by the hypobaric condition.It is not possible to shift to the next diving."
                End If
            Else
                msg = m_objLocalize.GetDCString("ID_MSG_SIM_DIVE_FIN")
                If msg Is Nothing Then
                    msg = "Dive end."
                End If
            End If

            MessageBox.Show(msg, m_objLocalize.GetDCString("ID_MSGBOX_TITLE"), MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub

    '------------------------------------------------------------------------
    '   機能：ダイブが終了したか確認
    '   引数：none
    '  戻値：none
    ' 機能説明：ダイブが終了したか確認
    '------------------------------------------------------------------------
    Public Function IsDiveFinished() As Integer
    End Function

    '------------------------------------------------------------------------
    '   機能：クリック位置のグラフイベントパラメータを設定
    '   引数：index     :ページ内のプロファイル番号
    '  戻値：none
    '------------------------------------------------------------------------
    Private Sub SetGraphClickEventParam(ByVal index As Integer, ByRef args As GraphEventArgs, ByRef pgtArgs As PGTGraphEventArgs)

        ' Fills the selection event from page entry index. It sets the absolute time in seconds,
        ' the depth and the maximum depth so far (in feet with two decimals when that unit is
        ' set), the mix, PGT and NDL. Tissue values come from a fresh calculator run to that
        ' sample, and free logs get none. An out-of-range index leaves both args unchanged.
        If index < m_profileData.Length Then

            Dim first As Integer = (m_currentPageX - 1) * m_countPerPage

            args.second = (index + first) * m_samplingTime
            args.depth = m_profileData(index).depth

            args.maxDepth = GetMaxDepth(args.second)
            args.mix = GetMix(first + index)

            '           US設定直し#0097
            If m_depthUnit = UNIT.feet Then
                ' 0.005 is added before rounding to two places. Example: 10 m becomes 32.81 ft.
                args.depth = Round((args.depth * 3.280840971404518 + 0.005), 2)
                args.maxDepth = Round((args.maxDepth * 3.280840971404518 + 0.005), 2)
            End If

            args.PGT = m_profileData(index).PGT
            args.NDL = m_profileData(index).NDL

            ' グラフの組織データを取得
            Dim objCalcNew As New CDCCalc(True)

            If InitCalc(objCalcNew) Then

                Dim tissue As CTissue = Nothing

                If m_graphMode = GRAPH_MODE.Simulation Then
                    tissue = objCalcNew.GetTissueAt(m_objSim, index + (m_currentPageX - 1) * m_countPerPage, True)
                Else
                    If m_objLog.Mode <> DIVE_MODE.free Then  '# 0123
                        tissue = objCalcNew.GetTissueAtForLogData(m_objLog, index + (m_currentPageX - 1) * m_countPerPage, True)
                    End If
                End If

                If tissue IsNot Nothing Then

                    Dim iTissueCount As Integer = tissue.Count

                    Dim idx As Integer
                    For idx = 0 To iTissueCount - 1

                        ' pgtArgs.Tissue must already be sized to the compartment count; the click
                        ' handler does this before calling.
                        pgtArgs.Tissue(idx) = tissue.Data(idx)

                    Next

                End If

            End If

        End If

    End Sub

    Private Sub GetFirstTissue(ByRef Tissue() As Integer)
        ' Fills Tissue with the values at sample 0 from a calculator seeded by InitCalc. It stays
        ' empty when the setup fails or there is no data.
        Array.Resize(Tissue, 0)
        If m_graphMode = GRAPH_MODE.Simulation Then
            If m_objSim IsNot Nothing Then
                Dim objCalc As New CDCCalc(True)

                If InitCalc(objCalc) Then

                    Dim objTissue As Object = objCalc.GetTissueAt(m_objSim, 0, True)
                    If objTissue IsNot Nothing Then

                        Dim iTissueCount As Integer = objTissue.Count()
                        Array.Resize(Tissue, iTissueCount)

                        For idx As Integer = 0 To iTissueCount - 1

                            Tissue(idx) = objTissue.Data(idx)

                        Next

                    End If

                End If

            End If
        End If

        If m_graphMode = GRAPH_MODE.Log Then
            If m_objLog IsNot Nothing Then
                ' For free-dive logs Tissue is returned as Nothing rather than empty.
                If (m_objLog.Mode() = DIVE_MODE.free) Then           ' #0093
                    Tissue = Nothing
                    Exit Sub
                End If
                Dim objCalc As New CDCCalc(True)
                If InitCalc(objCalc) Then


                    Dim objTissue As CTissue = objCalc.GetTissueAtForLogData(m_objLog, 0, True)

                    If objTissue IsNot Nothing Then

                        Dim iTissueCount As Integer = objTissue.Count()
                        Array.Resize(Tissue, iTissueCount)

                        For idx As Integer = 0 To iTissueCount - 1

                            Tissue(idx) = objTissue.Data(idx)

                        Next

                    End If
                End If

            End If
        End If

    End Sub


    Public Sub SaveSimData()

        ' Recalculates the plan, then replays the calculator sample by sample to collect the
        ' warnings of every segment, ORs in the over-limit check, and writes the result to the
        ' plan's warning fields before notifying the owner. Does nothing outside simulation mode
        ' or without a plan.
        If m_graphMode <> GRAPH_MODE.Simulation Then
            Exit Sub
        End If


        If Nothing Is m_objSim Then
            Exit Sub
        End If

        Dim objCalc As New CDCCalc(True)

        UpdateSimulationData()

        If Not (InitCalc(objCalc)) Then
            Exit Sub
        End If

        Dim i As Integer

        Dim iSize As Integer = m_objSim.ProfileCount
        Dim iDepth1 As Integer
        Dim iDepth2 As Integer
        Dim iFO2Index As Integer
        Dim newIFO2Index As Integer
        Dim iMaxDepth As Integer
        Dim iOLI As Integer
        Dim iNDL As Double
        Dim iPGT As Integer
        Dim oliParam As CDCCalcGetOLIParam
        Dim warning As Integer = 0
        Dim newWarning As Integer
        Call m_objSim.IObj.GetProfileValue(0, iDepth1, iFO2Index, iMaxDepth, iOLI, iNDL, iPGT)

        ' Each segment uses the OLI, deco and PGT values returned for its start sample and that
        ' sample's tank. The calculator state carries over between calls, so samples must be fed
        ' in order.
        For i = 0 To iSize - 2

            Call m_objSim.IObj.GetProfileValue(i + 1, iDepth2, newIFO2Index, iMaxDepth, iOLI, iNDL, iPGT)

            oliParam = GetOLI(objCalc, iDepth1, m_FO2(iFO2Index))

            newWarning = CheckWarning(iDepth1, iDepth2, oliParam.OLIGraphsend, iFO2Index, oliParam.DecoFlag, oliParam.DecoStopDepthSend, oliParam.PGTGraphsend)

            warning = warning Or newWarning

            iDepth1 = iDepth2
            iFO2Index = newIFO2Index

        Next

        'オーバーの警告表示を行うかどうか判定する

        If CheckWarningOver() Then
            warning = warning Or DIVE_WARNING.OVER
        End If

        ' All flags are cleared first, so a warning that has gone away since the last save does
        ' not stay set.
        Call SetWarningFlag(&HFFFFUS, False)

        Call SetWarningFlag(warning)
        m_objSimulate.Update(m_idxSim, m_objSimList)

    End Sub

    ''' <summary>
    ''' In simulation plot mode, changes the tank from the last clicked sample onward via
    ''' ChangeTankNo, then recalculates, updates the owner and redraws. It needs an earlier click on
    ''' the profile to have set m_PlotIndex.
    ''' </summary>
    Public Sub ChangeTank(ByVal newMix As Integer)
        If Not isExistProfile() Then
            Exit Sub
        End If

        If m_PlotIndex < 0 Then
            Exit Sub
        End If

        If m_graphMode = GRAPH_MODE.Simulation Then
            If m_simulationMode = SIMULATION_MODE.Plot Then
                Dim profileCount As UInteger = GetProfileCount()
                If profileCount > 0 Then
                    If profileCount > m_PlotIndex Then
                        m_objSim.ChangeTankNo(m_PlotIndex, newMix)
                        UpdateSimulationData()
                        m_objSimulate.Update(m_idxSim, m_objSimList)
                        Draw()                            '変更があるということは、Profileがあるということ
                    End If
                End If
            End If
        End If

    End Sub

    Private Sub btnPrevX_Click(ByVal sender As System.Object,
                          ByVal e As System.EventArgs) Handles btnPrevX.Click
        ' The four page buttons map directly onto PageChange.
        PageChange(PAGE_CHG.PrevTimePage)
    End Sub

    Private Sub btnNextX_Click(ByVal sender As System.Object,
                          ByVal e As System.EventArgs) Handles btnNextX.Click
        PageChange(PAGE_CHG.NextTimePage)
    End Sub

    Private Sub btnPrevY_Click(ByVal sender As System.Object,
                          ByVal e As System.EventArgs) Handles btnPrevY.Click
        PageChange(PAGE_CHG.PrevDepthPage)
    End Sub

    Private Sub btnNextY_Click(ByVal sender As System.Object,
                          ByVal e As System.EventArgs) Handles btnNextY.Click
        PageChange(PAGE_CHG.NextDepthPage)
    End Sub

    ''' <summary>
    ''' Handles a left click on the graph. The picture box padding is taken off so the point matches
    ''' the image. In plot mode, a click above the plot is pulled down to its top edge and marks
    ''' no_move_flg. A click on an existing sample selects it: the event args are filled,
    ''' m_PlotIndex is set and a red crosshair is drawn on a copy of the clean image. A click past
    ''' the end of an unfinished plan adds a plot point. Tissue and selection events are raised
    ''' last.
    ''' </summary>
    Private Sub pbGraphArea_MouseClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles pbGraphArea.MouseClick

        If e.Button = MouseButtons.Left Then
            If Not (isExistData()) Then
                Exit Sub
            End If

            over_no_move_flg = False

            Dim mouseX As Integer = (e.X - pbGraphArea.Padding.Left)
            Dim mouseY As Integer = (e.Y - pbGraphArea.Padding.Top)


            ' Outside the plot, logs and calc mode stop here. Plot mode accepts only clicks above
            ' the plot and within its width.
            If Not (m_rcGraph.Contains(mouseX, mouseY)) Then
                If m_graphMode = GRAPH_MODE.Log Then
                    Exit Sub
                ElseIf m_graphMode = GRAPH_MODE.Simulation Then

                    If m_simulationMode = SIMULATION_MODE.Calc Then
                        Exit Sub
                    ElseIf m_simulationMode = SIMULATION_MODE.Plot Then
                        If (mouseX < m_rcGraph.Left) Or (mouseX > m_rcGraph.Right) Or (mouseY > m_rcGraph.Bottom()) Then
                            Exit Sub
                        End If

                        If Not (mouseY >= m_rcGraph.Top()) Then
                            mouseY = m_rcGraph.Top()
                            over_no_move_flg = True
                        End If
                    End If
                End If
            End If


            ' A click past the last sample, even by a fraction, ends here for logs and for
            ' finished plans. Example: with 50 entries, X = 49.6 exits.
            If m_rcGraph.Contains(mouseX, mouseY) Then
                Dim pntData As PointF
                pntData = DPtoGP(New Point(mouseX, mouseY))
                If m_graphMode = GRAPH_MODE.Simulation Then
                    Dim diveswitch As DIVE_STATUS
                    diveswitch = Me.GetDiveStatus
                    If (diveswitch = DIVE_STATUS.Finished) Or (diveswitch = DIVE_STATUS.WarnFinished) Then
                        If m_profileData Is Nothing Then
                            Exit Sub
                        End If
                        If (m_profileData.Length - 1 < pntData.X) Then
                            Exit Sub
                        End If
                    End If
                End If
                If m_graphMode = GRAPH_MODE.Log Then
                    If m_profileData Is Nothing Then
                        Exit Sub
                    End If
                    If (m_profileData.Length - 1 < pntData.X) Then
                        Exit Sub
                    End If
                End If
            End If

            Dim pgtArgs As New PGTGraphEventArgs
            Dim idx As Integer
            Dim args As New GraphEventArgs
            args.second = Nothing
            args.depth = Nothing
            args.maxDepth = Nothing
            args.depth = Nothing
            args.mix = Nothing
            args.PGT = Nothing
            args.NDL = 200
            args.mode = GraphEventArgs.LOG_MODE.Unknown

            Dim updateCalcData As Boolean

            m_PlotIndex = (-1)

            ' Tissue is sized to the compartment count and zeroed, so a click that hits no sample
            ' sends zeros.
            ReDim Preserve pgtArgs.Tissue(m_compartment - 1)
            For idx = 0 To m_compartment - 1
                pgtArgs.Tissue(idx) = 0
            Next

            updateCalcData = True

            Dim iPosIndex As Integer = 0

            If m_rcGraph.Contains(mouseX, mouseY) Then
                ' m_Point is absolute, while pnt is relative to the page. The crosshair uses
                ' m_Point.X as a sample index into the whole dive, capped at its last sample, and
                ' GPointToDPoint maps it back onto the page.
                m_Point = Me.DPointToGPoint(New Point(mouseX, mouseY))
                Dim pnt As PointF = DPtoGP(New Point(mouseX, mouseY))

                iPosIndex = CInt(pnt.X)
                If m_profileData IsNot Nothing Then
                    If m_profileData.Length > 0 Then
                        ' iPosIndex is X rounded to the nearest sample, then capped at the page's
                        ' last entry.
                        If m_profileData.Length > pnt.X Then
                            If iPosIndex >= m_profileData.Length Then
                                iPosIndex = m_profileData.Length - 1
                            End If

                            Call SetGraphClickEventParam(iPosIndex, args, pgtArgs)

                            m_PlotIndex = m_countPerPage * (m_currentPageX - 1) + iPosIndex
                            updateCalcData = False

                            If (m_graphMode = GRAPH_MODE.Simulation) Then
                                If ((Nothing IsNot m_objSim)) Then
                                    If (m_objSim.ProfileCount > 1) Then
                                        If Not (m_Image Is Nothing) Then
                                            Dim iX As Integer = CInt(m_Point.X)

                                            If iX >= m_objSim.ProfileCount Then
                                                iX = m_objSim.ProfileCount - 1
                                            End If

                                            Dim pntPlot As Point = GPointToDPoint(New PointF(iX, m_objSim(iX).dDepth))
                                            Dim img As Image
                                            Dim g As Graphics
                                            img = CType(m_Image.Clone(), Image)
                                            g = Graphics.FromImage(img)
                                            Call Me.DrawCrossLine(g, m_rcGraph, pntPlot)
                                            g.Dispose()
                                            pbGraphArea.Image.Dispose()
                                            pbGraphArea.Image = CType(img.Clone(), Image)
                                            img.Dispose()
                                            pbGraphArea.Refresh()
                                        End If
                                    End If
                                End If
                            ElseIf (m_graphMode = GRAPH_MODE.Log) Then
                                If ((Nothing IsNot m_objLog)) Then
                                    If (m_objLog.ProfileDataCount > 1) Then
                                        If Not (m_Image Is Nothing) Then
                                            Dim iX As Integer = CInt(m_Point.X)

                                            If iX >= m_objLog.ProfileDataCount Then
                                                iX = m_objLog.ProfileDataCount - 1
                                            End If

                                            Dim pntPlot As Point = GPointToDPoint(New PointF(iX, m_objLog.ProfileData(iX).Depth))
                                            Dim img As Image
                                            Dim g As Graphics
                                            img = CType(m_Image.Clone(), Image)
                                            g = Graphics.FromImage(img)
                                            Call Me.DrawCrossLine(g, m_rcGraph, pntPlot)
                                            g.Dispose()
                                            pbGraphArea.Image.Dispose()
                                            pbGraphArea.Image = CType(img.Clone(), Image)
                                            img.Dispose()
                                            pbGraphArea.Refresh()
                                        End If
                                    End If
                                End If
                            End If
                        End If

                    End If
                End If

                ' updateCalcData stays True when no sample was hit, which in plot mode means past
                ' the end of the plan. A new point is then plotted at the clicked depth, page
                ' offset included, and the event is filled from the reloaded page.
                If updateCalcData Then
                    If Me.m_graphMode = GRAPH_MODE.Simulation Then
                        If (m_simulationMode = SIMULATION_MODE.Plot) Then

                            Dim diveswitch As DIVE_STATUS
                            diveswitch = Me.GetDiveStatus
                            If (diveswitch <> DIVE_STATUS.Finished) AndAlso (diveswitch <> DIVE_STATUS.WarnFinished) Then
                                Call SimNewPlot(iPosIndex, ((m_currentPageY - 1) * m_depthPage) + pnt.Y)
                                Call SetGraphClickEventParam(iPosIndex, args, pgtArgs)
                            End If
                        End If
                    End If
                End If
                If over_no_move_flg = True Then
                    no_move_flg = True
                Else
                    no_move_flg = False
                End If
            Else
                no_move_flg = True
            End If

            args.mode = Me.GetEventMode
            RaiseEvent UpdatePGTGraph(Me, pgtArgs)

            If m_graphMode = GRAPH_MODE.Log Then
                If m_rcGraph.Contains(mouseX, mouseY) Then
                    Dim pnt As PointF
                    pnt = DPtoGP(New Point(mouseX, mouseY))
                    ' SelChangeProfile is sent only when a sample was hit, but the args are stored
                    ' as the last selection either way.
                    If (m_profileData.Length > pnt.X) Then
                        RaiseEvent SelChangeProfile(Me, args)
                    End If
                    Before_Args = args
                    Before_pgtArgs = pgtArgs
                End If
            Else
                Dim simulationevent As New SimulationEventArgs
                simulationevent.depth = args.depth
                simulationevent.maxDepth = args.maxDepth
                simulationevent.mix = args.mix
                simulationevent.NDL = args.NDL
                simulationevent.PGT = args.PGT
                simulationevent.second = args.second
                simulationevent.resP = 0
                simulationevent.resP = GetRemainingPressureForSim(iPosIndex)
                ' The remaining pressure is worked out in bar and converted to psi when that unit
                ' is set.
                If GetPressureUnit() = UNIT_PRESSURE.psi Then
                    simulationevent.resP = New CUnitConv().bar2psi(simulationevent.resP)
                End If
                RaiseEvent SelChangeSimProfile(Me, simulationevent)
            End If
        End If

    End Sub

    ''' <summary>
    ''' In simulation mode, reports the time and depth under the cursor. X is rounded to the nearest
    ''' sample by CType, and the time is that sample's absolute second.
    ''' </summary>
    Private Sub pbGraphArea_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles pbGraphArea.MouseMove
        If m_graphMode = GRAPH_MODE.Simulation Then

            Dim x As Integer = (e.X - pbGraphArea.Padding.Left)
            Dim y As Integer = (e.Y - pbGraphArea.Padding.Top)

            If (m_rcGraph.Contains(x, y)) Then
                Dim arg As SimulationPlotEventArgs
                arg = New SimulationPlotEventArgs()

                Dim tmpdata As PointF
                Dim iIndex As Integer
                Dim dDepthOffset As Double
                Dim iOffset As Integer

                tmpdata = DPtoGP(New Point(x, y))

                iIndex = CType(tmpdata.X, Integer)
                iOffset = CInt((m_currentPageX - 1) * m_countPerPage)
                dDepthOffset = ((m_currentPageY - 1) * m_depthPage)

                arg.second = (iIndex + iOffset) * m_samplingTime
                ' The depth includes the page offset. Example: 12.5 m into depth page 2, at 40 m
                ' per page, gives 52.5 m.
                arg.depth = dDepthOffset + (tmpdata.Y)

                '   US設定直し＃0085
                If m_depthUnit = UNIT.feet Then
                    arg.depth = Round(arg.depth * 3.280840971404518 + 0.005, 2)
                End If

                RaiseEvent SimulationMousMove(Me, arg)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Returns True when the plan exceeds the model's limits in the product ini: a dive time in
    ''' minutes over MaxDiveTime, or any sample deeper than MaxDepth. Sections PRODUCT_1 to
    ''' PRODUCT_n are searched for the plan's model name. Without a matching section both limits
    ''' stay 0, so any plan longer than 0 min counts as over. Without PRODUCT_NUM the result is
    ''' False.
    ''' </summary>
    Private Function CheckWarningOver() As Boolean
        Dim i As Integer
        Dim warning As Boolean = False

        If m_graphMode = GRAPH_MODE.Simulation Then
            If m_objSim IsNot Nothing Then

                Dim dMaxDepth As Double = 0.0

                Dim iMaxDiveTime As Integer = 0


                Dim strProductNum As String = ""
                strProductNum = DC_frame.GetProductIniString("General", "PRODUCT_NUM", "")

                If (strProductNum = "") = False Then
                    Dim iProductNum As Integer = 0
                    iProductNum = Convert.ToInt32(strProductNum)
                    For i = 1 To iProductNum
                        Dim strProductSect As String
                        strProductSect = "PRODUCT_" & i.ToString()
                        Dim strProductName As String = DC_frame.GetProductIniString(strProductSect, "name", "")

                        If (strProductName = "") = False Then
                            If strProductName = m_objSim.SimulationInitialData.ModelName Then
                                If Not (Double.TryParse(DC_frame.GetProductIniString(strProductSect, "MaxDepth", DEFAULT_MAX_DEPTH.ToString()), dMaxDepth)) Then
                                    dMaxDepth = DEFAULT_MAX_DEPTH
                                End If
                                If Not (Integer.TryParse(DC_frame.GetProductIniString(strProductSect, "MaxDiveTime", DEFAULT_MAX_DIVETIME.ToString()), iMaxDiveTime)) Then
                                    iMaxDiveTime = DEFAULT_MAX_DIVETIME
                                End If
                            End If
                        End If
                    Next i

                    Dim iDiveTime As Double = 0
                    ' Example: 30 s sampling with 121 samples gives 60 min.
                    Dim timeoffset As Double = (m_objSim.Sampling / 60.0)
                    iDiveTime = timeoffset * (m_objSim.ProfileCount - 1)

                    If iDiveTime > iMaxDiveTime Then
                        Return True
                    End If

                    For i = 0 To m_objSim.ProfileCount - 1
                        If (m_objSim(i).dDepth > dMaxDepth) Then
                            warning = True
                            Exit For
                        End If
                    Next i
                End If


            End If
        End If
        Return warning
    End Function

    ''' <summary>
    ''' Draws red lines through point across the plot, each one only when the point lies within the
    ''' plot's range on that axis.
    ''' </summary>
    Private Sub DrawCrossLine(ByVal g As Graphics, ByVal rc As Rectangle, ByVal point As Point)
        If (point.Y >= m_rcGraph.Top) AndAlso (point.Y <= (m_rcGraph.Top + m_rcGraph.Height)) Then
            g.DrawLine(New Pen(Color.Red), m_rcGraph.Left, point.Y, m_rcGraph.Left + m_rcGraph.Width, point.Y)
        End If
        If (point.X >= m_rcGraph.Left) AndAlso (point.X <= (m_rcGraph.Left + m_rcGraph.Width)) Then
            g.DrawLine(New Pen(Color.Red), point.X, m_rcGraph.Top, point.X, m_rcGraph.Top + m_rcGraph.Height)
        End If

    End Sub
    ''' <summary>
    ''' Inverse of DPointToGPoint: converts an absolute sample and metres to image pixels on the
    ''' current pages. Points on other pages land outside m_rcGraph, and DrawCrossLine then skips
    ''' them.
    ''' </summary>
    Private Function GPointToDPoint(ByVal graphPoint As PointF) As Point
        Dim devicePoint As Point

        devicePoint.X = CInt((graphPoint.X - (Me.m_currentPageX - 1) * m_countPerPage) * m_spanX + m_rcGraph.Left)
        devicePoint.Y = CInt(((graphPoint.Y - (Me.m_currentPageY - 1) * m_depthPage) * (m_spanY * 100) + m_rcGraph.Top))

        Return devicePoint

    End Function

    ''' <summary>
    ''' Switches between the paged view with buttons and the single-page view, goes back to the
    ''' first page and redraws.
    ''' </summary>
    Public Sub ShowModeChange(ByVal mode As Boolean)
        m_showMode = mode
        If m_showMode = True Then
            VisiblePageButton(True)
        Else
            VisiblePageButton(Nothing)
        End If
        m_currentPageX = 1
        m_currentPageY = 1
        Draw()
    End Sub

    Private Function DPointToGPoint(ByVal devicePoint As Point) As PointF
        Dim graphPoint As PointF
        ' Adds the page offsets, so the result is absolute over the whole dive.
        graphPoint.X = Me.DPtoGP(devicePoint).X + (Me.m_currentPageX - 1) * m_countPerPage
        graphPoint.Y = Me.DPtoGP(devicePoint).Y + (Me.m_currentPageY - 1) * m_depthPage

        Return graphPoint
    End Function

    Private Sub Draw()
        ' The picture box and m_Image hold separate images, and each is disposed when it is
        ' replaced.
        Dim img As Image = CreateGraphImage(DRAW_MODE.display)

        ' A clean copy is kept, so each click draws its crosshair on a fresh picture.
        If m_Image IsNot Nothing Then
            m_Image.Dispose()
        End If
        m_Image = CType(img.Clone(), Image)
        If pbGraphArea.Image IsNot Nothing Then
            pbGraphArea.Image.Dispose()
        End If
        pbGraphArea.Image = img

        ' The tissue at the start of the dive is shown behind the bars of the selected sample.
        DrawPreviousPGTGraph()
    End Sub

    '------------------------------------------------------------------------
    '   機能：グラフ画像を作成
    '   引数：mode  :画面表示 or ファイル出力
    '  戻値：作成した画像
    '------------------------------------------------------------------------
    Private Function CreateGraphImage(ByVal mode As DRAW_MODE) As Image
        ' The picture leaves out the padding, which the click handler also takes off.
        Dim img As New Bitmap(Max(1, pbGraphArea.Width - pbGraphArea.Padding.Horizontal), Max(1, pbGraphArea.Height - pbGraphArea.Padding.Vertical))
        Dim g As Graphics = Graphics.FromImage(img)

        ' In the paged view each page is fixed at 40 m and at 60 min, or 5 min for free dives.
        If m_showMode Then
            m_depthPage = MAX_DEPTH_PAGE
            If GetEventMode() = GraphEventArgs.LOG_MODE.Free Then
                m_minutesPage = MINUTES_PAGE_FREE
            Else
                m_minutesPage = MINUTES_PAGE
            End If
        Else
            ' Without scrolling the whole dive fits on one page, rounded up to whole large grid
            ' steps. Example: 47 min at 10 min steps gives 50 min, and 23.4 m gives 30 m.
            m_minutesPage = Max(1, Ceiling(GetMaxTime() / m_timeGridWidth_L)) * m_timeGridWidth_L
            m_depthPage = Max(1, Ceiling(GetCurMaxDepth() / GRID_HI_MT_L)) * GRID_HI_MT_L
        End If

        m_rcGraph = New Rectangle(MARGIN_LEFT, MARGIN_TOP, img.Width - MARGIN_LEFT - MARGIN_RIGHT, img.Height - MARGIN_TOP - MARGIN_BOTTOM)
        ' Example: a 600 × 400 image gives a 480 × 290 plot. At 3600 s and 30 s that is 120
        ' samples of 4 px each, and 290 / 4000 = 0.0725 px per cm.
        m_countPerPage = m_minutesPage \ m_samplingTime
        ' X is in samples and Y in 0.01 m units.
        m_spanX = m_rcGraph.Width / m_countPerPage
        m_spanY = m_rcGraph.Height / (m_depthPage * 100.0#)

        ' Old bookmark controls are removed before m_profileData is emptied; DrawGraph then
        ' rebuilds both.
        ClearBookmark()
        ReDim m_profileData(-1)

        ' The order matters: the grid paints over the frame's water fill, and the profile and its
        ' warnings come last, on top.
        DrawFrame(g, m_rcGraph, mode)
        DrawGrid(g, m_rcGraph, mode)
        DrawUseTank(g, m_rcGraph)
        ' PO2 lines deeper or shallower than the page stay out of the margins.
        g.SetClip(New Rectangle(m_rcGraph.Left, m_rcGraph.Top, m_rcGraph.Width + 1, m_rcGraph.Height + 1))
        DrawPO2WarningLine(g, m_rcGraph)
        g.ResetClip()
        DrawGraph(g, m_rcGraph)
        g.Dispose()

        Return img
    End Function

    '------------------------------------------------------------------------
    '   機能：表示ページのプロファイルデータを読み込む
    '   引数：first :ページ先頭のプロファイル番号
    '  戻値：none
    '------------------------------------------------------------------------
    Private Sub LoadPageProfiles(ByVal first As UInteger)
        Dim iProfileCount As Integer = GetProfileCount()
        Dim idx As Integer
        Dim param As CDCCalcGetOLIParam = Nothing
        Dim objCalc As New CDCCalc(True)
        Dim bCalc As Boolean = InitCalc(objCalc)

        ' A page holds its samples and the first sample of the next page, so the line reaches the
        ' right edge.
        ReDim m_profileData(Max(0, Min(iProfileCount - CInt(first), m_countPerPage + 1)) - 1)

        ' As in ExecCalc, the calculator takes one sample per call from sample 1 on. It runs to the
        ' end of the dive, so the last PGT is known for a simulation.
        For idx = 0 To iProfileCount - 1
            If bCalc AndAlso (0 < idx) Then
                param = GetOLI(objCalc, GetDepth(idx), m_FO2(GetMix(idx)))
            End If

            ' Only samples on this page are stored. Their calculator values are the ones returned
            ' after that sample was fed; sample 0 has none and keeps zeros.
            If (first <= idx) AndAlso (idx - first < m_profileData.Length) Then
                With m_profileData(idx - first)
                    .depth = GetDepth(idx)
                    .pos = New Point(idx - first, CInt(.depth * 100))
                    .MIX = GetMix(idx)
                    If param IsNot Nothing Then
                        .OLI = param.OLIGraphsend
                        .NDL = param.NDLSend
                        .PGT = param.PGTGraphsend
                        .DecoFlag = CInt(param.DecoFlag)
                        .DecoStopDepth = param.DecoStopDepthSend
                    End If
                    .BookMarkFlag = GetBookmarkFlag(idx)
                    ' Bookmark text exists only for logs. GetBookmarkFlag returns 0 for
                    ' simulations, so m_objLog is not read then.
                    If .BookMarkFlag <> 0 Then
                        Dim bmark As CBookMarkData = m_objLog.ProfileData(idx).BookMarkData
                        .BookMark.text = bmark.Text
                        .BookMark.url = bmark.Url
                        .BookMark.image = bmark.ImageFile
                    End If
                End With
            End If
        Next

        ' A plan ends at the surface. Surfacing while PGT is still 9 ignores a decompression stop.
        If m_graphMode = GRAPH_MODE.Simulation Then
            m_Finished = DIVE_STATUS.Non
            If (1 < iProfileCount) AndAlso (0 = GetDepth(iProfileCount - 1)) Then
                m_Finished = DIVE_STATUS.Finished
                If (param IsNot Nothing) AndAlso (9 = param.PGTGraphsend) Then
                    m_Finished = DIVE_STATUS.WarnFinished
                End If
            End If
        End If
    End Sub

    Private Sub FillGraphForeground(ByVal g As Graphics, ByVal rc As Rectangle, ByVal offsetY As Integer)
        m_rgnData = Nothing
        If m_profileData.Length < 2 Then
            Exit Sub
        End If

        ' The water between the top of the page and the profile is filled. DrawWarning clips its
        ' stripes to the same area, so they lie on the water side of the line.
        Dim last As Integer = m_profileData.Length - 1
        Dim pts(last + 2) As Point
        Dim i As Integer
        For i = 0 To last
            pts(i) = New Point(CInt(m_profileData(i).pos.X * m_spanX), CInt(m_profileData(i).pos.Y * m_spanY))
        Next
        ' Two corners at the page top close the polygon above the line. -offsetY undoes
        ' DrawGraph's page shift, so they sit at the visible top.
        pts(last + 1) = New Point(pts(last).X, -offsetY)
        pts(last + 2) = New Point(pts(0).X, -offsetY)

        Dim path As New Drawing2D.GraphicsPath
        path.AddPolygon(pts)
        m_rgnData = New Region(path)
        m_rgnData.Intersect(New Rectangle(0, -offsetY, rc.Width + 1, rc.Height + 1))
        g.FillRegion(New SolidBrush(Color.FromArgb(96, Color.DeepSkyBlue)), m_rgnData)
    End Sub

    '------------------------------------------------------------------------
    '   機能：計算結果表示をクリア
    '   引数：Env_Chg_FLG   :環境設定変更後の再表示
    '  戻値：none
    '------------------------------------------------------------------------
    Private Sub ClearCalcResult(ByVal Env_Chg_FLG As Boolean)
        ' Forgets the plot index and sends the stored or reset selection to the listeners. Without
        ' Env_Chg_FLG, the stored selection is replaced by empty args and a zero tissue set of
        ' m_compartment entries. With it, and with a stored selection, the depth is read again at
        ' the same second.
        m_PlotIndex = (-1)

        If Not Env_Chg_FLG Then
            Before_Args = New GraphEventArgs
            Before_pgtArgs = New PGTGraphEventArgs
            ReDim Before_pgtArgs.Tissue(m_compartment - 1)
        ElseIf Before_Args.mode <> GraphEventArgs.LOG_MODE.Unknown Then
            ' After an environment change the last selection is shown again, its depths read in
            ' the unit now set.
            Before_Args.depth = GetDepth(Before_Args.second \ m_samplingTime)
            Before_Args.maxDepth = GetMaxDepth(Before_Args.second)
            If m_depthUnit = UNIT.feet Then
                Before_Args.depth = Round((Before_Args.depth * 3.280840971404518 + 0.005), 2)
                Before_Args.maxDepth = Round((Before_Args.maxDepth * 3.280840971404518 + 0.005), 2)
            End If
        End If

        RaiseEvent UpdatePGTGraph(Me, Before_pgtArgs)
        If m_graphMode = GRAPH_MODE.Log Then
            RaiseEvent SelChangeProfile(Me, Before_Args)
        Else
            RaiseEvent SelChangeSimProfile(Me, New SimulationEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Renders the file variant (white background, black text) at the picture box size and saves it
    ''' to strFileName. Building it also reloads m_profileData and the bookmark controls, just as a
    ''' display redraw does.
    ''' </summary>
    Public Sub OutputGraphImage(ByVal strFileName As String)
        Dim img As Image = CreateGraphImage(DRAW_MODE.file)
        img.Save(strFileName)
        img.Dispose()
    End Sub

End Class
