' Shows a dive-calculation result panel whose captions come from CDCLocalize strings: calc-result
' captions at load, or simulation captions through InitializeSimLabels. The visibility of lbRP
' marks the simulation layout, and SetMode decides whether the NDL and PGT rows appear.
#Region "Imports"

Imports System.ComponentModel.Design
Imports System.ComponentModel.Design.Serialization
Imports System.CodeDom

#End Region

#Region "Classes"

Public Class DC_calcresult

    Enum DATA_MODE
        Dive
        Gage
        Free
    End Enum

    Private Sub DC_calcresult_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Within this class only InitializeSimLabels makes lbRP visible, so calling it before the
        ' control loads keeps its simulation captions from being overwritten by the calc-result
        ' ones.
        If Not lbRP.Visible Then
            Dim cLoc As CDCLocalize = New CDCLocalize(True, False)

            If Not cLoc Is Nothing Then
                lbDiveTime.Text = cLoc.GetDCString("ID_CALCRESULT_DIVETIME")
                lbNDL.Text = cLoc.GetDCString("ID_CALCRESULT_NDL")
                lbMaxDepth.Text = cLoc.GetDCString("ID_CALCRESULT_MAXDEPTH")
                lbCurDepth.Text = cLoc.GetDCString("ID_CALCRESULT_DEPTH")
                lbPGT.Text = cLoc.GetDCString("ID_CALCRESULT_PGT")
                cLoc = Nothing
            End If
        End If
    End Sub

    Public Sub InitializeSimLabels()
        Dim cLoc As CDCLocalize = New CDCLocalize(True, False)

        If Not cLoc Is Nothing Then
            lbDiveTime.Text = cLoc.GetDCString("ID_DOSIMULATE_TIME")
            lbNDL.Text = cLoc.GetDCString("ID_DOSIMULATE_NDL")
            lbMaxDepth.Text = cLoc.GetDCString("ID_DOSIMULATE_MAXDEPTH")
            lbCurDepth.Text = cLoc.GetDCString("ID_DOSIMULATE_CURRENTDEPTH")
            lbPGT.Text = cLoc.GetDCString("ID_DOSIMULATE_PGT")
            lbRP.Text = cLoc.GetDCString("ID_DOSIMULATE_RP")
            ' The RP row is shown only by the simulation layout, and nothing in this class hides
            ' it again.
            lbRP.Visible = True
            tbRP.Visible = True
            pnlCalcRes.BackgroundImage = Nothing
            cLoc = Nothing
        End If
    End Sub

    Public Sub SetMode(ByVal mode As DATA_MODE)
        If mode = DC_calcresult.DATA_MODE.Dive Then
            lbNDL.Visible = True
            tbNDL.Visible = True
            lbPGT.Visible = True
            tbPGT.Visible = True
        Else
            ' Gage and Free both reach this branch, so the three modes yield just two layouts.
            lbNDL.Visible = False
            tbNDL.Visible = False
            lbPGT.Visible = False
            tbPGT.Visible = False
        End If
    End Sub
End Class

#End Region
