Imports System.Web

Public Class DC_site
   Inherits System.Windows.Forms.UserControl

#Region "Constructor"
   Public Sub New()

      ' この呼び出しは、Windows フォーム デザイナで必要です。
      InitializeComponent()

   End Sub
#End Region

#Region "Event Handler"
   ''' <summary>
   ''' When Form load
   ''' </summary>
   ''' <param name="sender"></param>
   ''' <param name="e"></param>
   ''' <remarks></remarks>
   Private Sub DC_site_Load(sender As Object, e As System.EventArgs) Handles Me.Load
      Dim dcLocal As New CDCLocalize(True, False)
      If Not dcLocal Is Nothing Then
         btnSiteBack.Text = dcLocal.GetDCString("ID_TOOLBAR_BACK")
         btnSiteForward.Text = dcLocal.GetDCString("ID_TOOLBAR_FORWARD")
         btnSiteRefresh.Text = dcLocal.GetDCString("ID_TOOLBAR_REFLESH")
         btnSiteStop.Text = dcLocal.GetDCString("ID_TOOLBAR_STOP")
         btnUpload.ToolTipText = dcLocal.GetDCString("ID_TOOLBAR_UPLOAD")
         dcLocal = Nothing
      End If
   End Sub
   ''' <summary>
   ''' Click Back menu
   ''' </summary>
   ''' <param name="sender"></param>
   ''' <param name="e"></param>
   ''' <remarks></remarks>
   Private Sub btnSiteBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSiteBack.Click
      ' Set before GoBack so that dcWebBrw_Navigating, which fires during the call, can see that a
      ' navigation button caused it.
      Me.m_IsNavigationButtonPushed = True
      'Navigate site
      dcWebBrw.GoBack()
      'Logout
      Logout()
      Me.m_IsNavigationButtonPushed = False
   End Sub
   ''' <summary>
   ''' Click Forward menu
   ''' </summary>
   ''' <param name="sender"></param>
   ''' <param name="e"></param>
   ''' <remarks></remarks>
   Private Sub btnSiteForward_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSiteForward.Click
      Me.m_IsNavigationButtonPushed = True
      'Navigate site
      dcWebBrw.GoForward()
      'Logout
      Logout()
      Me.m_IsNavigationButtonPushed = False
   End Sub
   ''' <summary>
   ''' Click Stop menu
   ''' </summary>
   ''' <param name="sender"></param>
   ''' <param name="e"></param>
   ''' <remarks></remarks>
   Private Sub btnSiteStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSiteStop.Click
      dcWebBrw.Stop()
   End Sub
   ''' <summary>
   ''' Click Refresh menu
   ''' </summary>
   ''' <param name="sender"></param>
   ''' <param name="e"></param>
   ''' <remarks></remarks>
   Private Sub btnSiteRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSiteRefresh.Click
      dcWebBrw.Refresh()
   End Sub
   ''' <summary>
   ''' Changing the browser can be return.
   ''' </summary>
   ''' <param name="sender"></param>
   ''' <param name="e"></param>
   ''' <remarks></remarks>
   Private Sub dcWebBrw_CanGoBackChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dcWebBrw.CanGoBackChanged
      'Update Going buttons
      UpdateGoButtons()
   End Sub
   ''' <summary>
   ''' Changing the browser can be Forward.
   ''' </summary>
   ''' <param name="sender"></param>
   ''' <param name="e"></param>
   ''' <remarks></remarks>
   Private Sub dcWebBrw_CanGoForwardChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dcWebBrw.CanGoForwardChanged
      'Update Going buttons
      UpdateGoButtons()
   End Sub
   ''' <summary>
   ''' The browser done to navigate.
   ''' Fire UrlChanged event with IsUpload argument if the url was upload url, not with one.
   ''' </summary>
   ''' <param name="sender"></param>
   ''' <param name="e"></param>
   ''' <remarks></remarks>
   Private Sub dcWebBrw_Navigated(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserNavigatedEventArgs) Handles dcWebBrw.Navigated
      UpdateGoButtons()
      ' UrlChanged is raised only when UploadPage is configured. With an empty setting no event
      ' fires at all.
      Dim strUpLoadUrl As String = DC_frame.GetWebSiteIniString("Web", "UploadPage", "")
      If strUpLoadUrl <> "" Then
         ' A substring match, so the upload page with any query, such as ?datafolder=..., still
         ' counts as the upload page.
         If dcWebBrw.Url.OriginalString.Contains(strUpLoadUrl) Then
            RaiseEvent UrlChanged(True)
         Else
            RaiseEvent UrlChanged(False)
         End If
      End If
   End Sub
   ''' <summary>
   ''' Click Upload button, then upload a page is navigate, a logbook data is posted.
   ''' </summary>
   ''' <param name="sender"></param>
   ''' <param name="e"></param>
   ''' <remarks></remarks>
   Private Sub btnUpload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpload.Click
      'Request going to the event in DC_frame
      RaiseEvent RequestGetData()

      'Post data
      '''''''''''''''''''''''''''''''''''''''
      'Obtain Operational path 
      Dim IniFullPath As String = System.Windows.Forms.Application.StartupPath & "\DC_sys.ini"
      Dim user_folder As String = ""
      ' Without DC_sys.ini, user_folder stays empty and the upload page is requested with an empty
      ' datafolder.
      If System.IO.File.Exists(IniFullPath) = True Then
         'File is found
         Dim pfName As New System.Text.StringBuilder(255)
         ' The builder's capacity of 255 limits how long the returned folder path can be.
         DC_frame.GetPrivateProfileString("General", "UserFolder", "", pfName, pfName.Capacity, IniFullPath)
         user_folder = pfName.ToString
      End If
      ' An empty Domain skips the slash check, because Substring(Length - 1) would throw on an
      ' empty string.
      Dim strDomain As String = DC_frame.GetWebSiteIniString("Web", "Domain", "")
      'Domain is not empty
      If strDomain <> "" Then
         'Domain is not ends with "/", then add "/" at the end.
         If strDomain.Substring(strDomain.Length - 1) <> "/" Then
            ' For example, "site" becomes "site/", so that UploadPage can be appended directly.
            strDomain = strDomain & "/"
         End If
      End If
      ' The folder is URL-encoded, so "C:\Dive Data" is sent as "C%3a%5cDive+Data".
      Dim upload_page As String = DC_frame.GetWebSiteIniString("Web", "UploadPage", "")
      'Configulate URL will be navigated
      Dim strURL As String = strDomain & upload_page & "?datafolder=" & HttpUtility.UrlEncode(user_folder)
      'Post URL
      dcWebBrw.Navigate(strURL)
   End Sub

   ''' <summary>
   ''' When Navigating
   ''' </summary>
   ''' <param name="sender"></param>
   ''' <param name="e"></param>
   ''' <remarks></remarks>
   Private Sub dcWebBrw_Navigating(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserNavigatingEventArgs) Handles dcWebBrw.Navigating
      If Me.m_IsNavigationButtonPushed Then
         Dim strLoginPage As String = DC_frame.GetWebSiteIniString("Web", "LoginPage", "")
         ' When LoginPage is "member/Default.aspx?x=1", the part before Default.aspx is "member/",
         ' so any back or forward step into that folder is blocked. A LoginPage without
         ' Default.aspx blocks nothing.
         Dim nDefault As Integer = strLoginPage.IndexOf("Default.aspx")
         ' The URL is decoded before matching, so an encoded target still matches the plain
         ' configured prefix.
         If nDefault >= 0 AndAlso HttpUtility.UrlDecode(e.Url.OriginalString).Contains(strLoginPage.Substring(0, nDefault)) Then
            e.Cancel = True
            ' Cleared here as well as in the click handler, so only the first login-page hit of
            ' one button press is cancelled.
            Me.m_IsNavigationButtonPushed = False
         End If
      End If
   End Sub
#End Region

#Region "Event Declarations"
   ''' <summary>
   ''' Raised before the upload URL is built, so DC_frame handlers run first.
   ''' </summary>
   Public Event RequestGetData()
   Public Event UrlChanged(ByVal IsUpload As Boolean)
#End Region

#Region "Private Function"
   ''' <summary>
   ''' Set enable attribute of Back and forward buttons 
   ''' </summary>
   ''' <remarks></remarks>
   Private Sub UpdateGoButtons()
      ' Called on every Navigated event as well as on history changes, so the buttons track the
      ' current history.
      Me.btnSiteBack.Enabled = dcWebBrw.CanGoBack
      Me.btnSiteForward.Enabled = dcWebBrw.CanGoForward
   End Sub

   ''' <summary>
   ''' Logout only if no navigation button is being pushed.
   ''' </summary>
   ''' <remarks></remarks>
   Private Sub Logout()
      ' Back and Forward call this while the flag is still set, so in that case no logout request
      ' is sent.
      If Not Me.m_IsNavigationButtonPushed Then
         Dim strUrl As String = DC_frame.GetWebSiteIniString("Web", "Domain", "")
         If strUrl <> "" Then
            'Domain is not ends with "/", then add "/" at the end.
            If strUrl.Substring(strUrl.Length - 1) <> "/" Then
               strUrl = strUrl & "/"
            End If
         End If

         Dim strLogin As String = DC_frame.GetWebSiteIniString("Web", "LoginPage", "")
         strUrl = strUrl & strLogin
         ' A LoginPage ending in Default.aspx has no query yet and gets "?". Any other LoginPage
         ' is expected to carry its own query, so "&" is used.
         If strUrl.EndsWith("Default.aspx") Then
            strUrl = strUrl & "?logout=1"
         Else
            strUrl = strUrl & "&logout=1"
         End If
         dcWebBrw.Navigate(strUrl)
      End If
   End Sub
#End Region

#Region "Private members"
   ''' <summary>
   ''' Become True when Back or Forward button was pushed.
   ''' </summary>
   ''' <remarks></remarks>
   Private m_IsNavigationButtonPushed As Boolean = False
#End Region

End Class
