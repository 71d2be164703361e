''' <summary>
''' The dive simulator window. It is given the data object of the log book, lists the stored plans,
''' creates, opens and deletes them, and plots the open dive on the graph. Every plotted point is
''' written to the store by the graph itself.
''' </summary>
Public Class TDlg_Sim
    Private m_objData As CDCData
    Private m_objLocalize As CDCLocalize
    Private m_objSimulate As CSimulate
    Private m_objSimList As CSimulationList = Nothing      ' the open plan
    Private m_idxPlan As Integer = (-1)
    Private m_idxDive As Integer = (-1)

    ' A plan is sampled at the graph's default rate (DC_graph.DEF_SAMPRING).
    Const SIM_SAMPLING As Integer = 30

    Public Sub initializeDC(ByVal objData As CDCData)
        m_objData = objData
    End Sub

    Private Sub TDlg_Sim_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Size = My.Settings.g_SimWndSize

        m_objLocalize = New CDCLocalize(True, False)
        Me.lbModel.Text = m_objLocalize.GetDCString("ID_LOGLIST_MODEL")
        Me.lbSurfTime.Text = m_objLocalize.GetDCString("ID_EXCELLIST_13")
        Me.btnClose.Text = m_objLocalize.GetDCString("ID_RECYCLEDATA_CLOSE")

        m_objSimulate = m_objData.GetSimulate()
        dcGraph.InitializeDC(m_objData, m_objLocalize, m_objSimulate)
        dcGraph.SetSimulationMode(DC_graph.SIMULATION_MODE.Plot)
        dcCalcResult.InitializeSimLabels()
        ' The tank boxes may have loaded before they had the data object.
        For Each objTank As DC_tankinfo In New DC_tankinfo() {dcTankInfo1, dcTankInfo2, dcTankInfo3}
            objTank.InitializeDC(m_objData)
            objTank.UpdateTankInfo()
        Next

        Dim product As CProduct = m_objData.GetProduct(True)
        Dim i As Integer
        cbModel.Items.Clear()
        For i = 0 To product.ProductCount - 1
            cbModel.Items.Add(product.ProductInfo(i).Name)
        Next
        cbModel.SelectedIndex = cbModel.Items.IndexOf(product.CurrentProduct)

        ClosePlan()
        ListPlans()
    End Sub

    Private Sub TDlg_Sim_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        SaveDive()
        My.Settings.g_SimWndSize = Me.Size
    End Sub

    Private Sub ListPlans()
        Dim i As Integer
        lstPlans.Items.Clear()
        For i = 0 To m_objSimulate.ItemCount - 1
            lstPlans.Items.Add(m_objSimulate.Name(i))
        Next
    End Sub

    ' The window returns to no plan: an empty graph and the plan buttons off.
    Private Sub ClosePlan()
        m_objSimList = Nothing
        m_idxPlan = (-1)
        m_idxDive = (-1)
        cbDive.Items.Clear()
        cbTank.Items.Clear()
        dcGraph.UpdateSimulationInfo(0)
        tbbUndo.Enabled = False
        tbbReset.Enabled = False
        tbbNext.Enabled = False
        tbbPrint.Enabled = False
        tbbDelete.Enabled = False
        lbDesatTime.Text = ""
    End Sub

    Private Sub lstPlans_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstPlans.SelectedIndexChanged
        If lstPlans.SelectedIndex < 0 OrElse lstPlans.SelectedIndex = m_idxPlan Then
            Exit Sub
        End If
        SaveDive()
        ClosePlan()
        ' A plan of a model without a plug-in is not opened (ID_MSG_NO_PLUGIN).
        Dim objSimList As CSimulationList = m_objSimulate.Open(lstPlans.SelectedIndex, False)
        If objSimList Is Nothing Then
            m_objSimulate.AlertLocalizeMessage()
            Exit Sub
        End If
        m_objSimList = objSimList
        m_idxPlan = lstPlans.SelectedIndex
        dcGraph.InitializeSimDC(m_idxPlan, m_objSimList)
        tbbUndo.Enabled = True
        tbbReset.Enabled = True
        tbbPrint.Enabled = True
        tbbDelete.Enabled = True

        Dim i As Integer
        For i = 1 To m_objSimList.SimulationCount
            cbDive.Items.Add(i.ToString())
        Next
        cbDive.SelectedIndex = m_objSimList.SimulationCount - 1
    End Sub

    Private Sub cbDive_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbDive.SelectedIndexChanged
        If cbDive.SelectedIndex = m_idxDive Then
            Exit Sub
        End If
        SaveDive()
        m_idxDive = cbDive.SelectedIndex
        ShowDive()

        ' New points go on the first tank until another is chosen.
        Dim i As Integer
        cbTank.Items.Clear()
        For i = 1 To m_objSimList(m_idxDive).MixMode
            cbTank.Items.Add(i.ToString())
        Next
        cbTank.SelectedIndex = 0
    End Sub

    Private Sub ShowDive()
        Dim objSim As CSimulationData = m_objSimList(m_idxDive)
        dcGraph.UpdateSimulationInfo(m_idxDive, objSim, objSim.MixMode)
        UpdateNextDive()
    End Sub

    ' Once the last dive has surfaced, the next one can be planned; its desaturation time is shown.
    Private Sub UpdateNextDive()
        tbbNext.Enabled = (m_idxDive = m_objSimList.SimulationCount - 1) AndAlso (dcGraph.GetDiveStatus() = DC_graph.DIVE_STATUS.Finished)
        lbDesatTime.Text = ""
        If tbbNext.Enabled Then
            dcGraph.CreateCalcObjectForNextSimulation()
            lbDesatTime.Text = String.Format("{0}:{1:00}", dcGraph.Desat \ 60, dcGraph.Desat Mod 60)
        End If
    End Sub

    ' Before a dive is left, the plan is recalculated from it on and stored with its warnings.
    Private Sub SaveDive()
        If m_objSimList IsNot Nothing AndAlso m_idxDive >= 0 Then
            If m_objSimList(m_idxDive).ProfileCount > 0 Then
                dcGraph.SaveSimData()
            End If
        End If
    End Sub

    ' The dive was changed: the plan is recalculated from it on, stored and redrawn.
    Private Sub UpdateDive()
        dcGraph.UpdateSimulationData()
        m_objSimulate.Update(m_idxPlan, m_objSimList)
        ShowDive()
    End Sub

    Private Sub cbTank_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbTank.SelectedIndexChanged
        If cbTank.SelectedIndex < 0 Then
            Exit Sub
        End If
        ' New points use this tank; with a point selected on the graph, the dive switches to it there.
        dcGraph.SetMixMode(cbTank.SelectedIndex)
        dcGraph.ChangeTank(cbTank.SelectedIndex)
    End Sub

    Private Sub txName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txName.TextChanged
        btnNew.Enabled = (txName.TextLength > 0) AndAlso (cbModel.SelectedIndex >= 0)
    End Sub

    ' A plan holds as many tanks as the model can switch between.
    Private Sub cbModel_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbModel.SelectedIndexChanged
        btnNew.Enabled = (txName.TextLength > 0) AndAlso (cbModel.SelectedIndex >= 0)
        If cbModel.SelectedIndex >= 0 Then
            nuTanks.Maximum = Math.Max(1, m_objData.GetProduct(True).ProductInfo(cbModel.SelectedIndex).MixMode)
        End If
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        Dim objInit As New CSimulationInitialData
        Dim tanks() As DC_tankinfo = {dcTankInfo1, dcTankInfo2, dcTankInfo3}
        Dim i As Integer
        TakeShownValues(nuTanks)
        objInit.Initial(CInt(nuTanks.Value))
        objInit.ModelName = cbModel.SelectedItem.ToString()
        objInit.Sampling = SIM_SAMPLING
        For i = 0 To CInt(nuTanks.Value) - 1
            objInit.TankSize(i) = tanks(i).TankSize
            objInit.OP(i) = tanks(i).OP
            objInit.StartP(i) = tanks(i).StartP
            objInit.Surface(i) = tanks(i).SACRate
            objInit.FO2(i) = tanks(i).FO2
        Next

        Dim objSimList As CSimulationList = m_objSimulate.NewData(txName.Text, objInit.ModelName)
        If objSimList Is Nothing Then
            Exit Sub
        End If
        objSimList.Append(objInit)
        m_objSimulate.Save(objSimList)
        ListPlans()
        txName.Text = ""
        lstPlans.SelectedIndex = m_objSimulate.ItemCount - 1
    End Sub

    Private Sub tbbUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbbUndo.Click
        m_objSimList(m_idxDive).UndoPlot()
        UpdateDive()
    End Sub

    Private Sub tbbReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbbReset.Click
        m_objSimList(m_idxDive).ResetProfile()
        UpdateDive()
    End Sub

    ' The next dive repeats this one after the surface interval and can be re-plotted after Reset.
    Private Sub tbbNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbbNext.Click
        Dim objSim As CSimulationData = m_objSimList(m_idxDive)
        TakeShownValues(nuSurfTime)
        m_objSimList.AppendSim(objSim.SimulationInitialData, objSim, CInt(nuSurfTime.Value))
        ' Leaving this dive recalculates and stores the plan from it on (SaveDive), which gives the
        ' new dive its starting tissue.
        cbDive.Items.Add(m_objSimList.SimulationCount.ToString())
        cbDive.SelectedIndex = m_objSimList.SimulationCount - 1
    End Sub

    Private Sub tbbDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbbDelete.Click
        If MessageBox.Show(m_objLocalize.GetDCString("ID_MSG_DELITEM"), m_objLocalize.GetDCString("ID_MSGBOX_TITLE"), MessageBoxButtons.OKCancel, MessageBoxIcon.Question) <> DialogResult.OK Then
            Exit Sub
        End If
        m_objSimulate.Delete(m_idxPlan)
        ClosePlan()
        ListPlans()
    End Sub

    ' The print form and the graph image are written to the data folder as for a log.
    Private Sub tbbPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbbPrint.Click
        SaveDive()
        Dim strLang As String = CDCLocalize.GetInstalledLanguage()
        If String.IsNullOrEmpty(strLang) Then
            strLang = Globalization.CultureInfo.CurrentCulture.ToString()
        End If
        Dim objTemplate As CPrintTemplate = m_objData.GetSimPrintTemplate(strLang)
        If objTemplate.TemplateCount = 0 Then
            Exit Sub
        End If

        Dim i As Integer
        My.Forms.FDlg_SelPrnTmpl.ilPrnTmpl.Images.Clear()
        My.Forms.FDlg_SelPrnTmpl.lvPrnTemplate.Items.Clear()
        For i = 0 To objTemplate.TemplateCount - 1
            My.Forms.FDlg_SelPrnTmpl.ilPrnTmpl.Images.Add(Image.FromFile(objTemplate.ThumbnailFile(i)))
            My.Forms.FDlg_SelPrnTmpl.lvPrnTemplate.Items.Add(objTemplate(i), i)
        Next
        My.Forms.FDlg_SelPrnTmpl.OK_Button.Enabled = False
        If My.Forms.FDlg_SelPrnTmpl.ShowDialog() <> DialogResult.OK Then
            Exit Sub
        End If

        Dim objSim As CSimulationData = m_objSimList(m_idxDive)
        m_objData.MakeSimPrintForm(objTemplate.TemplateFile(My.Forms.FDlg_SelPrnTmpl.lvPrnTemplate.SelectedItems(0).Index), m_objData.DataFolder & "DC_printform.htm", m_objSimList.Name, objSim.SimulationInitialData, objSim)
        dcGraph.OutputGraphImage(m_objData.DataFolder & "DC_graph.png")
    End Sub

    Private Sub dcGraph_SelChangeSimProfile(ByVal sender As Object, ByVal e As SimulationEventArgs) Handles dcGraph.SelChangeSimProfile
        dcCalcResult.tbCurDepth.Text = e.depth.ToString("F1")
        dcCalcResult.tbMaxDepth.Text = e.maxDepth.ToString("F1")
        dcCalcResult.tbPGT.Text = e.PGT.ToString()
        dcCalcResult.tbNDL.Text = e.NDL.ToString()
        dcCalcResult.tbDiveTime.Text = New TimeSpan(0, 0, e.second).ToString()
        dcCalcResult.tbRP.Text = e.resP.ToString("F0")
        ' A click may have plotted the point that ends the dive.
        If m_objSimList IsNot Nothing AndAlso m_idxDive >= 0 Then
            UpdateNextDive()
        End If
    End Sub

    Private Sub dcGraph_SimulationMousMove(ByVal sender As Object, ByVal e As SimulationPlotEventArgs) Handles dcGraph.SimulationMousMove
        lbPointer.Text = New TimeSpan(0, 0, e.second).ToString() & "  " & e.depth.ToString("F1")
    End Sub
End Class
