' Loads localized text and images from two resource assemblies and takes the text culture from the
' machine registry. GetDCString returns "" and GetDCImage returns Nothing unless the constructor
' ran with the matching flag and the load succeeded. Load and lookup errors are shown in a message
' box rather than thrown.
Imports System
Imports System.Resources
Imports System.Reflection
Imports System.Globalization
Imports System.Drawing
Imports System.Runtime.InteropServices
Imports System.Windows.Forms

Imports Microsoft.Win32

Imports System.Web

Public Class CDCLocalize

	Private rmTxt As ResourceManager
	Private rmImg As ResourceManager

	Private Const DC_STRING_RESFILE = "DiveLogBookLib_str"
	Private Const DC_IMAGE_RESFILE = "DiveLogBookLib_img"

	Public Sub New(ByVal bNewText As Boolean, ByVal bNewImage As Boolean)
		Dim a As Assembly

		If (bNewText = True) AndAlso (rmTxt Is Nothing) Then
			Try
				' The same name serves as both the assembly display name and the ResourceManager
				' base name.
				a = Assembly.Load(DC_STRING_RESFILE)
				rmTxt = New ResourceManager(DC_STRING_RESFILE, a)
				Dim disp_str As String = ""
				disp_str = GetInstalledLanguage()
				' When no language is recorded, ci stays Nothing and GetString falls back to the
				' current UI culture.
				If Not String.IsNullOrEmpty(disp_str) Then
					ci = New System.Globalization.CultureInfo(disp_str)
				End If
			Catch ex As Exception
				MessageBox.Show(ex.Message, "DiveLogBook", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
			End Try
		End If
		If (bNewImage = True) AndAlso (rmImg Is Nothing) Then
			Try
				a = Assembly.Load(DC_IMAGE_RESFILE)
				rmImg = New ResourceManager(DC_IMAGE_RESFILE, a)
			Catch ex As Exception
				MessageBox.Show(ex.Message, "DiveLogBook", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
			End Try
		End If
	End Sub

	Public Function GetDCString(ByVal ResID As String) As String
		Dim retVal As String = ""
		If Not (rmTxt Is Nothing) Then
			Try
                retVal = rmTxt.GetString(ResID, ci)
			Catch ex As Exception
				MessageBox.Show(ex.Message, "DiveLogBook", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
			End Try
		End If
		Return retVal
	End Function

	Public Function GetDCImage(ByVal ResID As String) As Image
		Dim retVal As Image = Nothing
		If Not (rmImg Is Nothing) Then
			Try
				' A resource that is not an Image fails the DirectCast, so Nothing is returned
				' after the message box.
				retVal = DirectCast(rmImg.GetObject(ResID), Image)
			Catch ex As Exception
				MessageBox.Show(ex.Message, "DiveLogBook", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
			End Try
		End If
		Return retVal
	End Function

    Private ci As CultureInfo = Nothing

    ''' <summary>
    ''' Only the application's culture settings change. ci is not touched, so a culture read from
    ''' the registry still governs GetDCString.
    ''' </summary>
    Public Sub ChangeDCCulture(Optional ByVal culture As String = "en-US")
        My.Application.ChangeCulture(culture)
        My.Application.ChangeUICulture(culture)
	End Sub

    Public Shared Function GetInstalledLanguage() As String
		Dim installedLang As String = ""
		Dim RegKey As RegistryKey = Nothing

		' A missing key gives Nothing here, and the method then returns "".
		RegKey = Registry.LocalMachine.OpenSubKey("SOFTWARE\DiveLogBook")
		If RegKey IsNot Nothing Then
			installedLang = CStr(RegKey.GetValue("InstalledLanguage", ""))
			RegKey.Close()
		End If
		Return installedLang
	End Function

End Class
