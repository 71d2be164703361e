' Lets the user maintain registration lists shown as a two-level tree, where each root node is a
' list kind and each child is an entry. Add, Repair and Delete read the selected node, climb to
' its root and branch on the root's Name. The root named by m_typeGear edits m_objGearList through
' TDlg_RegGear; any other root edits m_objRegList through TDlg_RegItem, with the kind found by
' matching the root's Text in GetRegListIndex. Each change goes to the list object first and is
' then mirrored in the tree, so a child node's Index must stay equal to its item's index in the
' list.
Imports System.Windows.Forms

Public Class TDlg_Reg
    '-----------------------------------------
    ' members
    '-----------------------------------------
    Public m_objRegList As CRegistrationList
    ''' <summary>
    ''' Gear list edited under the gear root; a child node's Index is passed straight to Item,
    ''' ChangeItem and DeleteItem, so the list order must match the tree order.
    ''' </summary>
    Public m_objGearList As CGearList
    ''' <summary>
    ''' Caption and prompt for the delete confirmation; both stay Nothing until TDlg_Reg_Load fills
    ''' them from the localized strings, so Load must run before Delete is used.
    ''' </summary>
    Dim m_strMsgTitle As String
    Dim m_strMsgDelItem As String
    ''' <summary>
    ''' Matched against a root node's Name, not its Text; every other root is treated as a
    ''' registration kind.
    ''' </summary>
    Const m_typeGear = "GEL"

    '--------------------------------------------------
    ' close Registration Dialog
    '--------------------------------------------------
    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        DialogResult = DialogResult.OK
        Close()
    End Sub

    '--------------------------------------------------
    ' add registration item
    '--------------------------------------------------
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Dim tnSelectNode As TreeNode
        tnSelectNode = tvRegTree.SelectedNode
        If tnSelectNode Is Nothing Then
            Exit Sub
        End If
        ' Selecting either a root or one of its entries adds under the same root, so a child
        ' selection is replaced by its parent.
        If Not tnSelectNode.Parent Is Nothing Then
            tnSelectNode = tnSelectNode.Parent
        End If
        If (m_typeGear = tnSelectNode.Name) Then

            ' Gear Item
            Dim strGearRegName As String
            Dim tempDataNameList As System.Array
            Dim Index As Integer
            Dim cdcLocal As DiveLogBookLib.CDCLocalize
            ' The form's default instance of TDlg_RegGear is reused between calls, so its name
            ' list, buttons and text are reset before it is shown for a new entry.
            TDlg_RegGear.ClearGearNameList()
            TDlg_RegGear.EnableButtons()
            TDlg_RegGear.txGearList.Text = ""
            TDlg_RegGear.m_objGearList = m_objGearList
            TDlg_RegGear.txGearList.Select()
            If TDlg_RegGear.ShowDialog() = DialogResult.OK Then
                strGearRegName = TDlg_RegGear.txGearList.Text
                If strGearRegName.Length > 0 Then
                    ' check same name existing
                    For Index = 0 To m_objGearList.ItemCount - 1
                        If String.Compare(strGearRegName, m_objGearList.Item(Index).Name) = 0 Then
                            cdcLocal = New DiveLogBookLib.CDCLocalize(True, False)
                            System.Windows.Forms.MessageBox.Show(cdcLocal.GetDCString("ID_MSG_GEAR_LIST_NAME_DUPLICATE"), _
                                                                 cdcLocal.GetDCString("ID_MSGBOX_TITLE"), _
                                                                 MessageBoxButtons.OK, _
                                                                 MessageBoxIcon.Warning)
                            Exit Sub
                        End If
                    Next
                    ' Sized by the row count of liGearInfo and filled from m_strGearDataNames by
                    ' position, so both must hold at least that many entries; for example, three
                    ' rows copy indices 0 to 2.
                    tempDataNameList = System.Array.CreateInstance(GetType(String), TDlg_RegGear.liGearInfo.Items.Count)
                    ' add gear info
                    For Index = 0 To TDlg_RegGear.liGearInfo.Items.Count - 1
                        tempDataNameList.SetValue(TDlg_RegGear.m_strGearDataNames(Index), Index)
                    Next
                    ' add gear name list
                    m_objGearList.RegistItem(strGearRegName, tempDataNameList)
                    ' add tree item
                    tnSelectNode.Nodes.Add(tnSelectNode.Index, strGearRegName)
                    tnSelectNode.Expand()
                End If
            End If
        Else
            ' registration item
            Dim strRegName As String
            Dim nRes As Integer
            ' The shared item dialog is reset to empty text with OK disabled before it is shown.
            TDlg_RegItem.btnOK.Enabled = False
            TDlg_RegItem.txItem.Text = ""
            TDlg_RegItem.txItem.Select()
            If TDlg_RegItem.ShowDialog() = DialogResult.OK Then
                strRegName = TDlg_RegItem.txItem.Text
                If strRegName.Length > 0 Then
                    ' The kind is found by the root's displayed Text; if no kind has that name,
                    ' GetRegListIndex returns -1 and nothing is added.
                    nRes = GetRegListIndex(tnSelectNode.Text)
                    If nRes >= 0 Then
                        m_objRegList.AddItem(nRes, strRegName)
                        ' add tree item
                        tnSelectNode.Nodes.Add(tnSelectNode.Index, strRegName)
                        tnSelectNode.Expand()
                    End If
                End If
            End If
        End If
    End Sub

    '--------------------------------------------------
    ' change registration item
    '--------------------------------------------------
    Private Sub btnRepair_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRepair.Click
        Dim tnSelectNode As TreeNode
        tnSelectNode = tvRegTree.SelectedNode
        If tnSelectNode Is Nothing Then
            Exit Sub
        End If
        Dim tnParentNode As TreeNode
        tnParentNode = tnSelectNode
        If Not tnSelectNode.Parent Is Nothing Then
            tnParentNode = tnSelectNode.Parent
        End If
        If (m_typeGear = tnParentNode.Name) Then
            ' gear
            Dim strGearRegName As String
            Dim Index, Index2 As Integer
            Dim gearData As CGearData
            Dim cdcLocal As CDCLocalize
            TDlg_RegGear.ClearGearNameList()
            TDlg_RegGear.EnableButtons()
            TDlg_RegGear.m_objGearList = m_objGearList
            ' The selected node's Index doubles as the gear item index; Repair is enabled only for
            ' child nodes, so this is an entry under the gear root.
            gearData = m_objGearList.Item(tnSelectNode.Index)
            TDlg_RegGear.txGearList.Text = gearData.Name
            ' add Gear Item
            For Index = 0 To gearData.Count - 1
                ' The dialog is preloaded with the entry's current name and data items, so the
                ' user edits them rather than entering them again.
                TDlg_RegGear.AddGearItem(gearData.Item(Index))
            Next
            TDlg_RegGear.txGearList.Select()
            If TDlg_RegGear.ShowDialog() = DialogResult.OK Then
                strGearRegName = TDlg_RegGear.txGearList.Text
                If strGearRegName.Length > 0 Then
                    ' check same name existing
                    For Index2 = 0 To m_objGearList.ItemCount - 1
                        ' The entry's own position is skipped, so keeping the same name is
                        ' allowed; renaming item 2 to its current name passes, but renaming it to
                        ' item 0's name is rejected.
                        If (Index2 <> tnSelectNode.Index) Then
                            If String.Compare(strGearRegName, m_objGearList.Item(Index2).Name) = 0 Then
                                cdcLocal = New DiveLogBookLib.CDCLocalize(True, False)
                                System.Windows.Forms.MessageBox.Show(cdcLocal.GetDCString("ID_MSG_GEAR_LIST_NAME_DUPLICATE"), _
                                                                 cdcLocal.GetDCString("ID_MSGBOX_TITLE"), _
                                                                 MessageBoxButtons.OK, _
                                                                 MessageBoxIcon.Warning)
                                Exit Sub
                            End If
                        End If
                    Next
                    m_objGearList.ChangeItem(tnSelectNode.Index, strGearRegName)
                    ' Data items are replaced wholesale after the rename is stored: cleared, then
                    ' appended again in the dialog's row order.
                    gearData.RemoveAll()
                    ' add gear info
                    For Index2 = 0 To TDlg_RegGear.liGearInfo.Items.Count - 1
                        gearData.Append(TDlg_RegGear.m_strGearDataNames(Index2))
                    Next
                    tnSelectNode.Text = strGearRegName
                End If

            End If
        Else
            ' gearset,condition,...
            TDlg_RegItem.btnOK.Enabled = True
            TDlg_RegItem.txItem.Text = tnSelectNode.Text
            TDlg_RegItem.txItem.Select()
            If TDlg_RegItem.ShowDialog() = DialogResult.OK Then
                Dim nRes As Integer
                ' Only child entries reach this branch, so Parent is set; its Text selects the
                ' kind, and the node's Index selects the item within it.
                nRes = GetRegListIndex(tnSelectNode.Parent.Text)
                If (nRes > -1) Then
                    m_objRegList.ChangeItem(nRes, tnSelectNode.Index, TDlg_RegItem.txItem.Text)
                    tnSelectNode.Text = TDlg_RegItem.txItem.Text
                End If
            End If
        End If
    End Sub
    '---------------------------
    ' Delete button was clicked
    '---------------------------
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim tnSelectNode As TreeNode
        tnSelectNode = tvRegTree.SelectedNode
        If tnSelectNode Is Nothing Then
            Exit Sub
        End If
        ' Any answer other than OK cancels, and nothing is removed before confirmation.
        If Not (MessageBox.Show(m_strMsgDelItem, m_strMsgTitle, MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = DialogResult.OK) Then
            Exit Sub
        End If
        Dim tnParentNode As TreeNode
        tnParentNode = tnSelectNode
        If Not tnSelectNode.Parent Is Nothing Then
            tnParentNode = tnSelectNode.Parent
        End If
        If (m_typeGear = tnParentNode.Name) Then
            ' gear
            m_objGearList.DeleteItem(tnSelectNode.Index)
            tnSelectNode.Remove()
        Else
            Dim nRes As Integer
            ' The selected node must be a child here, because tvRegTree_AfterSelect enables Delete
            ' only for child nodes.
            nRes = GetRegListIndex(tnSelectNode.Parent.Text)
            If nRes > -1 Then
                m_objRegList.DeleteItem(nRes, tnSelectNode.Index)
                tnSelectNode.Remove()
            End If
        End If
    End Sub

    '--------------------------------------------------
    ' get Registration List Index
    '--------------------------------------------------
    Private Function GetRegListIndex(ByVal strRegListName As String) As Integer
        Dim cKindData As CRegistrationData
        ' Starts at -1 as the not-found result; the first kind whose KindName equals the text
        ' exactly wins, and later matches are ignored.
        GetRegListIndex = -1
        For Index As Integer = 0 To m_objRegList.KindCount - 1
            cKindData = m_objRegList.KindData(Index)
            If String.Compare(cKindData.KindName, strRegListName) = 0 Then
                GetRegListIndex = Index
                Exit For
            End If
        Next
    End Function

    '--------------------------------------------------
    ' initialize
    '--------------------------------------------------
    Private Sub TDlg_Reg_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim cdcLocal As CDCLocalize
        cdcLocal = New CDCLocalize(True, False)

        If Not cdcLocal Is Nothing Then
            ' Sets the caption of every button and the two message strings that btnDelete_Click
            ' later uses.
            Me.Text = cdcLocal.GetDCString("ID_REGIST_TITLE")
            btnAdd.Text = cdcLocal.GetDCString("ID_REGIST_ADD")
            btnRepair.Text = cdcLocal.GetDCString("ID_REGIST_REPAIR")
            btnDelete.Text = cdcLocal.GetDCString("ID_REGIST_DEL")
            OK_Button.Text = cdcLocal.GetDCString("ID_REGIST_CLOSE")
            m_strMsgTitle = cdcLocal.GetDCString("ID_MSGBOX_TITLE")
            m_strMsgDelItem = cdcLocal.GetDCString("ID_MSG_DELITEM")
            cdcLocal = Nothing
        End If
    End Sub

    Private Sub tvRegTree_AfterSelect(ByVal sender As System.Object, _
                                      ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvRegTree.AfterSelect

        ' Root nodes stand for whole kinds, so Repair and Delete are enabled only for entries; Add
        ' stays enabled and works from either level.
        If (Not e.Node.Parent Is Nothing) Then
            btnDelete.Enabled = True
            btnRepair.Enabled = True
        Else
            btnDelete.Enabled = False
            btnRepair.Enabled = False
        End If
    End Sub

    '-------------
    ' constructor
    '-------------
    Public Sub New()
        InitializeComponent()
        ' Keeps nodes in insertion order, so a child's Index keeps matching its item's index in
        ' the underlying list.
        tvRegTree.Sorted = False
    End Sub
End Class
