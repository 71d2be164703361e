' Hosts the main window: a mode bar switches among the dive-log page (pagelog), a maker site page
' with a browser (pagespro) and a map page (pagemap), and its buttons come from INI files in the
' startup folder. The constructor checks the user settings file and creates the comm, data and
' localize objects. If any of them reports a nonzero error code, or no model is chosen, it returns
' early with m_bRequestExit set. The Load handler then runs Startup and builds the maker and
' web-service buttons. ChangeFrameWindow is the only place that changes which page is visible.
' AllowPageQuit reads the state that ChangeFrameWindow and the map page leave behind to decide
' whether the window may close.
Imports System.Configuration


Public Class DC_frame
    Private m_objComm As CDCComm
    Private m_objData As CDCData
    ''' <summary>
    ''' Set when construction fails, the user cancels model selection, or DoExit is raised. Load
    ''' passes it to CheckExitPRMMframe, and IsExitRequest exposes it.
    ''' </summary>
    Private m_bRequestExit As Boolean = False

    ''' <summary>
    ''' Page shown in the frame; LOG_Mode is 0 and the others follow as 1 and 2. ChangeFrameWindow
    ''' switches on this value.
    ''' </summary>
    Public Enum DisplayFrameKind As Integer
        LOG_Mode = 0
        SITE_Mode
        MAP_Mode
    End Enum

    ''' <summary>
    ''' One maker button, read from a MAKER_n section of the site INI. btn holds the created
    ''' ToolStripButton so UnCheckButtons can clear its check.
    ''' </summary>
    Private structure MAKER_INFO
        Public Name As String
        Public ToolTip As String
        Public WebSite As String
        Public BtnImage As String
        Public btn As Object

    End Structure

    ''' <summary>
    ''' Makers that received a button, in bar order. CheckMakerExist compares new entries with it,
    ''' and CreateSiteButtons stops once its count reaches the maximum.
    ''' </summary>
    Private m_makerList As New List(Of MAKER_INFO)
    ''' <summary>
    ''' Web-service (map) button; it stays Nothing when the site INI has no domain, which is why
    ''' UnCheckButtons tests it.
    ''' </summary>
    Private m_webBtn As ToolStripButton
    Public Const DEFAULT_MAX_MAKER_COUNT As UInteger = 5
    ''' <summary>
    ''' URL last sent to a browser by ChangeFrameWindow, shared by the site and map pages, so a
    ''' repeated target is not navigated again.
    ''' </summary>
    Public m_lastHomeSite As String

    ''' <summary>
    ''' The INI file names start with a backslash because they are appended directly to
    ''' Application.StartupPath.
    ''' </summary>
    Public Const PRODUCT_INI_FILENAME As String = "\DC_product.ini"
    Public Const SECTION_PRODUCT_GENERAL As String = "General"
    Public Const KEY_PRODUCT_SETTINGSFOLDER As String = "SettingsFolder"
    Public Const KEY_PRODUCT_GENERAL_PRODUCT_NUM As String = "PRODUCT_NUM"
    Public Const WEBSITE_INI_FILENAME As String = "\DC_site.ini"
    Public Const SECTION_WEB As String = "Web"
    Public Const KEY_WEB_DOMAIN As String = "Domain"
    Public Const KEY_WEB_LOGIN As String = "LoginPage"
    Public Const KEY_WEB_UPLOAD As String = "UploadPage"
    Public Const SECTION_WEB_GENERAL As String = "General"
    Public Const KEY_WEB_MAKER_COUNT As String = "MAKER_NUM"
    Public Const KEY_WEB_MAX_MAKER_COUNT As String = "MAKER_MAX"
    ''' <summary>
    ''' Maker sections carry a one-based suffix added in GetMakerInfo, e.g. MAKER_1, MAKER_2.
    ''' </summary>
    Public Const SECTION_WEB_MAKER As String = "MAKER"
    Public Const KEY_WEB_TOOL_TIP As String = "ToolTipString"
    Public Const KEY_WEB_MAKER_NAME As String = "MakerName"
    Public Const KEY_WEB_SITE As String = "WebSite"
    Public Const KEY_WEB_BTNIMAGE As String = "SiteBtnImage"
    Public Const SYS_INI_FILENAME As String = "\DC_sys.ini"
    Public Const SECTION_SYS_GENERAL As String = "General"
    Public Const KEY_SYS_USERFOLDER As String = "UserFolder"
    Public Const KEY_SYS_SPRO As String = "IsSpro"
    Public Const KEY_PRODUCT_PRODUCT_NUM_NAME As String = "name"
    Public Const KEY_PRODUCT_PRODUCT_NUM_SETINFORMATIONENABLE As String = "SetInformationEnable"
    Public Const KEY_PRODUCT_PRODUCT_NUM_SETTIMEENABLE As String = "SetTimeEnable"
    Public Const KEY_PRODUCT_PRODUCT_NUM_SETWORLDTIMEENABLE As String = "SetWorldTimeEnable"
    Public Const KEY_PRODUCT_PRODUCT_NUM_MAXDEPTH As String = "MaxDepth"
    Public Const KEY_PRODUCT_PRODUCT_NUM_MAXDIVETIME As String = "MaxDiveTime"


    Public Event DoExit(ByVal sender As Object, ByVal e As System.EventArgs)
    ''' <summary>
    ''' True while a site or map page is shown; AllowPageQuit then permits closing even when pagelog
    ''' refuses.
    ''' </summary>
    Private DisplayFrameKind_Enable As Boolean = False
    ''' <summary>
    ''' CurrentProduct value meaning that no model is set; the constructor then asks the user for
    ''' one.
    ''' </summary>
    Private Const NO_CURRENT_PRODUCT_NAME As String = "ERR"
    Private m_objLocalize As CDCLocalize = Nothing
    ''' <summary>
    ''' Updated by pagemap's UrlChanged event; while it is True, AllowPageQuit refuses to quit.
    ''' </summary>
    Private m_IsUpload As Boolean = False


    ''' <summary>
    ''' Win32 INI reader: it writes the key's value, or lpDefault when the key is absent, into
    ''' lpReturnedString, cut to fit nSize characters.
    ''' </summary>
    <System.Runtime.InteropServices.DllImport("KERNEL32.DLL", EntryPoint:="GetPrivateProfileString", CharSet:=System.Runtime.InteropServices.CharSet.Auto)> _
    Public Shared Function GetPrivateProfileString(ByVal lpAppName As String, _
                                          ByVal lpKeyName As String, _
                                          ByVal lpDefault As String, _
                                          ByVal lpReturnedString As System.Text.StringBuilder, _
                                          ByVal nSize As Integer, _
                                          ByVal lpFileName As String) As Int32

    End Function

    ''' <summary>
    ''' Reads one value from the site INI in the startup folder. If that file is missing it returns
    ''' an empty string even when lpDefault is not empty. Longer values are cut to the 255-character
    ''' buffer.
    ''' </summary>
    Public Shared Function GetWebSiteIniString(ByVal lpAppName As String, _
                                          ByVal lpKeyName As String, _
                                          ByVal lpDefault As String) As String

        Dim ret As String = ""
        Dim webini As String

        webini = Application.StartupPath() & WEBSITE_INI_FILENAME
        If IO.File.Exists(webini) Then
            Dim buf As New System.Text.StringBuilder(255)
            GetPrivateProfileString(lpAppName, lpKeyName, lpDefault, buf, buf.Capacity(), webini)
            ret = buf.ToString()
        End If


        Return ret

    End Function

    ''' <summary>
    ''' Win32 INI writer; Startup uses it to record the user settings file path in the product INI.
    ''' </summary>
    <System.Runtime.InteropServices.DllImport("KERNEL32.DLL", EntryPoint:="WritePrivateProfileString")> _
    Public Shared Function WritePrivateProfileString(ByVal lpAppName As String, _
                                          ByVal lpKeyName As String, _
                                          ByVal lpString As String, _
                                          ByVal lpFileName As String) As Int32

    End Function

    Public ReadOnly Property GetDCLocalizeObj() As CDCLocalize
        Get
            Return m_objLocalize
        End Get
    End Property

    ''' <summary>
    ''' Closing is allowed when pagelog allows it or a site or map page is shown, but never while an
    ''' upload is flagged. When the result is True, the temporary print and bookmark files are
    ''' deleted, settings are saved, and the comm, data and localize fields are left as Nothing.
    ''' </summary>
    Public Function AllowPageQuit() As Boolean
        Dim ret As Boolean = True


        '印刷レイアウト画面が表示中ならば戻る
        If pagelog.AllowPageQuit() Then
            ret = True
        Else
            If Me.DisplayFrameKind_Enable = True Then
                ret = True
            Else
                ret = False
            End If
        End If
        ' An active upload overrides both earlier outcomes.
        If m_IsUpload = True Then
            ret = False
        End If
        If ret Then
            pagelog.DeletePrintFile()
            DC_bookmark.DeleteBookmarkTmpFile()

            My.Settings.Save()

            If Not m_objComm Is Nothing Then
                m_objComm = Nothing
            End If
            If Not m_objData Is Nothing Then
                ' Only the data object is given Terminate; the comm and localize objects are
                ' simply dropped.
                m_objData.Terminate()
                m_objData = Nothing
            End If
            If Not m_objLocalize Is Nothing Then
                m_objLocalize = Nothing
            End If
        End If
        Return ret
    End Function


    ''' <summary>
    ''' If opening the per-user configuration throws, the local user settings file is deleted and
    ''' My.Settings is reset to defaults, so start-up can go on with default values.
    ''' </summary>
    Private Sub CheckUserConfig()
        Dim fPath As String
        Dim userLocalFolder As String
        Dim userRoamingFolder As String
        Try
            Dim config As Configuration = ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.PerUserRoamingAndLocal)
            fPath = config.FilePath  '例外が出なければ、Windows 7でもVistaでもXPでもうまくいく



        Catch ex As Exception
            userRoamingFolder = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)
            userLocalFolder = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)

            ' The local file path is derived from the roaming one by swapping the folders, e.g. a
            ' path under the roaming AppData folder becomes the same relative path under the local
            ' one.
            Dim p As String = ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.PerUserRoaming).FilePath

            fPath = p.Replace(userRoamingFolder, userLocalFolder)


            'ユーザー設定ファイルを削除
            System.IO.File.Delete(fPath)

            My.Settings.Reset()

        End Try

    End Sub

    ''' <summary>
    ''' CheckUserConfig must run before InitializeComponent and the My.Settings reads that follow,
    ''' because those reads need a loadable settings file.
    ''' </summary>
    Public Sub New()

        CheckUserConfig()

        ' この呼び出しはデザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        ModeBar.Visible = My.Settings.gV_ModeBar
        ' The bar's panel is hidden with it: under Mono a panel made at zero height (its only
        ' strip hidden) stays unmapped when the strip is shown again, unless the panel is shown.
        ToolStripContainer1.TopToolStripPanelVisible = My.Settings.gV_ModeBar

        ' Localize is created first because the failure message below needs it.
        m_objLocalize = New CDCLocalize(True, False)

        ' Comm, data and calc are created in turn, each only if no earlier one failed. A
        ' lastException with a nonzero ErrorCode sets m_bRequestExit. The calc object serves only
        ' as this check and is not kept.
        m_objComm = New CDCComm(False)
        If Not (m_objComm.lastException Is Nothing) Then
            If Not (m_objComm.lastException.ErrorCode = 0) Then
                m_bRequestExit = True
            End If
        End If

        If Not m_bRequestExit Then
            m_objData = New CDCData(False)
            If Not m_objData.lastException Is Nothing Then
                If Not (m_objData.lastException.ErrorCode = 0) Then
                    m_bRequestExit = True
                End If
            End If
        End If
        If Not m_bRequestExit Then
            Dim objCalc As New CDCCalc(False)
            If Not objCalc.lastException Is Nothing Then
                If Not (objCalc.lastException.ErrorCode = 0) Then
                    m_bRequestExit = True
                End If
            End If
        End If
        ' On failure the constructor returns before pagelog is initialised; Load then skips
        ' Startup and quits through CheckExitPRMMframe.
        If m_bRequestExit Then
            MsgBox(m_objLocalize.GetDCString("ID_MSG_NOT_REGIST_COM"), _
                MsgBoxStyle.Critical Or MsgBoxStyle.MsgBoxSetForeground, _
                "DiveLogBook")
            Exit Sub

        End If

        ' A missing product list shows the data object's own message and requests exit.
        Dim product As CProduct = m_objData.GetProduct(False)
        If product Is Nothing Then
            m_objData.AlertLocalizeMessage()
            m_bRequestExit = True
            Exit Sub
        End If

        ' With no current model the user must pick one. The chosen name goes to both the product
        ' and My.Settings, and its list index goes to the data object. Cancel requests exit.
        If product.CurrentProduct = NO_CURRENT_PRODUCT_NAME Then
            TDlg_SelModel.InitializeDC(product)
            TDlg_SelModel.StartPosition = FormStartPosition.CenterScreen
            If TDlg_SelModel.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Dim oldModel As String
                oldModel = product.CurrentProduct
                product.CurrentProduct = TDlg_SelModel.cbModel.SelectedItem.ToString()
                My.Settings.g_ModelName = TDlg_SelModel.cbModel.SelectedItem.ToString()
                My.Settings.Save()
                m_objData.SetCurrentProduct(TDlg_SelModel.cbModel.SelectedIndex)
            Else
                m_bRequestExit = True
                Exit Sub
            End If

        End If

        ' Reload so that g_ModelName matches the saved file before the data object is initialised
        ' with it.
        My.Settings.Reload()

        m_objData.Initial(My.Settings.g_ModelName)

        pagelog.InitializeDC(m_objComm, m_objData, m_objLocalize)

    End Sub


    ''' <summary>
    ''' Handles pagelog's RestartDC by creating new comm, data and localize objects, handing them to
    ''' pagelog and rerunning Startup. The dive list is updated with True before Startup and with
    ''' False after it.
    ''' </summary>
    Private Sub DoRestartPRM() Handles pagelog.RestartDC

        If Not m_objData Is Nothing Then
            m_objData.Terminate()
            m_objData = Nothing
        End If
        If Not m_objData Is Nothing Then
            m_objComm = Nothing
        End If
        If Not m_objData Is Nothing Then
            m_objLocalize = Nothing
        End If

        m_objComm = New CDCComm(True)
        m_objData = New CDCData(True)
        m_objLocalize = New CDCLocalize(True, False)

        m_objData.Initial(My.Settings.g_ModelName)

        pagelog.InitializeDC(m_objComm, m_objData, m_objLocalize)
        pagelog.dcDiveList.UpdateDiveLogList(True)

        Startup()

        pagelog.dcDiveList.UpdateDiveLogList(False)

    End Sub

    ''' <summary>
    ''' Shows exactly one of pagelog, pagespro and pagemap, and checks the matching button after
    ''' clearing all the others. The log page's main menu is enabled only in log mode.
    ''' </summary>
    Private Sub ChangeFrameWindow(ByVal framekind As DisplayFrameKind, _
            Optional ByVal btn As ToolStripButton = Nothing)

        Select Case framekind
            Case DisplayFrameKind.LOG_Mode
                ' Log mode does nothing when the log page is already visible; map mode below
                ' behaves the same way.
                If pagelog.Visible = False Then
                    UnCheckButtons()
                    MB_LogBtn.Checked = True
                    DisplayFrameKind_Enable = False

                    pagelog.mnMainMenu.Enabled = True

                    pagelog.Visible = True
                    pagespro.Visible = False
                    pagemap.Visible = False
                End If

            Case DisplayFrameKind.SITE_Mode

                ' Site buttons carry their URL in Tag; a button without one is ignored.
                If btn.Tag = Nothing Then Exit Sub
                UnCheckButtons()
                btn.Checked = True

                DisplayFrameKind_Enable = True

                pagelog.mnMainMenu.Enabled = False

                pagelog.Visible = False
                pagemap.Visible = False
                pagespro.Visible = True


                ' The upload button is hidden while a maker site is shown.
                pagespro.site_spro.btnUpload.Visible = False


                ' The browser navigates only when the target differs from the last URL sent, so
                ' returning to the same maker keeps its current page.
                If (m_lastHomeSite <> btn.Tag) Then
                    pagespro.site_spro.dcWebBrw.Navigate(btn.Tag)
                    m_lastHomeSite = CStr(btn.Tag)
                End If

            Case DisplayFrameKind.MAP_Mode

                If pagemap.Visible = False Then
                    UnCheckButtons()
                    m_webBtn.Checked = True
                    DisplayFrameKind_Enable = True

                    pagelog.mnMainMenu.Enabled = False

                    pagelog.Visible = False
                    pagespro.Visible = False
                    pagemap.Visible = True

                    ' The map browser loads its login page only while it has no URL yet; later
                    ' visits keep whatever page it is on.
                    If pagemap.site_map.dcWebBrw.Url Is Nothing Then

                        Dim domain As String = ""
                        Dim login As String = ""
                        Dim w_loginPage As String

                        domain = DC_frame.GetWebSiteIniString(DC_frame.SECTION_WEB, _
                                                KEY_WEB_DOMAIN, "")
                        ' Adds a missing trailing slash: a domain of "host" and a login page of
                        ' "login" give "host/login", while "host/" is not doubled.
                        If domain.Substring(domain.Length - 1) <> "/" Then
                            domain = domain & "/"
                        End If
                        login = DC_frame.GetWebSiteIniString(SECTION_WEB, KEY_WEB_LOGIN, "")
                        w_loginPage = domain & login

                        If m_lastHomeSite <> w_loginPage Then
                            pagemap.site_map.dcWebBrw.Navigate(w_loginPage)
                            m_lastHomeSite = w_loginPage
                        End If

                    End If
                End If

        End Select

    End Sub

    Private Sub MB_LogBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MB_LogBtn.Click

        ChangeFrameWindow(DisplayFrameKind.LOG_Mode)

    End Sub

    ''' <summary>
    ''' Same lookup as GetWebSiteIniString, but reads the product INI; it likewise returns an empty
    ''' string when that file is missing.
    ''' </summary>
    Public Shared Function GetProductIniString(ByVal lpAppName As String, _
                                          ByVal lpKeyName As String, _
                                          ByVal lpDefault As String) As String
        Dim ret As String = ""
        Dim prodIni As String

        prodIni = Application.StartupPath() & PRODUCT_INI_FILENAME

        If IO.File.Exists(prodIni) Then
            Dim buf As New System.Text.StringBuilder(255)
            GetPrivateProfileString(lpAppName, lpKeyName, lpDefault, buf, buf.Capacity(), prodIni)
            ret = buf.ToString()
        End If


        Return ret

    End Function


    ''' <summary>
    ''' Startup is skipped when construction failed. CheckExitPRMMframe then quits if exit was
    ''' requested, including by a cancelled model dialog in Startup. Maker buttons are added first,
    ''' then the web-service button.
    ''' </summary>
    Private Sub DC_frame_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        If Not m_bRequestExit Then
            Startup()
        End If

        CheckExitPRMMframe(m_bRequestExit)
        If m_objLocalize Is Nothing = False Then
            MB_LogBtn.Text = m_objLocalize.GetDCString("ID_MODEBAR_LOG")
        End If

        ' CreateSiteButtons ends with a separator when it added buttons; otherwise one is added
        ' before the web button. Either way the web button ends up with a separator on each side.
        Dim res As Boolean = CreateSiteButtons()
        ' Any exception while building the web button, such as a missing embedded image, is caught
        ' and leaves the bar without that button.
        Try
            'add web service button
            Dim domain As String
            domain = DC_frame.GetWebSiteIniString(DC_frame.SECTION_WEB, _
                                                KEY_WEB_DOMAIN, "")

            If domain.Length > 0 Then

                Dim assembly As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly()
                ' The embedded resource name is the root namespace followed by the file name.
                Dim stream As System.IO.Stream = assembly.GetManifestResourceStream("DiveLogBookLib.md_map.bmp")

                m_webBtn = New ToolStripButton


                m_webBtn.Text = m_objLocalize.GetDCString("ID_MODEBAR_WEB")
                m_webBtn.Image = New System.Drawing.Bitmap(stream)
                m_webBtn.ImageScaling = ToolStripItemImageScaling.None
                m_webBtn.Size = New Size(28, 28)
                m_webBtn.DisplayStyle = ToolStripItemDisplayStyle.Image
                m_webBtn.Margin = New System.Windows.Forms.Padding(2, 1, 2, 2)

                ' The domain is stored in Tag, but MAP_Mode rebuilds its URL from the INI rather
                ' than reading Tag.
                m_webBtn.Tag = domain

                If res = False Then
                    AddLabel()
                End If

                ModeBar.Items.Add(m_webBtn)

                AddHandler m_webBtn.Click, AddressOf OnWebServiceButtonClick
                AddLabel()
            End If

        Catch ex As Exception

        Finally

        End Try
    End Sub

    ''' <summary>
    ''' Records the per-user settings file path in the product INI. It then makes sure g_ModelName
    ''' names a model in the product list, showing the model dialog when the name is empty or
    ''' unknown. Cancelling raises DoExit, which sets m_bRequestExit. It finishes by refreshing
    ''' pagelog's model list.
    ''' </summary>
    Private Sub Startup()
        Dim prodConfig As Configuration
        Dim prodIni As String

        prodConfig = ConfigurationManager.OpenExeConfiguration( _
                                ConfigurationUserLevel.PerUserRoamingAndLocal)

        prodIni = Application.StartupPath() & PRODUCT_INI_FILENAME

        If System.IO.File.Exists(prodIni) Then
            WritePrivateProfileString(SECTION_PRODUCT_GENERAL, KEY_PRODUCT_SETTINGSFOLDER, prodConfig.FilePath(), prodIni)
        End If


        Dim product As CProduct
        Dim isProdExist As Boolean

        ' An empty name can only be fixed when both the comm and data objects exist; otherwise the
        ' dialog is not shown.
        If My.Settings.g_ModelName.Length = 0 Then

            If Not m_objComm Is Nothing Then
                If Not m_objData Is Nothing Then

                    TDlg_SelModel.ShowInTaskbar = True

                    product = m_objData.GetProduct(True)
                    TDlg_SelModel.InitializeDC(product)
                    TDlg_SelModel.StartPosition = FormStartPosition.CenterScreen
                    If TDlg_SelModel.ShowDialog() = Windows.Forms.DialogResult.OK Then

                        product.CurrentProduct = TDlg_SelModel.cbModel.SelectedItem.ToString()
                        My.Settings.g_ModelName = TDlg_SelModel.cbModel.SelectedItem.ToString()
                        My.Settings.Save()

                    Else
                        'Exit
                        RaiseEvent DoExit(Me, New System.EventArgs())


                    End If

                    TDlg_SelModel.ShowInTaskbar = False
                End If
            End If

        Else

            If Not m_objData Is Nothing Then
                product = m_objData.GetProduct(True)

                isProdExist = False
                Dim i As Integer

                ' Exact, case-sensitive comparison against each product's Name; the first match
                ' ends the search.
                For i = 0 To product.ProductCount - 1
                    If String.Compare(My.Settings.g_ModelName, product.ProductInfo(i).Name) = 0 Then
                        isProdExist = True
                        Exit For
                    End If
                Next i

                If Not isProdExist Then

                    TDlg_SelModel.ShowInTaskbar = True

                    TDlg_SelModel.InitializeDC(product)
                    TDlg_SelModel.StartPosition = FormStartPosition.CenterScreen
                    If TDlg_SelModel.ShowDialog() = Windows.Forms.DialogResult.OK Then

                        product.CurrentProduct = TDlg_SelModel.cbModel.SelectedItem.ToString()
                        My.Settings.g_ModelName = TDlg_SelModel.cbModel.SelectedItem.ToString()
                        My.Settings.Save()

                    Else
                        RaiseEvent DoExit(Me, New System.EventArgs())

                    End If

                    TDlg_SelModel.ShowInTaskbar = False

                Else
                    ' A known model becomes the product's current one.
                    product.CurrentProduct = My.Settings.g_ModelName
                    My.Settings.Save()
                End If

            End If

        End If
        pagelog.InitializeModelList()

    End Sub

    ''' <summary>
    ''' Quits only when asked to, and only when Application.AllowQuit and pagelog.AllowPageQuit both
    ''' agree.
    ''' </summary>
    Public Sub CheckExitPRMMframe(ByVal bExit As Boolean)

        '印刷レイアウト画面が表示中ならば戻らない

        If bExit = True Then
            If Application.AllowQuit Then
                If pagelog.AllowPageQuit Then
                    Application.Exit()
                End If
            End If
        End If

    End Sub

    Private Sub ExitApplication(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.DoExit
        m_bRequestExit = True
    End Sub

    Public Function IsExitRequest() As Boolean
        Return m_bRequestExit
    End Function

    ''' <summary>
    ''' Enables or disables the whole mode bar at pagelog's request, which blocks page switching
    ''' while it is disabled.
    ''' </summary>
    Private Sub EnablePageButton(ByVal bEnable As Boolean) Handles pagelog.EnableDCComm
        ModeBar.Enabled = bEnable
    End Sub

    ''' <summary>
    ''' The map page's data request is served by pagelog.
    ''' </summary>
    Private Sub OnRequestGetData() Handles pagemap.RequestGetData
        pagelog.GetData()
    End Sub

    Private Sub OnUrlChanged(ByVal IsUpload As Boolean) Handles pagemap.UrlChanged
        m_IsUpload = IsUpload
    End Sub
    ''' <summary>
    ''' Panel visibility follows the bar, as set up in New.
    ''' </summary>
    Private Sub OnSetModeBarVisible(ByVal bVisible As Boolean) Handles pagelog.SetModeBarVisible
        ModeBar.Visible = bVisible
        ToolStripContainer1.TopToolStripPanelVisible = bVisible
    End Sub

    ''' <summary>
    ''' Adds a button for each valid, non-duplicate section from MAKER_1 to MAKER_count, each
    ''' preceded by a separator, and stops at the maximum. It returns whether any button was added.
    ''' Example: count 7, max 5, all sections valid and distinct: sections 1 to 5 get buttons, and 6
    ''' and 7 are never read.
    ''' </summary>
    Private Function CreateSiteButtons() As Boolean
        Dim ret As Boolean = False
        Dim count As UInteger = GetSiteCount()
        Dim maxcount As UInteger = GetMaxMakerCount()

        If count = 0 Then
            Return ret
        End If


        Dim i As Integer
        For i = 1 To count
            Dim maker As New MAKER_INFO
            Dim isOK As Boolean = GetMakerInfo(CUInt(i), maker)
            'dont add if maker already exist
            If isOK AndAlso Not CheckMakerExist(maker) Then

                AddLabel()
                AddToolStripButton(maker)
                m_makerList.Add(maker)
                ret = True
                If (m_makerList.Count = maxcount) Then
                    Exit For
                End If
            End If
        Next i

        'add separate at end, if maker button exist
        If ret Then AddLabel()
        Return ret

    End Function

    ''' <summary>
    ''' The parameter is ByRef so the new button is stored in the caller's structure before that
    ''' structure is added to m_makerList. BtnImage must name a loadable bitmap file, or the Bitmap
    ''' constructor throws.
    ''' </summary>
    Private Sub AddToolStripButton(ByRef makerInfo As MAKER_INFO)
        Dim btn As New ToolStripButton

        btn.Text = makerInfo.ToolTip
        btn.Image = New System.Drawing.Bitmap(makerInfo.BtnImage)
        btn.ImageScaling = ToolStripItemImageScaling.None
        btn.Size = New System.Drawing.Size(28, 28)
        btn.DisplayStyle = ToolStripItemDisplayStyle.Image
        btn.Margin = New System.Windows.Forms.Padding(2, 1, 2, 2)
        btn.Tag = makerInfo.WebSite

        ModeBar.Items.Add(btn)
        AddHandler btn.Click, AddressOf OnSiteButtonClick


        makerInfo.btn = btn


    End Sub

    ''' <summary>
    ''' A separator is drawn as a label 2 pixels wide showing the tb_sepa image.
    ''' </summary>
    Private Sub AddLabel()
        Dim lb As New ToolStripLabel

        lb.Image = My.Resources.tb_sepa
        lb.Size = New System.Drawing.Size(2, 28)
        lb.ImageScaling = ToolStripItemImageScaling.None
        lb.Margin = New System.Windows.Forms.Padding(0, 1, 0, 2)

        ModeBar.Items.Add(lb)

    End Sub

    ''' <summary>
    ''' Number of maker sections, 0 when the key or file is missing. A non-numeric or negative value
    ''' makes CUInt throw.
    ''' </summary>
    Private Function GetSiteCount() As UInteger
        Dim val As UInteger = 0
        Dim count As String

        count = DC_frame.GetWebSiteIniString(SECTION_WEB_GENERAL, KEY_WEB_MAKER_COUNT, "")
        If count.Length > 0 Then
            val = CUInt(count)
        End If
        Return val
    End Function

    ''' <summary>
    ''' Cap on the number of maker buttons; a missing or zero value falls back to
    ''' DEFAULT_MAX_MAKER_COUNT, which is 5.
    ''' </summary>
    Private Function GetMaxMakerCount() As UInteger
        Dim val As UInteger = 0
        Dim count As String

        count = DC_frame.GetWebSiteIniString(SECTION_WEB_GENERAL, KEY_WEB_MAX_MAKER_COUNT, "")
        If count.Length > 0 Then
            val = CUInt(count)
        End If
        If val = 0 Then
            val = DEFAULT_MAX_MAKER_COUNT
        End If
        Return val
    End Function

    ''' <summary>
    ''' Fills makerInfo from section MAKER_index, e.g. index 2 reads MAKER_2. It returns False if
    ''' any of the four keys is empty. The image path is made absolute against the application
    ''' folder in either case.
    ''' </summary>
    Private Function GetMakerInfo(ByVal index As UInteger, ByRef makerInfo As MAKER_INFO) As Boolean
        Dim ret As Boolean = True

        Dim section As String = SECTION_WEB_MAKER & "_" & index.ToString()

        makerInfo.Name = GetWebSiteIniString(section, KEY_WEB_MAKER_NAME, "")
        makerInfo.ToolTip = GetWebSiteIniString(section, KEY_WEB_TOOL_TIP, "")
        makerInfo.BtnImage = GetWebSiteIniString(section, KEY_WEB_BTNIMAGE, "")
        makerInfo.WebSite = GetWebSiteIniString(section, KEY_WEB_SITE, "")
        If (makerInfo.Name.Length = 0 Or makerInfo.ToolTip.Length = 0 Or _
            makerInfo.BtnImage.Length = 0 Or makerInfo.WebSite.Length = 0) Then
            ret = False
        End If
        makerInfo.BtnImage = IO.Path.Combine(My.Application.Info.DirectoryPath, makerInfo.BtnImage)
        Return ret
    End Function

    ''' <summary>
    ''' A click on the button that is already checked is ignored; the same holds for the web-service
    ''' button below.
    ''' </summary>
    Private Sub OnSiteButtonClick(ByVal sender As Object, ByVal e As EventArgs)
        Dim btn As ToolStripButton

        btn = CType(sender, ToolStripButton)
        If btn.Checked Then
            Return
        End If
        ChangeFrameWindow(DisplayFrameKind.SITE_Mode, btn)

    End Sub

    Private Sub OnWebServiceButtonClick(ByVal sender As Object, ByVal e As EventArgs)
        Dim btn As ToolStripButton

        btn = CType(sender, ToolStripButton)
        If btn.Checked Then
            Return
        End If

        ChangeFrameWindow(DisplayFrameKind.MAP_Mode, btn)

    End Sub

    ''' <summary>
    ''' For Each copies each structure, but btn refers to the button object itself, so clearing
    ''' Checked still takes effect.
    ''' </summary>
    Private Sub UnCheckButtons()
        MB_LogBtn.Checked = False
        If Not m_webBtn Is Nothing Then
            m_webBtn.Checked = False
        End If

        For Each maker As MAKER_INFO In m_makerList
            If Not maker.btn Is Nothing Then
                maker.btn.Checked = False
            End If
        Next
    End Sub

    ''' <summary>
    ''' A maker counts as a duplicate when any single field matches an existing entry, not only when
    ''' all four match.
    ''' </summary>
    Private Function CheckMakerExist(ByVal maker As MAKER_INFO) As Boolean
        Dim ret As Boolean

        For Each mk As MAKER_INFO In m_makerList
            If maker.BtnImage = mk.BtnImage Or _
               maker.Name = mk.Name Or _
               maker.ToolTip = mk.ToolTip Or _
               maker.WebSite = mk.WebSite Then
                ret = True
                Return ret
            End If
        Next

        Return False
    End Function


End Class
