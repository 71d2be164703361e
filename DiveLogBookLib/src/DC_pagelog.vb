' Designer-side declarations for a Windows Forms user control that combines a dive log list, a log
' info panel, dive graphs, a calculation result panel and printing objects with menu items and a
' model combo box. Dispose releases the designer's component container before letting the base
' control tear down its handle and child controls. The control also keeps its device communication
' and data access objects, localization, page setup and a WebBrowser used for printing. It raises
' three events so that its host can reopen communication, restart the device or change the mode
' bar's visibility.
#Region "Imports"
Imports System.Web
Imports System.Threading
Imports System.ComponentModel
Imports System.Drawing.Printing
Imports DiveLogBookLib.CDCDefine
#End Region

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class DC_pagelog
    Inherits System.Windows.Forms.UserControl

    'UserControl はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' components stays Nothing when the designer created no non-visual components, and
        ' disposing is False on the finalizer path, where managed objects must not be touched.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Runs on both paths, so the base control always releases its own resources.
        MyBase.Dispose(disposing)
    End Sub

	'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Private rather than Friend, so other types in the assembly cannot reach these child controls
    ''' or print objects directly; only the log list is Friend, because DC_frame refreshes it after
    ''' a restart.
    ''' </summary>
    Friend WithEvents dcDiveList As DiveLogBookLib.DC_list
    ''' <summary>
    ''' WithEvents lets Handles clauses anywhere in this partial class attach to the print objects'
    ''' events.
    ''' </summary>
    Private WithEvents PrintDoc As System.Drawing.Printing.PrintDocument
    Private WithEvents PrintPreviewDlg As System.Windows.Forms.PrintPreviewDialog
    Private WithEvents PrintDlg As System.Windows.Forms.PrintDialog
    Private WithEvents dcGraph As DiveLogBookLib.DC_graph
    Private WithEvents dcDiveInfo As DiveLogBookLib.DC_loginfo

	''' <summary>
	''' Friend, so other types in the same assembly can reach these menu items.
	''' </summary>
	Friend WithEvents vmnModeBar As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents vmnToolBar As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents vmnLogInfo As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents vmnGraph As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents vmnGraphScale As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents vmnScrollMode As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents vmnNoScrollMode As System.Windows.Forms.ToolStripMenuItem
	Private WithEvents tplResultPanel As System.Windows.Forms.TableLayoutPanel
	Private WithEvents dcCalcResult As DiveLogBookLib.DC_calcresult
	Private WithEvents dcGraphPgt As DiveLogBookLib.DC_graphpgt

	Friend WithEvents tbcbModelList As System.Windows.Forms.ToolStripComboBox

#Region "モジュールレベル変数"
	'--- HTMLプリントファイル名
	Private Const m_PrnHTMLFileName As String = "DC_printform.htm"
	''' <summary>
	''' Both print file names are fixed constants, not built per print job.
	''' </summary>
	Private Const m_PrnGraphFileName As String = "DC_graph.png"
	'--- ﾃﾞｼﾞﾀﾙｺﾝﾊﾟｽ、データーアクセスモジュール
	Private m_objComm As CDCComm
	Private m_objData As CDCData
	'--- 宣言
	Private m_objLocalize As CDCLocalize
	Private m_objPageSetup As CDCPageSetupRegs
	Private m_WBPrinting As WebBrowser		'印刷
	Private m_CurrentProductIndex As Integer
#End Region

#Region "独自イベント"
    '---ﾃﾞｼﾞﾀﾙｺﾝﾊﾟｽのCommを開く（通信再接続）
    Public Event EnableDCComm As EnableDCCommEventHandler
    '--- ﾃﾞｼﾞﾀﾙｺﾝﾊﾟｽの再起動
    Public Event RestartDC As RestartDCEventHandler
    '--- モードバーの表示
    Public Event SetModeBarVisible As SetModeBarVisibleEventHandler
#End Region

    ''' <summary>
    ''' Starts at 0, as every Integer field does, until code assigns it.
    ''' </summary>
    Private m_TransferErrNum As Integer

End Class
