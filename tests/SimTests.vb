Imports System.Drawing
Imports System.IO
Imports System.Linq
Imports System.Reflection
Imports System.Windows.Forms
Imports DiveLogBookLib

''' <summary>
''' The dive simulator window as the Tools menu opens it, on a temporary data folder; the user's
''' data folder setting is put back afterwards.
''' </summary>
Public Class SimTests
    Implements IDisposable

    Private ReadOnly m_folder As String = Path.Combine(Path.GetTempPath(), "dlb-" & Guid.NewGuid().ToString("N")) & Path.DirectorySeparatorChar
    Private ReadOnly m_saved As String
    Private ReadOnly m_data As New CDCData

    Public Sub New()
        m_saved = m_data.DataFolder
        m_data.DataFolder = m_folder
        m_data.Initial("EM-300")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        m_data.Terminate()
        m_data.DataFolder = m_saved
        Directory.Delete(m_folder, True)
    End Sub

    Private Shared Function Member(ByVal obj As Object, ByVal name As String) As Object
        Dim flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic
        Dim prop As PropertyInfo = obj.GetType().GetProperty(name, flags)
        If prop IsNot Nothing Then
            Return prop.GetValue(obj)
        End If
        Return obj.GetType().GetField(name, flags).GetValue(obj)
    End Function

    ' A left click on the graph at the given minute and depth (metres; above the plot is the surface).
    Private Shared Sub Plot(ByVal graph As DC_graph, ByVal minute As Double, ByVal depth As Double)
        Dim rc As Rectangle = CType(Member(graph, "m_rcGraph"), Rectangle)
        Dim x As Integer = rc.Left + CInt(rc.Width * minute / 60)
        Dim y As Integer = If(depth < 0, rc.Top - 2, rc.Top + CInt(rc.Height * depth / 40))
        graph.GetType().GetMethod("pbGraphArea_MouseClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(graph, New Object() {graph, New MouseEventArgs(MouseButtons.Left, 1, x, y, 0)})
    End Sub

    Private Function ReopenPlan() As CSimulationList
        Dim data As New CDCData
        Dim plans As CSimulate = data.GetSimulate()
        Assert.Equal(1, plans.ItemCount)
        Assert.Equal("Reef", plans.Name(0))
        Return plans.Open(0)
    End Function

    <Fact>
    Public Sub PlanIsPlottedSavedReopenedAndContinuedByTheNextDive()
        Dim dlg As New TDlg_Sim
        dlg.initializeDC(m_data)
        dlg.Show()
        ' The end of the dive is announced in a message box; it is closed as it comes up.
        Dim closer As New Timer With {.Interval = 200}
        AddHandler closer.Tick, Sub()
                                    For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                                        If f IsNot dlg Then f.Close()
                                    Next
                                End Sub
        closer.Start()
        Try
            CType(Member(dlg, "txName"), TextBox).Text = "Reef"
            CType(Member(dlg, "cbModel"), ComboBox).SelectedItem = "EM-300"
            Dim tank As DC_tankinfo = CType(Member(dlg, "dcTankInfo1"), DC_tankinfo)
            tank.TankSize = 1200 : tank.StartP = 20000 : tank.SACRate = 2000 : tank.FO2 = 32
            ' Two tanks, typed over the box's 1 with one key after it was left once.
            PageToolsTests.TypeOver(CType(Member(dlg, "nuTanks"), NumericUpDown), "2"c)
            CType(Member(dlg, "btnNew"), Button).PerformClick()

            Dim graph As DC_graph = CType(Member(dlg, "dcGraph"), DC_graph)
            Plot(graph, 3, 25)
            Plot(graph, 20, 25)
            Plot(graph, 26, 5)
            Plot(graph, 29, 5)
            Plot(graph, 30, -1)
            Assert.Equal(DC_graph.DIVE_STATUS.Finished, graph.GetDiveStatus())

            Dim shown As CSimulationData = CType(Member(dlg, "m_objSimList"), CSimulationList)(0)
            Dim stored As CSimulationData = ReopenPlan()(0)
            Assert.Equal(61, stored.ProfileCount)
            For i As Integer = 0 To shown.ProfileCount - 1
                Assert.Equal(shown(i).dDepth, stored(i).dDepth)
            Next
            Assert.InRange(stored(40).dDepth, 24.5, 25.5)
            Assert.Equal({32, 2}, {stored.SimulationInitialData.FO2(0), stored.SimulationInitialData.GetTankCount()})

            ' No time at the surface, typed over the box's 60 with one key: the next dive starts with the tissue the first one ended with.
            PageToolsTests.TypeOver(CType(Member(dlg, "nuSurfTime"), NumericUpDown), "0"c)
            CType(Member(dlg, "tbbNext"), ToolStripButton).PerformClick()
            Dim plan As CSimulationList = ReopenPlan()
            Assert.Equal(2, plan.SimulationCount)
            Dim first As CSimulationData = plan(0), second As CSimulationData = plan(1)
            Assert.True(first.PGTEnd(first.PGTSize - 1) > 0)
            For i As Integer = 0 To first.PGTSize - 1
                Assert.Equal(first.PGTEnd(i), second.PGTStart(i))
            Next
            Assert.Equal(first.OLIEnd, second.OLIStart)

            ' The second dive, reset, goes to 20 m in its first sample and surfaces in the next: closing saves it with the ascent warning.
            CType(Member(dlg, "tbbReset"), ToolStripButton).PerformClick()
            Plot(graph, 0.6, 20)
            Plot(graph, 1.2, -1)
            dlg.Close()
            Assert.Equal({3, 1}, {ReopenPlan()(1).ProfileCount, ReopenPlan()(1).WarningAscent})
        Finally
            closer.Stop()
            If Not dlg.IsDisposed Then dlg.Close()
        End Try
    End Sub
End Class
