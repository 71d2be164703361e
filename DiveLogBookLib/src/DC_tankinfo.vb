' Keeps a dive tank's size, working pressure, start pressure, surface air consumption rate and
' oxygen fraction, and shows them converted to the user's units. Volumes are held in litres and
' pressures in bar, each times 100. UpdateTankInfo writes the stored values to the text boxes
' using the unit flags from CEnvData. Each Leave handler parses the edited text, checks its range,
' converts it back into the stored units and then redraws the box. InitializeDC must be called
' before the control loads, because every refresh and every Leave handler reads environment data
' through m_objData.
Option Strict Off
Option Explicit On


''' <summary>
''' The Load handler and the call to InitializeComponent tie this class to a designer-generated UI
''' part that owns the text boxes, labels and nuFO21.
''' </summary>
Public Class DC_tankinfo

#Region "プロパティ"

    '******
    Public Property TankSize As Integer
        Get
            TankSize = m_TankSize
        End Get
        Set(value As Integer)
            m_TankSize = value
        End Set
    End Property
    Public Property OP As Integer
        Get
            OP = m_OP
        End Get
        Set(value As Integer)
            m_OP = value
        End Set
    End Property
    Public Property StartP As Integer
        Get
            StartP = m_StartP
        End Get
        Set(value As Integer)
            m_StartP = value
        End Set
    End Property
    Public Property SACRate As Double
        Get
            SACRate = m_SACRate
        End Get
        Set(value As Double)
            m_SACRate = value
        End Set
    End Property
    Public Property FO2 As Integer
        Get
            FO2 = m_FO2
        End Get
        Set(value As Integer)
            m_FO2 = value
        End Set
    End Property
#End Region

    ' データベースポインタ
    Public m_objData As CDCData = Nothing
    ''' <summary>
    ''' Created in the constructor, so conversions work even before InitializeDC runs.
    ''' </summary>
    Public m_objUnitCnv As CUnitConv = Nothing

    ''' <summary>
    ''' Upper bounds on typed pressures: psi in the psi branch and bar in the bar branch of the OP
    ''' and start-pressure Leave handlers.
    ''' </summary>
    Const m_maxPsiPress As Integer = 9993
    Const m_maxBarPress As Integer = 689

    '******
    Private m_TankSize As Integer = 0
    ''' <summary>
    ''' Tank size, both pressures and SAC rate are stored times 100, so displays divide by 100. For
    ''' example, 12 L is stored as 1200.
    ''' </summary>
    Private m_OP As Integer = 0
    Private m_StartP As Integer = 0
    Private m_SACRate As Double = 0
    ''' <summary>
    ''' Matches the value shown in nuFO21 until the user changes it.
    ''' </summary>
    Private m_FO2 As Integer = 21

    '******
    '機能：クラスの初期化
    '******
    Public Sub New()
        MyBase.New()

        'Windows フォーム デザイナでこの呼び出しが必要です。
        InitializeComponent()

        ' ユニットコンバートポインタ
        m_objUnitCnv = New CUnitConv

    End Sub

    '******
    '機能：インターフェースの初期化
    '******
    Public Sub InitializeDC(ByRef dcData As CDCData)

        ' データ
        m_objData = dcData

    End Sub

    '******
    '機能：初期化
    '******
    Private Sub DC_tankinfo_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load

        ' 初期値設定
        UpdateTankInfo()

    End Sub

    '******
    '機能：タンク情報を更新
    '******
    Public Sub UpdateTankInfo()
        ' The localizer supplies the unit-specific label strings chosen below.
        Dim objDCLOC As New CDCLocalize(True, False)
        Dim objEnv As CEnvData
        Dim tmpTankCuft As Double

        If objDCLOC Is Nothing Then Exit Sub

        ' If InitializeDC was never called, nothing is drawn and the boxes keep their designer
        ' text.
        If m_objData Is Nothing = False Then
            ' デフォルト
            Me.grFO2.Text = objDCLOC.GetDCString("ID_NEWSIMULATE_FO2")

            objEnv = m_objData.GetEnvData()
            If objEnv Is Nothing = False Then

                ' Litter <---> cu/ft
                If 0 = objEnv.UnitVolume Then
                    Me.lbTank.Text = objDCLOC.GetDCString("ID_NEWSIMULATE_TANKSIZE1_1")
                    Me.lbSAC.Text = objDCLOC.GetDCString("ID_NEWSIMULATE_SURFACE1_1")

                    ' Two characters fit the 0–99 litre range that txTank_Leave accepts.
                    Me.txTank.MaxLength = 2
                    Me.txTank.Text = CInt(m_TankSize / 100).ToString
                    Me.txSAC.Text = (m_SACRate / 100).ToString("F2")
                    ' F2 always yields at least four characters for values of zero or more.
                    ' Cutting to four gives three significant characters, so 12.50 becomes "12.5"
                    ' and 3.25 stays "3.25". A trailing dot is then dropped, so 123.45 becomes
                    ' "123." and then "123".
                    Me.txSAC.Text = txSAC.Text.Substring(0, 4)
                    If Me.txSAC.Text.Substring(Me.txSAC.Text.Length - 1, 1) = "." Then
                        Me.txSAC.Text = Me.txSAC.Text.Substring(0, Me.txSAC.Text.Length - 1)
                    End If

                    ' The working-pressure field is offered only when volume is shown in cubic
                    ' feet.
                    Me.lbOP.Visible = False
                    Me.txOP.Visible = False
                Else
                    Me.lbTank.Text = objDCLOC.GetDCString("ID_NEWSIMULATE_TANKSIZE1_2")
                    Me.lbSAC.Text = objDCLOC.GetDCString("ID_NEWSIMULATE_SURFACE1_2")

                    Me.txTank.MaxLength = 4
                    Me.txTank.Text = CInt(m_TankSize / 100).ToString
                    ' The cubic-feet text is built from m_TankSize passed through liter2cuft and
                    ' scaled back by 100.
                    tmpTankCuft = (Me.m_objUnitCnv.liter2cuft(m_TankSize) / 100).ToString("F2")
                    Me.txTank.Text = tmpTankCuft.ToString("F2")

                    Me.txTank.Text = txTank.Text.Substring(0, 4)
                    If Me.txTank.Text.Substring(Me.txTank.Text.Length - 1, 1) = "." Then
                        Me.txTank.Text = Me.txTank.Text.Substring(0, Me.txTank.Text.Length - 1)
                    End If
                    Me.txSAC.Text = (Me.m_objUnitCnv.liter2cuft(m_SACRate) / 100).ToString("F2")
                    Me.txSAC.Text = txSAC.Text.Substring(0, 4)
                    If Me.txSAC.Text.Substring(Me.txSAC.Text.Length - 1, 1) = "." Then
                        Me.txSAC.Text = Me.txSAC.Text.Substring(0, Me.txSAC.Text.Length - 1)
                    End If
                    Me.lbOP.Visible = True
                    Me.txOP.Visible = True

                End If

                ' Bar <---> psi
                Dim tmpPsiPress As Integer
                ' Pressure labels and values follow UnitPressure separately from the volume choice
                ' above.
                If 0 = objEnv.UnitPressure Then
                    Me.lbOP.Text = objDCLOC.GetDCString("ID_NEWSIMULATE_OP1_1")
                    Me.lbStart.Text = objDCLOC.GetDCString("ID_NEWSIMULATE_STARTP1_1")

                    Me.txOP.MaxLength = 3
                    Me.txOP.Text = CInt(m_OP / 100).ToString
                    Me.txStart.MaxLength = 3
                    Me.txStart.Text = CInt(m_StartP / 100).ToString

                Else
                    Me.lbOP.Text = objDCLOC.GetDCString("ID_NEWSIMULATE_OP1_2")
                    Me.lbStart.Text = objDCLOC.GetDCString("ID_NEWSIMULATE_STARTP1_2")

                    Me.txOP.MaxLength = 4
                    tmpPsiPress = Me.m_objUnitCnv.bar2psi(m_OP)
                    Me.txOP.Text = CInt(tmpPsiPress / 100).ToString
                    Me.txStart.MaxLength = 4
                    ' The stored bar value goes through bar2psi and is divided by 100 before
                    ' rounding to a whole psi for display.
                    tmpPsiPress = CInt(Me.m_objUnitCnv.bar2psi(m_StartP) / 100)
                    Me.txStart.Text = tmpPsiPress.ToString

                End If

            End If

            ' FO2
            Me.nuFO21.Value = Me.m_FO2

            objDCLOC = Nothing

        End If

    End Sub

    '******
    '機能：タンクサイズ
    '******
    Private Sub txTank_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txTank.Leave
        Dim objEnv As CEnvData
        Dim inputVol As Double = 0

        ' データベースへのリンクをチェック
        objEnv = Me.m_objData.GetEnvData()
        ' Every Leave handler depends on m_objData having been set by InitializeDC.
        If objEnv Is Nothing Then Exit Sub

        '******
        ' Litter <---> cu/ft
        If 0 = objEnv.UnitVolume Then

            ' データセット
            If Int32.TryParse(Me.txTank.Text, inputVol) = True And 0 <= inputVol And inputVol <= 99 Then
                ' CInt rounds half to even, so an entry of 12 gives 1200. Entering the value
                ' already shown leaves the stored value alone.
                If inputVol <> m_TankSize / 100 Then m_TankSize = CInt(inputVol * 100)
                Me.txTank.Text = CInt(m_TankSize / 100).ToString
            Else
                ' Bad or out-of-range input is discarded and the last stored value is shown again.
                Me.txTank.Text = CInt(m_TankSize / 100).ToString
            End If

        Else
            ' Text containing a comma is rejected before the parse, so the parser cannot take the
            ' comma as a separator. The accepted range is 0 to 3.49.
            If Me.txTank.Text.Contains(",") = False And Double.TryParse(Me.txTank.Text, inputVol) = True And 0 <= inputVol And inputVol <= 3.49 Then

                ' cuft2liter is given the entry times 100, so its result is already in stored
                ' units.
                If Me.m_objUnitCnv.cuft2liter(inputVol * 100) <> m_TankSize Then
                    m_TankSize = CInt(Me.m_objUnitCnv.cuft2liter(inputVol * 100))
                End If

            End If
            ' Whether the input was accepted or not, the box is redrawn from the stored value
            ' using the same four-character trim as UpdateTankInfo.
            Me.txTank.Text = (Me.m_objUnitCnv.liter2cuft(m_TankSize) / 100).ToString("F2")
            Me.txTank.Text = txTank.Text.Substring(0, 4)
            If Me.txTank.Text.Substring(Me.txTank.Text.Length - 1, 1) = "." Then
                Me.txTank.Text = Me.txTank.Text.Substring(0, Me.txTank.Text.Length - 1)
            End If
        End If

    End Sub

    '******
    '機能：OP
    '******
    Private Sub txOP_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txOP.Leave
        Dim objEnv As CEnvData
        Dim inputPress As Integer

        ' データベースへのリンクをチェック
        objEnv = Me.m_objData.GetEnvData()
        If objEnv Is Nothing Then Exit Sub

        '******
        ' Bar <---> psi
        If 0 = objEnv.UnitPressure Then
            ' データセット
            If Int32.TryParse(Me.txOP.Text, inputPress) = True And 0 <= inputPress And inputPress <= m_maxBarPress Then

                ' The bar branch scales the whole-number entry by 100. For example, 200 bar is
                ' stored as 20000.
                If inputPress <> CInt(m_OP / 100) Then m_OP = (inputPress * 100)
                Me.txOP.Text = CInt(m_OP / 100).ToString

            Else
                Me.txOP.Text = CInt(m_OP / 100).ToString
            End If

        Else

            If Int32.TryParse(Me.txOP.Text, inputPress) = True And 0 <= inputPress And inputPress <= m_maxPsiPress Then

                ' The psi entry is converted to stored bar units. m_OP is overwritten only when
                ' the rounded result differs.
                If CInt(Me.m_objUnitCnv.psi2bar(inputPress * 100)) <> m_OP Then
                    m_OP = Me.m_objUnitCnv.psi2bar(inputPress * 100)
                End If

            End If

            ' Redrawing converts back through bar2psi, so the box shows what the stored bar value
            ' gives, which may not equal the typed number.
            Me.txOP.Text = CInt(Me.m_objUnitCnv.bar2psi(m_OP) / 100).ToString

        End If

    End Sub

    '******
    '機能：StartP
    '******
    Private Sub txStart_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txStart.Leave
        Dim objEnv As CEnvData
        Dim inputPress As Integer

        ' データベースへのリンクをチェック
        objEnv = Me.m_objData.GetEnvData()
        If objEnv Is Nothing Then Exit Sub

        '******
        ' Bar <---> psi
        If 0 = objEnv.UnitPressure Then
            ' データセット
            If Int32.TryParse(Me.txStart.Text, inputPress) = True And 0 <= inputPress And inputPress <= m_maxBarPress Then

                ' Uses the same rule as the working pressure: a whole-bar entry is multiplied by
                ' 100, and the box is refreshed even if the value is unchanged.
                If inputPress <> CInt(m_StartP / 100) Then m_StartP = (inputPress * 100)
                Me.txStart.Text = CStr(CInt(m_StartP / 100))

            Else
                Me.txStart.Text = CStr(CInt(m_StartP / 100))
            End If

        Else

            ' Psi entries are checked against m_maxPsiPress before conversion. Text outside that
            ' range leaves m_StartP unchanged.
            If Int32.TryParse(Me.txStart.Text, inputPress) = True And 0 <= inputPress And inputPress <= m_maxPsiPress Then

                If CInt(Me.m_objUnitCnv.psi2bar(inputPress * 100)) <> m_StartP Then
                    m_StartP = Me.m_objUnitCnv.psi2bar(inputPress * 100)
                End If

            End If

            ' The box always ends up showing the stored start pressure converted to whole psi.
            Me.txStart.Text = CInt(Me.m_objUnitCnv.bar2psi(m_StartP) / 100).ToString

        End If

    End Sub

    '******
    '機能：SACRate
    '******
    Private Sub txSAC_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txSAC.Leave
        Dim objEnv As CEnvData
        Dim inputVol As Double = 0

        ' データベースへのリンクをチェック
        objEnv = Me.m_objData.GetEnvData()
        If objEnv Is Nothing Then Exit Sub

        '******
        ' Litter <---> cu/ft
        If 0 = objEnv.UnitVolume Then

            ' データセット
            If Me.txSAC.Text.Contains(",") = False And Double.TryParse(Me.txSAC.Text, inputVol) = True And 0 <= inputVol And inputVol <= 99 Then
                ' Unlike tank size, the litre SAC rate accepts decimals. For example, 15.5 is
                ' stored as 1550.
                If inputVol <> m_SACRate / 100 Then m_SACRate = (inputVol * 100)
            End If
            Me.txSAC.Text = (m_SACRate / 100).ToString("F2")
            Me.txSAC.Text = txSAC.Text.Substring(0, 4)
            If Me.txSAC.Text.Substring(Me.txSAC.Text.Length - 1, 1) = "." Then
                Me.txSAC.Text = Me.txSAC.Text.Substring(0, Me.txSAC.Text.Length - 1)
            End If
        Else
            ' Uses the same comma check and 0 to 3.49 range as the cubic-feet tank size.
            If Me.txSAC.Text.Contains(",") = False And Double.TryParse(Me.txSAC.Text, inputVol) = True And 0 <= inputVol And inputVol <= 3.49 Then

                If Me.m_objUnitCnv.cuft2liter(inputVol * 100) <> m_SACRate Then
                    m_SACRate = Me.m_objUnitCnv.cuft2liter(inputVol * 100)
                End If

            End If
            ' The display is rebuilt from m_SACRate, so rejected input is replaced.
            Me.txSAC.Text = (Me.m_objUnitCnv.liter2cuft(m_SACRate) / 100).ToString("F2")
            Me.txSAC.Text = txSAC.Text.Substring(0, 4)
            If Me.txSAC.Text.Substring(Me.txSAC.Text.Length - 1, 1) = "." Then
                Me.txSAC.Text = Me.txSAC.Text.Substring(0, Me.txSAC.Text.Length - 1)
            End If
        End If

    End Sub

    Private Sub nuFO21_ValueChanged(sender As Object, e As EventArgs) Handles nuFO21.ValueChanged

        ' The control's decimal value becomes a whole percentage, which UpdateTankInfo writes back
        ' on the next refresh.
        Me.m_FO2 = Convert.ToInt32(Me.nuFO21.Value)

    End Sub

    Private Sub nuFO21_KeyPress(sender As Object, e As KeyPressEventArgs) Handles nuFO21.KeyPress

        ' 押されたキーがBackspaceか調べる
        If e.KeyChar = Chr(Keys.Back) Then
            Exit Sub
        End If

        ' 押されたキーを調べて、0から9以外なら入力を無効にする
        If "0123456789".Contains(e.KeyChar) = False Then
            e.KeyChar = ""
            Exit Sub
        End If

        ' 未確定テキスト（変換中文字）の扱いを決定
        If TypeOf sender Is NumericUpDown Then
            Dim nud As NumericUpDown = DirectCast(sender, NumericUpDown)
            Dim tb As TextBox

            ' The up-down control holds an inner TextBox. If its text is selected, the keystroke
            ' replaces that text, so the length limit below does not apply.
            For i As Integer = 0 To nud.Controls.Count - 1
                If TypeOf nud.Controls.Item(i) Is TextBox Then
                    tb = nud.Controls.Item(i)
                    If tb.SelectionLength > 0 Then
                        Exit Sub
                    End If
                End If
            Next

            ' With no selection, a third digit is blocked, so typed values stay at two digits at
            ' most.
            If nud.Text.Length = 2 Then
                e.KeyChar = ""
            End If

        End If

    End Sub

End Class
