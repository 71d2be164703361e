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
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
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

    ' SHELL (issue [E]): placeholders, being written.
    Public Sub InitializeDC(ByVal dcData As CDCData, ByVal dcLocalize As CDCLocalize)
    End Sub

    Public Sub UpdateRegistrationList()
    End Sub

    Public Sub UpdateLocalizeText()
    End Sub

    Public Sub UpdateLogData(ByVal idxLogList As Integer, ByVal objLogData As CLogData)
    End Sub

    Public Sub UpdateLogInfo(ByVal idxLogList As Integer)
    End Sub

    Public Shared Function IsTankUsed(ByVal objLogData As CLogData, ByVal tank As Integer) As Boolean
        Return False
    End Function

End Class
